' Runs SQL against a SQL Server Compact database through one connection per helper instance.
' ExecuteCommand and ExecuteLoggedCommand place the caller's text between decoded fragments. They
' open the connection only for the execution and close it in Finally, even when execution throws.
' QueryTable fills a DataTable through an adapter, which manages the connection itself.
Imports System.Data.SqlServerCe

Public Class DatabaseHelper

    ''' <summary>
    ''' The connection is created with the instance but stays closed until a method runs.
    ''' </summary>
    Private cn As New SqlCeConnection(StringDecoder.Decode(""))
    Sub New()
    End Sub
#Region "クエリ実行"

    ''' <summary>
    ''' クエリの実行
    ''' </summary>
    ''' <param name="Query">Sql文</param>
    Public Function ExecuteCommand(ByVal Query As String)

        Dim cmd As New SqlCeCommand(StringDecoder.Decode("") & Query & StringDecoder.Decode(""), cn)
        cn.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
            'デリゲートのメモリを開放する
            cmd.Dispose()
        End Try
        ' True is reached only when execution succeeded; an exception propagates to the caller
        ' after Finally has closed the connection.
        Return True
    End Function


    ''' <summary>
    ''' ログイン履歴、登録処理
    ''' </summary>
    ''' <param name="Query">Value部</param>
    Public Function ExecuteLoggedCommand(ByVal Query As String)


        ' The current time, formatted with a decoded pattern, is placed ahead of the caller's text
        ' in the statement.
        Dim cmd As New SqlCeCommand(StringDecoder.Decode("") & Format(Now, StringDecoder.Decode("")) & StringDecoder.Decode("") & Query & StringDecoder.Decode(""), cn)
        cn.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
            'デリゲートのメモリを開放する
            cmd.Dispose()
        End Try
        Return True
    End Function

    Public Function QueryTable(ByVal Query As String)

        Dim da As SqlCeDataAdapter
        Dim dt As DataTable
        Dim table As New DataTable
        Try

            da = New SqlCeDataAdapter(StringDecoder.Decode("") & Query & StringDecoder.Decode(""), cn)
            dt = New DataTable
            ' Fill opens and closes the connection itself when it is found closed.
            da.Fill(dt)
            da.Dispose()
            table = dt
            dt.Dispose()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)

        End Try

        Return table
    End Function

#End Region

End Class
