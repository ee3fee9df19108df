''' <summary>
''' Disconnects the shared SFTP client and clears its flag, so DataLoader's next upload connects
''' again.
''' </summary>
Public Class SessionCloser

    Dim setting As AppConfig = AppConfig.GetInstance()

    ''' <summary>
    ''' DataLoaderが開いたSFTPセッションを閉じる
    ''' </summary>
    Public Sub CloseSession()
        If setting.Sftp_isactiv Then
            setting.sftpClient.Disconnect()
            setting.Sftp_isactiv = False
        End If
    End Sub

End Class
