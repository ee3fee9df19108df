' Shows the options dialog modally through OptionsDialog.Instance; ShowDialog returns only once it
' closes.
Option Explicit On
Imports System.Net.Mail
Imports Renci.SshNet
Imports yubinkensaku

Public Class OptionsLauncher

    ''' <summary>
    ''' ダイアログを表示する
    ''' </summary>
    Public Shared Sub ShowOptionsDialog()

        OptionsDialog.Instance.ShowDialog()

    End Sub

End Class
