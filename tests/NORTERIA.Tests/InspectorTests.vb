''' <summary>The jobs that boot and command the inspection programs (the stand-in in stubs/) over TCP.</summary>
<TestFixture>
Public Class InspectorTests
    Private S As NORTERIA.frmSettings
    ''' <summary>
    ''' used collects every ID booted in a test, so the teardown can end each of them with "E,0".
    ''' </summary>
    Private used As New List(Of Integer)

    <SetUp>
    Public Sub Up()
        Click(StartProgram().btnSettings)
        S = P.Forms.frmSettings
        S.txtExePath.Text = StubExe("EasyInspector")
        Shown.Clear()
    End Sub

    <TearDown>
    Public Sub Down()
        For Each id As Integer In used
            ' The EasyInspector program leaves its loop after a command starting with "E,". When
            ' it is not running, Ask just gives "".
            Ask(id, "E,0")
        Next
        EndProgram()
    End Sub

    Private Sub AddRow(ByVal id As Integer, Optional ByVal master As String = "")
        used.Add(id)
        ' The master path is set before Fill and Add, so the new row takes it.
        S.txtMasterPath.Text = master
        ListTests.Fill(S, CStr(id), CStr(50000 + id))
        Click(S.btnAdd)
    End Sub

    Private Function Ask(ByVal id As Integer, ByVal cmd As String) As String
        Return P.Forms.frmMain.TcpSendRecv("127.0.0.1", 50000 + id, cmd)
    End Function

    ''' <summary>
    ''' This saves a JPEG 30 pixels high in Master. The width sets its size, so 40 and 60 wide
    ''' pictures never resemble each other.
    ''' </summary>
    Private Function Picture(ByVal name As String, ByVal w As Integer) As String
        Dim f As String = IO.Path.Combine(Dir, "Master", name)
        Using b As New Drawing.Bitmap(w, 30)
            b.Save(f, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return f
    End Function

    <Test>
    Public Sub BootAllWaitsBeforeEachAndBootOneStartsTheSelectedRow()
        AddRow(11)
        AddRow(12)
        S.chkLockEI.Checked = True
        S.nudEIBootDelay.Value = 1
        Dim t As Date = Now
        Click(S.btnAll_Boot)
        ' With two rows and a 1 s boot delay, at least 2 s must pass, which shows the delay is
        ' waited before each boot.
        Assert.GreaterOrEqual((Now - t).TotalSeconds, 2)
        Assert.AreEqual("0", Ask(11, "S"))
        Assert.AreEqual("0", Ask(12, "S"))
        Assert.IsEmpty(Shown)

        ' Program 12 is ended, and then only the current row (row 1) is booted again.
        Ask(12, "E,0")
        S.dgvConnect.CurrentCell = S.dgvConnect(0, 1)
        Click(S.btnLst_Kidou)
        Assert.AreEqual("0", Ask(12, "S"))
    End Sub

    <Test>
    Public Sub BootWithoutAnExeOrAnAnswer()
        AddRow(13)
        AddRow(14)
        S.txtExePath.Text = IO.Path.Combine(Dir, "none.exe")
        Answers.Enqueue(MsgBoxResult.Ok)
        Answers.Enqueue(MsgBoxResult.No)
        Click(S.btnAll_Boot)
        ' A missing exe gives INVALID_EXEPATH. The queued No to the question about continuing
        ' stops the boot before row 14 is tried.
        Assert.AreEqual({NORTERIA.Lang.s.INVALID_EXEPATH, NORTERIA.Lang.s.Q_CONT_BOOT}, Shown.ToArray())

        Shown.Clear()
        ' /bin/true starts but never listens, so the boot ends with the communication error and
        ' then the question about retrying; the No declines the retry.
        S.txtExePath.Text = "/bin/true"
        Answers.Enqueue(MsgBoxResult.Ok)
        Answers.Enqueue(MsgBoxResult.No)
        Click(S.btnLst_Kidou)
        Assert.AreEqual({NORTERIA.Lang.s.COMMUNICATION_FAILED_CHECK_EI_SETTINGS, NORTERIA.Lang.s.Q_EI_COMMU_TIMEOUT_RETRY}, Shown.ToArray())
    End Sub

    <Test>
    Public Sub LockUnlockAndExitOneOrAll()
        AddRow(15)
        AddRow(16)
        Click(S.btnAll_Boot)
        S.dgvConnect.CurrentCell = S.dgvConnect(0, 1)
        Click(S.btnLst_Lock)
        Click(S.btnLst_LockRelease)
        Assert.IsEmpty(Shown)
        ' Exit on the current row ends only program 16, and a later Lock on that row fails with
        ' the communication message.
        Click(S.btnLst_Exit)
        Assert.AreEqual("", Ask(16, "S"))
        Assert.AreEqual("0", Ask(15, "S"))
        Click(S.btnLst_Lock)
        Assert.AreEqual(NORTERIA.Lang.s.COMMUNICATION_FAILED_CHECK_EI_SETTINGS, LastShown())

        Click(S.btnAll_Exit)
        Assert.AreEqual("", Ask(15, "S"))
    End Sub

    <Test>
    Public Sub SetMasterAllAndOne()
        Dim good As String = Picture("good.jpg", 40)
        Dim notimage As String = IO.Path.Combine(Dir, "Master", "note.txt")
        IO.File.WriteAllText(notimage, "no image")
        AddRow(17, good)
        AddRow(18, notimage)
        ' A failed master shows one message made of the four text lines joined.
        Dim msg As String = Join({NORTERIA.Lang.s.COULDNOT_SETMASTER1, NORTERIA.Lang.s.COULDNOT_SETMASTER2, NORTERIA.Lang.s.COULDNOT_SETMASTER3, NORTERIA.Lang.s.COULDNOT_SETMASTER4}, vbNewLine)
        Click(S.btnAll_Boot)
        Click(S.btnAll_SetMaster)
        Assert.AreEqual({msg}, Shown.ToArray())
        Assert.AreEqual("0", Ask(17, "T0," & good))
        ' Clearing the enabled mark (cell 2) of row 1 leaves it out of Set Master All, so no
        ' second message appears.
        S.dgvConnect.Rows(1).Cells(2).Value = False
        Click(S.btnAll_SetMaster)
        Assert.AreEqual(1, Shown.Count)

        S.dgvConnect.CurrentCell = S.dgvConnect(0, 1)
        ' The current row's master path (cell 3) is replaced by a valid picture before setting
        ' only that row.
        S.dgvConnect.CurrentRow.Cells(3).Value = good
        Click(S.btnLst_SetMaster)
        Assert.AreEqual("0", Ask(18, "T0," & good))
        Assert.AreEqual(1, Shown.Count)
    End Sub

    <Test>
    Public Sub StartBootsTheMarkedRowsAndClosingExitsThem()
        AddRow(20)
        AddRow(21)
        Click(S.btnSaveSettings)
        EndProgram()
        ' On start, every row marked for boot in the saved list is booted; ending the program ends
        ' them again.
        StartProgram(fresh:=False)
        Assert.AreEqual("0", Ask(20, "S"))
        Assert.AreEqual("0", Ask(21, "S"))
        EndProgram()
        Assert.AreEqual("", Ask(20, "S"))
        Assert.AreEqual("", Ask(21, "S"))
    End Sub

    <Test>
    Public Sub LoadingAnotherListRebootsOnlyWhenItDiffers()
        Dim a As String = Picture("a.jpg", 40)
        Dim b As String = Picture("b.jpg", 60)
        AddRow(22)
        Answers.Enqueue(Dir & "\Settings\one.xml")
        Click(S.btnSaveAs)
        S.dgvConnect.Rows.Clear()
        AddRow(23, a)
        Answers.Enqueue(Dir & "\Settings\two.xml")
        Click(S.btnSaveAs)
        ' three.xml differs from two.xml only in its master path.
        S.dgvConnect.Rows(0).Cells(3).Value = b
        Answers.Enqueue(Dir & "\Settings\three.xml")
        Click(S.btnSaveAs)

        P.Forms.frmMain.cboSettingSwitch.SelectedItem = "one.xml"
        Pump()
        Assert.AreEqual("0", Ask(22, "S"))
        P.Forms.frmMain.cboSettingSwitch.SelectedItem = "two.xml"
        Pump()
        ' Switching to two.xml ends program 22 and boots 23 with master a.
        Assert.AreEqual("", Ask(22, "S"))
        Assert.AreEqual("0", Ask(23, "T0," & a))

        ' With the exe path cleared, any boot attempt would show a message. None appears, so
        ' loading three.xml boots nothing, yet the master changes. T0 with the 60-wide b answers 0
        ' only if b is now the master, since a is 40 wide.
        S.txtExePath.Text = ""
        Shown.Clear()
        P.Forms.frmMain.cboSettingSwitch.SelectedItem = "three.xml"
        Pump()
        Assert.IsEmpty(Shown)
        Assert.AreEqual("0", Ask(23, "T0," & b))
    End Sub
End Class
