''' <summary>
''' Uploads local files over SFTP and keeps one connection open across calls and classes, holding
''' the client and its flag in the shared AppConfig instance until SessionCloser ends it. Failures
''' come back as an NG status plus message in a Hashtable, not as exceptions. FtpPdfUpload sends a
''' file under its own file name and adds a success message.
''' </summary>
Public Class DataLoader

    Dim setting As AppConfig = AppConfig.GetInstance()

    ''' <summary>
    ''' ローカルのファイルをSFTPサーバーへremoteNameでアップロードする
    ''' </summary>
    Public Function SftpUpload(ByVal localPath As String, ByVal remoteName As String) As Hashtable
        Dim result As New Hashtable
        Try
            ' A connection is made only when the shared flag shows none is live. The flag is set
            ' only after Connect succeeds, so a failed connect leaves it False and the next call
            ' tries again. A non-numeric QubePort makes CInt throw, which ends as NG.
            If Not setting.Sftp_isactiv Then
                setting.CInfo = New ConnectionInfo(setting.QubeHost, CInt(setting.QubePort), setting.QubeUserName,
                    New PasswordAuthenticationMethod(setting.QubeUserName, setting.QubePswd))
                setting.sftpClient = New SftpClient(setting.CInfo)
                setting.sftpClient.Connect()
                setting.Sftp_isactiv = True
            End If
            ' The local file is opened only after connecting, so a missing file gives NG with the
            ' open error's message, which names the path, while the session stays open.
            Using fs As New FileStream(localPath, FileMode.Open, FileAccess.Read)
                ' True overwrites a remote file of the same name.
                setting.sftpClient.UploadFile(fs, remoteName, True)
            End Using
            result(setting.Result_Status_Key) = setting.RCD_OK
        Catch ex As Exception
            result(setting.Result_Status_Key) = setting.RCD_NG
            result(setting.Result_Message_Key) = ex.Message
        End Try
        Return result
    End Function

    ''' <summary>
    ''' PDFをそのファイル名でSFTPサーバーへアップロードする
    ''' </summary>
    Public Function FtpPdfUpload(ByVal fileName As String) As Hashtable
        ' For example, a local path ending in \out\a.pdf is stored remotely as a.pdf, relative to
        ' the login directory.
        Dim result As Hashtable = SftpUpload(fileName, Path.GetFileName(fileName))
        ' On NG the message from SftpUpload is kept unchanged.
        If result(setting.Result_Status_Key) = setting.RCD_OK Then
            result(setting.Result_Message_Key) = "Success"
        End If
        Return result
    End Function

End Class
