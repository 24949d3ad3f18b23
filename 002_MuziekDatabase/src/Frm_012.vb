Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Creates a new, empty database of version 45 (an Access 2016 file or a MySQL database on a server
''' where the given user may create databases) and opens it.
''' </summary>
Public Class Frm_012

    ''' <summary>
    ''' Sets the enabled state of the input fields on load, so it matches whichever radio button is
    ''' checked when the form opens.
    ''' </summary>
    Private Sub Frm_012_Load(sender As Object, e As EventArgs) Handles Me.Load
        subLocalSetFields()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. Switching type raises CheckedChanged on each of them,
    ''' and each call reads the current Checked values, so the result does not depend on which event
    ''' comes first.
    ''' </summary>
    Private Sub rbAccess_CheckedChanged(sender As Object, e As EventArgs) Handles rbAccess.CheckedChanged, rbMySQL.CheckedChanged
        subLocalSetFields()
    End Sub

    ''' <summary>
    ''' The Access fields are enabled only for Access and the server fields only for MySQL. This way
    ''' btnMaken_Click reads only the fields that belong to the chosen type.
    ''' </summary>
    Private Sub subLocalSetFields()
        txtLocatie.Enabled = rbAccess.Checked
        btnBladeren.Enabled = rbAccess.Checked
        txtHost.Enabled = rbMySQL.Checked
        txtPoort.Enabled = rbMySQL.Checked
        txtGebruiker.Enabled = rbMySQL.Checked
        txtWachtwoord.Enabled = rbMySQL.Checked
        txtDatabase.Enabled = rbMySQL.Checked
    End Sub

    Private Sub btnBladeren_Click(sender As Object, e As EventArgs) Handles btnBladeren.Click
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtLocatie.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Creates the new database of the chosen type. The create function has already opened the new
    ''' database and reported its own errors. If creation fails, the form stays open so the input
    ''' can be corrected.
    ''' </summary>
    Private Sub btnMaken_Click(sender As Object, e As EventArgs) Handles btnMaken.Click
        Dim blCreated As Boolean

        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If rbAccess.Checked Then
            blCreated = funcLocalCreateMDB(txtLocatie.Text)
        Else
            blCreated = funcLocalCreateMySQL(txtHost.Text, txtPoort.Text, txtDatabase.Text, txtGebruiker.Text, txtWachtwoord.Text)
        End If

        ' After a successful create, the parameters are loaded from the config table of the new
        ' database, checked and converted, and only then is the desktop opened. Steps that come
        ' later use the loaded parameters, so this order must be kept.
        If blCreated Then
            blConnectStatus = True
            subParameterLoadFromConfigTable()
            ParameterCheckAndConvert()
            subOpenMuziekDatabaseDesktop()
        End If

        ' The wait cursor is reset on this form and on Frm_000 before the success message appears,
        ' so the message box is not shown with a busy cursor.
        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        If blCreated Then
            CustomMessagebox(Me.Text, Me, "De database is succesvol aangemaakt en geopend!", enumButtonType.TypeOK, enumIconType.TypeInformation)
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Rejects an empty path or an extension other than .accdb (compared in lower case, so
    ''' "Muziek.ACCDB" is accepted) with 30163. Rejects an existing file with 30172, so the create
    ''' step never runs over an existing file.
    ''' </summary>
    Private Function funcLocalCreateMDB(ByVal _Path As String) As Boolean
        If _Path.Length = 0 Or IO.Path.GetExtension(_Path).ToLower <> ".accdb" Then
            ErrorHandling(30163, Me.Text, Me, "")
            Return False
        End If
        If CheckFileExistence(_Path) Then
            ErrorHandling(30172, Me.Text, Me, "")
            Return False
        End If

        ' The tables are created first, then the keys and indexes, then the foreign keys that
        ' refer to those keys. Any error reported while creating the tables, or any exception in
        ' the later steps, gives 30237.
        Dim lstErrors As List(Of String) = funcCreateDatabaseAndTablesNewAccess2k16(_Path)
        If lstErrors.Count > 0 Then
            ErrorHandling(30237, Me.Text, Me, "")
            Return False
        End If
        Try
            subCreateKeysAndIndexesNewAccess2k16(_Path)
            subCreateForeignKeysNewAccess2k16(_Path)
        Catch ex As Exception
            ErrorHandling(30237, Me.Text, Me, "")
            Return False
        End Try

        ' The old connection is closed before the new file is opened. The pub_DB_ fields are then
        ' filled to describe the new database; for Access the name comes from the new connection
        ' string.
        subLocalCloseDatabase()
        If funcOpenConnectionWithDatabase("MDB", _Path, "", "", "", "", "", "", Me) = False Then
            ErrorHandling(30163, Me.Text, Me, "")
            Return False
        End If

        pub_DB_Server_Type = "MDB"
        pub_DB_Host = ""
        pub_DB_Port = ""
        pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
        pub_DB_User = ""
        pub_DB_Password = ""
        blGlobalHostedMySQLIsUsed = False

        subRememberOpenedDatabase("MDB", "", "", "", "", "")
        Return True
    End Function

    ''' <summary>
    ''' The port must parse as an Integer and the database name must not be empty, otherwise 30171
    ''' is shown. For example, port "3306x" is rejected before any connection is made.
    ''' </summary>
    Private Function funcLocalCreateMySQL(ByVal _Host As String, ByVal _Port As String, ByVal _Database As String, ByVal _User As String, ByVal _Password As String) As Boolean
        Dim intPort As Integer
        If Not Integer.TryParse(_Port, intPort) Or _Database.Length = 0 Then
            ErrorHandling(30171, Me.Text, Me, "")
            Return False
        End If

        ' Connects to the server's "mysql" database because the target database does not exist
        ' yet. Pooling=false means that closing this connection also ends the server session.
        Dim cnMySQLConnection As New MySqlConnection("Database=mysql;Data Source=" & _Host & ";User Id=" & _User & ";Password=" & _Password & ";Port=" & _Port & ";Pooling=false;")

        ' A check result of 1 gives 30233 and 2 gives 30234. Any other value continues to the
        ' version, name and engine checks, in that order; each one stops with its own error
        ' number.
        Select Case DoCheckMySQLAdminPrivileges(cnMySQLConnection, _User)
            Case 1
                ErrorHandling(30233, Me.Text, Me, "")
                Return False
            Case 2
                ErrorHandling(30234, Me.Text, Me, "")
                Return False
        End Select
        If DoCheckMySQLServerVersion(cnMySQLConnection, True) = False Then
            ErrorHandling(30243, Me.Text, Me, "")
            Return False
        End If
        If DoCheckDatabaseName("MySQL", _Database, cnMySQLConnection) = False Then
            ErrorHandling(30171, Me.Text, Me, "")
            Return False
        End If
        If DoCheckMySQLEngines("MySQL", cnMySQLConnection) = False Then
            ErrorHandling(30241, Me.Text, Me, "")
            Return False
        End If

        ' The progress bar runs from 0 to 39 while DoCreateMySQLDatabase advances it, and it is
        ' hidden again afterwards.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 39
        ProgressBar1.Value = 0
        Dim blCreated As Boolean = DoCreateMySQLDatabase(_Database, ProgressBar1, cnMySQLConnection)
        ProgressBar1.Visible = False
        ' The admin connection is closed whether or not the create step succeeded, before the
        ' result is checked.
        If cnMySQLConnection.State = ConnectionState.Open Then cnMySQLConnection.Close()
        If Not blCreated Then
            ErrorHandling(30237, Me.Text, Me, "")
            Return False
        End If

        ' The new database is opened through the normal open path with the user's own credentials.
        ' The pub_DB_ fields and the list of recently opened databases then describe it, just like
        ' any database opened later.
        subLocalCloseDatabase()
        If funcOpenConnectionWithDatabase("MySQL", "", _Host, _Port, _Database, _User, _Password, "", Me) = False Then
            ErrorHandling(30138, Me.Text, Me, "")
            Return False
        End If

        pub_DB_Server_Type = "MySQL"
        pub_DB_Host = _Host
        pub_DB_Port = _Port
        pub_DB_DatabaseName = _Database
        pub_DB_User = _User
        pub_DB_Password = _Password
        blGlobalHostedMySQLIsUsed = False

        subRememberOpenedDatabase("MySQL", _Host, _Port, _Database, _User, _Password)
        Return True
    End Function

    ''' <summary>
    ''' Closes whichever global connection is still open, so the new database becomes the only open
    ''' connection.
    ''' </summary>
    Private Sub subLocalCloseDatabase()
        If pub_MDB_DatabaseVerbinding IsNot Nothing AndAlso pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MDB_DatabaseVerbinding.Close()
        If pub_MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MySQL_DatabaseVerbinding.Close()
    End Sub

End Class
