''' <summary>
''' Stand-in for the maker's licence library, which can't be had here. The pass key is computed
''' from this PC's machine name; no licence key is ever accepted (level 0).
''' </summary>
Public Class lcadmin
    Public Function CreatePC_UniquePassKey() As String
        Dim h As UInteger = 2166136261UI
        For Each c As Char In Environment.MachineName.ToUpperInvariant()
            h = CUInt((CULng(h Xor AscW(c)) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return h.ToString("X8")
    End Function

    Public Function ValidateLicenseLevel(ByVal passkey As String, ByVal lickey As String, ByVal flag As Boolean) As Integer
        Return 0
    End Function
End Class
