''' <summary>
''' Auto-changeover options. Only their values are kept, through Init (frmMain Load and Closing).
''' OK ends the dialog through its DialogResult, which hides the form and keeps its values.
''' </summary>
Public Class frmAutoDangae
End Class
