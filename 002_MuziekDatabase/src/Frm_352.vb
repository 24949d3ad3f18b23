Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Ports the opened Access database to a new MySQL database: the MySQL database is created with
''' the version-45 tables, then every table is copied row by row. The Access database stays open;
''' the new database is added to the recently used databases.
''' </summary>
Public Class Frm_352

    ''' <summary>
    ''' The Port button is enabled only while a database connection is open and its server type is
    ''' "MDB", because funcLocalCopyTables reads the source rows through pub_MDB_DatabaseVerbinding.
    ''' </summary>
    Private Sub Frm_352_Load(sender As Object, e As EventArgs) Handles Me.Load
        btnPorteren.Enabled = (blConnectStatus And pub_DB_Server_Type = "MDB")
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        ' DialogResult is set to Cancel before closing, so the caller sees that nothing was
        ' ported.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The port runs in order: check the input, run the server checks and create the database on an
    ''' admin connection, then copy the tables over a second connection to the new database. The
    ''' first error code set skips every later step and is reported once, at the end.
    ''' </summary>
    Private Sub btnPorteren_Click(sender As Object, e As EventArgs) Handles btnPorteren.Click
        Dim intPort As Integer
        ' The port must parse as an Integer and the database name must be non-empty. For example,
        ' a port of "3306x" fails here. `Or` evaluates both conditions.
        If Not Integer.TryParse(txtPoort.Text, intPort) Or txtDatabase.Text.Length = 0 Then
            ErrorHandling(30171, Me.Text, Me, "")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' This connection targets the server's "mysql" database, because the target database does
        ' not exist yet. With Pooling=false, Close really ends the session.
        Dim cnAdmin As New MySqlConnection("Database=mysql;Data Source=" & txtHost.Text & ";User Id=" & txtGebruiker.Text & ";Password=" & txtWachtwoord.Text & ";Port=" & txtPoort.Text & ";Pooling=false;")

        Dim intErrorCode As Integer = 0
        ' Privilege results 1 and 2 each map to their own error code. Any other result goes on to
        ' the version, name and engine checks in that order, and each check runs only if the one
        ' before it passed.
        Select Case DoCheckMySQLAdminPrivileges(cnAdmin, txtGebruiker.Text)
            Case 1
                intErrorCode = 30233
            Case 2
                intErrorCode = 30234
            Case Else
                If DoCheckMySQLServerVersion(cnAdmin, True) = False Then
                    intErrorCode = 30243
                ElseIf DoCheckDatabaseName("MySQL", txtDatabase.Text, cnAdmin) = False Then
                    intErrorCode = 30171
                ElseIf DoCheckMySQLEngines("MySQL", cnAdmin) = False Then
                    intErrorCode = 30241
                Else
                    ' The bar is shown and reset here because DoCreateMySQLDatabase receives it.
                    ' funcLocalCopyTables resets it again to one step per table.
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Maximum = 39
                    ProgressBar1.Value = 0
                    If DoCreateMySQLDatabase(txtDatabase.Text, ProgressBar1, cnAdmin) = False Then intErrorCode = 30237
                End If
        End Select
        ' The admin connection is closed whichever way the checks ended, before the copy opens its
        ' own connection.
        If cnAdmin.State = ConnectionState.Open Then cnAdmin.Close()

        If intErrorCode = 0 Then
            ' The copy runs only if every earlier step succeeded. A failed copy is reported with
            ' the same code as a failed create.
            If Not funcLocalCopyTables(txtHost.Text, txtPoort.Text, txtDatabase.Text, txtGebruiker.Text, txtWachtwoord.Text) Then
                intErrorCode = 30237
            End If
        End If

        ' The progress bar and cursor are restored before any message appears, on both success and
        ' error.
        ProgressBar1.Visible = False
        Cursor = Cursors.Arrow

        If intErrorCode <> 0 Then
            ErrorHandling(intErrorCode, Me.Text, Me, "")
            Exit Sub
        End If

        ' The recent entry stores the parsed port, and the main window's menu is rebuilt so the
        ' new entry shows under Database > Recent.
        CreateEntryRecentlyUsedDatabase("MySQL", txtDatabase.Text, txtHost.Text, intPort, txtGebruiker.Text, txtWachtwoord.Text, False, False)
        Frm_000.AddMenuRecentlyUsedDatabases()
        CustomMessagebox(Me.Text, Me, "De database is geporteerd naar MySQL database '" & txtDatabase.Text & "'. Je kunt deze openen via Database > Recent.", enumButtonType.TypeOK, enumIconType.TypeInformation)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Copies every table of the new MySQL database that also exists in the Access database, with
    ''' the columns both have; the rows the MySQL database was created with are replaced.
    ''' </summary>
    Private Function funcLocalCopyTables(ByVal _Host As String, ByVal _Port As String, ByVal _Database As String, ByVal _User As String, ByVal _Password As String) As Boolean
        ' This connection names the newly created database directly, unlike the admin connection.
        Dim cnTarget As New MySqlConnection("Database=" & _Database & ";Data Source=" & _Host & ";User Id=" & _User & ";Password=" & _Password & ";Port=" & _Port & ";Pooling=false;")
        Dim lstAccessTables As New List(Of String)

        Try
            ' The restriction keeps only schema rows of type "TABLE". Names are upper-cased so the
            ' match with MySQL table names ignores case.
            Dim dtSchema As DataTable = pub_MDB_DatabaseVerbinding.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each drTable As DataRow In dtSchema.Rows
                lstAccessTables.Add(CStr(drTable("TABLE_NAME")).ToUpper)
            Next

            cnTarget.Open()
            ' Foreign key checks are turned off for this session, so tables can be emptied and
            ' filled in whatever order SHOW TABLES returns them.
            Call New MySqlCommand("SET FOREIGN_KEY_CHECKS = 0;", cnTarget).ExecuteNonQuery()

            Dim lstTables As New List(Of String)
            ' All table names are read, and the reader closed, before any other command runs on
            ' cnTarget. A MySqlConnection allows only one open reader at a time.
            Using drTables As MySqlDataReader = New MySqlCommand("SHOW TABLES;", cnTarget).ExecuteReader()
                Do While drTables.Read
                    lstTables.Add(CStr(drTables(0)))
                Loop
            End Using

            ProgressBar1.Value = 0
            ' Math.Max keeps the maximum at 1 or more, even when the new database has no tables.
            ProgressBar1.Maximum = Math.Max(1, lstTables.Count)

            For Each strTable As String In lstTables
                ' A MySQL table with no Access counterpart keeps the rows it was created with, but
                ' it still advances the bar.
                If lstAccessTables.Contains(strTable.ToUpper) Then
                    Dim lstTargetColumns As New List(Of String)
                    ' Target column names are upper-cased, so the comparison with the Access
                    ' column names ignores case.
                    Using drColumns As MySqlDataReader = New MySqlCommand("SHOW COLUMNS FROM `" & strTable & "`;", cnTarget).ExecuteReader()
                        Do While drColumns.Read
                            lstTargetColumns.Add(CStr(drColumns("Field")).ToUpper)
                        Loop
                    End Using

                    ' The target table is emptied first, so its created rows are replaced rather
                    ' than duplicated.
                    Call New MySqlCommand("DELETE FROM `" & strTable & "`;", cnTarget).ExecuteNonQuery()

                    Dim cmdSource As New OleDbCommand("SELECT * FROM [" & strTable & "]", pub_MDB_DatabaseVerbinding)
                    Using drSource As OleDbDataReader = cmdSource.ExecuteReader()
                        Dim lstColumns As New List(Of Integer)
                        Dim strColumns As String = ""
                        Dim strValues As String = ""
                        ' Only source columns that also exist in the target are copied. Each
                        ' parameter is named after the source ordinal; for example, if columns 0
                        ' and 2 match, this yields "@p0, @p2".
                        For i As Integer = 0 To drSource.FieldCount - 1
                            If lstTargetColumns.Contains(drSource.GetName(i).ToUpper) Then
                                lstColumns.Add(i)
                                strColumns &= If(strColumns.Length > 0, ", ", "") & "`" & drSource.GetName(i) & "`"
                                strValues &= If(strValues.Length > 0, ", ", "") & "@p" & i
                            End If
                        Next

                        ' One INSERT command is built per table and reused. For each row, its
                        ' parameters are cleared and refilled in the order of lstColumns.
                        Dim cmdInsert As New MySqlCommand("INSERT INTO `" & strTable & "` (" & strColumns & ") VALUES (" & strValues & ");", cnTarget)
                        Do While drSource.Read
                            cmdInsert.Parameters.Clear()
                            For Each i As Integer In lstColumns
                                cmdInsert.Parameters.AddWithValue("@p" & i, drSource.GetValue(i))
                            Next
                            cmdInsert.ExecuteNonQuery()
                        Loop
                    End Using
                End If
                ' Math.Min stops the value from passing the maximum.
                ProgressBar1.Value = Math.Min(ProgressBar1.Maximum, ProgressBar1.Value + 1)
                ProgressBar1.Refresh()
            Next

            ' This is reached only when every table was copied. Either way, Finally closes the
            ' connection, which ends the session and its setting.
            Call New MySqlCommand("SET FOREIGN_KEY_CHECKS = 1;", cnTarget).ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' Any exception is logged and turns into False. Tables copied before the failure keep
            ' their new rows.
            WriteToLog("", "Frm_352.funcLocalCopyTables", 0, "EXCEPTION: " & ex.Message, True)
            Return False
        Finally
            cnTarget.Close()
        End Try
    End Function

End Class
