Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' Path and file helpers of the shared helper layer. A folder path ends with exactly one
    ''' separator after ReturnUniformPad, so a file name can be appended directly.
    ''' </summary>
    Partial Public Module ns_Functions

        ''' <summary>
        ''' Returns the folder path with one trailing separator: the program's "\", or "/" for a
        ''' path written with "/" only (a path of the file system on Linux). Nothing or "" stays "".
        ''' </summary>
        Public Function ReturnUniformPad(ByVal strPath As String) As String
            If String.IsNullOrEmpty(strPath) Then Return ""
            Dim strResult As String = strPath.TrimEnd("\"c, "/"c)
            ' A root such as "\" or "/" keeps its separator.
            If strResult.Length = 0 Then Return strPath.Substring(0, 1)
            If strPath.Contains("/") AndAlso Not strPath.Contains("\") Then Return strResult & "/"
            Return strResult & "\"
        End Function

        ''' <summary>
        ''' Returns the folder path without a trailing "\" (the form a tree node name holds).
        ''' </summary>
        Public Function ReturnReverseUniformPad(ByVal strPath As String) As String
            If String.IsNullOrEmpty(strPath) Then Return ""
            Dim strResult As String = strPath.TrimEnd("\"c, "/"c)
            If strResult.Length = 0 Then Return strPath.Substring(0, 1)
            ' A drive root keeps its separator ("C:\").
            If strResult.Length = 2 AndAlso strResult.EndsWith(":") Then Return strResult & "\"
            Return strResult
        End Function

        ''' <summary>
        ''' True when the file exists. The path may come straight from a DataRow (DBNull gives
        ''' False).
        ''' </summary>
        Public Function CheckFileExistence(ByVal _Path As Object) As Boolean
            Dim strPath As String = NZ_str(_Path, "")
            If strPath.Length = 0 Then Return False
            Try
                Return System.IO.File.Exists(strPath)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' True when the folder exists. The path may come straight from a DataRow (DBNull gives
        ''' False).
        ''' </summary>
        Public Function CheckFolderExistence(ByVal _Path As Object) As Boolean
            Dim strPath As String = NZ_str(_Path, "")
            If strPath.Length = 0 Then Return False
            Try
                Return System.IO.Directory.Exists(strPath)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' True when the file or folder lies in one of the source folders (TBL_009.BRONMAP_PATH).
        ''' The comparison ignores case and the trailing separator.
        ''' </summary>
        Public Function DoCheckFolderIsPartOfBronMap(ByVal strPath As String) As Boolean
            If String.IsNullOrEmpty(strPath) Then Return False
            Dim dtBronmappen As DataTable = funcParameterSelect("SELECT TBL_009.BRONMAP_PATH FROM TBL_009", "ns_Functions.DoCheckFolderIsPartOfBronMap")
            If dtBronmappen Is Nothing Then Return False
            Dim strCheck As String = funcLocalComparablePath(ReturnUniformPad(strPath))
            For Each drRow As DataRow In dtBronmappen.Rows
                Dim strBronmap As String = NZ_str(drRow("BRONMAP_PATH"), "")
                If strBronmap.Length > 0 Then
                    If strCheck.StartsWith(funcLocalComparablePath(ReturnUniformPad(strBronmap)), StringComparison.OrdinalIgnoreCase) Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when the folder lies in the program folder of the given kind. Kind
        ''' "AUDIO_FRAGMENT" is the folder of the audio fragments (strGlobalFoldersAudioSnippets);
        ''' the callers cut that folder off the file path afterwards.
        ''' </summary>
        Public Function DoCheckIfFolderIsAppFolder(ByVal strFolder As String, ByVal strKind As String) As Boolean
            Dim strAppFolder As String = ""
            Select Case strKind
                Case "AUDIO_FRAGMENT"
                    strAppFolder = strGlobalFoldersAudioSnippets
            End Select
            If String.IsNullOrEmpty(strAppFolder) OrElse String.IsNullOrEmpty(strFolder) Then Return False
            Return funcLocalComparablePath(ReturnUniformPad(strFolder)).StartsWith(funcLocalComparablePath(ReturnUniformPad(strAppFolder)), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' Returns the path in the label's Tag (or its Text when the Tag is empty), shortened with
        ''' "..." in the middle so that it fits the width of the label.
        ''' </summary>
        Public Function funcAbbreviateFolderLabel(ByVal lblLabel As Label) As String
            If lblLabel Is Nothing Then Return ""
            Dim strPath As String = NZ_str(lblLabel.Tag, "")
            If strPath.Length = 0 Then strPath = lblLabel.Text
            If String.IsNullOrEmpty(strPath) Then Return ""
            Dim intWidth As Integer = lblLabel.Width - lblLabel.Padding.Horizontal
            If intWidth <= 0 OrElse TextRenderer.MeasureText(strPath, lblLabel.Font).Width <= intWidth Then Return strPath

            ' Keep the start (drive or first folder) and as many of the last parts as fit.
            Dim strSep As String = If(strPath.Contains("\"), "\", "/")
            Dim strParts() As String = strPath.TrimEnd("\"c, "/"c).Split(CChar(strSep))
            Dim strHead As String = strParts(0) & strSep & "..."
            Dim strTail As String = ""
            For intIndex As Integer = strParts.Length - 1 To 1 Step -1
                Dim strTry As String = strSep & strParts(intIndex) & strTail
                If TextRenderer.MeasureText(strHead & strTry, lblLabel.Font).Width > intWidth Then
                    If strTail.Length = 0 Then strTail = strTry
                    Exit For
                End If
                strTail = strTry
            Next
            Return strHead & strTail
        End Function

        ''' <summary>
        ''' A path in one separator style, for comparisons.
        ''' </summary>
        Private Function funcLocalComparablePath(ByVal strPath As String) As String
            Return strPath.Replace("/"c, "\"c)
        End Function

    End Module

End Namespace
