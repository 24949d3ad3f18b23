Imports System.Data.OleDb
Imports System.Globalization
Imports System.Reflection
Imports MySql.Data.MySqlClient

Namespace MuziekDatabase.Functions

    Partial Public Module ns_Functions

        ' ===========================================================================================
        ' Settings in TBL_018 (ITEM, ITEM_VALUE): one row per *Global* setting of Mod_variabelen; ITEM
        ' is the setting's name without its type prefix and "Global" (strGlobalFolderAlbumCover is
        ' stored as "FolderAlbumCover").
        ' ===========================================================================================

        Private ReadOnly arrParameterFields As String() = {
            "blGlobalAutoSizeColumns", "blGlobalUseEigenSchijf",
            "intGlobalBNI_ImportSequence", "dbGlobalBNI_OffsetStart", "dbGlobalBNI_OffsetEnd",
            "intGlobalHDA_ArtiestGenreID", "intGlobalHDA_TrackGenreID", "blGlobalHDA_ConfigComplete", "blGlobalHDA_TrackUseTagGenre", "blGlobalHDA_ArtiestUseTagGenre",
            "blGlobalBackUp_CreateByExit", "blGlobalBackUp_DeleteByExit", "intGlobalBackUp_DeleteIntervalAmount",
            "intGlobalTxtConvert_Artist_ArtistName", "intGlobalTxtConvert_Artist_ArtistGenre", "intGlobalTxtConvert_Artist_Country", "intGlobalTxtConvert_Artist_City", "intGlobalTxtConvert_Artist_Language",
            "intGlobalTxtConvert_Album_Artist", "intGlobalTxtConvert_Album_Title", "intGlobalTxtConvert_Album_Genre", "intGlobalTxtConvert_Album_Label", "intGlobalTxtConvert_Album_Uitvoering",
            "intGlobalTxtConvert_Album_FilmTitel", "intGlobalTxtConvert_Album_Language", "intGlobalTxtConvert_Album_Shop", "intGlobalTxtConvert_Album_Quality",
            "intGlobalTxtConvert_Track_Artist", "intGlobalTxtConvert_Track_Title", "intGlobalTxtConvert_Track_Uitvoering", "intGlobalTxtConvert_Track_Composer", "intGlobalTxtConvert_Track_Genre",
            "intGlobalTxtConvert_Track_CoverArtist", "intGlobalTxtConvert_Track_CoverTitle", "intGlobalTxtConvert_Track_FilmTitel", "intGlobalTxtConvert_Track_Trefwoord", "intGlobalTxtConvert_Track_Language",
            "intGlobalTxtConvert_Track_Quality", "intGlobalTxtConvert_Track_MuziekUitgever",
            "intGlobalMDV_SortSequence_Born", "intGlobalMDV_SortSequence_Deceased", "intGlobalMDV_SortSequence_LastViewed", "intGlobalMDV_SortSequence_LastAdded",
            "blGlobalMDV_Refresh_LastViewed", "blGlobalMDV_Refresh_LastAdded", "blGlobalMDV_Gallery_IsShown_Artist", "blGlobalMDV_Gallery_IsShown_Album",
            "intGlobalMDV_Gallery_RefreshInterval", "intGlobalMDV_PictureBoxSize_Artist", "intGlobalMDV_PictureBoxSize_Album",
            "intGlobalMDV_SplitterDistance_Vertical", "intGlobalMDV_SplitterDistance_Horizontal",
            "blGlobalMDV_OLB_IsVisible_Born", "blGlobalMDV_OLB_IsLarge_Born", "blGlobalMDV_OLB_IsVisible_Deceased", "blGlobalMDV_OLB_IsLarge_Deceased",
            "blGlobalMDV_OLB_IsVisible_LastViewed", "blGlobalMDV_OLB_IsLarge_LastViewed", "blGlobalMDV_OLB_IsVisible_LastAdded", "blGlobalMDV_OLB_IsLarge_LastAdded",
            "blGlobalMDV_OLB_IsVisible_WishList", "blGlobalMDV_OLB_IsLarge_WishList",
            "intGlobalMDV_List_Amount_Artists", "intGlobalMDV_List_Amount_Albums", "intGlobalMDV_List_Amount_Tracks",
            "blGlobalMDV_Gallery_IsShown_Birthday", "blGlobalMDV_Gallery_IsShown_Deceased", "blGlobalMDV_Gallery_IsShown_QuickSearch",
            "blGlobalWACCopyTrackData", "blGlobalWACCopyQuality", "blGlobalWACCopyLanguage", "blGlobalWACCopyGenre", "blGlobalWACCopyYear",
            "blGlobalWACCopyRemastered", "blGlobalWACCopyUnmastered", "blGlobalWACCopyUitvoering",
            "blGlobalACY_AutoCompleteYear", "chrGlobalACY_AutoCompleteYearChar", "blGlobalClusterIdenticalTracks", "blGlobalClusterIdenticalTracksExpanded",
            "blGlobalMediumnummerPerMediumtype", "intGlobalMaxResultItems", "strGlobalExternalAudioEditor", "blGlobalConfirmOnClosingApp",
            "blGlobalAutoResizeMainAlbumImage", "intGlobalTrackNotation_Value", "intGlobalBirthdayNotation", "intGlobalDeceasedNotation",
            "blGlobalUseGoogleLikeSearch", "blGlobalConcatArtistTitleVersionTrack", "blGlobalConcatArtistTitleVersionAlbum",
            "strGlobalTxtEditor_Font", "strGlobalTxtEditor_FontSize", "strGlobalTxtEditor_FontColor",
            "strGlobalDiscogsSynchronizedDateTime", "intGlobalDiscogsDownloadImages", "blGlobalEnableMoveTracks",
            "strGlobalModifyMultipleTracks_ARTIEST", "strGlobalModifyMultipleTracks_TITEL", "strGlobalModifyMultipleTracks_UITVOERING", "strGlobalModifyMultipleTracks_COMPONIST",
            "strGlobalModifyMultipleTracks_GENRE", "strGlobalModifyMultipleTracks_JAAR", "strGlobalModifyMultipleTracks_TREFWOORD", "strGlobalModifyMultipleTracks_TAAL",
            "strGlobalModifyMultipleTracks_COVER", "strGlobalModifyMultipleTracks_FILM_TV_MUSICAL", "strGlobalModifyMultipleTracks_INTRO", "strGlobalModifyMultipleTracks_OUTRO",
            "strGlobalModifyMultipleTracks_NUMMER1", "strGlobalModifyMultipleTracks_GEREMASTERD", "strGlobalModifyMultipleTracks_ONGEMASTERD", "strGlobalModifyMultipleTracks_SINGLEVERSIE",
            "strGlobalModifyMultipleTracks_CHECK1", "strGlobalModifyMultipleTracks_CHECK2", "strGlobalModifyMultipleTracks_CHECK3", "strGlobalModifyMultipleTracks_CHECK4",
            "strGlobalModifyMultipleTracks_CHECK5", "strGlobalModifyMultipleTracks_WAARDERING", "strGlobalModifyMultipleTracks_EIGENSCHIJF", "strGlobalModifyMultipleTracks_MUZIEKUITGEVER",
            "strGlobalModifyMultipleTracks_TRACKCREDITS", "strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN", "strGlobalModifyMultipleTracks_TRACKINFO",
            "strGlobalBNI_SectionDiscriminator", "strGlobalBNI_Location", "strGlobalBNI_SpecialSections",
            "strGlobalFolderAlbumCover", "strGlobalFolderArtistFoto", "strGlobalFoldersAudioSnippets", "strGlobalFolderlabelLogo",
            "strGlobalBackUp_Location", "strGlobalBackUp_LastDate", "strGlobalBackUp_DeleteIntervalDayOrMonth",
            "strGlobalFormAtStartupOfApplication"}

        ''' <summary>
        ''' InStr gives the 1-based position of "Global", and +6 skips its six letters. For
        ''' "blGlobalAutoSizeColumns", "Global" starts at 3, and Mid from 9 gives "AutoSizeColumns".
        ''' </summary>
        Private Function funcLocalParameterItemName(ByVal strFieldName As String) As String
            Return Mid(strFieldName, InStr(strFieldName, "Global") + 6)
        End Function

        Private Function funcLocalParameterField(ByVal strFieldName As String) As FieldInfo
            ' Looks up a Public Shared field by exact, case-sensitive name, so each entry of
            ' arrParameterFields must match a field of Mod_variabelen letter for letter.
            Return GetType(Mod_variabelen).GetField(strFieldName, BindingFlags.Public Or BindingFlags.Static)
        End Function

        Private Function funcLocalParameterValueToText(ByVal objValue As Object) As String
            If objValue Is Nothing Then Return ""
            ' Invariant culture makes a Double such as 0.5 stored as "0.5" on any locale, which
            ' matches the invariant Double.Parse in subLocalParameterApply. Booleans become
            ' "True"/"False".
            Return Convert.ToString(objValue, CultureInfo.InvariantCulture)
        End Function

        Private Sub subLocalParameterApply(ByVal fiField As FieldInfo, ByVal strValue As String)
            Try
                If fiField.FieldType Is GetType(Boolean) Then
                    ' An empty stored value counts as False; otherwise the text, normally "True"
                    ' or "False", is converted with CBool.
                    fiField.SetValue(Nothing, CBool(If(strValue = "", "False", strValue)))
                ElseIf fiField.FieldType Is GetType(String) Then
                    ' Strings are assigned as stored, including "".
                    fiField.SetValue(Nothing, strValue)
                ElseIf strValue <> "" Then
                    ' For all other types an empty value keeps the current value. Otherwise the
                    ' text is parsed as an invariant Double and converted to the field's type. For
                    ' example, "3" gives Integer 3, and "2.5" to Integer rounds to even, giving 2.
                    fiField.SetValue(Nothing, Convert.ChangeType(Double.Parse(strValue, CultureInfo.InvariantCulture), fiField.FieldType, CultureInfo.InvariantCulture))
                End If
            Catch ex As Exception
                ' A value that cannot be converted is logged, and the field keeps its previous
                ' value; the calling loop continues with the next setting.
                WriteToLog("", "ns_Functions.subLocalParameterApply", 0, "Parameter " & fiField.Name & " has an invalid value '" & strValue & "': " & ex.Message, True)
            End Try
        End Sub

        ''' <summary>
        ''' Writes one TBL_018 row: updates ITEM when it exists, else adds it.
        ''' </summary>
        Private Sub subLocalParameterWrite(ByVal strItem As String, ByVal strValue As String)
            ' When the update reports no row, the count below confirms the item is really absent
            ' before inserting, so an existing item reported as unchanged is not added twice.
            If funcParameterExecute("UPDATE TBL_018 SET ITEM_VALUE = @p0 WHERE ITEM = @p1", "ns_Functions.subLocalParameterWrite", strValue, strItem) < 1 Then
                ' Apostrophes are doubled because the item is placed inside a quoted SQL literal
                ' here, unlike the parameterised statements.
                If DoCount("ITEM", "TBL_018", "ITEM = '" & Replace(strItem, "'", "''") & "'", pub_DB_Server_Type) = 0 Then
                    funcParameterExecute("INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( @p0, @p1 )", "ns_Functions.subLocalParameterWrite", strItem, strValue)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads all TBL_018 rows into lstParameters and sets the matching settings of Mod_variabelen.
        ''' </summary>
        Public Sub subParameterLoadFromConfigTable()
            Dim qryResult As qryOutputDataSet = qryGetDataSet("SELECT ITEM, ITEM_VALUE FROM TBL_018", True, pub_DB_Server_Type, "ns_Functions.subParameterLoadFromConfigTable")
            ' The cache is emptied before the result is checked, so a failed query leaves
            ' lstParameters empty while the settings keep their current values.
            lstParameters.Clear()
            If qryResult.intReturnvalue <> 0 OrElse qryResult.dsResults Is Nothing Then Exit Sub

            For Each drRow As DataRow In qryResult.dsResults.Tables(0).Rows
                ' Every row is cached as raw text, including items that match no field in
                ' arrParameterFields.
                lstParameters.Add(New class_Parameter With {.strItem = NZ_str(drRow("ITEM"), ""), .strItemValue = NZ_str(drRow("ITEM_VALUE"), "")})
            Next

            For Each strField As String In arrParameterFields
                Dim strItem As String = funcLocalParameterItemName(strField)
                ' Items match case-insensitively; if the table holds the same item twice, Find
                ' takes the first row.
                Dim prmFound As class_Parameter = lstParameters.Find(Function(p) String.Equals(p.strItem, strItem, StringComparison.OrdinalIgnoreCase))
                ' A setting without a row keeps its current value.
                If prmFound IsNot Nothing Then subLocalParameterApply(funcLocalParameterField(strField), prmFound.strItemValue)
            Next
        End Sub

        ''' <summary>
        ''' Adds every setting that has no TBL_018 row yet, with its current (default) value, and then
        ''' loads all rows into the settings.
        ''' </summary>
        Public Sub ParameterCheckAndConvert()
            ' Loads only when the cache is empty, so an earlier load is reused.
            If lstParameters.Count = 0 Then subParameterLoadFromConfigTable()
            For Each strField As String In arrParameterFields
                Dim strItem As String = funcLocalParameterItemName(strField)
                If Not lstParameters.Exists(Function(p) String.Equals(p.strItem, strItem, StringComparison.OrdinalIgnoreCase)) Then
                    ' The table is checked again because the cache may be empty after a failed
                    ' load; this prevents inserting an item that already exists.
                    If DoCount("ITEM", "TBL_018", "ITEM = '" & strItem & "'", pub_DB_Server_Type) = 0 Then
                        ' The stored default is whatever the field holds at this moment, as text
                        ' from funcLocalParameterValueToText.
                        funcParameterExecute("INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( @p0, @p1 )", "ns_Functions.ParameterCheckAndConvert", strItem, funcLocalParameterValueToText(funcLocalParameterField(strField).GetValue(Nothing)))
                    End If
                End If
            Next
            ' Reloads so the cache includes the new rows and every field is reassigned from the
            ' table.
            subParameterLoadFromConfigTable()
        End Sub

        ''' <summary>
        ''' Stores every setting of Mod_variabelen in TBL_018.
        ''' </summary>
        Public Sub subParameterSaveToConfigTable()
            For Each strField As String In arrParameterFields
                ' Each setting costs one UPDATE, plus a COUNT and possibly an INSERT when the
                ' update reports no row.
                subLocalParameterWrite(funcLocalParameterItemName(strField), funcLocalParameterValueToText(funcLocalParameterField(strField).GetValue(Nothing)))
            Next
            ' Refreshes lstParameters from the table; each field is set again from the text it was
            ' just saved as.
            subParameterLoadFromConfigTable()
        End Sub

        ''' <summary>
        ''' Copies the value of an old settings column (strOldColumn of strOldTable, first row) into the
        ''' TBL_018 row strItem and into the setting passed as strValue, before the old column is dropped.
        ''' strType is "STRING", "BOOLEAN" or "INTEGER".
        ''' </summary>
        Public Sub ParameterConvert(ByVal strItem As String, ByRef strValue As String, ByVal strOldColumn As String, ByVal strOldTable As String, ByVal strType As String)
            ' Only the first row's value is used. On a failed query or an empty table objOld stays
            ' Nothing, and the type's default below applies.
            Dim qryResult As qryOutputDataSet = qryGetDataSet("SELECT " & strOldColumn & " FROM " & strOldTable, True, pub_DB_Server_Type, "ns_Functions.ParameterConvert")
            Dim objOld As Object = Nothing
            If qryResult.intReturnvalue = 0 AndAlso qryResult.dsResults IsNot Nothing AndAlso qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                objOld = qryResult.dsResults.Tables(0).Rows(0)(0)
            End If

            ' The type name is compared in upper case, so "Boolean" also matches; any unknown type
            ' is treated as a string.
            Select Case UCase(strType)
                Case "BOOLEAN"
                    ' Stored as "True"/"False", which subLocalParameterApply reads back with
                    ' CBool.
                    strValue = NZ_bl(objOld, False).ToString
                Case "INTEGER"
                    strValue = NZ_int(objOld, 0).ToString
                Case Else
                    strValue = NZ_str(objOld, "")
            End Select

            ' The converted value reaches both TBL_018 and, through ByRef strValue, the caller's
            ' setting.
            subLocalParameterWrite(strItem, strValue)
        End Sub

        ' ===========================================================================================
        ' Recently used databases: %LocalAppData%\MuziekDatabase\txtRecentlyUsedDatabases.txt, one line
        ' per database, TYPE|NAME|HOST|PORT|USER|PASSWORD|HOSTED, the last used on top (read back by
        ' Frm_000.AddMenuRecentlyUsedDatabases).
        ' ===========================================================================================

        Private Const intMaxRecentlyUsedDatabases As Integer = 10

        ''' <summary>
        ''' A database opened or made by hand (not the hosted one) becomes the database of the next
        ''' start and goes on top of the recently used list: an Access file (pub_DB_ConnectionString)
        ''' when strServerType is "MDB", else the MySQL database with the given login.
        ''' </summary>
        Public Sub subRememberOpenedDatabase(ByVal strServerType As String, ByVal strHost As String, ByVal strPort As String, ByVal strDatabase As String, ByVal strUser As String, ByVal strPassword As String)
            ' Compared case-sensitively, so only the exact text "MDB" selects the Access branch.
            Dim blMDB As Boolean = strServerType = "MDB"
            My.Settings.db_server_type = strServerType
            ' An Access database is remembered by its connection string; for MySQL the string is
            ' cleared, and host, port, database name and login describe it.
            My.Settings.db_connectionstring = If(blMDB, pub_DB_ConnectionString, "")
            My.Settings.db_host = strHost
            My.Settings.db_port = strPort
            My.Settings.db_databasename = strDatabase
            My.Settings.db_user = strUser
            My.Settings.db_password = strPassword
            ' The hosted flag and hosted user are cleared because this database was chosen by
            ' hand.
            My.Settings.db_hosted_mysqldatabase = False
            My.Settings.db_hostedmysqldatabaseuser = ""
            ' Saving persists the choice, so the next start opens this database.
            My.Settings.Save()

            ' For Access the list entry's name is the full connection string and its port is 0.
            ' For MySQL the port goes through Val, so "3306x" gives 3306 and "abc" gives 0.
            CreateEntryRecentlyUsedDatabase(strServerType, If(blMDB, pub_DB_ConnectionString, strDatabase), strHost, If(blMDB, 0, CInt(Val(strPort))), strUser, strPassword, False, False)
        End Sub

        ''' <summary>
        ''' Puts the database on top of the recently used list; blRemove = True drops its entry instead
        ''' (a database that could not be opened).
        ''' </summary>
        Public Sub CreateEntryRecentlyUsedDatabase(ByVal strType As String, ByVal strName As String, ByVal strHost As String, ByVal intPort As Integer, ByVal strUser As String, ByVal strPassword As String, ByVal blRemove As Boolean, ByVal blHosted As Boolean)
            Dim strFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "MuziekDatabase"
            Dim strPath As String = strFolder & "\" & "txtRecentlyUsedDatabases.txt"
            ' Type, name and host identify an entry; port and login are not part of the key, so
            ' reopening with a different user replaces the line. The trailing "|" keeps name
            ' "Muziek" from matching "Muziek2".
            Dim strKey As String = strType & "|" & strName & "|" & strHost & "|"
            Dim lstLines As New List(Of String)

            Try
                If IO.File.Exists(strPath) Then
                    For Each strLine As String In IO.File.ReadAllLines(strPath)
                        ' The existing entry for this key (matched case-insensitively) and blank
                        ' lines are dropped, so the database appears at most once.
                        If strLine <> "" AndAlso Not strLine.StartsWith(strKey, StringComparison.OrdinalIgnoreCase) Then lstLines.Add(strLine)
                    Next
                End If

                If Not blRemove Then
                    ' The new line goes on top, with the password stored as given.
                    lstLines.Insert(0, strKey & intPort & "|" & strUser & "|" & strPassword & "|" & blHosted.ToString)
                End If

                ' Keeps the 10 most recent lines; older entries drop off the end.
                If lstLines.Count > intMaxRecentlyUsedDatabases Then lstLines.RemoveRange(intMaxRecentlyUsedDatabases, lstLines.Count - intMaxRecentlyUsedDatabases)

                ' Creates the folder on first use; nothing happens when it already exists.
                IO.Directory.CreateDirectory(strFolder)
                IO.File.WriteAllLines(strPath, lstLines)
            Catch ex As Exception
                ' A read or write error is logged, and the file stays as it was.
                WriteToLog("", "ns_Functions.CreateEntryRecentlyUsedDatabase", 0, "EXCEPTION: " & ex.Message, True)
            End Try
        End Sub

        ''' <summary>
        ''' Name of a database for display: the file name without folder and extension of an Access
        ''' database; a MySQL database name comes back unchanged.
        ''' </summary>
        Public Function GetCleanDatabaseName(ByVal strPathOrName As String) As String
            If strPathOrName Is Nothing Then Return ""
            ' InStrRev returns 0 when there is no backslash, so Mid from 1 keeps the whole text.
            Dim strName As String = Mid(strPathOrName, InStrRev(strPathOrName, "\") + 1)
            strName = Mid(strName, InStrRev(strName, "/") + 1)
            Dim intDot As Integer = InStrRev(strName, ".")
            ' Requiring the dot beyond position 1 keeps a name that starts with a dot intact.
            ' "C:\Data\Muziek.accdb" gives "Muziek".
            If intDot > 1 Then strName = Left(strName, intDot - 1)
            Return strName
        End Function

    End Module

End Namespace
