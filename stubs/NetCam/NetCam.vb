' Stand-in for a network camera, a device that can't be had here. Started as
' "NetCam.exe port user password image.jpg", it serves the image over HTTP on 127.0.0.1 to requests
' whose Basic credentials match, and answers 401 to all others.

Module NetCam
    Sub Main(ByVal args() As String)
        Dim expected As String = "Basic " & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(args(1) & ":" & args(2)))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("NetCam stand-in on port " & args(0))

        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim res As HttpListenerResponse = ctx.Response
            Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.RawUrl)
            If ctx.Request.Headers("Authorization") = expected Then
                Dim data() As Byte = File.ReadAllBytes(args(3))
                res.ContentType = "image/jpeg"
                res.ContentLength64 = data.Length
                res.OutputStream.Write(data, 0, data.Length)
            Else
                res.StatusCode = 401
                res.AddHeader("WWW-Authenticate", "Basic realm=""NetCam""")
            End If
            res.Close()
        Loop
    End Sub
End Module
