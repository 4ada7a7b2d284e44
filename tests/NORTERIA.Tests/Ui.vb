''' <summary>
''' Drives the program as a user would: starts and ends it in a fresh folder, and answers its modal
''' windows (message boxes, file dialogs and the program's own dialogs) from a queue of answers.
''' </summary>
Public Module Ui
    ''' <summary>MsgBoxResult for a message box, a path ("" cancels) for a file dialog, Action(Of Form) for another modal form.</summary>
    Public Answers As New Queue(Of Object)
    ''' <summary>Every message box text shown since the program started.</summary>
    Public Shown As New List(Of String)
    Public Dir As String
    Private WithEvents tmr As Timer

    Public ReadOnly Property Root As String
        Get
            Return IO.Path.GetFullPath(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", ".."))
        End Get
    End Property

    Public ReadOnly Property StubExe(ByVal name As String) As String
        Get
            Return IO.Path.Combine(Root, "stubs", name, "bin", "Debug", "net48", name & ".exe")
        End Get
    End Property

    ''' <summary>Starts the program (frmMain's default instance, as My.Application does) in Dir.</summary>
    Public Function StartProgram(Optional ByVal mode As Integer = 0, Optional ByVal fresh As Boolean = True) As NORTERIA.frmMain
        If fresh Then
            Dir = IO.Path.Combine(IO.Path.GetTempPath(), "norteria-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(Dir)
            For Each f As String In {"English.xml", "Japanese.xml"}
                IO.File.Copy(IO.Path.Combine(Root, "src", f), IO.Path.Combine(Dir, f))
            Next
        End If
        If tmr Is Nothing Then
            tmr = New Timer With {.Interval = 50}
            tmr.Start()
        End If
        Shown.Clear()
        Answers.Clear()
        Dim m As NORTERIA.frmMain = P.Forms.frmMain
        m.appdata_local_path = Dir
        m.norteria_fnc = mode
        m.Show()
        Pump()
        Return m
    End Function

    ''' <summary>Closes the main window (the program's end) and drops every form, as a new process would start without them.</summary>
    Public Sub EndProgram()
        If P.Forms.frmMain.Visible Then P.Forms.frmMain.Close()
        P.Forms.frmMain = Nothing
        P.Forms.frmSettings = Nothing
        P.Forms.frmAutoDangae = Nothing
        P.Forms.frmLic = Nothing
        P.Forms.frmImgView = Nothing
        P.Forms.frmUsbio = Nothing
        NORTERIA.Lang.s = New NORTERIA.Sentences
        Pump()
    End Sub

    Public Sub Pump(Optional ByVal ms As Integer = 100)
        Dim t As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < t
    End Sub

    ''' <summary>Clicks a button; the modal windows it opens are answered from Answers (clicks inside them run after the answering tick, so that the windows they open are answered too).</summary>
    Public Sub Click(ByVal b As Button)
        b.PerformClick()
        Pump()
    End Sub

    Public Function LastShown() As String
        If Shown.Count = 0 Then Return ""
        Return Shown(Shown.Count - 1)
    End Function

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        Dim forms As New List(Of Form)
        For Each f As Form In Application.OpenForms
            forms.Add(f)
        Next
        For Each f As Form In forms
            If Not f.Modal OrElse f.IsDisposed Then Continue For
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    If f.Tag IsNot Nothing Then Continue For
                    f.Tag = "answered"
                    Shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Dim r As MsgBoxResult = MsgBoxResult.Ok
                    If Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is MsgBoxResult Then r = CType(Answers.Dequeue(), MsgBoxResult)
                    f.DialogResult = CType(r, DialogResult)
                Case "DialogForm"
                    If Answers.Count = 0 OrElse TypeOf Answers.Peek() IsNot String Then Answers.Enqueue("")
                    Dim dlg As Object = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                    Dim path As String = CStr(Answers.Dequeue())
                    If path = "" Then
                        f.DialogResult = DialogResult.Cancel
                    Else
                        Dim fd As Type = GetType(FileDialog)
                        CType(fd.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox).Text = path
                        Dim ok As Button = CType(fd.GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button)
                        f.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                    End If
                Case Else
                    If Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is Action(Of Form) Then
                        Dim act As Action(Of Form) = CType(Answers.Dequeue(), Action(Of Form))
                        f.BeginInvoke(New MethodInvoker(Sub() act(f)))
                    Else
                        Shown.Add("unexpected " & f.Name)
                        f.DialogResult = DialogResult.Cancel
                    End If
            End Select
        Next
    End Sub
End Module
