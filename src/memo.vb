''' <summary>
''' An empty class with no members, fields or methods.
''' </summary>
Public Class memo

End Class
