Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Opens an existing Access or MySQL database, upgrades it through Frm_011 when its version is
''' older, and records it in the recently used databases. OK when the database is opened.
''' </summary>
Public Class Frm_997

    Private Sub Frm_997_Load(sender As Object, e As EventArgs) Handles Me.Load
        DialogResult = DialogResult.None
        subLocalSetFields()
    End Sub

    Private Sub rbAccess_CheckedChanged(sender As Object, e As EventArgs) Handles rbAccess.CheckedChanged, rbMySQL.CheckedChanged
        subLocalSetFields()
    End Sub

    ''' <summary>
    ''' Enables the path fields for Access and the server fields for MySQL; runs at Load and
    ''' whenever either radio button changes.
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
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtLocatie.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOpenen_Click(sender As Object, e As EventArgs) Handles btnOpenen.Click
        Dim blOpened As Boolean

        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' Een geopende database wordt eerst gesloten.
        If pub_MDB_DatabaseVerbinding IsNot Nothing AndAlso pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MDB_DatabaseVerbinding.Close()
        If pub_MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MySQL_DatabaseVerbinding.Close()
        ' Cleared before opening, so a failed attempt leaves the program marked as not connected.
        If blConnectStatus Then blConnectStatus = False

        If rbAccess.Checked Then
            blOpened = funcLocalOpenMDB(txtLocatie.Text)
        Else
            blOpened = funcLocalOpenMySQL(txtHost.Text, txtPoort.Text, txtDatabase.Text, txtGebruiker.Text, txtWachtwoord.Text)
        End If

        ' Settings are loaded from the new database before the desktop opens, because the desktop
        ' builds its panels from them when it opens.
        If blOpened Then
            subParameterLoadFromConfigTable()
            ParameterCheckAndConvert()
            subOpenMuziekDatabaseDesktop()
        End If

        ' The cursors are reset in both outcomes; after a failure the dialog stays open for
        ' another attempt.
        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        If blOpened Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Function funcLocalOpenMDB(ByVal _Path As String) As Boolean
        If funcOpenConnectionWithDatabase("MDB", _Path, "", "", "", "", "", "", Me) = False Then
            ' Without an Access engine (no connection object) funcOpenConnectionWithDatabase has said so already.
            If pub_MDB_DatabaseVerbinding IsNot Nothing Then ErrorHandling(30163, Me.Text, Me, "")
            ' No message when the connection object is Nothing.
            Return False
        End If
        If Check_DB_Format("MDB") = False Then
            ' A file that fails the format check has its connection closed before returning.
            pub_MDB_DatabaseVerbinding.Close()
            ErrorHandling(30232, Me.Text, Me, "")
            Return False
        End If

        ' The shared connection globals are set only once the connection and format checks have
        ' passed.
        pub_DB_Server_Type = "MDB"
        pub_DB_Host = ""
        pub_DB_Port = ""
        pub_DB_DatabaseName = GetCleanDatabaseName(_Path)
        pub_DB_User = ""
        pub_DB_Password = ""
        blGlobalHostedMySQLIsUsed = False

        Dim blMigrate As Boolean = funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString)
        ' Set before funcLocalUpgrade, which reads the version again after Frm_011; it is set back
        ' to False if the upgrade fails.
        blConnectStatus = True

        If Not funcLocalUpgrade(Get_DB_Version(pub_DB_Server_Type), blMigrate) Then
            pub_MDB_DatabaseVerbinding.Close()
            blConnectStatus = False
            Return False
        End If

        If blMigrate Then
            ' De gemigreerde database staat naast het oude bestand, als .accdb.
            pub_MDB_DatabaseVerbinding.Close()
            ' The same folder and file name with .accdb, e.g. D:\Muziek\db.mdb becomes
            ' D:\Muziek\db.accdb.
            pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"
            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
            funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)
            blConnectStatus = True
        End If

        subRememberOpenedDatabase("MDB", "", "", "", "", "")
        Return True
    End Function

    Private Function funcLocalOpenMySQL(ByVal _Host As String, ByVal _Port As String, ByVal _Database As String, ByVal _User As String, ByVal _Password As String) As Boolean
        Dim intPort As Integer
        ' A port that is not a whole number is refused with the same message as a failed
        ' connection.
        If Not Integer.TryParse(_Port, intPort) Then
            ErrorHandling(30138, Me.Text, Me, "")
            Return False
        End If
        If funcOpenConnectionWithDatabase("MySQL", "", _Host, _Port, _Database, _User, _Password, "", Me) = False Then
            ErrorHandling(30138, Me.Text, Me, "")
            Return False
        End If
        ' On a failed server version check, the connection is closed before the error.
        If DoCheckMySQLServerVersion(pub_MySQL_DatabaseVerbinding, False) = False Then
            pub_MySQL_DatabaseVerbinding.Close()
            ErrorHandling(30243, Me.Text, Me, "")
            Return False
        End If

        pub_DB_Server_Type = "MySQL"
        pub_DB_Host = _Host
        pub_DB_Port = _Port
        pub_DB_DatabaseName = _Database
        pub_DB_User = _User
        pub_DB_Password = _Password
        blGlobalHostedMySQLIsUsed = False
        blConnectStatus = True

        Dim intVersion As Short = Get_DB_Version(pub_DB_Server_Type)
        ' Privileges are checked only for 9 to 44, the versions funcLocalUpgrade sends through
        ' Frm_011; version 45 skips the check.
        If intVersion >= 9 And intVersion < 45 Then
            If DoCheckMySQLUserPrivileges(_Database) = False Then
                pub_MySQL_DatabaseVerbinding.Close()
                blConnectStatus = False
                ErrorHandling(30045, Me.Text, Me, "")
                Return False
            End If
        End If
        ' Migration applies only to Access, so MySQL passes False.
        If Not funcLocalUpgrade(intVersion, False) Then
            pub_MySQL_DatabaseVerbinding.Close()
            blConnectStatus = False
            Return False
        End If

        subRememberOpenedDatabase("MySQL", _Host, _Port, _Database, _User, _Password)
        Return True
    End Function

    ''' <summary>
    ''' Version 45 is current; 9 to 44 (and an .mdb to migrate) go through Frm_011.
    ''' </summary>
    Private Function funcLocalUpgrade(ByVal _Version As Short, ByVal _Migrate As Boolean) As Boolean
        ' Below 9 or above 45 is refused. Exactly 45 without migration needs nothing. Anything
        ' else, e.g. 30, or 45 with an .mdb to migrate, goes through Frm_011.
        If _Version < 9 Then
            ErrorHandling(30122, Me.Text, Me, "")
            Return False
        ElseIf _Version > 45 Then
            ErrorHandling(30123, Me.Text, Me, "")
            Return False
        ElseIf _Version = 45 And Not _Migrate Then
            Return True
        End If

        ' Normal cursor while Frm_011 is open; the wait cursor is restored afterwards.
        Cursor = Cursors.Arrow
        Dim frm011 As New Frm_011
        frm011.intReturnCurrentDBVersion = _Version
        frm011.interfaceMigrateToAccess2k16 = _Migrate
        frm011.ShowDialog()
        Cursor = Cursors.WaitCursor

        ' Success needs both OK from Frm_011 and a re-read version of 45; OK with the version
        ' still at 44 counts as failure.
        If frm011.DialogResult = DialogResult.OK And Get_DB_Version(pub_DB_Server_Type) = 45 Then
            Return True
        End If

        CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase " & strAppVersionNew & " vereist een geüpgraded database.", enumButtonType.TypeOK, enumIconType.TypeError)
        Return False
    End Function

End Class
