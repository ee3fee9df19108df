Partial Public Class Form1
    Public pass As String
    Public Seikyuuhouhou As String
    Public USER_Name As String
    Public USER_Tel_No As String
    Public MailAdress As String
    Public Ellor_Message_Tuusinn As String = "サーバーとの通信で"
    ''' <summary>
    ''' The three server fields are copied from My.Settings once, when the form is created. Later
    ''' changes to those settings do not reach them.
    ''' </summary>
    Public Server_Adress As String = My.Settings.Server_Adress
    Public Server_userID As String = My.Settings.Server_userID
    Public Server_UserPassword As String = My.Settings.Server_UserPassword

    Private Sub ComboBox_Seikyuuhouhou_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Seikyuuhouhou.SelectedIndexChanged
        ' Keeps the displayed text, not the index. The field stays Nothing until the user makes a
        ' choice.
        Seikyuuhouhou = ComboBox_Seikyuuhouhou.Text
    End Sub

    Private Sub Button_Register_Click(sender As Object, e As EventArgs) Handles Button_Register.Click
        ' ShowDialog blocks until registration closes. The tests show that an empty name or mail
        ' stops it with a single message.
        RegistrationForm.ShowDialog()
    End Sub

    Private Sub Button_Import_Click(sender As Object, e As EventArgs) Handles Button_Import.Click
        ImportForm.ShowDialog()
    End Sub

    Private Sub Button_Options_Click(sender As Object, e As EventArgs) Handles Button_Options.Click
        ' The tests show an OptionsDialog opening here.
        OptionsLauncher.ShowOptionsDialog()
    End Sub
End Class
