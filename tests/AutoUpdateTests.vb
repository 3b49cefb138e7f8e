Imports System.Net

Public Class AutoUpdateTests
    ''' <summary>
    ''' Serves the update file, with sVersion, and an updater program on a local port, and runs the
    ''' update check from a working folder that is not the program's folder. Returns the check's
    ''' result and the paths asked for.
    ''' </summary>
    Private Shared Function CheckForUpdate(ByVal sVersion As String, ByVal iRequests As Integer, ByRef served As List(Of String)) As Integer
        ' Random.Next excludes its upper bound, so the port falls between 20000 and 59999; the
        ' same number goes into the listener prefix and into the address handed to AutoUpdate.
        Dim iPort As Integer = New Random().Next(20000, 60000)
        Dim paths As New List(Of String)
        Using listener As New HttpListener
            listener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
            listener.Start()
            ' The thread answers exactly iRequests requests and then ends, so server.Join returns
            ' only once the check has asked that many times. The first answer is the update XML
            ' carrying sVersion, and every later answer is the text "updater".
            Dim server As New Threading.Thread(Sub()
                                                   For i As Integer = 1 To iRequests
                                                       Dim ctx As HttpListenerContext = listener.GetContext()
                                                       ' paths is filled on the server thread and is handed
                                                       ' out only after Join, so the caller sees every
                                                       ' requested path.
                                                       paths.Add(ctx.Request.Url.AbsolutePath)
                                                       Dim body() As Byte = Text.Encoding.UTF8.GetBytes(If(i = 1, "<Update><Version>" & sVersion & "</Version></Update>", "updater"))
                                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                       ctx.Response.Close()
                                                   Next
                                               End Sub)
            server.Start()
            Dim sWorkDir As String = Environment.CurrentDirectory
            ' The working folder is switched to a new, empty temp folder so the Assert.Empty below
            ' can show that the check leaves no file there; Finally puts the old folder back even
            ' when the check throws.
            Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
            Dim iResult As Integer
            Try
                TestSupport.AnswerDialogs(Sub() iResult = New My_AutoUpdate_TEST.Teldalor_AutoUpdate().AutoUpdate("127.0.0.1:" & iPort, "Teldalor"), AddressOf TestSupport.CloseDialog)
                ' Nothing is left in the working folder.
                Assert.Empty(IO.Directory.GetFiles(Environment.CurrentDirectory))
            Finally
                Environment.CurrentDirectory = sWorkDir
            End Try
            server.Join()
            served = paths
            Return iResult
        End Using
    End Function

    <Fact>
    Public Sub SameVersionOnTheUpdateServerReturnsOne()
        Dim served As List(Of String) = Nothing
        ' With the product's own version on the server, the result is 1 and the check fetches only
        ' the XML, so one request is served.
        Assert.Equal(1, CheckForUpdate(Application.ProductVersion, 1, served))
        Assert.Equal({"/Teldalor/Teldalor_Update.xml"}, served)
    End Sub

    <Fact>
    Public Sub ANewerVersionFetchesTheUpdaterIntoTheProgramFolder()
        Dim sUpdater As String = IO.Path.Combine(Application.StartupPath, "Teldalor_AutoUpdate_EXE.exe")
        ' Deleting first means the ReadAllText below can only pass if the check wrote the file;
        ' deleting again in Finally leaves the program folder as it was.
        IO.File.Delete(sUpdater)
        Try
            Dim served As List(Of String) = Nothing
            CheckForUpdate("0.0.0.1", 2, served)
            Assert.Equal("/Teldalor/Teldalor_Update.xml", served(0))
            Assert.Equal("updater", IO.File.ReadAllText(sUpdater))
        Finally
            IO.File.Delete(sUpdater)
        End Try
    End Sub
End Class
