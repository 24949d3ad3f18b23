Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports MySql.Data.MySqlClient

Public Class Frm_996

    ''' <summary>
    ''' The IDs of the new messages on the news server (Frm_000.subLocalGetNews).
    ''' </summary>
    Public Property interface_lstMessageID As List(Of Integer)

    ''' <summary>
    ''' Message bodies, index-aligned with lstBerichten: an ID with no row adds to neither list,
    ''' keeping item i and body i together.
    ''' </summary>
    Private ReadOnly lstMessages As New List(Of String)

    Private Sub Frm_996_Load(sender As Object, e As EventArgs) Handles Me.Load
        lstBerichten.Items.Clear()
        lstMessages.Clear()

        ' Without IDs the news server is not contacted at all.
        If IsNothing(interface_lstMessageID) OrElse interface_lstMessageID.Count = 0 Then
            txtBericht.Text = "Er zijn geen nieuwe berichten."
            Exit Sub
        End If

        ' Starts from the stored value, so the saved last ID can only grow.
        Dim intLastMessageID As Integer = My.Settings.last_message_id
        Dim cnNews As New MySqlConnection(strNewsServerConnectionString)
        Try
            cnNews.Open()
            Dim cmdNews As New MySqlCommand("SELECT TBL_NEWS.ID, TBL_NEWS.DATE_PUBLISHED, TBL_NEWS.TITLE, TBL_NEWS.MESSAGE FROM TBL_NEWS WHERE TBL_NEWS.ID = @ID;", cnNews)
            ' One command is reused with its parameter reset for each ID, giving one query per
            ' message.
            cmdNews.Parameters.Add("@ID", MySqlDbType.Int32)
            For Each intMessageID As Integer In interface_lstMessageID
                cmdNews.Parameters("@ID").Value = intMessageID
                Using drNews As MySqlDataReader = cmdNews.ExecuteReader()
                    If drNews.Read() Then
                        Dim strDate As String = If(IsDBNull(drNews("DATE_PUBLISHED")), "", Format(CDate(drNews("DATE_PUBLISHED")), "dd-MM-yyyy"))
                        ' A NULL date leaves only the title; Trim drops the leading space.
                        lstBerichten.Items.Add(Trim(strDate & " " & NZ_str(drNews("TITLE"), "")))
                        lstMessages.Add(NZ_str(drNews("MESSAGE"), ""))
                        ' Only IDs actually found count towards the highest ID read.
                        If intMessageID > intLastMessageID Then intLastMessageID = intMessageID
                    End If
                End Using
            Next
        Catch ex As Exception
            ' An error keeps the messages read so far, and the last ID still advances for them.
            txtBericht.Text = "De berichten konden niet worden opgehaald."
        Finally
            cnNews.Close()
        End Try

        ' Gelezen berichten worden bij de volgende start niet meer gemeld.
        If intLastMessageID <> My.Settings.last_message_id Then
            My.Settings.last_message_id = intLastMessageID
            My.Settings.Save()
        End If

        ' Selecting the first item raises SelectedIndexChanged, which shows its body in
        ' txtBericht.
        If lstBerichten.Items.Count > 0 Then lstBerichten.SelectedIndex = 0
    End Sub

    Private Sub lstBerichten_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstBerichten.SelectedIndexChanged
        ' The bounds check covers index -1 when the selection is cleared.
        If lstBerichten.SelectedIndex >= 0 And lstBerichten.SelectedIndex < lstMessages.Count Then
            txtBericht.Text = lstMessages(lstBerichten.SelectedIndex)
        End If
    End Sub

    Private Sub btnSluiten_Click(sender As Object, e As EventArgs) Handles btnSluiten.Click
        Close()
    End Sub

End Class
