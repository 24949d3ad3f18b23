Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_000
    Inherits System.Windows.Forms.Form

#Region "Declarations start"
    ''' <summary>
    ''' Set by the probe of the accounts server port in Frm_000_Shown; without an open port the
    ''' application closes.
    ''' </summary>
    Private blPortIsOpen As Boolean = False
    Private blCommandLineArgumentSkipPortCheck As Boolean = False
    Private blCloseAppDueToMaintenance As Boolean = False

    ' Nieuwsserver: dezelfde server als de accountserver
    Private strTempNewsServerAddress As String = "db-server.example"
    Private strTempNewsServerPort As String = "3306"
    Private strNewsServerIPAddress As String = ""
#End Region

    Private Sub Frm_000_Load(sender As Object, e As EventArgs) Handles Me.Load
        swX = Stopwatch.StartNew()
        dtAppStarted = Now
        lstMessageID = New List(Of Integer)

        ' Menu, werkbalk en statusbalk in de stand "geen verbinding"
        blConnectStatus = False
        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Unknown
    End Sub

    Private Sub Frm_000_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blGlobalConfirmOnClosingApp = True And blConnectStatus = True And blCloseDueToAccountExpiration = False And e.CloseReason = CloseReason.UserClosing Then
            If CustomMessagebox(Text, Me, "Wil je MuziekDatabase afsluiten?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        tmrAppUptime.Enabled = False
        tmrDatabaseConnection.Enabled = False
        tmrNewsButton.Enabled = False

        ' Log einde sessie; zie funcLocalCheckCorrectlyClosedApp bij de volgende start
        If blCommandLineArgumentSkipAppLogging = False And Not String.IsNullOrEmpty(strSessionID) Then
            dtSessionEnd = Now
            subLogApplicationSessionEnd(strSessionID, dtSessionEnd)
        End If

        If pub_MySQL_DatabaseVerbinding.State = ConnectionState.Open Then
            pub_MySQL_DatabaseVerbinding.Close()
        End If
        If pub_MDB_DatabaseVerbinding IsNot Nothing AndAlso pub_MDB_DatabaseVerbinding.State = ConnectionState.Open Then
            pub_MDB_DatabaseVerbinding.Close()
        End If

        subAudioShutDown()

        WriteToLog("", "Frm_000.Frm_000_FormClosing", If(IsNothing(swX), 0, swX.ElapsedMilliseconds), "MuziekDatabase closed.", False)
    End Sub

    ''' <summary>
    ''' Reads the messages newer than _LastMessageID from the news server; when there are any, the
    ''' news button blinks until it is clicked (tsbtnMessageNotification_Click opens Frm_996).
    ''' </summary>
    Public Sub subLocalGetNews(ByVal _LastMessageID As Integer)
        Dim swNews As Stopwatch = Stopwatch.StartNew()
        Dim strComment As String

        lstMessageID = New List(Of Integer)

        Dim conNews As New MySql.Data.MySqlClient.MySqlConnection(strNewsServerConnectionString)
        Try
            conNews.Open()
            Dim command As New MySql.Data.MySqlClient.MySqlCommand("SELECT TBL_NEWS.ID FROM TBL_NEWS WHERE TBL_NEWS.ID > @LastMessageID ORDER BY TBL_NEWS.ID", conNews)
            command.Parameters.AddWithValue("@LastMessageID", _LastMessageID)
            Using Reader As MySql.Data.MySqlClient.MySqlDataReader = command.ExecuteReader()
                Do While Reader.Read
                    lstMessageID.Add(CInt(Reader("ID")))
                Loop
            End Using
            strComment = "News fetched; count of new messages = " & lstMessageID.Count & "."
        Catch ex As Exception
            strComment = "EXCEPTION: News not fetched; no connection with news server."
        Finally
            conNews.Close()
        End Try

        If lstMessageID.Count > 0 Then
            tsbtnMessageNotification.Visible = True
            tmrNewsButton.Enabled = True
        Else
            tsbtnMessageNotification.Visible = False
            tmrNewsButton.Enabled = False
        End If

        WriteToLog("", "Frm_000.subLocalGetNews", swNews.ElapsedMilliseconds, strComment, False)
    End Sub

    ''' <summary>
    ''' After a resize of the desktop the panels of Frm_005 are laid out again.
    ''' </summary>
    Public Sub subLocalReOpenMuziekDatabaseDesktop()
        If WindowState = FormWindowState.Minimized Then Exit Sub
        For Each frm As Form In MdiChildren
            If TypeOf frm Is Frm_005 Then
                CType(frm, Frm_005).subLocalArrangePanels()
            End If
        Next
    End Sub

End Class
