Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The artist window (Frm_325) and the dashboard (Frm_005) on a new music database in the local
' MariaDB: the add wizard, an alias, editing, band members, delete, the birthday list and the
' refusal of an empty artist name.
Public Class ArtistsDatabase
    Implements IDisposable

    Public Const Host As String = "127.0.0.1"
    Public Const AdminUser As String = "md_app_admin"
    Public Const AdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"
    ''' <summary>
    ''' Unique per fixture: "artists_t_" plus the first 10 hex digits of a GUID, a 20-character
    ''' name. Runs never meet an old database, and Dispose drops this one.
    ''' </summary>
    Public ReadOnly Name As String = "artists_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)

    Public Sub New()
        ' Targets the server's mysql system database; the connection is not opened here but handed
        ' to the program's create. Pooling=false means closing a connection ends its server
        ' session.
        Dim cn As New MySqlConnection("Server=" & Host & ";Port=3306;Database=mysql;Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";Pooling=false;")
        Assert.True(mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Maximum = 100}, cn))
    End Sub

    ''' <summary>
    ''' Points the program's global connection state at this database. AlbumDatabaseFixture sets the
    ''' same globals to its own database, so ShowAndWait and CreateArtist call this before each use
    ''' rather than once.
    ''' </summary>
    Public Sub OpenAsCurrent()
        Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", Host, "3306", Name, AdminUser, AdminPassword, "", Nothing))
        pub_DB_Server_Type = "MySQL"
        pub_DB_DatabaseName = Name
        _blConnectStatus = True
    End Sub

    ''' <summary>
    ''' Reads over a connection of its own, not the program's, so asserts see what reached the
    ''' server. Returns the first column of the first row, or Nothing when no row comes back.
    ''' </summary>
    Public Function Scalar(strSQL As String) As Object
        Using cn As New MySqlConnection("Server=" & Host & ";Port=3306;Database=" & Name & ";Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";Pooling=false;")
            cn.Open()
            Return New MySqlCommand(strSQL, cn).ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The drop goes over a fresh connection to the mysql database, with the generated name
        ' quoted in backticks.
        Using cn As New MySqlConnection("Server=" & Host & ";Port=3306;Database=mysql;Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";Pooling=false;")
            cn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS `" & Name & "`", cn).ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class ArtistTests
    Implements IClassFixture(Of ArtistsDatabase)

    ''' <summary>
    ''' All tests share this one database. Each test therefore creates artists under its own names,
    ''' and the birthday test filters by name.
    ''' </summary>
    Private ReadOnly db As ArtistsDatabase

    Public Sub New(fixture As ArtistsDatabase)
        db = fixture
    End Sub

    <Fact>
    Public Sub WizardAddsAPersonThatReadsBack()
        RunOnUiThread(
            Sub()
                Dim frm As New Frm_325 With {.interface_FormMode = enumFormMode.Add}
                ShowAndWait(frm)
                ClickButton(frm, frm.btnOK)                              'Stap 1: artiest, gegevens zelf invoeren
                Assert.True(frm.pnlStep3.Visible)
                frm.txtArtiest.Text = "Wizard Zangeres"
                frm.txtDatumA.Text = "12-05-1960"
                frm.txtGenre.Text = "Pop"
                frm.rbVrouw.Checked = True
                ClickButton(frm, frm.btnOK)
                ' A successful save closes and disposes the form, but interface_intArtiestID can
                ' still be read afterwards.
                Assert.True(frm.IsDisposed)

                Dim intID As Integer = frm.interface_intArtiestID
                Assert.True(intID > 0)
                ' A main artist is its own alias target, so the row must have ALIAS_ARTIEST_ID
                ' equal to its own id.
                Assert.Equal("Wizard Zangeres", db.Scalar("SELECT ARTIEST FROM TBL_101 WHERE ARTIEST_ID = " & intID & " AND ALIAS_ARTIEST_ID = " & intID))
                ' The expected string joins DATUMA, GESLACHT, PERSOON and the genre name from
                ' TBL_104: the typed date, 1 with rbVrouw checked, 1 for a person, and "Pop".
                Assert.Equal("12-05-1960|1|1|Pop", db.Scalar("SELECT CONCAT(DATUMA, '|', GESLACHT, '|', PERSOON, '|', GENRE) FROM TBL_501 INNER JOIN TBL_104 ON TBL_501.GENRE_ID = TBL_104.GENRE_ID WHERE ARTIEST_ID = " & intID))
            End Sub)
    End Sub

    <Fact>
    Public Sub WizardFillsTheArtistFromDiscogs()
        Using fxDiscogs As New SettingsTestFixture
            ' This variable is process-wide and not reset afterwards. It is set before the form is
            ' made, and the Discogs search in step 2 is expected to find the fixture's data.
            Environment.SetEnvironmentVariable("MUZIEKDATABASE_DISCOGS_API_URL", fxDiscogs.BaseUrl)
            ' Photos go under a temp folder named after the database, with a trailing separator.
            ' The folder is deleted after the form has closed.
            strGlobalFolderArtistFoto = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), db.Name)).FullName & IO.Path.DirectorySeparatorChar
            RunOnUiThread(
                Sub()
                    Dim frm As New Frm_325 With {.interface_FormMode = enumFormMode.Add}
                    ShowAndWait(frm)
                    frm.rbDiscogsDataGetExternalData.Checked = True
                    ClickButton(frm, frm.btnOK)                          'Stap 2: zoeken bij Discogs
                    frm.txtDiscogsSearch.Text = "Anna"
                    ClickButton(frm, frm.btnDiscogsSearch)
                    frm.lstvwDiscogsArtists.Items(0).Selected = True
                    ClickButton(frm, frm.btnOK)
                    Assert.True(frm.pnlStep3.Visible)
                    Assert.Equal("Anna Jansen|Anna Maria Jansen|Zangeres, lid van De Kleine Band.", frm.txtArtiest.Text & "|" & frm.txtEigenNaam.Text & "|" & frm.rtxtArtiestInformatie.Text)
                    Assert.NotNull(frm.pbxFoto.Image)
                    frm.Close()
                End Sub)
            IO.Directory.Delete(strGlobalFolderArtistFoto, True)
        End Using
    End Sub

    <Fact>
    Public Sub WizardAddsAnAliasToAnExistingArtist()
        RunOnUiThread(
            Sub()
                Dim intID As Integer = CreateArtist("Alias Hoofdartiest", True, "")
                Dim frm As New Frm_325 With {.interface_FormMode = enumFormMode.Add}
                ShowAndWait(frm)
                frm.rbToevoegenAlias.Checked = True
                frm.cbAliasArtiest.Text = "Alias Hoofdartiest"
                ' Setting Text raises no Leave event, so the private handler is invoked directly,
                ' with the combo box as sender.
                GetType(Frm_325).GetMethod("cbAliasArtiest_Leave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm.cbAliasArtiest, EventArgs.Empty})
                frm.txtAlias.Text = "De Alias"
                ClickButton(frm, frm.btnOK)
                Assert.True(frm.IsDisposed)

                ' Both sides are compared as Long because the scalar comes back boxed in the
                ' database's integer type, and a boxed value of another type would not compare
                ' equal to an Integer.
                Assert.Equal(CLng(intID), CLng(db.Scalar("SELECT ALIAS_ARTIEST_ID FROM TBL_101 WHERE ARTIEST = 'De Alias' AND IS_ALIAS = 1")))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditedDetailsAreSaved()
        RunOnUiThread(
            Sub()
                Dim intID As Integer = CreateArtist("Te Bewerken", True, "01-01-1950")
                Dim frm As Frm_325 = OpenForEdit(intID)
                Assert.Equal("Te Bewerken", frm.txtArtiest.Text)
                frm.txtEigenNaam.Text = "Echte Naam"
                frm.txtDatumB.Text = "02-02-2000"
                ClickButton(frm, frm.btnOK)
                Assert.True(frm.IsDisposed)

                Assert.Equal("Echte Naam|02-02-2000", db.Scalar("SELECT CONCAT(ORIGINELENAAM, '|', DATUMB) FROM TBL_501 WHERE ARTIEST_ID = " & intID))
            End Sub)
    End Sub

    <Fact>
    Public Sub BandMemberIsAddedToTheBand()
        RunOnUiThread(
            Sub()
                Dim intBandID As Integer = CreateArtist("De Band", False, "")
                Dim intMemberID As Integer = CreateArtist("Het Bandlid", True, "")
                Dim frm As Frm_325 = OpenForEdit(intBandID)

                ' The member is added straight to the private list by reflection, marked Created,
                ' without any member dialog. The OK click then has to store it.
                Dim lstMembers = CType(GetType(Frm_325).GetField("lstCollectionOfBandMembers", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), List(Of classBandMemberCollectionItem))
                lstMembers.Add(New classBandMemberCollectionItem With {.BandMemberID = intMemberID, .BandMemberAliasID = intMemberID, .BandMemberName = "Het Bandlid",
                                                                         .YearA = "1990", .YearB = "", .RoleCollection = New List(Of classRoleCollectionItem),
                                                                         .DatabaseAction = enumDatabaseAction.Created})
                ClickButton(frm, frm.btnOK)
                Assert.True(frm.IsDisposed)

                ' A second edit form reloads the band from the database. YearA 1990 with an empty
                ' YearB is expected to show as "1990 t/m ...".
                Dim frmBand As Frm_325 = OpenForEdit(intBandID)
                Assert.Equal(1, frmBand.lstvwBandMembers.Items.Count)
                Assert.Equal("Het Bandlid", frmBand.lstvwBandMembers.Items(0).Text)
                Assert.Equal("1990 t/m ...", frmBand.lstvwBandMembers.Items(0).SubItems(2).Text)
                frmBand.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub DeletedArtistIsGone()
        RunOnUiThread(
            Sub()
                Dim intID As Integer = CreateArtist("Weg Ermee", True, "")
                Dim frm As Frm_325 = OpenForEdit(intID)
                ' This is set before the click, so any modal form the delete button opens is
                ' answered Yes by the timer in RunOnUiThread.
                AnswerDialogs(DialogResult.Yes)
                ClickButton(frm, frm.btnArtistDelete)
                Assert.True(frm.IsDisposed)

                ' Both the artist row and its detail row must be gone.
                Assert.Equal(0L, CLng(db.Scalar("SELECT COUNT(*) FROM TBL_101 WHERE ARTIEST_ID = " & intID)))
                Assert.Equal(0L, CLng(db.Scalar("SELECT COUNT(*) FROM TBL_501 WHERE ARTIEST_ID = " & intID)))
            End Sub)
    End Sub

    <Fact>
    Public Sub EmptyArtistNameIsRefusedAndTheEditStaysOpen()
        RunOnUiThread(
            Sub()
                Dim intID As Integer = CreateArtist("Blijft Staan", True, "")
                Dim frm As Frm_325 = OpenForEdit(intID)
                frm.txtArtiest.Text = ""
                frm.txtEigenNaam.Text = "Niet Opgeslagen"
                ' The refusal is answered OK. The form must stay open and nothing is saved, so the
                ' typed own name never reaches ORIGINELENAAM.
                AnswerDialogs(DialogResult.OK)
                ClickButton(frm, frm.btnOK)

                Assert.False(frm.IsDisposed)
                Assert.Equal("Blijft Staan", db.Scalar("SELECT ARTIEST FROM TBL_101 WHERE ARTIEST_ID = " & intID))
                Assert.Equal("", db.Scalar("SELECT ORIGINELENAAM FROM TBL_501 WHERE ARTIEST_ID = " & intID))
                ' The loaded values are put back before Close.
                frm.txtArtiest.Text = "Blijft Staan"
                frm.txtEigenNaam.Text = ""
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub BirthdayListShowsTheTwoArtistsBornToday()
        RunOnUiThread(
            Sub()
                db.OpenAsCurrent()
                ' Birth dates are stored as "dd-MM-yyyy", so today's day and month plus any year
                ' is a birthday today. The artist born tomorrow must not be listed.
                Dim strToday As String = Today.ToString("dd-MM")
                Dim strOtherDay As String = Today.AddDays(1).ToString("dd-MM")
                CreateArtist("Jarige Een", True, strToday & "-1950")
                CreateArtist("Jarige Twee", True, strToday & "-1980")
                CreateArtist("Morgen Jarig", True, strOtherDay & "-1970")

                ' Only the birthday gallery is shown on the dashboard.
                blGlobalMDV_Gallery_IsShown_Birthday = True
                blGlobalMDV_Gallery_IsShown_Artist = False
                blGlobalMDV_Gallery_IsShown_Album = False
                Dim frm As New Frm_005
                ShowAndWait(frm)
                ' The list is filtered to this test's names because the shared database also holds
                ' other tests' artists. For example, "Te Bewerken" with 01-01-1950 would also
                ' appear on its birthday.
                Dim lstNames As List(Of String) = frm.pnlBirthdayContent.Controls.OfType(Of LinkLabel).Select(Function(x) x.Text).Where(Function(x) x.StartsWith("Jarige") Or x.StartsWith("Morgen")).ToList()
                frm.Close()

                Assert.Equal(2, lstNames.Count)
                Assert.True(lstNames(0).StartsWith("Jarige Een"))
                ' The age is this year minus the birth year, so 1950 gives Today.Year − 1950
                ' "jaar". Jarige Een (1950) is expected before Jarige Twee (1980).
                Assert.Contains((Today.Year - 1950) & " jaar", lstNames(0))
                Assert.True(lstNames(1).StartsWith("Jarige Twee"))
            End Sub)
    End Sub

#Region "Helpers"
    ' A person (or band) with genre "Pop" written by the program's own artist create.
    Private Function CreateArtist(strName As String, blPerson As Boolean, strDateA As String) As Integer
        db.OpenAsCurrent()
        ' A GENRE_ID of 0 is taken as not found. The first call then creates "Pop" with
        ' funcCreateGenre, and later calls reuse it.
        Dim objGenre = GetGenreID("Pop", 0, pub_DB_Server_Type)
        Dim objData As New class_ArtistData With {.strArtist = strName, .blIsPerson = blPerson, .strDateA = strDateA, .strState = "GECONTROLEERD",
                                                  .intGenreID = If(objGenre.GENRE_ID <> 0, objGenre.GENRE_ID, funcCreateGenre("Pop"))}
        ModDatabaseActions.funcArtistCreate(objData)
        ' The new id is read back from objData after funcArtistCreate.
        Return CInt(objData.intArtistID)
    End Function

    Private Function OpenForEdit(intID As Integer) As Frm_325
        Dim frm As New Frm_325 With {.interface_FormMode = enumFormMode.Edit, .interface_intArtiestID = intID}
        ShowAndWait(frm)
        Return frm
    End Function

    ' A click as the user makes it: the button takes the focus (validating the field left) first.
    Private Shared Sub ClickButton(frm As Form, btn As Button)
        frm.ActiveControl = btn
        btn.PerformClick()
    End Sub

    ''' <summary>
    ''' Twenty DoEvents passes let messages queued by Show, such as Shown, be handled before the
    ''' test touches the form.
    ''' </summary>
    Private Sub ShowAndWait(frm As Form)
        db.OpenAsCurrent()
        frm.Show()
        For i As Integer = 1 To 20
            Application.DoEvents()
        Next
    End Sub

    ' Every message box of the program is answered with drAnswer (OK unless a test asks Yes).
    Private Shared drAnswer As DialogResult = DialogResult.OK

    ''' <summary>
    ''' drAnswer is Shared, so the timer in RunOnUiThread reads it. RunOnUiThread resets it to OK
    ''' after every body.
    ''' </summary>
    Private Shared Sub AnswerDialogs(drNewAnswer As DialogResult)
        drAnswer = drNewAnswer
    End Sub

    ''' <summary>
    ''' Runs body on a new STA thread and waits for it. A form timer there sets DialogResult to
    ''' drAnswer on every open modal form every 200 ms, which closes it. An exception in body is
    ''' caught on that thread and rethrown here with the same message, since an unhandled one there
    ''' would not fail the test.
    ''' </summary>
    Private Shared Sub RunOnUiThread(body As Action)
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Dim tmrAnswer As New Timer With {.Interval = 200}
                AddHandler tmrAnswer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.Modal Then f.DialogResult = drAnswer
                        Next
                    End Sub
                tmrAnswer.Start()
                Try
                    body()
                Catch ex As Exception
                    exError = ex
                Finally
                    tmrAnswer.Dispose()
                    drAnswer = DialogResult.OK
                End Try
            End Sub)
        ' The apartment must be set before Start; WinForms forms and dialogs need a
        ' single-threaded apartment.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
    End Sub
#End Region

End Class
