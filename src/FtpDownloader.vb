' Downloads one remote file over FTP into a local path and then deletes it from the server.
' Callers set DownloadFileUri, DownloadFilePath and Last_Hantei before calling DownloadFile.
' DownloadFile first reads the remote size twice per round until two readings match, so a file
' that is still growing is not fetched early. It then streams the file to disk and sends a delete.
' Every request takes its credentials from Form1's shared members.
Imports System
Imports System.IO
Imports System.Net
Imports Renci.SshNet

Imports App.b.g.Forms

''' <summary>
''' Each DownloadFile call builds fresh FtpWebRequest objects, so one instance can be reused by
''' changing the properties between calls.
''' </summary>
Public Class FtpDownloader
    Public cDownloadFileUri As String
    Public cDownloadFilePath As String
    ''' <summary>
    ''' When True, every request sets KeepAlive False so the FTP connection closes after that
    ''' request; otherwise it stays open for reuse by the next request to the same server.
    ''' </summary>
    Private cLast_Hantei As Boolean
    Private cFile_Syurui As String

    ''' <summary>
    ''' Win32 Sleep blocks the calling thread, so the waits in DownloadFile hold up whichever thread
    ''' runs it, including a UI thread.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' ダウンロードするファイルのURIを設定する
    ''' </summary>
    Public Property DownloadFileUri() As String
        Get
            Return cDownloadFileUri
        End Get
        Set(value As String)
            cDownloadFileUri = value
        End Set
    End Property

    ''' <summary>
    ''' ダウンロードするファイルの格納先を設定する
    ''' </summary>
    Public Property DownloadFilePath() As String
        Get
            Return cDownloadFilePath
        End Get
        Set(value As String)
            cDownloadFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' 一覧最後の１件かの判定を取得
    ''' </summary>
    Public Property Last_Hantei() As Boolean
        Get
            Return cLast_Hantei
        End Get
        Set(value As Boolean)
            cLast_Hantei = value
        End Set
    End Property
    ''' <summary>
    ''' 一覧の種類のバイナリかアスキーかをセットする
    ''' </summary>
    Public Property File_Syurui() As String
        Get
            Return cFile_Syurui
        End Get
        Set(value As String)
            cFile_Syurui = value
        End Set
    End Property


    ''' <summary>
    ''' 指定したファイルをFTPコマンドでダウンロードする
    ''' </summary>
    Public Sub DownloadFile()

        Dim fileSize As Integer                                                     ' ダウンロード時のファイルサイズを格納
        Dim downloadSize As Integer                                                 ' ダウンロードしたファイルサイズを格納
        Dim SaizuHantei As Boolean = False  ' ダウンロード後のサイズにきたか
        Dim retryCount As Byte = 0                                                  ' ダウンロードリトライ回数

        ' A round ends the loop when its two readings match, or when retryCount has passed 10
        ' after the comparison, so at most 11 rounds run and the download goes ahead even if the
        ' size never settles. Exceptions here are not caught and reach the caller before anything
        ' is written.
        Do Until SaizuHantei = True
            retryCount = retryCount + 1
            ' dowanroadするファイルのファイルサイズを取得
            Dim ftpRequestTo As FtpWebRequest
            ftpRequestTo = CType(WebRequest.Create(New Uri(Me.cDownloadFileUri)), FtpWebRequest)
            ftpRequestTo.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
            ftpRequestTo.Method = WebRequestMethods.Ftp.GetFileSize            ' GetFileSizeコマンドを送信
            If Me.Last_Hantei Then
                ftpRequestTo.KeepAlive = False                             ' ファイル転送後に閉じる
                Console.WriteLine("ＦＴＰコネクションは閉じます。")
            Else
                ftpRequestTo.KeepAlive = True
            End If
            ftpRequestTo.UseBinary = True                                   ' タイプ：アスキー（False), バイナリー(True)
            ftpRequestTo.UsePassive = True                                  ' パッシブモードを使用するかどうかを指定
            Dim ftpResponseTo As FtpWebResponse = CType(ftpRequestTo.GetResponse(), FtpWebResponse)
            ' ContentLength carries the size the server reports; it is narrowed to Integer, so a
            ' size above Integer.MaxValue makes CType throw OverflowException.
            fileSize = CType(ftpResponseTo.ContentLength, Integer)
            ftpResponseTo.Close()
            Console.WriteLine("dowanroadするファイルのサイズ：" & fileSize)

            Sleep(100)
            ' サイズファイルが完成するまで待ち
            If retryCount > 1 Then
                Sleep(2000)
            End If

            '*************************************************************
            ' 再度dowanroadするファイルのファイルサイズを取得し、前回取得したサイズと比べる
            '*************************************************************

            ' dowanroadするファイルのファイルサイズを取得
            Dim ftpRequest As FtpWebRequest
            ftpRequest = CType(WebRequest.Create(New Uri(Me.cDownloadFileUri)), FtpWebRequest)
            ftpRequest.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
            ftpRequest.Method = WebRequestMethods.Ftp.GetFileSize            ' GetFileSizeコマンドを送信
            If Me.Last_Hantei Then
                ftpRequest.KeepAlive = False                             ' ファイル転送後に閉じる
                Console.WriteLine("ＦＴＰコネクションは閉じます。")
            Else
                ftpRequest.KeepAlive = True
            End If
            ftpRequest.UseBinary = True                                   ' タイプ：アスキー（False), バイナリー(True)
            ftpRequest.UsePassive = True                                  ' パッシブモードを使用するかどうかを指定
            Dim ftpResponse As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
            downloadSize = CType(ftpResponse.ContentLength, Integer)
            ftpResponse.Close()
            Console.WriteLine("dowanroadするファイルのサイズ：" & downloadSize)

            Sleep(100)
            'サイズが変わっていなければループを抜ける

            If fileSize = downloadSize Then
                SaizuHantei = True
            End If

            If retryCount > 10 Then
                Exit Do
            End If

        Loop

        ' Rethrowing skips the delete below, and DownloadFilePath may keep a partial file, because
        ' FileMode.Create made it before the copy began.
        Try
            ' downloadするファイルを取得します。

            Dim ftpRequest_x As FtpWebRequest
            ftpRequest_x = CType(WebRequest.Create(New Uri(Me.cDownloadFileUri)), FtpWebRequest)
            ftpRequest_x.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
            ftpRequest_x.Method = WebRequestMethods.Ftp.DownloadFile
            If Me.Last_Hantei Then
                ftpRequest_x.KeepAlive = False                             ' ファイル転送後に閉じる
                Console.WriteLine("ＦＴＰコネクションは閉じます。")
            Else
                ftpRequest_x.KeepAlive = True                             ' ファイル転送後接続する
            End If
            ftpRequest_x.UseBinary = True
            ftpRequest_x.UsePassive = True
            ftpRequest_x.Timeout = 3600000   ' 3600000ms(=60分) の間通信がなかった場合タイムアウトする

            ' Leaving the Using block disposes the file stream, the response stream and the
            ' response, so the local file is complete and closed before the delete runs.
            Using ftpResponse As FtpWebResponse = CType(ftpRequest_x.GetResponse(), FtpWebResponse),
                resStream As Stream = ftpResponse.GetResponseStream(),
                fileStream As New FileStream(Me.cDownloadFilePath, FileMode.Create, FileAccess.Write)
                Dim fileContents() As Byte = New Byte(CInt(fileStream.Length)) {}
                Dim readSize As Integer
                ' Read returns 0 only at the end of the response stream, so the loop copies
                ' whatever each Read delivers until the transfer ends.
                Do
                    readSize = resStream.Read(fileContents, 0, fileContents.Length)
                    If readSize = 0 Then
                        Exit Do
                    Else
                        fileStream.Write(fileContents, 0, readSize)
                    End If
                Loop
            End Using

        Catch ex As Exception
            ' 取得できなかったファイルはサーバーから消さない
            Throw
        End Try

        '------------------------------------
        ' ファイルの最後で行うこと
        Dim ftpRequestDel As FtpWebRequest
        ' The delete runs only after the copy finished without an exception; the server's reply is
        ' written to the console, and an FTP error surfaces as a WebException from GetResponse.
        ftpRequestDel = CType(WebRequest.Create(New Uri(Me.cDownloadFileUri)), FtpWebRequest)
        ftpRequestDel.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
        ftpRequestDel.Method = WebRequestMethods.Ftp.DeleteFile
        If Me.Last_Hantei Then
            ftpRequestDel.KeepAlive = False                             ' ファイル転送後に閉じる
            Console.WriteLine("ＦＴＰコネクションは閉じます。")
        Else
            ftpRequestDel.KeepAlive = True                             ' ファイル転送後接続する
        End If
        ftpRequestDel.Timeout = 3600000   ' 3600000ms(=60分) の間通信がなかった場合タイムアウトする

        Dim ftpResponseDel As FtpWebResponse = CType(ftpRequestDel.GetResponse(), FtpWebResponse)
        Console.WriteLine("ステータス：{0}　ステータス詳細：{1}", ftpResponseDel.StatusCode, ftpResponseDel.StatusDescription)
        ftpResponseDel.Close()

    End Sub
End Class
