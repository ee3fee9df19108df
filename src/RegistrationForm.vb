' Registers the user when OK is clicked. It copies the fields on Form1 into My.Settings and into
' Form1's own fields, checks that the required fields are filled, and builds one hyphen-joined
' record that also holds the BIOS serial number. That record is encrypted with CryptoHelper and
' written to a .RCD file in the configured data folder. The file is then uploaded over FTP, or
' through DataLoader.SftpUpload when SpecialUser holds the flagged value. Only after the upload
' path finishes without a failure exit does it set TOUROKUZUMI, save the settings and close the
' session.
#Region "Imports ステートメント"

Imports System
Imports System.Drawing
Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Text


#End Region

Public Class RegistrationForm

    Dim crypto As CryptoHelper = New CryptoHelper
    Dim loader As DataLoader = New DataLoader
    ''' <summary>
    ''' Comes from AppConfig.GetInstance when the form is created. It supplies the save-folder path
    ''' and the status and message keys read from the SFTP result.
    ''' </summary>
    Dim setting As AppConfig = AppConfig.GetInstance
    Dim closer As SessionCloser = New SessionCloser

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Reads the BIOS serial number through WMI. The serial becomes one field of the encrypted
        ' record.
        Dim BIOS As ManagementObject = New ManagementObject("Win32_BIOS.Name=""BIOS""")
        Dim serialNumber As String = CStr(BIOS.Properties("SerialNumber").Value)
        BIOS.Dispose()
        ' Form1.pass is the key later handed to crypto.Encrypt, so it must be set before the
        ' record is built.
        Form1.pass = "YOUR_ENCRYPTION_KEY"
        My.Settings.USER_Name = Form1.TextBox1.Text
        My.Settings.USER_yuubin_No = Form1.TextBox2.Text
        My.Settings.USER_Adress = Form1.TextBox3.Text
        ' Commas are stripped from phone and fax before saving, e.g. "03,1234" is stored as
        ' "031234".
        My.Settings.USER_Tel_No = Replace(Form1.TextBox4.Text, ",", "")
        My.Settings.Mail_address = Replace(Form1.TextBox5.Text, "-", "")
        My.Settings.USER_FAX_No = Replace(Form1.TextBox9.Text, ",", "")
        My.Settings.USER_Password = Replace(Form1.TextBox6.Text, "－", "")
        My.Settings.Seikyuuhouhou = Form1.Seikyuuhouhou
        My.Settings.Save()
        Form1.USER_Name = Form1.TextBox1.Text
        Form1.USER_Tel_No = Replace(Form1.TextBox4.Text, ",", "")
        Form1.MailAdress = Form1.TextBox5.Text


        ' A VB String compared with = treats Nothing and "" as equal, so an empty text box also
        ' fails this check. The settings have already been saved before these checks run.
        If Not My.Settings.USER_Name = Nothing Then

        Else
            MessageBox.Show("ユーザー名が未記入です")
            Exit Sub
        End If


        If Not My.Settings.USER_Tel_No = Nothing Then

        Else
            MessageBox.Show("電話番号が未記入です")
            Exit Sub
        End If



        If Not My.Settings.USER_Adress = Nothing Then

        Else
            MessageBox.Show("住所が未記入です")
            Exit Sub
        End If
        If Not My.Settings.USER_Password = Nothing Then

        Else
            MessageBox.Show("パスワードが未記入です")
            Exit Sub
        End If


        ' Email is required only when the payment method is "クレジット".
        If Form1.Seikyuuhouhou = "クレジット" And Form1.TextBox5.Text = Nothing Then
            MessageBox.Show("メールアドレスが未記入です")
            Exit Sub
        End If





        Dim mailAddress As String = Form1.TextBox5.Text
        Dim userName As String = Form1.TextBox1.Text
        Dim postalCode As String = Form1.TextBox2.Text
        Dim address As String = Form1.TextBox3.Text
        Dim telNo As String = Replace(Form1.TextBox4.Text, ",", "")
        Dim faxNo As String = Replace(Form1.TextBox9.Text, ",", "")
        Dim password As String = Replace(Form1.TextBox6.Text, ",", "")
        ' Only a checked box writes SpecialUser. When the box is unchecked, any earlier saved
        ' value stays and still picks the branch below.
        If Form1.CheckBox_QUAVITO.Checked = True Then
            My.Settings.SpecialUser = "QUAVITO_Aoありca"

        End If

        Dim textDATA As String = mailAddress & "-" & userName & "-" & postalCode & "-" & address & "-" & telNo & "-" & faxNo & ".RCD" & Date.Now & "-" _
            & password & "-" & serialNumber & "-" & Form1.Seikyuuhouhou & ""

        ' The whole record is replaced by its encrypted form, so only ciphertext reaches the file.
        textDATA = crypto.Encrypt(textDATA, Form1.pass)


        ' The UTF-8 encoder writes a byte-order mark and throws on invalid characters instead of
        ' replacing them.
        Dim enc As System.Text.Encoding = New System.Text.UTF8Encoding(True, True)

        Dim sw As StreamWriter
        ' The local file is always named ".RCD" and is overwritten each time (append is False).
        ' Both upload branches read this same path.
        sw = New StreamWriter(setting.Data_Save_Folder_Path & "\.RCD", False, enc)
        sw.Write(textDATA)
        sw.Close()

        ' An empty SpecialUser selects the FTP path.
        If My.Settings.SpecialUser = Nothing Then

            'サーバーへこのＩＤのフォルダがあるか確認する　なければ作る
            Try
                ' Asks the server to create a folder named after the phone number plus ".FLD". Any
                ' failure, such as the folder already existing, is ignored.
                Dim NEXFOLDER_FTP_Request As FtpWebRequest = DirectCast(WebRequest.Create(New Uri(Form1.Server_Adress & "/" & telNo & ".FLD")), FtpWebRequest)
                NEXFOLDER_FTP_Request.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
                NEXFOLDER_FTP_Request.Method = WebRequestMethods.Ftp.MakeDirectory
                NEXFOLDER_FTP_Request.KeepAlive = True
                NEXFOLDER_FTP_Request.UseBinary = False
                NEXFOLDER_FTP_Request.UsePassive = True
                Dim NEXFOLDER_FTP_response As FtpWebResponse = DirectCast(NEXFOLDER_FTP_Request.GetResponse(), FtpWebResponse)
                Console.WriteLine("{0}: {1}", NEXFOLDER_FTP_response.StatusCode, NEXFOLDER_FTP_response.StatusDescription)
                NEXFOLDER_FTP_response.Close()
            Catch ex As System.Exception
            End Try

            Try
                ' Sends the same MakeDirectory request again, and again ignores any exception.
                Dim NEXFOLDER_FTP_Request As FtpWebRequest = DirectCast(WebRequest.Create(New Uri(Form1.Server_Adress & "/" & telNo & ".FLD")), FtpWebRequest)
                NEXFOLDER_FTP_Request.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)
                NEXFOLDER_FTP_Request.Method = WebRequestMethods.Ftp.MakeDirectory
                NEXFOLDER_FTP_Request.KeepAlive = True
                NEXFOLDER_FTP_Request.UseBinary = False
                NEXFOLDER_FTP_Request.UsePassive = True
                Dim NEXFOLDER_FTP_response As FtpWebResponse = DirectCast(NEXFOLDER_FTP_Request.GetResponse(), FtpWebResponse)
                Console.WriteLine("{0}: {1}", NEXFOLDER_FTP_response.StatusCode, NEXFOLDER_FTP_response.StatusDescription)
                NEXFOLDER_FTP_response.Close()
            Catch ex As System.Exception
            End Try



            Try
                ' The remote name is "RCD_", the email address, "_", and a 14-digit yyyyMMddHHmmss
                ' timestamp, then ".RCD". It is uploaded to the server root, not into the .FLD
                ' folder.
                Dim remoteFileName As String = "RCD" & "_" & mailAddress & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".RCD"

                Dim rcdPath As String = setting.Data_Save_Folder_Path & "\.RCD"

                Dim CONNECT_FTP_Request As FtpWebRequest

                CONNECT_FTP_Request = DirectCast(WebRequest.Create(New Uri(Form1.Server_Adress & "/" & remoteFileName)), FtpWebRequest)

                'ユーザー名、パスワードを指定
                CONNECT_FTP_Request.Credentials = New NetworkCredential(Form1.Server_userID, Form1.Server_UserPassword)

                'ファイルアップロード時のメソッド(必須)
                CONNECT_FTP_Request.Method = WebRequestMethods.Ftp.UploadFile

                'リクエスト終了後、接続を閉じる
                CONNECT_FTP_Request.KeepAlive = False

                'データ転送ファイルタイプを指定
                'データ転送時のバイナリモードの指定
                '(True:バイナリモード/False:ASCIIモード)
                CONNECT_FTP_Request.UseBinary = False

                'パッシブモードを使用する
                CONNECT_FTP_Request.UsePassive = True

                'コントロール接続側の準備
                Dim CONNECT_Request_IO As System.IO.Stream = CONNECT_FTP_Request.GetRequestStream()

                'ローカルファイルをstreamで読み込む
                Dim rcdStream As System.IO.FileStream
                rcdStream = New System.IO.FileStream(rcdPath, IO.FileMode.Open, IO.FileAccess.Read)


                ' Copies the file in 1024-byte chunks until Read returns 0 at end of file.
                Dim buffer As Byte() = New Byte(1023) {}

                Dim ReadSIZE As Integer

                'データの取得
                While True
                    ReadSIZE = rcdStream.Read(buffer, 0, buffer.Length)
                    If ReadSIZE = 0 Then
                        Exit While
                    End If

                    'アップロードするデータを書き込む
                    CONNECT_Request_IO.Write(buffer, 0, ReadSIZE)
                End While

                rcdStream.Close()
                ' The request stream must be closed before GetResponse so the upload completes and
                ' the server reply can be read.
                CONNECT_Request_IO.Close()

                Dim CONNECT_FTP_Response = DirectCast(CONNECT_FTP_Request.GetResponse(), FtpWebResponse)
                Console.WriteLine("{0}: {1}", CONNECT_FTP_Response.StatusCode, CONNECT_FTP_Response.StatusDescription)
                CONNECT_FTP_Response.Close()
            Catch ex As System.Exception
                ' Any upload failure stops here, before TOUROKUZUMI is set, so a later OK retries
                ' the whole registration.
                MessageBox.Show(Form1.Ellor_Message_Tuusinn & "エラー")
                Exit Sub
            End Try


        ElseIf My.Settings.SpecialUser = "QUAVITO_Aoありca" Then

            ' If SftpUpload throws, the exception is swallowed and this stays an empty Hashtable
            ' when the status check below runs.
            Dim sftpResult As Hashtable = New Hashtable

            Try
                Dim remoteFileName As String = "RCD" & "_" & mailAddress & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".RCD"

                Dim rcdPath As String = setting.Data_Save_Folder_Path & "\.RCD"

                sftpResult = loader.SftpUpload(rcdPath, remoteFileName)
            Catch ex As System.Exception

            End Try

            ' A status equal to RCD_NG shows the message returned with the result and stops the
            ' registration.
            If sftpResult(setting.Result_Status_Key) = setting.RCD_NG Then
                MessageBox.Show(sftpResult(setting.Result_Message_Key))
                Exit Sub
            End If
        End If

        ' This is also reached directly when SpecialUser holds any other value, with no upload
        ' attempted.
        MessageBox.Show("登録の処理を開始いたします。")
        My.Settings.TOUROKUZUMI = True
        My.Settings.Save()
        closer.CloseSession()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Closes with Cancel and leaves the settings and registration flag untouched.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
