''' <summary>
''' Fills the labels with the application version, release date, database version, database and
''' account when the form loads, showing "Database: -" when blConnectStatus is false; the OK button
''' only closes the form.
''' </summary>
Public Class Frm_801

    Private Sub Frm_801_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblTitel.Text = "MuziekDatabase " & strAppVersie
        lblVersie.Text = "Versie: " & strAppVersionNew & " (" & strAppVersieCompleet & ")"
        lblReleaseDatum.Text = "Releasedatum: " & intAppReleaseDate
        lblDatabaseVersie.Text = "Databaseversie: " & intDBVersie

        If blConnectStatus Then
            lblDatabase.Text = "Database: " & pub_DB_DatabaseName & " (" & pub_DB_Server_Type & ")"
        Else
            lblDatabase.Text = "Database: -"
        End If

        lblAccount.Text = "Account: " & My.Settings.acc_username & " (" & mdaGlobalAccountState.ToString & ")"
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub

End Class
