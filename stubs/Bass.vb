' Stand-in for Un4seen BASS and its .NET wrapper Bass.Net (bass.dll, Bass.Net.dll and the add-ons
' bassflac, bass_aac, bassalac, basswma and the tags add-on): a native audio engine that no registry
' serves. This is a plain device without sound output: a stream is a file opened through TagLibSharp,
' so length, channel info, bitrate and tags come from the real file; a playing channel advances its
' position with the elapsed time until it reaches the file's real duration. Only the members the
' program uses, plus the playback calls an audio player needs (BASS_Init/Free, ChannelPlay/Pause/
' Stop/IsActive, Get/SetPosition, Get/SetAttribute volume).

Namespace Un4seen.Bass

    ''' <summary>Error codes as BASS_ErrorGetCode reports them (the engine's own numbers).</summary>
    Public Enum BASSError As Integer
        BASS_OK = 0
        BASS_ERROR_FILEOPEN = 2
        BASS_ERROR_HANDLE = 5
        BASS_ERROR_POSITION = 7
        BASS_ERROR_INIT = 8
        BASS_ERROR_ALREADY = 14
        BASS_ERROR_ILLTYPE = 19
        BASS_ERROR_DEVICE = 23
        BASS_ERROR_NOPLAY = 24
        BASS_ERROR_FILEFORM = 41
    End Enum

    <Flags>
    Public Enum BASSFlag As Integer
        BASS_DEFAULT = 0
    End Enum

    <Flags>
    Public Enum BASSInit As Integer
        BASS_DEVICE_DEFAULT = 0
    End Enum

    Public Enum BASSMode As Integer
        BASS_POS_BYTE = 0
    End Enum

    Public Enum BASSAttribute As Integer
        BASS_ATTRIB_BITRATE = 12
    End Enum

    Public Enum BASSActive As Integer
        BASS_ACTIVE_STOPPED = 0
        BASS_ACTIVE_PLAYING = 1
        BASS_ACTIVE_PAUSED = 3
    End Enum

    Public Enum BASSChannelType As Integer
        BASS_CTYPE_STREAM_OGG = &H10002
        BASS_CTYPE_STREAM_MP3 = &H10005
        BASS_CTYPE_STREAM_MF = &H10008
        BASS_CTYPE_STREAM_WMA = &H10300
        BASS_CTYPE_STREAM_FLAC = &H10900
        BASS_CTYPE_STREAM_AAC = &H10B00
        BASS_CTYPE_STREAM_MP4 = &H10B01
        BASS_CTYPE_STREAM_ALAC = &H10E00
        BASS_CTYPE_STREAM_WAV = &H40000
        BASS_CTYPE_STREAM_WAV_PCM = &H50001
    End Enum

    Public NotInheritable Class BASS_CHANNELINFO
        Public freq As Integer
        Public chans As Integer
        Public origres As Integer
        Public [ctype] As BASSChannelType
        Public filename As String
    End Class

    ''' <summary>Bass.Net's registration; it only hides the wrapper's start-up notice.</summary>
    Public NotInheritable Class BassNet
        Public Shared Sub Registration(eMail As String, registrationKey As String)
        End Sub
    End Class

    Public NotInheritable Class Bass

        ''' <summary>An open stream: the file's audio properties and the channel's playback state.</summary>
        Friend Class StreamState
            Public FileName As String
            Public Media As TagLib.File
            Public Info As BASS_CHANNELINFO
            Public BytesPerSecond As Long
            Public LengthInBytes As Long
            Public Bitrate As Integer
            Public Active As BASSActive = BASSActive.BASS_ACTIVE_STOPPED
            ' Byte position at the last play/pause/stop/seek, and the clock running since that play.
            Public PositionAtMark As Long
            Public Clock As New Diagnostics.Stopwatch

            Public Function Position() As Long
                Dim lPos As Long = PositionAtMark
                ' No sound is produced: a playing channel's position is the wall-clock time since
                ' the last mark times the 16-bit byte rate, capped at the length, not what a
                ' device has actually played.
                If Active = BASSActive.BASS_ACTIVE_PLAYING Then lPos += CLng(Clock.Elapsed.TotalSeconds * BytesPerSecond)
                Return Math.Min(lPos, LengthInBytes)
            End Function
        End Class

        Private Shared ReadOnly objLock As New Object
        Private Shared ReadOnly dicStreams As New Dictionary(Of Integer, StreamState)
        Private Shared ReadOnly dicPlugins As New Dictionary(Of Integer, String)
        Private Shared intNextHandle As Integer = &H10000
        Private Shared blInitialised As Boolean
        <ThreadStatic> Private Shared beLastError As BASSError

        ' The add-ons the program loads; their decoders are built into this stand-in.
        Private Shared ReadOnly arrKnownPlugins As String() = {"bassflac.dll", "bass_aac.dll", "bassalac.dll", "basswma.dll"}

        Private Sub New()
        End Sub

        Friend Shared Function Fail(beError As BASSError) As Boolean
            beLastError = beError
            Return False
        End Function

        Friend Shared Function Ok() As Boolean
            beLastError = BASSError.BASS_OK
            Return True
        End Function

        Friend Shared Function GetStream(handle As Integer) As StreamState
            Dim ssState As StreamState = Nothing
            SyncLock objLock
                dicStreams.TryGetValue(handle, ssState)
            End SyncLock
            If ssState Is Nothing Then Fail(BASSError.BASS_ERROR_HANDLE)
            Return ssState
        End Function

        Public Shared Function BASS_ErrorGetCode() As BASSError
            Return beLastError
        End Function

        ''' <summary>Device -1 (default), 0 (no sound) or 1 (the one device) is accepted.</summary>
        Public Shared Function BASS_Init(device As Integer, freq As Integer, flags As BASSInit, win As IntPtr) As Boolean
            ' Only devices -1, 0 and 1 are accepted, and freq, flags and win are ignored, whereas
            ' BASS accepts any device number the system has.
            If device < -1 OrElse device > 1 Then Return Fail(BASSError.BASS_ERROR_DEVICE)
            SyncLock objLock
                If blInitialised Then Return Fail(BASSError.BASS_ERROR_ALREADY)
                blInitialised = True
            End SyncLock
            Return Ok()
        End Function

        ''' <summary>Frees every stream and the device.</summary>
        Public Shared Function BASS_Free() As Boolean
            SyncLock objLock
                If Not blInitialised Then Return Fail(BASSError.BASS_ERROR_INIT)
                dicStreams.Clear()
                blInitialised = False
            End SyncLock
            Return Ok()
        End Function

        ''' <summary>Returns a plugin handle, or 0 with BASS_ERROR_ALREADY when that plugin is loaded
        ''' already, or 0 with BASS_ERROR_FILEOPEN for a plugin this engine does not know.</summary>
        Public Shared Function BASS_PluginLoad(file As String) As Integer
            Dim strName As String = IO.Path.GetFileName(file)
            ' Plugins load only by matching one of the four file names, and the file need not
            ' exist; any other plugin gives BASS_ERROR_FILEOPEN, whereas BASS loads any valid
            ' plugin file and fails on a missing one.
            If Array.IndexOf(arrKnownPlugins, strName.ToLowerInvariant()) < 0 Then Fail(BASSError.BASS_ERROR_FILEOPEN) : Return 0
            SyncLock objLock
                If dicPlugins.ContainsValue(strName.ToLowerInvariant()) Then Fail(BASSError.BASS_ERROR_ALREADY) : Return 0
                intNextHandle += 1
                dicPlugins.Add(intNextHandle, strName.ToLowerInvariant())
                Ok()
                Return intNextHandle
            End SyncLock
        End Function

        ''' <summary>Handle 0 frees all plugins.</summary>
        Public Shared Function BASS_PluginFree(handle As Integer) As Boolean
            SyncLock objLock
                If handle = 0 Then
                    dicPlugins.Clear()
                ElseIf Not dicPlugins.Remove(handle) Then
                    Return Fail(BASSError.BASS_ERROR_HANDLE)
                End If
            End SyncLock
            Return Ok()
        End Function

        ''' <summary>Opens the file as a stream. Returns 0 and sets the error code when BASS is not
        ''' initialised (BASS_ERROR_INIT), the file cannot be opened (BASS_ERROR_FILEOPEN) or is no
        ''' audio file TagLibSharp can read (BASS_ERROR_FILEFORM).</summary>
        Public Shared Function BASS_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            ' offset, length and flags are ignored, so the whole file is always used and the
            ' stream is always 16-bit. Every format is accepted whether or not its add-on was
            ' loaded, unlike BASS, which needs the plugin for formats it cannot decode itself.
            Return CreateStream(file, Nothing)
        End Function

        ''' <summary>Creates the stream; onlyType limits it to one decoder (the add-ons).</summary>
        Friend Shared Function CreateStream(file As String, onlyType As BASSChannelType?) As Integer
            If Not blInitialised Then Fail(BASSError.BASS_ERROR_INIT) : Return 0
            If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then Fail(BASSError.BASS_ERROR_FILEOPEN) : Return 0

            Dim tfMedia As TagLib.File
            Try
                tfMedia = TagLib.File.Create(file)
            Catch ex As TagLib.UnsupportedFormatException
                Fail(BASSError.BASS_ERROR_FILEFORM) : Return 0
            Catch ex As TagLib.CorruptFileException
                Fail(BASSError.BASS_ERROR_FILEFORM) : Return 0
            Catch ex As IO.IOException
                Fail(BASSError.BASS_ERROR_FILEOPEN) : Return 0
            Catch ex As UnauthorizedAccessException
                Fail(BASSError.BASS_ERROR_FILEOPEN) : Return 0
            End Try
            tfMedia.Dispose()

            Dim ctType As BASSChannelType? = ChannelTypeOf(tfMedia)
            If tfMedia.Properties Is Nothing OrElse (tfMedia.Properties.MediaTypes And TagLib.MediaTypes.Audio) = 0 OrElse Not ctType.HasValue Then
                Fail(BASSError.BASS_ERROR_FILEFORM) : Return 0
            End If
            If onlyType.HasValue AndAlso onlyType.Value <> ctType.Value Then Fail(BASSError.BASS_ERROR_FILEFORM) : Return 0

            Dim ssState As New StreamState With {.FileName = file, .Media = tfMedia}
            ' A sample rate or channel count that TagLibSharp reports as 0 becomes a fixed 44100
            ' Hz or 2 channels here, where BASS reports the decoded stream's own values.
            ssState.Info = New BASS_CHANNELINFO With {
                .freq = If(tfMedia.Properties.AudioSampleRate > 0, tfMedia.Properties.AudioSampleRate, 44100),
                .chans = If(tfMedia.Properties.AudioChannels > 0, tfMedia.Properties.AudioChannels, 2),
                .origres = tfMedia.Properties.BitsPerSample,
                .ctype = ctType.Value,
                .filename = file}
            ' Decoded 16-bit samples, as the engine delivers them by default.
            ssState.BytesPerSecond = CLng(ssState.Info.freq) * ssState.Info.chans * 2
            ' The length comes from TagLibSharp's reported duration rounded to whole samples, not
            ' from decoding, so it can differ from BASS's exact length. For example, 3.5 s at
            ' 44100 Hz stereo gives 154350 samples times 4 bytes, which is 617400.
            ssState.LengthInBytes = CLng(Math.Round(tfMedia.Properties.Duration.TotalSeconds * ssState.Info.freq)) * ssState.Info.chans * 2
            ssState.Bitrate = tfMedia.Properties.AudioBitrate

            SyncLock objLock
                intNextHandle += 1
                dicStreams.Add(intNextHandle, ssState)
                Ok()
                Return intNextHandle
            End SyncLock
        End Function

        Private Shared Function ChannelTypeOf(tfMedia As TagLib.File) As BASSChannelType?
            If TypeOf tfMedia Is TagLib.Mpeg.AudioFile Then Return BASSChannelType.BASS_CTYPE_STREAM_MP3
            If TypeOf tfMedia Is TagLib.Flac.File Then Return BASSChannelType.BASS_CTYPE_STREAM_FLAC
            ' Every Ogg file TagLibSharp reads counts as an Ogg stream here, whatever codec it
            ' holds, while BASS itself decodes only Vorbis in Ogg without an add-on.
            If TypeOf tfMedia Is TagLib.Ogg.File Then Return BASSChannelType.BASS_CTYPE_STREAM_OGG
            If TypeOf tfMedia Is TagLib.Asf.File Then Return BASSChannelType.BASS_CTYPE_STREAM_WMA
            If TypeOf tfMedia Is TagLib.Aac.File Then Return BASSChannelType.BASS_CTYPE_STREAM_AAC
            If TypeOf tfMedia Is TagLib.Mpeg4.File Then
                For Each icCodec As TagLib.ICodec In tfMedia.Properties.Codecs
                    Dim iaseEntry = TryCast(icCodec, TagLib.Mpeg4.IsoAudioSampleEntry)
                    If iaseEntry IsNot Nothing AndAlso iaseEntry.BoxType = "alac" Then Return BASSChannelType.BASS_CTYPE_STREAM_ALAC
                Next
                Return BASSChannelType.BASS_CTYPE_STREAM_MP4
            End If
            If TypeOf tfMedia Is TagLib.Riff.File Then
                For Each icCodec As TagLib.ICodec In tfMedia.Properties.Codecs
                    If TypeOf icCodec Is TagLib.Riff.WaveFormatEx AndAlso DirectCast(icCodec, TagLib.Riff.WaveFormatEx).FormatTag = 1 Then Return BASSChannelType.BASS_CTYPE_STREAM_WAV_PCM
                Next
                ' BASS reports float WAV as BASS_CTYPE_STREAM_WAV_FLOAT and other codecs with
                ' their codec tag added to BASS_CTYPE_STREAM_WAV. Here every non-PCM WAV is plain
                ' BASS_CTYPE_STREAM_WAV.
                Return BASSChannelType.BASS_CTYPE_STREAM_WAV
            End If
            ' Formats without a branch here, such as AIFF, which BASS plays natively, give
            ' BASS_ERROR_FILEFORM.
            Return Nothing
        End Function

        Public Shared Function BASS_StreamFree(handle As Integer) As Boolean
            SyncLock objLock
                If Not dicStreams.Remove(handle) Then Return Fail(BASSError.BASS_ERROR_HANDLE)
            End SyncLock
            Return Ok()
        End Function

        Public Shared Function BASS_ChannelGetInfo(handle As Integer, info As BASS_CHANNELINFO) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing OrElse info Is Nothing Then Return False
            info.freq = ssState.Info.freq
            info.chans = ssState.Info.chans
            info.origres = ssState.Info.origres
            info.ctype = ssState.Info.ctype
            info.filename = ssState.Info.filename
            Return Ok()
        End Function

        ''' <summary>Length in bytes of the decoded stream; -1 on error.</summary>
        Public Shared Function BASS_ChannelGetLength(handle As Integer, mode As BASSMode) As Long
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return -1
            Ok()
            Return ssState.LengthInBytes
        End Function

        Public Shared Function BASS_ChannelBytes2Seconds(handle As Integer, pos As Long) As Double
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return -1
            Ok()
            Return pos / ssState.BytesPerSecond
        End Function

        Public Shared Function BASS_ChannelSeconds2Bytes(handle As Integer, pos As Double) As Long
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return -1
            Ok()
            Return CLng(Math.Round(pos * ssState.Info.freq)) * ssState.Info.chans * 2
        End Function

        ''' <summary>BASS_ATTRIB_BITRATE gives the file's bitrate in kbps.</summary>
        Public Shared Function BASS_ChannelGetAttribute(handle As Integer, attrib As BASSAttribute, ByRef value As Single) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return False
            Select Case attrib
                ' Only the bitrate attribute is kept here. Any other attribute, including volume,
                ' fails with BASS_ERROR_ILLTYPE, while BASS supports it.
                Case BASSAttribute.BASS_ATTRIB_BITRATE : value = ssState.Bitrate
                Case Else : Return Fail(BASSError.BASS_ERROR_ILLTYPE)
            End Select
            Return Ok()
        End Function

        ''' <summary>Starts or resumes the channel; restart plays it from the start.</summary>
        Public Shared Function BASS_ChannelPlay(handle As Integer, restart As Boolean) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return False
            SyncLock ssState
                If restart OrElse ssState.Position() >= ssState.LengthInBytes Then ssState.PositionAtMark = 0 Else ssState.PositionAtMark = ssState.Position()
                ssState.Active = BASSActive.BASS_ACTIVE_PLAYING
                ssState.Clock.Restart()
            End SyncLock
            Return Ok()
        End Function

        Public Shared Function BASS_ChannelPause(handle As Integer) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return False
            SyncLock ssState
                If BASS_ChannelIsActive(handle) <> BASSActive.BASS_ACTIVE_PLAYING Then Return Fail(BASSError.BASS_ERROR_NOPLAY)
                ssState.PositionAtMark = ssState.Position()
                ssState.Active = BASSActive.BASS_ACTIVE_PAUSED
                ssState.Clock.Reset()
            End SyncLock
            Return Ok()
        End Function

        Public Shared Function BASS_ChannelStop(handle As Integer) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return False
            SyncLock ssState
                ssState.PositionAtMark = ssState.Position()
                ssState.Active = BASSActive.BASS_ACTIVE_STOPPED
                ssState.Clock.Reset()
            End SyncLock
            Return Ok()
        End Function

        ''' <summary>A playing channel becomes stopped once its position reaches the end.</summary>
        Public Shared Function BASS_ChannelIsActive(handle As Integer) As BASSActive
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return BASSActive.BASS_ACTIVE_STOPPED
            SyncLock ssState
                If ssState.Active = BASSActive.BASS_ACTIVE_PLAYING AndAlso ssState.Position() >= ssState.LengthInBytes Then
                    ssState.PositionAtMark = ssState.LengthInBytes
                    ssState.Active = BASSActive.BASS_ACTIVE_STOPPED
                    ssState.Clock.Reset()
                End If
                Ok()
                Return ssState.Active
            End SyncLock
        End Function

        ''' <summary>Position in bytes; -1 on error.</summary>
        Public Shared Function BASS_ChannelGetPosition(handle As Integer, mode As BASSMode) As Long
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return -1
            Ok()
            Return ssState.Position()
        End Function

        Public Shared Function BASS_ChannelGetPosition(handle As Integer) As Long
            Return BASS_ChannelGetPosition(handle, BASSMode.BASS_POS_BYTE)
        End Function

        Public Shared Function BASS_ChannelSetPosition(handle As Integer, pos As Long, mode As BASSMode) As Boolean
            Dim ssState As StreamState = GetStream(handle)
            If ssState Is Nothing Then Return False
            If pos < 0 OrElse pos > ssState.LengthInBytes Then Return Fail(BASSError.BASS_ERROR_POSITION)
            SyncLock ssState
                ssState.PositionAtMark = pos
                If ssState.Active = BASSActive.BASS_ACTIVE_PLAYING Then ssState.Clock.Restart()
            End SyncLock
            Return Ok()
        End Function

        ''' <summary>Position in seconds.</summary>
        Public Shared Function BASS_ChannelSetPosition(handle As Integer, seconds As Double) As Boolean
            Dim lPos As Long = BASS_ChannelSeconds2Bytes(handle, seconds)
            If lPos < 0 Then Return False
            Return BASS_ChannelSetPosition(handle, lPos, BASSMode.BASS_POS_BYTE)
        End Function
    End Class

End Namespace

Namespace Un4seen.Bass.AddOn.Tags

    ''' <summary>The tag texts of one file; every field starts empty.</summary>
    Public Class TAG_INFO
        Public filename As String = ""
        Public artist As String = ""
        Public title As String = ""
        Public composer As String = ""
        Public genre As String = ""
        Public year As String = ""
        Public albumartist As String = ""
        Public album As String = ""
        Public track As String = ""
        Public comment As String = ""

        Public Sub New()
        End Sub

        Public Sub New(FileName As String)
            Me.filename = FileName
        End Sub
    End Class

    Public NotInheritable Class BassTags
        Private Sub New()
        End Sub

        ''' <summary>Fills tags from the stream's file (TagLibSharp). False for an unknown handle.</summary>
        Public Shared Function BASS_TAG_GetFromFile(stream As Integer, tags As TAG_INFO) As Boolean
            Dim ssState = Un4seen.Bass.Bass.GetStream(stream)
            If ssState Is Nothing OrElse tags Is Nothing Then Return False
            Dim tgTag As TagLib.Tag = ssState.Media.Tag
            tags.filename = ssState.FileName
            tags.artist = If(tgTag.JoinedPerformers, "")
            tags.title = If(tgTag.Title, "")
            tags.composer = If(tgTag.JoinedComposers, "")
            tags.genre = If(tgTag.JoinedGenres, "")
            tags.year = If(tgTag.Year = 0, "", tgTag.Year.ToString())
            tags.albumartist = If(tgTag.JoinedAlbumArtists, "")
            tags.album = If(tgTag.Album, "")
            tags.track = If(tgTag.Track = 0, "", tgTag.Track.ToString())
            tags.comment = If(tgTag.Comment, "")
            Return Un4seen.Bass.Bass.Ok()
        End Function
    End Class

End Namespace

Namespace Un4seen.Bass.AddOn.Flac
    Public NotInheritable Class BassFlac
        Private Sub New()
        End Sub

        Public Shared Function BASS_FLAC_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            Return Un4seen.Bass.Bass.CreateStream(file, BASSChannelType.BASS_CTYPE_STREAM_FLAC)
        End Function
    End Class
End Namespace

Namespace Un4seen.Bass.AddOn.Aac
    Public NotInheritable Class BassAac
        Private Sub New()
        End Sub

        Public Shared Function BASS_AAC_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            Return Un4seen.Bass.Bass.CreateStream(file, BASSChannelType.BASS_CTYPE_STREAM_AAC)
        End Function

        Public Shared Function BASS_MP4_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            Return Un4seen.Bass.Bass.CreateStream(file, BASSChannelType.BASS_CTYPE_STREAM_MP4)
        End Function
    End Class
End Namespace

Namespace Un4seen.Bass.AddOn.Alac
    Public NotInheritable Class BassAlac
        Private Sub New()
        End Sub

        Public Shared Function BASS_ALAC_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            Return Un4seen.Bass.Bass.CreateStream(file, BASSChannelType.BASS_CTYPE_STREAM_ALAC)
        End Function
    End Class
End Namespace

Namespace Un4seen.Bass.AddOn.Wma
    Public NotInheritable Class BassWma
        Private Sub New()
        End Sub

        Public Shared Function BASS_WMA_StreamCreateFile(file As String, offset As Long, length As Long, flags As BASSFlag) As Integer
            Return Un4seen.Bass.Bass.CreateStream(file, BASSChannelType.BASS_CTYPE_STREAM_WMA)
        End Function
    End Class
End Namespace
