' Drives a management window for a music database that can sit in an Access file over OLE DB
' ("MDB") or on a MySQL server; every database call branches on that server type string and uses
' the already-open shared connection for it. Switching tabs fills each page on demand. The
' statistics are printed by flattening the statistics list view's groups into lstPrintArray, which
' the PrintPage handler walks page after page. It uses shared state (blHeaderPrinted,
' siCurrentPageNumber, xPosValue, blNextPage, LastPrintedItem, intLastH), so the print buttons
' must clear and refill the list and reset these values before each run. Other handlers list and
' drop hosted MySQL databases of the stored account, and run user-typed INSERT, DELETE or UPDATE
' statements.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports Newtonsoft.Json

Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form
    'Beheer.

#Region "Private/Public functions/subs"
    ''' <summary>
    ''' Sums AANSCHAFPRIJS over every row of TBL_502 with one aggregate query, sent over the shared
    ''' connection chosen by str_DB_Server_Type, and returns the total as text; any server type
    ''' other than "MDB" or "MySQL" returns an empty string.
    ''' </summary>
    Public Function GetTotalPrice(ByVal str_DB_Server_Type As String) As String
        Dim strAankoopPrijs As String = ""
        Dim strSQL As String

        strSQL = "SELECT Sum(TBL_502.AANSCHAFPRIJS) AS TOTAALBEDRAG "
        strSQL = strSQL + "FROM TBL_502"


        If str_DB_Server_Type = "MDB" Then
            Dim MDB_MDBCmd As OleDbCommand
            Dim MDB_RecordSet As OleDbDataReader

            MDB_MDBCmd = New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)

            MDB_RecordSet = MDB_MDBCmd.ExecuteReader(CommandBehavior.Default)

            While MDB_RecordSet.Read()
                If MDB_RecordSet.HasRows Then
                    ' The aggregate yields a single row, so this loop body runs once and NZ_str
                    ' receives the possibly null sum with 0 as its second argument.
                    strAankoopPrijs = NZ_str((MDB_RecordSet("TOTAALBEDRAG")), 0)
                Else
                    strAankoopPrijs = "0"
                End If
            End While

            ' The reader must be closed because the shared connection is reused by other commands
            ' of the form.
            MDB_RecordSet.Close()

        ElseIf str_DB_Server_Type = "MySQL" Then
            Dim MySQL_GetTotalPrice_Cmd As MySqlCommand
            Dim MySQL_GetTotalPrice_RecordSet As MySqlDataReader

            MySQL_GetTotalPrice_Cmd = New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)

            MySQL_GetTotalPrice_RecordSet = MySQL_GetTotalPrice_Cmd.ExecuteReader(CommandBehavior.Default)


            While MySQL_GetTotalPrice_RecordSet.Read()
                If MySQL_GetTotalPrice_RecordSet.HasRows Then
                    strAankoopPrijs = NZ_str(MySQL_GetTotalPrice_RecordSet("TOTAALBEDRAG"), 0)
                Else
                    strAankoopPrijs = "0"
                End If
            End While

            ' A MySQL connection allows only one open data reader at a time, so leaving this
            ' reader open would make the next command on pub_MySQL_DatabaseVerbinding fail.
            MySQL_GetTotalPrice_RecordSet.Close()
        End If

        Return (strAankoopPrijs)
    End Function
#End Region

#Region "Tab database statistieken"
    ''' <summary>
    ''' Unlike a tab switch, this button reloads and reformats the statistics on every click, so it
    ''' is the way to refresh figures after they were cached.
    ''' </summary>
    Private Sub btnVernieuwDatabaseStatistieken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVernieuwDatabaseStatistieken.Click
        'Statistieken van de database ophalen
        Call GetDatabaseStatistieken()

        'Resultaten formatteren voor weergave
        Call Opmaak_LstvStatistieken()
    End Sub

    ''' <summary>
    ''' Dispatches on the Name of the newly selected tab page, so renaming a tab page in the
    ''' designer silently disables its branch here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "tpgDatabaseStatistics" Then
            ' Statistics are fetched only on the first visit; because the flag is set after this
            ' block, later visits show the list as it was, until the refresh button is used.
            If blDatabaseStatistiekenOpgehaald = False Then
                Me.Cursor = Cursors.WaitCursor

                'Statistieken van de database ophalen
                Call GetDatabaseStatistieken()

                'Resultaten formatteren voor weergave
                Call Opmaak_LstvStatistieken()

                Me.Cursor = Cursors.Arrow
            End If
            blDatabaseStatistiekenOpgehaald = True
        ElseIf TabControl1.SelectedTab.Name = "tpgMDBCreateBackUp" Then
            ' The full path is shown first and handed to subLocalGetBackups together with the
            ' server type, and only then is the label shortened.
            lblBackupLocatie.Text = strTemlBackUpLocation

            subLocalGetBackups(strTemlBackUpLocation, pub_DB_Server_Type)

            subAdjustColumnWidthsOfListviews(lstvBackups)

            ' Both branches store the full path in Tag and let funcAbbreviateFolderLabel compute a
            ' shortened Text from the label itself; for any other server type the label keeps the
            ' full path.
            If pub_DB_Server_Type = "MDB" Then
                'Normale label substitutie
                lblBackupLocatie.Tag = strTemlBackUpLocation
                lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
            ElseIf pub_DB_Server_Type = "MySQL" Then
                'Normale label substitutie
                lblBackupLocatie.Tag = strTemlBackUpLocation
                lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
            End If

        ElseIf TabControl1.SelectedTab.Name = "tpgMyHostedDatabases" Then
            subAdjustColumnWidthsOfListviews(lstvHostedDatabases)
        ElseIf TabControl1.SelectedTab.Name = "tpgMaintenance" Then
            'Eventuele oude waarden wissen
            pbTitle.Visible = False
            ' Each attribute's picture box is hidden and its label emptied, so results from an
            ' earlier visit are not shown before subLocalUpdateTabPageMaintenance refreshes the
            ' page.
            lblTitle.Text = ""
            pbComposer.Visible = False
            lblComposer.Text = ""
            pbCountry.Visible = False
            lblCountry.Text = ""
            pbCity.Visible = False
            lblCity.Text = ""
            pbGenre.Visible = False
            lblGenre.Text = ""
            pbQuality.Visible = False
            lblQuality.Text = ""
            pbLanguage.Visible = False
            lblLanguage.Text = ""
            pbPublisher.Visible = False
            lblPublisher.Text = ""
            pbFilm.Visible = False
            lblFilm.Text = ""
            pbVersion.Visible = False
            lblVersion.Text = ""
            pbShop.Visible = False
            lblShop.Text = ""

            ' Both maintenance buttons start disabled on every visit to the tab.
            btnCheckUnusedAttributes.Enabled = False
            btnDeleteUnusedAttributes.Enabled = False

            subLocalUpdateTabPageMaintenance()
        End If
    End Sub
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Printing of Database statistics"
    'Tijdelijke bijzonderheden
    Dim intLastH As Integer = 0
    ''' <summary>
    ''' Flat print list of HEADER and ITEM entries built by MyPrintArray_Populate; PrintPage walks
    ''' it in order and skips entries flagged as printed. intLastH holds the index that ended the
    ''' previous page and is reset to 0 after each print run.
    ''' </summary>
    Dim lstPrintArray As New List(Of ar_Print)

    ''' <summary>
    ''' Holds the entry to look for, so that FindLine can be passed as a Predicate to
    ''' List.FindIndex, which returns the index of the first element that Equals adr.
    ''' </summary>
    Structure fl
        Dim adr As ar_Print

        Function FindLine(ByVal item As ar_Print) As Boolean
            Return item.Equals(adr)
        End Function
    End Structure

    ''' <summary>
    ''' Raised once per page; draws entries until the vertical position comes within 70 units of the
    ''' page bottom, then decides via LastPrintedItem and intLastH whether another page is needed.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim lfl As New fl
        Dim intLetterBreedte As Single

        'Definitie fonts
        Dim objFont As New Font("Verdana", 8, FontStyle.Regular)
        Dim objHeaderFont As New Font("Verdana", 8, FontStyle.Bold Or FontStyle.Underline)
        Dim objTitleFont As New Font("Verdana", 12, FontStyle.Bold)
        Dim objSignatureFont As New Font("Verdana", 8, FontStyle.Regular)

        'Definitie van een locatie
        Dim xPos, yPos, intLetterhoogte As Single

        'Definitie page units
        e.Graphics.PageUnit = GraphicsUnit.Display

        'Definities margins
        e.PageSettings.Margins.Left = 60
        e.PageSettings.Margins.Top = 60
        e.PageSettings.Margins.Top = 60
        e.PageSettings.Margins.Bottom = 60


        'Initializeer de locatie-variabelen
        xPos = e.PageSettings.Margins.Left
        yPos = e.PageSettings.Margins.Top

        ' xPosValue persists between pages and is seeded only when zero, to 250 units right of the
        ' left margin; with a 60 margin that is 310.
        If xPosValue = 0 Then
            xPosValue = xPos + 250
        End If

        'Initializeer de overige variabelen
        Dim i As Integer
        Dim intTotalWidth As Single
        Dim i_found As Integer = 0
        ' Labels wider than this limit are split over two lines; a page 850 wide gives a limit of
        ' 650.
        intTotalWidth = e.PageBounds.Width - 200
        e.HasMorePages = False
        Dim blCheckMore As Boolean = True

        'Print de hoofding
        If blHeaderPrinted = False Then
            ' The title block appears only on the first page, because blHeaderPrinted is set here
            ' and cleared only by the print buttons.
            e.Graphics.DrawString("Databasestatiestieken", objTitleFont, Brushes.Black, xPos, yPos, New StringFormat())
            intLetterhoogte = objTitleFont.GetHeight(e.Graphics)
            yPos = yPos + (2 * intLetterhoogte)
            e.Graphics.DrawString("Database: " & pub_DB_DatabaseName, objFont, Brushes.Black, xPos, yPos, New StringFormat())
            intLetterhoogte = objFont.GetHeight(e.Graphics)
            yPos = yPos + intLetterhoogte
            e.Graphics.DrawString("Tijd: " & Now(), objFont, Brushes.Black, xPos, yPos, New StringFormat())
            intLetterhoogte = objFont.GetHeight(e.Graphics)

            blHeaderPrinted = True
        End If


        'Print het lijstje
        For Each lp In lstPrintArray
            If lp.blPrinted = False Then
                ' Entries that do not fit stay unprinted for the next page; on a page 1100 high,
                ' drawing stops once yPos reaches 1030.
                If yPos < e.PageBounds.Height - 70 Then
                    ' Remembered so that, after the loop, FindIndex can tell how far through the
                    ' list this page got.
                    LastPrintedItem = lp

                    If lp.ItemType = "HEADER" Then
                        ' Saved with a "(vervolg)" suffix so a group split across pages gets its
                        ' header repeated on the next page.
                        strLastPrinterHeader = lp.strValue1 & " (vervolg)"
                        blNextPage = False

                        'Precalculate the width for every value in the colum and adjust the xPosValue accordingly
                        i = i_found + 1
                        Dim yPosHeader As Single
                        yPosHeader = yPos

                        'Print the Columnheader
                        yPos = yPos + (2 * intLetterhoogte)
                        e.Graphics.DrawString(lp.strValue1, objHeaderFont, Brushes.Black, xPos, yPos, New StringFormat())
                        lp.blPrinted = True
                        intLetterhoogte = objHeaderFont.GetHeight(e.Graphics)
                        yPos = yPos + (2 * intLetterhoogte)

                        'Reset xPosValue
                        xPosValue = xPos

                        Dim blAdd As Boolean = False

                        'Identificeer de maximale waarde van de volgende items
                        intLetterBreedte = 0

                        i = i_found + 1
                        ' blAdd switches on only after the current header has been passed and off
                        ' again at the next header, so only this group's items are measured;
                        ' labels 120 and 180 wide with a 60 margin give an xPosValue of 240.
                        For Each lpItem In lstPrintArray
                            If blAdd = True Then
                                If lpItem.ItemType = "ITEM" Then
                                    Dim intLetterBreedteTijdelijk As Single
                                    Dim xPosTijdelijk As Single

                                    'Eventuele maximum letterbreedte aanpassen
                                    intLetterBreedteTijdelijk = GetTextWidth(lpItem.strValue1, objFont)
                                    If intLetterBreedteTijdelijk > intLetterBreedte Then
                                        intLetterBreedte = intLetterBreedteTijdelijk
                                    End If

                                    'Eventuele xPosValue van dit item aanpassen
                                    xPosTijdelijk = xPos + intLetterBreedteTijdelijk
                                    If xPosTijdelijk > xPosValue Then
                                        xPosValue = xPosTijdelijk
                                    End If
                                ElseIf lpItem.ItemType = "HEADER" Then
                                    blAdd = False
                                End If
                            End If
                            If lpItem.Equals(lp) Then
                                blAdd = True
                            End If
                        Next
                    ElseIf lp.ItemType = "ITEM" Then
                        Dim xPosData, xPosDataTotaal As Single

                        ' blNextPage is set only when another page was requested, so the
                        ' continuation header appears once, before the first item on a new page
                        ' that does not start with a header.
                        If blNextPage = True Then
                            e.Graphics.DrawString(strLastPrinterHeader, objHeaderFont, Brushes.Black, xPos, yPos, New StringFormat())
                            intLetterhoogte = objHeaderFont.GetHeight(e.Graphics)
                            yPos = yPos + (2 * intLetterhoogte)
                            blNextPage = False
                        End If


                        'Bereken de locaties voor de data
                        'Kolom 1
                        If xPosValue > e.PageBounds.Width - 200 Then
                            'Foutief bovengrens overschreden
                            xPosValue = 0
                            xPosData = xPos + 250
                            xPosDataTotaal = xPosData + 70
                        ElseIf xPosValue <= xPos + 250 Then
                            'Foutief ondergrens overschreden, stel de waarde opnieuw in
                            xPosValue = xPos + 250
                            xPosData = xPos + 250
                            xPosDataTotaal = xPosData + 70
                        Else
                            'Normale berekening
                            xPosData = xPosValue + 50
                            xPosDataTotaal = xPosData + 70
                        End If

                        'Print kolom 1

                        If GetTextWidth(lp.strValue1, objFont) > intTotalWidth Then
                            Dim strTijdelijkeTekst As String
                            Dim intLen As Int16

                            strTijdelijkeTekst = lp.strValue1
                            intLen = Len(strTijdelijkeTekst)

                            Do
                                intLen = InStrRev(strTijdelijkeTekst, " ", intLen - 1)
                                strTijdelijkeTekst = Mid(strTijdelijkeTekst, 1, intLen)
                            Loop Until GetTextWidth(strTijdelijkeTekst, objFont) < intTotalWidth

                            e.Graphics.DrawString(Mid(lp.strValue1, 1, intLen), objFont, Brushes.Black, xPos, yPos, New StringFormat())
                            intLetterhoogte = objFont.GetHeight(e.Graphics)
                            yPos = yPos + intLetterhoogte

                            e.Graphics.DrawString(Mid(lp.strValue1, intLen + 1), objFont, Brushes.Black, xPos + 50, yPos, New StringFormat())

                            ' Values are right-aligned by drawing them at the column end minus
                            ' their measured width.
                            intLetterBreedte = GetTextWidth(lp.strvalue2, objFont)
                            e.Graphics.DrawString(lp.strvalue2, objFont, Brushes.Black, xPosData - intLetterBreedte, yPos, New StringFormat())
                        Else
                            e.Graphics.DrawString(lp.strValue1, objFont, Brushes.Black, xPos, yPos, New StringFormat())
                            intLetterBreedte = GetTextWidth(lp.strvalue2, objFont)
                            e.Graphics.DrawString(lp.strvalue2, objFont, Brushes.Black, xPosData - intLetterBreedte, yPos, New StringFormat())
                        End If

                        lp.blPrinted = True

                        'Kolom 2
                        If lp.strValue3 <> "" Then
                            Dim xPos2 As Single
                            xPos2 = xPosValue + 100 - GetTextWidth(lp.strValue3, objFont)
                            intLetterBreedte = GetTextWidth(lp.strValue3, objFont)
                            e.Graphics.DrawString(lp.strValue3, objFont, Brushes.Black, xPosDataTotaal - intLetterBreedte, yPos, New StringFormat())
                        End If

                        intLetterhoogte = objFont.GetHeight(e.Graphics)
                        yPos = yPos + intLetterhoogte
                    End If
                End If
            End If

        Next

        'Print de voettekst
        e.Graphics.DrawString("Databasestatistieken; pagina " & siCurrentPageNumber, objSignatureFont, Brushes.Black, xPos, e.PageBounds.Height - 50, New StringFormat())

        'Bereken het volgende paginanummer
        siCurrentPageNumber = siCurrentPageNumber + 1

        'Kijk of er nog items in de lijst zitten
        lfl.adr = LastPrintedItem
        Dim i_LastH As Integer
        i_LastH = lstPrintArray.FindIndex(AddressOf lfl.FindLine)

        If i_LastH < lstPrintArray.Count - 1 And i_LastH > intLastH Then
            e.HasMorePages = True
            blNextPage = True
        Else
            e.HasMorePages = False
        End If
        intLastH = i_LastH

        ' The four fonts are created anew for each page, so they are released here each time.
        objFont.Dispose()
        objHeaderFont.Dispose()
        objTitleFont.Dispose()
        objSignatureFont.Dispose()
    End Sub


    ''' <summary>
    ''' Appends without clearing, so callers clear lstPrintArray first. Each list view group gives
    ''' one HEADER entry followed by one ITEM per row, taking the first two sub-items and a third
    ''' only when the row has more than two; every row therefore needs at least two sub-items.
    ''' </summary>
    Public Sub MyPrintArray_Populate()
        Dim lstvGroup As ListViewGroup
        Dim pa As ar_Print
        For Each lstvGroup In lstvStatistieken.Groups
            pa = New ar_Print
            pa.blPrinted = False
            pa.ItemType = "HEADER"
            pa.strValue1 = lstvGroup.Header
            pa.strvalue2 = ""
            pa.strvalue2 = ""
            lstPrintArray.Add(pa)

            Dim lstvGroupText As ListViewItem
            For Each lstvGroupText In lstvGroup.Items
                pa = New ar_Print
                pa.blPrinted = False
                pa.ItemType = "ITEM"
                pa.strValue1 = lstvGroupText.SubItems(0).Text
                pa.strvalue2 = lstvGroupText.SubItems(1).Text
                If lstvGroupText.SubItems.Count > 2 Then
                    pa.strValue3 = lstvGroupText.SubItems(2).Text
                Else
                    pa.strValue3 = ""
                End If
                lstPrintArray.Add(pa)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Measures on a Graphics created from the form and disposes it after each call; PrintPage
    ''' calls this several times per row, creating a new Graphics every time.
    ''' </summary>
    Public Function GetTextWidth(ByVal strInput As String, ByVal fntFont As Font) As Single
        Dim grfTemp = CreateGraphics()

        ' You need to change measurestring 
        ' In your drawstring measure code
        Dim TextWidth As Single

        TextWidth = grfTemp.MeasureString(strInput, fntFont).Width
        grfTemp.Dispose()

        GetTextWidth = TextWidth
    End Function

    ''' <summary>
    ''' Needs at least one installed printer, otherwise ErrorHandling is called with code 30226. The
    ''' print list is rebuilt and the header flag and page number reset before the preview dialog
    ''' renders the pages, and intLastH is zeroed afterwards so the next run starts fresh.
    ''' </summary>
    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        If PrinterSettings.InstalledPrinters.Count > 0 Then
            Dim result As DialogResult

            'Initialiseer de prints
            lstPrintArray.Clear()
            Call MyPrintArray_Populate()

            blHeaderPrinted = False
            siCurrentPageNumber = 1
            PrintPreviewDialog1.Document = PrintDocument1
            result = PrintPreviewDialog1.ShowDialog()
            intLastH = 0
        Else
            Call ErrorHandling(30226, Me.Text, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Same preparation as the preview, but sends the document straight to the printer.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If PrinterSettings.InstalledPrinters.Count > 0 Then
            'Initialiseer de prints
            lstPrintArray.Clear()
            Call MyPrintArray_Populate()

            blHeaderPrinted = False
            siCurrentPageNumber = 1

            PrintDocument1.Print()
            intLastH = 0
        Else
            Call ErrorHandling(30226, Me.Text, Me, "")
        End If
    End Sub
#End Region

#Region "Tab backup"

    'Local Variables

#End Region

#Region "Mijn gehoste databases"
    ''' <summary>
    ''' Opens its own connection to the accounts server and lists the hosted databases whose e-mail
    ''' and password hash match the stored account settings, passed as command parameters. The row
    ''' named like the db_databasename setting is shown bold and tagged CONNECTED, which the drop
    ''' handler checks to refuse it. Rows are appended to the list without clearing it first.
    ''' </summary>
    Public Sub HostedDatabaseGet()

        Dim AccountsMySQLCmd As MySqlCommand
        Dim AccountsMySQLRecordSet As MySqlDataReader
        Dim AccountsMySQLSQL As String
        Dim blConnectionAccountsMySQLDatabaseOpen As Boolean
        Dim oMySQLConnectionAccounts As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()

        Dim lstvFont As New Font(lstvHostedDatabases.Font.Name, lstvHostedDatabases.Font.Size, FontStyle.Regular)
        Dim lstvFontMy As New Font(lstvHostedDatabases.Font.Name, lstvHostedDatabases.Font.Size, FontStyle.Bold)

        'Get all the tables in the database
        AccountsMySQLSQL = "SELECT DB_MD_MGMT.TBL_DATABASES.DATABASE_NAME, "
        AccountsMySQLSQL = AccountsMySQLSQL + "DB_MD_MGMT.TBL_DATABASES.DATABASE_CREATED, "
        AccountsMySQLSQL = AccountsMySQLSQL + "DB_MD_MGMT.TBL_DATABASES.DATABASE_LAST_USED "
        AccountsMySQLSQL = AccountsMySQLSQL + "FROM DB_MD_MGMT.TBL_DATABASES "
        AccountsMySQLSQL = AccountsMySQLSQL + "WHERE DB_MD_MGMT.TBL_DATABASES.EMAILADRES = @emailadres "
        AccountsMySQLSQL = AccountsMySQLSQL + "AND DB_MD_MGMT.TBL_DATABASES.DATABASE_PASSWORD_HASH = @passwordhash;"

        ' Provide the ConnectionString property values.
        oMySQLConnectionAccounts.ConnectionString = strAccountsServerConnectionString

        'Probeer de verbinding te openen met de databank
        If oMySQLConnectionAccounts.State = ConnectionState.Open Then
            oMySQLConnectionAccounts.Close()
        End If

        ' A failed open is swallowed; the flag then skips the query and the list stays unchanged.
        Try
            oMySQLConnectionAccounts.Open()
            blConnectionAccountsMySQLDatabaseOpen = True
        Catch
            blConnectionAccountsMySQLDatabaseOpen = False
        End Try

        If blConnectionAccountsMySQLDatabaseOpen = True Then


            AccountsMySQLCmd = New MySqlCommand(AccountsMySQLSQL, oMySQLConnectionAccounts)
            AccountsMySQLCmd.Parameters.AddWithValue("@emailadres", My.Settings.acc_username)
            AccountsMySQLCmd.Parameters.AddWithValue("@passwordhash", My.Settings.acc_password_hash)

            AccountsMySQLRecordSet = AccountsMySQLCmd.ExecuteReader(CommandBehavior.Default)

            If AccountsMySQLRecordSet.HasRows Then

                While AccountsMySQLRecordSet.Read()
                    Dim lstvItem As New ListViewItem()

                    ' The Tag string set here is the only thing the drop handler uses to tell the
                    ' open database from the others.
                    If AccountsMySQLRecordSet("DATABASE_NAME") = My.Settings.db_databasename Then
                        lstvItem.Font = lstvFontMy
                        lstvItem.Tag = "CONNECTED"
                    Else
                        lstvItem.Font = lstvFont
                        lstvItem.Tag = "NOT_CONNECTED"
                    End If

                    lstvItem.Text = AccountsMySQLRecordSet("DATABASE_NAME")
                    lstvItem.SubItems.Add(AccountsMySQLRecordSet("DATABASE_CREATED"))
                    lstvItem.SubItems.Add(AccountsMySQLRecordSet("DATABASE_LAST_USED"))
                    lstvHostedDatabases.Items.Add(lstvItem)
                End While
            End If
            AccountsMySQLRecordSet.Close()
            oMySQLConnectionAccounts.Close()

        End If
    End Sub


    ''' <summary>
    ''' Needs exactly one selected row tagged NOT_CONNECTED and a Yes to the warning. It then runs
    ''' four steps in order on a root-level connection to the "mysql" database with pooling off:
    ''' revoke privileges, drop the database, delete its tracking row with the "DELETE" action, and
    ''' delete the cloud user. Each step runs only if the previous one returned True, so a failure
    ''' leaves the earlier steps done, and the row is removed from the list only after all four
    ''' succeed.
    ''' </summary>
    Private Sub btnHostedDatabaseDrop_Click_1(sender As Object, e As EventArgs) Handles btnHostedDatabaseDrop.Click

        Dim SelectedDatabaseItem As ListViewItem
        Dim strMySQLConnectionString As String
        Dim oMySQLConnectionRoot As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()
        Dim blDropDatabaseSuccess As Boolean = False

        'Check how many selected items and act according
        If lstvHostedDatabases.SelectedItems.Count = 1 Then
            SelectedDatabaseItem = lstvHostedDatabases.SelectedItems(0)

            'Watch wether the database is in use
            If SelectedDatabaseItem.Tag = "NOT_CONNECTED" Then
                If CustomMessagebox(Me.Text, Me, "Weet je zeker dat je database" & vbNewLine & SelectedDatabaseItem.Text & vbNewLine & "wilt verwijderen? Deze actie kan niet teruggedraaid worden!", enumButtonType.TypeYesNo, enumIconType.TypeWarning) Then

                    Me.Cursor = Cursors.WaitCursor

                    'Drop the database
                    strMySQLConnectionString = "Database=mysql;Data Source=" & strGlobalHostedMySQLHostName & ";User Id=" & strGlobalHostedMySQLSysAdminUserName & ";Password=" & strGlobalHostedMySQLSysAdminPassword & ";Port=" & strGlobalHostedMySQLPort & ";Pooling=false;"

                    oMySQLConnectionRoot.ConnectionString = strMySQLConnectionString

                    ' The MySQL user name is looked up before anything is removed, because both
                    ' the privilege revoke and the final user deletion need it.
                    Dim strDatabaseUserName As String = GetHostedMySQLDatabaseUserName(My.Settings.acc_username, My.Settings.acc_password_hash, SelectedDatabaseItem.Text)

                    'Revoke the privileges of the MySQL user to this table
                    If RevokeMySQLPrivileges(strDatabaseUserName, SelectedDatabaseItem.Text, oMySQLConnectionRoot) = True Then
                        'Drop the database
                        If DropHostedMySQLDatabase(SelectedDatabaseItem.Text, oMySQLConnectionRoot) = True Then
                            'Delete the tracking of the MySQL database on central DB_MD_MGMT
                            If AddHostedUserToDatabasesTable(My.Settings.acc_username, SelectedDatabaseItem.Text, "", "", "DELETE") = True Then
                                If funcDeleteCloudDatabaseUser(strDatabaseUserName) = True Then
                                    blDropDatabaseSuccess = True
                                Else
                                    blDropDatabaseSuccess = False
                                End If
                            Else
                                blDropDatabaseSuccess = False
                            End If
                        Else
                            blDropDatabaseSuccess = False
                        End If
                    Else
                        blDropDatabaseSuccess = False
                    End If
                ' The wait cursor is restored on both outcomes before the message box is shown.
                If blDropDatabaseSuccess = True Then
                    SelectedDatabaseItem.Remove()

                    Me.Cursor = Cursors.Arrow
                    CustomMessagebox(Me.Text, Me, "De database is succesvol verwijderd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                Else
                    Me.Cursor = Cursors.Arrow
                    CustomMessagebox(Me.Text, Me, "Er heeft zich een fout voorgedaan ...", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
                End If
            ElseIf SelectedDatabaseItem.Tag = "CONNECTED" Then
                CustomMessagebox(Me.Text, Me, "De database" & vbNewLine & SelectedDatabaseItem.Text & vbNewLine & "kan niet verwijderd worden omdat deze nu geopend is.", enumButtonType.TypeOK, enumIconType.TypeInformation)
            End If
        Else
            CustomMessagebox(Me.Text, Me, "Er is geen database geselecteerd.", enumButtonType.TypeOK, enumIconType.TypeInformation)
        End If
    End Sub

#End Region

#Region "QUERY"
    ''' <summary>
    ''' Classifies the statement by its first six characters in upper case: only INSERT, DELETE and
    ''' UPDATE are run, after confirmation, and SELECT or anything else gets an explanatory message.
    ''' Text such as "  UPDATE" with leading spaces reads as "  UPDA" and is rejected.
    ''' </summary>
    Private Sub btmExecuteSQL_Click(sender As Object, e As EventArgs) Handles btnExecuteSQL.Click

        Dim strCommand As String = Strings.Left(txtSQL.Text, 6).ToUpper
        ' Line breaks of every style become spaces, so a statement typed over several lines
        ' reaches the provider as one line.
        Dim strEditedSQl As String = txtSQL.Text.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")

        If strCommand = "INSERT" Or strCommand = "DELETE" Or strCommand = "UPDATE" Then
            If CustomMessagebox("SQL", Me, "Weet je zeker dat je dit SQL-statement wil uitvoeren op je database?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                If pub_DB_Server_Type = "MDB" Then
                    Try
                        Dim MDB_MDBCmd As OleDbCommand
                        Dim intNumberOfRecords As Integer

                        MDB_MDBCmd = New OleDbCommand(strEditedSQl, pub_MDB_DatabaseVerbinding)
                        ' ExecuteNonQuery returns the affected row count, which the message
                        ' matching the statement type reports.
                        intNumberOfRecords = MDB_MDBCmd.ExecuteNonQuery
                        If strCommand = "INSERT" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records toegevoegd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        ElseIf strCommand = "DELETE" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records verwijderd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        ElseIf strCommand = "UPDATE" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records bijgewerkt!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        End If
                    Catch ex As Exception
                        ' Any provider error, such as a syntax error, is shown as its message text
                        ' instead of propagating out of the click handler.
                        CustomMessagebox("SQL", Me, ex.Message, enumButtonType.TypeOK, enumIconType.TypeError)
                    End Try
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    ' Same flow as the MDB branch, with the statement run on the shared MySQL
                    ' connection and errors reported the same way.
                    Try
                        Dim MySQL_MyCmd As MySqlCommand
                        Dim intNumberOfRecords As Integer
                        strEditedSQl = Replace(strEditedSQl, "\", "\\")
                        MySQL_MyCmd = New MySqlCommand(txtSQL.Text, pub_MySQL_DatabaseVerbinding)
                        intNumberOfRecords = MySQL_MyCmd.ExecuteNonQuery
                        If strCommand = "INSERT" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records toegevoegd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        ElseIf strCommand = "DELETE" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records verwijderd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        ElseIf strCommand = "UPDATE" Then
                            CustomMessagebox("SQL", Me, "SQL succesvol uitgevoerd, " & intNumberOfRecords & " records bijgewerkt!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        End If
                    Catch ex As Exception
                        CustomMessagebox("SQL", Me, ex.Message, enumButtonType.TypeOK, enumIconType.TypeError)
                    End Try
                End If
            End If
        ElseIf strCommand = "SELECT" Then
            CustomMessagebox("SQL", Me, "Een SELECT-statement wordt niet ondersteund, alleen DELETE-, INSERT- en UPDATE-statements worden ondersteund.", enumButtonType.TypeOK, enumIconType.TypeInformation)
        Else
            CustomMessagebox("SQL", Me, "Het opgegeven SQL-statement kan niet verwerkt worden.", enumButtonType.TypeOK, enumIconType.TypeInformation)
        End If

    End Sub

#End Region
End Class
