''' <summary>
''' Dialog that reopens the shared connection of the current database type and tells the caller the
''' outcome through DialogResult. On success it clears blDatabaseConnectionLost and closes with OK.
''' On failure it stays open and shows a message so the user can retry, and Annuleren closes it with
''' Cancel.
''' </summary>
Public Class Frm_006

    ''' <summary>
    ''' Opens the connection with the current database again; OK when it is restored.
    ''' </summary>
    Private Sub btnOpnieuwVerbinden_Click(sender As Object, e As EventArgs) Handles btnOpnieuwVerbinden.Click
        Dim blConnected As Boolean = False

        Cursor = Cursors.WaitCursor
        lblStatus.Text = "Verbinden met de database ..."
        lblStatus.Refresh()

        Try
            If pub_DB_Server_Type = "MDB" Then
                ' The connection is closed first because Open throws on a connection that is not
                ' closed.
                If pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MDB_DatabaseVerbinding.Close()
                pub_MDB_DatabaseVerbinding.Open()
                blConnected = (pub_MDB_DatabaseVerbinding.State = ConnectionState.Open)
            ElseIf pub_DB_Server_Type = "MySQL" Then
                If pub_MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MySQL_DatabaseVerbinding.Close()
                pub_MySQL_DatabaseVerbinding.Open()
                ' For MySQL, success is judged by a Ping to the server, not just by the connection
                ' state.
                blConnected = pub_MySQL_DatabaseVerbinding.Ping
            End If
        Catch ex As Exception
            blConnected = False
        End Try

        Cursor = Cursors.Arrow

        If blConnected Then
            blDatabaseConnectionLost = False
            DialogResult = DialogResult.OK
            Close()
        Else
            lblStatus.Text = "Er kon geen verbinding gemaakt worden met de database."
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
