Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' The album list of the Beheer dialogs that work on one album (Frm_401 renumber, Frm_408
''' duplicate, Frm_412 change medium type): every album of TBL_502 as "artist - title (year,
''' medium type)", sorted on artist and title.
''' </summary>
Friend Module _Mod_AlbumKeuze

    Friend Class classAlbumKeuze
        Friend Property AlbumID As Integer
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
        Dim dtAlbums As DataTable = funcDialogSelect("SELECT TBL_502.ALBUM_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR, TBL_014.NAME " &
                                                     "FROM ((TBL_502 LEFT JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
                                                     "LEFT JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) " &
                                                     "LEFT JOIN TBL_014 ON TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID " &
                                                     "ORDER BY TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR", "_Mod_AlbumKeuze.subFillAlbumComboBox")
        If dtAlbums IsNot Nothing Then
            For Each drAlbum As DataRow In dtAlbums.Rows
                Dim strExtra As String = NZ_str(drAlbum("MEDIUMJAAR"), "")
                If NZ_str(drAlbum("NAME"), "") <> "" Then strExtra &= If(strExtra = "", "", ", ") & NZ_str(drAlbum("NAME"), "")
                Dim objAlbum As New classAlbumKeuze With {.AlbumID = NZ_int(drAlbum("ALBUM_ID"), 0),
                                                          .Omschrijving = NZ_str(drAlbum("ARTIEST"), "") & " - " & NZ_str(drAlbum("TITEL"), "") &
                                                                          If(strExtra = "", "", " (" & strExtra & ")")}
                cbAlbum.Items.Add(objAlbum)
                If objAlbum.AlbumID = intAlbumID And intAlbumID <> 0 Then cbAlbum.SelectedItem = objAlbum
            Next
        End If
        cbAlbum.EndUpdate()
    End Sub

    ''' <summary>
    ''' The ALBUM_ID of the album chosen in cbAlbum; 0 when none is chosen.
    ''' </summary>
    Friend Function funcSelectedAlbumID(ByVal cbAlbum As ComboBox) As Integer
        Dim objAlbum As classAlbumKeuze = TryCast(cbAlbum.SelectedItem, classAlbumKeuze)
        If objAlbum Is Nothing Then Return 0
        Return objAlbum.AlbumID
    End Function

End Module
