' Looks up, in the Access database file, the name of an index on a table whose first column is a
' given column but whose name differs from an expected name, returning an empty string when none
' is found.
Imports MuziekDatabase.General.Mod_Language
Imports MuziekDatabase.General.Mod_Forms
Imports MuziekDatabase.PublicFunctionsAndData.Mod_Functions
Imports MuziekDatabase.PublicFunctionsAndData.Mod_ImageEnums
Imports MuziekDatabase.PublicFunctionsAndData.Mod_Sql
Imports MuziekDatabase.General
Imports MuziekDatabase.PublicFunctionsAndData
Imports MuziekDatabase.PublicFunctionsAndData.Mod_Files
Imports Action = MuziekDatabase.Frm_011.Action
Imports System.Data.OleDb


Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Procedures en Functies"

    Function funcGetRelationName(_TableName As String, _ColumnName As String, _ExpectedRelationName As String) As String
        Dim strReturnValue As String = ""
        Dim cat As New ADOX.Catalog
        Dim cn As New ADODB.Connection

        'Setting the connection
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";" & "Jet OLEDB:Database Password=" & strGlobalAccess2k16Password, "", "")
        ' A failed Open throws to the caller, since it comes before the Try; once the connection
        ' is open, it is closed even if the table lookup throws.
        Try
        cat.ActiveConnection = cn
        For Each idx As ADOX.Index In cat.Tables(_TableName).Indexes
            ' Only each index's first column is compared, so a composite index starting with the
            ' column also counts. For example, with expected "FK1" and indexes "FK1" and "FK2" on
            ' the column, "FK2" is returned.
            If idx.Columns(0).Name = _ColumnName And idx.Name <> _ExpectedRelationName Then
                strReturnValue = idx.Name
                Exit For
            End If
        Next
        Finally
            cn.Close()
        End Try
        ' Stays empty when no other index matches.
        Return strReturnValue
    End Function

#End Region

End Class
