<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSettingSwitch = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblErrCnt = New System.Windows.Forms.Label()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnUsbio = New System.Windows.Forms.Button()
        Me.dgvKobetsu = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colState = New System.Windows.Forms.DataGridViewImageColumn()
        CType(Me.dgvKobetsu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 18)
        Me.Label1.Text = "Settings"
        '
        'cboSettingSwitch
        '
        Me.cboSettingSwitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSettingSwitch.Location = New System.Drawing.Point(66, 8)
        Me.cboSettingSwitch.Name = "cboSettingSwitch"
        Me.cboSettingSwitch.Size = New System.Drawing.Size(220, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(296, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 18)
        Me.Label2.Text = "ID"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(322, 8)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(80, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(410, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 18)
        Me.Label3.Text = "I/O errors"
        '
        'lblErrCnt
        '
        Me.lblErrCnt.Location = New System.Drawing.Point(502, 11)
        Me.lblErrCnt.Name = "lblErrCnt"
        Me.lblErrCnt.Size = New System.Drawing.Size(50, 18)
        Me.lblErrCnt.Text = "0"
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(8, 36)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(110, 26)
        Me.btnSettings.Text = "Settings..."
        '
        'btnUsbio
        '
        Me.btnUsbio.Location = New System.Drawing.Point(124, 36)
        Me.btnUsbio.Name = "btnUsbio"
        Me.btnUsbio.Size = New System.Drawing.Size(110, 26)
        Me.btnUsbio.Text = "I/O unit..."
        '
        'dgvKobetsu
        '
        Me.dgvKobetsu.AllowUserToAddRows = False
        Me.dgvKobetsu.AllowUserToDeleteRows = False
        Me.dgvKobetsu.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvKobetsu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colState})
        Me.dgvKobetsu.Location = New System.Drawing.Point(8, 68)
        Me.dgvKobetsu.Name = "dgvKobetsu"
        Me.dgvKobetsu.ReadOnly = True
        Me.dgvKobetsu.RowHeadersVisible = False
        Me.dgvKobetsu.Size = New System.Drawing.Size(536, 96)
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        '
        'colState
        '
        Me.colState.HeaderText = "State"
        Me.colState.Name = "colState"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(552, 172)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboSettingSwitch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblErrCnt)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnUsbio)
        Me.Controls.Add(Me.dgvKobetsu)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "NORTERIA"
        CType(Me.dgvKobetsu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboSettingSwitch As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblErrCnt As System.Windows.Forms.Label
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents btnUsbio As System.Windows.Forms.Button
    Friend WithEvents dgvKobetsu As System.Windows.Forms.DataGridView
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colState As System.Windows.Forms.DataGridViewImageColumn
End Class
