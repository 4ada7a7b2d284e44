''' <summary>
''' Auto-changeover options. Only their values are kept, through Init (frmMain Load and Closing).
''' </summary>
Public Class frmAutoDangae

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Hide()
    End Sub
End Class
