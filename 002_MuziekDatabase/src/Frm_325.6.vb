' Manages a band-member and artist-editing form: it saves one member's role changes to the
' database, adds an alias artist, fetches and stores a single artist image over HTTP, and keeps
' controls in step with the form's state. TBL_027 links a member (LID_ID) to a band (BAND_ID) and
' carries a role-collection ID plus start and end years. TBL_028 holds one row per role under that
' collection ID, so the update method keeps the two tables in step. pub_DB_Server_Type is read
' throughout to choose between the "MDB" and "MySQL" SQL forms. Form fields carry state between
' handlers: cbAliasArtiest_Leave must set intAliasArtiestID before funcLocalAddAliasToArtist runs,
' the radio-button handlers set blArtiestIsPersoon for the step-3 panel, and intArtiestID filters
' the credit rows renamed after name validation.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

#Region "Subroutines"

    ''' <summary>
    ''' Removes one member from a band: the member's role rows go first, then the TBL_027 link row,
    ''' and the elapsed time and role count are logged. _BandlidID is matched against BAND_ID, so it
    ''' identifies the band, not the member.
    ''' </summary>
    Public Sub subLocalBandMemberDelete(ByVal _BandMember As classBandMemberCollectionItem, ByVal _BandlidID As Integer)

        Dim strSQL As String
        Dim swMyStopWatch As New Stopwatch
        swMyStopWatch.Start()

        ' The role rows are keyed by the collection ID held on the in-memory item, so this delete
        ' does not depend on the TBL_027 row, which is removed afterwards.
        strSQL = "DELETE TBL_028.* " & _
                 "FROM TBL_028 " & _
                 "WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _BandMember.RoleCollectionID
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        strSQL = "DELETE TBL_027.* " & _
                 "FROM TBL_027 " & _
                 "WHERE TBL_027.BAND_ID = " & _BandlidID & " AND TBL_027.LID_ID = " & _BandMember.BandMemberID
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        swMyStopWatch.Stop()
        WriteToLog("", "Frm_325.subLocalBandMemberDelete", swMyStopWatch.ElapsedMilliseconds, "Bandmember deleted: " & _BandMember.BandMemberName & "; count of roles: " & _BandMember.RoleCollection.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Writes a member's edited roles and years. The roles' DatabaseAction flags choose one of
    ''' three paths: all roles deleted, all roles created, or a mix handled row by row. The year
    ''' update at the end runs on every path.
    ''' </summary>
    Public Sub subLocalBandMemberUpdate(ByVal _BandMember As classBandMemberCollectionItem, ByVal _BandLidID As Integer)

        Dim strSQL As String
        Dim intMyNewBandlidRolverzamelingID As Integer
        Dim intCountRoleActionCreated As Short
        Dim intCountRoleActionDeleted As Short
        Dim intCountRoleActionNotModified As Short
        Dim swMyStopWatch As New Stopwatch
        swMyStopWatch.Start()

        ' These counts choose the branch and feed the log. Example: three roles all Deleted take
        ' the first branch; two roles both Created take the second; one Created and one
        ' NotModified take the last. An empty collection makes both conditions false, so only the
        ' years are written.
        intCountRoleActionCreated = _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
        intCountRoleActionDeleted = _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
        intCountRoleActionNotModified = _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.NotModified).Count
        'Omdat het om een "ene-op-vele" relatie gaat en een bandlid meerdere rollen kan hebben in een band, gaat de code hieronder de situatie doorlopen waarin alle rollen van een bandlid zijn verwijderd. Vervolgens wordt daar specifieke code op losgelaten en kan er "gewoon" op dezelfde wijze worden doorgelopen als bij de overige scenarios. 
        'In de situatie waarbij de gebruiker toestemming heeft gegeven om het lid uit de band te verwijderen en ook alle rollen zijn verwijderd, dan moet het BandlidRolverzamelingID uit TBL_027 worden verwijderd. Tezelfdertijd worden dan ook alle records verwijderd in de TBL_028.
        If _BandMember.RoleCollection.Count = intCountRoleActionDeleted And intCountRoleActionDeleted > 0 Then
            ' The member's TBL_027 row survives with a NULL collection ID, so the year update
            ' below still finds it by BAND_ID and LID_ID.
            strSQL = "DELETE TBL_028.* " & _
             "FROM TBL_028 " & _
             "WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _BandMember.RoleCollectionID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

            strSQL = "UPDATE TBL_027 " & _
            "SET TBL_027.BANDLID_ROLVERZAMELING_ID = NULL " & _
            "WHERE TBL_027.BAND_ID = " & _BandLidID & " AND TBL_027.LID_ID = " & _BandMember.BandMemberID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ElseIf _BandMember.RoleCollection.Count = intCountRoleActionCreated And intCountRoleActionCreated > 0 Then
            'In de situatie dat alle te behouden rollen van een bandlid zijn verwijderd en een of meerdere rollen worden toegevoegd, dan bestaat de bandlid informatie uit TBL_027 nog (maar de bandlid rollen uit TBL_028 niet meer). Daarom is voor dit scenario een nieuw BandlidRolverzamelingID nodig. Dit wordt eerst aangemaakt en vervolgens worden alle Rollen Toegevoegd.
            intMyNewBandlidRolverzamelingID = NZ_int(GetMax("BANDLID_ROLVERZAMELING_ID", "TBL_027", ""), 0) + 1

            ' The new collection ID is one above the largest in TBL_027. Example: if the largest
            ' is 41, this member gets 42. The link row is pointed at the new ID before any role
            ' rows are inserted under it.
            strSQL = "UPDATE TBL_027 " & _
                     "SET TBL_027.BANDLID_ROLVERZAMELING_ID = " & intMyNewBandlidRolverzamelingID & " WHERE TBL_027.BAND_ID = " & _BandLidID & " AND TBL_027.LID_ID = " & _BandMember.BandMemberID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

            ' MDB gets one INSERT per role, while MySQL gets a single multi-row INSERT. Any other
            ' server type value inserts no roles. Every role is inserted on this path because the
            ' branch condition makes every role Created.
            If pub_DB_Server_Type = "MDB" Then
                For Each tsRoleCollectionItem In _BandMember.RoleCollection

                    strSQL = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                              "VALUES ( " & intMyNewBandlidRolverzamelingID & ", " & tsRoleCollectionItem.RoleID & ")"
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                Next
            ElseIf pub_DB_Server_Type = "MySQL" Then

                Dim Values As String = String.Empty
                For Each tsRoleCollectionItem In _BandMember.RoleCollection
                    ' Each tuple ends with ", ". Example: with ID 42 and roles 5 and 9 this builds
                    ' "( 42, 5 ), ( 42, 9 ), ".
                    Values &= "( " & intMyNewBandlidRolverzamelingID & ", " & tsRoleCollectionItem.RoleID & " ), "
                Next
                ' Cutting the last two characters removes the trailing separator. The collection
                ' is non-empty on this path, so the string is long enough to trim.
                Values = Strings.Left(Values, Values.Length - 2)

                strSQL = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                         "VALUES " & Values
                qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
            End If

        Else
            'In alle overige gevallen kan een iteratie op hetzelfde bandlidrolverzamelingID worden uitgevoerd. Toegevoegde rollen van een lid kunnen bijvoorbeeld eenvoudig worden toegevoegd aan het bestaande bandlidrolverzamelingID. Alle verwijderde rollen van een lid worden verwijderd uit het bestaande bandlidrolverzamelingID. 
            If intCountRoleActionCreated > 0 Then
                ' Only Created roles are added, under the member's existing collection ID.
                ' NotModified roles are left alone.
                If pub_DB_Server_Type = "MDB" Then
                    For Each tsRoleCollectionItem In _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        strSQL = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID )" & _
                                  " VALUES ( " & _BandMember.RoleCollectionID & ", " & tsRoleCollectionItem.RoleID & " )"
                        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                    Next
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    Dim Values As String = String.Empty
                    For Each tsRoleCollectionItem In _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        Values &= "( " & _BandMember.RoleCollectionID & ", " & tsRoleCollectionItem.RoleID & "), "
                    Next
                    ' intCountRoleActionCreated is above zero here, so at least one tuple exists
                    ' to trim.
                    Values = Strings.Left(Values, Values.Length - 2)

                    strSQL = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID )" & _
                             " VALUES " & Values
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                End If
            End If
            ' Deletions use one statement for both server types. When a member has both added and
            ' removed roles, the inserts above run first.
            If intCountRoleActionDeleted > 0 Then
                Dim Values As String = String.Empty
                For Each tsRoleCollectionItem In _BandMember.RoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
                    ' Example: deleted roles 3 and 7 give "3, 7, ", which the trim below turns
                    ' into "3, 7" for the IN list.
                    Values &= tsRoleCollectionItem.RoleID & ", "
                Next
                Values = Strings.Left(Values, Values.Length - 2)

                strSQL = "DELETE TBL_028.* " & _
                         "FROM TBL_028 " & _
                         "WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _BandMember.RoleCollectionID &
                         " AND TBL_028.ROL_ID IN ( " & Values & " );"
                qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
            End If
        End If

        ' Years are written on every path, including when the collection ID was just set to NULL.
        ' They are wrapped in double quotes, so they pass through funcLocalEscapeSqlText.
        strSQL = "UPDATE TBL_027 " & _
                 "SET TBL_027.JAAR_START = " & Chr(34) & funcLocalEscapeSqlText(_BandMember.YearA) & Chr(34) & ", " & _
                     "TBL_027.JAAR_EINDE = " & Chr(34) & funcLocalEscapeSqlText(_BandMember.YearB) & Chr(34) & " " & _
                 "WHERE TBL_027.BAND_ID = " & _BandLidID & " AND " & _
                       "TBL_027.LID_ID = " & _BandMember.BandMemberID
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        swMyStopWatch.Stop()
        ' The log records the created and deleted counts; the NotModified count is gathered but
        ' not logged.
        WriteToLog("", "Frm_325.subLocalBandMemberUpdate", swMyStopWatch.ElapsedMilliseconds, "Bandmember updated: " & _BandMember.BandMemberName & "; count of roles created: " & intCountRoleActionCreated & "; count of roles deleted: " & intCountRoleActionDeleted & ".", False)

    End Sub

    'Maakt een tekstwaarde veilig om tussen dubbele aanhalingstekens in een SQL-opdracht te plaatsen.
    Private Function funcLocalEscapeSqlText(ByVal _Value As String) As String
        Dim strEscaped As String = _Value
        ' MySQL treats a backslash in a string literal as an escape character, so backslashes are
        ' doubled only for that server type.
        If pub_DB_Server_Type = "MySQL" Then
            strEscaped = Replace(strEscaped, "\", "\\")
        End If
        ' A double quote inside the value is doubled so it stays inside the surrounding quotes.
        ' Example on MySQL: a\"b becomes a\\""b.
        Return Replace(strEscaped, Chr(34), Chr(34) & Chr(34))
    End Function

    ''' <summary>
    ''' Adds the alias text as a new artist row flagged IS_ALIAS and pointing at the artist chosen
    ''' in cbAliasArtiest. It returns 0 on success or a code whose meaning is spelled out by the log
    ''' messages below. intAliasArtiestID must already be set by cbAliasArtiest_Leave.
    ''' </summary>
    Public Function funcLocalAddAliasToArtist() As Short

        Dim strSQL As String
        Dim strAliasArtist As String
        Dim intActionResult As Short = 0
        Dim swMyStopWatch As New Stopwatch
        swMyStopWatch.Start()

        ' An ID equal to Nothing, the default value of its type, counts as no artist selected. The
        ' checks run in order: artist chosen, alias text non-empty, name not already present.
        If Not intAliasArtiestID = Nothing Then
            strAliasArtist = DoDeleteHaakje(txtAlias.Text)

            If Len(strAliasArtist) > 0 Then
                ' A result of zero means the name is not yet present. Any other result is reported
                ' as an existing alias.
                If funcCheckArtistExistence(strAliasArtist, pub_DB_Server_Type) = 0 Then
                    ' INSERT ... SELECT with literal columns creates one row; the name is quoted
                    ' and escaped like the year values in subLocalBandMemberUpdate.
                    strSQL = "INSERT INTO TBL_101 (" & _
                               "ARTIEST, " & _
                               "IS_ALIAS, " & _
                               "ALIAS_ARTIEST_ID" & _
                             ") SELECT " & Chr(34) & funcLocalEscapeSqlText(strAliasArtist) & Chr(34) & " AS ARTIEST, " & _
                                       "TRUE AS IS_ALIAS, " & _
                                       intAliasArtiestID & " AS ALIAS_ARTIEST_ID;"
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                Else
                    intActionResult = 30018
                End If
            Else
                intActionResult = 30068
            End If
        Else
            intActionResult = 30065
        End If

        swMyStopWatch.Stop()
        ' Each outcome, failures included, is logged with the final flag set to True.
        Select Case intActionResult
            Case 30018
                WriteToLog("", "Frm_325.funcLocalAddAliasToArtist", swMyStopWatch.ElapsedMilliseconds, "EXCEPTION: Alias not added to the artist; alias already exists.", True)
            Case 30068
                WriteToLog("", "Frm_325.funcLocalAddAliasToArtist", swMyStopWatch.ElapsedMilliseconds, "EXCEPTION: Alias not added to the artist; no alias provided.", True)
            Case 30065
                WriteToLog("", "Frm_325.funcLocalAddAliasToArtist", swMyStopWatch.ElapsedMilliseconds, "EXCEPTION: Alias not added to the artist; no artist selected.", True)
            Case 0
                WriteToLog("", "Frm_325.funcLocalAddAliasToArtist", swMyStopWatch.ElapsedMilliseconds, "Alias added to the artist.", True)
        End Select
        Return intActionResult
    End Function

    Private Sub rbPersoonToevoegen_CheckedChanged(sender As Object, e As EventArgs) Handles rbPersoonToevoegen.CheckedChanged
        ' This handler and rbBandToevoegen_CheckedChanged both fire when the selection moves, and
        ' they agree, so blArtiestIsPersoon ends up true exactly when the person option is
        ' checked.
        If rbPersoonToevoegen.Checked Then
            blArtiestIsPersoon = True
        Else
            blArtiestIsPersoon = False
        End If
    End Sub

    Private Sub rbBandToevoegen_CheckedChanged(sender As Object, e As EventArgs) Handles rbBandToevoegen.CheckedChanged
        If rbBandToevoegen.Checked Then
            blArtiestIsPersoon = False
        Else
            blArtiestIsPersoon = True
        End If
    End Sub

    Private Sub cbAliasArtiest_Leave(sender As Object, e As EventArgs) Handles cbAliasArtiest.Leave
        Dim masterArtistFound As New classTextboxSuggestionListArtist 'class ontleend aan textbox suggestionsList: Text & ID
        ' The freshly created instance is replaced by the lookup result. Its ARTIEST_ID becomes
        ' the target for funcLocalAddAliasToArtist.
        masterArtistFound = GetArtistID(cbAliasArtiest.Text, pub_DB_Server_Type)

        intAliasArtiestID = masterArtistFound.ARTIEST_ID
    End Sub

#End Region

    ''' <summary>
    ''' Handles an image URL list by its size. With none, only adding an image is possible. With
    ''' exactly one, the image is downloaded, shown, saved as JPEG and its file name returned
    ''' through _ArtistImageLocation. With several, nothing is downloaded and the user is left to
    ''' pick one.
    ''' </summary>
    Sub subLocalDiscogsDataProcessListOfImages(ByVal _ListOfImages As List(Of String), ByRef _ButtonArtistImageSelect As Button, ByRef _ButtonArtistImageAdd As Button, ByRef _ButtonArtistImageDelete As Button, ByVal _GlobalArtistImageFolder As String, ByRef _PictureboxArtistImage As PictureBox, ByRef _ArtistImageLocation As String, ByRef _LabelMultipleArtistImages As Label, ByVal _FormTitle As String, ByRef _CallingForm As Frm_325)

        If _ListOfImages.Count = 0 Then
            _ButtonArtistImageSelect.Enabled = False
            _ButtonArtistImageAdd.Enabled = True
            _ButtonArtistImageDelete.Enabled = False
        ElseIf _ListOfImages.Count = 1 Then
            Dim dataArtistImg As Byte()
            Dim strArtistImageFolder As String = ""
            Dim wc As New System.Net.WebClient()
            Dim strNonce As String 'unique string
            Dim strTimestamp As String 'current timestamp (converted to number of seconds since Unix epoch)

            ' With an empty folder setting, nothing is downloaded and error 30162 is reported.
            strArtistImageFolder = _GlobalArtistImageFolder
            'If the images folder exists do this, else do this
            If strArtistImageFolder <> "" Then

                'The timestamp/nonce combo needs to be unique for each request.
                strNonce = Convert.ToBase64String(New System.Text.ASCIIEncoding().GetBytes(DateTime.Now.Ticks.ToString()))
                'Convert current timestamp to number of seconds since Unix epoch
                Dim tsSinceUnixEpoch As TimeSpan = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Utc))
                ' Example: 90.6 elapsed seconds become "91", because Convert.ToInt64 rounds rather
                ' than truncates.
                strTimestamp = Convert.ToInt64(tsSinceUnixEpoch.TotalSeconds).ToString()

                ' This sets a process-wide setting, so later requests from anywhere in the program
                ' also use TLS 1.2.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                'Find the image on the original URL 
                Dim url As String = _ListOfImages.Item(0)
                'The signature consists of the consumer secret and the token secret
                Dim strSignature As String = strConsumerSecret & "&" & strMuziekDatabaseTokenSecret
                'Set the header for oauth 
                Dim Header As String = "OAuth oauth_nonce=""{0}"", oauth_signature_method=""{1}"", oauth_timestamp=""{2}"", oauth_consumer_key=""{3}"", " & _
                                        " oauth_token=""{4}"", oauth_signature=""{5}"", oauth_version=""{6}"""
                ' Each field is percent-encoded before it is placed inside quotes. The signature
                ' is the two secrets joined by "&", with no hashing done here.
                Dim AuthHeader As String = String.Format(Header, Uri.EscapeDataString(strNonce), Uri.EscapeDataString(str_oauth_signature_method), Uri.EscapeDataString(strTimestamp), Uri.EscapeDataString(strConsumerKey), Uri.EscapeDataString(strMuziekDatabaseToken), Uri.EscapeDataString(strSignature), Uri.EscapeDataString(str_oauth_version))
                'Add the full authorization request to the header 

                wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
                wc.Headers.Add("Authorization", AuthHeader)
                wc.Headers.Add("user-agent", "MuziekDatabase9.5.2.2")

                Try
                    ' Failures in the download, the bitmap decoding or the file save all land in
                    ' the Catch, which restores the cursor and reports error 30275.
                    dataArtistImg = wc.DownloadData(url)
                    Dim imageStream As New IO.MemoryStream(dataArtistImg)

                    _PictureboxArtistImage.Image = New Bitmap(imageStream)
                    _PictureboxArtistImage.BorderStyle = BorderStyle.None
                    ' Zoom is used when the image is larger than the box in either dimension,
                    ' otherwise the image is centred at its own size. Example: an 800x600 image in
                    ' a 300x300 box is zoomed.
                    If _PictureboxArtistImage.Image.PhysicalDimension.Width > _PictureboxArtistImage.Width Or _PictureboxArtistImage.Image.PhysicalDimension.Height > _PictureboxArtistImage.Height Then
                        _PictureboxArtistImage.SizeMode = PictureBoxSizeMode.Zoom
                    Else
                        _PictureboxArtistImage.SizeMode = PictureBoxSizeMode.CenterImage
                    End If

                    ' The file name is the number of seconds since 1970 by the local clock. Only
                    ' the bare name is returned, while the file is written to the folder path
                    ' joined directly to it, so the folder string must end with a path separator.
                    Dim FileSecondsSinceUnixEpoch As Integer = DateDiff("s", "#1-Jan-1970#", Now)
                    _ArtistImageLocation = FileSecondsSinceUnixEpoch & ".jpeg"
                    ' The bitmap is re-encoded as JPEG whatever format was downloaded.
                    _PictureboxArtistImage.Image.Save(strArtistImageFolder & FileSecondsSinceUnixEpoch & ".jpeg", Drawing.Imaging.ImageFormat.Jpeg)

                    ' With an image stored, only deleting it remains enabled.
                    _ButtonArtistImageAdd.Enabled = False
                    _ButtonArtistImageDelete.Enabled = True
                    _ButtonArtistImageSelect.Enabled = False

                Catch ex As Exception
                    Me.Cursor = Cursors.Arrow
                    ErrorHandling(30275, _FormTitle, _CallingForm, "")
                End Try
            Else
                ErrorHandling(30162, _FormTitle, _CallingForm, "")
            End If
        Else
            ' With several candidates, selecting one is enabled and the label tells the user there
            ' is a choice.
            _ButtonArtistImageSelect.Enabled = True
            _ButtonArtistImageDelete.Enabled = False
            _ButtonArtistImageAdd.Enabled = True
            _LabelMultipleArtistImages.Visible = True
        End If
    End Sub

    Private Sub pnlStep3_VisibleChanged(sender As Object, e As EventArgs) Handles pnlStep3.VisibleChanged
        ' Runs when the last step's panel appears. For a person with no gender chosen yet, rbMan
        ' becomes the default.
        If pnlStep3.Visible Then
            btnDiscogsDataProvideDataManually.Visible = False

            If blArtiestIsPersoon Then
                If Not rbMan.Checked And Not rbVrouw.Checked Then
                    rbMan.Checked = True
                End If
            End If
            Me.btnOK.Text = "OK"
            subLocalFormResized()

            ' Only Edit mode shows the delete button. AddCorrupted matches none of these branches,
            ' so it keeps the current tooltips and button visibility.
            If Me.FormMode = enumFormMode.Add Then
                ToolTip1.SetToolTip(Me.btnOK, "Sla de gegevens op en sluit het formulier")
                ToolTip1.SetToolTip(Me.btnCancel, "Annuleer het toevoegen van de nieuwe artiest en sluit het formulier")
                Me.btnArtistDelete.Visible = False
            ElseIf Me.FormMode = enumFormMode.EditCorrupted Then
                ToolTip1.SetToolTip(Me.btnOK, "Sla de gegevens op en sluit het formulier")
                ToolTip1.SetToolTip(Me.btnCancel, "Annuleer het wijzigen van de artiest en sluit het formulier")
                Me.btnArtistDelete.Visible = False
            ElseIf Me.FormMode = enumFormMode.Edit Then
                ToolTip1.SetToolTip(Me.btnOK, "Sla de gegevens op en sluit het formulier")
                ToolTip1.SetToolTip(Me.btnCancel, "Annuleer het wijzigen van de artiest en sluit het formulier")
                Me.btnArtistDelete.Visible = True
            End If
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tabs are matched by their Name, so renaming a tab page breaks this dispatch. While the tab
        ' pages are being reordered there is no selected tab.
        If IsNothing(TabControl1.SelectedTab) Then Exit Sub
        If TabControl1.SelectedTab.Name = "tpgBandleden" Then
            subLocalInitializeEnabledStateBandMember()
        ElseIf TabControl1.SelectedTab.Name = "tpgBands" Then
            subLocalInitializeEnabledStateBands()
        ElseIf TabControl1.SelectedTab.Name = "tpgTrackCredits" Then
            ' With no credits in the list, only Add stays enabled in the menu.
            If lstvwTrackCredits.Items.Count > 0 Then
                lstvwTrackCredits.Focus()
            Else
                tsmitrackCreditAdd.Enabled = True
                tsmiTrackCreditDelete.Enabled = False
                tsmiTrackCreditTrackInfo.Enabled = False
                tsmiTrackCreditArtiestInfo.Enabled = False
                tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiTrackCreditTracksVanDezeArtiest.Enabled = False
            End If
        ElseIf TabControl1.SelectedTab.Name = "tpgAlbumCredits" Then
            If lstvwAlbumCredits.Items.Count > 0 Then
                lstvwAlbumCredits.Focus()
            Else
                tsmiAlbumCreditAdd.Enabled = True
                tsmiAlbumCreditDelete.Enabled = False
                tsmiAlbumCreditAlbumInfo.Enabled = False
                tsmiAlbumCreditArtiestInfo.Enabled = False
                tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiAlbumCreditTracksVanDezeArtiest.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalises the typed name and checks it against existing artists according to FormMode.
    ''' e.Cancel keeps focus in the box when the name is rejected.
    ''' </summary>
    Private Sub txtArtiest_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArtiest.Validating

        'validatie:
        txtArtiest.Text = txtArtiest.Text.Trim
        txtArtiest.Text = DoDeleteHaakje(txtArtiest.Text)

        If Len(txtArtiest.Text) > 0 Then
            If FormMode = enumFormMode.Add Then
                ' The branches treat 0 as a clash with an existing artist, -1 as a new name and a
                ' positive value as the ID of an existing artist record.
                Dim tsIntTempArtistIDOrZero As Short = funcLocalCheckArtist(txtArtiest.Text, Nothing)
                If tsIntTempArtistIDOrZero = 0 Then
                    e.Cancel = True
                    ErrorHandling(30018, strFormTitle, Me, "") 'Deze artiest bestaat al
                ElseIf tsIntTempArtistIDOrZero = -1 Then
                    txtArtiest.Text = DoTekstConversie(txtArtiest.Text, intGlobalTxtConvert_Artist_ArtistName)
                    strArtistName = txtArtiest.Text
                ElseIf tsIntTempArtistIDOrZero > 0 Then
                    txtArtiest.Text = DoTekstConversie(txtArtiest.Text, intGlobalTxtConvert_Artist_ArtistName)
                    strArtistName = txtArtiest.Text
                    ' Taking over the found ID and switching to AddCorrupted makes the form
                    ' continue with that existing artist record instead of a new one.
                    intArtiestID = tsIntTempArtistIDOrZero
                    FormMode = enumFormMode.AddCorrupted
                End If
            ElseIf FormMode = enumFormMode.Edit Then
                ' The artist's own ID is passed, so keeping its current name is not treated as a
                ' clash.
                Dim tsIntTempArtistIDOrZero As Short = funcLocalCheckArtist(txtArtiest.Text, intArtiestID)
                If tsIntTempArtistIDOrZero = 0 Then
                    e.Cancel = True
                    ErrorHandling(30139, Me.Text, Me, "")
                Else
                    ' Tag holds the last accepted name. It is updated on every change, so the next
                    ' validation compares against the new name.
                    Dim strArtistNameOld As String = CStr(txtArtiest.Tag)
                    Dim strArtistNameNew As String = txtArtiest.Text
                    ' A real name change goes through DoTekstConversie. A change only in letter
                    ' case takes the next branch, which skips conversion and keeps the user's
                    ' capitals. Example: Tag "the band" and text "The Band" take the second
                    ' branch.
                    If txtArtiest.Text.ToUpper <> txtArtiest.Tag.ToString.ToUpper Then
                        strArtistNameOld = CStr(txtArtiest.Tag)
                        txtArtiest.Text = DoTekstConversie(txtArtiest.Text, intGlobalTxtConvert_Artist_ArtistName)
                        strArtistNameNew = txtArtiest.Text
                        txtArtiest.Tag = txtArtiest.Text
                        blArtistNameHasChanged = True

                    ElseIf txtArtiest.Text.ToUpper = txtArtiest.Tag.ToString.ToUpper And txtArtiest.Text <> txtArtiest.Tag.ToString Then
                        strArtistNameOld = CStr(txtArtiest.Tag)
                        strArtistNameNew = txtArtiest.Text
                        txtArtiest.Tag = txtArtiest.Text
                        blArtistNameHasChanged = True
                    End If

                    ' The flag is not cleared here. A later pass with no change has matching old
                    ' and new names, so the replacements below change nothing.
                    If blArtistNameHasChanged Then
                        If trvwDiscography.Nodes.Count > 0 Then
                            ' The walk starts at the first root node of the discography tree and
                            ' covers all its albums and tracks.
                            subLocalFindAndUpdateDiscographyItem(trvwDiscography.Nodes.Item(0), 0, 0, "", "", strArtistNameOld, strArtistNameNew, "AllAlbumsAndTracks")
                        End If
                        If lstvwAlbumCredits.Items.Count > 0 Or lstvwTrackCredits.Items.Count > 0 Then
                            subLocalFindAndUpdateCreditItem(strArtistNameOld, strArtistNameNew)
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the artist inside credit rows of both lists whose MainArtiestID is the current
    ''' artist. Only each item's Text, its first column, is touched.
    ''' </summary>
    Sub subLocalFindAndUpdateCreditItem(ByVal _ArtistOld As String, ByVal _ArtistNew As String)
        Dim cstmListviewItemCredit As cstmListviewItemCredit

        For Each cstmListviewItemCredit In lstvwAlbumCredits.Items
            If cstmListviewItemCredit.MainArtiestID = intArtiestID Then
                ' The binary compare is case-sensitive and replaces every occurrence. Example:
                ' "Old feat. Old" becomes "New feat. New".
                cstmListviewItemCredit.Text = Replace(cstmListviewItemCredit.Text, _ArtistOld, _ArtistNew, , , CompareMethod.Binary)
            End If
        Next

        For Each cstmListviewItemCredit In lstvwTrackCredits.Items
            If cstmListviewItemCredit.MainArtiestID = intArtiestID Then
                cstmListviewItemCredit.Text = Replace(cstmListviewItemCredit.Text, _ArtistOld, _ArtistNew, , , CompareMethod.Binary)
            End If
        Next
    End Sub

End Class
