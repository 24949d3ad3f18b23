' Stand-in for ADODB (Microsoft ActiveX Data Objects 6.x, a Windows COM library), through which the
' program opens an Access file with the ACE OLE DB provider to change its structure (with ADOX). The
' Access engine does not exist on this machine: a connection keeps its connection string, and every
' call that needs the engine (Open, Execute) throws a NotSupportedException saying so. Only the
' members the program uses.

Namespace ADODB

    Public Class Connection
        Public Property ConnectionString As String = ""

        ''' <summary>Never opened here, so always closed.</summary>
        Public ReadOnly Property State As Integer = ObjectStateEnum.adStateClosed

        ''' <summary>Needs the Access engine: always throws here.</summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Throw AccessEngine.NotAvailable("ADODB.Connection.Open")
        End Sub

        ''' <summary>Needs the Access engine: always throws here.</summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Object
            Throw AccessEngine.NotAvailable("ADODB.Connection.Execute")
        End Function

        ''' <summary>No connection is ever open here, so there is nothing to close.</summary>
        Public Sub Close()
        End Sub
    End Class

    Public Enum ObjectStateEnum
        adStateClosed = 0
    End Enum

    Friend Module AccessEngine
        Friend Function NotAvailable(strCall As String) As NotSupportedException
            Return New NotSupportedException(strCall & ": the Microsoft Access database engine (ACE OLE DB provider, ADO/ADOX) is not available on this machine.")
        End Function
    End Module

End Namespace
