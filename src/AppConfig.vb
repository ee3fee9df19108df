' Holds application-wide settings and shared runtime state in one instance that every caller
' reaches through GetInstance. The settings-backed properties copy their values from My.Settings
' when that instance is built, so a later change to My.Settings is not seen through them. The
' writable properties (user type, SFTP client and status, database connection, report flags) let
' forms pass state to each other through this single object.
Imports Renci.SshNet
Imports Renci.SshNet.Common
Public Class AppConfig
    ''' <summary>
    ''' The properties are typed String, so the integer literals 1 and 2 become the strings "1" and
    ''' "2" on assignment.
    ''' </summary>
    Public ReadOnly Property RCD_OK As String = 1
    Public ReadOnly Property RCD_NG As String = 2
    Public ReadOnly Property Result_Status_Key As String = "Result"
    Public ReadOnly Property Result_Message_Key As String = "ExMsg"
    Public ReadOnly Property c_OUTType_Key As String = "OUT"
    Public ReadOnly Property c_INType_Key As String = "IN"
    Public Property UserType As String = Nothing
    Public Property ReadDirType As String = Nothing
    Public ReadOnly Property Version As String = ""
    Public ReadOnly Property Log_OutputDir_Path As String = My.Settings.Log_OutputDir_Path
    Public ReadOnly Property Data_Save_Folder_Path As String = My.Settings.Data_Save_Folder_Path
    Public ReadOnly Property Ftp_url As String = ""
    Public ReadOnly Property PdfDirName As String = ""
    Public ReadOnly Property Password As String = ""
    Public ReadOnly Property pass_nobori As String = ""

    Public Property QubeHost As String = My.Settings.QubeHost
    ''' <summary>
    ''' The same conversion applies here: the port is held as the string "15620".
    ''' </summary>
    Public Property QubePort As String = 15620
    Public ReadOnly Property QubeUserName As String = My.Settings.QubeUserName
    Public ReadOnly Property QubePswd As String = My.Settings.QubePswd
    Public Property NoboriPdfAutoOutput As Boolean = False
    Public Property NoboriPdfDirPath As String = ""

    Public Property Is_RepOutput As Boolean = False '報告書を印刷するか否か
    Public Property RepOutputPaht As String = "" '報告書指定フォルダ


    Public Property CInfo As Renci.SshNet.ConnectionInfo
    Public Property sftpClient As Renci.SshNet.SftpClient
    Public Property Upload_result As String = Nothing
    Public Property Sftp_isactiv As Boolean = False


    'dbconnect
    Public Property Connection As System.Data.SqlServerCe.SqlCeConnection

    ''' <summary>
    ''' Created when the class is first used; the private constructor below stops any other instance
    ''' from being made.
    ''' </summary>
    Private Shared setting As New AppConfig
    Private Sub New()
        Console.WriteLine(StringDecoder.Decode(""))

    End Sub
    ''' <summary>
    ''' Every call returns that same shared object, so a value set through one caller is visible to
    ''' all others.
    ''' </summary>
    Public Shared Function GetInstance() As AppConfig
        Return setting
    End Function
End Class
