' Uploads one local file and returns a Hashtable of result fields. The path depends on the shared
' AppConfig's ReadDirType. For the OUT type, the file is sent by FTP, its remote size is read back
' and compared with the local size, and the whole upload is retried on a mismatch. For the IN
' type, only PDF files are handed to DataLoader.FtpPdfUpload. Callers set UpLordFileName,
' UpLordURI, Last_Hantei and File_Syurui before calling Upload, which also records an outcome in
' the config's Upload_result.
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports Renci.SshNet

Imports App.b.g.Forms

Public Class FtpUploader
    Private cUpLordFileName As String
    Private cUpLordURI As String
    ''' <summary>
    ''' When True, every request sends KeepAlive False so the FTP connection closes after it;
    ''' otherwise the connection is kept for the next file.
    ''' </summary>
    Private cLast_Hantei As Boolean
    ''' <summary>
    ''' Only the exact value "ASCII" switches the upload to ASCII transfer; any other value,
    ''' including Nothing, uploads in binary. The size check always uses binary.
    ''' </summary>
    Private cFile_Syurui As String
    Dim setting As AppConfig = AppConfig.GetInstance()
    Dim loader As DataLoader = New DataLoader

    ''' <summary>
    ''' アップロードするローカルのファイル名取得
    ''' </summary>
    Public Property UpLordFileName() As String
        Get
            Return cUpLordFileName
        End Get
        Set(value As String)
            cUpLordFileName = value
        End Set
    End Property

    ''' <summary>
    ''' アップロードするリモートのURI取得
    ''' </summary>
    Public Property UpLordURI() As String
        Get
            Return cUpLordURI
        End Get
        Set(value As String)
            cUpLordURI = value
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
    ''' 指定したファイルをFTPコマンドでアップロードする
    ''' </summary>
    ''' <returns>アップロード結果</returns>
    Public Function Upload() As Object
        ' The table starts as OK with empty fields, so a ReadDirType that matches neither key, or
        ' an IN-type file that is not a PDF, returns OK without sending anything.
        Dim Log As Logger = New Logger
        Dim FtpUpload As Hashtable = New Hashtable
        Dim Js_Result As Boolean
        FtpUpload(setting.Result_Status_Key) = Me.setting.RCD_OK
        FtpUpload(setting.Result_Message_Key) = ""
        FtpUpload("FtpServer") = ""
        FtpUpload("Upload_Path") = ""
        If Me.setting.ReadDirType = setting.c_OUTType_Key Then
            Dim finfo As New FileInfo(Me.cUpLordFileName)
            Dim fileSize As Integer
            fileSize = finfo.Length
            Console.WriteLine(Me.cUpLordFileName)
            Console.WriteLine("Uploadするファイルのサイズ：" & fileSize)
            Dim i As Byte = 0                                                           ' アップロードリトライ回数
            Dim uploadSize As Integer                                                   ' アップロードしたファイルサイズ
            Try
                ' Each pass uploads the whole file again. i reaches 6 on the sixth pass, so a
                ' sixth mismatched size check returns NG. Upload_result becomes Success only when
                ' a pass's sizes match.
                Do Until Js_Result = True
                    i = i + 1
                    Dim fss As New Uri(Me.cUpLordURI)
                    Dim ftpRequest As FtpWebRequest
                    ftpRequest = CType(WebRequest.Create(Me.cUpLordURI), FtpWebRequest)
                    ftpRequest.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
                    ftpRequest.Method = WebRequestMethods.Ftp.UploadFile     ' アップロードモードに設定
                    If Me.Last_Hantei Then
                        ftpRequest.KeepAlive = False                             ' ファイル転送後に閉じる
                        Console.WriteLine("ＦＴＰコネクションは閉じます。")
                    Else
                        ftpRequest.KeepAlive = True
                    End If
                    If Me.File_Syurui = "ASCII" Then
                        ftpRequest.UseBinary = False                             ' タイプ：アスキー（False), バイナリー(True)
                    Else
                        ftpRequest.UseBinary = True
                    End If
                    ftpRequest.UsePassive = True                             ' パッシブモードを使用するかどうかを指定
                    ftpRequest.Timeout = 3600000                             ' 3600000ms(=60分) の間通信がなかった場合タイムアウトする

                    ' アップするファイルのストリームを取得（Usingの終わりで破棄）
                    Using requestStream As Stream = ftpRequest.GetRequestStream(),
                        fileStream As New FileStream(Me.cUpLordFileName, FileMode.Open, FileAccess.Read)

                        ' アップするファイルの内容をFTPサーバに書き込み
                        Dim fileContents() As Byte = New Byte(CInt(fileStream.Length)) {}
                        ' A VB array bound is the top index, so the buffer above gets 1001
                        ' elements for a 1000-byte file and normally carries it in one Read; the
                        ' loop still copies until Read returns 0.
                        Dim readSize As Integer
                        Do
                            readSize = fileStream.Read(fileContents, 0, fileContents.Length)
                            If readSize = 0 Then
                                Exit Do
                            Else
                                Call requestStream.Write(fileContents, 0, readSize)
                            End If
                        Loop
                    End Using

                    ' Closing the request stream in the Using block finishes the transfer, and
                    ' GetResponse then returns the server's final status for it.
                    Dim ftpResponse As FtpWebResponse
                    ftpResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)

                    ' Responseを出力
                    Console.WriteLine("ステータス：{0}　ステータス詳細：{1}", ftpResponse.StatusCode, ftpResponse.StatusDescription)

                    ftpResponse.Close()

                    ' アップしたファイルサイズ取得
                    Dim ftpRequestTo As FtpWebRequest
                    ' A new request is built because an FtpWebRequest carries only one command;
                    ' the reported size is narrowed to Integer before the comparison.
                    ftpRequestTo = CType(WebRequest.Create(fss), FtpWebRequest)
                    ftpRequestTo.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
                    ftpRequestTo.Method = WebRequestMethods.Ftp.GetFileSize     ' ファイルサイズ取得モードに設定
                    If Me.Last_Hantei Then
                        ftpRequestTo.KeepAlive = False                             ' ファイル転送後に閉じる
                        Console.WriteLine("ＦＴＰコネクションは閉じます。")
                    Else
                        ftpRequestTo.KeepAlive = True
                    End If
                    ' タイプ：アスキー（False), バイナリー(True)
                    ftpRequestTo.UseBinary = True
                    ' パッシブモードを使用するかどうかを指定
                    ftpRequestTo.UsePassive = True
                    Dim ftpResponseTo As FtpWebResponse = CType(ftpRequestTo.GetResponse(), FtpWebResponse)
                    uploadSize = CType(ftpResponseTo.ContentLength, Integer)
                    ftpResponseTo.Close()

                    ' Example: a 1000-byte local file reported back as 1000 ends the loop; 998
                    ' starts another full upload.
                    If fileSize = uploadSize Then
                        Js_Result = True
                    End If
                    If i > 5 AndAlso Not Js_Result Then
                        FtpUpload(setting.Result_Status_Key) = Me.setting.RCD_NG
                        FtpUpload(setting.Result_Message_Key) = ""
                        FtpUpload("FtpServer") = ""
                        FtpUpload("Upload_Path") = ""
                        Return FtpUpload
                    End If
                Loop
                Me.setting.Upload_result = "Success"
            Catch ex As Exception
                ' Any exception, such as a WebException from the server or an IO error opening the
                ' local file, is logged with the class and method name, shown in a message box and
                ' turned into NG; Upload_result is left unchanged.
                Log.WriteLog(Me.GetType().ToString() & System.Reflection.MethodBase.GetCurrentMethod().Name & ex.ToString)
                System.Windows.Forms.MessageBox.Show("ＦＴＰのファイル送信中にエラーが発生しました。")
                FtpUpload(setting.Result_Status_Key) = Me.setting.RCD_NG
            End Try
        ElseIf Me.setting.ReadDirType = setting.c_INType_Key Then
            ' Only these two spellings match, so ".Pdf" falls through to the OK default.
            If Path.GetExtension(Me.cUpLordFileName) = ".PDF" Or Path.GetExtension(Me.cUpLordFileName) = ".pdf" Then
                FtpUpload = loader.FtpPdfUpload(Me.cUpLordFileName)
                ' Upload_result takes the message text from the table that FtpPdfUpload returns,
                ' not its status.
                Me.setting.Upload_result = CStr(FtpUpload(setting.Result_Message_Key))
                Return FtpUpload
            End If
        End If
        Return FtpUpload
    End Function


End Class
