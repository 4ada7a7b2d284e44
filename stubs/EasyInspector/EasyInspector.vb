' Stand-in for the inspection program (EasyInspector), a host program that can't be had here.
' Started as "EasyInspector.exe ID", it listens on 127.0.0.1, port 50000 + ID, and answers each
' command line with one line. It prints every command it gets.

Module EasyInspector
    Private master As Bitmap = Nothing

    Sub Main(ByVal args() As String)
        Dim id As Integer = CInt(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, 50000 + id)
        Dim enc As New System.Text.UTF8Encoding(False)
        Dim ending As Boolean = False
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("EasyInspector stand-in " & id & " on port " & (50000 + id))

        Do Until ending
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim ns As NetworkStream = client.GetStream()
                Dim cmd As String = New StreamReader(ns, enc).ReadLine()
                If cmd Is Nothing Then Continue Do
                Console.WriteLine(cmd)
                Dim sw As New StreamWriter(ns, enc)
                sw.Write(Execute(cmd) & vbCrLf)
                sw.Flush()
                ending = cmd.StartsWith("E,")
            End Using
        Loop
        listener.Stop()
    End Sub

    ''' <summary>Returns the answer line of one command: 0 when it was carried out, else 1.</summary>
    Function Execute(ByVal cmd As String) As String
        Dim p As Integer = cmd.IndexOf(","c)
        Dim name As String = If(p < 0, cmd, cmd.Substring(0, p))
        Dim arg As String = If(p < 0, "", cmd.Substring(p + 1))
        Dim img As Bitmap

        Select Case name
            Case "S", "L", "LockGUI", "UnlockGUI", "M2", "E"
                Return "0"
            Case "SetMasterImage", "M0"
                img = LoadImage(arg)
                If img Is Nothing Then Return "1"
                master = img
                Return "0"
            Case "T0"
                img = LoadImage(arg)
                If img Is Nothing OrElse master Is Nothing Then Return "1"
                Return If(Resembles(img, master), "0", "1")
        End Select
        Return "1"
    End Function

    Function LoadImage(ByVal path As String) As Bitmap
        Try
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                Using img As Image = Image.FromStream(fs)
                    Return New Bitmap(img)
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Same size, and on average each colour channel of a sampled pixel within 16 of the master's.</summary>
    Function Resembles(ByVal img As Bitmap, ByVal ref As Bitmap) As Boolean
        If img.Width <> ref.Width Or img.Height <> ref.Height Then Return False
        Dim diff As Double = 0
        Dim n As Integer = 0
        For y As Integer = 0 To img.Height - 1 Step 4
            For x As Integer = 0 To img.Width - 1 Step 4
                Dim a As Color = img.GetPixel(x, y)
                Dim b As Color = ref.GetPixel(x, y)
                diff += Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B)
                n += 3
            Next
        Next
        Return diff / n < 16
    End Function
End Module
