' Wraps the Un4seen BASS.NET audio library to read music files. It loads the FLAC, AAC, ALAC and
' WMA plugins and reports the outcome through BassNetPluginHandles. It opens a file as a BASS
' stream handle, reads duration, channel layout, codec, bitrate and tags from that handle, and
' frees the handle again. Callers put funcBassNetLoadAudioFile and funcBassNetFreeAudioFile around
' the property and tag reads, while funcGetTrackDuration and funcBassNetCheckAudioFile open and
' close their own stream. funcGetTrackDuration needs the global bnphGlobalBassNetPluginHandles to
' be filled before it runs, and several calls time themselves with a Stopwatch and log the
' milliseconds through WriteToLog.
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions


''' <summary>
''' Result of funcBassNetGetAudioProperties, filled from the channel info, byte length and bitrate
''' attribute of one stream. strType stays Nothing when the channel type matches none of the cases
''' handled there.
''' </summary>
Class BassNetAudioProperties
    ''' <summary>
    ''' Set to "Undefined" for any channel count other than 1 or 2.
    ''' </summary>
    Public strMode As String            '"Mono" of "Stereo"
    Public intFreq As Integer
    ''' <summary>
    ''' Holds a descriptive text picked by a Select on the channel type, not the numeric code
    ''' itself.
    ''' </summary>
    Public strType As String            'Type of encoding: 
    '67840 => 'Free Lossless Audio Codec (FLAC)
    '65538 => 'OGG
    '68352 => 'MPEG-4 AAC LC DTS
    '66304 => 'Windows Media Audio
    '65541 => 'MPEG 1 Layer III
    '65544 => 'UNDEF - ?
    '68353 => 'MPEG-4 AAC
    Public strTime As String            'Fromatted time, mm:ss
    ''' <summary>
    ''' Implicitly converted from the fractional seconds BASS reports, so the value is rounded
    ''' rather than truncated; for example, 215.6 becomes 216.
    ''' </summary>
    Public intLengthInSeconds As Integer 'Total number of seconds
    ''' <summary>
    ''' Int64 matches the Long returned by BASS_ChannelGetLength.
    ''' </summary>
    Public intLengthInBytes As Int64 'Lengh in bytes
    ''' <summary>
    ''' Whole number from the BASS bitrate attribute after CInt rounding; for example, 320.4 becomes
    ''' 320.
    ''' </summary>
    Public intBitRate As Integer
End Class

''' <summary>
''' Pairs the handle from BASS_StreamCreateFile with the error code read straight after it. Callers
''' must check beBassError before they use intID.
''' </summary>
Public Class BassNetLoadAudioFileResult
    Public intID As Integer
    Public beBassError As BASSError
End Class

Public Class BassNetTagCollection
    Public strFileName As String
    Public strTagArtist As String
    Public strTagTitle As String
    Public strTagComposer As String
    Public strTagGenre As String
    Public strTagYear As String
    Public strTagAlbumArtist As String
    Public strTagAlbumTitle As String
    Public strTagTrackNumber As String
    Public strTagComment As String
End Class

''' <summary>
''' Filled by funcBassNetPluginsLoad. A handle field is -1 when its plugin load failed, holds the
''' handle on success, and stays 0 when BASS reported code 14.
''' </summary>
Public Class BassNetPluginHandles
    Public blOK As Boolean
    Public intBassFlac As Integer
    Public intBassAac As Integer
    Public intBassAlac As Integer
    Public intBassWMA As Integer
End Class

Module _Mod_BassNet
    ''' <summary>
    ''' Returns "mm:ss" for tracks under an hour and "hh:mm:ss" from an hour up. It returns an empty
    ''' string when the plugins did not load or the file could not be opened. For example, 754.3 s
    ''' rounds to 754 and gives "12:34", and 3725 s gives "01:02:05".
    ''' </summary>
    Public Function funcGetTrackDuration(_File As String) As String
        If bnphGlobalBassNetPluginHandles.blOK Then
            Dim bnlafrResult As BassNetLoadAudioFileResult = New BassNetLoadAudioFileResult
            bnlafrResult = funcBassNetLoadAudioFile(_File)

            ' The handle is valid only on BASS_OK, so the length reads and the free both sit
            ' inside this branch.
            If bnlafrResult.beBassError = BASSError.BASS_OK Then

                Dim ID3TagTime As String = ""
                Dim channelinfo As BASS_CHANNELINFO = New BASS_CHANNELINFO()
                Dim lengthInBytes As Long
                Dim lengthInSeconds As Integer
                Dim lTotalTime As Long
                Dim dTotalTimeFormatted As Double

                Bass.BASS_ChannelGetInfo(bnlafrResult.intID, channelinfo)
                ' The length is read in bytes first, then BASS converts it to seconds using the
                ' stream's own format, so no sample-rate arithmetic is needed here.
                lTotalTime = Bass.BASS_ChannelGetLength(bnlafrResult.intID, BASSMode.BASS_POS_BYTE)
                Dim totaltime As Double = Bass.BASS_ChannelBytes2Seconds(bnlafrResult.intID, lTotalTime)
                lengthInBytes = lTotalTime
                dTotalTimeFormatted = totaltime
                ' The implicit Double-to-Integer conversion rounds to the nearest second before
                ' formatting.
                lengthInSeconds = dTotalTimeFormatted

                ' Both branches below 3600 seconds use the same minute format; only a length of an
                ' hour or more adds the hour field.
                If dTotalTimeFormatted < 600 Then
                    ID3TagTime = TimeSpan.FromSeconds(lengthInSeconds).ToString("mm\:ss")
                ElseIf dTotalTimeFormatted < 3600 Then
                    ID3TagTime = TimeSpan.FromSeconds(lengthInSeconds).ToString("mm\:ss")
                Else
                    ID3TagTime = TimeSpan.FromSeconds(lengthInSeconds).ToString("hh\:mm\:ss")
                End If

                ' Frees the stream so that a successful call leaves no open handle behind.
                funcBassNetFreeAudioFile(bnlafrResult.intID)

                Return ID3TagTime
            Else : Return ""
            End If
        Else : Return ""
        End If
    End Function


    ''' <summary>
    ''' Checks whether BASS can open the file as a stream, judged by BASS_ErrorGetCode right after
    ''' the create call. A stream that did open is freed at once, so nothing stays open.
    ''' </summary>
    Public Function funcBassNetCheckAudioFile(_AudioFile As String) As Boolean
        'Retour: True = is valid audiofile
        Dim iConnID1 As Integer
        Dim swStopWatchCheckAudioFile As New Stopwatch
        swStopWatchCheckAudioFile.Reset()
        swStopWatchCheckAudioFile.Start()
        ' Zero offset, zero length and zero flags open the whole file with default settings.
        iConnID1 = Bass.BASS_StreamCreateFile(_AudioFile, 0, 0, 0)
        If Bass.BASS_ErrorGetCode() = Un4seen.Bass.BASSError.BASS_OK Then
            funcBassNetCheckAudioFile = True
            Bass.BASS_StreamFree(iConnID1)
            swStopWatchCheckAudioFile.Stop()
            WriteToLog("", "_Mod_BassNet.funcBassNetCheckAudioFile", CInt(swStopWatchCheckAudioFile.ElapsedMilliseconds), "Valid audiofile: '" & _AudioFile & "'.", False)
        Else
            funcBassNetCheckAudioFile = False
            swStopWatchCheckAudioFile.Stop()
            WriteToLog("", "_Mod_BassNet.funcBassNetCheckAudioFile", CInt(swStopWatchCheckAudioFile.ElapsedMilliseconds), "No valid audiofile: '" & _AudioFile & "'.", False)
        End If
    End Function


    ''' <summary>
    ''' Opens the file as a BASS stream and returns the handle together with its error code. The
    ''' caller owns the handle and must pass it to funcBassNetFreeAudioFile when done.
    ''' </summary>
    Public Function funcBassNetLoadAudioFile(_AudioFile As String) As BassNetLoadAudioFileResult
        Dim blnlafrResult As New BassNetLoadAudioFileResult
        Dim iId As Integer
        Dim swStopWatchLoadStream As New Stopwatch
        swStopWatchLoadStream.Start()
        iId = Bass.BASS_StreamCreateFile(_AudioFile, 0, 0, 0)
        blnlafrResult.intID = iId
        ' Read immediately, because the BASS error code describes only the most recent BASS call
        ' on the thread.
        blnlafrResult.beBassError = Bass.BASS_ErrorGetCode()
        swStopWatchLoadStream.Stop()
        WriteToLog("", "_Mod_BassNet.funcBassNetLoadAudioFile", CInt(swStopWatchLoadStream.ElapsedMilliseconds), _AudioFile & " : stream handle = " & blnlafrResult.intID & ", BASS_ErrorGetCode = " & blnlafrResult.beBassError, False)
        Return blnlafrResult
    End Function

    ''' <summary>
    ''' Frees a stream handle and returns the success flag from BASS_StreamFree. The handle must not
    ''' be used afterwards.
    ''' </summary>
    Public Function funcBassNetFreeAudioFile(_ID As Integer) As Boolean
        Dim sw5 As New Stopwatch
        sw5.Start()
        funcBassNetFreeAudioFile = Bass.BASS_StreamFree(_ID)
        sw5.Stop()
        WriteToLog("", "_Mod_BassNet.funcBassNetFreeAudioFile", CInt(sw5.ElapsedMilliseconds), "BassID = " & _ID & ".", False)
    End Function


    ''' <summary>
    ''' Reads channel layout, codec name, length and bitrate for a stream the caller already opened.
    ''' When BASS reports a Media Foundation stream, the file is reopened through each add-on in
    ''' turn, and the last add-on that opens it supplies the handle and channel info used from then
    ''' on. That add-on handle is freed at the end, while _BassID is left for the caller to free.
    ''' </summary>
    Public Function funcBassNetGetAudioProperties(_BassID As Integer, _AudioFile As String) As BassNetAudioProperties
        Dim bnapAudioProperties As New BassNetAudioProperties
        Dim bNID As Integer
        Dim bcChannelInfo As New BASS_CHANNELINFO
        Dim sw5 As New Stopwatch
        Dim iFormatType As Integer
        Dim fBitrate As Single
        sw5.Start()

        bNID = _BassID
        Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)

        If bcChannelInfo.ctype = BASSChannelType.BASS_CTYPE_STREAM_MF Then
            Dim iBassFLac As Integer
            Dim iBassAAc As Integer : Dim iBassAlac As Integer
            Dim iBassWma As Integer

            ' Each opener returns 0 when it cannot read the file, so only a non-zero handle
            ' replaces bNID and refreshes the channel info.
            iBassFLac = Un4seen.Bass.AddOn.Flac.BassFlac.BASS_FLAC_StreamCreateFile(_AudioFile, 0, 0, BASSFlag.BASS_DEFAULT)
            If iBassFLac <> 0 Then bNID = iBassFLac : bcChannelInfo = New BASS_CHANNELINFO() : Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)
            iBassAAc = Un4seen.Bass.AddOn.Aac.BassAac.BASS_AAC_StreamCreateFile(_AudioFile, 0, 0, BASSFlag.BASS_DEFAULT)
            If iBassAAc <> 0 Then bNID = iBassAAc : bcChannelInfo = New BASS_CHANNELINFO() : Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)
            iBassAlac = Un4seen.Bass.AddOn.Alac.BassAlac.BASS_ALAC_StreamCreateFile(_AudioFile, 0, 0, BASSFlag.BASS_DEFAULT)
            If iBassAlac <> 0 Then bNID = iBassAlac : bcChannelInfo = New BASS_CHANNELINFO() : Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)
            iBassWma = Un4seen.Bass.AddOn.Wma.BassWma.BASS_WMA_StreamCreateFile(_AudioFile, 0, 0, BASSFlag.BASS_DEFAULT)
            If iBassWma <> 0 Then bNID = iBassWma : bcChannelInfo = New BASS_CHANNELINFO() : Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)
            Dim iBassMp4 As Integer
            ' MP4 is tried last, so it wins when several add-ons accept the same file.
            iBassMp4 = Un4seen.Bass.AddOn.Aac.BassAac.BASS_MP4_StreamCreateFile(_AudioFile, 0, 0, BASSFlag.BASS_DEFAULT)
            If iBassMp4 <> 0 Then bNID = iBassMp4 : bcChannelInfo = New BASS_CHANNELINFO() : Bass.BASS_ChannelGetInfo(bNID, bcChannelInfo)
        End If

        Dim lTotalTime As Long
        Dim dTotalTimeFormatted As Double

        ' Length and the byte-to-seconds conversion both use bNID, so for a Media Foundation
        ' stream they come from the add-on stream rather than from _BassID.
        lTotalTime = Bass.BASS_ChannelGetLength(bNID, BASSMode.BASS_POS_BYTE)
        'total time in seconds
        Dim totaltime As Double = Bass.BASS_ChannelBytes2Seconds(bNID, lTotalTime)

        bnapAudioProperties.intFreq = bcChannelInfo.freq
        If bcChannelInfo.chans = 1 Then
            bnapAudioProperties.strMode = "Mono"
        ElseIf bcChannelInfo.chans = 2 Then
            bnapAudioProperties.strMode = "Stereo"
        Else
            bnapAudioProperties.strMode = "Undefined"
        End If

        ' Channel types outside these cases leave strType as Nothing. A Media Foundation stream
        ' that no add-on reopened ends up as "UNDEF".
        Select Case bcChannelInfo.ctype
            Case BASSChannelType.BASS_CTYPE_STREAM_FLAC
                bnapAudioProperties.strType = "Free Lossless Audio Codec"
            Case BASSChannelType.BASS_CTYPE_STREAM_OGG
                bnapAudioProperties.strType = "OGG"
            Case BASSChannelType.BASS_CTYPE_STREAM_AAC
                bnapAudioProperties.strType = "MPEG-4 AAC LC DTS"
            Case BASSChannelType.BASS_CTYPE_STREAM_WMA
                bnapAudioProperties.strType = "Windows Media Audio"
            Case BASSChannelType.BASS_CTYPE_STREAM_WAV, BASSChannelType.BASS_CTYPE_STREAM_WAV_PCM
                bnapAudioProperties.strType = "WAVE"
            Case BASSChannelType.BASS_CTYPE_STREAM_MP3
                bnapAudioProperties.strType = "MPEG 1 Layer III"
            Case BASSChannelType.BASS_CTYPE_STREAM_MF
                bnapAudioProperties.strType = "UNDEF"
            Case BASSChannelType.BASS_CTYPE_STREAM_MP4
                bnapAudioProperties.strType = "MPEG-4 AAC"
        End Select

        bnapAudioProperties.intLengthInBytes = lTotalTime
        dTotalTimeFormatted = totaltime
        bnapAudioProperties.intLengthInSeconds = dTotalTimeFormatted
        If dTotalTimeFormatted < 600 Then
            bnapAudioProperties.strTime = TimeSpan.FromSeconds(bnapAudioProperties.intLengthInSeconds).ToString("mm\:ss")
        ElseIf dTotalTimeFormatted < 3600 Then
            bnapAudioProperties.strTime = TimeSpan.FromSeconds(bnapAudioProperties.intLengthInSeconds).ToString("mm\:ss")
        Else
            bnapAudioProperties.strTime = TimeSpan.FromSeconds(bnapAudioProperties.intLengthInSeconds).ToString("hh\:mm\:ss")
        End If
        ' fBitrate starts from iFormatType, which is still 0 here. The attribute call then writes
        ' the bitrate into it by reference.
        fBitrate = iFormatType
        Bass.BASS_ChannelGetAttribute(bNID, BASSAttribute.BASS_ATTRIB_BITRATE, fBitrate)
        ' CInt rounds half to even, so 127.5 becomes 128 and 128.5 also becomes 128.
        iFormatType = CInt(fBitrate)
        bnapAudioProperties.intBitRate = iFormatType
        ' An add-on stream opened above is freed here; _BassID stays with the caller.
        If bNID <> _BassID Then Bass.BASS_StreamFree(bNID)

        sw5.Stop()
        WriteToLog("", "_Mod_BassNet.funcBassNetGetAudioProperties", CInt(sw5.ElapsedMilliseconds), "BassID = " & _BassID & "; File = " & _AudioFile, False)

        Return bnapAudioProperties
    End Function

    ''' <summary>
    ''' Loads the four add-on plugins by DLL name and records each handle in the result. blOK is
    ''' reassigned at every step and copied into the result at the end.
    ''' </summary>
    Public Function funcBassNetPluginsLoad() As BassNetPluginHandles
        Dim beError As BASSError
        Dim bnphResult As New BassNetPluginHandles
        Dim blOK As Boolean
        Dim iHandle As Integer

        iHandle = Bass.BASS_PluginLoad("bassflac.dll")
        beError = Bass.BASS_ErrorGetCode()
        ' Error codes are compared as plain numbers. 0 stores the handle, 14 counts as success but
        ' stores no handle, and any other value stores -1.
        If beError <> 0 And beError <> 14 Then
            bnphResult.intBassFlac = -1
            blOK = False
        ElseIf beError = 0 Then
            bnphResult.intBassFlac = iHandle
            blOK = True
        ElseIf beError = 14 Then
            blOK = True
        ElseIf beError <> 14 Then
        End If

        iHandle = Bass.BASS_PluginLoad("bass_aac.dll")
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 And beError <> 14 Then
            bnphResult.intBassAac = -1
            blOK = False
        ElseIf beError = 0 Then
            bnphResult.intBassAac = iHandle
            blOK = True
        ElseIf beError = 14 Then
            blOK = True
        ElseIf beError <> 14 Then
        End If

        iHandle = Bass.BASS_PluginLoad("bassalac.dll")
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 And beError <> 14 Then
            bnphResult.intBassAlac = -1
            blOK = False
        ElseIf beError = 0 Then
            bnphResult.intBassAlac = iHandle
            blOK = True
        ElseIf beError = 14 Then
            blOK = True
        ElseIf beError <> 14 Then
        End If

        iHandle = Bass.BASS_PluginLoad("basswma.dll")
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 And beError <> 14 Then
            bnphResult.intBassWMA = -1
            blOK = False
        ElseIf beError = 0 Then
            bnphResult.intBassWMA = iHandle
            blOK = True
        ElseIf beError = 14 Then
            blOK = True
        ElseIf beError <> 14 Then
        End If

        bnphResult.blOK = blOK
        Return bnphResult

    End Function

    ''' <summary>
    ''' Frees the four plugin handles in turn and carries on after a failure. It returns False if
    ''' any free leaves a non-zero BASS error code.
    ''' </summary>
    Public Function funcBassNetPluginsUnload(_bnphX As BassNetPluginHandles) As Boolean
        Dim beError As BASSError
        Dim blOK As Boolean = True

        Bass.BASS_PluginFree(_bnphX.intBassFlac)
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 Then blOK = False

        Bass.BASS_PluginFree(_bnphX.intBassAac)
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 Then blOK = False

        Bass.BASS_PluginFree(_bnphX.intBassAlac)
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 Then blOK = False

        Bass.BASS_PluginFree(_bnphX.intBassWMA)
        beError = Bass.BASS_ErrorGetCode()
        If beError <> 0 Then blOK = False

        Return blOK
    End Function


    ''' <summary>
    ''' Reads the file's tags through BassTags on an open stream handle. Each value passes through
    ''' DoDeleteHaakje, then has null characters replaced by spaces, then goes through
    ''' ReturnMaxLengte with a per-field number: 100 for names and titles, 50 for genre, 4 for year,
    ''' 3 for track and 255 for comment. When the tag read fails, every field of the returned
    ''' collection, including strFileName, stays Nothing.
    ''' </summary>
    Public Function funcBassNetGetTags(_FileName As String, _BassNetID As Integer) As BassNetTagCollection
        Dim BNTCResult As New BassNetTagCollection
        Dim sw As New Stopwatch
        sw.Start()
        Dim tTag As New TAG_INFO(_FileName)
        If BassTags.BASS_TAG_GetFromFile(_BassNetID, tTag) Then
            BNTCResult.strFileName = _FileName
            BNTCResult.strTagArtist = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.artist), vbNullChar, " "), 100)
            BNTCResult.strTagTitle = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.title), vbNullChar, " "), 100)
            BNTCResult.strTagComposer = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.composer), vbNullChar, " "), 100)
            BNTCResult.strTagGenre = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.genre), vbNullChar, " "), 50)
            BNTCResult.strTagYear = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.year), vbNullChar, " "), 4)

            BNTCResult.strTagAlbumArtist = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.albumartist), vbNullChar, " "), 100)
            BNTCResult.strTagAlbumTitle = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.album), vbNullChar, " "), 100)
            BNTCResult.strTagTrackNumber = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.track), vbNullChar, " "), 3)
            BNTCResult.strTagComment = ReturnMaxLengte(Replace(DoDeleteHaakje(tTag.comment), vbNullChar, " "), 255)
        End If
        sw.Stop()
        WriteToLog("", "_Mod_BassNet.funcBassNetGetTags", CInt(sw.ElapsedMilliseconds), "BassID = " & _BassNetID & "; File = " & _FileName, False)
        Return BNTCResult
    End Function

End Module
