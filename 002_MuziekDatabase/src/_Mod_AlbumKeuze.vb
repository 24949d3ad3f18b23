Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' The album list of the Beheer dialogs that work on one album (Frm_401 renumber, Frm_408
''' duplicate, Frm_412 change medium type): every album of TBL_502 as "artist - title (year,
''' medium type)", sorted on artist and title.
''' </summary>
Friend Module _Mod_AlbumKeuze

    ''' <summary>An item of a choice list: the ID of a row and the text shown for it.</summary>
    Friend Class classKeuze
        Friend Property ID As Integer
        Friend Property Omschrijving As String = ""
        Public Overrides Function ToString() As String
            Return Omschrijving
        End Function
    End Class

    ''' <summary>
    ''' Fills cbAlbum with the albums and selects the album intAlbumID (none when 0 or not found).
    ''' </summary>
    Friend Sub subFillAlbumComboBox(ByVal cbAlbum As ComboBox, ByVal intAlbumID As Integer)
        cbAlbum.BeginUpdate()
        cbAlbum.Items.Clear()
        Dim dtAlbums As DataTable = funcParameterSelect("SELECT TBL_502.ALBUM_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR, TBL_014.NAME " &
                                                     "FROM ((TBL_502 LEFT JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
                                                     "LEFT JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) " &
                                                     "LEFT JOIN TBL_014 ON TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID " &
                                                     "ORDER BY TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR", "_Mod_AlbumKeuze.subFillAlbumComboBox")
        If dtAlbums IsNot Nothing Then
            For Each drAlbum As DataRow In dtAlbums.Rows
                Dim strExtra As String = NZ_str(drAlbum("MEDIUMJAAR"), "")
                If NZ_str(drAlbum("NAME"), "") <> "" Then strExtra &= If(strExtra = "", "", ", ") & NZ_str(drAlbum("NAME"), "")
                Dim objAlbum As New classKeuze With {.ID = NZ_int(drAlbum("ALBUM_ID"), 0),
                                                          .Omschrijving = NZ_str(drAlbum("ARTIEST"), "") & " - " & NZ_str(drAlbum("TITEL"), "") &
                                                                          If(strExtra = "", "", " (" & strExtra & ")")}
                cbAlbum.Items.Add(objAlbum)
                If objAlbum.ID = intAlbumID And intAlbumID <> 0 Then cbAlbum.SelectedItem = objAlbum
            Next
        End If
        cbAlbum.EndUpdate()
    End Sub

    ''' <summary>
    ''' The ALBUM_ID of the album chosen in cbAlbum; 0 when none is chosen.
    ''' </summary>
    Friend Function funcSelectedAlbumID(ByVal cbAlbum As ComboBox) As Integer
        Return funcSelectedID(cbAlbum)
    End Function

    ''' <summary>
    ''' The ID of the classKeuze item chosen in cbList; 0 when none is chosen.
    ''' </summary>
    Friend Function funcSelectedID(ByVal cbList As ComboBox) As Integer
        Dim objItem As classKeuze = TryCast(cbList.SelectedItem, classKeuze)
        If objItem Is Nothing Then Return 0
        Return objItem.ID
    End Function

    ''' <summary>
    ''' Fills cbMediumtype with the medium types of TBL_014 by name and selects intMediumTypeID.
    ''' </summary>
    Friend Sub subFillMediumTypeComboBox(ByVal cbMediumtype As ComboBox, ByVal intMediumTypeID As Integer)
        cbMediumtype.Items.Clear()
        Dim dtTypes As DataTable = funcParameterSelect("SELECT TBL_014.MEDIUMTYPE_ID, TBL_014.NAME FROM TBL_014 ORDER BY TBL_014.NAME", "_Mod_AlbumKeuze.subFillMediumTypeComboBox")
        If dtTypes Is Nothing Then Exit Sub
        For Each drType As DataRow In dtTypes.Rows
            Dim objType As New classKeuze With {.ID = NZ_int(drType("MEDIUMTYPE_ID"), 0), .Omschrijving = NZ_str(drType("NAME"), "")}
            cbMediumtype.Items.Add(objType)
            If objType.ID = intMediumTypeID Then cbMediumtype.SelectedItem = objType
        Next
    End Sub

End Module
