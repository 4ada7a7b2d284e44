''' <summary>
''' Main window. It starts and commands the inspection programs listed in frmSettings, shows one
''' state row per list row, and keeps the program-wide settings (ini) in init.xml.
''' </summary>
Public Class frmMain
    ''' <summary>The program's folder; Settings\, Master\, init.xml and the language files lie in it.</summary>
    Public appdata_local_path As String = Application.StartupPath
    ''' <summary>0: inspection programs; 1: network cameras (started with the argument 1).</summary>
    Public norteria_fnc As Integer = StartMode()
    ''' <summary>Licence level; only lcadmin.ValidateLicenseLevel changes it.</summary>
    Public EMCliclevel As Integer = 0
    Public EMCLicPath As String = "\NORTERIA.lic"
    ''' <summary>Set by frmUsbio while the I/O unit does not answer.</summary>
    Public tryconnect As Boolean = False

    Private cboRefreshing As Boolean = False

    ''' <summary>
    ''' Only the first user argument counts, because element 0 of GetCommandLineArgs is the
    ''' program's own path. Exactly "1" selects camera mode; "01", "2" or no argument all give 0.
    ''' </summary>
    Private Shared Function StartMode() As Integer
        Dim args() As String = Environment.GetCommandLineArgs()
        If args.Length > 1 AndAlso args(1) = "1" Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' The order matters: folders, then ini, then language, then control values, then the boot
    ''' delay, then the list and the boots.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both folders are created before anything reads them, so the GetFiles call in
        ' RefreshCboSettingSwitch cannot fail on a missing Settings folder. CreateDirectory does
        ' nothing when a folder already exists.
        IO.Directory.CreateDirectory(appdata_local_path & "\Settings")
        IO.Directory.CreateDirectory(appdata_local_path & "\Master")

        Try
            ' FileMode.Open throws when init.xml is missing. That exception, or a deserialisation
            ' failure, falls to the Catch, which starts from a fresh Init.
            Using fs As New IO.FileStream(appdata_local_path & "\init.xml", IO.FileMode.Open)
                ini = CType(New System.Xml.Serialization.XmlSerializer(GetType(Init)).Deserialize(fs), Init)
            End Using
        Catch ex As Exception
            ini = New Init
        End Try

        ' The language is loaded before the settings controls are filled.
        If ini.lang <> "Default" Then Lang.LoadLang(ini.lang)

        With frmSettings
            .txtExePath.Text = ini.eipath
            .txtSettingFName.Text = ini.kensafname
            .cboLang.Text = ini.lang
            .cboComPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
            .chkComPort.Checked = ini.chk_comport
            .cboComPort.Text = ini.cbo_comport
            .rdoInspSerial.Checked = ini.rdo_inspserial
            .rdoInspParallel.Checked = ini.rdo_inspparallel
            .rdoInspWakuResultOutput.Checked = ini.rdo_inspwakures
            .chkKeepOkNgOutput.Checked = ini.chk_keep_okng_output
            .chkLogSave.Checked = ini.chk_logsave
            .ad_chkAutoDangae.Checked = ini.ad_chkautodangae
            ' The auto-changeover button is enabled only while its check box is on.
            .btnAutoDangae.Enabled = ini.ad_chkautodangae
            .nudNORTERIABootDelay.Value = ini.nud_norteria_bootdelay
            .nudEIBootDelay.Value = ini.nud_ei_bootdelay
            .chkAlwaysActive.Checked = ini.chk_alwaysactive
            .chkInspect.Checked = ini.chk_inspect
            .chkTCIP.Checked = ini.com_chk_TCIP
            .txtPort.Text = ini.com_txt_Port
            .cmbTCIP_IP.SelectedIndex = ini.com_cmb_TCIP_IP
            .txtIP.Text = ini.com_txt_IP
            ' The network-camera group is shown only in camera mode (argument 1).
            If norteria_fnc = 0 Then .grbNetCamAdd.Visible = False
        End With
        With frmAutoDangae
            .ad_chkNGOn.Checked = ini.ad_chkngon
            .ad_chkBackToFirst.Checked = ini.ad_chkbacktofirst
            .ad_rdoTimeInterval.Checked = ini.ad_rdotimeinterval
            .ad_rdoCN2Start.Checked = ini.ad_rdocn2start
            .ad_nudTime.Value = ini.ad_nudtime
            .ad_cboTime.SelectedIndex = ini.ad_cbotime
        End With
        ' The window's saved position and size are restored before the splash opens.
        Me.SetBounds(ini.frmposx, ini.frmposy, ini.frmwidth, ini.frmheight)

        Dim splash As New frmSplash
        splash.Show()
        Dim dt1 As Date = Now
        ' This loop waits out the boot delay while keeping the splash responsive. It sleeps 100 ms
        ' per pass and calls DoEvents each time. Format "0" rounds the seconds left, so with a
        ' delay of 5 s and 1.3 s gone, 3.7 is shown as 4.
        Do While (Now - dt1).TotalSeconds < ini.nud_norteria_bootdelay
            splash.lblStatus.Text = "NORTERIA boot delay[sec]: " & Format(ini.nud_norteria_bootdelay - (Now - dt1).TotalSeconds, "0")
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        Loop

        ' The list is loaded before the combo is refreshed and before AllKidou boots. AllKidou
        ' gets the splash so it can show its own countdowns; the splash closes only after every
        ' boot call returns.
        frmSettings.LoadKensaParAndList()
        frmSettings.ComSetsDisp()
        RefreshCboSettingSwitch()
        frmSettings.AllKidou(splash)
        splash.Close()
    End Sub

    ''' <summary>
    ''' All values are copied back into ini and written to init.xml before AllExit ends the
    ''' inspection programs. A failure in AllExit therefore cannot lose the settings.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ini.frmposx = Me.Left
        ini.frmposy = Me.Top
        ini.frmwidth = Me.Width
        ini.frmheight = Me.Height
        With frmSettings
            ini.eipath = .txtExePath.Text
            ini.kensafname = .txtSettingFName.Text
            ini.lang = .cboLang.Text
            ini.chk_comport = .chkComPort.Checked
            ' The port is only taken while an entry is selected. An empty or typed-in text leaves
            ' the port loaded at start unchanged.
            If .cboComPort.SelectedIndex >= 0 Then ini.cbo_comport = .cboComPort.Text
            ini.rdo_inspserial = .rdoInspSerial.Checked
            ini.rdo_inspparallel = .rdoInspParallel.Checked
            ini.rdo_inspwakures = .rdoInspWakuResultOutput.Checked
            ini.chk_keep_okng_output = .chkKeepOkNgOutput.Checked
            ini.chk_logsave = .chkLogSave.Checked
            ini.ad_chkautodangae = .ad_chkAutoDangae.Checked
            ini.nud_norteria_bootdelay = .nudNORTERIABootDelay.Value
            ini.nud_ei_bootdelay = .nudEIBootDelay.Value
            ini.chk_alwaysactive = .chkAlwaysActive.Checked
            ini.chk_inspect = .chkInspect.Checked
            ini.com_chk_TCIP = .chkTCIP.Checked
            ini.com_txt_Port = .txtPort.Text
            ini.com_cmb_TCIP_IP = .cmbTCIP_IP.SelectedIndex
            ini.com_txt_IP = .txtIP.Text
        End With
        With frmAutoDangae
            ini.ad_chkngon = .ad_chkNGOn.Checked
            ini.ad_chkbacktofirst = .ad_chkBackToFirst.Checked
            ini.ad_rdotimeinterval = .ad_rdoTimeInterval.Checked
            ini.ad_rdocn2start = .ad_rdoCN2Start.Checked
            ini.ad_nudtime = .ad_nudTime.Value
            ini.ad_cbotime = .ad_cboTime.SelectedIndex
        End With
        Std.SaveXML(appdata_local_path & "\init.xml", ini)

        frmSettings.AllExit()
    End Sub

    ''' <summary>
    ''' Sends cmd to the inspection program of the given connection-list row (a negative row means
    ''' row 0), trying again up to retries more times while no answer comes. Returns the answer or "".
    ''' </summary>
    Friend Function Communicate(ByVal rowno As Integer, ByVal cmd As String, ByVal retries As Integer, ByVal showerr As Boolean) As String
        ' "" doubles as the failure value; an empty answer line is treated the same as no answer
        ' at all.
        Dim sTmp As String = ""
        If rowno < 0 Then rowno = 0

        ' A row number past the end of the list skips every attempt and goes straight to the error
        ' path.
        If rowno < frmSettings.dgvConnect.Rows.Count Then
            With frmSettings.dgvConnect.Rows(rowno)
                ' The loop runs retries + 1 times. For example, retries = 2 gives three attempts
                ' with two 500 ms pauses between them, on top of the timeouts of each TcpSendRecv
                ' call.
                For i As Integer = 0 To retries
                    If i > 0 Then System.Threading.Thread.Sleep(500)
                    ' Cell 4 holds the host and cell 5 the port, as in the saved list line
                    ' "3,True,True,,localhost,50003".
                    sTmp = TcpSendRecv(.Cells(4).Value.ToString(), CInt(.Cells(5).Value), cmd)
                    If sTmp <> "" Then Return sTmp
                Next
            End With
        End If

        If showerr Then MsgBox(Lang.s.COMMUNICATION_FAILED_CHECK_EI_SETTINGS, MsgBoxStyle.Exclamation)
        Return ""
    End Function

    ''' <summary>
    ''' One connection per command: cmd and CR LF are written, one line is read back. Connecting and
    ''' reading time out after 3 s; any failure returns "".
    ''' </summary>
    Friend Function TcpSendRecv(ByVal url As String, ByVal port As Integer, ByVal cmd As String) As String
        ' Every failure path returns "": a refused connection makes EndConnect throw, a read
        ' timeout makes ReadLine throw, and both are caught below.
        Try
            Using client As New Net.Sockets.TcpClient()
                Dim ar As IAsyncResult = client.BeginConnect(url, port, Nothing, Nothing)
                ' WaitOne bounds the connect to 3 s. On timeout the Using block closes the client,
                ' which also ends the pending connect.
                If Not ar.AsyncWaitHandle.WaitOne(3000) Then Return ""
                client.EndConnect(ar)
                client.ReceiveTimeout = 3000
                ' Passing False to UTF8Encoding means no byte-order mark is written ahead of cmd,
                ' so the peer's first line begins with the command name itself.
                Dim enc As New System.Text.UTF8Encoding(False)
                Dim ns As Net.Sockets.NetworkStream = client.GetStream()
                Dim sw As New IO.StreamWriter(ns, enc)
                sw.Write(cmd & vbCrLf)
                sw.Flush()
                Dim sRecv As String = New IO.StreamReader(ns, enc).ReadLine()
                ' ReadLine returns Nothing when the peer closes the connection without sending a
                ' line.
                If IsNothing(sRecv) Then Return ""
                Return sRecv
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lists the settings files of the Settings folder and selects the current one.
    ''' </summary>
    Friend Sub RefreshCboSettingSwitch()
        ' cboRefreshing stays True while the items are rebuilt. The SelectedIndexChanged events
        ' raised by Clear and by the new SelectedIndex are therefore ignored and load no file.
        cboRefreshing = True
        cboSettingSwitch.Items.Clear()
        For Each f As String In IO.Directory.GetFiles(appdata_local_path & "\Settings", "*.xml")
            cboSettingSwitch.Items.Add(IO.Path.GetFileName(f))
        Next
        ' IndexOf gives -1 when the current settings file is not in the Settings folder, and that
        ' leaves nothing selected.
        cboSettingSwitch.SelectedIndex = cboSettingSwitch.Items.IndexOf(IO.Path.GetFileName(ini.kensafname))
        cboRefreshing = False
    End Sub

    Private Sub cboSettingSwitch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSettingSwitch.SelectedIndexChanged
        ' An index of -1 (nothing selected) is ignored, as are the events raised during a refresh.
        If cboRefreshing Or cboSettingSwitch.SelectedIndex < 0 Then Exit Sub
        ' The chosen file is loaded through frmSettings, which also changes the cameras. Only file
        ' names are listed, so the Settings folder path is added back here.
        frmSettings.LoadKensaParAndChangeCamera(appdata_local_path & "\Settings\" & cboSettingSwitch.Text)
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Activate brings the window to the front when it is already open.
        frmSettings.Show()
        frmSettings.Activate()
    End Sub

    Private Sub btnUsbio_Click(sender As Object, e As EventArgs) Handles btnUsbio.Click
        frmUsbio.Show()
        frmUsbio.Activate()
    End Sub
End Class
