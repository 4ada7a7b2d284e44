''' <summary>The communication group of the "effective after reboot" tab, and the licence behind it.</summary>
<TestFixture>
Public Class ComTests
    Private S As NORTERIA.frmSettings

    <SetUp>
    Public Sub Up()
        ' No argument is given, so this is inspection mode.
        Click(StartProgram().btnSettings)
        S = P.Forms.frmSettings
        S.tabSettings.SelectedTab = S.tabpEffectiveAfterReboot
        Shown.Clear()
    End Sub

    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    <Test>
    Public Sub AddressCombosOfferLocalhostOrOther()
        ' Both address combos offer the same two entries.
        Assert.AreEqual({"localhost", "Other"}, S.cboSocketPC.Items.Cast(Of String).ToArray())
        Assert.AreEqual({"localhost", "Other"}, S.cmbTCIP_IP.Items.Cast(Of String).ToArray())
        S.cmbTCIP_IP.SelectedIndex = 1
        ' Choosing Other empties the address box, and choosing localhost writes "localhost" into
        ' it. For the socket address, the box is also enabled only while Other is chosen.
        Assert.AreEqual("", S.txtIP.Text)
        S.cmbTCIP_IP.SelectedIndex = 0
        Assert.AreEqual("localhost", S.txtIP.Text)
        S.cboSocketPC.SelectedIndex = 1
        Assert.IsTrue(S.txtSocetIP.Enabled)
        Assert.AreEqual("", S.txtSocetIP.Text)
        S.cboSocketPC.SelectedIndex = 0
        Assert.IsFalse(S.txtSocetIP.Enabled)
        Assert.AreEqual("localhost", S.txtSocetIP.Text)
    End Sub

    <Test>
    Public Sub DetectListsThisMachinesAddresses()
        Dim own As String() = Array.ConvertAll(Net.Dns.GetHostAddresses(Net.Dns.GetHostName()), Function(a) a.ToString())
        Dim listed As String() = Nothing
        ' The queued action handles the frmIPAddr dialog: it records the listed addresses, picks
        ' the last one and presses OK.
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 Dim pick As NORTERIA.frmIPAddr = CType(f, NORTERIA.frmIPAddr)
                                                 listed = pick.lstIPAddr.Items.Cast(Of String).ToArray()
                                                 pick.lstIPAddr.SelectedIndex = listed.Length - 1
                                                 pick.btnOK.PerformClick()
                                             End Sub))
        ' The group is locked at licence level 0, so its handler is called as the button would.
        S.GetType().GetMethod("btnSearch_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(S, {S.btnSearch, EventArgs.Empty})
        Pump()
        ' The list is compared only when the machine has more than one address. Either way txtIP
        ' must end up holding the last address.
        If own.Length > 1 Then Assert.AreEqual(own, listed)
        Assert.AreEqual(own(own.Length - 1), S.txtIP.Text)
    End Sub

    <Test>
    Public Sub PortBoxWantsANumber()
        ' "80a" fails validation with SE003, while "8000" passes with no message.
        S.txtPort.Text = "80a"
        S.ValidateChildren(ValidationConstraints.None)
        Assert.AreEqual(NORTERIA.Lang.s.SE003, LastShown())
        Shown.Clear()
        S.txtPort.Text = "8000"
        S.ValidateChildren(ValidationConstraints.None)
        Assert.IsEmpty(Shown)
    End Sub

    <Test>
    Public Sub RegisterRefusesAnyKeyAndTheGroupStaysLocked()
        ' At licence level 0 the communication group starts disabled.
        Assert.IsFalse(S.grbCom.Enabled)
        Dim passkey As String = Nothing
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 ' The pass key offered in the dialog must equal the
                                                 ' one lcadmin computes from this machine's name.
                                                 passkey = P.Forms.frmLic.txtPasskey.Text
                                                 P.Forms.frmLic.txtLicenseKey.Text = "ANY-KEY"
                                                 P.Forms.frmLic.OK_Button.PerformClick()
                                             End Sub))
        Click(S.btnComRegist)
        Assert.AreEqual(New NORTERIA.lcadmin().CreatePC_UniquePassKey(), passkey)
        ' Any licence key is refused, so the group stays locked, registering stays possible, and
        ' TCP stays off.
        Assert.AreEqual(NORTERIA.Lang.s.INVALID_LICENSEKEY, LastShown())
        Assert.IsFalse(S.grbCom.Enabled)
        Assert.IsTrue(S.btnComRegist.Enabled)
        Assert.IsFalse(S.chkTCIP.Checked)
    End Sub
End Class
