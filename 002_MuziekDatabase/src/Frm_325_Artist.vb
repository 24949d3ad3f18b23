' Builds the discography tab of the artist form. It reads credits, related artists, albums and
' tracks for one artist and for every artist whose ALIAS_ARTIEST_ID points at it, then turns the
' rows into credit objects or CstmTreeNodeDiscography nodes in trvwDiscography. Each query method
' sends SQL text to qryGetDataSet, acts on the rows only when intReturnvalue is 0, disposes the
' returned DataSet, and most of them time their work with a Stopwatch for WriteToLog. The tree is
' filled in layers: the root node for intArtiestID, nodes for related artists, then album and
' track nodes under a chosen artist node, and disc or side nodes under a given node. Artist nodes
' from the band query and complete album nodes get a DUMMY child, so they can be expanded before
' real children exist.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    'Een counter voor het bepalen welk image er moet worden weergegeven bij de disc- of kantenodes
    Private intMediumTypeCounter As Int16

    ''' <summary>
    ''' Attached to every album node built by subLocalDiscographyGetAlbumsAndTracks; declared
    ''' WithEvents so the form can handle its menu events by name.
    ''' </summary>
    Friend WithEvents cmsAlbum As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Attached to every track node built by subLocalDiscographyGetAlbumsAndTracks, in the same way
    ''' as cmsAlbum is attached to album nodes.
    ''' </summary>
    Friend WithEvents cmsTrack As System.Windows.Forms.ContextMenuStrip

#Region "Local functions/subs for the discography part of the tab"

    ''' <summary>
    ''' Returns one classAlbumOrTrackCredit per album or track, each holding its list of credit
    ''' items (artist plus role). The WHERE subquery on ALIAS_ARTIEST_ID gathers the credits of
    ''' every artist pointing to _ArtiestID, and _ArtiestID is concatenated straight into the SQL
    ''' text. The list comes back empty when the query finds nothing or does not return 0.
    ''' </summary>
    Public Function funcLocalGetCreditsFromDatabase(ByVal _ArtiestID As Integer, ByVal _Type As classAlbumOrTrackCredit.TypeOfCredit) As System.Collections.Generic.List(Of classAlbumOrTrackCredit)
        'With the given artist- OR group-ID, get the credits for the specific type from the database for the given artist/group AND ARTIST ALIAS.

        Dim sbText As String = ""

        Dim trvwTestTree As New TreeNode

        Dim fltDefaultFont As Font

        Dim stwTimer As New Stopwatch

        Dim lstrCredits As New System.Collections.Generic.List(Of classAlbumOrTrackCredit)

        Dim qodOutput As New qryOutputDataSet

        stwTimer.Start()

        fltDefaultFont = New Font(System.Drawing.SystemFonts.DefaultFont.Name, System.Drawing.SystemFonts.DefaultFont.Size, FontStyle.Regular)

        If _Type = classAlbumOrTrackCredit.TypeOfCredit.ALBUM Then
            ' The subquery selects every artist whose ALIAS_ARTIEST_ID equals _ArtiestID, and
            ' credits of all those artists are returned.
            sbText = "SELECT TBL_031.CREDIT_VERZAMELING_ID, TBL_032.ARTIEST_ID AS CREDIT_ARTIEST_ID, TBL_026.ROL, TBL_101.ARTIEST AS MAIN_ARTIEST, TBL_102.TITEL, " & _
            "TBL_031.CREDIT_ID, TBL_101_1.ARTIEST AS CREDIT_ARTIEST, TBL_032.ROL_ID, TBL_502.ALBUM_ID, TBL_101.ARTIEST_ID AS MAIN_ARTIEST_ID " & _
            "FROM ((TBL_032 LEFT JOIN TBL_026 ON TBL_032.ROL_ID = TBL_026.ROL_ID) LEFT JOIN ((TBL_031 LEFT JOIN (TBL_502 LEFT " & _
            "JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) ON TBL_031.CREDIT_VERZAMELING_ID = TBL_502.CREDIT_VERZAMELING_ID) " & _
            "LEFT JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) ON TBL_032.CREDIT_ID = TBL_031.CREDIT_ID) INNER JOIN TBL_101 AS TBL_101_1" & _
            " ON TBL_032.ARTIEST_ID = TBL_101_1.ARTIEST_ID " & _
            "WHERE TBL_032.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " & _ArtiestID & ")" & _
            " ORDER BY TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.ALBUM_ID, TBL_026.ROL;"
        ElseIf _Type = classAlbumOrTrackCredit.TypeOfCredit.TRACK Then
            ' The TBL_113 RIGHT JOIN keeps tracks that have no UITVOERING_ID; their UITVOERING
            ' column is null and is later turned into an empty string.
            sbText = "SELECT TBL_033.CREDIT_VERZAMELING_ID, TBL_034.ARTIEST_ID AS CREDIT_ARTIEST_ID, TBL_026.ROL, TBL_101.ARTIEST AS MAIN_ARTIEST, TBL_102.TITEL, " & _
            "TBL_033.CREDIT_ID, TBL_101_1.ARTIEST AS CREDIT_ARTIEST, TBL_034.ROL_ID, TBL_503.TRACK_ID, TBL_101.ARTIEST_ID AS MAIN_ARTIEST_ID, " & _
            "TBL_503.UITVOERING_ID, TBL_113.UITVOERING " & _
            "FROM TBL_113 RIGHT JOIN (TBL_026 INNER JOIN ((TBL_034 INNER JOIN TBL_101 AS TBL_101_1 ON TBL_034.ARTIEST_ID = TBL_101_1.ARTIEST_ID) " & _
            "INNER JOIN ((TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID)" & _
            " INNER JOIN TBL_033 ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID) ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID)" & _
            " ON TBL_026.ROL_ID = TBL_034.ROL_ID) ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " & _
            "WHERE TBL_034.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " & _ArtiestID & ")" & _
            " ORDER BY TBL_101.ARTIEST, TBL_102.TITEL, TBL_503.TRACK_ID, TBL_026.ROL;"
        End If

        ' Both queries sort by main artist, title and then album or track ID, so all rows of one
        ' album or track sit next to each other; the grouping loop below depends on that order.
        qodOutput = qryGetDataSet(sbText, blConnectStatus, pub_DB_Server_Type, "Not specified")

        ' 0 means a DataSet came back; 1 sets the form-wide blDatabaseConnectionLost flag; 2 takes
        ' no action, so the empty list is returned.
        Select Case qodOutput.intReturnvalue
            Case 0
                If qodOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Holds the ALBUM_ID or TRACK_ID of the group being filled; starting at 0
                    ' makes the first row open a new group whenever its ID is non-zero.
                    Dim intControlPreviousMediaNr As Integer = 0
                    Dim objAlbumOrTrackCredit As New classAlbumOrTrackCredit
                    Dim lstrAlbumOrTrackCreditItem As New System.Collections.Generic.List(Of classAlbumOrTrackCreditItem)

                    ' Rows are folded into groups by consecutive ID. For album IDs 7, 7, 9: the
                    ' first row opens group 7, the second only adds an item, and the third closes
                    ' group 7 with two items and opens group 9. The last-row check then stores
                    ' group 9, so the result holds two credits.
                    For Each rowDatabaseAlbumOrTrack As DataRow In qodOutput.dsResults.Tables(0).Rows
                        Dim blNewType As Boolean = False
                        Dim blAddCreditToList As Boolean = False


                        'Controleerden of het een credit voor een album OF een track betreft.
                        If _Type = classAlbumOrTrackCredit.TypeOfCredit.ALBUM Then
                            'Controleer of het gekeken wordt naar een ander album dan het vorige.
                            If intControlPreviousMediaNr <> rowDatabaseAlbumOrTrack("ALBUM_ID") Then
                                blNewType = True
                            Else
                                blNewType = False
                            End If
                        ElseIf _Type = classAlbumOrTrackCredit.TypeOfCredit.TRACK Then
                            'Controleer of het gekeken wordt naar een ander TRACK dan het vorige.
                            If intControlPreviousMediaNr <> rowDatabaseAlbumOrTrack("TRACK_ID") Then
                                blNewType = True
                            Else
                                blNewType = False
                            End If
                        End If

                        'De "main node" (A.K.A. ALBUM/TRACK) aanmaken
                        If blNewType = True Then
                            'Voeg de lijst met credits toe aan de artikel en voeg dit toe aan de verzameling.
                            'Maak wel eerst een nieuwe credit om toe te voegen aan de verzameling credits.
                            If rowDatabaseAlbumOrTrack IsNot qodOutput.dsResults.Tables(0).Rows(0) Then
                                ' Reached only for rows after the first, since the first row has
                                ' nothing to close; the object created before the loop is
                                ' therefore never stored. Here the finished group receives its
                                ' item list before being added.
                                objAlbumOrTrackCredit.ListOfCredits = lstrAlbumOrTrackCreditItem
                                lstrCredits.Add(objAlbumOrTrackCredit)
                            End If

                            ' A new object and a new item list are needed because lstrCredits now
                            ' references the previous ones; reusing them would change the group
                            ' already stored.
                            objAlbumOrTrackCredit = New classAlbumOrTrackCredit 'Credit-object leeg maken
                            lstrAlbumOrTrackCreditItem = New System.Collections.Generic.List(Of classAlbumOrTrackCreditItem)
                            If _Type = classAlbumOrTrackCredit.TypeOfCredit.ALBUM Then
                                objAlbumOrTrackCredit.CreditType = classAlbumOrTrackCredit.TypeOfCredit.ALBUM
                                objAlbumOrTrackCredit.AlbumOrTrackID = rowDatabaseAlbumOrTrack("ALBUM_ID")
                                intControlPreviousMediaNr = rowDatabaseAlbumOrTrack("ALBUM_ID")
                                objAlbumOrTrackCredit.Uitvoering = ""
                            ElseIf _Type = classAlbumOrTrackCredit.TypeOfCredit.TRACK Then
                                objAlbumOrTrackCredit.CreditType = classAlbumOrTrackCredit.TypeOfCredit.TRACK
                                objAlbumOrTrackCredit.AlbumOrTrackID = rowDatabaseAlbumOrTrack("TRACK_ID")
                                intControlPreviousMediaNr = rowDatabaseAlbumOrTrack("TRACK_ID")
                                ' Only tracks carry an UITVOERING; a null from the outer join
                                ' becomes an empty string.
                                objAlbumOrTrackCredit.Uitvoering = NZ_str(rowDatabaseAlbumOrTrack("UITVOERING"), "")
                            End If
                            ' Group-level fields are taken from the first row of each group; later
                            ' rows of the same album or track add credit items only.
                            objAlbumOrTrackCredit.CreditCollectionID = rowDatabaseAlbumOrTrack("CREDIT_VERZAMELING_ID")
                            ' Marked NotModified because the object holds exactly the values read
                            ' from the database.
                            objAlbumOrTrackCredit.DatabaseAction = enumDatabaseAction.NotModified
                            objAlbumOrTrackCredit.MainArtistID = rowDatabaseAlbumOrTrack("MAIN_ARTIEST_ID")
                            objAlbumOrTrackCredit.MainArtistName = rowDatabaseAlbumOrTrack("MAIN_ARTIEST")
                            objAlbumOrTrackCredit.MainTitle = rowDatabaseAlbumOrTrack("TITEL")
                            blAddCreditToList = True 'Voeg het credit-object toe aan de verzameling.
                        Else
                            'Nothing changed with the first part of a track. Add the credititem.
                            blAddCreditToList = True
                        End If

                        ' Both branches above set this flag, so every row adds exactly one credit
                        ' item to the current group.
                        If blAddCreditToList = True Then
                            'Nu het titel-element staat moeten de rollen eraan worden toegevoegd.
                            'Maak een nieuwe credit-object aan om te vullen met de gegevens.
                            Dim objCreditItem As New classAlbumOrTrackCreditItem
                            objCreditItem.ArtistID = rowDatabaseAlbumOrTrack("CREDIT_ARTIEST_ID")
                            objCreditItem.ArtistName = rowDatabaseAlbumOrTrack("CREDIT_ARTIEST")
                            objCreditItem.CreditID = rowDatabaseAlbumOrTrack("CREDIT_ID")
                            ' A credit whose artist is not _ArtiestID itself came in through the
                            ' alias subquery and is flagged as an alias. For example, with
                            ' _ArtiestID 12, a row with CREDIT_ARTIEST_ID 40 gets IsAlias True.
                            If rowDatabaseAlbumOrTrack("CREDIT_ARTIEST_ID") <> _ArtiestID Then
                                objCreditItem.IsAlias = True
                            Else
                                objCreditItem.IsAlias = False
                            End If
                            objCreditItem.Role = rowDatabaseAlbumOrTrack("ROL")
                            objCreditItem.RoleID = rowDatabaseAlbumOrTrack("ROL_ID")
                            objCreditItem.DatabaseAction = enumDatabaseAction.NotModified
                            lstrAlbumOrTrackCreditItem.Add(objCreditItem)
                        End If

                        'Controleer of de laatste rij in het record is bereikt. Zo ja, voeg dan het laatste object
                        'in de lijst toe.
                        If rowDatabaseAlbumOrTrack Is qodOutput.dsResults.Tables(0).Rows(qodOutput.dsResults.Tables(0).Rows.Count - 1) Then
                            ' The last row must close the group that is still open, because no
                            ' later row will reach the new-group branch; the match is by DataRow
                            ' reference.
                            objAlbumOrTrackCredit.ListOfCredits = lstrAlbumOrTrackCreditItem

                            lstrCredits.Add(objAlbumOrTrackCredit)
                        End If
                    Next
                End If
                ' Disposed whether or not rows were found; the credit objects hold values read
                ' from the rows, not the rows themselves.
                qodOutput.dsResults.Dispose()
            Case 1 'Connection to the database lost.
                blDatabaseConnectionLost = True
            Case 2
        End Select

        stwTimer.Stop()

        ' Logged on every outcome, so a count of 0 can mean either that there are no credits or
        ' that the read failed.
        WriteToLog("", "Frm_325.funcLocalGetCreditsFromDatabase", stwTimer.ElapsedMilliseconds, "Type: " & _Type.ToString & "; count of credits for artist " & _ArtiestID & ": " & lstrCredits.Count & ".", False)

        Return lstrCredits
    End Function

    ''' <summary>
    ''' Adds the top node for the artist in intArtiestID, titled with the name in txtArtiest. Unlike
    ''' the related-artist nodes it gets no DUMMY child, so it has children only once another method
    ''' adds them.
    ''' </summary>
    Public Sub subLocalDiscographyCreateRootNode()

        Dim cstmTreeNde As New CstmTreeNodeDiscography

        cstmTreeNde.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ARTIST
        cstmTreeNde.ArtistID = intArtiestID
        cstmTreeNde.AlbumID = 0
        cstmTreeNde.TrackId = 0
        cstmTreeNde.InVerzameling = False
        cstmTreeNde.Incompleet = False
        cstmTreeNde.IsHDA = False
        cstmTreeNde.HDA_FileLocation = ""
        cstmTreeNde.HDA_FileName = ""
        cstmTreeNde.Text = "Discografie van " & txtArtiest.Text
        cstmTreeNde.Tag = Nothing
        cstmTreeNde.ImageIndex = 0
        cstmTreeNde.SelectedImageIndex = 0

        trvwDiscography.Nodes.Add(cstmTreeNde)
    End Sub

    ''' <summary>
    ''' Adds a top-level node for each artist linked to intArtiestID through TBL_501 and TBL_027,
    ''' skipping artists with no album in TBL_502 and no track in TBL_503.
    ''' </summary>
    Public Sub subLocalDiscographyGetBandsOrbandMembers()
        Dim stwTimer As New Stopwatch

        Dim itnCounter As Int16 = 0

        Dim sbText As String

        Dim qodOutput As qryOutputDataSet

        stwTimer.Start()

        ' The first half returns TBL_501 artists whose BANDLID_ID matches a TBL_027 BAND_ID that
        ' has intArtiestID as LID_ID. The second half starts from the TBL_501 row of intArtiestID
        ' and returns the LID_ID artists. A UNION takes its column names from its first SELECT, so
        ' the second half's LID_ID lands in the ARTIEST_ID column read below. UNION also drops
        ' duplicate rows.
        sbText = "(SELECT TBL_501.ARTIEST_ID, TBL_027.LID_ID, TBL_101.ARTIEST AS ARTIEST, " &
        "(SELECT COUNT(*) FROM TBL_502 WHERE TBL_502.ARTIEST_ID = TBL_501.ARTIEST_ID) AS COUNT_OF_ALBUM, " &
        "(SELECT COUNT(*) FROM TBL_503 WHERE TBL_503.ARTIEST_ID = TBL_501.ARTIEST_ID) AS COUNT_OF_TRACK " &
        "FROM (TBL_101 INNER JOIN TBL_501 ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID) " &
        "INNER JOIN TBL_027 ON TBL_501.BANDLID_ID = TBL_027.BAND_ID WHERE TBL_027.LID_ID = " & intArtiestID & ") UNION (" &
        "SELECT TBL_027.LID_ID, TBL_501.ARTIEST_ID AS LID_ID, TBL_101.ARTIEST AS ARTIEST, " &
        "(SELECT COUNT(*) FROM TBL_502 WHERE TBL_502.ARTIEST_ID = TBL_027.LID_ID) AS COUNT_OF_ALBUM, " &
        "(SELECT COUNT(*) FROM TBL_503 WHERE TBL_503.ARTIEST_ID = TBL_027.LID_ID) AS COUNT_OF_TRACK " &
        "FROM TBL_501 INNER JOIN (TBL_101 INNER JOIN TBL_027 ON TBL_101.ARTIEST_ID = TBL_027.LID_ID) " &
        "ON TBL_501.BANDLID_ID = TBL_027.BAND_ID WHERE TBL_501.ARTIEST_ID = " & intArtiestID & " ORDER BY ARTIEST)"

        qodOutput = qryGetDataSet(sbText, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case qodOutput.intReturnvalue
            Case 0
                If qodOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each rowDatabaseDiscography As DataRow In qodOutput.dsResults.Tables(0).Rows
                        ' Null counts are read as 0, so an artist is shown if it has at least one
                        ' album or one track; for example, 0 albums and 3 tracks still qualifies.
                        If (NZ_int(rowDatabaseDiscography("COUNT_OF_ALBUM"), 0) > 0 Or NZ_int(rowDatabaseDiscography("COUNT_OF_TRACK"), 0) > 0) Then
                            Dim cstmTreeNde As New CstmTreeNodeDiscography

                            cstmTreeNde.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ARTIST
                            cstmTreeNde.ArtistID = rowDatabaseDiscography("ARTIEST_ID")
                            cstmTreeNde.AlbumID = 0
                            cstmTreeNde.TrackId = 0
                            cstmTreeNde.InVerzameling = False
                            cstmTreeNde.Incompleet = False
                            cstmTreeNde.IsHDA = False
                            cstmTreeNde.HDA_FileLocation = ""
                            cstmTreeNde.HDA_FileName = ""
                            cstmTreeNde.Text = "Discografie van " & rowDatabaseDiscography("ARTIEST")
                            cstmTreeNde.ImageIndex = 0
                            cstmTreeNde.SelectedImageIndex = 0
                            cstmTreeNde.ContextMenuStrip = Nothing

                            trvwDiscography.Nodes.Add(cstmTreeNde)

                            ' The DUMMY child gives the node an expand button before any albums or
                            ' tracks exist under it.
                            Dim cstmTreeNdeDummy As New CstmTreeNodeDiscography
                            cstmTreeNdeDummy.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.DUMMY
                            cstmTreeNde.Nodes.Add(cstmTreeNdeDummy)
                        End If
                    Next
                End If
                qodOutput.dsResults.Dispose()
            ' Return values 1 and 2 leave the tree unchanged.
            Case 1
            Case 2
        End Select

        ' Nodes(0) is the first top-level node, which is the artist's own node only when
        ' subLocalDiscographyCreateRootNode ran before this call; the count check avoids an index
        ' error on an empty tree.
        If trvwDiscography.Nodes.Count > 0 Then
            trvwDiscography.Nodes(0).Expand()
        End If
        ' The elapsed time is measured here but not written to the log.
        stwTimer.Stop()
    End Sub

    ''' <summary>
    ''' Fills _TreeNode with album nodes from TBL_502 and then track nodes from TBL_503, for the
    ''' node's ArtistID and every artist aliasing it. All albums therefore come before all tracks,
    ''' and each set is sorted by title.
    ''' </summary>
    Public Sub subLocalDiscographyGetAlbumsAndTracks(ByRef _TreeNode As CstmTreeNodeDiscography)

        Dim stwTimer As New Stopwatch

        Dim itnAlbumCount As Int16 = 0
        Dim itnTrackCount As Int16 = 0

        Dim sbText As String


        Dim qodOutput As qryOutputDataSet

        stwTimer.Start()

        ' The ArtistID of the passed node is concatenated into the subquery, so the node must
        ' carry the artist's ID, as the artist nodes built above do.
        sbText = "SELECT TBL_502.ARTIEST_ID, TBL_502.ALBUM_ID, TBL_102.TITEL, TBL_502.IS_HDA, TBL_502.HDA_LOCATIE, " _
        & "TBL_502.IN_VERZAMELING, TBL_502.INCOMPLEET FROM TBL_101 INNER JOIN (TBL_102 INNER JOIN TBL_502 " _
        & "ON TBL_102.TITEL_ID = TBL_502.TITEL_ID) ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID " _
        & "WHERE TBL_502.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " _
        & _TreeNode.ArtistID & ") ORDER BY TBL_102.TITEL;"

        qodOutput = qryGetDataSet(sbText, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case qodOutput.intReturnvalue
            Case 0
                If qodOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    ' These counts feed only the log line at the end of the method.
                    itnAlbumCount = qodOutput.dsResults.Tables(0).Rows.Count
                    For Each rowDatabaseDiscography As DataRow In qodOutput.dsResults.Tables(0).Rows
                        Dim cstmTreeNde As New CstmTreeNodeDiscography

                        cstmTreeNde.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ALBUM
                        cstmTreeNde.AlbumID = rowDatabaseDiscography("ALBUM_ID")
                        cstmTreeNde.TrackId = 0
                        cstmTreeNde.InVerzameling = NZ_bl(rowDatabaseDiscography("IN_VERZAMELING"), False)
                        cstmTreeNde.Incompleet = NZ_bl(rowDatabaseDiscography("INCOMPLEET"), False)
                        cstmTreeNde.IsHDA = False
                        cstmTreeNde.HDA_FileLocation = ""
                        cstmTreeNde.HDA_FileName = ""
                        cstmTreeNde.Text = rowDatabaseDiscography("TITEL")
                        ' The counter advances once per album node and, as a form field, keeps its
                        ' value between calls; the image index it sets is then replaced by 3.
                        cstmTreeNde.ImageIndex = intMediumTypeCounter
                        cstmTreeNde.SelectedImageIndex = intMediumTypeCounter
                        intMediumTypeCounter += 1
                        cstmTreeNde.ImageIndex = 3 'Kant / Disc Node, Folder closed/wait node
                        cstmTreeNde.SelectedImageIndex = 3 'Kant / Disc Node, Folder closed/wait node
                        cstmTreeNde.ContextMenuStrip = cmsAlbum

                        _TreeNode.Nodes.Add(cstmTreeNde)
                        ' Albums marked INCOMPLEET get no DUMMY child and so no expand button;
                        ' only complete albums can be expanded before real children exist.
                        If cstmTreeNde.Incompleet = False Then
                            Dim cstmTreeNdeDummy As New CstmTreeNodeDiscography
                            cstmTreeNdeDummy.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.DUMMY
                            cstmTreeNde.Nodes.Add(cstmTreeNdeDummy)
                        End If
                    Next
                End If
                qodOutput.dsResults.Dispose()
            Case 1
            Case 2
        End Select

        ' Uses the same alias subquery as the album query; the TBL_113 RIGHT JOIN keeps tracks
        ' that have no version.
        sbText = "SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_503.TITEL_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_503.ALBUM_ID, " _
        & "TBL_503.IS_HDA, TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM, TBL_503.UITVOERING_ID, TBL_113.UITVOERING " _
        & "FROM TBL_113 RIGHT JOIN (TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) " _
        & "ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " _
        & "WHERE TBL_503.ARTIEST_ID IN ( SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " _
        & _TreeNode.ArtistID & ") ORDER BY TBL_102.TITEL;"

        qodOutput = qryGetDataSet(sbText, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case qodOutput.intReturnvalue
            Case 0
                If qodOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    itnTrackCount = qodOutput.dsResults.Tables(0).Rows.Count
                    For Each rowDatabaseDiscography As DataRow In qodOutput.dsResults.Tables(0).Rows
                        Dim cstmTreeNde As New CstmTreeNodeDiscography

                        cstmTreeNde.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.TRACK
                        cstmTreeNde.ArtistID = rowDatabaseDiscography("ARTIEST_ID")
                        ' Nullable columns pass through NZ_int, NZ_bl and NZ_str with defaults of
                        ' 0, False or an empty string.
                        cstmTreeNde.AlbumID = NZ_int(rowDatabaseDiscography("ALBUM_ID"), 0)
                        cstmTreeNde.TrackId = rowDatabaseDiscography("TRACK_ID")
                        cstmTreeNde.InVerzameling = False
                        cstmTreeNde.Incompleet = False
                        cstmTreeNde.IsHDA = NZ_bl(rowDatabaseDiscography("IS_HDA"), False)
                        cstmTreeNde.HDA_FileLocation = NZ_str(rowDatabaseDiscography("HDA_BESTAND_LOCATIE"), "")
                        cstmTreeNde.HDA_FileName = NZ_str(rowDatabaseDiscography("HDA_BESTAND_NAAM"), "")
                        ' The visible text is built by funcTrackNotation from artist, title and
                        ' version according to intGlobalTrackNotation_Value, so that global
                        ' setting decides how every new track node reads.
                        cstmTreeNde.Text = funcTrackNotation(rowDatabaseDiscography("ARTIEST"), rowDatabaseDiscography("TITEL"), NZ_str(rowDatabaseDiscography("UITVOERING"), ""), intGlobalTrackNotation_Value)
                        cstmTreeNde.ImageIndex = 5 'Track node, Waiting
                        cstmTreeNde.SelectedImageIndex = 5 'Track node, Waiting
                        cstmTreeNde.ContextMenuStrip = cmsTrack

                        _TreeNode.Nodes.Add(cstmTreeNde)
                    Next
                End If
                qodOutput.dsResults.Dispose()
            Case 1
            Case 2
        End Select
        stwTimer.Stop()
        ' Logs both counts; a count stays 0 when its query returned no rows or failed.
        WriteToLog("", "Frm_325.subLocalDiscographyGetAlbumsAndTracks", stwTimer.ElapsedMilliseconds, "Count of albums: " & itnAlbumCount & "; count of tracks: " & itnTrackCount & ".", False)
    End Sub

    ''' <summary>
    ''' Adds one DISC_OR_SIDE node under _TreeNode without reading the database; all its IDs are 0.
    ''' A _DiscOrSide of 1 becomes side A or Disc 1.
    ''' </summary>
    Public Sub subLocalAddDiscOrSideNode(ByRef _TreeNode As CstmTreeNodeDiscography, ByVal _MediumType As String, ByVal _DiscOrSide As Int16)
        'Voor deze subroutine is het doel om snel een kant- of schijfnode toe te voegen aan de discografie. Deze node zal dienen
        'om de XML aan of uit toe te voegen. De andere toevoegingen aan de discografie worden door de database gevuld obv
        'presets.
        Dim stwTimer As New Stopwatch
        Dim strLogString As String = ""
        stwTimer.Start()

        Dim cstmTreeNde As New CstmTreeNodeDiscography

        cstmTreeNde.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.DISC_OR_SIDE
        cstmTreeNde.ArtistID = 0
        cstmTreeNde.AlbumID = 0
        cstmTreeNde.TrackId = 0
        cstmTreeNde.InVerzameling = False
        cstmTreeNde.Incompleet = False
        cstmTreeNde.IsHDA = False
        cstmTreeNde.HDA_FileLocation = ""
        cstmTreeNde.HDA_FileName = ""

        ' Analog media get lettered sides: Chr(64 + _DiscOrSide) maps 1 to A and 2 to B, so a
        ' value of 0 would give "@".
        If _MediumType = "Analoog" Then
            cstmTreeNde.Text = "Kant " & Chr(64 + _DiscOrSide)
            cstmTreeNde.ImageIndex = 4
            cstmTreeNde.SelectedImageIndex = 4
            strLogString = "kant"
        ElseIf (_MediumType = "Digitaal" Or _MediumType = "Harddisk") Then
            ' Digital and hard-disk media share the numbered Disc label and image 3.
            cstmTreeNde.Text = "Disc " & _DiscOrSide
            cstmTreeNde.ImageIndex = 3
            cstmTreeNde.SelectedImageIndex = 3
            strLogString = "disc"
        End If

        ' The node is added even when _MediumType matched neither branch; it then has no text, and
        ' the log label stays empty.
        _TreeNode.Nodes.Add(cstmTreeNde)
        stwTimer.Stop()
        WriteToLog("", "Frm_325.subLocalAddDiscOrSideNode", stwTimer.ElapsedMilliseconds, "DiscOrSideNode add, type is: " & strLogString & ".", False)
    End Sub

#End Region


End Class
