' Collects audio files for a hard-disk import and sorts them into parseable tracks and rejected
' files, showing each outcome as a row in lstvSelectedFiles. Files arrive in one of four ways:
' from the folders checked in trvwFolders (filled from the source folder picked in
' cbSourceFolder), from files or Frm_411 list rows dropped on lblFileNameImportHint, from a file
' dialog opened by double-clicking that label, or from lstNewHarddiskAudioTracksFromFrm_411. Every
' route clears and refills lstMainSelectedFiles and then calls subLocalProcesSelectedFiles. That
' method drops files already recorded for the working folder and reads the rest either from
' file-name sections or from Bass.Net tags. Parsed tracks go to MyHDAListWorking and rejected or
' already-known files go to MyHDAListError, so these lists and strParentWorkingFolder are the
' state later steps read.
Imports Bass.Net
Imports System.ComponentModel
Imports System.IO
Imports TagLib
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_402
    Inherits System.Windows.Forms.Form

    ' Also on the selection: under Mono a drop-down list raises no TextChanged when an item is chosen.
    Private Sub cbSourceFolder_TextChanged(sender As Object, e As EventArgs) Handles cbSourceFolder.TextChanged, cbSourceFolder.SelectedIndexChanged
        ' Rebuilds the folder tree for the chosen source folder. Runs on both events so the tree
        ' is rebuilt whether the user types or picks from the list.
        Dim _pntNodeKey As TreeNode
        ' The tree and MyHDAFolderCollection are cleared together, so the previous source's
        ' folders are gone before checking the new root refills the collection through
        ' trvwFolders_AfterCheck.
        trvwFolders.Nodes.Clear()
        MyHDAFolderCollection.Clear()
        Dim _intCounter As Integer = 0
        ' The combo holds only the abbreviated labels built in subLocalGetBronMappen, so the full
        ' path is found by matching that label. Find returns the first match, so if two paths
        ' abbreviate to the same label, the one with the lower BRONMAP_PRIO wins.
        Dim _objBron As Frm_402.classBronmappen = lstBronmappen.Find(Function(x) x.BronmapAfgekort.Equals(cbSourceFolder.Text))
        Dim _dirSource As DirectoryInfo = New DirectoryInfo(_objBron.Bronmap)
        If _dirSource.Exists Then
            _pntNodeKey = New TreeNode
            _pntNodeKey.ImageIndex = 1
            ' Tag holds the uniform form of the path, and that is the value trvwFolders_AfterCheck
            ' adds to MyHDAFolderCollection. Text shows the path as stored.
            _pntNodeKey.Tag = ReturnUniformPad(_objBron.Bronmap)
            _pntNodeKey.Text = _objBron.Bronmap
            trvwFolders.Nodes.Add(_pntNodeKey)
            ' Called only after the root node is in the tree, with that root passed as the node
            ' argument.
            subScanAndDoAddFolder(_objBron.Bronmap, True, _pntNodeKey, Me)
            _intCounter += 1
            If trvwFolders.Nodes.Count > 0 Then
                For Each _nodeFNKey As TreeNode In trvwFolders.Nodes
                    ' Checking a root raises AfterCheck, which adds its Tag and pushes the check
                    ' down to every child, so the whole source tree starts out selected.
                    _nodeFNKey.Checked = True
                    _nodeFNKey.Expand()
                Next
            End If
        Else
            ' Reached when the stored source path no longer exists on disk; the tree is left
            ' empty.
            ErrorHandling(30286, Me.Text, Me, "")
        End If
        Return
    End Sub

    ''' <summary>
    ''' Keeps MyHDAFolderCollection in step with the check boxes. Each change adds or removes this
    ''' node's Tag and then copies the state to the node's children. Setting a child's Checked
    ''' raises this handler again for that child, so one click on a folder updates its whole
    ''' subtree.
    ''' </summary>
    Private Sub trvwFolders_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles trvwFolders.AfterCheck
        If e.Node.Checked Then
            MyHDAFolderCollection.Add(e.Node.Tag)
        Else
            MyHDAFolderCollection.Remove(e.Node.Tag)
        End If
        If e.Node.Nodes.Count > 0 Then
            For Each _node As TreeNode In e.Node.Nodes
                _node.Checked = e.Node.Checked
            Next
        End If
        Return
    End Sub

    ''' <summary>
    ''' Loads the source folders from TBL_009 in BRONMAP_PRIO order. It stores each folder in
    ''' lstBronmappen (full path plus abbreviated label) and appends only the label to the given
    ''' combo, so the combo and lstBronmappen end up in the same order.
    ''' </summary>
    Public Sub subLocalGetBronMappen(ByRef _cb As ComboBox)
        Dim _strSQL As String
        Dim _rsResult As New qryOutputDataSet

        Dim _sw As New Stopwatch : _sw.Start()

        ' lstBronmappen is rebuilt from scratch here, while the combo's existing items are only
        ' appended to.
        lstBronmappen.Clear()
        _strSQL = "SELECT TBL_009.BRONMAP_ID, TBL_009.BRONMAP_PATH, TBL_009.BRONMAP_PRIO FROM TBL_009 ORDER BY TBL_009.BRONMAP_PRIO;"

        _rsResult = qryGetDataSet(_strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
        ' The return value of qryGetDataSet selects the branch: 0 reads the rows, 1 marks the
        ' database connection as lost, and 2 does nothing.
        Select Case _rsResult.intReturnvalue
            Case 0
                If _rsResult.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each _datarow As DataRow In _rsResult.dsResults.Tables(0).Rows
                        ' A Label that is never shown carries the path and a width to
                        ' funcAbbreviateFolderLabel; the width is 20 less than the drop-down
                        ' width.
                        Dim _label As New Label
                        _label.Width = _cb.DropDownWidth - 20
                        Dim _objBron As New classBronmappen
                        ' Mid with length Len-1 drops the last character of the stored path, so a
                        ' stored "C:\Muziek\" becomes "C:\Muziek". The same trimmed value goes
                        ' into the label's Tag.
                        _objBron.Bronmap = Mid(_datarow("BRONMAP_PATH"), 1, Len(_datarow("BRONMAP_PATH")) - 1)
                        _label.Tag = Mid(_datarow("BRONMAP_PATH"), 1, Len(_datarow("BRONMAP_PATH")) - 1)
                        _label.Text = _label.Tag
                        _label.Text = funcAbbreviateFolderLabel(_label)
                        _objBron.BronmapAfgekort = _label.Text
                        lstBronmappen.Add(_objBron)
                        _cb.Items.Add(_label.Text)
                    Next
                End If
                _rsResult.dsResults.Dispose()
            Case 1
                blDatabaseConnectionLost = True
            Case 2
        End Select
        ' Logs the elapsed milliseconds and how many items the combo now holds, including any it
        ' held before this call.
        _sw.Stop() : WriteToLog("", "Frm_402.sbLocalGetBronMappen", _sw.ElapsedMilliseconds, "Count of bronmappen = " & _cb.Items.Count & ".", False)
    End Sub
    ''' <summary>
    ''' Waits intInterval milliseconds while pumping Windows messages with DoEvents, so the form
    ''' keeps painting and handling input during the wait. Because the test sits at the top of the
    ''' loop, zero or a negative interval returns without pumping any messages.
    ''' </summary>
    Public Sub subLocalPause(intInterval As Integer)
        Dim _sw As New Stopwatch
        _sw.Reset()
        _sw.Start()
        Do Until _sw.ElapsedMilliseconds >= intInterval
            Windows.Forms.Application.DoEvents()
        Loop
        _sw.Stop()
    End Sub

    ''' <summary>
    ''' Runs each time the summary panel is shown and chooses how to fill the file list. A non-empty
    ''' list from Frm_411 is always processed, whichever radio button is checked. Otherwise "select
    ''' files" shows the drop hint and waits, and "select folder" scans the checked folders at once.
    ''' </summary>
    Private Sub pnlFileNameImportSummary_VisibleChanged(sender As Object, e As EventArgs) Handles pnlFileNameImportSummary.VisibleChanged
        If pnlFileNameImportSummary.Visible = True Then
            subLocalInitializeLayout()
            Me.btnBack.Visible = True
            Me.btnCancelOrNext.Visible = True
            Me.btnCancelOrNext.Enabled = False
            ' "And" evaluates both sides; the branch needs the files option and no tracks handed
            ' over from Frm_411.
            If rbHDATracksSelectFiles.Checked = True And lstNewHarddiskAudioTracksFromFrm_411.Count = 0 Then
                Me.lblFileNameImportHint.Visible = True
                Me.lblFileNameImportHint.BringToFront()
                Me.Label3.Visible = False
                Me.pgb2.Visible = False
                Me.lstvSelectedFiles.Visible = False
            ElseIf rbHDATracksSelectFolder.Checked = True And lstNewHarddiskAudioTracksFromFrm_411.Count = 0 Then
                Me.lblFileNameImportHint.Visible = False
                Me.lblFileNameImportHint.BringToFront()
                Me.Label3.Visible = True
                Me.pgb2.Visible = True
                Me.lstvSelectedFiles.Visible = False
                subLocalInitializeLayout()
                lstMainSelectedFiles.Clear()
                MyHDAListWorking.Clear()
                MyHDAListError.Clear()
                Me.lstvSelectedFiles.Items.Clear()
                ' The scan result replaces lstMainSelectedFiles outright, and the progress label
                ' and bar are shown while funcLocalScanFolder runs.
                lstMainSelectedFiles = funcLocalScanFolder(MyHDAFolderCollection)
                Me.Label3.Visible = False
                Me.pgb2.Visible = False
                Me.lstvSelectedFiles.Visible = True
                ' Processing only starts when the scan found something, because
                ' subLocalProcesSelectedFiles reads the first entry of lstMainSelectedFiles.
                If lstMainSelectedFiles.Count > 0 Then
                    subLocalProcesSelectedFiles()
                End If
            Else
                If lstNewHarddiskAudioTracksFromFrm_411.Count > 0 Then
                    Me.lblFileNameImportHint.Visible = False
                    Me.Label3.Visible = False
                    Me.pgb2.Visible = False
                    Me.lstvSelectedFiles.Visible = True
                    lstMainSelectedFiles.Clear()
                    MyHDAListWorking.Clear()
                    MyHDAListError.Clear()
                    Me.lstvSelectedFiles.Items.Clear()
                    ' Copies the handed-over paths through ToArray into the freshly cleared
                    ' lstMainSelectedFiles.
                    lstMainSelectedFiles.AddRange(lstNewHarddiskAudioTracksFromFrm_411.ToArray)
                    subLocalProcesSelectedFiles()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorts lstMainSelectedFiles into importable tracks and rejected files and lists every file
    ''' with a green or red bullet. Precondition: lstMainSelectedFiles must be non-empty, because
    ''' the folder of its first entry becomes strParentWorkingFolder for all files. Rows are
    ''' gathered in _lstvwItem and added to the ListView in a single AddRange near the end.
    ''' </summary>
    Public Sub subLocalProcesSelectedFiles()
        Dim _structTrack As New strucTrack
        Dim _lstTrack As New List(Of List(Of String))
        Dim _lstvwItem As New List(Of ListViewItem)
        Dim _lstExistingFiles As New List(Of String)
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Me.lblFileNameImportHint.Visible = False
        Me.Label3.Visible = True
        Me.pgb2.Visible = True
        Me.lstvSelectedFiles.Visible = False
        Me.lstvSelectedFiles.BeginUpdate()
        subLocalInitializeLayout()
        Me.pgb2.Minimum = 0
        ' The bar's maximum is the full selection. Each new file steps once in the main loop and
        ' each already-known file steps once in the later loop, so 10 selected with 3 known gives
        ' 7 + 3 = 10 steps.
        Me.pgb2.Maximum = Me.lstMainSelectedFiles.Count
        Me.pgb2.Step = 1
        Me.pgb2.Value = 0
        Me.Label3.Text = "Verwerken geselecteerde bestanden ..."
        Me.Label3.Invalidate()
        Me.Label3.Update()
        ' Files are only examined when the Bass.Net plugins loaded; otherwise only btnCancelOrNext
        ' is disabled, and the progress label and bar stay shown.
        If bnphGlobalBassNetPluginHandles.blOK = True Then
            ' Only the first file decides the working folder. Every displayed name is shown with
            ' that folder's text removed by Replace, so files elsewhere keep more of their path.
            strParentWorkingFolder = ReturnUniformPad(Path.GetDirectoryName(lstMainSelectedFiles(0)))
            ' The working folder must lie inside one of the source folders; if not, every selected
            ' file is rejected in the Else branch below.
            If DoCheckFolderIsPartOfBronMap(strParentWorkingFolder) = True Then
                Dim _lstExisting As New List(Of String)
                Dim _lstNieuw As New List(Of String)
                _lstExisting = funcLocalGetListOfExistingHarddiskaudiotracks(strParentWorkingFolder)
                ' Except and Intersect split the selection into new and already-known paths by
                ' exact, case-sensitive string equality. Both return distinct values, so a path
                ' selected twice is handled once, and a path that differs only in letter case
                ' counts as new.
                Dim _results As IEnumerable(Of String) = lstMainSelectedFiles.Except(_lstExisting)
                Dim _alreadyExistingFiles As IEnumerable(Of String) = lstMainSelectedFiles.Intersect(_lstExisting)
                For Each _Existing In _alreadyExistingFiles.ToArray
                    _lstExistingFiles.Add(_Existing)
                Next
                For Each _nieuw In _results.ToArray
                    _lstNieuw.Add(_nieuw)
                Next
                lstMainSelectedFiles.Clear()
                ' From here on lstMainSelectedFiles holds only the new files.
                lstMainSelectedFiles.AddRange(_lstNieuw.ToArray)
                For Each _file As String In lstMainSelectedFiles
                    ' Any exception while handling one file is caught and recorded under
                    ' strPathTooLong and ERROR_PATH_TOO_LONG, whatever caused it, and the loop
                    ' carries on with the next file.
                    Try
                        ' Building the FileInfo can throw for an over-long or malformed path,
                        ' which sends the file to the Catch before any audio work starts.
                        Dim _newfile As New FileInfo(_file)
                        Dim _lstFNIResult As New List(Of String)
                        ' A file that fails the Bass.Net audio check is listed with
                        ' strFileIsNoAudioFile and flagged ERROR_NO_AUDIOFILE.
                        If funcBassNetCheckAudioFile(_file) Then
                            ' rbHDATrackBNI reads the track from the file-name sections, and
                            ' rbHDATrackTags reads the file's tags through Bass.Net.
                            If rbHDATrackBNI.Checked = True Then
                                _lstFNIResult = funcFNIGetSections(_file, Path.GetFileNameWithoutExtension(_file))
                                ' Fewer than three sections from funcFNIGetSections counts as a
                                ' file name that cannot be parsed, and the file is flagged
                                ' ERROR_BNI.
                                If _lstFNIResult.Count < 3 Then
                                    Dim _lstvwFoutbestand As New ListViewItem
                                    _lstvwFoutbestand.Text = _file.Replace(strParentWorkingFolder, "")
                                    _lstvwFoutbestand.SubItems.Add(strErrorBNI)
                                    _lstvwFoutbestand.ImageKey = "BulletRed"
                                    _lstvwItem.Add(_lstvwFoutbestand)
                                    Dim _strucNoAudioFile As New strucErrorAudioFile
                                    _strucNoAudioFile.FILENAME = _file.Replace(strParentWorkingFolder, "")
                                    _strucNoAudioFile.ERROR_ALREADY_EXISTS_IN_DB = False
                                    _strucNoAudioFile.ERROR_BNI = True
                                    _strucNoAudioFile.ERROR_NO_AUDIOFILE = False
                                    _strucNoAudioFile.ERROR_NOT_IN_SOURCEFOLDER = False
                                    _strucNoAudioFile.ERROR_PATH_TOO_LONG = False
                                    _strucNoAudioFile.ERROR_FILE_NOT_SELECTED_BY_USER = False
                                    MyHDAListError.Add(_strucNoAudioFile)
                                Else
                                    _structTrack = funcLocalFNIGetInfoFromSectionsHarddiskAudio(_lstFNIResult, True)
                                    MyHDAListWorking.Add(_structTrack)
                                    Dim _lstvwItem1 As New ListViewItem
                                    _lstvwItem1.Text = _file.Replace(strParentWorkingFolder, "")
                                    _lstvwItem1.SubItems.Add("Bestand is succesvol geselecteerd.")
                                    _lstvwItem1.ImageKey = "BulletGreen"
                                    _lstvwItem1.ForeColor = Color.Green
                                    _lstvwItem.Add(_lstvwItem1)
                                End If
                            ElseIf rbHDATrackTags.Checked = True Then
                                Dim _strTrackLengthHumanReadable As String = ""
                                Dim _BassNetLoadAudioFileResult = New BassNetLoadAudioFileResult
                                Dim _blUnicodeName As Boolean = False
                                ' The file is opened as a Bass.Net stream, and its intID handle
                                ' feeds both the properties and the tag reads.
                                ' funcBassNetFreeAudioFile releases it after either tag outcome.
                                _BassNetLoadAudioFileResult = funcBassNetLoadAudioFile(_file)
                                Dim _BassNetGetAudioPropertiesResult = New BassNetAudioProperties
                                _BassNetGetAudioPropertiesResult = funcBassNetGetAudioProperties(_BassNetLoadAudioFileResult.intID, _file)
                                ' The length is the play length minus the global BNI start and end
                                ' offsets. For example, 245 s with offsets 2 and 3 gives 240 s,
                                ' which is shown as "04:00".
                                Dim _dbNumberOfSeconds As Double = _BassNetGetAudioPropertiesResult.intLengthInSeconds - dbGlobalBNI_OffsetStart - dbGlobalBNI_OffsetEnd
                                ' Every length under 3600 s uses "mm\:ss" in both branches, and
                                ' longer ones use "hh\:mm\:ss", so 3725 s becomes "01:02:05". The
                                ' hh part holds hours without days, so a length of 24 hours or
                                ' more loses its days.
                                If _dbNumberOfSeconds < 600 Then
                                    _strTrackLengthHumanReadable = TimeSpan.FromSeconds(_dbNumberOfSeconds).ToString("mm\:ss")
                                Else
                                    If _dbNumberOfSeconds < 3600 Then
                                        _strTrackLengthHumanReadable = TimeSpan.FromSeconds(_dbNumberOfSeconds).ToString("mm\:ss")
                                    Else
                                        _strTrackLengthHumanReadable = TimeSpan.FromSeconds(_dbNumberOfSeconds).ToString("hh\:mm\:ss")
                                    End If
                                End If
                                Dim _BassNetTagCollection As New BassNetTagCollection
                                ' Tags are read for every type except WAVE; a WAVE file goes
                                ' straight to the strFileNoTags error row with ERROR_NO_TAGS set.
                                If _BassNetGetAudioPropertiesResult.strType <> "WAVE" Then
                                    _BassNetTagCollection = funcBassNetGetTags(_file, _BassNetLoadAudioFileResult.intID)
                                    Dim _strucTrack As New strucTrack
                                    If HasUnicode(_file) = True Then
                                        _blUnicodeName = True
                                    Else
                                        _blUnicodeName = False
                                    End If
                                    ' A missing or empty artist tag becomes "Onbekend". Otherwise
                                    ' the tag passes through DoTekstConversie with the artist
                                    ' conversion setting, and the title below follows the same
                                    ' rule.
                                    If IsNothing(_BassNetTagCollection.strTagArtist) = False Then
                                        If _BassNetTagCollection.strTagArtist.Length = 0 Then
                                            _strucTrack.ARTIEST = "Onbekend"
                                        Else
                                            _strucTrack.ARTIEST = DoTekstConversie(_BassNetTagCollection.strTagArtist, intGlobalTxtConvert_Track_Artist)
                                        End If
                                    Else
                                        _strucTrack.ARTIEST = "Onbekend"
                                    End If
                                    If IsNothing(_BassNetTagCollection.strTagTitle) = False Then
                                        If _BassNetTagCollection.strTagTitle.Length = 0 Then
                                            _strucTrack.TITEL = "Onbekend"
                                        Else
                                            _strucTrack.TITEL = DoTekstConversie(_BassNetTagCollection.strTagTitle, intGlobalTxtConvert_Track_Title)
                                        End If
                                    Else
                                        _strucTrack.TITEL = "Onbekend"
                                    End If
                                    ' The year tag is copied as read, with no conversion or
                                    ' default.
                                    _strucTrack.TRACKJAAR = _BassNetTagCollection.strTagYear
                                    ' A missing or empty genre takes both the name and the ID from
                                    ' ctslDefaultGenre. A genre read from the tag sets only GENRE,
                                    ' so GENRE_ID keeps the value it already had in the new
                                    ' strucTrack.
                                    If IsNothing(_BassNetTagCollection.strTagGenre) = True Then
                                        _strucTrack.GENRE = ctslDefaultGenre.GENRE
                                        _strucTrack.GENRE_ID = ctslDefaultGenre.GENRE_ID
                                    Else
                                        If _BassNetTagCollection.strTagGenre.Length = 0 Then
                                            _strucTrack.GENRE = ctslDefaultGenre.GENRE
                                            _strucTrack.GENRE_ID = ctslDefaultGenre.GENRE_ID
                                        Else
                                            _strucTrack.GENRE = DoTekstConversie(_BassNetTagCollection.strTagGenre, intGlobalTxtConvert_Track_Genre)
                                        End If
                                    End If
                                    _strucTrack.KWALITEIT = ""
                                    _strucTrack.UITVOERING = ""
                                    _strucTrack.TAAL = ""
                                    ' The comment tag is turned into RTF by a temporary
                                    ' RichTextBox using fntDefault, so TRACKINFO always holds RTF
                                    ' text. Using disposes the control afterwards.
                                    Using _richtextbox As New RichTextBox
                                        _richtextbox.Text = _BassNetTagCollection.strTagComment
                                        _richtextbox.Font = fntDefault
                                        _strucTrack.TRACKINFO = _richtextbox.Rtf
                                    End Using
                                    ' The location is kept apart from the file name, in the same
                                    ' uniform form that ReturnUniformPad gives
                                    ' strParentWorkingFolder.
                                    _strucTrack.HDA_BESTAND_LOCATIE = ReturnUniformPad(Path.GetDirectoryName(_file))
                                    _strucTrack.HDA_BESTAND_NAAM = Path.GetFileName(_file)
                                    _strucTrack.TIJD = _strTrackLengthHumanReadable
                                    _strucTrack.ISUNICODEFILENAME = _blUnicodeName
                                    MyHDAListWorking.Add(_strucTrack)
                                    Dim _lstvwItem1 As New ListViewItem
                                    _lstvwItem1.Text = _file.Replace(strParentWorkingFolder, "")
                                    _lstvwItem1.SubItems.Add("Bestand is succesvol geselecteerd.")
                                    _lstvwItem1.ImageKey = "BulletGreen"
                                    _lstvwItem1.ForeColor = Color.Green
                                    _lstvwItem.Add(_lstvwItem1)
                                Else
                                    Dim _lstvwFoutbestand As New ListViewItem
                                    _lstvwFoutbestand.Text = _file.Replace(strParentWorkingFolder, "")
                                    _lstvwFoutbestand.SubItems.Add(strFileNoTags)
                                    _lstvwFoutbestand.ImageKey = "BulletRed"
                                    _lstvwItem.Add(_lstvwFoutbestand)
                                    Dim _strucNoAudioFile As New strucErrorAudioFile
                                    _strucNoAudioFile.FILENAME = _file.Replace(strParentWorkingFolder, "")
                                    _strucNoAudioFile.ERROR_ALREADY_EXISTS_IN_DB = False
                                    _strucNoAudioFile.ERROR_BNI = False
                                    _strucNoAudioFile.ERROR_NO_AUDIOFILE = False
                                    _strucNoAudioFile.ERROR_NOT_IN_SOURCEFOLDER = False
                                    _strucNoAudioFile.ERROR_PATH_TOO_LONG = False
                                    _strucNoAudioFile.ERROR_FILE_NOT_SELECTED_BY_USER = False
                                    _strucNoAudioFile.ERROR_NO_TAGS = True
                                    MyHDAListError.Add(_strucNoAudioFile)
                                End If
                                funcBassNetFreeAudioFile(_BassNetLoadAudioFileResult.intID)
                            End If
                        Else
                            Dim _lstvwFoutbestand As New ListViewItem
                            _lstvwFoutbestand.Text = _file.Replace(strParentWorkingFolder, "")
                            _lstvwFoutbestand.SubItems.Add(strFileIsNoAudioFile)
                            _lstvwFoutbestand.ImageKey = "BulletRed"
                            _lstvwItem.Add(_lstvwFoutbestand)
                            Dim _strucNoAudioFile As New strucErrorAudioFile
                            _strucNoAudioFile.FILENAME = _file.Replace(strParentWorkingFolder, "")
                            _strucNoAudioFile.ERROR_ALREADY_EXISTS_IN_DB = False
                            _strucNoAudioFile.ERROR_BNI = False
                            _strucNoAudioFile.ERROR_NO_AUDIOFILE = True
                            _strucNoAudioFile.ERROR_NOT_IN_SOURCEFOLDER = False
                            _strucNoAudioFile.ERROR_PATH_TOO_LONG = False
                            _strucNoAudioFile.ERROR_FILE_NOT_SELECTED_BY_USER = False
                            MyHDAListError.Add(_strucNoAudioFile)
                        End If
                    Catch ex As Exception
                        Dim _lstvwFoutbestand As New ListViewItem
                        _lstvwFoutbestand.Text = _file.Replace(strParentWorkingFolder, "")
                        _lstvwFoutbestand.SubItems.Add(strPathTooLong)
                        _lstvwFoutbestand.ImageKey = "BulletRed"
                        _lstvwItem.Add(_lstvwFoutbestand)
                        Dim _strucNoAudioFile As New strucErrorAudioFile
                        _strucNoAudioFile.FILENAME = _file.Replace(strParentWorkingFolder, "")
                        _strucNoAudioFile.ERROR_ALREADY_EXISTS_IN_DB = False
                        _strucNoAudioFile.ERROR_BNI = False
                        _strucNoAudioFile.ERROR_NO_AUDIOFILE = False
                        _strucNoAudioFile.ERROR_NOT_IN_SOURCEFOLDER = False
                        _strucNoAudioFile.ERROR_PATH_TOO_LONG = True
                        _strucNoAudioFile.ERROR_FILE_NOT_SELECTED_BY_USER = False
                        MyHDAListError.Add(_strucNoAudioFile)
                    End Try
                    ' One step per new file, whatever its outcome; Invalidate plus Update repaints
                    ' the bar at once, since the loop does not return to the message pump.
                    Me.pgb2.PerformStep()
                    Me.pgb2.Invalidate()
                    Me.pgb2.Update()
                Next
            Else
                ' The working folder is outside every source folder, so every selected file is
                ' rejected with both ERROR_NOT_IN_SOURCEFOLDER and ERROR_BNI set.
                For Each _file As String In lstMainSelectedFiles
                    Dim _lstvwBestandOp1DoorgegevenLocatie As New ListViewItem
                    _lstvwBestandOp1DoorgegevenLocatie.Text = _file.Replace(strParentWorkingFolder, "")
                    _lstvwBestandOp1DoorgegevenLocatie.SubItems.Add(strFileIsNotInBronMap)
                    _lstvwBestandOp1DoorgegevenLocatie.ImageKey = "BulletRed"
                    _lstvwItem.Add(_lstvwBestandOp1DoorgegevenLocatie)
                    Dim _strucErrorBestandOp1DoorgegevenLocatie As New strucErrorAudioFile
                    _strucErrorBestandOp1DoorgegevenLocatie.FILENAME = _file.Replace(strParentWorkingFolder, "")
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_ALREADY_EXISTS_IN_DB = False
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_BNI = True
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_NO_AUDIOFILE = False
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_NOT_IN_SOURCEFOLDER = True
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_PATH_TOO_LONG = False
                    _strucErrorBestandOp1DoorgegevenLocatie.ERROR_FILE_NOT_SELECTED_BY_USER = False
                    MyHDAListError.Add(_strucErrorBestandOp1DoorgegevenLocatie)
                Next
                ' This branch steps the bar once in total, after the loop has finished.
                Me.pgb2.PerformStep()
                Me.pgb2.Invalidate()
                Me.pgb2.Update()
            End If
            ' Already-known files get a green bullet with strFileAlreadyExists, but they are
            ' stored only in MyHDAListError with ERROR_ALREADY_EXISTS_IN_DB, never in
            ' MyHDAListWorking. In the not-in-source branch this list is empty.
            For Each _file In _lstExistingFiles
                Dim _lstvwListeBestaandeHdaBestanden As New ListViewItem
                _lstvwListeBestaandeHdaBestanden.Text = _file.Replace(strParentWorkingFolder, "")
                _lstvwListeBestaandeHdaBestanden.SubItems.Add(strFileAlreadyExists)
                _lstvwListeBestaandeHdaBestanden.ImageKey = "BulletGreen"
                _lstvwItem.Add(_lstvwListeBestaandeHdaBestanden)
                Dim _strucHDABestandBestaatAl As New strucErrorAudioFile
                _strucHDABestandBestaatAl.FILENAME = _file.Replace(strParentWorkingFolder, "")
                _strucHDABestandBestaatAl.ERROR_ALREADY_EXISTS_IN_DB = True
                _strucHDABestandBestaatAl.ERROR_BNI = False
                _strucHDABestandBestaatAl.ERROR_NO_AUDIOFILE = False
                _strucHDABestandBestaatAl.ERROR_NOT_IN_SOURCEFOLDER = False
                _strucHDABestandBestaatAl.ERROR_PATH_TOO_LONG = False
                _strucHDABestandBestaatAl.ERROR_FILE_NOT_SELECTED_BY_USER = False
                MyHDAListError.Add(_strucHDABestandBestaatAl)
                Me.pgb2.PerformStep()
                Me.pgb2.Invalidate()
                Me.pgb2.Update()
            Next
            Me.lstvSelectedFiles.Items.AddRange(_lstvwItem.ToArray)
            Me.lstvSelectedFiles.EndUpdate()
            ' btnCancelOrNext is enabled only when at least one file produced a track, so a batch
            ' of only rejected or known files cannot move on.
            If MyHDAListWorking.Count > 0 Then
                Me.btnCancelOrNext.Enabled = True
            Else
                Me.btnCancelOrNext.Enabled = False
            End If
            Me.Label3.Visible = False
            Me.pgb2.Visible = False
            Me.lstvSelectedFiles.Visible = True
            ' The two columns share the visible width, each taking half; the second takes whatever
            ' remains after the rounded first.
            lstvSelectedFiles.Columns(0).Width = CInt(lstvSelectedFiles.DisplayRectangle.Width / 2)
            lstvSelectedFiles.Columns(1).Width = lstvSelectedFiles.DisplayRectangle.Width - lstvSelectedFiles.Columns(0).Width

        Else
            Me.btnCancelOrNext.Enabled = False
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Accepts a drop on the hint label. The handler first clears all shared lists and rows, so a
    ''' drop replaces the earlier selection instead of adding to it.
    ''' </summary>
    Private Sub lblFileNameImportHint_DragDrop(sender As Object, e As DragEventArgs) Handles lblFileNameImportHint.DragDrop
        Dim _blSelectFolder As Boolean = False
        Dim _lstFoldersToCheck As New List(Of String)
        lstMainSelectedFiles.Clear()
        MyHDAListWorking.Clear()
        MyHDAListError.Clear()
        Me.lstvSelectedFiles.Items.Clear()
        ' A drop from the file system gives full paths, and all of them are taken as dropped,
        ' folders included.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            _blSelectFolder = True
            Dim MyFiles() As String
            ' Assign the files to an array.  
            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            ' Loop through the array and add the files to the list.  
            For i = 0 To MyFiles.Length - 1
                lstMainSelectedFiles.Add(MyFiles(i))
            Next
        ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            Dim _lhsParent As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            Dim _lhs As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            ' Rows dragged from a ListView are cast to CustomListviewItem_A; only rows marked FILE
            ' are used, and their Tag is taken as the file path.
            For Each _listviewItem As CustomListviewItem_A In _lhs
                If _listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    lstMainSelectedFiles.Add(_listviewItem.Tag)
                End If
            Next
        End If
        ' Processing is skipped when nothing was collected, because subLocalProcesSelectedFiles
        ' needs a first entry.
        If lstMainSelectedFiles.Count > 0 Then
            subLocalProcesSelectedFiles()
        End If
    End Sub

    ''' <summary>
    ''' Allows file-system drops, and ListView row drops only when the dragged rows belong to a
    ''' ListView on the form named "Frm_411".
    ''' </summary>
    Private Sub lblFileNameImportHint_DragEnter(sender As Object, e As DragEventArgs) Handles lblFileNameImportHint.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            Dim _lhsParent As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            Dim _lhs As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            ' Only the first dragged row is checked to find the source form.
            If _lhs(0).ListView.FindForm.Name = "Frm_411" Then
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the artist form for the selected result row, or brings an existing one to the front.
    ''' It needs exactly one selected row of type cstmListviewItemResult, since it reads
    ''' SelectedItems(0).
    ''' </summary>
    Private Sub tsmiArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim _item As cstmListviewItemResult = lstvwResults.SelectedItems(0)

        Dim _intLocalDBArtiestID As Integer
        ' The result's artist ID is mapped through GetAliasArtiestID to the local ID, which is
        ' then used for the lookup and the form.
        _intLocalDBArtiestID = GetAliasArtiestID(_item.ArtiestID, pub_DB_Server_Type)
        Dim _blFormNotAvailable As Boolean
        ' The artist must exist in TBL_501; a lookup that NZ_int turns into 0 sends the user to
        ' error 30210.
        If NZ_int(DoLookUp("ARTIEST_ID", "TBL_501", "ARTIEST_ID = " & _intLocalDBArtiestID), 0) <> 0 Then
            _blFormNotAvailable = False
            ' An already open Frm_325 for the same artist is reused; here _blFormNotAvailable =
            ' True means such a form was found and brought to front.
            For Each _form As Form In Application.OpenForms
                If _form.Name = "Frm_325" Then
                    Dim _artiestForm As Frm_325 = _form
                    If _artiestForm.interface_intArtiestID = _intLocalDBArtiestID Then
                        _artiestForm.BringToFront()
                        _blFormNotAvailable = True
                        Exit For
                    End If
                End If
            Next
            If _blFormNotAvailable = False Then
                ' A new Frm_325 opens in Edit mode as an MDI child of Frm_000, with its interface
                ' values set before Show.
                Dim _frmArtiestMutaties As New Frm_325
                _frmArtiestMutaties.interface_FormMode = enumFormMode.Edit
                _frmArtiestMutaties.interface_intArtiestID = _intLocalDBArtiestID
                _frmArtiestMutaties.interface_frmCallingForm = Me
                _frmArtiestMutaties.MdiParent = Frm_000
                _frmArtiestMutaties.Show()
            End If
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30210, Me.Text, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the selection with files picked in OpenFileDialog1, starting in
    ''' strGlobalBNI_Location when that folder exists and otherwise in the user's Music folder.
    ''' </summary>
    Private Sub lblFileNameImportHint_DoubleClick(sender As Object, e As EventArgs) Handles lblFileNameImportHint.DoubleClick
        Dim _blSelectFolder As Boolean = False
        Dim _lstFoldersToCheck As New List(Of String)
        lstMainSelectedFiles.Clear()
        MyHDAListWorking.Clear()
        MyHDAListError.Clear()
        Me.lstvSelectedFiles.Items.Clear()
        Dim _strInitialDirectory As String
        If CheckFolderExistence(strGlobalBNI_Location) = True Then
            _strInitialDirectory = strGlobalBNI_Location
        Else
            _strInitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyMusic
        End If
        ' The first subfolder, or the start folder if it has none, is preset on
        ' FolderBrowserDialog1, though this handler shows only OpenFileDialog1.
        Dim _lstDefaultFolders() As String = Directory.GetDirectories(_strInitialDirectory, "*", SearchOption.TopDirectoryOnly)
        If _lstDefaultFolders.Length = 0 Then
            FolderBrowserDialog1.SelectedPath = _strInitialDirectory
        Else
            FolderBrowserDialog1.SelectedPath = _lstDefaultFolders(0)
        End If
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Map voor te importeren bestandsnamen ..."
        OpenFileDialog1.InitialDirectory = _strInitialDirectory
        Dim _result As DialogResult = OpenFileDialog1.ShowDialog()
        If _result = Windows.Forms.DialogResult.OK Then
            Dim _GekozenFiles() As String = OpenFileDialog1.FileNames
            For Each _file In _GekozenFiles
                lstMainSelectedFiles.Add(_file)
            Next
            ' After OK, FileNames holds at least one path, so the list passed on to processing is
            ' never empty here.
            subLocalProcesSelectedFiles()
        End If
    End Sub
    ''' <summary>
    ''' Handles FormClosing without doing anything; closing goes ahead normally.
    ''' </summary>
    Private Sub Frm_402_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

End Class
