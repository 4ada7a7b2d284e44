''' <summary>
''' OK and double-clicking the list both hide the form instead of closing it, keeping its list
''' selection available.
''' </summary>
Public Class frmIPAddr

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Hide()
    End Sub

    Private Sub lstIPAddr_DoubleClick(sender As Object, e As EventArgs) Handles lstIPAddr.DoubleClick
        Me.Hide()
    End Sub

    Private Sub frmIPAddr_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
