<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoDangae
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ad_chkNGOn = New System.Windows.Forms.CheckBox()
        Me.ad_chkBackToFirst = New System.Windows.Forms.CheckBox()
        Me.ad_rdoTimeInterval = New System.Windows.Forms.RadioButton()
        Me.ad_rdoCN2Start = New System.Windows.Forms.RadioButton()
        Me.ad_nudTime = New System.Windows.Forms.NumericUpDown()
        Me.ad_cboTime = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        CType(Me.ad_nudTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ad_chkNGOn
        '
        Me.ad_chkNGOn.Location = New System.Drawing.Point(12, 12)
        Me.ad_chkNGOn.Name = "ad_chkNGOn"
        Me.ad_chkNGOn.Size = New System.Drawing.Size(300, 22)
        Me.ad_chkNGOn.Text = "Change over on NG too"
        '
        'ad_chkBackToFirst
        '
        Me.ad_chkBackToFirst.Location = New System.Drawing.Point(12, 38)
        Me.ad_chkBackToFirst.Name = "ad_chkBackToFirst"
        Me.ad_chkBackToFirst.Size = New System.Drawing.Size(300, 22)
        Me.ad_chkBackToFirst.Text = "Back to the first setting after the last"
        '
        'ad_rdoTimeInterval
        '
        Me.ad_rdoTimeInterval.Location = New System.Drawing.Point(12, 68)
        Me.ad_rdoTimeInterval.Name = "ad_rdoTimeInterval"
        Me.ad_rdoTimeInterval.Size = New System.Drawing.Size(110, 22)
        Me.ad_rdoTimeInterval.Text = "Every"
        '
        'ad_nudTime
        '
        Me.ad_nudTime.Location = New System.Drawing.Point(128, 68)
        Me.ad_nudTime.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.ad_nudTime.Name = "ad_nudTime"
        Me.ad_nudTime.Size = New System.Drawing.Size(70, 20)
        '
        'ad_cboTime
        '
        Me.ad_cboTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ad_cboTime.Items.AddRange(New Object() {"sec", "min", "hour"})
        Me.ad_cboTime.Location = New System.Drawing.Point(206, 68)
        Me.ad_cboTime.Name = "ad_cboTime"
        Me.ad_cboTime.Size = New System.Drawing.Size(80, 21)
        '
        'ad_rdoCN2Start
        '
        Me.ad_rdoCN2Start.Location = New System.Drawing.Point(12, 96)
        Me.ad_rdoCN2Start.Name = "ad_rdoCN2Start"
        Me.ad_rdoCN2Start.Size = New System.Drawing.Size(300, 22)
        Me.ad_rdoCN2Start.Text = "On the connector CN2 start signal"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(226, 130)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 26)
        Me.btnOK.Text = "OK"
        '
        'frmAutoDangae
        '
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(324, 168)
        Me.Controls.Add(Me.ad_chkNGOn)
        Me.Controls.Add(Me.ad_chkBackToFirst)
        Me.Controls.Add(Me.ad_rdoTimeInterval)
        Me.Controls.Add(Me.ad_nudTime)
        Me.Controls.Add(Me.ad_cboTime)
        Me.Controls.Add(Me.ad_rdoCN2Start)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAutoDangae"
        Me.Text = "Auto changeover"
        CType(Me.ad_nudTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ad_chkNGOn As System.Windows.Forms.CheckBox
    Friend WithEvents ad_chkBackToFirst As System.Windows.Forms.CheckBox
    Friend WithEvents ad_rdoTimeInterval As System.Windows.Forms.RadioButton
    Friend WithEvents ad_rdoCN2Start As System.Windows.Forms.RadioButton
    Friend WithEvents ad_nudTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents ad_cboTime As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
