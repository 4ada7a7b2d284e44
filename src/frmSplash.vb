''' <summary>
''' Shown while the program starts; frmMain and AllKidou write the boot countdowns to lblStatus.
''' </summary>
Public Class frmSplash
End Class
