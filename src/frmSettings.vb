''' <summary>
''' Holds the settings window that keeps two lists: the connection list of external inspector
''' processes (dgvConnect) and the network camera list (en_dgvNetCam). It loads and saves both lists
''' together with the kp parameter object, and it drives the listed processes. Settings live in an
''' XML file, which LoadKensaPar reads into kp and copies into the controls, and in a
''' comma-separated list file whose name comes from the XML name; frmMain.norteria_fnc decides which
''' grid and list file are active. Boot, lock, exit and master commands go through
''' frmMain.Communicate with a row index, while camera rows are downloaded by AcquireImage into the
''' snapshot file tmpfname and inspected with row -1. LoadKensaParAndList sets tmpfname, so it must
''' run before any camera button is used, and each load ends by rebuilding frmMain.dgvKobetsu from
''' the active grid. A license level of 0 in frmMain.EMCliclevel limits list reading and booting to
''' the first two rows and disables the communication options.
''' </summary>
Public Class frmSettings

    Public Sub LoadKensaParAndList()
        ' A missing settings file is treated as a first start: the user is told, and the path is
        ' switched to default.xml under the local application data Settings folder before anything
        ' is loaded.
        If Not IO.File.Exists(ini.kensafname) Then
            MsgBox(Lang.s.FIRST_BOOT, MsgBoxStyle.Information)
            ini.kensafname = frmMain.appdata_local_path & "\Settings\default.xml"
            txtSettingFName.Text = ini.kensafname

            ' Looks for the inspector executable in the 64-bit Program Files folder first, then in
            ' the x86 folder. If neither exists, ini.eipath and txtExePath keep their earlier
            ' values.
            If IO.File.Exists("C:\Program Files\CALVODEX\EasyInspector\EasyInspector.exe") Then
                ini.eipath = "C:\Program Files\CALVODEX\EasyInspector\EasyInspector.exe"
                txtExePath.Text = ini.eipath
            ElseIf IO.File.Exists("C:\Program Files (x86)\CALVODEX\EasyInspector\EasyInspector.exe") Then
                ini.eipath = "C:\Program Files (x86)\CALVODEX\EasyInspector\EasyInspector.exe"
                txtExePath.Text = ini.eipath
            End If
        End If
        ' The XML is loaded even when it was just created as a default name. If that file does not
        ' exist either, LoadKensaPar shows the open error and fills the controls from whatever kp
        ' already holds.
        LoadKensaPar(ini.kensafname)

        ' The list file name is built by dropping a four-character extension. For example,
        ' "...\Settings\default.xml" gives "...\Settings\default_list.txt" or
        ' "...\Settings\default_listnet.txt". norteria_fnc 0 uses the inspector list and 1 uses the
        ' network camera list.
        If Len(ini.kensafname) > 4 Then
            If frmMain.norteria_fnc = 0 Then
                OpenList(Strings.Left(ini.kensafname, Len(ini.kensafname) - 4) & "_list.txt")
            ElseIf frmMain.norteria_fnc = 1 Then
                OpenListNet(Strings.Left(ini.kensafname, Len(ini.kensafname) - 4) & "_listnet.txt")
            End If
        Else
            ' Exiting here skips the grid setup, the snapshot path and the rebuild of the main
            ' form's grid.
            MsgBox("The settings file name is empty or invalid.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Cell copying leaves out the header text. Turning off user-added rows means the last row
        ' is always a real camera, which en_btnAddRow relies on.
        With en_dgvNetCam
            .AllowUserToResizeColumns = True
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' The cell font keeps the grid's own font family and fixes the size at 9 points.
            .DefaultCellStyle.Font = New Font(en_dgvNetCam.Font.Name, 9)
            .AllowUserToAddRows = False
            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        'load snapshot
        tmpfname = frmMain.appdata_local_path & "\nc.jpg"

        ' tmpfname, set just above, is the only place the camera snapshot path is assigned.
        ' AcquireImage writes to it, and the test, set-master and inspect actions read it.
        ' DgvKobetsuReset then gives the main form one status row per list row.
        DgvKobetsuReset()
    End Sub

    ''' <summary>
    ''' The XML is written first and always, even when the name is too short for a list file. For
    ''' example, "C:\x\a.xml" gives "C:\x\a_list.txt" or "C:\x\a_listnet.txt", depending on
    ''' norteria_fnc.
    ''' </summary>
    Public Sub SaveKensaParAndList(ByVal fname As String)
        SaveKensaPar(fname)
        If Len(fname) > 4 Then
            If frmMain.norteria_fnc = 0 Then
                SaveList(Strings.Left(fname, Len(fname) - 4) & "_list.txt")
            ElseIf frmMain.norteria_fnc = 1 Then
                SaveListNet(Strings.Left(fname, Len(fname) - 4) & "_listnet.txt")
            End If
        Else
            MsgBox(Lang.s.SETTING_FILENAME_EMPTY_OR_INVALID, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Fills dgvConnect from the list file. Returns 0 when loaded, 1 when the file does not exist
    ''' (the grid is left untouched), and -1 after a read or conversion error, with a message shown.
    ''' </summary>
    Private Function OpenList(ByVal fname As String) As Integer
        Dim r As Integer

        If IO.File.Exists(fname) Then
            Dim sr As IO.StreamReader = Nothing
            Try
                sr = New IO.StreamReader(fname, System.Text.Encoding.UTF8)
                Dim s() As String

                With dgvConnect
                    ' The grid is cleared only once the file is known to exist, so a missing list
                    ' keeps the rows that were already shown.
                    .Rows.Clear()
                    While Not sr.EndOfStream
                        s = Split(sr.ReadLine(), ",", -1, CompareMethod.Text)
                        ' With license level 0, r holds the index of the last added row. Example:
                        ' line one adds row 0, line two adds row 1, and line three sees r = 1 and
                        ' stops, so at most two rows are read.
                        If frmMain.EMCliclevel = 0 Then
                            If (r) >= 1 Then
                                Exit While
                            End If
                        End If

                        ' A four-field line has no ID or boot flag. The new row index becomes its
                        ' ID, the flag becomes the select cell, and cell 1 stays empty until
                        ' SaveList fills it. Lines with any other field count are skipped and do
                        ' not advance r.
                        If s.Length = 4 Then
                            r = .Rows.Add
                            .Rows(r).Cells(0).Value = r
                            .Rows(r).Cells(2).Value = CBool(s(0))
                            .Rows(r).Cells(3).Value = s(1)
                            .Rows(r).Cells(4).Value = s(2)
                            .Rows(r).Cells(5).Value = s(3)
                        ElseIf s.Length = 6 Then
                            ' A six-field line maps one to one onto cells 0 to 5, which is the
                            ' layout SaveList writes. Example:
                            ' "3,True,False,C:\m.jpg,localhost,5000". A value that CBool cannot
                            ' convert throws and ends in the -1 path.
                            r = .Rows.Add
                            .Rows(r).Cells(0).Value = s(0)
                            .Rows(r).Cells(1).Value = CBool(s(1))
                            .Rows(r).Cells(2).Value = CBool(s(2))
                            .Rows(r).Cells(3).Value = s(3)
                            .Rows(r).Cells(4).Value = s(4)
                            .Rows(r).Cells(5).Value = s(5)
                        End If

                    End While
                End With
                ' On success the reader is closed here. The catch block closes it only if it was
                ' opened, so an error in the constructor does not cause a second exception.
                sr.Close()
                Return 0

            Catch ex As Exception
                If sr IsNot Nothing Then sr.Close()
                MsgBox("OpenList: " & ex.Message)
                Return -1
            End Try
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Fills the camera grid from the list file, with the same 0, 1 and -1 returns as OpenList.
    ''' Each line must have at least six fields: a shorter line throws, and the rows read so far
    ''' stay in the grid.
    ''' </summary>
    Private Function OpenListNet(ByVal fname As String) As Integer
        Dim r As Integer

        If IO.File.Exists(fname) Then
            Dim sr As IO.StreamReader = Nothing
            Try
                ' The text is read with the system default encoding, while SaveListNet writes
                ' UTF-8.
                sr = New IO.StreamReader(fname, System.Text.Encoding.Default)
                Dim s() As String

                With en_dgvNetCam
                    .Rows.Clear()
                    While Not sr.EndOfStream
                        s = Split(sr.ReadLine(), ",", -1, CompareMethod.Text)
                        ' 0 - inspection/dangae 
                        ' 1 - master file
                        ' 2 - browse button (no column name)
                        ' 3 - URL
                        ' 4 - user name
                        ' 5 - password
                        r = .Rows.Add
                        ' Field 2, the browse column, is read past and never stored, because the
                        ' browse cell holds a button, not data.
                        .Rows(r).Cells(0).Value = CBool(s(0))
                        .Rows(r).Cells(1).Value = s(1)
                        .Rows(r).Cells(3).Value = s(3)
                        .Rows(r).Cells(4).Value = s(4)
                        .Rows(r).Cells(5).Value = s(5)
                    End While
                End With
                sr.Close()
                Return 0

            Catch ex As Exception
                If sr IsNot Nothing Then sr.Close()
                MsgBox("OpenListNet: " & ex.Message)
                Return -1
            End Try
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Writes one six-field UTF-8 line per dgvConnect row, in the same layout that OpenList reads
    ''' back. Returns 0 on success, or -1 with a message.
    ''' </summary>
    Private Function SaveList(ByVal fname As String) As Integer
        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim i As Integer

        Try
            If IO.File.Exists(fname) Then
                ' The old file is deleted first because each row is appended separately. An empty
                ' grid therefore leaves no list file at all.
                IO.File.Delete(fname)
            End If

            With dgvConnect
                For i = 0 To dgvConnect.Rows.Count - 1
                    ' Empty cells are filled in the grid itself, not only in the file: an empty
                    ' boot cell (a row from a four-field line) with False, which CBool reads back,
                    ' and the others with "".
                    If IsNothing(.Rows(i).Cells(0).Value) Then .Rows(i).Cells(0).Value = ""
                    If IsNothing(.Rows(i).Cells(1).Value) Then .Rows(i).Cells(1).Value = False
                    If IsNothing(.Rows(i).Cells(2).Value) Then .Rows(i).Cells(2).Value = ""
                    If IsNothing(.Rows(i).Cells(3).Value) Then .Rows(i).Cells(3).Value = ""
                    If IsNothing(.Rows(i).Cells(4).Value) Then .Rows(i).Cells(4).Value = ""
                    If IsNothing(.Rows(i).Cells(5).Value) Then .Rows(i).Cells(5).Value = ""

                    ' Each row opens, appends to and closes the file on its own. An error partway
                    ' leaves a file holding only the earlier rows.
                    IO.File.AppendAllText(fname, .Rows(i).Cells(0).Value.ToString() & "," & .Rows(i).Cells(1).Value.ToString() & "," & .Rows(i).Cells(2).Value.ToString() & "," & .Rows(i).Cells(3).Value.ToString() & "," & .Rows(i).Cells(4).Value.ToString() & "," & .Rows(i).Cells(5).Value.ToString() & vbCrLf, enc)

                Next
            End With
            Return 0

        Catch ex As Exception
            MsgBox("SaveList: " & ex.Message)
            Return -1
        End Try

    End Function


    Private Function SaveListNet(ByVal fname As String) As Integer
        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim i As Integer

        Try
            If IO.File.Exists(fname) Then
                IO.File.Delete(fname)
            End If

            With en_dgvNetCam
                For i = 0 To en_dgvNetCam.Rows.Count - 1
                    ' Every empty cell here becomes an empty string, including the inspection
                    ' check cell.
                    If IsNothing(.Rows(i).Cells(0).Value) Then .Rows(i).Cells(0).Value = ""
                    If IsNothing(.Rows(i).Cells(1).Value) Then .Rows(i).Cells(1).Value = ""
                    If IsNothing(.Rows(i).Cells(2).Value) Then .Rows(i).Cells(2).Value = ""
                    If IsNothing(.Rows(i).Cells(3).Value) Then .Rows(i).Cells(3).Value = ""
                    If IsNothing(.Rows(i).Cells(4).Value) Then .Rows(i).Cells(4).Value = ""
                    If IsNothing(.Rows(i).Cells(5).Value) Then .Rows(i).Cells(5).Value = ""

                    IO.File.AppendAllText(fname, .Rows(i).Cells(0).Value.ToString() & "," & .Rows(i).Cells(1).Value.ToString() & "," & .Rows(i).Cells(2).Value.ToString() & "," & .Rows(i).Cells(3).Value.ToString() & "," & .Rows(i).Cells(4).Value.ToString() & "," & .Rows(i).Cells(5).Value.ToString() & vbCrLf, enc)
                Next
            End With

            Return 0

        Catch ex As Exception
            MsgBox("SaveListNet: " & ex.Message)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Shared, so it fills the controls of the default frmSettings instance, not Me. kp is created
    ''' only if it does not exist yet.
    ''' </summary>
    Friend Shared Sub LoadKensaPar(ByVal fname As String)
        Dim stream As System.IO.FileStream = Nothing
        Dim xs As System.Xml.Serialization.XmlSerializer

        If IsNothing(kp) Then kp = New KensaPar
        Try
            xs = New System.Xml.Serialization.XmlSerializer(kp.GetType)
            stream = New IO.FileStream(fname, IO.FileMode.Open)
            ' If the file is missing or cannot be parsed, kp keeps its previous contents, and the
            ' controls below are still filled from it.
            kp = CType(xs.Deserialize(stream), KensaPar)
            stream.Close()
        Catch ex As Exception
            If stream IsNot Nothing Then stream.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


        ' The stored combo indexes must fit the current items, and the delay must lie within the
        ' control's range, or the property setters throw. Nothing here catches that.
        With frmSettings
            .chkLockEI.Checked = kp.chk_lockei
            .cboRetry.SelectedIndex = kp.cbo_retry
            .Chk_SoundOK.Checked = kp.chk_oksound
            .Chk_SoundNG.Checked = kp.chk_ngsound
            .chkKanshi_UseKanshi.Checked = kp.chk_kanshi_use
            .chkKanshi_NGStop.Checked = kp.chk_kanshi_ngstop
            .cboKanshi_Interval.SelectedIndex = kp.cbo_kanshi_interval
            .nudStartDelay.Value = kp.nudstartdelay
            .chkSimultaneousInspCmd.Checked = kp.chk_simultaneous_insp
        End With

    End Sub

    ''' <summary>
    ''' Mirror of LoadKensaPar: copies the default instance's controls into kp and serializes kp
    ''' with Std.SaveXML, whose nonzero return is reported with the file name.
    ''' </summary>
    Friend Shared Sub SaveKensaPar(ByVal fname As String)
        With frmSettings
            'save kensapar
            kp.chk_lockei = .chkLockEI.Checked
            kp.cbo_retry = .cboRetry.SelectedIndex
            kp.chk_oksound = .Chk_SoundOK.Checked
            kp.chk_ngsound = .Chk_SoundNG.Checked
            kp.chk_kanshi_use = .chkKanshi_UseKanshi.Checked
            kp.chk_kanshi_ngstop = .chkKanshi_NGStop.Checked
            kp.cbo_kanshi_interval = .cboKanshi_Interval.SelectedIndex
            kp.nudstartdelay = .nudStartDelay.Value
            kp.chk_simultaneous_insp = .chkSimultaneousInspCmd.Checked
        End With

        If Std.SaveXML(fname, kp) <> 0 Then
            MsgBox(Lang.s.COULD_NOT_WRITE_BELOWFILE & vbNewLine & fname, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Switches to another settings file. It remembers each connection row's ID, host and port
    ''' before reloading, and restarts the inspectors only if those three values changed.
    ''' </summary>
    Friend Sub LoadKensaParAndChangeCamera(ByVal kensaparfilename As String)
        'リストを読み込む -> 比較のため,一旦控える
        Dim i As Integer
        Dim ids() As Integer    'row index
        Dim urls() As String    'camera ip
        Dim ports() As Integer  'ei port no.

        Dim bchanged As Boolean

        With dgvConnect
            ' The arrays are sized to the full row count, but with license level 0 only the first
            ' two entries are filled, and the rest stay 0 or Nothing.
            ReDim ids(.RowCount - 1)
            ReDim urls(.RowCount - 1)
            ReDim ports(.RowCount - 1)

            For i = 0 To .Rows.Count - 1
                ' The cells are read without conversion checks, so the ID and port cells must hold
                ' integers.
                If frmMain.EMCliclevel = 0 Then
                    If i >= 2 Then
                        Exit For
                    End If
                End If

                ids(i) = .Rows(i).Cells(0).Value
                urls(i) = .Rows(i).Cells(4).Value.ToString()
                ports(i) = .Rows(i).Cells(5).Value
            Next
        End With


        ' The new name is stored before loading, so a later Save writes back to this file.
        ini.kensafname = kensaparfilename
        txtSettingFName.Text = kensaparfilename
        LoadKensaPar(kensaparfilename)

        If Len(ini.kensafname) > 4 Then
            If frmMain.norteria_fnc = 0 Then
                OpenList(Strings.Left(kensaparfilename, Len(kensaparfilename) - 4) & "_list.txt")
            ElseIf frmMain.norteria_fnc = 1 Then
                OpenListNet(Strings.Left(kensaparfilename, Len(kensaparfilename) - 4) & "_listnet.txt")
            End If
        Else
            MsgBox(Lang.s.INVALID_FILENAME, MsgBoxStyle.Exclamation)
        End If

        bchanged = False
        ' A different row count counts as a change straight away. Otherwise the rows are compared
        ' in order, and one differing ID, host or port is enough.
        If ids.Length = dgvConnect.RowCount Then
            With dgvConnect
                For i = 0 To ids.Length - 1
                    If ids(i) <> CInt(.Rows(i).Cells(0).Value) Or Not urls(i) = .Rows(i).Cells(4).Value.ToString() Or ports(i) <> CInt(.Rows(i).Cells(5).Value) Then
                        bchanged = True
                        Exit For
                    End If
                Next
            End With
        Else
            bchanged = True
        End If

        If bchanged Then
            With dgvConnect
                For i = 0 To ids.Length - 1
                    ' The exit-with-save command "E,1" goes straight to each old host and port
                    ' from the snapshot, because the grid now holds the new endpoints.
                    frmMain.TcpSendRecv(urls(i), ports(i), "E,1")
                Next
            End With
            ' The two-second pause gives the old processes time to exit before AllKidou starts the
            ' processes for the new list.
            System.Threading.Thread.Sleep(2000)

            AllKidou(Nothing)
        End If
        ' Master images are resent even when nothing changed, because the new settings may name
        ' other master files.
        AllSetMaster()
        frmMain.RefreshCboSettingSwitch()

        DgvKobetsuReset()

    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cboSocketPC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSocketPC.SelectedIndexChanged
        ' localhost selected: fix the address, otherwise let the user enter it.
        If Me.cboSocketPC.SelectedIndex = 0 Then
            Me.txtSocetIP.Enabled = False
            Me.txtSocetIP.Text = "localhost"
        Else
            Me.txtSocetIP.Enabled = True
            Me.txtSocetIP.Text = ""
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EiDgvAdd(False)

    End Sub

    ''' <summary>
    ''' Shows frmLic with a pass key that lcadmin builds from this PC, then validates the typed key
    ''' into frmMain.EMCliclevel. Cancel resets the level to 0; other dialog results leave it as it
    ''' was.
    ''' </summary>
    Private Sub LiclevelCheck()
        Dim lcadm As New lcadmin
        Dim passkey As String
        Dim lickey As String
        Dim licfname As String

        passkey = lcadm.CreatePC_UniquePassKey
        lickey = ""

        licfname = frmMain.appdata_local_path & frmMain.EMCLicPath

        frmLic.txtPasskey.Text = passkey
        frmLic.ShowDialog(Me)
        If frmLic.DialogResult = DialogResult.OK Then
            lickey = frmLic.txtLicenseKey.Text
            ' A level of 0 means the key was rejected. The user is warned, and callers such as
            ' EiDgvAdd stop.
            frmMain.EMCliclevel = lcadm.ValidateLicenseLevel(passkey, lickey, False)
            If frmMain.EMCliclevel = 0 Then
                MsgBox(Lang.s.INVALID_LICENSEKEY, MsgBoxStyle.Exclamation)
            End If
        ElseIf frmLic.DialogResult = DialogResult.Cancel Then
            frmMain.EMCliclevel = 0
        End If


    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        EiDgvAdd(True)
    End Sub

    ''' <summary>
    ''' apper True means insert at the current row, False means append. A third connection row with
    ''' license level 0 first asks for confirmation and runs the license check, and the add only
    ''' happens if the level becomes nonzero.
    ''' </summary>
    Private Sub EiDgvAdd(ByVal apper As Boolean)
        If ValidateListInput() <> 0 Then Exit Sub

        If dgvConnect.RowCount >= 2 Then
            If frmMain.EMCliclevel = 0 Then
                Dim res As DialogResult = MessageBox.Show(Lang.s.MULTI_EI, frmMain.Text, _
                                                          MessageBoxButtons.OKCancel, _
                                                          MessageBoxIcon.Exclamation, _
                                                          MessageBoxDefaultButton.Button2)
                If res <> Windows.Forms.DialogResult.OK Then Exit Sub

                LiclevelCheck()

                If frmMain.EMCliclevel = 0 Then
                    Exit Sub
                End If
            End If
        End If

        DGV_AddInsert(apper)
    End Sub

    ' Check for errors from the List.
    Private Function ValidateListInput() As Integer
        Dim i As Integer

        If Len(Me.txtSocetIP.Text) < 7 Then
            MsgBox(Lang.s.CONFIRM_IPADDR, MsgBoxStyle.Exclamation)
            Return -1
        End If

        If IsNumeric(Me.txtSocetPort.Text) = False Then
            MsgBox(Lang.s.INPUT_NUMBER_IN_PORTBOX, MsgBoxStyle.Exclamation)
            Return -1
        End If

        If Me.cboSocketPC.SelectedIndex < 0 Then
            MsgBox(Lang.s.CHOOSE_TGTPC, MsgBoxStyle.Exclamation)
            Return -1
        End If

        ' A host and port pair may appear only once; the host is compared trimmed and
        ' case-insensitive. The message counts rows from 1. When the loop finds no clash, the
        ' function reaches its end and returns 0, which EiDgvAdd treats as valid.
        With dgvConnect
            For i = 0 To .Rows.Count - 1
                If Trim(Strings.LCase(.Rows(i).Cells(4).Value.ToString())) = Trim(Strings.LCase(txtSocetIP.Text)) And _
                   CLng(.Rows(i).Cells(5).Value) = CLng(txtSocetPort.Text) Then
                    MsgBox(Lang.s.IP_AND_PORT_CONFLICT1 & i + 1 & Lang.s.IP_AND_PORT_CONFLICT2, MsgBoxStyle.Exclamation)
                    Return -1
                End If
            Next
        End With

    End Function

    ''' <summary>
    ''' Adds a connection row from the input boxes. It warns, but still allows the row, when the
    ''' same ID already exists on the same host.
    ''' </summary>
    Private Sub DGV_AddInsert(ByVal insertmode As Boolean)
        Dim id As Integer
        Dim i As Integer
        Dim r As Integer

        If Not IsNumeric(txtID.Text) Then
            MsgBox(Lang.s.INPUT_NUMBER_IN_IDBOX, MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            id = CInt(txtID.Text)
        End If

        With Me.dgvConnect
            ' An error while checking for duplicates, such as a non-numeric ID cell, is only
            ' reported, and the add goes on.
            Try
                For i = 0 To .Rows.Count - 1
                    If CInt(.Rows(i).Cells(0).Value) = id And _
                        .Rows(i).Cells(4).Value.ToString = txtSocetIP.Text Then
                        If MsgBox(Lang.s.ID_CONFLICTS, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Rows.Insert(r) puts a new empty row at the current index and pushes the current row
            ' down. With no rows, the code appends instead, because there is no current cell.
            If insertmode And .Rows.Count > 0 Then
                r = .CurrentCell.RowIndex
                .Rows.Insert(r)
            Else
                r = dgvConnect.Rows.Add
            End If

            .Rows(r).Cells(0).Value = id
            ' New rows are marked both for booting (cell 1) and for setting the master (cell 2).
            .Rows(r).Cells(1).Value = True
            .Rows(r).Cells(2).Value = True
            .Rows(r).Cells(3).Value = txtMasterPath.Text
            .Rows(r).Cells(4).Value = txtSocetIP.Text
            ' The port is stored as the text from the box. ValidateListInput has already checked
            ' that it is numeric.
            .Rows(r).Cells(5).Value = txtSocetPort.Text
        End With
    End Sub


    ''' <summary>
    ''' Removes the selected rows after confirmation, then renumbers every ID as its row index, so
    ''' custom IDs are replaced by 0, 1, 2 and so on.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim i As Integer

        With dgvConnect
            If .SelectedRows.Count > 0 Then
                If MsgBox(Lang.s.Q_ROW_DELETE_OK, MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

                ' Removing rows while enumerating SelectedRows relies on the grid's collection;
                ' the placeholder new row is skipped because it cannot be removed.
                For Each row As DataGridViewRow In .SelectedRows
                    If row.IsNewRow Then Continue For
                    .Rows.Remove(row)
                Next


                For i = 0 To .Rows.Count - 1
                    .Rows(i).Cells(0).Value = i

                Next

            Else
                MsgBox(Lang.s.NO_ROW_SELECTED & vbNewLine & Lang.s.CLICK_LEFTMOST_COLUMN_AND_CHOOSE, MsgBoxStyle.Information)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The file dialog starts in the x86 install folder if it exists, otherwise in the 64-bit one.
    ''' An empty result means the dialog was cancelled, and the path is left unchanged.
    ''' </summary>
    Private Sub btnExePath_Click(sender As Object, e As EventArgs) Handles btnExePath.Click
        Dim sFName As String

        If IO.Directory.Exists("C:\Program Files (x86)\CALVODEX\EasyInspector") Then
            sFName = GetFName(Lang.s.CHOOSE_EI, "C:\Program Files (x86)\CALVODEX\EasyInspector", "EXE")
        Else
            sFName = GetFName(Lang.s.CHOOSE_EI, "C:\Program Files\CALVODEX\EasyInspector", "EXE")
        End If
        If sFName = "" Then Exit Sub

        txtExePath.Text = sFName

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' The main form's status grid is rebuilt first, so it matches the edited list even when
        ' the form stays open.
        DgvKobetsuReset()

        'CHECK TCIP IF CHECKED - IF empty do not close form
        If chkTCIP.Checked = True And txtIP.Text = "" Then
            MsgBox(Lang.s.SE002, MsgBoxStyle.Exclamation)
        Else
            ' The form is hidden, not closed, so its grids and fields stay alive for frmMain and
            ' for the shared load and save methods.
            Me.Hide()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds frmMain.dgvKobetsu with one row per row of the active grid. Connection rows keep
    ''' their IDs, and camera rows are numbered by position, for example "0", "1", "2".
    ''' </summary>
    Private Sub DgvKobetsuReset()
        Dim r As Integer

        Dim i As Integer

        'カメラ状態を初期化
        frmMain.dgvKobetsu.Rows.Clear()

        ' frmMain.norteria_fnc 1 selects the camera grid; any other value keeps dgvConnect.
        Dim dgv As DataGridView = dgvConnect
        If (frmMain.norteria_fnc = 1) Then
            dgv = en_dgvNetCam
        End If

        For i = 0 To dgv.Rows.Count - 1
            r = frmMain.dgvKobetsu.Rows.Add
            If frmMain.norteria_fnc = 0 Then
                ' A non-numeric ID stops the rebuild. Rows already added stay, and the row just
                ' added gets no ID and no image.
                If Not IsNumeric(dgv.Rows(i).Cells(0).Value) Then
                    MsgBox(Lang.s.ID_INVALID, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                frmMain.dgvKobetsu.Rows(r).Cells(0).Value = dgv.Rows(i).Cells(0).Value
            ElseIf frmMain.norteria_fnc = 1 Then
                frmMain.dgvKobetsu.Rows(r).Cells(0).Value = i.ToString
            End If
            ' Indexing by i works because the grid was cleared above, so each added row index r
            ' equals i.
            frmMain.dgvKobetsu.Rows(i).Cells(1).Value = New System.Drawing.Bitmap(My.Resources.indv_na)
        Next

    End Sub

    ''' <summary>
    ''' Works like btnExePath_Click, but starts in the default setup files folder and accepts JPG
    ''' and BMP masters.
    ''' </summary>
    Private Sub btnMasterRef_Click(sender As Object, e As EventArgs) Handles btnMasterRef.Click
        Dim sFName As String

        If IO.Directory.Exists("C:\Program Files (x86)\CALVODEX\EasyInspector") Then
            sFName = GetFName(Lang.s.CHOOSE_MASTER, "C:\Program Files (x86)\CALVODEX\EasyInspector\SetupFiles\Defaults", "JPGBMP")
        Else
            sFName = GetFName(Lang.s.CHOOSE_MASTER, "C:\Program Files\CALVODEX\EasyInspector\SetupFiles\Defaults", "JPGBMP")
        End If

        If sFName = "" Then Exit Sub

        txtMasterPath.Text = sFName
    End Sub

    ''' <summary>
    ''' Picking another settings file goes through LoadKensaParAndChangeCamera, so running
    ''' inspectors are restarted when their endpoints differ.
    ''' </summary>
    Private Sub btnSettingFName_Click(sender As Object, e As EventArgs) Handles btnSettingFName.Click
        Dim sFName As String
        Dim dir As String

        dir = frmMain.appdata_local_path & "\Settings"
        sFName = GetFName(Lang.s.CHOOSE_SETTINGFILE, dir, "XML")
        If sFName = "" Then Exit Sub

        LoadKensaParAndChangeCamera(sFName)


    End Sub


    ''' <summary>
    ''' Masters inside this folder are stored by file name only, and others by full path.
    ''' NetCamInspect rebuilds the full path when no folder part is present.
    ''' </summary>
    Dim default_masterdir As String = IO.Path.Combine(frmMain.appdata_local_path, "Master")
    Dim tmpfname As String

    ''' <summary>
    ''' Only the browse column (index 2) reacts. It fills the master cell of the clicked row.
    ''' </summary>
    Private Sub en_dgvNetCam_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles en_dgvNetCam.CellContentClick
        With CType(sender, DataGridView)
            Dim i As Integer = e.RowIndex
            Dim j As Integer = e.ColumnIndex

            Select Case j
                Case 0
                    'inspection/dangae
                Case 1
                    'master file
                Case 2
                    'browse button
                    Dim fname As String
                    fname = GetFName(Lang.s.CHOOSE_MASTER_FILE, default_masterdir, "JPG")
                    If fname = "" Then Exit Sub

                    ' Example: "...\Master\a.jpg" is stored as "a.jpg", while "D:\img\a.jpg" is
                    ' stored unchanged.
                    If IO.Path.GetDirectoryName(fname) = default_masterdir Then
                        '基本フォルダ内であれば
                        en_dgvNetCam.Item(1, i).Value = IO.Path.GetFileName(fname)
                    Else
                        en_dgvNetCam.Item(1, i).Value = fname
                    End If
                Case 3
                    'url
                Case 4
                    'user
                Case 5
                    'pass
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Downloads the current row's camera image into tmpfname and shows it in frmImgView. The
    ''' button is disabled while the download loop pumps messages.
    ''' </summary>
    Private Sub en_btnTest_Click(sender As Object, e As EventArgs) Handles en_btnTest.Click
        Dim i As Integer

        If en_dgvNetCam.CurrentCell Is Nothing Then Exit Sub
        en_btnTest.Enabled = False

        i = en_dgvNetCam.CurrentCell.RowIndex

        AcquireImage(en_dgvNetCam.Item(3, i).Value.ToString(), en_dgvNetCam.Item(4, i).Value.ToString(), en_dgvNetCam.Item(5, i).Value.ToString(), tmpfname)

        Dim fs As IO.FileStream = Nothing
        Try
            ' The previous image is disposed before it is replaced, so its bitmap is not left
            ' waiting for the garbage collector.
            If Not IsNothing(frmImgView.pctImageView.Image) Then frmImgView.pctImageView.Image.Dispose()

            ' Errors while opening or decoding the snapshot go to lblStatus, not to a message box.
            fs = New IO.FileStream(tmpfname, IO.FileMode.Open)
            With frmImgView
                ' A copy is shown, since an image read from a stream needs that stream open.
                Using img As System.Drawing.Image = System.Drawing.Bitmap.FromStream(fs)
                    .pctImageView.Image = New System.Drawing.Bitmap(img)
                End Using
                fs.Close()
                .pctImageView.Refresh()
                .Text = "Network camera image (" & .pctImageView.Image.Width.ToString & "x" & .pctImageView.Image.Height.ToString & ")"
                If Not .Visible Then .Show(frmMain)
            End With
        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            lblStatus.Text = ex.Message
        End Try

        en_btnTest.Enabled = True
    End Sub

    Private Sub en_btnAddRow_Click(sender As Object, e As EventArgs) Handles en_btnAddRow.Click
        'add a new camera 
        en_dgvNetCam.Rows.Add(1)
        ' The new row is the last row, because user-added rows are off. Its inspection flag starts
        ' checked.
        en_dgvNetCam.Item(0, en_dgvNetCam.Rows.Count - 1).Value = True

    End Sub

    ''' <summary>
    ''' Deletes every camera row that has any selected cell. Each such row is first marked as
    ''' selected, so that SelectedRows includes it.
    ''' </summary>
    Private Sub en_bntDelRow_Click(sender As Object, e As EventArgs) Handles en_bntDelRow.Click
        Dim row As DataGridViewRow
        Dim x As Integer
        Dim y As Integer
        Dim flag As Boolean

        For y = 0 To en_dgvNetCam.Rows.Count - 1
            flag = False
            For x = 0 To en_dgvNetCam.Columns.Count - 1
                If en_dgvNetCam.Item(x, y).Selected Then
                    flag = True
                    Exit For
                End If
            Next
            If flag Then
                en_dgvNetCam.Rows(y).Selected = True
            End If
        Next

        If MsgBox("Do you really want to delete the row(s)?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        ' Rows are removed by their current index, one selected row at a time.
        For Each row In en_dgvNetCam.SelectedRows
            en_dgvNetCam.Rows.RemoveAt(row.Index)
        Next

    End Sub

    Private Sub en_btnUp_Click(sender As Object, e As EventArgs) Handles en_btnUp.Click
        'move up
        If en_dgvNetCam.CurrentCell Is Nothing Then
            MsgBox("No row(s) selected.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim row As DataGridViewRow
        Dim iSel As Integer

        iSel = en_dgvNetCam.CurrentCell.RowIndex

        If iSel = 0 Then Exit Sub

        ' Moves a row up by removing it and reinserting the same row object one place higher. The
        ' current cell follows it, so repeated clicks keep moving the same row. The first row does
        ' not move.
        row = en_dgvNetCam.Rows(iSel)
        en_dgvNetCam.Rows.RemoveAt(iSel)
        en_dgvNetCam.Rows.Insert(iSel - 1, row)
        en_dgvNetCam.CurrentCell = en_dgvNetCam(0, iSel - 1)
        en_dgvNetCam.CurrentRow.Selected = True


    End Sub


    Private Sub en_btnDn_Click(sender As Object, e As EventArgs) Handles en_btnDn.Click
        'move down
        If en_dgvNetCam.CurrentCell Is Nothing Then
            MsgBox("No row(s) selected.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim row As DataGridViewRow
        Dim iSel As Integer

        iSel = en_dgvNetCam.CurrentCell.RowIndex

        ' The last row cannot move down. Otherwise the move mirrors en_btnUp_Click.
        If iSel = en_dgvNetCam.Rows.Count - 1 Then Exit Sub

        row = en_dgvNetCam.Rows(iSel)
        en_dgvNetCam.Rows.RemoveAt(iSel)
        en_dgvNetCam.Rows.Insert(iSel + 1, row)
        en_dgvNetCam.CurrentCell = en_dgvNetCam(0, iSel + 1)
        en_dgvNetCam.CurrentRow.Selected = True

    End Sub


    ''' <summary>
    ''' Takes a fresh snapshot of the current camera row, saves it under a chosen name as the master
    ''' image, sends it to frmMain.Communicate, and records it in the row's master cell.
    ''' </summary>
    Private Sub en_btnSetMaster_Click(sender As Object, e As EventArgs) Handles en_btnSetMaster.Click
        'acquire master image / set master image
        Dim i As Integer
        Dim sTmp As String
        Dim fname As String

        If en_dgvNetCam.CurrentCell Is Nothing Then Exit Sub
        en_btnSetMaster.Enabled = False

        i = en_dgvNetCam.CurrentCell.RowIndex

        ' A failed download (its reason is in lblStatus) leaves no snapshot to keep as the master.
        If AcquireImage(en_dgvNetCam.Item(3, i).Value.ToString(), en_dgvNetCam.Item(4, i).Value.ToString(), en_dgvNetCam.Item(5, i).Value.ToString(), tmpfname) <> 0 Then
            en_btnSetMaster.Enabled = True
            Exit Sub
        End If

        ' An empty name means the save dialog was cancelled. The snapshot is then not kept, and
        ' the row is unchanged.
        fname = MakeFName(Lang.s.NAME_MASTER_FILE, frmMain.appdata_local_path & "\Master", "JPG")
        If fname <> "" Then
            ' The save dialog has already asked before an existing file is replaced.
            IO.File.Copy(tmpfname, fname, True)

            ' Row -1 is used with "M2" first and then "M0," followed by the master path. The
            ' replies are not checked.
            sTmp = frmMain.Communicate(-1, "M2", 1, True)
            sTmp = frmMain.Communicate(-1, "M0," & fname, 1, True)
            ' The same relative-or-full rule as in the browse cell, so masters saved in the
            ' default folder are stored by file name only.
            If IO.Path.GetDirectoryName(fname) = default_masterdir Then
                en_dgvNetCam.Item(1, i).Value = IO.Path.GetFileName(fname)
            Else
                en_dgvNetCam.Item(1, i).Value = fname
            End If
        End If

        en_btnSetMaster.Enabled = True

    End Sub

    Private Sub btnInspect_Click(sender As Object, e As EventArgs) Handles btnInspect.Click
        If en_dgvNetCam.CurrentCell Is Nothing Then Exit Sub
        ' Disabling the button matters, because AcquireImage calls DoEvents and a second click
        ' could otherwise start another download while this one is still running.
        btnInspect.Enabled = False
        NetCamInspect(en_dgvNetCam.CurrentCell.RowIndex)
        btnInspect.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends the row's master, if any, then downloads a snapshot and sends it for inspection. It
    ''' returns the reply of the inspect command, or "" when the download fails.
    ''' </summary>
    Friend Function NetCamInspect(ByVal r As Integer) As String
        Dim sTmp As String

        'マスター画像
        If Not IsNothing(en_dgvNetCam.Item(1, r).Value) AndAlso en_dgvNetCam.Item(1, r).Value.ToString.Length > 4 Then
            ' Names of four characters or fewer are ignored, so "a.jpg" (five characters) is sent,
            ' while an empty cell is not.
            Dim masterfname As String = en_dgvNetCam.Item(1, r).Value.ToString
            ' A bare file name means the master folder. Example: "a.jpg" becomes the application
            ' data path followed by "\Master\a.jpg".
            If IO.Path.GetDirectoryName(masterfname) = "" Then masterfname = frmMain.appdata_local_path & "\Master\" & masterfname
            sTmp = frmMain.Communicate(-1, "M0," & masterfname, 1, True)
        End If

        ' A failed download gives no answer, as a failed command does, instead of inspecting an old snapshot.
        If AcquireImage(en_dgvNetCam.Item(3, r).Value.ToString(), en_dgvNetCam.Item(4, r).Value.ToString(), en_dgvNetCam.Item(5, r).Value.ToString(), tmpfname) <> 0 Then Return ""

        '検査
        sTmp = frmMain.Communicate(-1, "T0," & tmpfname, 1, True)
        ' The caller receives the raw reply string from Communicate for the "T0" command.
        Return sTmp

    End Function

    ''' <summary>
    ''' Handles both buttons: Save reuses the name in txtSettingFName, Save As asks for a new name.
    ''' An empty name, which means cancel, writes nothing.
    ''' </summary>
    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click, btnSaveAs.Click
        Try
            Dim dir As String
            Dim sFName As String = ""

            dir = frmMain.appdata_local_path & "\Settings"

            If sender.Equals(btnSaveSettings) Then
                sFName = txtSettingFName.Text
            Else
                sFName = MakeFName(Lang.s.CHOOSE_SETTINGFILE, dir, "XML")
            End If

            If sFName = "" Then
                Exit Sub
            End If

            ' The name is stored before saving, so later loads and Saves use this file.
            ini.kensafname = sFName
            txtSettingFName.Text = ini.kensafname

            SaveKensaParAndList(ini.kensafname)

            frmMain.RefreshCboSettingSwitch()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks every ordered pair of rows for an ID clash or a port clash on the same host.
    ''' Answering No cancels the validation, so focus stays in the grid.
    ''' </summary>
    Private Sub dgvConnect_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvConnect.Validating
        Try
            Dim i As Integer
            Dim j As Integer

            With dgvConnect
                ' Each pair is visited twice, as (i, j) and (j, i). Rows 0 and 1 with the same ID
                ' and host therefore ask twice if the first answer is Yes.
                For i = 0 To .Rows.Count - 1
                    For j = 0 To .Rows.Count - 1
                        If i = j Then Continue For

                        'check for id conflicts
                        If CInt(.Rows(i).Cells(0).Value) = _
                            CInt(.Rows(j).Cells(0).Value) And _
                            .Rows(i).Cells(4).Value.ToString = .Rows(j).Cells(4).Value.ToString Then
                            If MsgBox(Lang.s.ID_CONFLICTS, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                ' An exception, such as an empty host cell, is only shown, and
                                ' validation is not cancelled.
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                        'check for port conflicts
                        If CInt(.Rows(i).Cells(5).Value) = _
                            CInt(.Rows(j).Cells(5).Value) And _
                            .Rows(i).Cells(4).Value.ToString = .Rows(j).Cells(4).Value.ToString Then
                            If MsgBox(Lang.s.PORT_CONFLICTS, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                    Next
                Next
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reorders connection rows the same way as the camera up button. IDs are not renumbered, so
    ''' only the row order, which sets the boot order, changes.
    ''' </summary>
    Private Sub btnUpSeq_Click(sender As Object, e As EventArgs) Handles btnUpSeq.Click
        'move up
        Dim row As DataGridViewRow
        Dim iSel As Integer

        With dgvConnect
            If .CurrentCell Is Nothing Then Exit Sub
            iSel = .CurrentCell.RowIndex

            If iSel = 0 Then Exit Sub

            row = .Rows(iSel)
            .Rows.RemoveAt(iSel)
            .Rows.Insert(iSel - 1, row)
            .CurrentCell = .Item(0, iSel - 1)
            .CurrentRow.Selected = True

        End With
    End Sub

    ''' <summary>
    ''' Moves the current connection row down by one. The last row stays in place.
    ''' </summary>
    Private Sub btnDnSeq_Click(sender As Object, e As EventArgs) Handles btnDnSeq.Click
        'move down
        Dim row As DataGridViewRow
        Dim iSel As Integer

        With dgvConnect
            If .CurrentCell Is Nothing Then Exit Sub
            iSel = .CurrentCell.RowIndex

            If iSel = .Rows.Count - 1 Then Exit Sub

            row = .Rows(iSel)
            .Rows.RemoveAt(iSel)
            .Rows.Insert(iSel + 1, row)
            .CurrentCell = .Item(0, iSel + 1)
            .CurrentRow.Selected = True
        End With
    End Sub


    ''' <summary>
    ''' Created on the first download and reused afterwards, so the two event handlers are attached
    ''' only once.
    ''' </summary>
    Private downloadClient As Net.WebClient = Nothing
    ''' <summary>
    ''' Set True only by the completion handler, and only after a download succeeds. AcquireImage
    ''' polls it.
    ''' </summary>
    Private dlok As Boolean = False

    ''' <summary>
    ''' Starts an asynchronous download and waits for it while pumping messages. Returns 0 when dlok
    ''' turns True, and -1 on timeout or when starting the download throws.
    ''' </summary>
    Private Function AcquireImage(ByVal url As String, ByVal username As String, ByVal passwd As String, ByVal imgfname As String) As Integer
        Try
            If downloadClient Is Nothing Then
                downloadClient = New Net.WebClient
                AddHandler downloadClient.DownloadProgressChanged, AddressOf downloadClient_DownloadProgressChanged
                AddHandler downloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
            End If

            ' Credentials are replaced on every call, because one client serves all camera rows.
            downloadClient.Credentials = New Net.NetworkCredential(username, passwd)

            'Success or abort after timeout
            Dim uri As New Uri(url)
            downloadClient.DownloadFileAsync(uri, imgfname)
            dlok = False

            Dim i As Integer
            ' 1001 rounds of a 10 ms sleep plus message pumping, so the wait lasts at least about
            ' 10 seconds. A failed or cancelled download leaves dlok False, so the wait runs until
            ' the timeout.
            For i = 0 To 1000
                Threading.Thread.Sleep(10)
                If dlok Then Exit Function
                ' The completion event arrives through the UI message loop when the download
                ' starts on the UI thread. Without DoEvents, dlok could never change during the
                ' loop.
                Application.DoEvents()
                If i = 1000 Then
                    ' CancelAsync stops the pending download. The completion handler then writes
                    ' "Cancelled." to lblStatus.
                    downloadClient.CancelAsync()
                    Return -1
                End If
            Next

        Catch ex As Exception
            lblStatus.Text = ex.Message
            Return -1
        End Try


    End Function

    ''' <summary>
    ''' Cancels any download that is still running. Calling it without a client does nothing.
    ''' </summary>
    Private Sub AbortDL()

        If Not downloadClient Is Nothing Then
            downloadClient.CancelAsync()
        End If

    End Sub

    Private Sub downloadClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs)

        ' TotalBytesToReceive is -1 when the server sends no length, so that number then shows -1.
        lblStatus.Text = "Downloaded " & e.ProgressPercentage.ToString & "% (" & e.BytesReceived.ToString & " bytes in " & e.TotalBytesToReceive.ToString & "bytes) "


    End Sub

    ''' <summary>
    ''' Only a download without error and without cancellation sets dlok. The two other outcomes
    ''' only update lblStatus.
    ''' </summary>
    Private Sub downloadClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Error IsNot Nothing Then
            lblStatus.Text = "Error:" + e.Error.Message
        ElseIf e.Cancelled Then
            lblStatus.Text = "Cancelled."
        Else
            lblStatus.Text = "Download completed."
            dlok = True
        End If
    End Sub

    Private Sub btnAll_Boot_Click(sender As Object, e As EventArgs) Handles btnAll_Boot.Click
        AllKidou(Nothing)
    End Sub

    Private Sub btnAll_Exit_Click(sender As Object, e As EventArgs) Handles btnAll_Exit.Click
        AllExit()
    End Sub

    Private Sub btnAll_SetMaster_Click(sender As Object, e As EventArgs) Handles btnAll_SetMaster.Click
        AllSetMaster()
    End Sub

    ''' <summary>
    ''' Boots each row whose boot flag (cell 1) is checked, in grid order. With license level 0,
    ''' only the first two rows are considered. splash may be Nothing; when given, it shows the
    ''' delay countdown.
    ''' </summary>
    Public Sub AllKidou(ByRef splash As frmSplash)
        Dim i, j As Integer

        With dgvConnect
            For i = 0 To .Rows.Count - 1
                If frmMain.EMCliclevel = 0 Then
                    If i >= 2 Then
                        Exit For
                    End If
                End If

                If CBool(.Rows(i).Cells(1).Value) Then
                    ' ei boot delay
                    If nudEIBootDelay.Value > 0 Then
                        Dim dt1 As Date
                        Dim ts As TimeSpan

                        ' The delay applies before every booted row, not only once. Example: a
                        ' delay of 3 with two rows waits about 3 seconds before each of them.
                        j = nudEIBootDelay.Value
                        dt1 = Now
                        Do While True
                            ts = Now - dt1
                            If ts.TotalSeconds > j Then Exit Do
                            If Not IsNothing(splash) Then
                                splash.TopMost = True
                                ' The countdown is rounded to whole seconds by the "0" format, for
                                ' example 2.6 seconds left shows as "3".
                                splash.lblStatus.Text = "EasyInspector boot delay[sec]: " & Format(j - ts.TotalSeconds, "0")
                                splash.BringToFront()
                            End If
                            System.Threading.Thread.Sleep(100)
                            Application.DoEvents()
                        Loop

                    End If


                    ' The continue prompt appears only when rows remain after this one. A failure
                    ' on the last row ends the loop without asking.
                    If KobetsuKidou(i, .Rows(i).Cells(0).Value) <> 0 And i < .Rows.Count - 1 Then
                        If MsgBox(Lang.s.Q_CONT_BOOT, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Starts the inspector executable with the ID as its argument, then polls the row with "S"
    ''' until a reply comes. Returns -1 when the executable is missing or the user declines to
    ''' retry; otherwise it reaches its end and returns 0.
    ''' </summary>
    Friend Function KobetsuKidou(ByVal rowno As Integer, ByVal id As Integer) As Integer
        Dim sTmp As String

        If Not IO.File.Exists(txtExePath.Text) Then
            MsgBox(Lang.s.INVALID_EXEPATH, MsgBoxStyle.Exclamation)
            Return -1
        End If
        Process.Start(txtExePath.Text, id.ToString)

        Do While True
            sTmp = frmMain.Communicate(rowno, "S", 20, True)

            If sTmp <> "" Then
                ' A non-empty reply must be numeric, because CInt parses it. A 0 reply sends the
                ' "L" command, but only when chkLockEI is checked.
                If CInt(sTmp) = 0 Then
                    If chkLockEI.Checked Then sTmp = frmMain.Communicate(rowno, "L", 10, True)
                End If

                Exit Do

            Else
                ' An empty reply is treated as a timeout, and the user chooses between retrying
                ' after a 0.5 second pause and giving up.
                If MsgBox(Lang.s.Q_EI_COMMU_TIMEOUT_RETRY, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return -1
                System.Threading.Thread.Sleep(500) '計算に時間がかかるとタイムアウトする. TO3秒だからsleep0.5秒でまあまあ
            End If
        Loop
    End Function


    ''' <summary>
    ''' Sends "E,1" (save and exit) or "E,0". Returns 1 when the reply is empty; otherwise it falls
    ''' through and returns 0.
    ''' </summary>
    Friend Function KobetsuExit(ByVal rowno As Integer, ByVal saveandexit As Boolean) As Integer
        Dim sTmp As String

        If saveandexit = True Then
            sTmp = frmMain.Communicate(rowno, "E,1", 1, False)
        Else
            sTmp = frmMain.Communicate(rowno, "E,0", 1, False)
        End If

        If sTmp = "" Then Return 1
    End Function

    ''' <summary>
    ''' Sends the master path in cell 3 for every row whose cell 2 is checked. Unlike AllKidou, it
    ''' does not limit the row count by license level.
    ''' </summary>
    Private Sub AllSetMaster()
        Dim i As Integer

        With dgvConnect
            For i = 0 To .Rows.Count - 1
                If CBool(.Rows(i).Cells(2).Value) Then
                    KobetsuSetMaster(i, .Rows(i).Cells(3).Value.ToString)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Sends exit-with-save to every row whose boot flag is checked, with a 100 ms pause between
    ''' rows.
    ''' </summary>
    Public Function AllExit() As Integer
        Dim i As Integer
        Dim saveandexit As Boolean = True

        With dgvConnect
            For i = 0 To .Rows.Count - 1
                If CBool(.Rows(i).Cells(1).Value) Then
                    If KobetsuExit(i, saveandexit) = -1 Then Exit For
                    System.Threading.Thread.Sleep(100)
                End If

            Next
        End With
    End Function

    ''' <summary>
    ''' These row buttons act on the current row of dgvConnect and do nothing when there is none.
    ''' </summary>
    Private Sub btnLst_Kidou_Click(sender As Object, e As EventArgs) Handles btnLst_Kidou.Click
        If dgvConnect.CurrentRow Is Nothing Then Exit Sub
        KobetsuKidou(dgvConnect.CurrentRow.Index, dgvConnect.Rows(dgvConnect.CurrentRow.Index).Cells(0).Value)
    End Sub

    Private Sub btnLst_Lock_Click(sender As Object, e As EventArgs) Handles btnLst_Lock.Click
        If dgvConnect.CurrentRow Is Nothing Then Exit Sub
        KobetsuLock(dgvConnect.CurrentRow.Index)
    End Sub

    Private Sub btnLst_LockRelease_Click(sender As Object, e As EventArgs) Handles btnLst_LockRelease.Click
        If dgvConnect.CurrentRow Is Nothing Then Exit Sub
        KobetsuUnlock(dgvConnect.CurrentRow.Index)
    End Sub

    Private Sub btnLst_SetMaster_Click(sender As Object, e As EventArgs) Handles btnLst_SetMaster.Click
        If dgvConnect.CurrentRow Is Nothing Then Exit Sub
        KobetsuSetMaster(dgvConnect.CurrentRow.Index, dgvConnect.CurrentRow.Cells(3).Value.ToString)
    End Sub

    Private Sub btnLst_Exit_Click(sender As Object, e As EventArgs) Handles btnLst_Exit.Click
        If dgvConnect.CurrentRow Is Nothing Then Exit Sub
        KobetsuExit(dgvConnect.CurrentRow.Index, True)
    End Sub

    ''' <summary>
    ''' Returns -1 when "LockGUI" gets an empty reply, otherwise 0. KobetsuUnlock works the same way
    ''' with "UnlockGUI".
    ''' </summary>
    Private Function KobetsuLock(ByVal rowno As Integer) As Integer
        Dim sTmp As String

        sTmp = frmMain.Communicate(rowno, "LockGUI", 0, True)

        If sTmp = "" Then Return -1
    End Function

    Private Function KobetsuUnlock(ByVal rowno As Integer) As Integer
        Dim sTmp As String

        sTmp = frmMain.Communicate(rowno, "UnlockGUI", 0, True)

        If sTmp = "" Then Return -1
    End Function

    ''' <summary>
    ''' Sends "SetMasterImage," followed by the path, and retries after a timeout if the user
    ''' agrees. An empty path returns 0 without sending anything.
    ''' </summary>
    Private Function KobetsuSetMaster(ByVal rowno As Integer, ByVal masterfname As String) As Integer
        Dim sTmp As String

        If masterfname.Length = 0 Then Return 0

        Do While True
            sTmp = frmMain.Communicate(rowno, "SetMasterImage," & masterfname, 0, True)
            If sTmp <> "" Then
                ' Any nonzero numeric reply counts as a failed master setting and brings up the
                ' four-line warning. A 0 reply ends silently.
                If CInt(sTmp) <> 0 Then
                    MsgBox(Lang.s.COULDNOT_SETMASTER1 & vbNewLine & Lang.s.COULDNOT_SETMASTER2 & vbNewLine & Lang.s.COULDNOT_SETMASTER3 & vbNewLine & Lang.s.COULDNOT_SETMASTER4, MsgBoxStyle.Exclamation)
                End If
                Exit Do
            End If

            ' A No answer leaves the loop, so the function returns 0 even after a timeout.
            If MsgBox(Lang.s.Q_EI_COMMU_TIMEOUT_RETRY, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Do
            System.Threading.Thread.Sleep(500)
        Loop

    End Function

    Private Sub btnAutoDangae_Click(sender As Object, e As EventArgs) Handles btnAutoDangae.Click
        'auto dangae
        frmAutoDangae.ShowDialog()
    End Sub

    ''' <summary>
    ''' The auto dangae dialog can be opened only while its check box is on.
    ''' </summary>
    Private Sub ad_chkAutoDangae_CheckedChanged(sender As Object, e As EventArgs) Handles ad_chkAutoDangae.CheckedChanged
        btnAutoDangae.Enabled = ad_chkAutoDangae.Checked
    End Sub

    ''' <summary>
    ''' Unchecking stops the timer and clears TopMost on the main form, so it no longer stays in
    ''' front.
    ''' </summary>
    Private Sub chkAlwaysActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlwaysActive.CheckedChanged
        tmrAlwaysActive.Enabled = chkAlwaysActive.Checked
        frmMain.TopMost = chkAlwaysActive.Checked
    End Sub

    ''' <summary>
    ''' On each tick the main form is brought to the front and focus is put on its ID box.
    ''' </summary>
    Private Sub tmrAlwaysActive_Tick(sender As Object, e As EventArgs) Handles tmrAlwaysActive.Tick
        frmMain.TopMost = True
        frmMain.Activate()
        frmMain.txtID.Focus()
    End Sub

    Private Sub cmbTCIP_IP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTCIP_IP.SelectedIndexChanged
        ' localhost selected: fix the address, otherwise let the user enter it.
        If Me.cmbTCIP_IP.SelectedIndex = 0 Then
            Me.txtIP.Enabled = False
            Me.txtIP.Text = "localhost"
        Else
            Me.txtIP.Enabled = True
            Me.txtIP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills txtIP with an address of this computer. One address is used directly; several are
    ''' offered in frmIPAddr, with the first one preselected.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        Dim hostName As String
        Dim address() As System.Net.IPAddress

        'まず、コンピュータ名を取得する
        hostName = System.Net.Dns.GetHostName()
        'コンピュータのIPアドレスを取得する
        address = System.Net.Dns.GetHostAddresses(hostName)

        If address.Length = 0 Then
            MsgBox(Lang.s.SE001, MsgBoxStyle.Information)
            Exit Sub
        ElseIf address.Length = 1 Then
            Me.txtIP.Text = address(0).ToString
        Else
            Dim filterbox As New frmIPAddr
            Dim addr As System.Net.IPAddress
            For Each addr In address
                filterbox.lstIPAddr.Items.Add(addr.ToString)
            Next
            filterbox.lstIPAddr.SelectedIndex = 0
            filterbox.ShowDialog()
            ' Whatever item is selected when the dialog closes is used, however it was closed. The
            ' list order matches the address array, so the index maps back directly.
            Me.txtIP.Text = address(filterbox.lstIPAddr.SelectedIndex).ToString
            filterbox.Dispose()
        End If

    End Sub


    ''' <summary>
    ''' After the license check, the communication controls are enabled or disabled to match the new
    ''' level.
    ''' </summary>
    Private Sub btnComRegist_Click(sender As Object, e As EventArgs) Handles btnComRegist.Click
        LiclevelCheck()
        ComSetsDisp()

    End Sub

    ''' <summary>
    ''' At level 0, the communication group is disabled and both communication options are
    ''' unchecked, so neither can stay active. At any other level, the group is enabled and the
    ''' register button is disabled.
    ''' </summary>
    Public Sub ComSetsDisp()
        If frmMain.EMCliclevel = 0 Then
            grbCom.Enabled = False
            btnComRegist.Enabled = True
            chkTCIP.Checked = False
            chkComPort.Checked = False
        Else
            grbCom.Enabled = True
            btnComRegist.Enabled = False
        End If
    End Sub

    Private Sub txtPort_Validated(sender As Object, e As EventArgs) Handles txtPort.Validated
        Dim d As Double

        ' Any text that parses as a Double passes, for example "80" or "80.5". Empty or
        ' non-numeric text sends focus back to the box, with a warning.
        If Not Double.TryParse(txtPort.Text, d) Or txtPort.Text = "" Then
            txtPort.Focus()
            MsgBox(Lang.s.SE003, MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
