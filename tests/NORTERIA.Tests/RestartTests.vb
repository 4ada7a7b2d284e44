''' <summary>init.xml: every Init field kept across a restart, the language, the boot delay, the auto-changeover dialog.</summary>
<TestFixture>
Public Class RestartTests
    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    ''' <summary>
    ''' Starts again in the same Dir, so only what was written to files there survives. It returns
    ''' the new settings form because EndProgram dropped the old one.
    ''' </summary>
    Private Function Restart() As NORTERIA.frmSettings
        EndProgram()
        StartProgram(fresh:=False)
        Return P.Forms.frmSettings
    End Function

    <Test>
    Public Sub EveryFieldReturnsToItsControl()
        Click(StartProgram().btnSettings)
        ' The main window's bounds are set before saving and must come back unchanged after the
        ' restart.
        P.Forms.frmMain.SetBounds(30, 40, 610, 260)
        Dim s As NORTERIA.frmSettings = P.Forms.frmSettings
        s.txtExePath.Text = "/opt/ei/EasyInspector.exe"
        s.chkComPort.Checked = True
        ' The COM port list can be empty on the test machine. port then stays "", and the port
        ' check after the restart is skipped.
        Dim port As String = If(s.cboComPort.Items.Count > 0, CStr(s.cboComPort.Items(0)), "")
        If port <> "" Then s.cboComPort.SelectedIndex = 0
        s.rdoInspWakuResultOutput.Checked = True
        s.chkKeepOkNgOutput.Checked = True
        s.chkLogSave.Checked = True
        s.ad_chkAutoDangae.Checked = True
        s.nudEIBootDelay.Value = 3
        s.chkAlwaysActive.Checked = True
        s.chkInspect.Checked = True
        s.txtPort.Text = "8123"
        s.cmbTCIP_IP.SelectedIndex = 1
        s.txtIP.Text = "10.1.2.3"
        ' The queued path answers the Save As file dialog; the answering timer types it into the
        ' dialog's file name box.
        Answers.Enqueue(Dir & "\Settings\line.xml")
        Click(s.btnSaveAs)
        s.txtExePath.Text = "/opt/ei/EasyInspector.exe"

        s = Restart()
        Assert.AreEqual(New Drawing.Rectangle(30, 40, 610, 260), P.Forms.frmMain.Bounds)
        Assert.AreEqual("/opt/ei/EasyInspector.exe", s.txtExePath.Text)
        ' The saved file becomes the current settings file, and its bare name shows in the main
        ' window's switch box.
        Assert.AreEqual(Dir & "\Settings\line.xml", s.txtSettingFName.Text)
        Assert.AreEqual("line.xml", P.Forms.frmMain.cboSettingSwitch.Text)
        Assert.IsTrue(s.chkComPort.Checked Or s.grbCom.Enabled = False)
        If port <> "" Then Assert.AreEqual(port, s.cboComPort.Text)
        Assert.IsTrue(s.rdoInspWakuResultOutput.Checked And Not s.rdoInspSerial.Checked)
        Assert.IsTrue(s.chkKeepOkNgOutput.Checked And s.chkLogSave.Checked And s.chkInspect.Checked)
        ' After the restart, the changeover button is enabled together with its check box, as it
        ' is while editing.
        Assert.IsTrue(s.ad_chkAutoDangae.Checked And s.btnAutoDangae.Enabled)
        Assert.AreEqual(3, s.nudEIBootDelay.Value)
        ' The always-active choice is applied to the main window's TopMost at start.
        Assert.IsTrue(s.chkAlwaysActive.Checked And P.Forms.frmMain.TopMost)
        Assert.AreEqual("8123", s.txtPort.Text)
        Assert.AreEqual(1, s.cmbTCIP_IP.SelectedIndex)
        Assert.AreEqual("10.1.2.3", s.txtIP.Text)
        ' The communication options stay off without a licence.
        Assert.IsFalse(s.chkTCIP.Checked Or s.chkComPort.Checked)
    End Sub

    <Test>
    Public Sub LanguageIsLoadedAtTheNextStart()
        StartProgram()
        ' Default text taken before any language is chosen. After Japanese and after Default, the
        ' strings must equal it again.
        Dim noRow As String = NORTERIA.Lang.s.NO_ROW_SELECTED
        ' The language choice is kept with no Save or OK click before Restart.
        P.Forms.frmSettings.cboLang.SelectedItem = "English"
        Dim s As NORTERIA.frmSettings = Restart()
        Click(P.Forms.frmMain.btnSettings)
        ' Delete with no row selected is used only to make the program show a language string.
        Click(s.btnDelete)
        Assert.AreEqual("No row is selected." & vbNewLine & "Click the leftmost column of the table to choose a row.", LastShown())

        For Each l As String In {"Japanese", "Default"}
            s.cboLang.SelectedItem = l
            s = Restart()
            Assert.AreEqual(noRow, NORTERIA.Lang.s.NO_ROW_SELECTED)
        Next

        ' With English.xml removed, the choice is still kept. The next start shows a message
        ' naming the missing file and falls back to the default strings.
        IO.File.Delete(IO.Path.Combine(Dir, "English.xml"))
        s.cboLang.SelectedItem = "English"
        s = Restart()
        StringAssert.Contains("English.xml", Shown(0))
        Assert.AreEqual(noRow, NORTERIA.Lang.s.NO_ROW_SELECTED)
    End Sub

    <Test>
    Public Sub BootDelayCountsDownOnTheSplash()
        StartProgram()
        ' A 2-second delay is saved, and the next start counts it down on the splash screen.
        P.Forms.frmSettings.nudNORTERIABootDelay.Value = 2
        EndProgram()
        Dim seen As New List(Of String)
        ' This timer ticks only while the start lets window messages through. Each new splash
        ' label text is recorded once.
        Dim watch As New Timer With {.Interval = 100}
        AddHandler watch.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is NORTERIA.frmSplash AndAlso Not seen.Contains(CType(f, NORTERIA.frmSplash).lblStatus.Text) Then seen.Add(CType(f, NORTERIA.frmSplash).lblStatus.Text)
                                   Next
                               End Sub
        watch.Start()
        Dim t As Date = Now
        StartProgram(fresh:=False)
        watch.Stop()
        ' The whole delay passes before StartProgram returns. IsSubsetOf lets seen hold other
        ' texts besides the two countdown steps.
        Assert.GreaterOrEqual((Now - t).TotalSeconds, 2)
        CollectionAssert.IsSubsetOf({"NORTERIA boot delay[sec]: 2", "NORTERIA boot delay[sec]: 1"}, seen)
    End Sub

    <Test>
    Public Sub AutoChangeoverDialogKeepsItsValues()
        StartProgram()
        Dim s As NORTERIA.frmSettings = P.Forms.frmSettings
        Click(P.Forms.frmMain.btnSettings)
        ' The dialog's button is on the after-reboot tab and stays disabled until ad_chkAutoDangae
        ' is checked.
        s.tabSettings.SelectedTab = s.tabpEffectiveAfterReboot
        Assert.IsFalse(s.btnAutoDangae.Enabled)
        s.ad_chkAutoDangae.Checked = True
        Assert.IsTrue(s.btnAutoDangae.Enabled)
        ' The Action runs on the dialog itself, so its OK click happens inside the dialog's modal
        ' loop.
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 With CType(f, NORTERIA.frmAutoDangae)
                                                     .ad_chkNGOn.Checked = True
                                                     .ad_chkBackToFirst.Checked = True
                                                     .ad_rdoCN2Start.Checked = True
                                                     .ad_nudTime.Value = 45
                                                     .ad_cboTime.SelectedIndex = 2
                                                     .btnOK.PerformClick()
                                                 End With
                                             End Sub))
        Click(s.btnAutoDangae)
        Assert.IsTrue(P.Forms.frmMain.Enabled And s.Enabled)

        ' The settings window's OK is never clicked, so the dialog's values must have been stored
        ' when its own OK was clicked.
        Restart()
        With P.Forms.frmAutoDangae
            Assert.IsTrue(.ad_chkNGOn.Checked And .ad_chkBackToFirst.Checked)
            Assert.IsTrue(.ad_rdoCN2Start.Checked And Not .ad_rdoTimeInterval.Checked)
            Assert.AreEqual(45, .ad_nudTime.Value)
            Assert.AreEqual(2, .ad_cboTime.SelectedIndex)
        End With
    End Sub
End Class
