''' <summary>
''' Edits a few shared AppConfig values in one reusable dialog. Instance hands back the same form
''' until it is disposed. Each time the form becomes visible, its controls are refilled from
''' AppConfig, so edits dropped with Cancel don't reappear on the next showing. Only OK copies the
''' control values back. Host and port changes reach DataLoader only when it makes a new connection;
''' a live session keeps the old host.
''' </summary>
Public Class OptionsDialog

    Private Shared dialog As OptionsDialog
    Dim setting As AppConfig = AppConfig.GetInstance()

    ''' <summary>
    ''' 同じダイアログを返す（破棄されていれば新しく作る）
    ''' </summary>
    Public Shared ReadOnly Property Instance As OptionsDialog
        Get
            ' A disposed form cannot be shown again, so a new one replaces it.
            If dialog Is Nothing OrElse dialog.IsDisposed Then
                dialog = New OptionsDialog
            End If
            Return dialog
        End Get
    End Property

    '表示するたびにAppConfigの値を読み込む
    Private Sub OptionsDialog_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the form hides. The refill happens only on showing.
        If Not Me.Visible Then Exit Sub
        TextBox_QubeHost.Text = setting.QubeHost
        ' The port is kept as text with no check here; DataLoader converts it when it connects.
        TextBox_QubePort.Text = setting.QubePort
        CheckBox_NoboriPdfAutoOutput.Checked = setting.NoboriPdfAutoOutput
        TextBox_NoboriPdfDirPath.Text = setting.NoboriPdfDirPath
        CheckBox_Is_RepOutput.Checked = setting.Is_RepOutput
        TextBox_RepOutputPaht.Text = setting.RepOutputPaht
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Writes straight into the shared instance that every other reader of AppConfig sees.
        setting.QubeHost = TextBox_QubeHost.Text
        setting.QubePort = TextBox_QubePort.Text
        setting.NoboriPdfAutoOutput = CheckBox_NoboriPdfAutoOutput.Checked
        setting.NoboriPdfDirPath = TextBox_NoboriPdfDirPath.Text
        setting.Is_RepOutput = CheckBox_Is_RepOutput.Checked
        setting.RepOutputPaht = TextBox_RepOutputPaht.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing is written back, and the next showing reloads AppConfig.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
