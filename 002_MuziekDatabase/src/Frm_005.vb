' Checks which image folders exist on disk, alongside the form's control fields. The album check
' takes the configured album-cover folder plus every source folder path read from TBL_009. It
' sorts each into an available or not-available list and returns both lists with their counts in
' one classAlbumImageLocations object. The artist check tests only the configured artist-photo
' folder, times that test and writes the outcome to the log. Both methods read shared settings
' (strGlobalFolderAlbumCover, strGlobalFolderArtistFoto, blConnectStatus, pub_DB_Server_Type), and
' a lost database connection is reported through the shared blDatabaseConnectionLost flag.
Imports MuziekDatabase.MuziekDatabase
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_005
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the class bind to these panels, menus, buttons,
    ''' the timer and the background worker with Handles clauses.
    ''' </summary>
    Friend WithEvents pnlArtistGalleryContent As System.Windows.Forms.Panel
    Friend WithEvents pnlArtistGalleryHeader As System.Windows.Forms.Panel
    Friend WithEvents lblArtistGalleryHeader As System.Windows.Forms.Label
    Friend WithEvents pnlDeceased As System.Windows.Forms.Panel
    Friend WithEvents pnlDeceasedContent As System.Windows.Forms.Panel
    Friend WithEvents pnlDeceasedHeader As System.Windows.Forms.Panel
    Friend WithEvents lblDeceasedHeader As System.Windows.Forms.Label
    Friend WithEvents pnlAlbumGallery As System.Windows.Forms.Panel
    Friend WithEvents pnlAlbumGalleryContent As System.Windows.Forms.Panel
    Friend WithEvents pnlAlbumGalleryHeader As System.Windows.Forms.Panel
    Friend WithEvents lblAlbumGalleryHeader As System.Windows.Forms.Label
    Friend WithEvents llRef2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmsArtiest As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumsVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTracksVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiBekijkArtiestFoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAlbum As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumInhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiArtiestInfo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiBekijkAlbumFoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlQuickSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlQuickSearchHeader As System.Windows.Forms.Panel
    Friend WithEvents lblQuickSearchHeader As System.Windows.Forms.Label
    Friend WithEvents pnlQuickSearchContent As System.Windows.Forms.Panel
    Friend WithEvents txtQuickSearch As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnRefreshAlbumGallery As System.Windows.Forms.Button
    Friend WithEvents btnRefreshArtistGallery As System.Windows.Forms.Button
    Friend WithEvents tmrRefreshGallery As System.Windows.Forms.Timer
    Friend WithEvents btnRefreshBirthday As System.Windows.Forms.Button
    Friend WithEvents btnClearQuickSearch As System.Windows.Forms.Button
    Friend WithEvents btnRefreshDeceased As System.Windows.Forms.Button
    Friend WithEvents bgwRefreshGallery As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Each folder checked adds one entry to exactly one of the two lists and one to the matching
    ''' counter, so each count always equals its list's length when the object is returned.
    ''' </summary>
    Public Function funcLocalCheckFolderExistencePicturesAlbum() As classAlbumImageLocations
        Dim Lst_str_ReturnFoldersAvailable As New List(Of String)
        Dim Lst_str_ReturnFoldersNotAvailable As New List(Of String)
        Dim blFolderExistence As Boolean
        Dim LogEntry As String
        Dim objAlbumImageLocations As New classAlbumImageLocations
        Dim CountAvailable As Int16 = 0
        Dim CountNotAvailable As Int16 = 0

        ' An empty album-cover setting is not checked on disk. A Dutch message goes into the
        ' not-available list in place of a path. Example: empty setting, then two TBL_009 rows of
        ' which one exists, gives available 1 and not available 2.
        If strGlobalFolderAlbumCover.Length > 0 Then
            blFolderExistence = ns_Functions.CheckFolderExistence(strGlobalFolderAlbumCover)
            If blFolderExistence = True Then
                Lst_str_ReturnFoldersAvailable.Add(strGlobalFolderAlbumCover)
                CountAvailable += 1
                LogEntry = "funcLocalCheckFolderExistencePicturesAlbum: " & strGlobalFolderAlbumCover & " = OK"
            Else
                Lst_str_ReturnFoldersNotAvailable.Add(strGlobalFolderAlbumCover)
                CountNotAvailable += 1
                LogEntry = "funcLocalCheckFolderExistencePicturesAlbum: " & strGlobalFolderAlbumCover & " = not OK"
            End If
        Else
            Lst_str_ReturnFoldersNotAvailable.Add("Er is geen albumafbeelding-map opgegeven.")
            CountNotAvailable += 1
            LogEntry = "funcLocalCheckFolderExistencePicturesAlbum: " & strGlobalFolderAlbumCover & " = NULL"
        End If


        Dim qryOutput As New qryOutputDataSet
        Dim sqlSelect As String

        ' Reads every source-folder row without a filter, so each stored path is tested once per
        ' call, including duplicates.
        sqlSelect = "SELECT TBL_009.BRONMAP_PATH FROM TBL_009"
        qryOutput = qryGetDataSet(sqlSelect, blConnectStatus, pub_DB_Server_Type, "Not specified")

        ' Only return value 0 adds database paths. Value 1 raises the shared connection-lost flag,
        ' and value 2 or any other adds nothing, so the result then holds only the album-cover
        ' folder outcome.
        Select Case qryOutput.intReturnvalue
            Case 0
                ' With zero rows the loop is skipped, and the result holds just the album-cover
                ' folder entry.
                If qryOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRow As DataRow In qryOutput.dsResults.Tables(0).Rows
                        blFolderExistence = ns_Functions.CheckFolderExistence(drDataRow.Item("BRONMAP_PATH"))
                        If blFolderExistence = True Then
                            Lst_str_ReturnFoldersAvailable.Add(drDataRow.Item("BRONMAP_PATH"))
                            CountAvailable += 1
                            LogEntry &= "; " & drDataRow.Item("BRONMAP_PATH") & " = OK"
                        Else
                            Lst_str_ReturnFoldersNotAvailable.Add(drDataRow.Item("BRONMAP_PATH"))
                            CountNotAvailable += 1
                            LogEntry &= "; " & drDataRow.Item("BRONMAP_PATH") & "= Not OK"
                        End If
                    Next
                End If
                ' The dataset is released only on this path, after all rows have been read into
                ' the lists.
                qryOutput.dsResults.Dispose()
            Case 1
                ' Other code reads this shared flag to react to the lost connection; this method
                ' still returns normally.
                blDatabaseConnectionLost = True
            Case 2
        End Select

        ' The counters are Int16 and the lists are handed over as built, so callers get the same
        ' list instances this method filled.
        objAlbumImageLocations.COUNT_AVAILABLE = CountAvailable
        objAlbumImageLocations.COUNT_NOT_AVAILABLE = CountNotAvailable
        objAlbumImageLocations.LIST_OF_AVAILABLE_FOLDERS = Lst_str_ReturnFoldersAvailable
        objAlbumImageLocations.LIST_OF_NOT_AVAILABLE_FOLDERS = Lst_str_ReturnFoldersNotAvailable

        Return objAlbumImageLocations
    End Function

    ''' <summary>
    ''' Returns True only when the configured artist-photo folder exists. Either way, one log entry
    ''' is written with the time the check took in milliseconds.
    ''' </summary>
    Public Function funcLocalCheckFolderExistencePicturesArtist() As Boolean
        Dim blFolderExistence As Boolean = False
        Dim objStopWatch As New Stopwatch
        objStopWatch.Start()

        blFolderExistence = ns_Functions.CheckFolderExistence(strGlobalFolderArtistFoto)

        ' The watch stops before logging, so the logged duration covers only the existence check.
        objStopWatch.Stop()
        If blFolderExistence = True Then
            ns_Functions.WriteToLog("", "Frm_005.funcLocalCheckFolderExistencePicturesArtist", CInt(objStopWatch.ElapsedMilliseconds), "Folder exists: '" & strGlobalFolderArtistFoto & "'.", False)
        Else
            ' A missing folder is logged with an "EXCEPTION" prefix, but no exception is thrown;
            ' the caller just gets False.
            ns_Functions.WriteToLog("", "Frm_005.funcLocalCheckFolderExistencePicturesArtist", CInt(objStopWatch.ElapsedMilliseconds), "EXCEPTION: Folder does not exist: '" & strGlobalFolderArtistFoto & "'.", False)
        End If
        Return blFolderExistence
    End Function

End Class
