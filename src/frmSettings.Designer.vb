<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.dgvConnect = New System.Windows.Forms.DataGridView()
        Me.idno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.boot = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.onoff = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ip = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.portno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSocetPort = New System.Windows.Forms.TextBox()
        Me.txtSocetIP = New System.Windows.Forms.TextBox()
        Me.cboSocketPC = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMasterPath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grbEIAdd = New System.Windows.Forms.GroupBox()
        Me.btnAll_Boot = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnAll_Exit = New System.Windows.Forms.Button()
        Me.btnDnSeq = New System.Windows.Forms.Button()
        Me.btnUpSeq = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnAll_SetMaster = New System.Windows.Forms.Button()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnLst_LockRelease = New System.Windows.Forms.Button()
        Me.btnLst_Lock = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnLst_SetMaster = New System.Windows.Forms.Button()
        Me.btnLst_Exit = New System.Windows.Forms.Button()
        Me.btnLst_Kidou = New System.Windows.Forms.Button()
        Me.btnMasterRef = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtExePath = New System.Windows.Forms.TextBox()
        Me.btnExePath = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkLockEI = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.nudStartDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkInspect = New System.Windows.Forms.CheckBox()
        Me.Chk_SoundNG = New System.Windows.Forms.CheckBox()
        Me.Chk_SoundOK = New System.Windows.Forms.CheckBox()
        Me.chkAlwaysActive = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.nudEIBootDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudNORTERIABootDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkSimultaneousInspCmd = New System.Windows.Forms.CheckBox()
        Me.cboRetry = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnSettingFName = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSettingFName = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboKanshi_Interval = New System.Windows.Forms.ComboBox()
        Me.chkKanshi_NGStop = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkKanshi_UseKanshi = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboComPort = New System.Windows.Forms.ComboBox()
        Me.chkComPort = New System.Windows.Forms.CheckBox()
        Me.chkKeepOkNgOutput = New System.Windows.Forms.CheckBox()
        Me.chkLogSave = New System.Windows.Forms.CheckBox()
        Me.cmbTCIP_IP = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.en_btnUp = New System.Windows.Forms.Button()
        Me.en_bntDelRow = New System.Windows.Forms.Button()
        Me.en_btnAddRow = New System.Windows.Forms.Button()
        Me.en_btnTest = New System.Windows.Forms.Button()
        Me.en_btnSetMaster = New System.Windows.Forms.Button()
        Me.btnInspect = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.tabpSettings = New System.Windows.Forms.TabPage()
        Me.grbNetCamAdd = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.en_btnDn = New System.Windows.Forms.Button()
        Me.en_dgvNetCam = New System.Windows.Forms.DataGridView()
        Me.colInspect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colMaster = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBrowse = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colURL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPasswd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabpEffectiveAfterReboot = New System.Windows.Forms.TabPage()
        Me.btnComRegist = New System.Windows.Forms.Button()
        Me.grbCom = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkTCIP = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ad_chkAutoDangae = New System.Windows.Forms.CheckBox()
        Me.btnAutoDangae = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlIOUnitBehavior = New System.Windows.Forms.Panel()
        Me.rdoInspWakuResultOutput = New System.Windows.Forms.RadioButton()
        Me.rdoInspParallel = New System.Windows.Forms.RadioButton()
        Me.rdoInspSerial = New System.Windows.Forms.RadioButton()
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.tmrAlwaysActive = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgvConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbEIAdd.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudStartDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudEIBootDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNORTERIABootDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.tabpSettings.SuspendLayout()
        Me.grbNetCamAdd.SuspendLayout()
        CType(Me.en_dgvNetCam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpEffectiveAfterReboot.SuspendLayout()
        Me.grbCom.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlIOUnitBehavior.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvConnect
        '
        resources.ApplyResources(Me.dgvConnect, "dgvConnect")
        Me.dgvConnect.AllowUserToAddRows = False
        Me.dgvConnect.AllowUserToDeleteRows = False
        Me.dgvConnect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConnect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idno, Me.boot, Me.onoff, Me.description, Me.ip, Me.portno})
        Me.dgvConnect.Name = "dgvConnect"
        Me.dgvConnect.RowTemplate.Height = 21
        Me.TT.SetToolTip(Me.dgvConnect, resources.GetString("dgvConnect.ToolTip"))
        '
        'idno
        '
        Me.idno.Frozen = True
        resources.ApplyResources(Me.idno, "idno")
        Me.idno.Name = "idno"
        Me.idno.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.idno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'boot
        '
        resources.ApplyResources(Me.boot, "boot")
        Me.boot.Name = "boot"
        '
        'onoff
        '
        resources.ApplyResources(Me.onoff, "onoff")
        Me.onoff.Name = "onoff"
        Me.onoff.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'description
        '
        resources.ApplyResources(Me.description, "description")
        Me.description.Name = "description"
        Me.description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ip
        '
        resources.ApplyResources(Me.ip, "ip")
        Me.ip.Name = "ip"
        Me.ip.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'portno
        '
        resources.ApplyResources(Me.portno, "portno")
        Me.portno.Name = "portno"
        Me.portno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.TT.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'txtSocetPort
        '
        resources.ApplyResources(Me.txtSocetPort, "txtSocetPort")
        Me.txtSocetPort.Name = "txtSocetPort"
        Me.TT.SetToolTip(Me.txtSocetPort, resources.GetString("txtSocetPort.ToolTip"))
        '
        'txtSocetIP
        '
        resources.ApplyResources(Me.txtSocetIP, "txtSocetIP")
        Me.txtSocetIP.Name = "txtSocetIP"
        Me.TT.SetToolTip(Me.txtSocetIP, resources.GetString("txtSocetIP.ToolTip"))
        '
        'cboSocketPC
        '
        resources.ApplyResources(Me.cboSocketPC, "cboSocketPC")
        Me.cboSocketPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSocketPC.FormattingEnabled = True
        Me.cboSocketPC.Items.AddRange(New Object() {resources.GetString("cboSocketPC.Items"), resources.GetString("cboSocketPC.Items1")})
        Me.cboSocketPC.Name = "cboSocketPC"
        Me.TT.SetToolTip(Me.cboSocketPC, resources.GetString("cboSocketPC.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.TT.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.TT.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'txtMasterPath
        '
        resources.ApplyResources(Me.txtMasterPath, "txtMasterPath")
        Me.txtMasterPath.Name = "txtMasterPath"
        Me.TT.SetToolTip(Me.txtMasterPath, resources.GetString("txtMasterPath.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.TT.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'grbEIAdd
        '
        resources.ApplyResources(Me.grbEIAdd, "grbEIAdd")
        Me.grbEIAdd.Controls.Add(Me.dgvConnect)
        Me.grbEIAdd.Controls.Add(Me.btnAll_Boot)
        Me.grbEIAdd.Controls.Add(Me.Label16)
        Me.grbEIAdd.Controls.Add(Me.btnAll_Exit)
        Me.grbEIAdd.Controls.Add(Me.btnDnSeq)
        Me.grbEIAdd.Controls.Add(Me.btnUpSeq)
        Me.grbEIAdd.Controls.Add(Me.Label15)
        Me.grbEIAdd.Controls.Add(Me.Label8)
        Me.grbEIAdd.Controls.Add(Me.btnAll_SetMaster)
        Me.grbEIAdd.Controls.Add(Me.txtID)
        Me.grbEIAdd.Controls.Add(Me.btnInsert)
        Me.grbEIAdd.Controls.Add(Me.btnLst_LockRelease)
        Me.grbEIAdd.Controls.Add(Me.btnLst_Lock)
        Me.grbEIAdd.Controls.Add(Me.Label7)
        Me.grbEIAdd.Controls.Add(Me.btnLst_SetMaster)
        Me.grbEIAdd.Controls.Add(Me.btnLst_Exit)
        Me.grbEIAdd.Controls.Add(Me.btnLst_Kidou)
        Me.grbEIAdd.Controls.Add(Me.btnMasterRef)
        Me.grbEIAdd.Controls.Add(Me.btnDelete)
        Me.grbEIAdd.Controls.Add(Me.txtMasterPath)
        Me.grbEIAdd.Controls.Add(Me.btnAdd)
        Me.grbEIAdd.Controls.Add(Me.Label17)
        Me.grbEIAdd.Controls.Add(Me.Label2)
        Me.grbEIAdd.Controls.Add(Me.cboSocketPC)
        Me.grbEIAdd.Controls.Add(Me.Label1)
        Me.grbEIAdd.Controls.Add(Me.txtSocetIP)
        Me.grbEIAdd.Controls.Add(Me.Label6)
        Me.grbEIAdd.Controls.Add(Me.txtSocetPort)
        Me.grbEIAdd.Controls.Add(Me.Label14)
        Me.grbEIAdd.Name = "grbEIAdd"
        Me.grbEIAdd.TabStop = False
        Me.TT.SetToolTip(Me.grbEIAdd, resources.GetString("grbEIAdd.ToolTip"))
        '
        'btnAll_Boot
        '
        resources.ApplyResources(Me.btnAll_Boot, "btnAll_Boot")
        Me.btnAll_Boot.BackColor = System.Drawing.Color.SpringGreen
        Me.btnAll_Boot.Name = "btnAll_Boot"
        Me.TT.SetToolTip(Me.btnAll_Boot, resources.GetString("btnAll_Boot.ToolTip"))
        Me.btnAll_Boot.UseVisualStyleBackColor = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.TT.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'btnAll_Exit
        '
        resources.ApplyResources(Me.btnAll_Exit, "btnAll_Exit")
        Me.btnAll_Exit.BackColor = System.Drawing.Color.Silver
        Me.btnAll_Exit.Name = "btnAll_Exit"
        Me.TT.SetToolTip(Me.btnAll_Exit, resources.GetString("btnAll_Exit.ToolTip"))
        Me.btnAll_Exit.UseVisualStyleBackColor = False
        '
        'btnDnSeq
        '
        resources.ApplyResources(Me.btnDnSeq, "btnDnSeq")
        Me.btnDnSeq.Name = "btnDnSeq"
        Me.TT.SetToolTip(Me.btnDnSeq, resources.GetString("btnDnSeq.ToolTip"))
        Me.btnDnSeq.UseVisualStyleBackColor = True
        '
        'btnUpSeq
        '
        resources.ApplyResources(Me.btnUpSeq, "btnUpSeq")
        Me.btnUpSeq.Name = "btnUpSeq"
        Me.TT.SetToolTip(Me.btnUpSeq, resources.GetString("btnUpSeq.ToolTip"))
        Me.btnUpSeq.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.TT.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.TT.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'btnAll_SetMaster
        '
        resources.ApplyResources(Me.btnAll_SetMaster, "btnAll_SetMaster")
        Me.btnAll_SetMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnAll_SetMaster.Name = "btnAll_SetMaster"
        Me.TT.SetToolTip(Me.btnAll_SetMaster, resources.GetString("btnAll_SetMaster.ToolTip"))
        Me.btnAll_SetMaster.UseVisualStyleBackColor = False
        '
        'txtID
        '
        resources.ApplyResources(Me.txtID, "txtID")
        Me.txtID.Name = "txtID"
        Me.TT.SetToolTip(Me.txtID, resources.GetString("txtID.ToolTip"))
        '
        'btnInsert
        '
        resources.ApplyResources(Me.btnInsert, "btnInsert")
        Me.btnInsert.Name = "btnInsert"
        Me.TT.SetToolTip(Me.btnInsert, resources.GetString("btnInsert.ToolTip"))
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnLst_LockRelease
        '
        resources.ApplyResources(Me.btnLst_LockRelease, "btnLst_LockRelease")
        Me.btnLst_LockRelease.Name = "btnLst_LockRelease"
        Me.TT.SetToolTip(Me.btnLst_LockRelease, resources.GetString("btnLst_LockRelease.ToolTip"))
        Me.btnLst_LockRelease.UseVisualStyleBackColor = True
        '
        'btnLst_Lock
        '
        resources.ApplyResources(Me.btnLst_Lock, "btnLst_Lock")
        Me.btnLst_Lock.Name = "btnLst_Lock"
        Me.TT.SetToolTip(Me.btnLst_Lock, resources.GetString("btnLst_Lock.ToolTip"))
        Me.btnLst_Lock.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.TT.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'btnLst_SetMaster
        '
        resources.ApplyResources(Me.btnLst_SetMaster, "btnLst_SetMaster")
        Me.btnLst_SetMaster.Name = "btnLst_SetMaster"
        Me.TT.SetToolTip(Me.btnLst_SetMaster, resources.GetString("btnLst_SetMaster.ToolTip"))
        Me.btnLst_SetMaster.UseVisualStyleBackColor = True
        '
        'btnLst_Exit
        '
        resources.ApplyResources(Me.btnLst_Exit, "btnLst_Exit")
        Me.btnLst_Exit.Name = "btnLst_Exit"
        Me.TT.SetToolTip(Me.btnLst_Exit, resources.GetString("btnLst_Exit.ToolTip"))
        Me.btnLst_Exit.UseVisualStyleBackColor = True
        '
        'btnLst_Kidou
        '
        resources.ApplyResources(Me.btnLst_Kidou, "btnLst_Kidou")
        Me.btnLst_Kidou.Name = "btnLst_Kidou"
        Me.TT.SetToolTip(Me.btnLst_Kidou, resources.GetString("btnLst_Kidou.ToolTip"))
        Me.btnLst_Kidou.UseVisualStyleBackColor = True
        '
        'btnMasterRef
        '
        resources.ApplyResources(Me.btnMasterRef, "btnMasterRef")
        Me.btnMasterRef.Name = "btnMasterRef"
        Me.TT.SetToolTip(Me.btnMasterRef, resources.GetString("btnMasterRef.ToolTip"))
        Me.btnMasterRef.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.TT.SetToolTip(Me.btnDelete, resources.GetString("btnDelete.ToolTip"))
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        Me.TT.SetToolTip(Me.btnAdd, resources.GetString("btnAdd.ToolTip"))
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.TT.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.TT.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'txtExePath
        '
        resources.ApplyResources(Me.txtExePath, "txtExePath")
        Me.txtExePath.Name = "txtExePath"
        Me.TT.SetToolTip(Me.txtExePath, resources.GetString("txtExePath.ToolTip"))
        '
        'btnExePath
        '
        resources.ApplyResources(Me.btnExePath, "btnExePath")
        Me.btnExePath.Name = "btnExePath"
        Me.TT.SetToolTip(Me.btnExePath, resources.GetString("btnExePath.ToolTip"))
        Me.btnExePath.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.TT.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Name = "Label5"
        Me.TT.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'chkLockEI
        '
        resources.ApplyResources(Me.chkLockEI, "chkLockEI")
        Me.chkLockEI.Name = "chkLockEI"
        Me.TT.SetToolTip(Me.chkLockEI, resources.GetString("chkLockEI.ToolTip"))
        Me.chkLockEI.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.TT.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.nudStartDelay)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.chkInspect)
        Me.GroupBox3.Controls.Add(Me.Chk_SoundNG)
        Me.GroupBox3.Controls.Add(Me.Chk_SoundOK)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'nudStartDelay
        '
        resources.ApplyResources(Me.nudStartDelay, "nudStartDelay")
        Me.nudStartDelay.DecimalPlaces = 1
        Me.nudStartDelay.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudStartDelay.Maximum = New Decimal(New Integer() {99, 0, 0, 65536})
        Me.nudStartDelay.Name = "nudStartDelay"
        Me.TT.SetToolTip(Me.nudStartDelay, resources.GetString("nudStartDelay.ToolTip"))
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        Me.TT.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'chkInspect
        '
        resources.ApplyResources(Me.chkInspect, "chkInspect")
        Me.chkInspect.Name = "chkInspect"
        Me.TT.SetToolTip(Me.chkInspect, resources.GetString("chkInspect.ToolTip"))
        Me.chkInspect.UseVisualStyleBackColor = True
        '
        'Chk_SoundNG
        '
        resources.ApplyResources(Me.Chk_SoundNG, "Chk_SoundNG")
        Me.Chk_SoundNG.Name = "Chk_SoundNG"
        Me.TT.SetToolTip(Me.Chk_SoundNG, resources.GetString("Chk_SoundNG.ToolTip"))
        Me.Chk_SoundNG.UseVisualStyleBackColor = True
        '
        'Chk_SoundOK
        '
        resources.ApplyResources(Me.Chk_SoundOK, "Chk_SoundOK")
        Me.Chk_SoundOK.Name = "Chk_SoundOK"
        Me.TT.SetToolTip(Me.Chk_SoundOK, resources.GetString("Chk_SoundOK.ToolTip"))
        Me.Chk_SoundOK.UseVisualStyleBackColor = True
        '
        'chkAlwaysActive
        '
        resources.ApplyResources(Me.chkAlwaysActive, "chkAlwaysActive")
        Me.chkAlwaysActive.Name = "chkAlwaysActive"
        Me.TT.SetToolTip(Me.chkAlwaysActive, resources.GetString("chkAlwaysActive.ToolTip"))
        Me.chkAlwaysActive.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.nudEIBootDelay)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.nudNORTERIABootDelay)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.chkSimultaneousInspCmd)
        Me.GroupBox4.Controls.Add(Me.cboRetry)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.chkAlwaysActive)
        Me.GroupBox4.Controls.Add(Me.chkLockEI)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        '
        'nudEIBootDelay
        '
        resources.ApplyResources(Me.nudEIBootDelay, "nudEIBootDelay")
        Me.nudEIBootDelay.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudEIBootDelay.Name = "nudEIBootDelay"
        Me.TT.SetToolTip(Me.nudEIBootDelay, resources.GetString("nudEIBootDelay.ToolTip"))
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.TT.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
        '
        'nudNORTERIABootDelay
        '
        resources.ApplyResources(Me.nudNORTERIABootDelay, "nudNORTERIABootDelay")
        Me.nudNORTERIABootDelay.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNORTERIABootDelay.Name = "nudNORTERIABootDelay"
        Me.TT.SetToolTip(Me.nudNORTERIABootDelay, resources.GetString("nudNORTERIABootDelay.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.TT.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'chkSimultaneousInspCmd
        '
        resources.ApplyResources(Me.chkSimultaneousInspCmd, "chkSimultaneousInspCmd")
        Me.chkSimultaneousInspCmd.Checked = True
        Me.chkSimultaneousInspCmd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSimultaneousInspCmd.Name = "chkSimultaneousInspCmd"
        Me.TT.SetToolTip(Me.chkSimultaneousInspCmd, resources.GetString("chkSimultaneousInspCmd.ToolTip"))
        Me.chkSimultaneousInspCmd.UseVisualStyleBackColor = True
        '
        'cboRetry
        '
        resources.ApplyResources(Me.cboRetry, "cboRetry")
        Me.cboRetry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRetry.FormattingEnabled = True
        Me.cboRetry.Items.AddRange(New Object() {resources.GetString("cboRetry.Items"), resources.GetString("cboRetry.Items1"), resources.GetString("cboRetry.Items2"), resources.GetString("cboRetry.Items3"), resources.GetString("cboRetry.Items4"), resources.GetString("cboRetry.Items5"), resources.GetString("cboRetry.Items6"), resources.GetString("cboRetry.Items7"), resources.GetString("cboRetry.Items8"), resources.GetString("cboRetry.Items9")})
        Me.cboRetry.Name = "cboRetry"
        Me.TT.SetToolTip(Me.cboRetry, resources.GetString("cboRetry.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.TT.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'btnSettingFName
        '
        resources.ApplyResources(Me.btnSettingFName, "btnSettingFName")
        Me.btnSettingFName.Name = "btnSettingFName"
        Me.TT.SetToolTip(Me.btnSettingFName, resources.GetString("btnSettingFName.ToolTip"))
        Me.btnSettingFName.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.TT.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'txtSettingFName
        '
        resources.ApplyResources(Me.txtSettingFName, "txtSettingFName")
        Me.txtSettingFName.Name = "txtSettingFName"
        Me.txtSettingFName.ReadOnly = True
        Me.TT.SetToolTip(Me.txtSettingFName, resources.GetString("txtSettingFName.ToolTip"))
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.cboKanshi_Interval)
        Me.GroupBox5.Controls.Add(Me.chkKanshi_NGStop)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.chkKanshi_UseKanshi)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
        '
        'cboKanshi_Interval
        '
        resources.ApplyResources(Me.cboKanshi_Interval, "cboKanshi_Interval")
        Me.cboKanshi_Interval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKanshi_Interval.FormattingEnabled = True
        Me.cboKanshi_Interval.Items.AddRange(New Object() {resources.GetString("cboKanshi_Interval.Items"), resources.GetString("cboKanshi_Interval.Items1"), resources.GetString("cboKanshi_Interval.Items2"), resources.GetString("cboKanshi_Interval.Items3"), resources.GetString("cboKanshi_Interval.Items4"), resources.GetString("cboKanshi_Interval.Items5"), resources.GetString("cboKanshi_Interval.Items6"), resources.GetString("cboKanshi_Interval.Items7"), resources.GetString("cboKanshi_Interval.Items8"), resources.GetString("cboKanshi_Interval.Items9"), resources.GetString("cboKanshi_Interval.Items10"), resources.GetString("cboKanshi_Interval.Items11")})
        Me.cboKanshi_Interval.Name = "cboKanshi_Interval"
        Me.TT.SetToolTip(Me.cboKanshi_Interval, resources.GetString("cboKanshi_Interval.ToolTip"))
        '
        'chkKanshi_NGStop
        '
        resources.ApplyResources(Me.chkKanshi_NGStop, "chkKanshi_NGStop")
        Me.chkKanshi_NGStop.Name = "chkKanshi_NGStop"
        Me.TT.SetToolTip(Me.chkKanshi_NGStop, resources.GetString("chkKanshi_NGStop.ToolTip"))
        Me.chkKanshi_NGStop.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.TT.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'chkKanshi_UseKanshi
        '
        resources.ApplyResources(Me.chkKanshi_UseKanshi, "chkKanshi_UseKanshi")
        Me.chkKanshi_UseKanshi.Name = "chkKanshi_UseKanshi"
        Me.TT.SetToolTip(Me.chkKanshi_UseKanshi, resources.GetString("chkKanshi_UseKanshi.ToolTip"))
        Me.chkKanshi_UseKanshi.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.TT.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'btnSaveSettings
        '
        resources.ApplyResources(Me.btnSaveSettings, "btnSaveSettings")
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.TT.SetToolTip(Me.btnSaveSettings, resources.GetString("btnSaveSettings.ToolTip"))
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'TT
        '
        Me.TT.AutoPopDelay = 30000
        Me.TT.InitialDelay = 500
        Me.TT.ReshowDelay = 100
        '
        'cboComPort
        '
        resources.ApplyResources(Me.cboComPort, "cboComPort")
        Me.cboComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComPort.FormattingEnabled = True
        Me.cboComPort.Name = "cboComPort"
        Me.TT.SetToolTip(Me.cboComPort, resources.GetString("cboComPort.ToolTip"))
        '
        'chkComPort
        '
        resources.ApplyResources(Me.chkComPort, "chkComPort")
        Me.chkComPort.Name = "chkComPort"
        Me.TT.SetToolTip(Me.chkComPort, resources.GetString("chkComPort.ToolTip"))
        Me.chkComPort.UseVisualStyleBackColor = True
        '
        'chkKeepOkNgOutput
        '
        resources.ApplyResources(Me.chkKeepOkNgOutput, "chkKeepOkNgOutput")
        Me.chkKeepOkNgOutput.Name = "chkKeepOkNgOutput"
        Me.TT.SetToolTip(Me.chkKeepOkNgOutput, resources.GetString("chkKeepOkNgOutput.ToolTip"))
        Me.chkKeepOkNgOutput.UseVisualStyleBackColor = True
        '
        'chkLogSave
        '
        resources.ApplyResources(Me.chkLogSave, "chkLogSave")
        Me.chkLogSave.Name = "chkLogSave"
        Me.TT.SetToolTip(Me.chkLogSave, resources.GetString("chkLogSave.ToolTip"))
        Me.chkLogSave.UseVisualStyleBackColor = True
        '
        'cmbTCIP_IP
        '
        resources.ApplyResources(Me.cmbTCIP_IP, "cmbTCIP_IP")
        Me.cmbTCIP_IP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTCIP_IP.FormattingEnabled = True
        Me.cmbTCIP_IP.Items.AddRange(New Object() {resources.GetString("cmbTCIP_IP.Items"), resources.GetString("cmbTCIP_IP.Items1")})
        Me.cmbTCIP_IP.Name = "cmbTCIP_IP"
        Me.TT.SetToolTip(Me.cmbTCIP_IP, resources.GetString("cmbTCIP_IP.ToolTip"))
        '
        'btnSearch
        '
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        Me.TT.SetToolTip(Me.btnSearch, resources.GetString("btnSearch.ToolTip"))
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'en_btnUp
        '
        resources.ApplyResources(Me.en_btnUp, "en_btnUp")
        Me.en_btnUp.Name = "en_btnUp"
        Me.TT.SetToolTip(Me.en_btnUp, resources.GetString("en_btnUp.ToolTip"))
        Me.en_btnUp.UseVisualStyleBackColor = True
        '
        'en_bntDelRow
        '
        resources.ApplyResources(Me.en_bntDelRow, "en_bntDelRow")
        Me.en_bntDelRow.Name = "en_bntDelRow"
        Me.TT.SetToolTip(Me.en_bntDelRow, resources.GetString("en_bntDelRow.ToolTip"))
        Me.en_bntDelRow.UseVisualStyleBackColor = True
        '
        'en_btnAddRow
        '
        resources.ApplyResources(Me.en_btnAddRow, "en_btnAddRow")
        Me.en_btnAddRow.Name = "en_btnAddRow"
        Me.TT.SetToolTip(Me.en_btnAddRow, resources.GetString("en_btnAddRow.ToolTip"))
        Me.en_btnAddRow.UseVisualStyleBackColor = True
        '
        'en_btnTest
        '
        resources.ApplyResources(Me.en_btnTest, "en_btnTest")
        Me.en_btnTest.Name = "en_btnTest"
        Me.TT.SetToolTip(Me.en_btnTest, resources.GetString("en_btnTest.ToolTip"))
        Me.en_btnTest.UseVisualStyleBackColor = True
        '
        'en_btnSetMaster
        '
        resources.ApplyResources(Me.en_btnSetMaster, "en_btnSetMaster")
        Me.en_btnSetMaster.Name = "en_btnSetMaster"
        Me.TT.SetToolTip(Me.en_btnSetMaster, resources.GetString("en_btnSetMaster.ToolTip"))
        Me.en_btnSetMaster.UseVisualStyleBackColor = True
        '
        'btnInspect
        '
        resources.ApplyResources(Me.btnInspect, "btnInspect")
        Me.btnInspect.Name = "btnInspect"
        Me.TT.SetToolTip(Me.btnInspect, resources.GetString("btnInspect.ToolTip"))
        Me.btnInspect.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.TT.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'tabSettings
        '
        resources.ApplyResources(Me.tabSettings, "tabSettings")
        Me.tabSettings.Controls.Add(Me.tabpSettings)
        Me.tabSettings.Controls.Add(Me.tabpEffectiveAfterReboot)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.SelectedIndex = 0
        Me.TT.SetToolTip(Me.tabSettings, resources.GetString("tabSettings.ToolTip"))
        '
        'tabpSettings
        '
        resources.ApplyResources(Me.tabpSettings, "tabpSettings")
        Me.tabpSettings.Controls.Add(Me.GroupBox4)
        Me.tabpSettings.Controls.Add(Me.GroupBox5)
        Me.tabpSettings.Controls.Add(Me.GroupBox3)
        Me.tabpSettings.Controls.Add(Me.grbEIAdd)
        Me.tabpSettings.Controls.Add(Me.grbNetCamAdd)
        Me.tabpSettings.Name = "tabpSettings"
        Me.TT.SetToolTip(Me.tabpSettings, resources.GetString("tabpSettings.ToolTip"))
        Me.tabpSettings.UseVisualStyleBackColor = True
        '
        'grbNetCamAdd
        '
        resources.ApplyResources(Me.grbNetCamAdd, "grbNetCamAdd")
        Me.grbNetCamAdd.Controls.Add(Me.btnInspect)
        Me.grbNetCamAdd.Controls.Add(Me.lblStatus)
        Me.grbNetCamAdd.Controls.Add(Me.en_btnSetMaster)
        Me.grbNetCamAdd.Controls.Add(Me.en_btnTest)
        Me.grbNetCamAdd.Controls.Add(Me.en_btnDn)
        Me.grbNetCamAdd.Controls.Add(Me.en_btnUp)
        Me.grbNetCamAdd.Controls.Add(Me.en_bntDelRow)
        Me.grbNetCamAdd.Controls.Add(Me.en_btnAddRow)
        Me.grbNetCamAdd.Controls.Add(Me.en_dgvNetCam)
        Me.grbNetCamAdd.Name = "grbNetCamAdd"
        Me.grbNetCamAdd.TabStop = False
        Me.TT.SetToolTip(Me.grbNetCamAdd, resources.GetString("grbNetCamAdd.ToolTip"))
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        Me.TT.SetToolTip(Me.lblStatus, resources.GetString("lblStatus.ToolTip"))
        '
        'en_btnDn
        '
        resources.ApplyResources(Me.en_btnDn, "en_btnDn")
        Me.en_btnDn.Name = "en_btnDn"
        Me.TT.SetToolTip(Me.en_btnDn, resources.GetString("en_btnDn.ToolTip"))
        Me.en_btnDn.UseVisualStyleBackColor = True
        '
        'en_dgvNetCam
        '
        resources.ApplyResources(Me.en_dgvNetCam, "en_dgvNetCam")
        Me.en_dgvNetCam.AllowUserToAddRows = False
        Me.en_dgvNetCam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.en_dgvNetCam.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colInspect, Me.colMaster, Me.colBrowse, Me.colURL, Me.colUser, Me.colPasswd})
        Me.en_dgvNetCam.Name = "en_dgvNetCam"
        Me.en_dgvNetCam.RowTemplate.Height = 21
        Me.TT.SetToolTip(Me.en_dgvNetCam, resources.GetString("en_dgvNetCam.ToolTip"))
        '
        'colInspect
        '
        resources.ApplyResources(Me.colInspect, "colInspect")
        Me.colInspect.Name = "colInspect"
        '
        'colMaster
        '
        resources.ApplyResources(Me.colMaster, "colMaster")
        Me.colMaster.Name = "colMaster"
        '
        'colBrowse
        '
        resources.ApplyResources(Me.colBrowse, "colBrowse")
        Me.colBrowse.Name = "colBrowse"
        Me.colBrowse.Text = "Browse..."
        Me.colBrowse.UseColumnTextForButtonValue = True
        '
        'colURL
        '
        resources.ApplyResources(Me.colURL, "colURL")
        Me.colURL.Name = "colURL"
        '
        'colUser
        '
        resources.ApplyResources(Me.colUser, "colUser")
        Me.colUser.Name = "colUser"
        '
        'colPasswd
        '
        resources.ApplyResources(Me.colPasswd, "colPasswd")
        Me.colPasswd.Name = "colPasswd"
        '
        'tabpEffectiveAfterReboot
        '
        resources.ApplyResources(Me.tabpEffectiveAfterReboot, "tabpEffectiveAfterReboot")
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.btnComRegist)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.grbCom)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.GroupBox6)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.GroupBox2)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.cboLang)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.Label19)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.btnExePath)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.Label4)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.txtExePath)
        Me.tabpEffectiveAfterReboot.Controls.Add(Me.Label5)
        Me.tabpEffectiveAfterReboot.Name = "tabpEffectiveAfterReboot"
        Me.TT.SetToolTip(Me.tabpEffectiveAfterReboot, resources.GetString("tabpEffectiveAfterReboot.ToolTip"))
        Me.tabpEffectiveAfterReboot.UseVisualStyleBackColor = True
        '
        'btnComRegist
        '
        resources.ApplyResources(Me.btnComRegist, "btnComRegist")
        Me.btnComRegist.Name = "btnComRegist"
        Me.TT.SetToolTip(Me.btnComRegist, resources.GetString("btnComRegist.ToolTip"))
        Me.btnComRegist.UseVisualStyleBackColor = True
        '
        'grbCom
        '
        resources.ApplyResources(Me.grbCom, "grbCom")
        Me.grbCom.Controls.Add(Me.Label23)
        Me.grbCom.Controls.Add(Me.btnSearch)
        Me.grbCom.Controls.Add(Me.txtIP)
        Me.grbCom.Controls.Add(Me.cmbTCIP_IP)
        Me.grbCom.Controls.Add(Me.txtPort)
        Me.grbCom.Controls.Add(Me.Label22)
        Me.grbCom.Controls.Add(Me.chkTCIP)
        Me.grbCom.Controls.Add(Me.chkComPort)
        Me.grbCom.Controls.Add(Me.cboComPort)
        Me.grbCom.Controls.Add(Me.Label3)
        Me.grbCom.Controls.Add(Me.Label18)
        Me.grbCom.Name = "grbCom"
        Me.grbCom.TabStop = False
        Me.TT.SetToolTip(Me.grbCom, resources.GetString("grbCom.ToolTip"))
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        Me.TT.SetToolTip(Me.Label23, resources.GetString("Label23.ToolTip"))
        '
        'txtIP
        '
        resources.ApplyResources(Me.txtIP, "txtIP")
        Me.txtIP.Name = "txtIP"
        Me.TT.SetToolTip(Me.txtIP, resources.GetString("txtIP.ToolTip"))
        '
        'txtPort
        '
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        Me.TT.SetToolTip(Me.txtPort, resources.GetString("txtPort.ToolTip"))
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        Me.TT.SetToolTip(Me.Label22, resources.GetString("Label22.ToolTip"))
        '
        'chkTCIP
        '
        resources.ApplyResources(Me.chkTCIP, "chkTCIP")
        Me.chkTCIP.Name = "chkTCIP"
        Me.TT.SetToolTip(Me.chkTCIP, resources.GetString("chkTCIP.ToolTip"))
        Me.chkTCIP.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.ad_chkAutoDangae)
        Me.GroupBox6.Controls.Add(Me.btnAutoDangae)
        Me.GroupBox6.Controls.Add(Me.chkLogSave)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
        '
        'ad_chkAutoDangae
        '
        resources.ApplyResources(Me.ad_chkAutoDangae, "ad_chkAutoDangae")
        Me.ad_chkAutoDangae.Name = "ad_chkAutoDangae"
        Me.TT.SetToolTip(Me.ad_chkAutoDangae, resources.GetString("ad_chkAutoDangae.ToolTip"))
        Me.ad_chkAutoDangae.UseVisualStyleBackColor = True
        '
        'btnAutoDangae
        '
        resources.ApplyResources(Me.btnAutoDangae, "btnAutoDangae")
        Me.btnAutoDangae.Name = "btnAutoDangae"
        Me.TT.SetToolTip(Me.btnAutoDangae, resources.GetString("btnAutoDangae.ToolTip"))
        Me.btnAutoDangae.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.pnlIOUnitBehavior)
        Me.GroupBox2.Controls.Add(Me.chkKeepOkNgOutput)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'pnlIOUnitBehavior
        '
        resources.ApplyResources(Me.pnlIOUnitBehavior, "pnlIOUnitBehavior")
        Me.pnlIOUnitBehavior.Controls.Add(Me.rdoInspWakuResultOutput)
        Me.pnlIOUnitBehavior.Controls.Add(Me.rdoInspParallel)
        Me.pnlIOUnitBehavior.Controls.Add(Me.rdoInspSerial)
        Me.pnlIOUnitBehavior.Name = "pnlIOUnitBehavior"
        Me.TT.SetToolTip(Me.pnlIOUnitBehavior, resources.GetString("pnlIOUnitBehavior.ToolTip"))
        '
        'rdoInspWakuResultOutput
        '
        resources.ApplyResources(Me.rdoInspWakuResultOutput, "rdoInspWakuResultOutput")
        Me.rdoInspWakuResultOutput.Name = "rdoInspWakuResultOutput"
        Me.TT.SetToolTip(Me.rdoInspWakuResultOutput, resources.GetString("rdoInspWakuResultOutput.ToolTip"))
        Me.rdoInspWakuResultOutput.UseVisualStyleBackColor = True
        '
        'rdoInspParallel
        '
        resources.ApplyResources(Me.rdoInspParallel, "rdoInspParallel")
        Me.rdoInspParallel.Name = "rdoInspParallel"
        Me.TT.SetToolTip(Me.rdoInspParallel, resources.GetString("rdoInspParallel.ToolTip"))
        Me.rdoInspParallel.UseVisualStyleBackColor = True
        '
        'rdoInspSerial
        '
        resources.ApplyResources(Me.rdoInspSerial, "rdoInspSerial")
        Me.rdoInspSerial.Checked = True
        Me.rdoInspSerial.Name = "rdoInspSerial"
        Me.rdoInspSerial.TabStop = True
        Me.TT.SetToolTip(Me.rdoInspSerial, resources.GetString("rdoInspSerial.ToolTip"))
        Me.rdoInspSerial.UseVisualStyleBackColor = True
        '
        'cboLang
        '
        resources.ApplyResources(Me.cboLang, "cboLang")
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.Items.AddRange(New Object() {resources.GetString("cboLang.Items"), resources.GetString("cboLang.Items1"), resources.GetString("cboLang.Items2")})
        Me.cboLang.Name = "cboLang"
        Me.TT.SetToolTip(Me.cboLang, resources.GetString("cboLang.ToolTip"))
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        Me.TT.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
        '
        'btnSaveAs
        '
        resources.ApplyResources(Me.btnSaveAs, "btnSaveAs")
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.TT.SetToolTip(Me.btnSaveAs, resources.GetString("btnSaveAs.ToolTip"))
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'tmrAlwaysActive
        '
        Me.tmrAlwaysActive.Interval = 1000
        '
        'frmSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Controls.Add(Me.btnSettingFName)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSettingFName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSettings"
        Me.TT.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.dgvConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbEIAdd.ResumeLayout(False)
        Me.grbEIAdd.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudStartDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudEIBootDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNORTERIABootDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabpSettings.ResumeLayout(False)
        Me.grbNetCamAdd.ResumeLayout(False)
        Me.grbNetCamAdd.PerformLayout()
        CType(Me.en_dgvNetCam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpEffectiveAfterReboot.ResumeLayout(False)
        Me.tabpEffectiveAfterReboot.PerformLayout()
        Me.grbCom.ResumeLayout(False)
        Me.grbCom.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlIOUnitBehavior.ResumeLayout(False)
        Me.pnlIOUnitBehavior.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvConnect As System.Windows.Forms.DataGridView
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSocetPort As System.Windows.Forms.TextBox
    Friend WithEvents txtSocetIP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMasterPath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grbEIAdd As System.Windows.Forms.GroupBox
    Friend WithEvents cboSocketPC As System.Windows.Forms.ComboBox
    Friend WithEvents txtExePath As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnExePath As System.Windows.Forms.Button
    Friend WithEvents chkLockEI As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SoundNG As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SoundOK As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysActive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMasterRef As System.Windows.Forms.Button
    Friend WithEvents btnAll_Boot As System.Windows.Forms.Button
    Friend WithEvents btnAll_Exit As System.Windows.Forms.Button
    Friend WithEvents btnLst_SetMaster As System.Windows.Forms.Button
    Friend WithEvents btnLst_Exit As System.Windows.Forms.Button
    Friend WithEvents btnLst_Kidou As System.Windows.Forms.Button
    Friend WithEvents btnAll_SetMaster As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSettingFName As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSettingFName As System.Windows.Forms.TextBox
    Friend WithEvents btnLst_LockRelease As System.Windows.Forms.Button
    Friend WithEvents btnLst_Lock As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKanshi_UseKanshi As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkKanshi_NGStop As System.Windows.Forms.CheckBox
    Friend WithEvents cboRetry As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboKanshi_Interval As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnDnSeq As System.Windows.Forms.Button
    Friend WithEvents btnUpSeq As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents chkComPort As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tabSettings As System.Windows.Forms.TabControl
    Friend WithEvents tabpSettings As System.Windows.Forms.TabPage
    Friend WithEvents tabpEffectiveAfterReboot As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents pnlIOUnitBehavior As System.Windows.Forms.Panel
    Friend WithEvents rdoInspSerial As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInspParallel As System.Windows.Forms.RadioButton
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents nudStartDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkSimultaneousInspCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeepOkNgOutput As System.Windows.Forms.CheckBox
    Friend WithEvents rdoInspWakuResultOutput As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogSave As System.Windows.Forms.CheckBox
    Friend WithEvents grbNetCamAdd As System.Windows.Forms.GroupBox
    Friend WithEvents en_dgvNetCam As System.Windows.Forms.DataGridView
    Friend WithEvents en_btnTest As System.Windows.Forms.Button
    Friend WithEvents en_btnDn As System.Windows.Forms.Button
    Friend WithEvents en_btnUp As System.Windows.Forms.Button
    Friend WithEvents en_bntDelRow As System.Windows.Forms.Button
    Friend WithEvents en_btnAddRow As System.Windows.Forms.Button
    Friend WithEvents en_btnSetMaster As System.Windows.Forms.Button
    Friend WithEvents idno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents boot As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents onoff As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents portno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents colInspect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colMaster As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBrowse As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colURL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPasswd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnInspect As System.Windows.Forms.Button
    Friend WithEvents btnAutoDangae As System.Windows.Forms.Button
    Friend WithEvents ad_chkAutoDangae As System.Windows.Forms.CheckBox
    Friend WithEvents nudEIBootDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudNORTERIABootDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tmrAlwaysActive As System.Windows.Forms.Timer
    Friend WithEvents chkInspect As System.Windows.Forms.CheckBox
    Friend WithEvents grbCom As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents cmbTCIP_IP As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkTCIP As System.Windows.Forms.CheckBox
    Friend WithEvents btnComRegist As System.Windows.Forms.Button
End Class
