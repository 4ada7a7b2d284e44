Imports System.IO
Public Class frmImgView
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' An empty name means the user cancelled, so nothing is copied.
        Dim fname As String = Std.MakeFName("Select folder and filename to save the image.", System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "JPG")
        If fname <> "" Then
            Dim src As String = frmMain.appdata_local_path & "\nc.jpg"
            ' The saved file is a byte copy of nc.jpg. The save dialog has already asked before
            ' an existing file is replaced.
            File.Copy(src, fname, True)
        End If
    End Sub


    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
