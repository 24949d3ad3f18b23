Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Asked when an attribute value (title, composer, genre, country, city, quality, language,
''' publisher, version or shop) was changed into a text that does not exist yet. The user either
''' renames the old value everywhere (every artist, album and track that uses it shows the new
''' text; interface_ModifyMode AllAlbumsAndTracks, the ID stays the old one) or adds the new text
''' as a value of its own for just this artist, album or track (JustThisAlbumOrTrack, a new ID; an
''' existing value passed in interface_AttributeNewID is linked instead). The change is made in
''' the database here; DialogResult.OK tells the caller it was accepted, interface_AttributeNewID
''' is then the ID to use.
''' </summary>
Public Class Frm_703

    ''' <summary>
    ''' Every Select Case in this form dispatches on this value; an attribute without a case gets
    ''' the label "waarde", a rename returning False, a create returning 0 and an empty usage text.
    ''' </summary>
    Public Property interface_Attribute As enumModifyAttribute
    Public Property interface_EntityType As enumEntityType
    ''' <summary>
    ''' 0 means there is no old value to rename, and Load then disables the rename-everywhere
    ''' option.
    ''' </summary>
    Public Property interface_AttributeOldID As Integer
    Public Property interface_AttributeOldValue As String = ""
    ''' <summary>
    ''' Works both ways: a nonzero value on entry means the new text already exists under this ID,
    ''' so it is linked and not created; after OK it holds the ID the caller must store.
    ''' </summary>
    Public Property interface_AttributeNewID As Integer
    Public Property interface_AttributeNewValue As String = ""
    ''' <summary>
    ''' Only btnOK_Click writes this, so until then it keeps the caller's value or the default
    ''' JustThisAlbumOrTrack.
    ''' </summary>
    Public Property interface_ModifyMode As enumModifyMode = enumModifyMode.JustThisAlbumOrTrack

    Private Sub Frm_703_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' funcAttributeName never returns an empty text, so reading its first character always
        ' works; for example "genre" gives the caption "Genre wijzigen".
        Dim strAttribute As String = funcAttributeName()

        Me.Text = Char.ToUpper(strAttribute(0)) & strAttribute.Substring(1) & " wijzigen"
        lblVraag.Text = "Je hebt de " & strAttribute & " """ & interface_AttributeOldValue & """ gewijzigd in """ &
                        interface_AttributeNewValue & """. Wat wil je doen?"
        rbWijzigOveral.Text = "De " & strAttribute & " """ & interface_AttributeOldValue & """ overal wijzigen in """ &
                              interface_AttributeNewValue & """"
        ' The wording of the second option follows the new ID: 0 means the text will be added as a
        ' new value, and anything else means an existing value is linked.
        If interface_AttributeNewID = 0 Then
            rbNieuweWaarde.Text = "De " & strAttribute & " """ & interface_AttributeNewValue & """ toevoegen en enkel aan " &
                                  funcEntityName() & " koppelen"
        Else
            rbNieuweWaarde.Text = "Enkel " & funcEntityName() & " koppelen aan de bestaande " & strAttribute & " """ &
                                  interface_AttributeNewValue & """"
        End If

        ' Renaming needs an old value, and must not make a second value with the text of an
        ' existing one.
        If interface_AttributeOldID = 0 Or interface_AttributeNewID <> 0 Then
            rbWijzigOveral.Enabled = False
        Else
            ' The usage counts are queried only when renaming is possible, so in the other case
            ' lblGebruik keeps its designer text.
            lblGebruik.Text = funcLocalUsage()
        End If
        ' Because the local option is preselected, pressing OK without choosing never changes
        ' other records.
        rbNieuweWaarde.Checked = True
    End Sub

    ''' <summary>
    ''' Does the database work for the chosen option and closes with OK only when it succeeded;
    ''' otherwise the form stays open with an error text, so the user can try the other option or
    ''' cancel.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        Dim blDone As Boolean

        If rbWijzigOveral.Checked Then
            ' The mode is set before the database call, so it already reads AllAlbumsAndTracks
            ' when the rename fails and the form stays open.
            interface_ModifyMode = enumModifyMode.AllAlbumsAndTracks
            blDone = funcLocalRename(interface_AttributeNewValue, interface_AttributeOldID)
            ' A rename keeps the old ID, so on success the caller gets the old ID as the ID to
            ' use; on failure interface_AttributeNewID is left unchanged, which is 0 here because
            ' renaming is only enabled then.
            If blDone Then interface_AttributeNewID = interface_AttributeOldID
        Else
            interface_ModifyMode = enumModifyMode.JustThisAlbumOrTrack
            ' An ID passed in is reused without touching the database; only 0 leads to an insert,
            ' and a failed insert keeps it at 0.
            If interface_AttributeNewID = 0 Then
                interface_AttributeNewID = funcLocalCreate(interface_AttributeNewValue)
            End If
            ' Success here only means that an ID is known now, either passed in or just created.
            blDone = interface_AttributeNewID <> 0
        End If

        If blDone Then
            ' Setting DialogResult on a modal form closes it and makes ShowDialog return OK.
            Me.DialogResult = DialogResult.OK
        Else
            lblMelding.Text = "De wijziging kon niet in de database bewaard worden."
            lblMelding.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the value with this ID the new text. True when the row was changed.
    ''' </summary>
    Private Function funcLocalRename(ByVal strNewValue As String, ByVal intID As Integer) As Boolean
        ' Eight attributes go through the shared update functions; language and shop are updated
        ' here with a parameterised statement, with the text passed through ReturnMaxLengte with a
        ' limit of 100.
        Select Case interface_Attribute
            Case enumModifyAttribute.TITLE
                Return funcUpdateTitle(strNewValue, intID)
            Case enumModifyAttribute.COMPOSER
                Return funcUpdateComposer(strNewValue, intID)
            Case enumModifyAttribute.GENRE
                Return funcUpdateGenre(strNewValue, intID)
            Case enumModifyAttribute.COUNTRY
                Return funcUpdateCountry(strNewValue, intID)
            Case enumModifyAttribute.CITY
                Return funcUpdateCity(strNewValue, intID)
            Case enumModifyAttribute.QUALITY
                Return funcUpdateQuality(strNewValue, intID)
            Case enumModifyAttribute.PUBLISHER
                Return funcUpdatePublisher(strNewValue, intID)
            Case enumModifyAttribute.VERSION
                Return funcUpdateVersion(strNewValue, intID)
            Case enumModifyAttribute.LANGUAGE
                ' The result must be above 0, so an ID that matches no row counts as a failure,
                ' just as an error result does.
                Return funcParameterExecute("UPDATE TBL_108 SET TBL_108.TAAL = ? WHERE TBL_108.TAAL_ID = ?", "Frm_703.Rename",
                                         ReturnMaxLengte(strNewValue, 100), intID) > 0
            Case enumModifyAttribute.SHOP
                Return funcParameterExecute("UPDATE TBL_109 SET TBL_109.WINKEL = ? WHERE TBL_109.WINKEL_ID = ?", "Frm_703.Rename",
                                         ReturnMaxLengte(strNewValue, 100), intID) > 0
        End Select
        ' Reached for an attribute without a case, which makes btnOK_Click show the error text.
        Return False
    End Function

    ''' <summary>
    ''' Adds the new text as a value of its own and returns its ID (0 when that failed).
    ''' </summary>
    Private Function funcLocalCreate(ByVal strNewValue As String) As Integer
        ' Nine attributes use the shared create functions; only a shop is inserted here.
        Select Case interface_Attribute
            Case enumModifyAttribute.TITLE
                Return funcCreateTitle(strNewValue)
            Case enumModifyAttribute.COMPOSER
                Return funcCreateComposer(strNewValue)
            Case enumModifyAttribute.GENRE
                Return funcCreateGenre(strNewValue)
            Case enumModifyAttribute.COUNTRY
                Return funcCreateCountry(strNewValue)
            Case enumModifyAttribute.CITY
                Return funcCreateCity(strNewValue)
            Case enumModifyAttribute.QUALITY
                Return funcCreateQuality(strNewValue)
            Case enumModifyAttribute.LANGUAGE
                Return funcCreateLanguage(strNewValue)
            Case enumModifyAttribute.PUBLISHER
                Return funcCreatePublisher(strNewValue)
            Case enumModifyAttribute.VERSION
                Return funcCreateVersion(strNewValue)
            Case enumModifyAttribute.SHOP
                ' An empty text never creates a shop row, and the 0 makes btnOK_Click report a
                ' failure.
                If String.IsNullOrEmpty(strNewValue) Then Return 0
                ' The new ID is one above the GetMax result for WINKEL_ID; for example, 41 there
                ' gives the new shop 42.
                Dim intNewID As Integer = GetMax("WINKEL_ID", "TBL_109", "") + 1
                If funcParameterExecute("INSERT INTO TBL_109 ( WINKEL_ID, WINKEL ) VALUES ( ?, ? )", "Frm_703.Create",
                                     intNewID, ReturnMaxLengte(strNewValue, 100)) > 0 Then
                    Return intNewID
                End If
        End Select
        ' Also reached when the shop insert did not report a changed row.
        Return 0
    End Function

    ''' <summary>
    ''' Where the old value is used now, e.g. "In gebruik bij 2 albums en 14 tracks.", so the user
    ''' sees what renaming it everywhere touches.
    ''' </summary>
    Private Function funcLocalUsage() As String
        ' Starts empty, so an attribute without a case runs no queries and the method returns "".
        Dim arrReferences() As String = {}
        Select Case interface_Attribute
            Case enumModifyAttribute.TITLE
                ' Each column is counted separately, so a track that uses the title in both
                ' TITEL_ID and COVERTITEL_ID adds 2 to the track count.
                arrReferences = {"TBL_502.TITEL_ID", "TBL_503.TITEL_ID", "TBL_503.COVERTITEL_ID"}
            Case enumModifyAttribute.COMPOSER
                arrReferences = {"TBL_503.COMPONIST_ID"}
            Case enumModifyAttribute.GENRE
                arrReferences = {"TBL_501.GENRE_ID", "TBL_502.GENRE_ID", "TBL_503.GENRE_ID"}
            Case enumModifyAttribute.COUNTRY
                ' Country and city are each referenced by two artist columns and by the label
                ' table TBL_105.
                arrReferences = {"TBL_501.LAND_A_ID", "TBL_501.LAND_B_ID", "TBL_105.COUNTRY_ID"}
            Case enumModifyAttribute.CITY
                arrReferences = {"TBL_501.PLAATS_A_ID", "TBL_501.PLAATS_B_ID", "TBL_105.CITY_ID"}
            Case enumModifyAttribute.QUALITY
                arrReferences = {"TBL_502.KWALITEIT_ID", "TBL_503.KWALITEIT_ID"}
            Case enumModifyAttribute.LANGUAGE
                arrReferences = {"TBL_501.TAAL_ID", "TBL_502.TAAL_ID", "TBL_503.TAAL_ID"}
            Case enumModifyAttribute.PUBLISHER
                arrReferences = {"TBL_503.MUZIEKUITGEVER_ID"}
            Case enumModifyAttribute.VERSION
                arrReferences = {"TBL_502.UITVOERING_ID", "TBL_503.UITVOERING_ID"}
            Case enumModifyAttribute.SHOP
                arrReferences = {"TBL_502.WINKEL_ID"}
        End Select

        ' Counted per table: artists (TBL_501), albums (TBL_502), tracks (TBL_503), labels (TBL_105).
        Dim dicCount As New Dictionary(Of String, Integer)
        For Each strReference As String In arrReferences
            ' The table is the text before the dot; for example "TBL_503.COVERTITEL_ID" gives
            ' "TBL_503".
            Dim strTable As String = strReference.Substring(0, strReference.IndexOf("."c))
            ' Table and column come from the fixed list above, and only the old ID is passed as a
            ' parameter.
            Dim dtResult As DataTable = funcParameterSelect("SELECT COUNT(*) AS AANTAL FROM " & strTable & " WHERE " & strReference & " = ?",
                                                         "Frm_703.Usage", interface_AttributeOldID)
            ' A query that returns Nothing or no row is skipped, so a failed count adds nothing
            ' and never stops the loop.
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                If Not dicCount.ContainsKey(strTable) Then dicCount(strTable) = 0
                ' Counts of several columns of the same table are summed under one key; a missing
                ' count is read as 0 by NZ_int.
                dicCount(strTable) += NZ_int(dtResult.Rows(0)("AANTAL"), 0)
            End If
        Next

        Dim lstParts As New List(Of String)
        For Each kvp As KeyValuePair(Of String, Integer) In dicCount
            ' Tables with a total of 0 are left out of the text altogether.
            If kvp.Value = 0 Then Continue For
            Select Case kvp.Key
                Case "TBL_501"
                    lstParts.Add(kvp.Value & If(kvp.Value = 1, " artiest", " artiesten"))
                Case "TBL_502"
                    lstParts.Add(kvp.Value & If(kvp.Value = 1, " album", " albums"))
                Case "TBL_503"
                    lstParts.Add(kvp.Value & If(kvp.Value = 1, " track", " tracks"))
                Case "TBL_105"
                    lstParts.Add(kvp.Value & If(kvp.Value = 1, " label", " labels"))
            End Select
        Next
        ' With no uses at all the label is emptied; for example, 1 artist, 2 albums and 14 tracks
        ' give "In gebruik bij 1 artiest, 2 albums en 14 tracks.".
        If lstParts.Count = 0 Then Return ""
        If lstParts.Count = 1 Then Return "In gebruik bij " & lstParts(0) & "."
        Return "In gebruik bij " & String.Join(", ", lstParts.Take(lstParts.Count - 1)) & " en " & lstParts.Last & "."
    End Function

    ''' <summary>
    ''' Lower-case Dutch name of the attribute, used in the caption and in both option texts.
    ''' </summary>
    Private Function funcAttributeName() As String
        Select Case interface_Attribute
            Case enumModifyAttribute.TITLE
                Return "titel"
            Case enumModifyAttribute.COMPOSER
                Return "componist"
            Case enumModifyAttribute.GENRE
                Return "genre"
            Case enumModifyAttribute.COUNTRY
                Return "land"
            Case enumModifyAttribute.CITY
                Return "plaats"
            Case enumModifyAttribute.QUALITY
                Return "kwaliteit"
            Case enumModifyAttribute.LANGUAGE
                Return "taal"
            Case enumModifyAttribute.PUBLISHER
                Return "muziekuitgever"
            Case enumModifyAttribute.VERSION
                Return "uitvoering"
            Case enumModifyAttribute.SHOP
                Return "winkel"
        End Select
        Return "waarde"
    End Function

    ''' <summary>
    ''' Phrase for the record that the value is linked to; any entity type not listed, tracks
    ''' included, gets "deze track".
    ''' </summary>
    Private Function funcEntityName() As String
        Select Case interface_EntityType
            Case enumEntityType.ARTIST
                Return "deze artiest"
            Case enumEntityType.ALBUM
                Return "dit album"
            Case enumEntityType.COVER
                Return "deze cover"
            Case enumEntityType.LABEL
                Return "dit label"
        End Select
        Return "deze track"
    End Function

End Class
