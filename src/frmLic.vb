''' <summary>
''' Licence dialog: OK and Cancel set DialogResult before closing, the two links hand a mailto
''' request or the lnkURL text to the shell, and a timer keeps repeating the trial notice.
''' </summary>
Public Class frmLic

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub lnkMailTo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMailTo.LinkClicked
        Process.Start("mailto:info@vendor-support.example?subject=*** EINet License ***&body=Pass code:%0D%0A評価版 Evaluation / 正式版 Commercial:")
    End Sub

    Private Sub tmrLicenseAlert_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLicenseAlert.Tick
        ' Stopping the timer first keeps ticks from queuing more notices while the modal box is
        ' open; it restarts only after the box is dismissed.
        tmrLicenseAlert.Enabled = False

        ' While frmSettings is visible the tick returns with the timer still off, so no later
        ' notices appear.
        If frmSettings.Visible = True Then
            Exit Sub
        End If

        MsgBox(Lang.s.THIS_IS_TRIAL, MsgBoxStyle.Information)

        tmrLicenseAlert.Enabled = True
    End Sub

    Private Sub lblURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkURL.LinkClicked
        Process.Start(Me.lnkURL.Text)
    End Sub


End Class
