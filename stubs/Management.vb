' Stand-in for System.Management (WMI), which Mono does not implement: ManagementObject answers
' Win32_BIOS's SerialNumber, the one value the program reads, with this machine's id.
Namespace Global.System.Management

    Public Class ManagementObject
        Implements IDisposable
        Private ReadOnly objectPath As String

        Public Sub New(ByVal path As String)
            objectPath = path
        End Sub

        Public ReadOnly Property Properties(ByVal propertyName As String) As PropertyData
            Get
                If Not (objectPath.StartsWith("Win32_BIOS") AndAlso propertyName = "SerialNumber") Then
                    Throw New NotSupportedException(objectPath & "." & propertyName)
                End If
                Return New PropertyData(IO.File.ReadAllText("/etc/machine-id").Trim())
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
