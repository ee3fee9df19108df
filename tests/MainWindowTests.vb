''' <summary>
''' Drives the main window on a thread run by the Ui helper, which also answers the windows it
''' opens. Each test gives Ui.Run two parts: a callback called for every form shown, and a job that
''' clicks buttons on the main window. The tests cover the registration field checks, the import
''' dialog's results and its effect on settings, and the options dialog's round trip into AppConfig
''' and on into the next SFTP upload.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Fills every field and varies only name and mail. If a RegistrationForm appears, it is
    ''' confirmed with OK. The returned Ui holds the messages and errors collected.
    ''' </summary>
    Private Shared Function Register(name As String, mail As String) As Ui
        Return Ui.Run(
            Sub(form)
                If TypeOf form Is RegistrationForm Then DirectCast(form, RegistrationForm).OK_Button.PerformClick()
            End Sub,
            Sub()
                Dim main As Form1 = Ui.MainWindow
                main.Show()
                main.TextBox1.Text = name
                main.TextBox2.Text = "100-0001"
                main.TextBox3.Text = "東京都千代田区1-1"
                ' The phone number is typed with commas, and settings are expected to hold
                ' "0312345678", so the commas are dropped before storing.
                main.TextBox4.Text = "03,1234,5678"
                main.TextBox5.Text = mail
                main.TextBox6.Text = "secret"
                main.TextBox9.Text = "03,1234,5679"
                main.ComboBox_Seikyuuhouhou.SelectedItem = "クレジット"
                main.Button_Register.PerformClick()
            End Sub)
    End Function

    <Fact>
    Public Sub RegistrationStopsAtTheFirstMissingFieldAndAtTheHiddenSalt()
        Dim rcd As String = Path.Combine(Ui.Settings.Data_Save_Folder_Path, ".RCD")

        Dim noName As Ui = Register("", "taro@example.jp")
        Assert.Equal({"ユーザー名が未記入です"}, noName.Messages)
        ' Even when registration stops at the empty name, the phone, postal code and billing
        ' method have already reached settings, while no .RCD file is written.
        Assert.Equal("0312345678", Ui.Settings.USER_Tel_No)
        Assert.Equal("100-0001", Ui.Settings.USER_yuubin_No)
        Assert.Equal("クレジット", Ui.Settings.Seikyuuhouhou)
        Assert.False(File.Exists(rcd))

        ' Each empty field gives exactly one message box and nothing else.
        Assert.Equal({"メールアドレスが未記入です"}, Register("山田太郎", "").Messages)

        ' With every field filled there is no message. Clicking OK throws an ArgumentException
        ' from CryptoHelper.Encrypt, which Ui records in Errors, and the .RCD file is still not
        ' written.
        Dim complete As Ui = Register("山田太郎", "taro@example.jp")
        Assert.Empty(complete.Messages)
        Dim failure As Exception = Assert.Single(complete.Errors)
        Assert.IsType(Of ArgumentException)(failure)
        Assert.Contains("CryptoHelper.Encrypt", failure.StackTrace)
        Assert.False(File.Exists(rcd))
    End Sub

    <Fact>
    Public Sub ImportClosesWithOkOnAWrongPasswordAndWithCancelOnCancel()
        Dim results As New List(Of DialogResult)
        Dim dialog As ImportForm = Nothing
        Dim snapshot As Func(Of String()) =
            Function() Ui.Settings.Properties.Cast(Of SettingsProperty)().Select(Function(p) p.Name & "=" & CStr(Ui.Settings(p.Name))).OrderBy(Function(s) s).ToArray()
        Dim before As String() = snapshot()
        Dim run As Ui = Ui.Run(
            Sub(form)
                dialog = TryCast(form, ImportForm)
                If dialog Is Nothing Then Return
                ' The first showing gets a password and OK; the second is cancelled.
                If results.Count = 0 Then
                    dialog.TextBox1.Text = "12345678"
                    dialog.OK_Button.PerformClick()
                Else
                    dialog.Cancel_Button.PerformClick()
                End If
            End Sub,
            Sub()
                Ui.MainWindow.Show()
                Ui.MainWindow.Button_Import.PerformClick()
                ' Read after ShowDialog returns. The variable holds the last ImportForm that was
                ' answered.
                results.Add(dialog.DialogResult)
                Ui.MainWindow.Button_Import.PerformClick()
                results.Add(dialog.DialogResult)
            End Sub)
        Assert.Empty(run.Errors)
        Assert.Equal("OK,Cancel", String.Join(",", results))
        ' Neither the OK nor the Cancel closing changed any setting.
        Assert.Equal(before, snapshot())
    End Sub

    <Fact>
    Public Sub OptionsAreReloadedOnShowAndWrittenBackOnOkOnlyAndTheNextUploadGoesThere()
        Dim setting As AppConfig = AppConfig.GetInstance()
        Dim shown As Integer = 0
        Try
            Dim run As Ui = Ui.Run(
                Sub(form)
                    Dim options = TryCast(form, OptionsDialog)
                    If options Is Nothing Then Return
                    shown += 1
                    ' On the second showing the controls must hold AppConfig's values again, not
                    ' the edits left by the cancelled first showing.
                    If shown = 2 Then
                        Assert.Equal("127.0.0.1", options.TextBox_QubeHost.Text)
                        Assert.Equal("15620", options.TextBox_QubePort.Text)
                        Assert.False(options.CheckBox_Is_RepOutput.Checked)
                    End If
                    options.TextBox_QubeHost.Text = "localhost"
                    options.TextBox_QubePort.Text = "15621"
                    options.CheckBox_Is_RepOutput.Checked = True
                    If shown = 1 Then
                        options.Cancel_Button.PerformClick()
                    Else
                        options.OK_Button.PerformClick()
                    End If
                End Sub,
                Sub()
                    Ui.MainWindow.Show()
                    Ui.MainWindow.Button_Options.PerformClick()
                    Ui.MainWindow.Button_Options.PerformClick()
                End Sub)
            Assert.Empty(run.Errors)
            Assert.Equal(2, shown)
            ' Only the OK on the second showing wrote these back.
            Assert.Equal("localhost", setting.QubeHost)
            Assert.Equal("15621", setting.QubePort)
            Assert.True(setting.Is_RepOutput)

            Dim local As String = Path.GetTempFileName()
            ' No session is open, so the upload connects to the edited port, and the refused
            ' connection proves the new values were used.
            Dim result As Hashtable = New DataLoader().SftpUpload(local, "options.RCD")
            Assert.Equal(setting.RCD_NG, result(setting.Result_Status_Key))
            Assert.Contains("refused", CStr(result(setting.Result_Message_Key)))
        Finally
            ' Restores host, port and flag so later tests reach the usual server. The port goes
            ' back to the value checked on the second showing.
            setting.QubeHost = Ui.Settings.QubeHost
            setting.QubePort = "15620"
            setting.Is_RepOutput = False
        End Try
    End Sub

End Class
