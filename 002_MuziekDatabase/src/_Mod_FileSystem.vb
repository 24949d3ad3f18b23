Imports System.Runtime.InteropServices
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Handles file-system tasks for the music database: renaming folders and files, moving and copying
''' files with ' - kopie' names when a name clashes, renaming an audio file through a dialog with an
''' optional update of the track table, and reading a file's shell icons. funcRenameFolder and
''' funcRenameFile first check the new name with funcFilenameIsValid. When only the letter case
''' changes, both rename in two steps through a temporary name. funcMoveFile and funcCopyFile both
''' return a classCopyResult holding a status code and the final name and path. GetIcons is the only
''' user of the private shell32 and user32 declarations, the SHFILEINFO structure and the flag enum.
''' </summary>
Module _Mod_FileSystem

    ''' <summary>
    ''' Declared Ansi, so the ByValTStr strings in SHFILEINFO are marshalled as single-byte
    ''' characters. The structure is passed ByRef, so the call writes hIcon and the other fields
    ''' back into the caller's variable.
    ''' </summary>
    Private Declare Ansi Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, ByVal dwFileAttributes As UInt32, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As UInt32, ByVal uFlags As UInt32) As IntPtr
    ''' <summary>
    ''' Releases an icon handle that SHGetFileInfo created. GetIcons calls it only after it has
    ''' cloned the icon into a managed copy.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Escapes a value for a double-quoted SQL literal. Every " is doubled, so He said "hi" becomes
    ''' He said ""hi"". On MySQL each backslash is also doubled, because MySQL treats a backslash as
    ''' an escape inside string literals. Nothing becomes an empty string, so the literal is still
    ''' well formed.
    ''' </summary>
    Private Function funcSqlText(ByVal strValue As String, ByVal strServerType As String) As String
        If IsNothing(strValue) Then Return ""
        strValue = strValue.Replace(Chr(34), Chr(34) & Chr(34))
        If strServerType = "MySQL" Then strValue = strValue.Replace("\", "\\")
        Return strValue
    End Function

    ''' <summary>
    ''' Returns False as soon as any character from GetInvalidFileNameChars occurs. That set
    ''' includes the path separators, so only a bare name passes and a full path always fails. An
    ''' empty string passes. A Nothing argument would throw on Contains, which is why both rename
    ''' functions test IsNothing before calling this.
    ''' </summary>
    Public Function funcFilenameIsValid(ByVal _FileNameAndPath As String) As Boolean
        Dim _ReturnValue As Boolean = True
        Dim invalidPathChars As Char() = System.IO.Path.GetInvalidFileNameChars()

        For Each c As Char In invalidPathChars
            If _FileNameAndPath.Contains(c) Then
                _ReturnValue = False
            End If
        Next

        Return _ReturnValue
    End Function

    ''' <summary>
    ''' Renames a folder and returns its new full path, or "" on any failure. An invalid name also
    ''' shows error 30039, and an exception shows its message box. A Nothing name is only logged.
    ''' Each branch stops the stopwatch and logs the elapsed time.
    ''' </summary>
    Public Function funcRenameFolder(ByVal _FolderNameOld As String, ByVal _FolderNameNew As String, ByRef _Form As Form) As String
        Dim _ReturnValue As String = ""
        ' The DirectoryInfo is built from the path as it was passed in, before the padding call
        ' below, and its Name supplies both the case comparison and the log text.
        Dim _dirInfoOld As New System.IO.DirectoryInfo(_FolderNameOld)
        Dim _StopWatch As New Stopwatch

        _StopWatch.Start()

        ' vervang voorloopspaties achteraan de folder string
        _FolderNameOld = ReturnReverseUniformPad(_FolderNameOld)

        If Not IsNothing(_FolderNameNew) Then
            If funcFilenameIsValid(_FolderNameNew) Then
                Try
                    ' A rename that changes only the letter case would name the same folder on a
                    ' case-insensitive file system, so it goes through a "_temp" name first.
                    ' RenameDirectory takes a bare new name, so the first step creates
                    ' Parent\NewName_temp. The second step addresses that folder as OldPath &
                    ' "_temp", which names it because the two names differ only in case.
                    If _FolderNameNew.ToUpper = _dirInfoOld.Name.ToUpper Then
                        My.Computer.FileSystem.RenameDirectory(_FolderNameOld, _FolderNameNew & "_temp")
                        My.Computer.FileSystem.RenameDirectory((_FolderNameOld & "_temp"), _FolderNameNew)
                    Else
                        My.Computer.FileSystem.RenameDirectory(_FolderNameOld, _FolderNameNew)
                    End If

                    ' InStrRev finds the last backslash, and Left keeps the parent path including
                    ' that backslash. For example "D:\Muziek\Oud" gives 10, then "D:\Muziek\" &
                    ' "Nieuw" makes "D:\Muziek\Nieuw".
                    Dim pos As Integer = InStrRev(ReturnReverseUniformPad(_FolderNameOld), "\")
                    _ReturnValue = Left(_FolderNameOld, pos) & _FolderNameNew

                    _StopWatch.Stop()
                    WriteToLog("", "_Mod_FileSystem.funcRenameFolder", _StopWatch.ElapsedMilliseconds, "Folder renamed from '" & _dirInfoOld.Name & "' to '" & _FolderNameNew & "'.", False)
                Catch ex As Exception
                    _ReturnValue = ""
                    _StopWatch.Stop()
                    WriteToLog("", "_Mod_FileSystem.funcRenameFolder", _StopWatch.ElapsedMilliseconds, "EXCEPTION: folder = '" & _FolderNameNew & "'; exception = " & ex.Message & ".", False)

                    CustomMessagebox(_Form.Text, _Form, ex.Message, Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeError)
                End Try
            Else
                _ReturnValue = ""
                _StopWatch.Stop()
                WriteToLog("", "_Mod_FileSystem.funcRenameFolder", _StopWatch.ElapsedMilliseconds, "EXCEPTION: Invalid chars in folder name: '" & _FolderNameNew & "'.", False)
                ErrorHandling(30039, _Form.Text, _Form, "")
            End If
        Else
            _ReturnValue = ""
            _StopWatch.Stop()
            WriteToLog("", "_Mod_FileSystem.funcRenameFolder", _StopWatch.ElapsedMilliseconds, "EXCEPTION: Folder name is nothing.", False)
        End If

        Return _ReturnValue
    End Function

    ''' <summary>
    ''' Renames a file inside its own folder and returns the new full path, or "" if the name is
    ''' Nothing, invalid (error 30039) or the rename throws (message box). The original extension is
    ''' added to the new name unless blNewFileNameContainsExtension says the caller already included
    ''' one.
    ''' </summary>
    Public Function funcRenameFile(ByVal _FilePathAndNameOld As String, ByVal _FileNameNew As String, ByRef _Form As Form, ByVal blNewFileNameContainsExtension As Boolean) As String
        ' Rename een file
        Dim _ReturnValue As String = ""
        Dim strExtension As String = System.IO.Path.GetExtension(_FilePathAndNameOld)


        If Not IsNothing(_FileNameNew) Then
            If funcFilenameIsValid(_FileNameNew) Then
                Try
                    Dim _FileNameAndPath As String

                    If blNewFileNameContainsExtension Then
                        'mogelijks indien de muziekspeler de extensie wijzigd
                        _FileNameAndPath = _FileNameNew
                    Else
                        _FileNameAndPath = _FileNameNew & strExtension
                    End If

                    ' The names are compared in lower case, so a change of case only, such as
                    ' song.mp3 to Song.mp3, goes through TEMP.tmp. If a TEMP.tmp already exists in
                    ' the folder, the first rename throws and the Catch returns "".
                    If System.IO.Path.GetFileName(_FilePathAndNameOld.ToLower) = _FileNameAndPath.ToLower Then
                        ' nieuwe naam is gelijk aan oude naam, dan 2-stappen formule gebruiken '
                        My.Computer.FileSystem.RenameFile(_FilePathAndNameOld, "TEMP.tmp")
                        My.Computer.FileSystem.RenameFile(System.IO.Path.GetDirectoryName(_FilePathAndNameOld) & "\TEMP.tmp", _FileNameAndPath)
                        _ReturnValue = ReturnReverseUniformPad(System.IO.Path.GetDirectoryName(_FilePathAndNameOld)) & "\" & _FileNameAndPath
                    Else
                        ' nieuwe naam is verschillend van de oude naam, rechttoe-rechtaan renamen '
                        My.Computer.FileSystem.RenameFile(_FilePathAndNameOld, _FileNameAndPath)
                        _ReturnValue = ReturnReverseUniformPad(System.IO.Path.GetDirectoryName(_FilePathAndNameOld)) & "\" & _FileNameAndPath
                    End If
                Catch ex As Exception
                    _ReturnValue = ""
                    CustomMessagebox(_Form.Text, _Form, ex.Message, Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeError)
                End Try
            Else
                _ReturnValue = ""
                ErrorHandling(30039, _Form.Text, _Form, "")
            End If
        Else
            _ReturnValue = ""
        End If
        Return _ReturnValue
    End Function

    ''' <summary>
    ''' Result of funcMoveFile and funcCopyFile. intCopyResult is 0 on success; funcMoveFile uses 1
    ''' for failure, and funcCopyFile uses 2, 8 and 9 as set below. strFilename is the file-name
    ''' part of strFullPath.
    ''' </summary>
    Public Class classCopyResult
        Public intCopyResult As Int16
        Public strFilename As String
        Public strFullPath As String
    End Class

    ''' <summary>
    ''' Moves a file and reports where it ended up. If the move fails with either of the two
    ''' name-clash codes, it retries with " - kopie" added to the name until a free name is found or
    ''' a different error occurs. Any other failure, or a Nothing source, gives code 1 and reports
    ''' the source path.
    ''' </summary>
    Public Function funcMoveFile(ByVal _FilePathAndNameSource As String, ByVal _FilePathDestination As String) As classCopyResult
        ' Verplaats een file
        Dim _ReturnValue As New classCopyResult
        Dim _ReturnCode As Int16
        Dim _MovedFileNameAndPath As String = _FilePathAndNameSource

        If Not IsNothing(_FilePathAndNameSource) Then
            Try
                My.Computer.FileSystem.MoveFile(_FilePathAndNameSource, _FilePathDestination)
                _MovedFileNameAndPath = _FilePathDestination

                _ReturnCode = 0
            Catch ex As Exception
                Select Case ex.HResult
                    Case -2147024816, -2147024713 ' file kan niet verplaatst worden onder deze naam
                        Dim _Directory As String = System.IO.Path.GetDirectoryName(_FilePathDestination)
                        ' The base name comes from the source file, but the folder and extension
                        ' come from the destination. Each retry adds another suffix: Song.mp3 →
                        ' Song - kopie.mp3 → Song - kopie - kopie.mp3.
                        Dim _FileName As String = System.IO.Path.GetFileNameWithoutExtension(_MovedFileNameAndPath) & " - kopie"
                        Dim _Extension As String = System.IO.Path.GetExtension(_FilePathDestination)
                        Dim _NameExists As Boolean

                        Do
                            _MovedFileNameAndPath = _Directory & "\" & _FileName & _Extension
                            Try
                                My.Computer.FileSystem.MoveFile(_FilePathAndNameSource, _MovedFileNameAndPath)
                                _NameExists = True
                            Catch ex1 As Exception
                                ' The loop ends only on success or on an error other than the two
                                ' clash codes. The path is then reset to the source, so the caller
                                ' sees where the file still lies, and _NameExists stays False,
                                ' which gives code 1.
                                If ex1.HResult <> -2147024816 AndAlso ex1.HResult <> -2147024713 Then
                                    _MovedFileNameAndPath = _FilePathAndNameSource
                                    Exit Do
                                End If
                                _FileName = _FileName & " - kopie"
                                _NameExists = False
                            End Try
                        Loop Until _NameExists = True
                        If _NameExists Then _ReturnCode = 0 Else _ReturnCode = 1
                    Case Else
                        _ReturnCode = 1
                End Select
            End Try
        Else
            _ReturnCode = 1
        End If
        _ReturnValue.intCopyResult = _ReturnCode
        _ReturnValue.strFilename = System.IO.Path.GetFileName(_MovedFileNameAndPath)
        _ReturnValue.strFullPath = _MovedFileNameAndPath
        Return _ReturnValue
    End Function


    ''' <summary>
    ''' Copies a file, using the same ' - kopie' retry as funcMoveFile, but only for the single
    ''' clash code below. Status codes are 0 for success, 2 for the code marked as a missing
    ''' directory, 8 for a Nothing source, and 9 for any other failure.
    ''' </summary>
    Public Function funcCopyFile(ByVal _FilePathAndNameSource As String, ByVal _FilePathDestination As String) As classCopyResult
        ' Kopieer een file
        ' De bestemmingsdirectory moet bestaan
        Dim _ReturnValue As New classCopyResult
        Dim _ReturnCode As Int16
        Dim _CopiedFileNameAndPath As String = _FilePathAndNameSource

        If Not IsNothing(_FilePathAndNameSource) Then
            Try
                My.Computer.FileSystem.CopyFile(_FilePathAndNameSource, _FilePathDestination)
                _ReturnCode = 0
            Catch ex As Exception
                Select Case ex.HResult
                    Case -2147024893 ' directory bestaat niet
                        _ReturnCode = 2
                    Case -2147024816 ' file kan niet gekopieerd worden omdat de bestemming al bestaat
                        Dim _Directory As String = System.IO.Path.GetDirectoryName(_FilePathDestination)
                        Dim _FileName As String = System.IO.Path.GetFileNameWithoutExtension(_CopiedFileNameAndPath) & " - kopie"
                        Dim _Extension As String = System.IO.Path.GetExtension(_FilePathDestination)
                        Dim _NameExists As Boolean

                        Do
                            _CopiedFileNameAndPath = _Directory & "\" & _FileName & _Extension
                            Try
                                My.Computer.FileSystem.CopyFile(_FilePathAndNameSource, _CopiedFileNameAndPath)
                                _NameExists = True
                            Catch ex1 As Exception
                                ' Any error other than the clash code stops the retries. The path
                                ' goes back to the source and _NameExists stays False, so the
                                ' result is 9.
                                If ex1.HResult <> -2147024816 Then
                                    _CopiedFileNameAndPath = _FilePathAndNameSource
                                    Exit Do
                                End If
                                _FileName = _FileName & " - kopie"
                                _NameExists = False
                            End Try
                        Loop Until _NameExists = True
                        If _NameExists Then _ReturnCode = 0 Else _ReturnCode = 9
                    Case Else
                        _ReturnCode = 9
                End Select

            End Try
        Else
            _ReturnCode = 8
        End If
        _ReturnValue.intCopyResult = _ReturnCode
        _ReturnValue.strFilename = System.IO.Path.GetFileName(_CopiedFileNameAndPath)
        _ReturnValue.strFullPath = _CopiedFileNameAndPath
        Return _ReturnValue
    End Function

    ''' <summary>
    ''' Shows Frm_601 to edit an audio file's name without its extension, then renames the file and
    ''' keeps the original extension. Cancel returns the old path unchanged. If the rename throws,
    ''' error 30080 is shown and "" is returned. The table update runs only after a successful
    ''' rename, and only when _UpdateDatabase is True.
    ''' </summary>
    Public Function funcRenameAudioFile(ByVal _FileName As String, ByRef _CallingForm As Form, ByVal _TrackID As Integer, _UpdateDatabase As Boolean) As String
        ' Toon form om de naam van een audiofile te wijzigen
        Dim _ReturnValue As String = ""
        Dim frmTrackProperties As New Frm_601
        Dim strSQL As String

        DoCenterPopupForm(frmTrackProperties, _CallingForm)

        ' The dialog receives the name without extension and returns the edited name in the same
        ' field. The item type tells the shared form which editing mode to use.
        frmTrackProperties.strReturnItem = System.IO.Path.GetFileNameWithoutExtension(_FileName)
        frmTrackProperties.strReturnItemType = "RENAME_AUDIOFILE"

        frmTrackProperties.ShowDialog()

        ' was de Cancel knop gebruikt? Zo, niet, dan file renamen '
        If frmTrackProperties.DialogResult = DialogResult.OK Then
            Try
                My.Computer.FileSystem.RenameFile(_FileName, frmTrackProperties.strReturnItem & System.IO.Path.GetExtension(_FileName))
                ' The result is set only after RenameFile succeeds. An exception in the SQL step
                ' still returns the new path.
                _ReturnValue = System.IO.Path.GetDirectoryName(_FileName) & "\" & frmTrackProperties.strReturnItem & System.IO.Path.GetExtension(_FileName)

                If _UpdateDatabase = True Then
                    ' Only the file-name part, with its extension, is stored in HDA_BESTAND_NAAM.
                    ' It is escaped with funcSqlText because it sits inside a double-quoted
                    ' literal.
                    strSQL = "UPDATE TBL_503 SET TBL_503.HDA_BESTAND_NAAM = " & Chr(34) & funcSqlText(frmTrackProperties.strReturnItem & System.IO.Path.GetExtension(_FileName), pub_DB_Server_Type) & Chr(34) & " WHERE TBL_503.TRACK_ID = " & _TrackID
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                End If
            Catch ex As Exception
                ErrorHandling(30080, _CallingForm.Text, _CallingForm, "")
            End Try
        Else
            _ReturnValue = _FileName
        End If
        Return _ReturnValue
    End Function

    ''' <summary>
    ''' Sequential layout keeps the fields in declaration order, so the structure matches the
    ''' SHFILEINFO layout that shell32 writes into.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure SHFILEINFO
        Public hIcon As IntPtr ' : the handle to the icon that represents the file
        Public iIcon As Integer ' : the index of the icon image within the system image list
        Public dwAttributes As Integer ' : SFGAO_ flags

        ''' <summary>
        ''' Fixed-size inline character buffers. GetIcons pre-fills these fields with strings of the
        ''' same lengths.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)> _
        Public szTypeName As String
    End Structure

    ''' <summary>
    ''' Bit flags that are OR-ed together into the uFlags argument. SHGFI_LARGEICON is zero, so it
    ''' adds no bits: a large icon is what the call returns when SHGFI_SMALLICON is absent.
    ''' </summary>
    Public Enum SHGetFileInfo_UFLAGS As System.UInt32
        SHGFI_ADDOVERLAYS = &H20
        '<summary>apply the appropriate overlays</summary> 
        SHGFI_ATTR_SPECIFIED = &H20000
        '<summary>Return the item attributes.</summary> 
        SHGFI_ATTRIBUTES = &H800
        '<summary>get file attributes</summary> 
        SHGFI_DISPLAYNAME = &H200
        '<summary>get display name</summary> 
        SHGFI_EXETYPE = &H2000
        '<summary>return exe type</summary>
        SHGFI_ICON = &H100
        '<summary>get icon</summary>
        SHGFI_ICONLOCATION = &H1000
        '<summary>get icon location</summary>
        SHGFI_LARGEICON = &H0
        '<summary>get large icon</summary> 
        SHGFI_LINKOVERLAY = &H8000
        '<summary>put a link overlay on icon</summary> 
        SHGFI_OPENICON = &H2
        '<summary>get open icon</summary> 
        SHGFI_OVERLAYINDEX = &H40
        '<summary>Get overlay index in the</summary> 
        SHGFI_PIDL = &H8
        '<summary>pszPath is a pidl</summary> 
        SHGFI_SELECTED = &H10000
        '<summary>show icon in selected state</summary> 
        SHGFI_SHELLICONSIZE = &H4
        '<summary>get shell size icon</summary> 
        SHGFI_SMALLICON = &H1
        '<summary>get small icon</summary> 
        SHGFI_SYSICONINDEX = &H4000
        '<summary>get system icon index</summary> 
        SHGFI_TYPENAME = &H400
        '<summary>get type name</summary> 
        SHGFI_USEFILEATTRIBUTES = &H10
        '<summary>use passed dwFileAttribute</summary> 
    End Enum


    ''' <summary>
    ''' Returns a three-element array holding the file's small icon, large icon and large "open"
    ''' icon, in that order. Any exception is swallowed, and the slot that failed and all later
    ''' slots stay Nothing.
    ''' </summary>
    Public Function GetIcons(ByVal filename As String) As Icon()
        Dim hImgSmall, hImgLarge, hImgLargeOpenIcon As IntPtr 'the handle to the system image list

        Dim fi As SHFILEINFO 'contains information about the file
        fi = New SHFILEINFO()
        ' The display-name and type-name strings are pre-filled to the sizes given in their
        ' MarshalAs attributes before the structure is marshalled.
        fi.szDisplayName = New String(vbNullChar, 260)
        fi.szTypeName = New String(vbNullChar, 80)

        Dim fileBaseIcons(2) As Icon

        Try
            hImgSmall = SHGetFileInfo(filename, 0, fi, System.Runtime.InteropServices.Marshal.SizeOf(fi), SHGetFileInfo_UFLAGS.SHGFI_ICON Or SHGetFileInfo_UFLAGS.SHGFI_SMALLICON)
            ' Icon.FromHandle does not take ownership of the handle, so the icon is cloned into an
            ' independent managed copy. Only then does DestroyIcon free the shell's handle.
            ' Reversing these two steps would clone an icon whose handle has already been freed.
            fileBaseIcons(0) = CType(Icon.FromHandle(fi.hIcon).Clone(), Icon)
            DestroyIcon(fi.hIcon)

            ' The same fi is reused for each call. Each call overwrites hIcon, which is why every
            ' handle is destroyed before the next request.
            hImgLarge = SHGetFileInfo(filename, 0, fi, System.Runtime.InteropServices.Marshal.SizeOf(fi), SHGetFileInfo_UFLAGS.SHGFI_ICON Or SHGetFileInfo_UFLAGS.SHGFI_LARGEICON)
            fileBaseIcons(1) = CType(Icon.FromHandle(fi.hIcon).Clone(), Icon)
            DestroyIcon(fi.hIcon)

            hImgLargeOpenIcon = SHGetFileInfo(filename, 0, fi, System.Runtime.InteropServices.Marshal.SizeOf(fi), SHGetFileInfo_UFLAGS.SHGFI_ICON Or SHGetFileInfo_UFLAGS.SHGFI_LARGEICON Or SHGetFileInfo_UFLAGS.SHGFI_OPENICON)
            fileBaseIcons(2) = CType(Icon.FromHandle(fi.hIcon).Clone(), Icon)
            DestroyIcon(fi.hIcon)

        Catch ex As Exception
        End Try

        Return fileBaseIcons
    End Function

End Module
