Imports Teldalor
Namespace Global.My_AutoUpdate_TEST
Class Teldalor_AutoUpdate
    Public COMMAND As String = ""

    Private sProductName As String = ""
    Private sfile As String = "Teldalor_Update.xml"
    Private sRemoteUri As String = ""
    Private myWebClient As System.Net.WebClient
    Private ListOfArgs As List(Of String)


    Private doc_Update As New System.Xml.XmlDocument
    Private HT As New System.Collections.Hashtable
    ''' <summary>
    ''' Return codes are -2 when the update XML can't be downloaded or parsed, 0 when its root
    ''' element has no children, 1 when the server Version text equals Application.ProductVersion, 2
    ''' after the updater process starts, -1 when starting it throws, and -3 when the updater
    ''' download fails.
    ''' </summary>
    Public Function AutoUpdate(ByVal sRemotePath As String, ByVal sProductName As String) As Integer
        myWebClient = New System.Net.WebClient
        sRemotePath = sRemotePath.ToLower()
        sRemotePath = sRemotePath.Replace("http://", "")
        sRemoteUri = "http://" + sRemotePath + "/" + sProductName + "/"

        Try
            ' HT is cleared because the instance may be reused across calls. HT.Add throws on a
            ' repeated child element name, and that lands in the Catch and returns -2.
            HT.Clear()
            'Teldalor_Update 
            myWebClient.DownloadFile(sRemoteUri + sfile, Application.StartupPath + "/" + sfile)

            ' With no resolver, external DTDs and entities referenced by the downloaded XML are
            ' not fetched during Load.
            doc_Update.XmlResolver = Nothing
            doc_Update.Load(Application.StartupPath + "/" + sfile)
            Dim TempList As System.Xml.XmlNodeList = doc_Update.DocumentElement.ChildNodes
            Dim temp As System.Xml.XmlNode
            For Each temp In TempList
                HT.Add(temp.Name, temp.InnerText)
            Next

        Catch
            MessageBox.Show("下載更新檔(Teldalor_Update.xml) 錯誤!!")
            Return -2
        End Try
        If (HT.Count = 0) Then
            Return 0
        Else
            Dim sVersionServer As String = HT("Version").ToString()
            Dim sVersionMy As String = Application.ProductVersion
            If sVersionServer = sVersionMy Then
                Return 1
            Else

                ' LoadAutoUpdate_EXE reads myWebClient and sRemoteUri, so it must run only after
                ' they were set at the top of this method.
                If LoadAutoUpdate_EXE() = True Then
                    ' Start the process
                    Try
                        Dim sAutoUpdateLocation As String = Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe"

                        Dim mStartupProcess As System.Diagnostics.Process

                        mStartupProcess = System.Diagnostics.Process.Start(sAutoUpdateLocation)
                        mStartupProcess.PriorityBoostEnabled = True

                        Return 2
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)

                        Return -1
                    End Try
                Else

                    Return -3
                End If

            End If
        End If

    End Function
    ''' <summary>
    ''' Replaces the local updater executable. An existing copy is first renamed to a backup
    ''' suffixed with the current time parts (not zero-padded), the new copy is downloaded, and the
    ''' backup is deleted only after success. Returns False after showing a message on any failure.
    ''' </summary>
    Private Function LoadAutoUpdate_EXE() As Boolean

        If System.IO.File.Exists(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe") = True Then
            Dim sBackup As String = ""
            sBackup = Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe_"
            sBackup += System.DateTime.Now.Year.ToString() + System.DateTime.Now.Month.ToString() + System.DateTime.Now.Day.ToString()
            sBackup += System.DateTime.Now.Hour.ToString() + System.DateTime.Now.Minute.ToString() + System.DateTime.Now.Second.ToString()

            Try
                ' The old file is moved out first so the download target path is free.
                System.IO.File.Move(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe", sBackup)
                myWebClient.DownloadFile(sRemoteUri + "\Teldalor_AutoUpdate_EXE.exe", Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")

            Catch
                ' The backup goes back only where the old updater was moved away.
                If Not System.IO.File.Exists(Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe") Then System.IO.File.Move(sBackup, Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")
                MessageBox.Show("AutoUpdate 程式下載失敗")


                Return False
            End Try
            ' This is reached only when both the move and the download succeeded, so the backup is
            ' no longer needed.
            System.IO.File.Delete(sBackup)
        Else
            Try
                ' With no existing copy there is nothing to back up, and a failed download simply
                ' returns False.
                myWebClient.DownloadFile(sRemoteUri + "\Teldalor_AutoUpdate_EXE.exe", Application.StartupPath + "\Teldalor_AutoUpdate_EXE.exe")

            Catch
                MessageBox.Show("AutoUpdate 程式下載失敗")

                Return False
            End Try
        End If

        Return True
    End Function

#Region "Useless Function"
    Private Function ConvertStringToList(ByVal temp() As String, ByVal TempList As List(Of String)) As List(Of String)
        Dim i As Integer = 0
        i = 0
        While i < temp.Length
            TempList.Add(temp(i))
            i += 1
        End While
        Return TempList
    End Function
#End Region
End Class
End Namespace
