''' <summary>
''' Runs transfers against FTP and SFTP servers whose home folders are also local paths, so results
''' are checked directly under /home/&lt;user&gt;. Covers FtpUploader in both modes and on failure,
''' the Logger's daily file, the SFTP route that sends only PDFs, FtpDownloader deleting the remote
''' file after saving, DataLoader's session reuse and reconnect with SessionCloser, and
''' DatabaseHelper's failure path. SFTP tests close the shared session in Finally, so the next test
''' starts with no session open.
''' </summary>
Public Class TransferTests
    Private ReadOnly setting As AppConfig = AppConfig.GetInstance()
    ''' <summary>
    ''' Mixes CRLF, a bare LF, non-ASCII text and a NUL, so any rewriting of line ends or bytes in
    ''' transfer fails the byte comparison.
    ''' </summary>
    Private Shared ReadOnly Content As Byte() = Encoding.UTF8.GetBytes("行1" & vbCrLf & "line 2" & vbLf & "é" & ChrW(0))

    Private Shared Function LocalFile(name As String) As String
        ' Each call writes the file again under the temp folder's App.Tests.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "App.Tests")
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllBytes(file, Content)
        Return file
    End Function

    Private Shared Function OnFtpServer(name As String) As String
        ' FTP paths use Server_userID and SFTP paths use QubeUserName, so each follows its own
        ' login.
        Return "/home/" & Ui.Settings.Server_userID & "/" & name
    End Function

    Private Shared Function OnSftpServer(name As String) As String
        Return "/home/" & Ui.Settings.QubeUserName & "/" & name
    End Function

    Private Function TodaysLog() As String
        ' The log path plus an underscore, the day as eight digits (year, month, day) and .txt.
        Return setting.Log_OutputDir_Path & "_" & Format(Now, "yyyyMMdd") & ".txt"
    End Function

    Private Function Upload(file As String, uri As String, type As String, syurui As String) As Hashtable
        ' ReadDirType picks the route: c_OUTType_Key goes over FTP and c_INType_Key over SFTP.
        ' Upload_result is cleared so an earlier "Success" can't pass the check.
        setting.ReadDirType = type
        setting.Upload_result = Nothing
        Return DirectCast(New FtpUploader With {.UpLordFileName = file, .UpLordURI = uri, .File_Syurui = syurui, .Last_Hantei = True}.Upload(), Hashtable)
    End Function

    <Fact>
    Public Sub FtpUploadKeepsTheBytesInBinaryAndAscii()
        For Each syurui In {"BINARY", "ASCII"}
            Dim name As String = "up-" & syurui & ".dat"
            ' Deleting first makes the byte comparison see only this run's upload.
            IO.File.Delete(OnFtpServer(name))
            Dim result As Hashtable = Upload(LocalFile(name), Ui.Settings.Server_Adress & "/" & name, setting.c_OUTType_Key, syurui)
            Assert.Equal(setting.RCD_OK, result(setting.Result_Status_Key))
            Assert.Equal("Success", setting.Upload_result)
            Assert.Equal(Content, IO.File.ReadAllBytes(OnFtpServer(name)))
        Next
    End Sub

    <Fact>
    Public Sub FtpUploadFailureIsLoggedShownAndAnsweredNg()
        Dim log As String = TodaysLog()
        ' Counts the existing lines so that only lines added by this upload are searched.
        Dim logged As Integer = If(IO.File.Exists(log), IO.File.ReadAllLines(log, Encoding.Default).Length, 0)
        Dim result As Hashtable = Nothing
        Dim ui As Ui = Ui.Run(Nothing,
            Sub() result = Upload(LocalFile("lost.dat"), Ui.Settings.Server_Adress & "/no-such-folder/lost.dat", setting.c_OUTType_Key, "BINARY"))
        ' One failure gives exactly one message box, NG, an untouched Upload_result and one log
        ' line naming the method and WebException.
        Assert.Equal({"ＦＴＰのファイル送信中にエラーが発生しました。"}, ui.Messages)
        Assert.Equal(setting.RCD_NG, result(setting.Result_Status_Key))
        Assert.Null(setting.Upload_result)
        Dim line As String = Assert.Single(IO.File.ReadAllLines(log, Encoding.Default).Skip(logged).Where(Function(l) l.Contains("App.FtpUploaderUpload")))
        Assert.Contains("WebException", line)
    End Sub

    <Fact>
    Public Sub LoggerAppendsTimedLinesToTheDaysFile()
        Dim log As String = TodaysLog()
        Dim logger As New Logger
        logger.WriteLog("first")
        logger.WriteLog("second")
        ' The last two lines of the day's file must each be a timestamp followed by the text, in
        ' the order written.
        Dim last As String() = IO.File.ReadAllLines(log, Encoding.Default).Reverse().Take(2).Reverse().ToArray()
        Assert.Matches("^\d{4}/\d{2}/\d{2} \d{2}:\d{2}:\d{2} first$", last(0))
        Assert.Matches("^\d{4}/\d{2}/\d{2} \d{2}:\d{2}:\d{2} second$", last(1))
    End Sub

    <Fact>
    Public Sub SftpUploadTakesPdfsOnly()
        Try
            IO.File.Delete(OnSftpServer("report.pdf"))
            ' On the SFTP route the URI and mode go unused, and the .pdf lands in the SFTP home
            ' under its own name.
            Dim result As Hashtable = Upload(LocalFile("report.pdf"), Nothing, setting.c_INType_Key, Nothing)
            Assert.Equal(setting.RCD_OK, result(setting.Result_Status_Key))
            Assert.Equal("Success", setting.Upload_result)
            Assert.Equal(Content, IO.File.ReadAllBytes(OnSftpServer("report.pdf")))

            ' A non-PDF file is never sent; only its absence on the server is checked.
            Upload(LocalFile("report.txt"), Nothing, setting.c_INType_Key, Nothing)
            Assert.False(IO.File.Exists(OnSftpServer("report.txt")))
        Finally
            Call New SessionCloser().CloseSession()
        End Try
    End Sub

    <Fact>
    Public Sub FtpDownloadDeletesTheFileOnTheServerOnlyOnceSaved()
        Dim name As String = "down.dat"
        IO.File.WriteAllBytes(OnFtpServer(name), Content)
        Dim downloader As New FtpDownloader With {.DownloadFileUri = Ui.Settings.Server_Adress & "/" & name, .Last_Hantei = True}
        downloader.DownloadFilePath = Path.Combine(Path.GetTempPath(), "App.Tests", "no-such-folder", name)
        ' Saving into a missing folder throws, and the server copy must still exist, so deletion
        ' comes only after a successful save.
        Assert.ThrowsAny(Of IOException)(Sub() downloader.DownloadFile())
        Assert.Equal(Content, IO.File.ReadAllBytes(OnFtpServer(name)))

        Dim local As String = Path.Combine(Path.GetTempPath(), "App.Tests", name)
        IO.File.Delete(local)
        downloader.DownloadFilePath = local
        ' This time the save succeeds, so the local copy matches and the remote file is gone.
        downloader.DownloadFile()
        Assert.Equal(Content, IO.File.ReadAllBytes(local))
        Assert.False(IO.File.Exists(OnFtpServer(name)))
    End Sub

    <Fact>
    Public Sub SftpUploadSendsTheFileOrAnswersNgWithTheMessage()
        ' read under the keys that RegistrationForm reads
        Dim loader As New DataLoader
        Try
            IO.File.Delete(OnSftpServer("sftp.RCD"))
            Dim result As Hashtable = loader.SftpUpload(LocalFile("sftp.dat"), "sftp.RCD")
            Assert.Equal(setting.RCD_OK, result(setting.Result_Status_Key))
            Assert.Equal(Content, IO.File.ReadAllBytes(OnSftpServer("sftp.RCD")))

            ' A missing local file gives NG with a message naming the path, and nothing is created
            ' remotely.
            result = loader.SftpUpload(Path.Combine(Path.GetTempPath(), "App.Tests", "no-such-file"), "missing.RCD")
            Assert.Equal(setting.RCD_NG, result(setting.Result_Status_Key))
            Assert.Contains("no-such-file", CStr(result(setting.Result_Message_Key)))
            Assert.False(IO.File.Exists(OnSftpServer("missing.RCD")))
        Finally
            Call New SessionCloser().CloseSession()
        End Try
    End Sub

    <Fact>
    Public Sub SessionCloserEndsTheSessionAndTheNextUploadConnectsAgain()
        Dim loader As New DataLoader
        Try
            loader.SftpUpload(LocalFile("one.dat"), "one.RCD")
            Dim first As Renci.SshNet.SftpClient = setting.sftpClient
            loader.SftpUpload(LocalFile("one.dat"), "one.RCD")
            ' While the session flag is set, the second upload reuses the same client object.
            Assert.Same(first, setting.sftpClient)
            Call New SessionCloser().CloseSession()
            Assert.False(setting.Sftp_isactiv)
            ' CloseSession disconnected that very client, not just the flag.
            Assert.False(first.IsConnected)

            IO.File.Delete(OnSftpServer("two.RCD"))
            ' The next upload builds a new connection and sets the flag again.
            Assert.Equal(setting.RCD_OK, loader.SftpUpload(LocalFile("two.dat"), "two.RCD")(setting.Result_Status_Key))
            Assert.True(setting.Sftp_isactiv)
            Assert.True(IO.File.Exists(OnSftpServer("two.RCD")))
        Finally
            Call New SessionCloser().CloseSession()
        End Try
    End Sub

    <Fact>
    Public Sub DatabaseHelperStopsAtTheHiddenConnectionString()
        Dim helper As New DatabaseHelper
        ' ExecuteCommand throws an ArgumentException, while QueryTable returns an empty table
        ' instead of throwing.
        Assert.ThrowsAny(Of ArgumentException)(Function() helper.ExecuteCommand("x"))
        Dim table As DataTable = helper.QueryTable("x")
        Assert.Equal(0, table.Rows.Count)
    End Sub

End Class
