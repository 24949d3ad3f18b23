Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Module _Mod_Album

    Public Function funcGetImageCollectionPicturebox(_ID As Int16, ByRef _TabPage As TabPage) As PictureBox

        'Initialize function
        Dim pic As New PictureBox

        'Retrieve Picturebox
        For Each ctl As Control In _TabPage.Controls
            ' The exact type name is compared, so subclasses of PictureBox are never matched.
            If ctl.GetType.ToString = "System.Windows.Forms.PictureBox" Then
                ' The control name is compared against the numeric ID, and a later match
                ' overwrites an earlier one.
                If ctl.Name = _ID Then
                    pic = ctl
                End If
            End If
        Next

        ' With no match, a new unparented PictureBox is returned, never Nothing.
        Return pic

    End Function

    Public Function funcGetAlbumImageCollection(ByVal _ImageCollectionID As Int32, _
                                         ByVal _ConnectStatus As Boolean, _
                                         ByVal _DB_ServerType As String) As class_AlbumImageCollection

        'Retrieve the albumimagecollection in an albumimagelist

        'Initialize function
        Dim str_Sql As String
        Dim outputDataset As mod_Query.qryOutputDataSet = New mod_Query.qryOutputDataSet

        Dim objAlbumImageCollection As New class_AlbumImageCollection

        ' ORDER BY IMAGE_ID keeps images in insertion order, since this module numbers new images
        ' as MAX + 1.
        str_Sql = "SELECT TBL_041.IMAGE_ID," & _
                        " TBL_041.IMAGE_COLLECTION_ID," & _
                        " TBL_041.IMAGE_NAME," & _
                        " TBL_041.IS_MAIN_IMAGE," & _
                        " TBL_041.LABEL" & _
                    " FROM TBL_041" & _
                    " WHERE TBL_041.IMAGE_COLLECTION_ID = " & _ImageCollectionID & _
                    " ORDER BY TBL_041.IMAGE_ID"

        outputDataset = qryGetDataSet(str_Sql, _ConnectStatus, _DB_ServerType, "_Mod_Album.funcGetAlbumImageCollection")

        Select Case outputDataset.intReturnvalue
            Case 0

                'The SQL statement executed successfully
                If outputDataset.dsResults.Tables(0).Rows.Count > 0 Then
                    'The SELECT statement has retrieved one or more records

                    'Set object
                    Dim lstAlbumimages As New List(Of class_AlbumImage)

                    'Set object album_image_collection
                    objAlbumImageCollection.ImageCollectionID = outputDataset.dsResults.Tables(0).Rows(0)("IMAGE_COLLECTION_ID")

                    ' The WHERE clause makes all rows share one IMAGE_COLLECTION_ID, so the first
                    ' row's value serves for the collection.
                    For Each drAlbumImage As DataRow In outputDataset.dsResults.Tables(0).Rows
                        Dim objAlbumImage As New class_AlbumImage
                        objAlbumImage.ImageID = drAlbumImage("IMAGE_ID")
                        objAlbumImage.ImageName = drAlbumImage("IMAGE_NAME")
                        objAlbumImage.IsMainImage = NZ_bl(drAlbumImage("IS_MAIN_IMAGE"), False)
                        objAlbumImage.Label = NZ_str(drAlbumImage("LABEL"), "")
                        ' Loaded images start as NotModified, so a save without edits writes
                        ' nothing for them.
                        objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified

                        'Fill the albumimage_list with album_image objects
                        lstAlbumimages.Add(objAlbumImage)
                    Next drAlbumImage

                    objAlbumImageCollection.lstAlbumImages = lstAlbumimages

                End If

                'Dispose of dataset
                outputDataset.dsResults.Dispose()

            Case 1
                'The connection to the database has been lost
                blDatabaseConnectionLost = True

            Case 2
                'The recordset is closed

        End Select

        ' With no rows or a failed query, the returned object keeps its default ImageCollectionID.
        ' Only return code 1 sets the connection-lost flag; other non-zero codes are ignored.
        Return objAlbumImageCollection

    End Function

    ''' <summary>
    ''' Copies an image file into the album cover folder under a new name (seconds since 1970, a
    ''' sequence number and the file's extension) and returns that name.
    ''' </summary>
    Public Function funcCopyImageToAlbumCoverFolder(ByVal strFile As String) As String
        Dim intDiffSeconds As Integer = DateDiff("s", "#1-Jan-1970#", Now)
        Dim intSequence As Integer = 0
        Dim strNewName As String
        Do
            strNewName = intDiffSeconds & "-" & intSequence & Path.GetExtension(strFile).ToLower
            intSequence += 1
        Loop While File.Exists(strGlobalFolderAlbumCover & strNewName)
        File.Copy(strFile, strGlobalFolderAlbumCover & strNewName)
        Return strNewName
    End Function

    Public Sub subCorrectAlbumImageName(ByRef _AlbumImageCollection As class_AlbumImageCollection)

        'Strip the album cover folder from image names that contain it and mark them as updated

        'Variable declaration
        Dim sw As New Stopwatch
        Dim intNumberOfCorrections As Int16 = 0

        'Start stopwatch
        sw.Start()

        For Each objAlbumImage As class_AlbumImage In _AlbumImageCollection.lstAlbumImages

            ' Any name containing the album cover folder is cut to its file name, so a stored full
            ' path becomes just the file name.
            If strGlobalFolderAlbumCover.Length > 0 AndAlso objAlbumImage.ImageName.Contains(strGlobalFolderAlbumCover) Then
                objAlbumImage.ImageName = System.IO.Path.GetFileName(objAlbumImage.ImageName)
                ' Only NotModified is raised to Updated. Created must stay Created to be inserted,
                ' and Deleted must stay Deleted to be removed.
                If objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified Then
                    objAlbumImage.DatabaseAction = enumDatabaseAction.Updated
                End If
                intNumberOfCorrections = intNumberOfCorrections + 1
            End If

        Next

        'End of procedure
        sw.Stop()

        'Screen and/or write to log
        WriteToLog("", "_Mod_Album.subCorrectAlbumImageName", sw.ElapsedMilliseconds, "Count of album image name corrections = " & intNumberOfCorrections & ".", False)

    End Sub

#Region "Create / Update / Delete"
    Public Sub subSaveAlbumImageCollection(ByVal _AlbumID As Integer, ByRef _AlbumImageCollection As class_AlbumImageCollection)

        'Prepare variable (for later use)
        Dim intImageCollectionID As Integer = _AlbumImageCollection.ImageCollectionID

        'Process ListOfDeletedImages
        Dim lstDeletedImages As New List(Of class_AlbumImage)

        'Declara variables (for logging)
        Dim int_DatabaseActionCreated, int_DatabaseActionUpdated, int_DatabaseActionDeleted, int_DatabaseActionNotModified As Int16

        'Initialize stopwatch
        Dim sw As New Stopwatch
        sw.Start()

        Dim intImageID As Integer
        Dim str_Sql As String

        'Get overview of albumimages in collection
        int_DatabaseActionCreated = _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
        ' These counts, like the Created count above, are taken before saving, because every flag
        ' ends as NotModified and later counts would only show that.
        int_DatabaseActionUpdated = _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated).Count
        int_DatabaseActionDeleted = _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
        int_DatabaseActionNotModified = _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.NotModified).Count

        If intImageCollectionID = 0 And (Not IsNothing(_AlbumImageCollection.lstAlbumImages)) Then
            'An imagecollection does not yet exist

            'Save new albumimagecollection for album, but only if
            ' additional images already exist in collection and/or
            ' first image stored in collection IsResourceImage = false

            If _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted).Count > 1 OrElse _
               _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted).Count = 1 AndAlso _
               Not _AlbumImageCollection.lstAlbumImages.Find(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted).IsResourceImage Then

                'Get unique number
                intImageCollectionID = GetMax("IMAGE_COLLECTION_ID", "TBL_041", "") + 1

                'Insert record
                str_Sql = "UPDATE TBL_502" & _
                        " SET TBL_502.IMAGE_COLLECTION_ID = " & intImageCollectionID & _
                        " WHERE TBL_502.ALBUM_ID = " & _AlbumID
                qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                'Save AlbumImages in album_image_collection
                For Each objAlbumImage As class_AlbumImage In _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted)

                    ' Resource images are placeholders and never get a TBL_041 row.
                    If Not objAlbumImage.IsResourceImage Then

                        'Get unique number
                        intImageID = GetMax("IMAGE_ID", "TBL_041", "") + 1

                        ' IsMainImage is concatenated as a Boolean, so the SQL receives its
                        ' True/False text. Embedded double quotes are doubled so they stay inside
                        ' the double-quoted literals.
                        str_Sql = "INSERT INTO TBL_041 ( IMAGE_ID, IMAGE_COLLECTION_ID, IMAGE_NAME, IS_MAIN_IMAGE, LABEL )" & _
                                    " VALUES ( " & intImageID & "," & _
                                    intImageCollectionID & ", """ & _
                                    Replace(objAlbumImage.ImageName, """", """""") & """, " & _
                                    objAlbumImage.IsMainImage & ", """ & _
                                    Replace(objAlbumImage.Label, """", """""") & """ );"
                        qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                        ' ImageID is set only after the INSERT has run, so the object matches the
                        ' stored row.
                        objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified
                        objAlbumImage.ImageID = intImageID

                    End If

                Next

            End If

            'Assign ImageCollectionID to class
            _AlbumImageCollection.ImageCollectionID = intImageCollectionID

        ElseIf Not intImageCollectionID = 0 Then
            'An imagecollection already exists

            'Process each albumimage
            Dim intImageCleanup As Int16 = 0

            For Each objAlbumImage As class_AlbumImage In _AlbumImageCollection.lstAlbumImages

                With objAlbumImage
                    Select Case objAlbumImage.DatabaseAction
                        Case enumDatabaseAction.Created
                            'Get unique number
                            intImageID = GetMax("IMAGE_ID", "TBL_041", "") + 1

                            str_Sql = "INSERT INTO TBL_041 ( IMAGE_ID, IMAGE_COLLECTION_ID, IMAGE_NAME, IS_MAIN_IMAGE, LABEL )" & _
                                        " VALUES ( " & intImageID & "," & _
                                        intImageCollectionID & ", """ & _
                                        Replace(objAlbumImage.ImageName, """", """""") & """, " & _
                                        objAlbumImage.IsMainImage & ", """ & _
                                        Replace(objAlbumImage.Label, """", """""") & """ );"
                            qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                            objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified
                            objAlbumImage.ImageID = intImageID

                        Case enumDatabaseAction.Deleted
                            str_Sql = "DELETE TBL_041.*" & _
                                        " FROM TBL_041" & _
                                        " WHERE TBL_041.IMAGE_ID = " & objAlbumImage.ImageID
                            qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                            'Add one to ImageCleanupCounter
                            intImageCleanup = intImageCleanup + 1

                            'Add to the list of deleted images
                            lstDeletedImages.Add(objAlbumImage)

                        Case enumDatabaseAction.Updated

                            str_Sql = "UPDATE TBL_041" & _
                                " SET TBL_041.IS_MAIN_IMAGE = " & objAlbumImage.IsMainImage & ", " & _
                                    "TBL_041.LABEL = """ & Replace(objAlbumImage.Label, """", """""") & """, " & _
                                    "TBL_041.IMAGE_NAME = """ & Replace(objAlbumImage.ImageName, """", """""") & """" & _
                                " WHERE TBL_041.IMAGE_ID = " & objAlbumImage.ImageID
                            qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                            objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified

                    End Select
                End With

            Next

            'Build filtered list
            If intImageCleanup = _AlbumImageCollection.lstAlbumImages.FindAll(Function(x) Not x.IsResourceImage).Count Then
                'Remove imagecollection from album in database
                str_Sql = "UPDATE TBL_502" & _
                        " SET TBL_502.IMAGE_COLLECTION_ID = NULL" & _
                        " WHERE TBL_502.ALBUM_ID = " & _AlbumID
                ' This runs when the number of deletions equals the number of non-resource images,
                ' meaning every stored image is gone. For example, 3 stored images plus a
                ' placeholder, with all 3 deleted, gives 3 = 3. With no stored images and no
                ' deletions, 0 = 0 also unlinks the album.
                qryRunSQL(str_Sql, pub_DB_Server_Type, "_Mod_Album.subSaveAlbumImageCollection")

                ' Every entry, placeholders included, is queued for removal, so the list ends up
                ' empty and ImageCollectionID is reset to zero below.
                For Each objAlbumImage As class_AlbumImage In _AlbumImageCollection.lstAlbumImages
                    lstDeletedImages.Add(objAlbumImage)
                Next

            End If

        End If

        ' Deleted entries are removed only after the save loop, because removing from
        ' lstAlbumImages inside its own For Each would throw. An entry queued twice (once as
        ' deleted, once when everything was cleared) makes the second Find return Nothing, and
        ' Remove of Nothing just returns False.
        For Each objDeletedImage As class_AlbumImage In lstDeletedImages
            'Remove deleted image from list
            _AlbumImageCollection.lstAlbumImages.Remove(
                _AlbumImageCollection.lstAlbumImages.Find(Function(x) x.Equals(objDeletedImage)))
        Next

        ' An empty list means no stored collection remains, so ImageCollectionID 0 makes the next
        ' save take the create path.
        If _AlbumImageCollection.lstAlbumImages.Count = 0 Then

            'No AlbumImages left in AlbumImage list; set ImageCollectionID to zero
            _AlbumImageCollection.ImageCollectionID = 0

        End If

        'Reset all changeflags (to circumvent possible unwanted additional saving)
        For Each objAlbumImage As class_AlbumImage In _AlbumImageCollection.lstAlbumImages

            objAlbumImage.DatabaseAction = enumDatabaseAction.NotModified

        Next

        'End of procedure
        sw.Stop()

        'Screen and/or write to log
        WriteToLog("", "_Mod_Album.subSaveAlbumImageCollection", sw.ElapsedMilliseconds, "ALBUM_ID = " & _AlbumID & _
                   "; count of album images not modified = " & int_DatabaseActionNotModified & _
                   "; count of album images created = " & int_DatabaseActionCreated & _
                   "; count of album images updated = " & int_DatabaseActionUpdated & _
                   "; count of album images deleted = " & int_DatabaseActionDeleted & ".", False)

    End Sub
#End Region

#Region "Picturebox routines"
    Public Sub subPopulatePicturebox(ByRef _Picturebox As PictureBox, _AlbumImage As class_AlbumImage,
                                     _CurrentHDALocation As String)

        'Populate the picturebox
        _CurrentHDALocation = NZ_str(_CurrentHDALocation, "")

        Dim _ResourceImageRequired As Boolean

        ' Only two cases draw something here: a named non-resource image, or an unnamed resource
        ' image. A named resource image or an unnamed non-resource image leaves the picture box as
        ' it was.
        If _AlbumImage.ImageName.Length > 0 And Not _AlbumImage.IsResourceImage Then
            'Specified albumimage is an actual file in albumcover folder

            If strGlobalFolderAlbumCover.Length > 0 Or _CurrentHDALocation.Length > 0 Then
                'if AlbumCover folder or HDA location has values

                Dim bl_FileExists As Boolean
                ' Paths are built by plain concatenation, so both folders must end with a
                ' separator. An empty folder leaves just the bare image name to check. The album
                ' cover folder wins when both locations hold the file.
                Dim str_FileLocation As String = ""

                'Check file existence (first check the albumcover folder, then the HDA location)
                If CheckFileExistence(strGlobalFolderAlbumCover & _AlbumImage.ImageName) Then
                    bl_FileExists = True
                    str_FileLocation = strGlobalFolderAlbumCover
                ElseIf CheckFileExistence(_CurrentHDALocation & _AlbumImage.ImageName) Then
                    bl_FileExists = True
                    str_FileLocation = _CurrentHDALocation
                Else
                    bl_FileExists = False
                End If

                'If file exists in HDA-dir or album cover dir (physical)
                If bl_FileExists Then

                    'AlbumCover occurs in HDA-dir
                    Dim strImage As New System.IO.FileStream _
                    (str_FileLocation & _AlbumImage.ImageName, FileMode.Open, FileAccess.Read)
                    Try
                    Using imgTemp As Image = System.Drawing.Image.FromStream(strImage)
                        _Picturebox.Image = New Bitmap(imgTemp)
                    End Using

                    'Remove borderline
                    _Picturebox.BorderStyle = BorderStyle.None

                    ' For bitmaps PhysicalDimension is in pixels. For example, a 600x600 cover in
                    ' a 150x150 box is zoomed, while a 100x100 cover is centered at its own size.
                    If _Picturebox.Image.PhysicalDimension.Width > _Picturebox.Width Or
                        _Picturebox.Image.PhysicalDimension.Height > _Picturebox.Height Then
                        'Image is larger than picturebox; set to zoom
                        _Picturebox.SizeMode = PictureBoxSizeMode.Zoom
                    Else
                        'Image is smaller than picturebox; set to centerimage
                        _Picturebox.SizeMode = PictureBoxSizeMode.CenterImage
                    End If

                    Finally
                    strImage.Close()
                    End Try

                Else
                    ' A missing file falls back to the placeholder without a cross below.
                    _ResourceImageRequired = True
                End If

            Else
                _ResourceImageRequired = True
            End If

        ElseIf _AlbumImage.ImageName.Length = 0 And _AlbumImage.IsResourceImage Then

            'Placeholder for record (with cross)
            _Picturebox.Image = My.Resources.placeholder_record_add

            'Remove borderline
            _Picturebox.BorderStyle = BorderStyle.None

            If _Picturebox.Image.PhysicalDimension.Width > _Picturebox.Width Or
                _Picturebox.Image.PhysicalDimension.Height > _Picturebox.Height Then
                'Image is larger than picturebox; set to zoom
                _Picturebox.SizeMode = PictureBoxSizeMode.Zoom
            Else
                'Image is smaller than picturebox; set to centerimage
                _Picturebox.SizeMode = PictureBoxSizeMode.CenterImage
            End If

        End If

        If _ResourceImageRequired Then
            'Placeholder for record (without cross)
            _Picturebox.Image = My.Resources.placeholder_record

            'Remove borderline
            _Picturebox.BorderStyle = BorderStyle.None

            If _Picturebox.Image.PhysicalDimension.Width > _Picturebox.Width Or
                _Picturebox.Image.PhysicalDimension.Height > _Picturebox.Height Then
                'Image is larger than picturebox; set to zoom
                _Picturebox.SizeMode = PictureBoxSizeMode.Zoom
            Else
                'Image is smaller than picturebox; set to centerimage
                _Picturebox.SizeMode = PictureBoxSizeMode.CenterImage
            End If
        End If

    End Sub

#End Region

#Region "Label routines"
    Public Sub subSetImageCollectionTextbox(ByRef _Textbox As TextBox, _IsMainImage As Boolean)

        'Set Textbox
        'Set font
        Dim fnt As Font = New Font(_Textbox.Font.Name, _Textbox.Font.Size)
        Dim fnt_bold As Font = New Font(_Textbox.Font.Name, _Textbox.Font.Size, FontStyle.Bold)

        ' The main image is shown in bold on a green background. Other styles of the current font
        ' are dropped, because both fonts are built from name and size only.
        If _IsMainImage Then
            _Textbox.Font = fnt_bold
            _Textbox.BackColor = Color.FromArgb(182, 221, 177)
            _Textbox.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Else
            _Textbox.Font = fnt
            _Textbox.BackColor = Color.FromKnownColor(KnownColor.Control)
            _Textbox.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        End If
    End Sub

#End Region

#Region "Get"
    Public Function funcGetImageCollectionLabel(_ID As Int16, ByRef _TabPage As TabPage) As cstmAlbumImageLabel

        'Initialize function
        Dim lbl As New cstmAlbumImageLabel

        'Retrieve Textbox
        For Each ctl As Control In _TabPage.Controls
            If ctl.GetType.ToString = "MuziekDatabase.cstmAlbumImageLabel" Then
                ' Labels are named "txt" plus the ID, so _ID 3 looks for "txt3".
                If ctl.Name = "txt" & _ID Then
                    lbl = ctl
                End If
            End If
        Next

        ' With no match, a new unparented label is returned, never Nothing.
        Return lbl

    End Function
#End Region

#Region "Delete"
    Public Function funcAlbumDelete(_List As List(Of Integer),
                                        _ConnectStatus As Boolean,
                                        _DB_ServerType As String) As Int16

        'Variable declaration
        Dim str_Sql As String
        Dim outputDataset As mod_Query.qryOutputDataSet = New mod_Query.qryOutputDataSet
        Dim int_ArtiestVerzamelingID As Integer
        Dim int_AantalDeleted As Int16 = 0

        'Set up new stopwatch
        Dim sw As New Stopwatch

        'Declaration of lists to hold integervalues
        Dim lstTitelIDs As New List(Of Integer)
        Dim lstCreditIDs As New List(Of Integer)
        Dim lstGenreIDs As New List(Of Integer)
        Dim lstKwaliteitIDs As New List(Of Integer)
        Dim lstTaalIDs As New List(Of Integer)

        'Start stopwatch
        sw.Start()

        ' For each album the order matters: attributes are read, credits and release links
        ' removed, then images, and finally the album row. Every earlier step finds its rows
        ' through the TBL_502 record.
        For Each int_GeselecteerdeAlbumID As Integer In _List
            'For each selected albumID do:
            '1. Get titleID from album
            '2. Get CreditID from album
            '3. Get discogsID from album
            '4. DELETE image collection
            '5. DELETE album

            'Retrieve appropriate TitleID - GenreID from Album
            str_Sql = "SELECT TBL_502.TITEL_ID," &
                        " TBL_502.GENRE_ID," &
                        " TBL_502.KWALITEIT_ID," &
                        " TBL_502.TAAL_ID" &
                        " FROM TBL_502" &
                        " WHERE TBL_502.ALBUM_ID IN (" & String.Join(",", _List.ToArray) & ")"

            outputDataset = qryGetDataSet(str_Sql, _ConnectStatus, _DB_ServerType, "Not specified")
            Select Case outputDataset.intReturnvalue
                Case 0
                    'The SQL statement executed successfully
                    If outputDataset.dsResults.Tables(0).Rows.Count > 0 Then
                        'The SELECT statement has retrieved one or more records

                        'Loop thru datatable and add found values
                        For Each row As DataRow In outputDataset.dsResults.Tables(0).Rows

                            'Add values to lists
                            lstTitelIDs.Add(row("TITEL_ID"))
                            lstGenreIDs.Add(row("GENRE_ID"))
                            ' Zero or null quality and language IDs are skipped, while title and
                            ' genre IDs are added as read.
                            If Not NZ_int(row("KWALITEIT_ID"), 0) = 0 Then lstKwaliteitIDs.Add(row("KWALITEIT_ID"))
                            If Not NZ_int(row("TAAL_ID"), 0) = 0 Then lstTaalIDs.Add(row("TAAL_ID"))

                        Next row

                    End If
                    'Clean-up: dispose dataset
                    outputDataset.dsResults.Dispose()

                Case 1
                    'The connection to the database has been lost
                    blDatabaseConnectionLost = True

                Case 2
                    'The recordset is closed

            End Select

            'Retrieve appropriate ArtiestVerzamelingID from Album
            str_Sql = "SELECT TBL_502.ALBUM_ID," &
                        " TBL_031.CREDIT_VERZAMELING_ID," &
                        " TBL_032.CREDIT_ID" &
                        " FROM TBL_032" &
                        " INNER JOIN (TBL_502" &
                        " INNER JOIN TBL_031" &
                        " ON TBL_502.CREDIT_VERZAMELING_ID = TBL_031.CREDIT_VERZAMELING_ID)" &
                        " ON TBL_032.CREDIT_ID = TBL_031.CREDIT_ID" &
                        " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
            outputDataset = qryGetDataSet(str_Sql, _ConnectStatus, _DB_ServerType, "_Mod_Album.funcAlbumDelete")
            Select Case outputDataset.intReturnvalue
                Case 0
                    'The SQL statement executed successfully
                    If outputDataset.dsResults.Tables(0).Rows.Count > 0 Then
                        'The SELECT statement has retrieved one or more records

                        'Store the credit_verzameling_ID
                        int_ArtiestVerzamelingID = outputDataset.dsResults.Tables(0).Rows(0)("CREDIT_VERZAMELING_ID")

                        'DELETE the corresponding credit_verzameling
                        str_Sql = "DELETE TBL_031.*" &
                                    " FROM TBL_031" &
                                    " WHERE TBL_031.CREDIT_VERZAMELING_ID = " & int_ArtiestVerzamelingID
                        ' The TBL_031 rows are deleted first, but the CREDIT_IDs for TBL_032 were
                        ' already read into the dataset, which stays usable after this delete.
                        ' Running the join again at this point would find nothing.
                        qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

                        'DELETE the corresponding credit_verzameling_ID in album (for data integrity reasons)
                        str_Sql = "UPDATE TBL_502" &
                                    " SET CREDIT_VERZAMELING_ID = NULL" &
                                    " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
                        qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

                        'Loop thru all found records in the DataTable
                        For Each row As DataRow In outputDataset.dsResults.Tables(0).Rows

                            'DELETE all credits in credit_verzameling
                            str_Sql = "DELETE TBL_032.*" &
                                        " FROM TBL_032" &
                                        " WHERE TBL_032.CREDIT_ID = " & row("CREDIT_ID")
                            qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

                        Next row
                    End If
                    'Clean-up: dispose dataset
                    outputDataset.dsResults.Dispose()

                Case 1
                    'The connection to the database has been lost
                    blDatabaseConnectionLost = True

                Case 2
                    'The recordset is closed

            End Select

            'Retrieve appropriate DiscogsID from Album
            str_Sql = "SELECT TBL_502.ALBUM_ID," &
                        " TBL_035.DISCOGS_ID" &
                        " FROM TBL_502 INNER JOIN TBL_035 ON TBL_502.DISCOGS_ID = TBL_035.DISCOGS_ID" &
                        " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
            outputDataset = qryGetDataSet(str_Sql, _ConnectStatus, _DB_ServerType, "_Mod_Album.funcAlbumDelete")
            Select Case outputDataset.intReturnvalue
                Case 0
                    'The SQL statement executed successfully
                    If outputDataset.dsResults.Tables(0).Rows.Count > 0 Then
                        'The SELECT statement has retrieved one or more records

                        'DELETE the corresponding discogs_releases
                        'Loop thru all found records in the DataTable
                        For Each row As DataRow In outputDataset.dsResults.Tables(0).Rows

                            'DELETE the discogs release
                            str_Sql = "DELETE TBL_035.*" &
                                        " FROM TBL_035" &
                                        " WHERE TBL_035.DISCOGS_ID = " & row("DISCOGS_ID")
                            qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

                        Next row

                        'DELETE the corresponding discogs_ID in album (for data integrity reasons)
                        str_Sql = "UPDATE TBL_502" &
                                    " SET DISCOGS_ID = NULL" &
                                    " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
                        qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

                    End If
                    'Clean-up: dispose dataset
                    outputDataset.dsResults.Dispose()

                Case 1
                    'The connection to the database has been lost
                    blDatabaseConnectionLost = True

                Case 2
                    'The recordset is closed

            End Select

            'DELETE the corresponding TBL_041-records which are related to the album_image_collection in TBL_502
            str_Sql = "DELETE TBL_041.*" &
                        " FROM TBL_041" &
                        " INNER JOIN TBL_502" &
                        " ON TBL_041.IMAGE_COLLECTION_ID = TBL_502.IMAGE_COLLECTION_ID" &
                        " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
            ' Image rows are found through a join on the album row, so they must be deleted before
            ' the TBL_502 row below.
            ns_Functions.DoRunSQL(str_Sql, pub_DB_Server_Type)

            'DELETE the selected record from the TBL_502 table
            str_Sql = "DELETE TBL_502.*" &
                        " FROM TBL_502" &
                        " WHERE TBL_502.ALBUM_ID = " & int_GeselecteerdeAlbumID
            ' int_AantalDeleted is overwritten for each album, so the function returns the count
            ' from the last album's DELETE only, and 0 for an empty list.
            int_AantalDeleted = qryRunSQL(str_Sql, _DB_ServerType, "Not specified")

            ' The ID lists are never cleared, so each cleanup call receives the IDs gathered for
            ' all albums handled so far.
            subCleanUpAttributeTitle(lstTitelIDs)

            subCleanUpAttributeGenre(lstGenreIDs)

            subCleanUpAttributeKwaliteit(lstKwaliteitIDs)

            subCleanUpAttributeTaal(lstTaalIDs)

        Next int_GeselecteerdeAlbumID

        'End of procedure
        sw.Stop()

        'Screen and/or write to log
        WriteToLog("", "mod_Functions_routines.funcAlbumDelete", sw.ElapsedMilliseconds, "Albums deleted " &
                   "where ALBUM_ID in (" & String.Join(",", _List.ToArray) & ").", False)

        Return int_AantalDeleted

    End Function

#End Region

    Public Sub subMoveAlbumImage(ByRef _DestinationPicturebox As PictureBox, ByRef _SourcePicturebox As PictureBox)

        ' Image is a reference type, so both boxes now show the same Image object and the source
        ' keeps it.
        _DestinationPicturebox.Image = _SourcePicturebox.Image
        _DestinationPicturebox.SizeMode = _SourcePicturebox.SizeMode
        _DestinationPicturebox.Tag = _SourcePicturebox.Tag

    End Sub

    Public Sub subMoveAlbumLabel(ByRef _DestinationAlbumImageLabel As cstmAlbumImageLabel,
                                 ByRef _SourceAlbumImageLabel As cstmAlbumImageLabel,
                                 _ActionIsDelete As Boolean)

        _DestinationAlbumImageLabel.Font = _SourceAlbumImageLabel.Font
        _DestinationAlbumImageLabel.ForeColor = _SourceAlbumImageLabel.ForeColor
        _DestinationAlbumImageLabel.BackColor = _SourceAlbumImageLabel.BackColor
        If Not _ActionIsDelete Then
            _DestinationAlbumImageLabel.Text = _SourceAlbumImageLabel.Text
            _DestinationAlbumImageLabel.TextOld = _SourceAlbumImageLabel.TextOld
        Else
            ' On delete the text moves only if the source does not contain "Afbeelding"; otherwise
            ' the destination keeps its own text. Style and Tag are always copied.
            If Not _SourceAlbumImageLabel.Text.Contains("Afbeelding") And _ActionIsDelete Then
                _DestinationAlbumImageLabel.Text = _SourceAlbumImageLabel.Text
                _DestinationAlbumImageLabel.TextOld = _SourceAlbumImageLabel.TextOld
            Else
            End If
        End If

        _DestinationAlbumImageLabel.Tag = _SourceAlbumImageLabel.Tag

    End Sub

End Module
