' Appends a timestamped line to a daily text file; WriteLog first creates the configured log
' folder if it is missing, then returns True.
Imports System.IO
Imports System.Text

Public Class Logger

    Dim setting As AppConfig = AppConfig.GetInstance()

    Public Function WriteLog(outMessage As String) As Object

        ' ログ出力フォルダーの存在チェック
        If Not System.IO.Directory.Exists(setting.Log_OutputDir_Path) Then
            '   出力フォルダーが存在しない場合は、出力フォルダーを作る
            System.IO.Directory.CreateDirectory(setting.Log_OutputDir_Path)
        End If

        ' The name is the folder path plus "_", the date and ".txt", so the file sits beside the
        ' folder rather than inside it.
        Dim logfile As String = setting.Log_OutputDir_Path + "_" + Format(Now, "yyyyMMdd") + ".txt"
        Dim cstream As System.IO.StreamWriter = New System.IO.StreamWriter(logfile, True, System.Text.Encoding.Default)
        cstream.WriteLine(Format(Now, "yyyy/MM/dd HH:mm:ss") + " " + outMessage)
        cstream.Close()

        Return True
    End Function
End Class
