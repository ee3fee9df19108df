''' <summary>
''' Dialog that, when OK is pressed with text equal to today's date in a decoded format, reads a
''' saved file line by line and stores each decrypted value in a My.Settings entry chosen by its
''' key. Each line is split on commas: field 0 selects the setting, and field 1 is Base64 text
''' decrypted with the password put in Form1.pass. Settings are saved on OK whether or not an import
''' took place, and Cancel closes the dialog without saving.
''' </summary>
Public Class ImportForm

    Dim crypto As New CryptoHelper

    Dim setting As AppConfig = AppConfig.GetInstance()
    Public Sub New()
        InitializeComponent()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Set before the loop, because every line's value is decrypted with it.
        My.Forms.Form1.pass = StringDecoder.Decode("")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Dim dt As DateTime = System.DateTime.Now

        Dim todayText As String = dt.ToString(StringDecoder.Decode(""))

        If TextBox1.Text = todayText Then

            'パスワードが「今日」の場合
            Dim filenamena As String = setting.Data_Save_Folder_Path & StringDecoder.Decode("")
            ' A missing file shows a message and leaves the handler before My.Settings.Save runs.
            If System.IO.File.Exists(filenamena) = False Then
                MessageBox.Show(StringDecoder.Decode(""))
                Exit Sub
            End If

            Dim file_name As String = setting.Data_Save_Folder_Path & StringDecoder.Decode("")
            Dim sr As New System.IO.StreamReader(file_name)
            Dim stTarget As String = sr.ReadLine()
            Try

                ' ReadLine returns Nothing at end of file. VB also treats an empty line as equal
                ' to Nothing here, so a blank line ends the import early.
                While Not stTarget = Nothing '全てループをかける

                    Dim fields() As String
                    ' A line without a comma yields one field, so fields(1) throws. The Catch
                    ' below swallows that, and every remaining line is skipped.
                    fields = stTarget.Split(","c)
                    ' The value is decrypted before the key is checked, so a line with an unknown
                    ' key still has to decrypt cleanly or the import stops.
                    Dim decryptedValue As String = crypto.Decrypt(fields(1), My.Forms.Form1.pass)

                    Select Case fields(0)
                        Case StringDecoder.Decode("")
                            My.Settings.Mail_address = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_Tel_No = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_Name = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_yuubin_No = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_Adress = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_FAX_No = decryptedValue
                        Case StringDecoder.Decode("")
                            My.Settings.USER_Password = decryptedValue
                        ' This last key also marks registration as done and sets Drive.
                        Case StringDecoder.Decode("")
                            My.Settings.Seikyuuhouhou = decryptedValue
                            My.Settings.TOUROKUZUMI = True
                            My.Settings.Drive = StringDecoder.Decode("")
                    End Select


                    stTarget = sr.ReadLine() '次の行を読み込む
                End While
            Catch ex As Exception
            End Try


            sr.Close()
        End If
        '書き込み

        Me.Close()
        ' Runs after Close, persisting whatever was assigned before the loop ended or failed.
        My.Settings.Save()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
