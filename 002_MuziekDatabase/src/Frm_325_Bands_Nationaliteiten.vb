' Fills the form's list views with album or track credits and band members, and compares edited
' collections of bands, band members, roles and credits against earlier snapshots. Each compare
' marks items with a DatabaseAction of Created, Updated or Deleted in two passes. The first pass
' looks up every current item in its snapshot. The second looks up every snapshot item in the
' current collection and, when it is gone, appends a Deleted entry, so the current collection ends
' up describing removals as well. The snapshot lists must be filled before a compare runs, and
' every method times itself with a Stopwatch and reports through WriteToLog.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_325
    Inherits Form

    ''' <summary>
    ''' Snapshot of the roles used as the earlier state by
    ''' subLocalCheckModificationCollectionOfRoles; it is read with Find, so it must be filled
    ''' before that method runs.
    ''' </summary>
    Dim lstInitialCollectionOfRoles As List(Of classRoleCollectionItem)

    ''' <summary>
    ''' Snapshot of the bands used as the earlier state by
    ''' subLocalCheckModificationCollectionOfBands; it must be filled before that method runs.
    ''' </summary>
    Dim lstInitialCollectionOfBands As List(Of classBandCollectionItem)

    ''' <summary>
    ''' Rebuilds the given list view with one row per credit, showing "artist - title" and the
    ''' joined roles, and enables the given button only when at least one role is an alias. In
    ''' COMPACT mode an alias role is marked " (*)", and in FULL mode the alias artist name is shown
    ''' in brackets.
    ''' </summary>
    Public Sub subLocalAddAlbumOrTrackCreditsToListview(_List As List(Of classAlbumOrTrackCredit), ByRef _Listview As ListView, ByRef _ButtonCompact As Button, _Mode As enumCreditMode)

        Dim strLogMessage As String = ""
        Dim lWatch As Stopwatch = New Stopwatch()
        Dim blEvenRow As Boolean = False

        Dim blAtLeastOneAliasFound As Boolean = False

        Dim strModuleName As String = "Frm_325.subLocalAddAlbumOrTrackCreditsToTreeview"

        lWatch.Start()

        ' The list view is emptied and the button disabled first, so an empty input list leaves an
        ' empty view and a disabled button.
        _Listview.Items.Clear()
        _ButtonCompact.Enabled = False

        If _List.Count > 0 Then

            For Each itmAlbumOrTrackCredit As classAlbumOrTrackCredit In _List

                Dim lvwItemCredit As cstmListviewItemCredit = New cstmListviewItemCredit()
                Dim strRolesConcatenated As String = ""

                lvwItemCredit.AlbumOrTrackID = itmAlbumOrTrackCredit.AlbumOrTrackID
                lvwItemCredit.MainArtiestID = itmAlbumOrTrackCredit.MainArtistID

                lvwItemCredit.Text = itmAlbumOrTrackCredit.MainArtistName & " - " & itmAlbumOrTrackCredit.MainTitle

                ' Now the collection of roles that are played by this artist for this album or song.

                For Each itmRole As classAlbumOrTrackCreditItem In itmAlbumOrTrackCredit.ListOfCredits

                    ' The last role is recognised by reference to the list's last element, so it
                    ' gets no trailing ", ". For example, roles Guitar and Vocals, where Vocals is
                    ' an alias credited to B, give "Guitar, Vocals (B)" in FULL mode and "Guitar,
                    ' Vocals (*)" in COMPACT mode.
                    If itmRole Is itmAlbumOrTrackCredit.ListOfCredits(itmAlbumOrTrackCredit.ListOfCredits.Count - 1) Then

                        If itmRole.IsAlias = True Then

                            blAtLeastOneAliasFound = True

                            ' An alias role adds nothing to the text when the mode is neither
                            ' COMPACT nor FULL, but it still counts toward enabling the button.
                            If _Mode = enumCreditMode.COMPACT Then

                                strRolesConcatenated += itmRole.Role & " (*)"

                            ElseIf _Mode = enumCreditMode.FULL Then

                                strRolesConcatenated += itmRole.Role & " (" & itmRole.ArtistName & ")"

                            End If

                        Else

                            strRolesConcatenated += itmRole.Role

                        End If

                    Else

                        If itmRole.IsAlias = True Then

                            blAtLeastOneAliasFound = True

                            If _Mode = enumCreditMode.COMPACT Then

                                strRolesConcatenated += itmRole.Role & " (*), "

                            ElseIf _Mode = enumCreditMode.FULL Then

                                strRolesConcatenated += itmRole.Role & " (" & itmRole.ArtistName & "), "

                            End If

                        Else

                            strRolesConcatenated += itmRole.Role & ", "

                        End If

                    End If

                Next

                lvwItemCredit.SubItems.Add(strRolesConcatenated)

                ' Rows alternate between clrEvenRow and clrUnEvenRow, starting with clrUnEvenRow
                ' for the first row.
                If blEvenRow = True Then

                    lvwItemCredit.BackColor = clrEvenRow

                Else

                    lvwItemCredit.BackColor = clrUnEvenRow

                End If

                blEvenRow = Not blEvenRow

                _Listview.Items.Add(lvwItemCredit)

            Next

        End If

        ' The Tag "Alias" is set only together with enabling the button, and is reset to "" when
        ' no alias was seen.
        If blAtLeastOneAliasFound = True Then

            _ButtonCompact.Tag = "Alias"
            _ButtonCompact.Enabled = True

        Else

            _ButtonCompact.Tag = ""
            _ButtonCompact.Enabled = False

        End If

        lWatch.Stop()

        ' The log text depends on the list view's name, and it stays empty for any list view other
        ' than these two.
        If _Listview.Name = "lstvwAlbumCredits" Then

            strLogMessage = "Count of credits added to " & _Listview.Name & ": " & _List.Count & "; type = ALBUM."

        ElseIf _Listview.Name = "lstvwTrackCredits" Then

            strLogMessage = "Count of credits added to " & _Listview.Name & ": " & _List.Count & "; type = TRACK."

        End If

        WriteToLog("", strModuleName, CInt(lWatch.ElapsedMilliseconds), strLogMessage, False)

    End Sub

    ''' <summary>
    ''' Appends one row per band member to lstvwBandMembers, with the joined roles and the period as
    ''' sub-items. The list view is not cleared here, so rows are added after any that are already
    ''' present.
    ''' </summary>
    Public Sub subLocalAddBandMembersToListview(_List As List(Of classBandMemberCollectionItem))

        Dim lWatch As Stopwatch = New Stopwatch()
        Dim blEvenRow As Boolean = False

        Dim strModuleName As String = "Frm_325.subLocalAddBandMembersToListview"

        lWatch.Start()

        If _List.Count > 0 Then

            For Each itmBandMember As classBandMemberCollectionItem In _List

                Dim lvwItemBandMember As cstmListviewItemBandMember = New cstmListviewItemBandMember()
                Dim strRolesConcatenated As String = ""
                Dim strEffectiveLife As String = ""

                lvwItemBandMember.ArtistID = itmBandMember.BandMemberID
                lvwItemBandMember.AliasArtistID = itmBandMember.BandMemberAliasID

                lvwItemBandMember.Text = itmBandMember.BandMemberName

                If itmBandMember.RoleCollection.Count > 0 Then

                    For Each itmRole As classRoleCollectionItem In itmBandMember.RoleCollection

                        strRolesConcatenated += itmRole.Role & ", "

                    Next

                    ' Drops the trailing ", " left by the loop, so "Bass, Vocals, " becomes "Bass,
                    ' Vocals". This only runs when at least one role was added, so Length - 2
                    ' never goes below zero.
                    strRolesConcatenated = Mid(strRolesConcatenated, 1, strRolesConcatenated.Length - 2)

                End If

                lvwItemBandMember.SubItems.Add(strRolesConcatenated)

                ' The period text has an open end shown as "...". For example, YearA "1990" with
                ' an empty YearB gives "1990 t/m ...". Both years are read with .Length, and And
                ' evaluates both sides, so neither may be Nothing.
                If itmBandMember.YearA.Length > 0 And itmBandMember.YearB.Length > 0 Then

                    strEffectiveLife = itmBandMember.YearA & " t/m " & itmBandMember.YearB

                ElseIf itmBandMember.YearA.Length > 0 And itmBandMember.YearB.Length = 0 Then

                    strEffectiveLife = itmBandMember.YearA & " t/m ..."

                ElseIf itmBandMember.YearA.Length = 0 And itmBandMember.YearB.Length > 0 Then

                    strEffectiveLife = "... t/m " & itmBandMember.YearB

                ElseIf itmBandMember.YearA.Length = 0 And itmBandMember.YearB.Length = 0 Then

                    strEffectiveLife = ""

                End If

                lvwItemBandMember.SubItems.Add(strEffectiveLife)

                If blEvenRow = True Then

                    lvwItemBandMember.BackColor = clrEvenRow

                Else

                    lvwItemBandMember.BackColor = clrUnEvenRow

                End If

                Me.lstvwBandMembers.Items.Add(lvwItemBandMember)

                ' The colour toggles after each row, so the first row is always clrUnEvenRow.
                blEvenRow = Not blEvenRow

            Next

        End If

        lWatch.Stop()

        WriteToLog("", strModuleName, CInt(lWatch.ElapsedMilliseconds), "Count of bands added to lstvwBandMembers: " & _List.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Compares lstCollectionOfBands with the snapshot lstInitialCollectionOfBands and sets
    ''' DatabaseAction on every band and its roles. A band that is not found is Created with all its
    ''' roles. A band that is found becomes Updated when its years changed, or when roles were added
    ''' or removed.
    ''' </summary>
    Public Sub subLocalCheckModificationCollectionOfBands()

        Dim lWatch As Stopwatch = New Stopwatch()

        lWatch.Start()

        For Each itmBandInCollection As classBandCollectionItem In lstCollectionOfBands

            Dim itmFoundBand As classBandCollectionItem

            ' A match is tried on BandID first, and then on BandLidID. When only the second lookup
            ' matches, both IDs are copied from the snapshot, so the current item carries the
            ' stored identifiers.
            itmFoundBand = lstInitialCollectionOfBands.Find(AddressOf itmBandInCollection.CheckIdentityByBandID)

            If IsNothing(itmFoundBand) Then

                itmFoundBand = lstInitialCollectionOfBands.Find(AddressOf itmBandInCollection.CheckIdentityByBandLidID)

                If IsNothing(itmFoundBand) = False Then

                    itmBandInCollection.BandID = itmFoundBand.BandID
                    itmBandInCollection.BandLidID = itmFoundBand.BandLidID

                End If

            End If

            If IsNothing(itmFoundBand) = False Then

                ' A band member ID of 0 is filled from the snapshot, so later saves refer to the
                ' existing record.
                If itmBandInCollection.BandLidID = 0 Then

                    itmBandInCollection.BandLidID = itmFoundBand.BandLidID

                End If

                ' check if year is modified
                If itmBandInCollection.YearA <> itmFoundBand.YearA Or itmBandInCollection.YearB <> itmFoundBand.YearB Then
                    ' Or evaluates both comparisons, and either changed year marks the band
                    ' Updated. DatabaseAction may be set to Updated again further down, but never
                    ' back to NotModified here.
                    itmBandInCollection.DatabaseAction = enumDatabaseAction.Updated
                End If

                If IsNothing(itmBandInCollection.BandRoleCollection) = False Then

                    ' An item with roles but no role collection ID takes over the snapshot's ID,
                    ' so added roles attach to the existing collection.
                    If itmBandInCollection.BandRoleCollection.Count > 0 And itmBandInCollection.RoleCollectionID = 0 Then

                        itmBandInCollection.RoleCollectionID = itmFoundBand.RoleCollectionID

                    End If

                    For Each itmRoleInCollection As classRoleCollectionItem In itmBandInCollection.BandRoleCollection

                        Dim lstFoundRoleInInitialCollection As List(Of classRoleCollectionItem)

                        ' A role counts as new when no snapshot role satisfies its
                        ' CheckIfToBeCreatedOrToBedeleted predicate. The role is then marked
                        ' Created and the band Updated.
                        lstFoundRoleInInitialCollection = itmFoundBand.BandRoleCollection.FindAll(AddressOf itmRoleInCollection.CheckIfToBeCreatedOrToBedeleted)

                        If lstFoundRoleInInitialCollection.Count = 0 Then

                            ' Dit is een nieuwe instrument bij deze band, want hij staat nog niet in de OUDE lijst
                            itmRoleInCollection.DatabaseAction = enumDatabaseAction.Created
                            itmBandInCollection.DatabaseAction = enumDatabaseAction.Updated

                        End If

                    Next

                    ' Check if instruments are deleted from this band
                    For Each itmRoleInInitialCollection As classRoleCollectionItem In itmFoundBand.BandRoleCollection

                        ' Find this old role in the NEW collection
                        Dim lstFoundRoleInCollection As List(Of classRoleCollectionItem)

                        ' This is the reverse check: each snapshot role is looked up in the
                        ' current roles. It runs after the first loop is done, so the Deleted
                        ' entries it appends are never themselves checked for being new.
                        lstFoundRoleInCollection = itmBandInCollection.BandRoleCollection.FindAll(AddressOf itmRoleInInitialCollection.CheckIfToBeCreatedOrToBedeleted)

                        ' Did not find this old role in the new collection of roles, so the instrument is deleted.
                        If lstFoundRoleInCollection.Count = 0 Then

                            ' Dit instrument is verwijderd door de gebruiker, er moet in de relatietabel een level worden toegevoegd wat het instrument DELETE zal worden.
                            Dim ItemToAdd As New classRoleCollectionItem
                            ' A new item is built for the deletion rather than reusing the
                            ' snapshot role, so only RoleID, Role and the Deleted action are
                            ' carried over.
                            ItemToAdd.RoleID = itmRoleInInitialCollection.RoleID
                            ItemToAdd.Role = itmRoleInInitialCollection.Role
                            ItemToAdd.DatabaseAction = enumDatabaseAction.Deleted

                            itmBandInCollection.BandRoleCollection.Add(ItemToAdd)
                            itmBandInCollection.DatabaseAction = enumDatabaseAction.Updated

                        End If

                    Next

                End If

            Else

                ' Het object komt nergens voor in de originele collectie, dus het moet worden aangemaakt
                ' Alle levels in deze collection krijgen de status CREATED
                itmBandInCollection.DatabaseAction = enumDatabaseAction.Created

                ' When the band is not found, every role is marked Created. This loop reads
                ' BandRoleCollection without the Nothing check used in the matched branch.
                For Each itmRoleInCollection As classRoleCollectionItem In itmBandInCollection.BandRoleCollection

                    itmRoleInCollection.DatabaseAction = enumDatabaseAction.Created

                Next

            End If

        Next

        lWatch.Stop()

        WriteToLog("", "Frm_325.subLocalCheckModificationCollectionOfBands", CInt(lWatch.ElapsedMilliseconds), "Checked for updated, created or deleted bands.", False)

    End Sub

    ''' <summary>
    ''' Compares lstCollectionOfRoles with lstInitialCollectionOfRoles by ID. Roles missing from the
    ''' snapshot become Created. Snapshot roles missing from the current list are flagged Deleted
    ''' and appended to it, and roles present in both keep whatever DatabaseAction they already had.
    ''' </summary>
    Public Sub subLocalCheckModificationCollectionOfRoles()

        Dim lWatch As Stopwatch = New Stopwatch()

        lWatch.Start()

        ' Eerst worden de nieuwe actie's gecheckt.
        For Each itmRoleInCollection As classRoleCollectionItem In lstCollectionOfRoles

            Dim itmFoundRole As classRoleCollectionItem

            itmFoundRole = lstInitialCollectionOfRoles.Find(AddressOf itmRoleInCollection.CheckIdentityByID)

            If IsNothing(itmFoundRole) = False Then


            Else

                ' Het object komt nergens voor in de originele collectie, dus het moet worden aangemaakt

                itmRoleInCollection.DatabaseAction = enumDatabaseAction.Created

            End If

        Next


        ' Easy way to search in one List for objects in the second list that dont exist in the 1ste list
        For Each itmRoleInInitialCollection As classRoleCollectionItem In lstInitialCollectionOfRoles

            ' Find this item of the OLD collection in the new collection
            Dim itmFoundRole As classRoleCollectionItem

            ' Only the snapshot roles are appended, after the first loop has finished, so the
            ' Deleted entries are not re-examined as new roles.
            itmFoundRole = lstCollectionOfRoles.Find(AddressOf itmRoleInInitialCollection.CheckIdentityByID)

            If IsNothing(itmFoundRole) = False Then


            Else

                ' Het object komt niet meer voor in de nieuwe collectie, dus het moet worden verwijderd

                itmRoleInInitialCollection.DatabaseAction = enumDatabaseAction.Deleted
                lstCollectionOfRoles.Add(itmRoleInInitialCollection)

            End If

        Next

        lWatch.Stop()

        WriteToLog("", "Frm_325.subLocalCheckModificationCollectionOfRoles", CInt(lWatch.ElapsedMilliseconds), "Checked for updated, created or deleted roles.", False)

    End Sub

    ''' <summary>
    ''' Compares the current credits with the snapshot credits, matching each credit by its
    ''' CheckIdentityByAlbumOrTrackArtistID predicate and each credit item by ID. Both lists are
    ''' passed ByRef and changed in place: Deleted credits are appended to _List, and Deleted items
    ''' are appended to the matching credit's ListOfCredits. _Type only selects the log text.
    ''' </summary>
    Public Sub subLocalCheckModificationCollectionOfCredits(ByRef _List As List(Of classAlbumOrTrackCredit), ByRef _ListInitial As List(Of classAlbumOrTrackCredit), _Type As classAlbumOrTrackCredit.TypeOfCredit)

        Dim lWatch As Stopwatch = New Stopwatch()

        lWatch.Start()

        For Each AlbumOrTrackCredit As classAlbumOrTrackCredit In _List

            Dim itmFoundAlbumOrTrackCredit As classAlbumOrTrackCredit

            itmFoundAlbumOrTrackCredit = _ListInitial.Find(AddressOf AlbumOrTrackCredit.CheckIdentityByAlbumOrTrackArtistID)

            If IsNothing(itmFoundAlbumOrTrackCredit) = False Then

                ' The album or track has been found, in the initial collection, now check the role of the artist.
                For Each itmCredit As classAlbumOrTrackCreditItem In AlbumOrTrackCredit.ListOfCredits

                    Dim itmFoundCredit As classAlbumOrTrackCreditItem

                    ' A matched credit becomes Updated as soon as one of its items has no
                    ' counterpart in the snapshot credit, and that item is marked Created.
                    itmFoundCredit = itmFoundAlbumOrTrackCredit.ListOfCredits.Find(AddressOf itmCredit.CheckIdentityByID)

                    If IsNothing(itmFoundCredit) = False Then


                    Else
                        ' Het object komt nergens voor in de originele collectie, dus het moet worden aangemaakt

                        itmCredit.DatabaseAction = enumDatabaseAction.Created
                        AlbumOrTrackCredit.DatabaseAction = enumDatabaseAction.Updated

                    End If

                Next

            Else

                ' Het object komt nergens voor in de originele collectie, dus het moet worden aangemaakt

                AlbumOrTrackCredit.DatabaseAction = enumDatabaseAction.Created

                ' Alle levels in deze collection krijgen de status CREATED
                For Each itmCredit As classAlbumOrTrackCreditItem In AlbumOrTrackCredit.ListOfCredits

                    ' A credit missing from the snapshot is Created together with every one of its
                    ' items.
                    itmCredit.DatabaseAction = enumDatabaseAction.Created

                Next

            End If

        Next

        ' Easy way to search in one List for objects in the second list that dont exist in the 1ste list
        For Each AlbumOrTrackCredit As classAlbumOrTrackCredit In _ListInitial

            Dim itmFoundAlbumOrTrackCredit As classAlbumOrTrackCredit
            ' find an unique song/album
            itmFoundAlbumOrTrackCredit = _List.Find(AddressOf AlbumOrTrackCredit.CheckIdentityByAlbumOrTrackArtistID)

            If IsNothing(itmFoundAlbumOrTrackCredit) Then

                Dim CreditToBeDeleted As New classAlbumOrTrackCredit
                ' The snapshot credit itself, flagged Deleted together with all of its items, is
                ' appended to the current list. The New object is replaced immediately by this
                ' assignment.
                CreditToBeDeleted = AlbumOrTrackCredit
                CreditToBeDeleted.DatabaseAction = enumDatabaseAction.Deleted

                For Each itmCredit As classAlbumOrTrackCreditItem In AlbumOrTrackCredit.ListOfCredits

                    itmCredit.DatabaseAction = enumDatabaseAction.Deleted

                Next

                _List.Add(CreditToBeDeleted)

            Else
                ' Het object komt nog voor in de nieuwe collectie, dus hoeft niet te worden verwijderd.

                ' But check role for differences.

                For Each itmCredit As classAlbumOrTrackCreditItem In AlbumOrTrackCredit.ListOfCredits

                    Dim intCountOfRolesFound As Int16 = itmFoundAlbumOrTrackCredit.ListOfCredits.FindAll(AddressOf itmCredit.CheckIdentityByID).Count


                    ' Each snapshot item missing from the matched current credit is flagged
                    ' Deleted and appended to that credit's list. For example, current [X] against
                    ' snapshot [X, Y] gives [X, Y Deleted], so the credit is Updated. Current []
                    ' against snapshot [Y] gives [Y Deleted], so the credit is Deleted.
                    If itmFoundAlbumOrTrackCredit.ListOfCredits.FindAll(AddressOf itmCredit.CheckIdentityByID).Count = 0 Then

                        Dim ItemToAdd As New classAlbumOrTrackCreditItem
                        ItemToAdd = itmCredit
                        ItemToAdd.DatabaseAction = enumDatabaseAction.Deleted

                        itmFoundAlbumOrTrackCredit.ListOfCredits.Add(ItemToAdd)

                        ' When every item of the current credit is flagged Deleted, it had no
                        ' items of its own left, so the whole credit is marked Deleted instead of
                        ' Updated.
                        If itmFoundAlbumOrTrackCredit.ListOfCredits.TrueForAll(Function(itmItem) itmItem.DatabaseAction = enumDatabaseAction.Deleted) Then

                            ' This is the last role in the collection of roles.
                            itmFoundAlbumOrTrackCredit.DatabaseAction = enumDatabaseAction.Deleted

                        Else


                            ' When several items are removed, the state is re-decided after each
                            ' append, so the credit's final action reflects the list after the
                            ' last removal.
                            itmFoundAlbumOrTrackCredit.DatabaseAction = enumDatabaseAction.Updated

                        End If

                    End If

                Next


            End If

        Next

        lWatch.Stop()

        If _Type = classAlbumOrTrackCredit.TypeOfCredit.ALBUM Then

            WriteToLog("", "Frm_325.subLocalCheckModificationCollectionOfCredits", CInt(lWatch.ElapsedMilliseconds), "Checked for updated, created or deleted album credits.", False)

        ElseIf _Type = classAlbumOrTrackCredit.TypeOfCredit.TRACK Then

            WriteToLog("", "Frm_325.subLocalCheckModificationCollectionOfCredits", CInt(lWatch.ElapsedMilliseconds), "Checked for updated, created or deleted track credits.", False)

        End If

    End Sub

    ''' <summary>
    ''' Compares lstCollectionOfBandMembers with lstInitialCollectionOfBandMembers using
    ''' CheckIdentity, in the same way as the band compare. Members not found become Created
    ''' together with their roles. Found members become Updated on changed years or on added or
    ''' removed roles.
    ''' </summary>
    Public Sub subLocalCheckModificationCollectionOfBandMembers()

        Dim lWatch As Stopwatch = New Stopwatch()

        lWatch.Start()

        For Each itmBandMemberInCollection As classBandMemberCollectionItem In lstCollectionOfBandMembers

            Dim itmFoundBandMember As classBandMemberCollectionItem

            itmFoundBandMember = lstInitialCollectionOfBandMembers.Find(AddressOf itmBandMemberInCollection.CheckIdentity)

            If IsNothing(itmFoundBandMember) Then

                ' Only a member that is still NotModified is switched to Created, so a member
                ' whose action was already set elsewhere keeps it.
                If itmBandMemberInCollection.DatabaseAction = enumDatabaseAction.NotModified Then

                    itmBandMemberInCollection.DatabaseAction = enumDatabaseAction.Created

                    For Each itmRoleInCollection As classRoleCollectionItem In itmBandMemberInCollection.RoleCollection

                        itmRoleInCollection.DatabaseAction = enumDatabaseAction.Created

                    Next

                End If

            Else

                ' check if year is modified
                If itmBandMemberInCollection.YearA <> itmFoundBandMember.YearA Or itmBandMemberInCollection.YearB <> itmFoundBandMember.YearB Then

                    ' Or evaluates both year comparisons, and either difference marks the member
                    ' Updated.
                    itmBandMemberInCollection.DatabaseAction = enumDatabaseAction.Updated

                End If

                ' check if roles are modified.
                If itmBandMemberInCollection.RoleCollection.Count > 0 And itmBandMemberInCollection.RoleCollectionID = 0 Then

                    ' A member with roles but role collection ID 0 takes over the snapshot's ID,
                    ' so added roles land in the existing collection.
                    itmBandMemberInCollection.RoleCollectionID = itmFoundBandMember.RoleCollectionID

                End If

                ' Check if instruments are added to this bandmember
                For Each itmRoleInCollection As classRoleCollectionItem In itmBandMemberInCollection.RoleCollection

                    Dim lstFoundRoleInInitialCollection As List(Of classRoleCollectionItem)

                    ' A role with no match in the snapshot member, according to its
                    ' CheckIfToBeCreatedOrToBedeleted predicate, is Created, and the member
                    ' becomes Updated.
                    lstFoundRoleInInitialCollection = itmFoundBandMember.RoleCollection.FindAll(AddressOf itmRoleInCollection.CheckIfToBeCreatedOrToBedeleted)

                    If lstFoundRoleInInitialCollection.Count = 0 Then

                        ' Dit is een nieuwe instrument bij deze reeds bestaande bandlid, want hij staat nog niet in de OUDE lijst
                        itmRoleInCollection.DatabaseAction = enumDatabaseAction.Created
                        itmBandMemberInCollection.DatabaseAction = enumDatabaseAction.Updated

                    End If

                Next

                ' Check if instruments are deleted from this bandmember
                For Each itmRoleInInitialCollection As classRoleCollectionItem In itmFoundBandMember.RoleCollection

                    ' Find this old role in the NEW collection
                    Dim lstFoundRoleInCollection As List(Of classRoleCollectionItem)

                    ' Snapshot roles absent from the current member are re-added as new items
                    ' holding only RoleID, Role and Deleted. This runs after the added-role loop,
                    ' so these entries are not seen as new.
                    lstFoundRoleInCollection = itmBandMemberInCollection.RoleCollection.FindAll(AddressOf itmRoleInInitialCollection.CheckIfToBeCreatedOrToBedeleted)

                    ' Did not find this old role in the new collection of roles, so the instrument is deleted.
                    If lstFoundRoleInCollection.Count = 0 Then

                        ' Dit instrument is verwijderd door de gebruiker, er moet in de relatietabel een level worden toegevoegd wat het instrument DELETE zal worden.
                        Dim ItemToAdd As New classRoleCollectionItem
                        ItemToAdd.RoleID = itmRoleInInitialCollection.RoleID
                        ItemToAdd.Role = itmRoleInInitialCollection.Role
                        ItemToAdd.DatabaseAction = enumDatabaseAction.Deleted

                        itmBandMemberInCollection.RoleCollection.Add(ItemToAdd)
                        itmBandMemberInCollection.DatabaseAction = enumDatabaseAction.Updated

                    End If

                Next

            End If

        Next

        lWatch.Stop()

        WriteToLog("", "Frm_325.subLocalCheckModificationCollectionOfBandMembers", CInt(lWatch.ElapsedMilliseconds), "Checked for updated, created or deleted bandmembers.", False)

    End Sub

    ''' <summary>
    ''' Reads the periods of one artist from TBL_024 joined to TBL_501, ordered by 024_ID, and
    ''' returns them as classPeriode items marked NotModified. When the query fails, is empty or
    ''' finds no rows, an empty list is returned.
    ''' </summary>
    Public Function funcLocalGetPeriodeFromDatabase(_ArtistID As Integer) As List(Of classPeriode)

        Dim strSQL As String
        Dim dsDBdataSet As qryOutputDataSet = New qryOutputDataSet()
        Dim lWatch As Stopwatch = New Stopwatch()
        Dim lstPeriodeCollection As List(Of classPeriode) = New List(Of classPeriode)

        lWatch.Start()

        ' The two SQL texts differ only in quoting: for MDB the column name that starts with a
        ' digit is written in brackets, and for MySQL it is written bare.
        If pub_DB_Server_Type = "MDB" Then

            strSQL = "SELECT TBL_024.[024_ID], TBL_024.BANDLID_ID, TBL_024.DATUM_A, TBL_024.DATUM_B FROM TBL_024 INNER JOIN TBL_501 ON TBL_024.BANDLID_ID = TBL_501.BAND_DATA_ID WHERE TBL_501.ARTIEST_ID = " & _ArtistID & " ORDER BY TBL_024.[024_ID];"

        ElseIf pub_DB_Server_Type = "MySQL" Then

            strSQL = "SELECT TBL_024.024_ID, TBL_024.BANDLID_ID, TBL_024.DATUM_A, TBL_024.DATUM_B FROM TBL_024 INNER JOIN TBL_501 ON TBL_024.BANDLID_ID = TBL_501.BAND_DATA_ID WHERE TBL_501.ARTIEST_ID = " & _ArtistID & " ORDER BY TBL_024.024_ID;"

        End If

        dsDBdataSet = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        ' Return value 0 means the query ran, 1 sets blDatabaseConnectionLost, and 2 (an empty
        ' query string) is ignored. In every case except 0 no rows are read.
        Select Case dsDBdataSet.intReturnvalue

            Case 0

                ' Query returned values
                If dsDBdataSet.dsResults.Tables(0).Rows.Count > 0 Then

                    For Each drRowPeriode As DataRow In dsDBdataSet.dsResults.Tables(0).Rows

                        Dim itmPeriode As classPeriode = New classPeriode()

                        ' The ID columns are converted with CInt, so a non-numeric or null ID
                        ' would throw here. The two date columns are read through NZ_str with ""
                        ' as its fallback argument.
                        itmPeriode.PeriodeID = CInt(drRowPeriode("024_ID"))
                        itmPeriode.BandDataID = CInt(drRowPeriode("BANDLID_ID"))
                        itmPeriode.DateA = NZ_str(drRowPeriode("DATUM_A"), "")
                        itmPeriode.DateB = NZ_str(drRowPeriode("DATUM_B"), "")
                        itmPeriode.DatabaseAction = enumDatabaseAction.NotModified

                        lstPeriodeCollection.Add(itmPeriode)

                    Next

                End If

                ' The result set is disposed only on the success path, after all rows have been
                ' copied into classPeriode items.
                dsDBdataSet.dsResults.Dispose()

            Case 1

                ' Connection to database lost
                blDatabaseConnectionLost = True

            Case 2

                ' Querystring is empty

        End Select

        lWatch.Stop()

        WriteToLog("", "Frm_325.funcLocalGetPeriodeFromDatabase", CInt(lWatch.ElapsedMilliseconds), "Count of periodes for artist " & _ArtistID & ": " & lstPeriodeCollection.Count, False)

        Return lstPeriodeCollection

    End Function

End Class
