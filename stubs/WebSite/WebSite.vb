''' <summary>
''' Stand-in for the program's web site (stubs/), on 127.0.0.1: it serves the newest version it
''' is started with, the MD5 of the build file it is pointed at, the download and donate pages,
''' prints each stats and error hit, and answers every registration check as not registered.
''' Start: mono WebSite.exe PORT NEWEST_VERSION BUILD_FILE
''' </summary>
Public Module WebSite
    Public WEB_Version As String                            ' Newest version served
    Public WEB_File As String                               ' Build file whose MD5 is published
    Public WEB_Out As TextWriter = Console.Out              ' Where hits are printed

    Public Sub Main(ByVal args() As String)
        Dim LISTENER As New HttpListener

        WEB_Version = args(1)
        WEB_File = args(2)
        LISTENER.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        LISTENER.Start()
        WEB_Out.WriteLine("Web site stand-in on http://127.0.0.1:" & args(0) & "/")

        Do
            Dim CTX As HttpListenerContext = LISTENER.GetContext()
            Dim ANSWER As String = "OK"

            WEB_Out.WriteLine(CTX.Request.Url.PathAndQuery)
            Select Case CTX.Request.Url.AbsolutePath
                Case "/version.txt"
                    ANSWER = WEB_Version
                Case "/md5.txt"
                    Using MD5_SYS As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create(), BUILD As FileStream = File.OpenRead(WEB_File)
                        ANSWER = BitConverter.ToString(MD5_SYS.ComputeHash(BUILD)).Replace("-", "")
                    End Using
                Case "/download", "/donate"
                    ANSWER = "<html><body>" & CTX.Request.Url.AbsolutePath.Substring(1) & " page</body></html>"
                Case "/register"
                    ANSWER = "N"
                Case "/stats", "/error"
                Case Else
                    CTX.Response.StatusCode = 404
            End Select

            Using OUT As New StreamWriter(CTX.Response.OutputStream)
                OUT.Write(ANSWER)
            End Using
        Loop

    End Sub

End Module
