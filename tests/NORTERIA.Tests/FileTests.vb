''' <summary>Save and Save As write the settings XML and its list; Open and the main window's combo load another file.</summary>
<TestFixture>
Public Class FileTests
    Private S As NORTERIA.frmSettings

    <SetUp>
    Public Sub Up()
        Click(StartProgram().btnSettings)
        S = P.Forms.frmSettings
    End Sub

    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    Private Function Settings(ByVal name As String) As String
        ' A backslash is used as the separator, matching the paths the program builds itself.
        Return Dir & "\Settings\" & name
    End Function

    ''' <summary>Saves the present list as name (Save As), without Boot so that loading it boots nothing.</summary>
    Private Sub SaveAs(ByVal name As String, ByVal retry As Integer, ParamArray ids() As String)
        S.dgvConnect.Rows.Clear()
        For Each id As String In ids
            ListTests.Fill(S, id, CStr(50000 + CInt(id)))
            Click(S.btnAdd)
            ' Cell 1 is the boot mark. Clearing it means that loading this file later boots no
            ' program.
            S.dgvConnect.Rows(S.dgvConnect.Rows.Count - 1).Cells(1).Value = False
        Next
        S.cboRetry.SelectedIndex = retry
        Answers.Enqueue(Settings(name))
        Click(S.btnSaveAs)
    End Sub

    <Test>
    Public Sub SaveAndSaveAsWriteTheXmlAndTheList()
        ListTests.Fill(S, "3", "50003")
        Click(S.btnAdd)
        S.chkLockEI.Checked = True
        Click(S.btnSaveSettings)
        ' The six fields are ID, boot mark, enabled mark, master path, host and port.
        Assert.AreEqual("3,True,True,,localhost,50003" & vbCrLf, IO.File.ReadAllText(Settings("default_list.txt")))
        ' The Lock check box is written into the XML as chk_lockei.
        StringAssert.Contains("<chk_lockei>true</chk_lockei>", IO.File.ReadAllText(Settings("default.xml")))

        SaveAs("line2.xml", 4, "1", "2")
        Assert.AreEqual(Settings("line2.xml"), S.txtSettingFName.Text)
        Assert.AreEqual(2, IO.File.ReadAllLines(Settings("line2_list.txt")).Length)
        StringAssert.Contains("<cbo_retry>4</cbo_retry>", IO.File.ReadAllText(Settings("line2.xml")))
        ' After Save As, the main window's combo lists the new file and selects it.
        Assert.AreEqual({"default.xml", "line2.xml"}, P.Forms.frmMain.cboSettingSwitch.Items.Cast(Of String).ToArray())
        Assert.AreEqual("line2.xml", P.Forms.frmMain.cboSettingSwitch.Text)
    End Sub

    <Test>
    Public Sub OpenAndTheMainComboLoadAnotherFile()
        SaveAs("a.xml", 1, "1")
        SaveAs("b.xml", 2, "1", "2")

        Answers.Enqueue(Settings("a.xml"))
        ' btnSettingFName opens the file given in the queued answer. That loads its list and retry
        ' choice, and also moves the main combo to it.
        Click(S.btnSettingFName)
        Assert.AreEqual(Settings("a.xml"), S.txtSettingFName.Text)
        Assert.AreEqual(1, S.dgvConnect.Rows.Count)
        Assert.AreEqual(1, S.cboRetry.SelectedIndex)
        Assert.AreEqual("a.xml", P.Forms.frmMain.cboSettingSwitch.Text)

        ' Choosing b.xml in the main combo loads it just as Open does, and the state grid follows
        ' with two rows.
        P.Forms.frmMain.cboSettingSwitch.SelectedItem = "b.xml"
        Pump()
        Assert.AreEqual(Settings("b.xml"), S.txtSettingFName.Text)
        Assert.AreEqual(2, S.dgvConnect.Rows.Count)
        Assert.AreEqual(2, S.cboRetry.SelectedIndex)
        Assert.AreEqual(2, P.Forms.frmMain.dgvKobetsu.Rows.Count)
    End Sub

    <Test>
    Public Sub FourFieldListIsSavedInTheSixFieldLayoutAndLoadsAgain()
        SaveAs("old.xml", 0)
        Shown.Clear()
        ' This is the four-field layout: enabled mark, master path, host and port.
        IO.File.WriteAllText(Settings("old_list.txt"), "True,,localhost,50001" & vbCrLf & "False,,localhost,50002" & vbCrLf)
        Answers.Enqueue(Settings("old.xml"))
        Click(S.btnSettingFName)
        Click(S.btnSaveSettings)
        ' On saving, a four-field line becomes six fields: ID 0, boot mark False, then the four
        ' old values. For example, "True,,localhost,50001" turns into
        ' "0,False,True,,localhost,50001".
        Assert.AreEqual("0,False,True,,localhost,50001", IO.File.ReadAllLines(Settings("old_list.txt"))(0))
        Answers.Enqueue(Settings("old.xml"))
        Click(S.btnSettingFName)
        Assert.AreEqual(2, S.dgvConnect.Rows.Count)
        Assert.AreEqual(False, S.dgvConnect.Rows(1).Cells(2).Value)
        ' Loading the four-field file again shows no message, and row 1 keeps its enabled mark
        ' False.
        Assert.IsEmpty(Shown)
    End Sub
End Class
