Imports System.Net

Public Class AutoUpdateTests
    <Fact>
    Public Sub SameVersionOnTheUpdateServerReturnsOne()
        Dim iPort As Integer = New Random().Next(20000, 60000)
        Using listener As New HttpListener
            listener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
            listener.Start()
            Dim served As String = ""
            Dim server As New Threading.Thread(Sub()
                                                   Dim ctx As HttpListenerContext = listener.GetContext()
                                                   served = ctx.Request.Url.AbsolutePath
                                                   Dim body() As Byte = Text.Encoding.UTF8.GetBytes("<Update><Version>" & Application.ProductVersion & "</Version></Update>")
                                                   ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                   ctx.Response.Close()
                                               End Sub)
            server.Start()
            ' The update file is saved in the working folder and read back from the program's folder.
            Dim sWorkDir As String = Environment.CurrentDirectory
            Environment.CurrentDirectory = Application.StartupPath
            Try
                Assert.Equal(1, New My_AutoUpdate_TEST.Teldalor_AutoUpdate().AutoUpdate("127.0.0.1:" & iPort, "Teldalor"))
            Finally
                Environment.CurrentDirectory = sWorkDir
            End Try
            server.Join()
            Assert.Equal("/Teldalor/Teldalor_Update.xml", served)
        End Using
    End Sub
End Class
