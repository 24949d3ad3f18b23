' Turns audio file names into track records. funcFNIGetSections splits one name into sections at
' the configured separator and keeps the full path as element 0. funcFNIGetInfoFromSections takes
' a list of those section lists and maps positions to disc, track, artist and title. It also moves
' delimited parts into fixed fields and matches the remaining sections against genre and quality
' names loaded from the database, scoring with LevenshteinDistance and funcGetStringMismatchFactor
' over names reduced by funcParseToCommonChars. The module reads shared globals for the separator,
' the delimited special sections, the artist/title order and the text conversions, so these must
' be set before either function is called.
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Module _FileNameImport
    ''' <summary>
    ''' Encoding.ASCII counts one byte per character, while UTF8 uses two to four bytes for anything
    ''' above code 127. The counts differ exactly when the string holds such a character: "café"
    ''' gives 4 against 5 and returns True, while "cafe" gives 4 and 4 and returns False.
    ''' </summary>
    Public Function HasUnicode(strInput As String) As Boolean
        Dim intsinglebyte = System.Text.Encoding.ASCII.GetByteCount(strInput)
        Dim intmultibyte = System.Text.Encoding.UTF8.GetByteCount(strInput)
        Return If(intsinglebyte <> intmultibyte, True, False)
    End Function

    ''' <summary>
    ''' Returns the path followed by the trimmed sections of the name. Element 0 is always the path
    ''' passed in, so a name without a separator yields a single-item list, and
    ''' funcFNIGetInfoFromSections skips single-item lists.
    ''' </summary>
    Public Function funcFNIGetSections(_InputFileName As String, _Input As String) As List(Of String)
        Dim shtNumberOfSections As Int16
        Dim lstOutput As New List(Of String)
        ' InStr and Mid are 1-based, so the search starts at position 1 rather than 0.
        Dim startpos As Integer = 1
        Dim foundpos As Integer = 1
        ' Putting the path at index 0 lets funcFNIGetInfoFromSections read the file from
        ' lstSecties(0) and treat indexes from 1 upward as name sections.
        lstOutput.Add(_InputFileName)

        ' When the text holds non-ASCII characters, it is rebuilt from only the characters that
        ' funcFilenameIsValid accepts before it is split.
        If HasUnicode(_Input) Then
            Dim OutPutfilename As String = ""
            Dim AlterFileName As String = _Input
            For Each c In AlterFileName
                If funcFilenameIsValid(Chr(Asc(c))) Then
                    OutPutfilename += c
                End If
            Next
            _Input = OutPutfilename
        End If

        ' With no separator configured, nothing is split and the list holds only the path.
        If strGlobalBNI_SectionDiscriminator.Length > 0 Then
            shtNumberOfSections = DoCountCharOccurences(_Input, strGlobalBNI_SectionDiscriminator)
            ' A count below one means no separator was found, so no sections are added.
            If shtNumberOfSections < 1 Then
            Else
                ' The loop runs one more time than the separator count, because n separators give
                ' n+1 pieces. If the separator is "-" and the count is 2, "01-Artist-Title" gives
                ' "01", then "Artist", and on the third pass InStr returns 0, so Mid takes the
                ' rest, "Title".
                For index = 0 To shtNumberOfSections
                    foundpos = InStr(startpos, _Input, strGlobalBNI_SectionDiscriminator, CompareMethod.Binary)
                    Dim strFoundSection As String
                    If foundpos = 0 Then
                        strFoundSection = Mid(_Input, startpos).Trim
                    Else
                        strFoundSection = Mid(_Input, startpos, foundpos - startpos).Trim
                    End If
                    ' Normalizing to FormC composes a base letter and a separate accent mark into
                    ' one character, so later comparisons see a single form.
                    If HasUnicode(strFoundSection) = True Then
                        strFoundSection = strFoundSection.Normalize(System.Text.NormalizationForm.FormC)
                    End If
                    lstOutput.Add(strFoundSection)
                    ' The next search starts just past the separator. After the last piece,
                    ' foundpos is 0, but the loop has ended by then, so the value is not used.
                    startpos = foundpos + strGlobalBNI_SectionDiscriminator.Length
                Next
            End If
        End If
        Return lstOutput
    End Function

    ''' <summary>
    ''' Reads every row of the genre table. The list comes back empty when the query returns a
    ''' nonzero code or no rows, and callers handle that empty case.
    ''' </summary>
    Public Function funcFNIGetListOfGenres() As List(Of ClassFNIGenre)
        Dim strQuery As String
        Dim qryResults As New qryOutputDataSet
        Dim lstOutput As New List(Of ClassFNIGenre)

        strQuery = "SELECT TBL_104.GENRE_ID, TBL_104.GENRE FROM TBL_104;"
        qryResults = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "_FileNameImport.funcFNIGetListOfGenres")
        If qryResults.intReturnvalue = 0 Then
            If qryResults.dsResults.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In qryResults.dsResults.Tables(0).Rows
                    Dim clsGenreToAdd As New ClassFNIGenre
                    clsGenreToAdd.intGenreID = row.Item("GENRE_ID")
                    clsGenreToAdd.strGenre = row.Item("GENRE")
                    ' The stored match form is reduced to letters and digits and lowercased, so it
                    ' can be compared with a section that went through the same steps in
                    ' funcFNIGetInfoFromSections.
                    clsGenreToAdd.strGenreModified = funcParseToCommonChars(row.Item("GENRE")).ToLower
                    lstOutput.Add(clsGenreToAdd)
                Next
            End If
        Else
        End If
        Return lstOutput
    End Function

    ''' <summary>
    ''' Works like funcFNIGetListOfGenres, but for the quality table, and fills the quality ID, name
    ''' and lowercased match form.
    ''' </summary>
    Public Function funcFNIGetListOfKwaliteiten() As List(Of ClassFNIKwaliteit)
        Dim strQuery As String
        Dim qryResults As New qryOutputDataSet
        Dim lstOutput As New List(Of ClassFNIKwaliteit)

        strQuery = "SELECT TBL_106.KWALITEIT_ID, TBL_106.KWALITEIT FROM TBL_106;"
        qryResults = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "_FileNameImport.funcFNIGetListOfKwaliteiten")
        If qryResults.intReturnvalue = 0 Then
            If qryResults.dsResults.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In qryResults.dsResults.Tables(0).Rows
                    Dim clsGenreToAdd As New ClassFNIKwaliteit
                    clsGenreToAdd.intKwaliteitID = row.Item("KWALITEIT_ID")
                    clsGenreToAdd.strKwaliteit = row.Item("KWALITEIT")
                    clsGenreToAdd.strKwaliteitModified = funcParseToCommonChars(row.Item("KWALITEIT")).ToLower
                    lstOutput.Add(clsGenreToAdd)
                Next
            End If
        Else
        End If
        Return lstOutput
    End Function

    ''' <summary>
    ''' Each inner list comes from funcFNIGetSections: a path followed by name sections. First the
    ''' whole batch is checked to decide how positions map to fields. Then each file with at least
    ''' one section becomes a ClassFileNameImport, filled from the sections, the database lists and
    ''' the file on disk. The output is sorted by disc and track.
    ''' </summary>
    Public Function funcFNIGetInfoFromSections(_lstInput As List(Of List(Of String)), _IsHDA As Boolean) As List(Of ClassFileNameImport)
        Dim lstOutput As New List(Of ClassFileNameImport)
        Dim lstGenre As New List(Of ClassFNIGenre)
        Dim lstKwaliteit As New List(Of ClassFNIKwaliteit)
        ' These are declared outside the per-file loop, so the track number counts up across files
        ' and is the fallback when names carry no track numbers. The disc number also carries over
        ' from one file to the next.
        Dim shtTracknummer As Int16 = 0
        Dim shtDischunmmer As Int16 = 0
        lstGenre = funcFNIGetListOfGenres()
        lstKwaliteit = funcFNIGetListOfKwaliteiten()
        ' Section 1 is treated as a track number only if it passes the numeric check in every file
        ' of the batch. A single non-numeric name switches the whole batch to the layout without
        ' numbers.
        Dim blIsKeepVolgorde As Boolean = True
        For Each lstSecties As List(Of String) In _lstInput
            If lstSecties.Count > 1 Then
                If CheckOpNumeriekeInput(lstSecties(1), False) = False Then
                    blIsKeepVolgorde = False
                End If
            End If
        Next
        ' The same all-or-nothing rule applies to section 2. When both flags hold, section 1 is
        ' the disc and section 2 is the track. Lists with fewer than three items do not take part
        ' in this check.
        Dim blIsKeepDiscVolgorde As Boolean = True
        For Each lstSecties As List(Of String) In _lstInput
            If lstSecties.Count > 2 Then
                If CheckOpNumeriekeInput(lstSecties(2), False) = False Then
                    blIsKeepDiscVolgorde = False
                End If
            End If
        Next
        For Each lstSecties As List(Of String) In _lstInput
            If lstSecties.Count > 1 Then
                Dim shtLowestKwaliteitmismatchfactor As Int16 = 99
                Dim shtLowestmismatchfactor As Int16 = 99
                Dim clsSingleFile As New ClassFileNameImport
                Dim strArtiest As String = ""
                Dim strTitel As String = ""
                Dim strGenre As String = ""
                Dim strKwaliteit As String = ""
                Dim strTrackInfo As String = ""
                Dim strUitvoering As String = ""
                Dim strTaal As String = ""
                Dim strTrefwoord As String = ""
                Dim strJaar As String = ""
                Dim strTracktijd As String = ""
                Dim blUsesGenreInfo As Boolean = False
                Dim blUsesKwaliteitInfo As Boolean = False
                Dim blIsContainingUnicode = False
                Dim clsUsedSectionsCollection As New List(Of ClassUsedSections)
                ' The counter advances for each file that is processed, so it numbers files in
                ' input order unless a section overwrites it below.
                shtTracknummer += 1
                If HasUnicode(Path.GetFileName(lstSecties(0))) = True Then
                    blIsContainingUnicode = True
                Else
                    blIsContainingUnicode = False
                End If
                ' Path and name are stored separately and joined again for FileInfo and
                ' GetLastWriteTime further down.
                Dim strTempPath As String = ReturnUniformPad(IO.Path.GetDirectoryName(lstSecties(0)))
                Dim strTempFile As String = Path.GetFileName(lstSecties(0))
                Dim clsFNISpecSec As ClassFileNameImportSpecialSections
                ' The duration is filled only when funcBassNetCheckAudioFile accepts the file;
                ' otherwise it stays empty.
                If funcBassNetCheckAudioFile(lstSecties(0)) Then
                    strTracktijd = funcGetTrackDuration(lstSecties(0))
                End If
                For sectienummer = 1 To lstSecties.Count - 1
                    Dim strTempSectieVal As String = ""
                    strTempSectieVal = lstSecties.Item(sectienummer)
                    For Each clsFNISpecSec In lstGlobalBNISpecialSections
                        ' Each configured special section needs both its start and end character
                        ' in the section. The text between the first start and the first end goes
                        ' to the target field. For example, with start "(" and end ")", "Song
                        ' (Live)" has them at positions 6 and 11, so Mid(s, 7, 4) gives "Live".
                        If InStr(lstSecties.Item(sectienummer), CType(clsFNISpecSec.chrStart, String), CompareMethod.Binary) > 0 And InStr(lstSecties.Item(sectienummer), CType(clsFNISpecSec.chrEnd, String), CompareMethod.Binary) > 0 Then
                            Dim shtPosStart As Int16 = InStr(lstSecties.Item(sectienummer), CType(clsFNISpecSec.chrStart, String), CompareMethod.Binary)
                            Dim shtPosEnd As Int16 = InStr(lstSecties.Item(sectienummer), CType(clsFNISpecSec.chrEnd, String), CompareMethod.Binary)
                            Select Case clsFNISpecSec.strTargetField
                                Case "Uitvoering"
                                    strUitvoering = Mid(lstSecties.Item(sectienummer), shtPosStart + 1, (shtPosEnd - shtPosStart) - 1)
                                    ' Replace removes every occurrence of the extracted text from
                                    ' the working value, not only the one inside the delimiters.
                                    ' The delimiters themselves are stripped below, so "Song
                                    ' (Live)" ends up as "Song".
                                    strTempSectieVal = Replace(strTempSectieVal, strUitvoering, "", 1, -1, CompareMethod.Binary)
                                Case "Taal"
                                    strTaal = Mid(lstSecties.Item(sectienummer), shtPosStart + 1, (shtPosEnd - shtPosStart) - 1)
                                    strTempSectieVal = Replace(strTempSectieVal, strTaal, "", 1, -1, CompareMethod.Binary)
                                Case "Trefwoord"
                                    strTrefwoord = Mid(lstSecties.Item(sectienummer), shtPosStart + 1, (shtPosEnd - shtPosStart) - 1)
                                    strTempSectieVal = Replace(strTempSectieVal, strTrefwoord, "", 1, -1, CompareMethod.Binary)
                                Case "Kwaliteit"
                                    strKwaliteit = Mid(lstSecties.Item(sectienummer), shtPosStart + 1, (shtPosEnd - shtPosStart) - 1)
                                    strTempSectieVal = Replace(strTempSectieVal, strKwaliteit, "", 1, -1, CompareMethod.Binary)
                                    ' Setting this flag stops fuzzy quality matching for the rest
                                    ' of this file, because the name states the quality
                                    ' explicitly. The genre flag below works the same way.
                                    blUsesKwaliteitInfo = True
                                Case "Genre"
                                    strGenre = Mid(lstSecties.Item(sectienummer), shtPosStart + 1, (shtPosEnd - shtPosStart) - 1)
                                    strTempSectieVal = Replace(strTempSectieVal, strGenre, "", 1, -1, CompareMethod.Binary)
                                    blUsesGenreInfo = True
                            End Select
                            If IsNothing(strTempSectieVal) = False Then
                                'Bewerking afmaken. Laatste chr van start en eind omhakken. Spaties verwijderen etc...
                                strTempSectieVal = Replace(strTempSectieVal, CType(clsFNISpecSec.chrStart, String), "", 1, -1, CompareMethod.Binary)
                                strTempSectieVal = Replace(strTempSectieVal, CType(clsFNISpecSec.chrEnd, String), "", 1, -1, CompareMethod.Binary)
                                strTempSectieVal = strTempSectieVal.Trim
                            End If
                        End If
                    Next
                    ' A section that was made up entirely of special parts is empty at this point
                    ' and is skipped.
                    If IsNothing(strTempSectieVal) = False And strTempSectieVal.Length > 0 Then
                        ' With track numbers, the layout is track, then artist and title, or disc,
                        ' track, artist and title when disc numbers are also present. Without
                        ' numbers, artist and title take sections 1 and 2.
                        ' intGlobalBNI_ImportSequence = 1 puts the artist first; any other value
                        ' puts the title first.
                        If blIsKeepVolgorde Then
                            'Volgorde behouden. Eerste nummer is discnummer. Tweede is Tracknummer. Derde is Artiest. Vierde is titel
                            If blIsKeepDiscVolgorde = False Then
                                shtDischunmmer = 1
                                Select Case sectienummer
                                    Case 1
                                        ' The string is converted implicitly to Int16. This relies
                                        ' on the earlier check having found this section numeric
                                        ' in every file.
                                        shtTracknummer = strTempSectieVal
                                    Case 2
                                        If intGlobalBNI_ImportSequence = 1 Then
                                            strArtiest = strTempSectieVal
                                        Else
                                            strTitel = strTempSectieVal
                                        End If
                                    Case 3
                                        If intGlobalBNI_ImportSequence = 1 Then
                                            strTitel = strTempSectieVal
                                        Else
                                            strArtiest = strTempSectieVal
                                        End If
                                End Select
                            ElseIf blIsKeepDiscVolgorde Then
                                Select Case sectienummer
                                    Case 1
                                        shtDischunmmer = strTempSectieVal
                                    Case 2
                                        shtTracknummer = strTempSectieVal
                                    Case 3
                                        If intGlobalBNI_ImportSequence = 1 Then
                                            strArtiest = strTempSectieVal
                                        Else
                                            strTitel = strTempSectieVal
                                        End If
                                    Case 4
                                        If intGlobalBNI_ImportSequence = 1 Then
                                            strTitel = strTempSectieVal
                                        Else
                                            strArtiest = strTempSectieVal
                                        End If
                                End Select
                            End If
                        ElseIf blIsKeepVolgorde = False Then
                            ' Without numbered sections the disc is fixed at 1, and the track
                            ' keeps the running count from the start of this file.
                            shtDischunmmer = 1
                            Select Case sectienummer
                                Case 1
                                    If intGlobalBNI_ImportSequence = 1 Then
                                        strArtiest = strTempSectieVal
                                    Else
                                        strTitel = strTempSectieVal
                                    End If
                                Case 2
                                    If intGlobalBNI_ImportSequence = 1 Then
                                        strTitel = strTempSectieVal
                                    Else
                                        strArtiest = strTempSectieVal
                                    End If
                            End Select
                        End If
                        ' And binds tighter than Or, so this reads as three separate cases. Extra
                        ' sections start after section 3 with track numbers only, after section 2
                        ' with no numbers, and after section 4 with both disc and track numbers.
                        If sectienummer > 3 And blIsKeepVolgorde And blIsKeepDiscVolgorde = False Or sectienummer > 2 And blIsKeepVolgorde = False And blIsKeepDiscVolgorde = False Or sectienummer > 4 And blIsKeepVolgorde And blIsKeepDiscVolgorde Then
                            'Bepalen genre en kwaliteit
                            Dim blGainAdditionalInfo As Boolean = True
                            'Gebruik maken van Levenshtein Words
                            If CheckOpNumeriekeInput(strTempSectieVal, False) Then
                                ' A numeric extra section of two or four digits is taken as a year
                                ' and not matched as genre or quality. Two digits below the
                                ' current two-digit year get "20" in front, so "05" becomes "2005"
                                ' once that year is above 5; "98" becomes "1998". Other numeric
                                ' lengths fall through to matching.
                                Select Case strTempSectieVal.Length
                                    Case 2
                                        If CType(strTempSectieVal, Int32) < System.Convert.ToInt32(Now.ToString("yy")) Then
                                            strJaar = "20" & strTempSectieVal
                                        Else
                                            strJaar = "19" & strTempSectieVal
                                        End If
                                        blGainAdditionalInfo = False
                                    Case 4
                                        strJaar = strTempSectieVal
                                        blGainAdditionalInfo = False
                                End Select
                            End If
                            If blGainAdditionalInfo Then
                                Dim shtKwaliteitmismatchFactor As Int16 = 99
                                Dim shtGenremismatchFactor As Int16 = 99
                                Dim clsGenreAndMatchFactor As New ClassFNIGenre
                                Dim clsKwaliteitAndMatchFactor As New ClassFNIKwaliteit
                                ' The section goes through the same reduction as the stored names,
                                ' so "Hip-Hop!" is compared as "hip hop".
                                Dim srchPartOne As String = funcParseToCommonChars(strTempSectieVal).ToLower
                                Dim clsUsedSections As New ClassUsedSections
                                ' Every matched section is recorded, so sections that end up as
                                ' neither genre nor quality can be gathered into the track info
                                ' afterwards.
                                clsUsedSections.intSectionID = clsUsedSectionsCollection.Count
                                Dim strTempHuidigeSection As String = strTempSectieVal
                                clsUsedSections.strSectionValue = strTempHuidigeSection
                                clsUsedSections.blUsedAsGenre = False
                                clsUsedSections.blUsedAsKwaliteit = False
                                If blUsesGenreInfo = False Then
                                    Dim shtNumberOccur As Int16 = 0
                                    Dim shtNumberOccurInCandidateList As Int16 = 0
                                    Dim shtUseMismatch As Int16 = 0
                                    If lstGenre.Count = 0 Then
                                        clsGenreAndMatchFactor.intGenreID = funcCreateGenre("Onbekend")
                                        clsGenreAndMatchFactor.strGenre = "Onbekend"
                                    Else
                                        Dim lstGenrecandidates As New List(Of ClassFNIGenre)
                                        ' When some stored names contain the search text, only
                                        ' those are scored, by plain edit distance. For example,
                                        ' "rock" against "rock" and "hard rock" scores 0 and 5, so
                                        ' "rock" wins.
                                        lstGenrecandidates = lstGenre.FindAll(Function(x) x.strGenreModified.Contains(srchPartOne))
                                        If lstGenrecandidates.Count > 0 Then
                                            For Each fndGenre As ClassFNIGenre In lstGenrecandidates
                                                If fndGenre.strGenreModified.Length > 0 Then
                                                    shtNumberOccur = LevenshteinDistance(srchPartOne, fndGenre.strGenreModified)
                                                    shtNumberOccurInCandidateList = 1
                                                    shtUseMismatch = shtNumberOccur * shtNumberOccurInCandidateList * 1
                                                    If shtUseMismatch < shtGenremismatchFactor Then
                                                        shtGenremismatchFactor = shtUseMismatch
                                                        clsGenreAndMatchFactor = fndGenre
                                                    End If
                                                End If
                                            Next
                                        Else
                                            For Each fndGenre As ClassFNIGenre In lstGenre
                                                If fndGenre.strGenreModified.Length > 0 Then
                                                    shtNumberOccur = LevenshteinDistance(srchPartOne, fndGenre.strGenreModified)
                                                    ' When no name contains the text, every genre is
                                                    ' scored as distance times character mismatch times
                                                    ' 2. This makes loose matches score much higher than
                                                    ' the contains-based ones.
                                                    shtNumberOccurInCandidateList = funcGetStringMismatchFactor(srchPartOne, fndGenre.strGenreModified)
                                                    shtUseMismatch = shtNumberOccur * shtNumberOccurInCandidateList * 2
                                                    If shtUseMismatch < shtGenremismatchFactor Then
                                                        shtGenremismatchFactor = shtUseMismatch
                                                        clsGenreAndMatchFactor = fndGenre
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                                If blUsesKwaliteitInfo = False Then
                                    Dim shtNumberOccur As Int16 = 0
                                    Dim shtNumberOccurInCandidateList As Int16 = 0
                                    Dim shtUseMismatch As Int16 = 0
                                    Dim lstKwaliteitcandidates As New List(Of ClassFNIKwaliteit)
                                    ' Quality matching follows the same two-tier scoring as genre,
                                    ' against the quality list.
                                    lstKwaliteitcandidates = lstKwaliteit.FindAll(Function(x) x.strKwaliteitModified.Contains(srchPartOne))
                                    If lstKwaliteitcandidates.Count > 0 Then
                                        For Each fndKwaliteit As ClassFNIKwaliteit In lstKwaliteitcandidates
                                            If fndKwaliteit.strKwaliteit.Length > 0 Then
                                                shtNumberOccur = LevenshteinDistance(srchPartOne, fndKwaliteit.strKwaliteitModified)
                                                shtNumberOccurInCandidateList = 1
                                                shtUseMismatch = shtNumberOccur * shtNumberOccurInCandidateList * 1
                                                If shtUseMismatch < shtKwaliteitmismatchFactor Then
                                                    shtKwaliteitmismatchFactor = shtUseMismatch
                                                    clsKwaliteitAndMatchFactor = fndKwaliteit
                                                End If
                                            End If
                                        Next
                                    Else
                                        For Each fndKwaliteit As ClassFNIKwaliteit In lstKwaliteit
                                            If fndKwaliteit.strKwaliteit.Length > 0 Then
                                                shtNumberOccur = LevenshteinDistance(srchPartOne, fndKwaliteit.strKwaliteitModified)
                                                shtNumberOccurInCandidateList = funcGetStringMismatchFactor(srchPartOne, fndKwaliteit.strKwaliteitModified)
                                                shtUseMismatch = shtNumberOccur * shtNumberOccurInCandidateList * 2
                                                If shtUseMismatch < shtKwaliteitmismatchFactor Then
                                                    shtKwaliteitmismatchFactor = shtUseMismatch
                                                    clsKwaliteitAndMatchFactor = fndKwaliteit
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' The section is added before the marking loops below, so those
                                ' loops can flag it.
                                clsUsedSectionsCollection.Add(clsUsedSections)
                                ' A score must be below 10 to count, and genre and quality
                                ' compete. For example, genre 2 against quality 7 sets the genre,
                                ' provided 2 is also below the best genre score seen so far for
                                ' this file. Equal scores set neither.
                                If shtGenremismatchFactor < 10 Or shtKwaliteitmismatchFactor < 10 Then
                                    If shtGenremismatchFactor < shtKwaliteitmismatchFactor And shtGenremismatchFactor < shtLowestmismatchfactor Then
                                        strGenre = clsGenreAndMatchFactor.strGenre
                                        shtLowestmismatchfactor = shtGenremismatchFactor
                                        ' Only sections whose value equals the winning one stay
                                        ' marked, so a later, better match takes the genre flag
                                        ' away from an earlier section.
                                        For Each UsedSec As ClassUsedSections In clsUsedSectionsCollection
                                            If UsedSec.strSectionValue <> strTempHuidigeSection Then
                                                UsedSec.blUsedAsGenre = False
                                            Else
                                                UsedSec.blUsedAsGenre = True
                                            End If
                                        Next
                                    ElseIf shtGenremismatchFactor > shtKwaliteitmismatchFactor And shtKwaliteitmismatchFactor < shtLowestKwaliteitmismatchfactor Then
                                        strKwaliteit = clsKwaliteitAndMatchFactor.strKwaliteit
                                        shtLowestKwaliteitmismatchfactor = shtKwaliteitmismatchFactor
                                        For Each UsedSec As ClassUsedSections In clsUsedSectionsCollection
                                            If UsedSec.strSectionValue <> strTempHuidigeSection Then
                                                UsedSec.blUsedAsKwaliteit = False
                                            Else
                                                UsedSec.blUsedAsKwaliteit = True
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Sections marked as neither genre nor quality are joined with "; " into the track
                ' info. Years, artist, title and number sections never enter this collection.
                For Each UsedSec As ClassUsedSections In clsUsedSectionsCollection
                    If UsedSec.strSectionValue.Length > 0 Then
                        If UsedSec.blUsedAsGenre = False And UsedSec.blUsedAsKwaliteit = False Then
                            strTrackInfo &= UsedSec.strSectionValue & "; "
                        End If
                    End If
                Next
                clsSingleFile.intDiscNumber = shtDischunmmer
                clsSingleFile.intTrackNumber = shtTracknummer
                ' Each text field goes through its configured conversion and is then capped, at
                ' 100, 100, 4, 50, 40, 50, 100 and 100 characters in the order below.
                clsSingleFile.strArtiest = ReturnMaxLengte(DoTekstConversie(strArtiest, intGlobalTxtConvert_Track_Artist), 100)
                clsSingleFile.strTitel = ReturnMaxLengte(DoTekstConversie(strTitel, intGlobalTxtConvert_Track_Title), 100)
                clsSingleFile.strJaar = ReturnMaxLengte(strJaar, 4)
                clsSingleFile.strGenre = ReturnMaxLengte(DoTekstConversie(strGenre, intGlobalTxtConvert_Track_Genre), 50)
                clsSingleFile.strKwaliteit = ReturnMaxLengte(DoTekstConversie(strKwaliteit, intGlobalTxtConvert_Track_Quality), 40)
                clsSingleFile.strUitvoering = ReturnMaxLengte(DoTekstConversie(strUitvoering, intGlobalTxtConvert_Track_Uitvoering), 50)
                clsSingleFile.strTaal = ReturnMaxLengte(DoTekstConversie(strTaal, intGlobalTxtConvert_Track_Language), 100)
                clsSingleFile.strTrefwoord = ReturnMaxLengte(DoTekstConversie(strTrefwoord, intGlobalTxtConvert_Track_Trefwoord), 100)
                If strTrackInfo.Length > 0 Then
                    ' Drops the trailing "; " left by the join above.
                    clsSingleFile.strTrackInfo = Mid(strTrackInfo, 1, strTrackInfo.Length - 2)
                Else
                    clsSingleFile.strTrackInfo = ""
                End If
                clsSingleFile.blIsHDA = _IsHDA
                clsSingleFile.strAudioFilePath = strTempPath
                clsSingleFile.strAudioFileName = strTempFile
                clsSingleFile.strTrackTijd = strTracktijd
                If shtTracknummer < 10 Then
                    ' Track numbers below 10 are padded by multiplying the disc by 10. Disc 1,
                    ' track 3 becomes "10" & "3" = 103, and disc 1, track 12 becomes "1" & "12" =
                    ' 112, so single-digit discs sort track by track.
                    clsSingleFile.intSortDiscAndTrackNumber = CType(CStr(shtDischunmmer * 10) & CStr(shtTracknummer), Int32)
                Else
                    clsSingleFile.intSortDiscAndTrackNumber = CType(CStr(shtDischunmmer) & CStr(shtTracknummer), Int32)
                End If
                clsSingleFile.blFileNameContainsUnicodeChars = blIsContainingUnicode
                Dim strFileSize As String = ""
                ' The path is joined to the name by plain concatenation, so the folder value from
                ' ReturnUniformPad must already end in a form that the name can be appended to.
                Dim fiFileinfo As New FileInfo(strTempPath & strTempFile)
                ' Bytes are divided twice by 1024 to give megabytes, rounded to four decimals
                ' before the truncation below.
                Dim fltGetal As Single = Math.Round((fiFileinfo.Length / 1024) / 1024, 4)
                strFileSize = fltGetal.ToString
                ' This keeps two decimals, cut off rather than rounded, with the current culture's
                ' decimal separator, so 3,457 becomes "3,45 MB".
                strFileSize = (Math.Truncate(CDec(fltGetal) * 100) / 100).ToString("0.00") & " MB"
                clsSingleFile.strFileSize = strFileSize
                ' The timestamp uses a fixed day-month-year pattern with a 24-hour time.
                clsSingleFile.strLastWriteTime = IO.File.GetLastWriteTime(strTempPath & strTempFile).ToString("HH:mm:ss dd-MM-yyyy")
                lstOutput.Add(clsSingleFile)
            End If
        Next
        ' List.Sort is not stable, so files with equal sort keys can come back in any order
        ' relative to each other.
        lstOutput.Sort(Function(x, y) x.intSortDiscAndTrackNumber.CompareTo(y.intSortDiscAndTrackNumber))
        Return lstOutput
    End Function

    ''' <summary>
    ''' Keeps Asc codes 48 to 57 and 65 to 90, and 97 to 172, a range that also covers some
    ''' punctuation and higher ANSI codes beyond a to z. Every other character becomes a space, and
    ''' the result is trimmed. For example, "R&amp;B" gives "R B".
    ''' </summary>
    Public Function funcParseToCommonChars(_Input As String) As String
        Dim strOutput As String = ""
        For Each c In _Input
            Select Case Asc(c)
                Case 48 To 57
                    strOutput &= c
                Case 65 To 90
                    strOutput &= c
                Case 97 To 172
                    strOutput &= c
                Case Else
                    strOutput &= " "
            End Select
        Next
        Return strOutput.Trim
    End Function

    ''' <summary>
    ''' Classic dynamic-programming edit distance, counting insertions, deletions and substitutions.
    ''' For example, "rok" against "rock" gives 1. Cell d(i, j) holds the distance between the first
    ''' i characters of s and the first j characters of t.
    ''' </summary>
    Function LevenshteinDistance(ByVal s As String, ByVal t As String) As Integer
        Dim n As Integer = s.Length
        Dim m As Integer = t.Length
        Dim d As Integer(,) = New Integer(n + 1, m + 1) {}

        ' Step 1
        If n = 0 Then
            ' With one string empty, the distance is simply the other string's length.
            Return m
        End If
        If m = 0 Then
            Return n
        End If

        ' Step 2
        For i As Integer = 0 To n
            ' The first column and first row hold the cost of building a prefix from nothing, one
            ' edit per character.
            d(i, 0) = i
        Next
        For j As Integer = 0 To m
            d(0, j) = j
        Next

        ' Step 3
        For i As Integer = 1 To n
            ' Each cell takes the cheapest of a deletion, an insertion, or a match or substitution
            ' from the diagonal neighbour.
            For j As Integer = 1 To m
                ' Step 4
                Dim cost As Integer = If(t(j - 1) = s(i - 1), 0, 1)

                ' Step 5
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + cost)
            Next
        Next

        ' Step 6
        Return d(n, m)
    End Function

    ''' <summary>
    ''' Counts how many characters of A can be paired with distinct positions in B, ignoring order,
    ''' and returns the longer length minus that count. For example, "pop" against "post" pairs "p"
    ''' and "o", but not the second "p", since B has only one; the result is 4 - 2 = 2.
    ''' </summary>
    Public Function funcGetStringMismatchFactor(_InputA As String, _InputB As String) As Int16
        Dim shtFinalCounter As Int16 = 0
        Dim shtNewPos As Int16 = 0
        Dim lstOuput As New List(Of Int16)
        Dim blHasAlreadyMatched As Boolean
        For Each c In _InputA
            shtNewPos = 0
            blHasAlreadyMatched = False
            ' Walks the occurrences of c in B in order and takes the first position that is not
            ' yet used. The flag stops one character of A from claiming more than one position.
            For index As Int16 = 0 To DoCountCharOccurences(_InputB, c) - 1
                shtNewPos = InStr(shtNewPos + 1, _InputB, c, CompareMethod.Binary)
                ' lstOuput is shared across all characters of A, so each position in B can be
                ' paired only once.
                If lstOuput.FindAll(Function(x) x.Equals(shtNewPos)).Count = 0 Then
                    If shtNewPos > 0 And blHasAlreadyMatched = False Then
                        shtFinalCounter += 1
                        lstOuput.Add(shtNewPos)
                        blHasAlreadyMatched = True
                    End If
                End If
            Next
        Next
        Dim shtLongestStringSize As Int16
        If _InputA.Length > _InputB.Length Then
            shtLongestStringSize = _InputA.Length
        Else
            shtLongestStringSize = _InputB.Length
        End If
        ' Identical strings give 0, and strings with no characters in common give the longer
        ' length.
        shtFinalCounter = shtLongestStringSize - shtFinalCounter
        Return shtFinalCounter
    End Function
End Module
