Imports System.Runtime.InteropServices
Imports System.Windows.Forms

'-------------------------------------------------------------------------------
'This is a Win32 approach to the CD-ROM playing capabilities.
'I recently found out that the System.IO namespace has the DriveInfo class that
'very easily interrogates the CD-ROM device more eloquently. I've added this 
'functionality to this class (the cdDevice functions. Be sure to scroll down to see)
'
'NOTE: For earlier .Net versions other than .Net 2.0 or higher, you will have to
'comment out the region "cdDevice: The following code require .NET Framework v2.0
'or later and will cause upgrade wizard errors, so therefore has been commented out"
'Use this region of code if you are using .Net versions earlier than 2.0 as the
'DriveInfo class will remain inaccessible to your solution project.
'-------------------------------------------------------------------------------

''' <summary>
''' Provides a class interface to the Windows MCI, and make CDAudio methods available to your Win32 applications.
''' </summary>
''' <remarks></remarks>
Public Class csAudioCDLibrary05

#Region "PInvoke Region (.)"
    'Used for playing the CD. (I like to call this the "Windows Audio Server")
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Int32, ByVal hwndCallback As Int32) As Int32
    'Used for error handling in instances when failures to the Windows MCI occurs.
    Private Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" (ByVal dwError As Int32, ByVal lpstrBuffer As String, ByVal uLength As Int32) As Int32
#End Region

#Region "Generic Code (devices .)"
    ''' <summary>
    ''' Holds the result code of the most recent mciSendString call, with 0 for success. Every
    ''' command and every status query overwrites it, including queries made inside other
    ''' properties. Read devices_InternalMCIStatus right after the call of interest.
    ''' </summary>
    Private retVal As Integer = 0

    '----Read Only Properties-----
    ''' <summary>
    ''' Returns the error from the Windows MCI interface.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property devices_InternalMCIStatus() As String
        Get
            ' The API writes the message into this preallocated buffer. The length passed must not
            ' exceed the buffer size. The text comes back untrimmed, with the rest of the buffer's
            ' padding.
            Dim msg As String = Space(255)
            mciGetErrorString(retVal, msg, 255)
            Return msg
        End Get
    End Property

    '----Private Variables-----
    Private _secReset As Integer = 0
    ''' <summary>
    ''' Returns whether or not an audio CD is present in the drive.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property chk_IsAudioCDDiskInDrive() As Boolean
        Get
            ' Asks for the type of the current track only. The reply is padded, which StartsWith
            ' tolerates. The check ignores case.
            If tracks_GetTheCurrentTrackType.StartsWith("audio", StringComparison.OrdinalIgnoreCase) = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns whether or not a CD, or any other source is present in the drive.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property chk_IsCDDiskInDrive() As Boolean
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd media present", msg, 128, 0)
            If msg.ToLower.StartsWith("true") = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Enables or sets the visibility of the internal .Net msgbox warning/error messages. This can be useful in non-disclosing deployment.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property devices_AllowInternalMessages() As Boolean
        Get
            ' Returns the inverse of the suppress flag: False hides the MessageBox warnings raised
            ' by the catch blocks.
            Return Not _suppressInternalMessages
        End Get
        Set(ByVal Value As Boolean)
            _suppressInternalMessages = Not Value
        End Set
    End Property

    Private _suppressInternalMessages As Boolean = False

    ''' <summary>
    ''' Automatically scans your machine and returns a collection of the CD-ROM drives.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function devices_AutoScanCDDrive() As Specialized.StringCollection
        Dim cdDriveColl As New Specialized.StringCollection
        ' GetLogicalDrives returns root paths such as "D:\". These are stored as they are. The
        ' collection is empty when no CD-ROM drive is found.
        Dim drv() As String = System.Environment.GetLogicalDrives
        Dim di As System.IO.DriveInfo
        For Each device As String In drv
            di = New System.IO.DriveInfo(device)
            If di.DriveType = IO.DriveType.CDRom Then
                cdDriveColl.Add(device)
            End If
        Next
        Return cdDriveColl
    End Function

    ''' <summary>
    ''' Returns the CD device mode.
    ''' It should return as follows: (not open, open, stopped, playing, seeking, paused, or other)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property devices_CDDeviceMode() As String
        Get
            ' MCI fills this 128-character buffer. Keep the length argument equal to the buffer
            ' size wherever this pattern repeats. The reply is returned untrimmed.
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd mode", msg, 128, 0)
            Return msg
        End Get
    End Property

    ''' <summary>
    ''' Returns the current track's time format (milliseconds or seconds)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property devices_CurrentTimeFormat() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd time format", msg, 128, 0)
            Return msg
        End Get
    End Property

    ''' <summary>
    ''' Sets and Gets the CD device that will be the target of messages.
    ''' This is not applicable if only 1 CD drive exist.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property devices_SelectedCDDrive() As String
        Get
            ' CChar takes only the first character, so "D:\" passes. An unset or empty value
            ' converts to Chr(0), which is not a letter, so Nothing is returned.
            If Char.IsLetter(CChar(_cdDrive)) = True Then
                Return _cdDrive
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As String)
            _cdDrive = Value
        End Set
    End Property

    Private _cdDrive As String = Nothing

#End Region

#Region "cdDevice: The following code require a number of .Net namespaces."
    '//==========================================================================\\
#Region "cdDevice: The following code require .NET Framework v2.0 or later and will cause upgrade wizard errors, so therefore has been commented out"
    'for checking if a drive is a CDROM drive (valid for framework 2.0 or later)
    Default Public ReadOnly Property chk_IsDriveCDDrive(ByVal drivePath As String) As Boolean
        Get
            ' Because this property is Default, an instance can be indexed with a drive path.
            ' DriveInfo throws ArgumentException for a path that is not a valid drive.
            Dim dinf As System.IO.DriveInfo = New System.IO.DriveInfo(drivePath)
            Select Case dinf.DriveType
                Case IO.DriveType.CDRom
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
#End Region
    '//==========================================================================\\

#End Region

#Region "CD Player"

#Region "CD Player Controls (cmd .)"
    ''' <summary>
    ''' Opens the audio CD device of the given drive ("D", "D:" or "D:\") under the alias "cd"
    ''' that every other command uses; without a drive letter the default CD device is opened.
    ''' </summary>
    Public Sub cmd_StartCDAudioDevice(ByVal drivePath As String)
        Try
            Dim strDrive As String = ""
            If Not String.IsNullOrEmpty(drivePath) AndAlso Char.IsLetter(drivePath.Chars(0)) Then
                strDrive = drivePath.Substring(0, 1) & ":"
                _cdDrive = strDrive
            End If
            ' A device left open under the alias by an earlier instance is closed first.
            retVal = mciSendString("close cd", Nothing, 0, 0)
            If strDrive.Length > 0 Then
                retVal = mciSendString("open " & strDrive & " type cdaudio alias cd wait shareable", Nothing, 0, 0)
            Else
                retVal = mciSendString("open cdaudio alias cd wait shareable", Nothing, 0, 0)
            End If
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    Public Sub cmd_PlayCD()
        Try
            ' mciSendString reports MCI failures through its return code, stored in retVal, rather
            ' than by throwing. This catch only sees exceptions from the call itself.
            retVal = mciSendString("play cd", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    '''<summary>
    '''This seeks to the beginning of the CD
    '''</summary>
    '''<remarks></remarks>
    Public Sub cmd_SeekToBeginningOfCD()
        Try
            retVal = mciSendString("seek cd to start", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    '''<summary>
    '''This seeks to the end of the CD
    '''</summary>
    Public Sub cmd_SeekToEndOfCD()
        Try
            retVal = mciSendString("seek cd to end", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stops the CD.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub cmd_StopCD()
        Try
            retVal = mciSendString("stop cd", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the CD class for close, releases the device and releases all devices.
    ''' </summary>
    ''' <remarks>Put in the Me.Dispose() or appropriate Close/exit event.</remarks>
    Public Sub devices_CloseAndCleanup()

        Try
            ' Stops playback before the device is closed. "close all" closes every MCI device this
            ' application opened, not only "cd".
            Call cmd_StopCD()
            retVal = mciSendString("close cd", Nothing, 0, 0)
            retVal = mciSendString("close all", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try

    End Sub

#End Region

#Region "CD Disk & Tray Controls & Properties (cmd, disk .)"
    '----Read Only Properties-----
    ''' <summary>
    '''Returns the current position on the CD in seconds.
    '''</summary>
    Public ReadOnly Property disk_GetCurrentCDPositionInSeconds() As Integer
        Get
            ' Integer / is floating division in VB, and the result is rounded to Integer with
            ' banker's rounding. Example: 1500 ms gives 2 and 2500 ms gives 2.
            Return Val(disk_GetCurrentCDPositionInMS) / 1000
        End Get
    End Property

    Public ReadOnly Property disk_GetCurrentCDPositionInMSF() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format msf", Nothing, 0, 0)
            retVal = mciSendString("status cd position", msg, 128, 0)
            Return msg
        End Get
    End Property

    Public ReadOnly Property disk_GetCurrentCDPositionInMS() As Integer
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format ms", Nothing, 0, 0)
            retVal = mciSendString("status cd position", msg, 128, 0)
            ' Val reads the leading digits and ignores trailing padding. An empty or failed reply
            ' gives 0.
            Return Val(msg)
        End Get
    End Property

    Public ReadOnly Property disk_GetCurrentCDPositionInTMSF() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format tmsf", Nothing, 0, 0)
            retVal = mciSendString("status cd position", msg, 128, 0)
            Return msg
        End Get
    End Property

    ''' <summary>
    '''This opens the CD-ROM drive
    ''' </summary>
    '''<remarks></remarks>
    Public Sub cmd_OpenCDTrayDoor()
        Try
            retVal = mciSendString("set cd door open", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''This closes the CD-ROM drive tray door
    ''' </summary>
    Public Sub cmd_CloseCDTrayDoor()
        Try
            retVal = mciSendString("set cd door closed", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''This opens the CD-ROM drive tray door in a generic way (needs alias)
    ''' </summary>
    Public Sub cmd_OpenCDTrayGenericMethod()
        Try
            ' Addresses the cdaudio device type instead of the "cd" alias used everywhere else.
            retVal = mciSendString("set cdaudio door open", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''This closes CD-ROM drive tray door in a generic way (needs alias)
    ''' </summary>
    Public Sub cmd_CloseCDTrayGenericMethod()
        Try
            retVal = mciSendString("set cdaudio door closed", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''This pauses the active CD
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub cmd_PauseCD()
        Try
            retVal = mciSendString("pause cd", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''This resumes a paused CD
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub cmd_ResumeCD()
        Try
            retVal = mciSendString("resume cd", Nothing, 0, 0)
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''Fast-forward the playing CD by the time factor (in seconds)
    ''' </summary>
    Public WriteOnly Property disk_FastForwardCDInSeconds() As Integer
        Set(ByVal value As Integer)
            ' Reading the position first also switches the device to ms format, so the "play cd
            ' from" or "seek cd to" number below is taken as milliseconds. Keep this read ahead of
            ' the command. Example: position 65000 ms and value 10 give newVal 75000.
            Dim val1 As Integer
            Dim newVal As Integer = 0
            val1 = disk_GetCurrentCDPositionInMS

            Dim val2 As Integer = 0
            val2 = value * 1000

            newVal = val1 + val2

            If chk_IsCDDiskPlaying = True Then
                ' the CD Player is playing
                retVal = mciSendString("play cd from " & newVal, Nothing, 0, 0)
            Else
                ' The CD Player is stopped -> only seeking to be sure the wanted
                retVal = mciSendString("seek cd to " & newVal, Nothing, 0, 0)
            End If

            newVal = 0
            val2 = 0
            value = 0
        End Set
    End Property

    ''' <summary>
    '''Fast-rewind the playing CD by the time factor (in seconds)
    ''' </summary>
    Public WriteOnly Property disk_FastRewindCDInSeconds() As Integer
        Set(ByVal value As Integer)
            ' As in fast-forward, reading the position switches the device to ms format, so newVal
            ' is taken as milliseconds. A value larger than the current position is held at zero,
            ' so the target is the start of the disc, and the MCI result lands in
            ' retVal.
            Dim val1 As Integer
            Dim newVal As Integer = 0
            val1 = disk_GetCurrentCDPositionInMS

            Dim val2 As Integer = 0
            val2 = value * 1000

            newVal = val1 - val2
            If newVal < 0 Then newVal = 0

            If chk_IsCDDiskPlaying = True Then
                ' the CD Player is playing
                retVal = mciSendString("play cd from " & newVal, Nothing, 0, 0)
            Else
                ' The CD Player is stopped -> only seeking to be sure the wanted
                retVal = mciSendString("seek cd to " & newVal, Nothing, 0, 0)
            End If

            newVal = 0
            val2 = 0
            value = 0
        End Set
    End Property

    'Read only property
    ''' <summary>
    '''Checks whether or not the CD disk is playing
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property chk_IsCDDiskPlaying() As Boolean
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd mode", msg, 128, 0)
            ' The check is case-sensitive. A failed query leaves no "playing" text, so the result
            ' is False.
            If msg.StartsWith("playing") = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    '''Returns the disk's length in milliseconds
    ''' </summary>
    Public ReadOnly Property disk_GetCDLengthInMS() As Integer
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format ms", Nothing, 0, 0)
            retVal = mciSendString("status cd length", msg, 128, 0)
            Return Val(msg)
        End Get
    End Property

    Public ReadOnly Property disk_GetCDLengthInMSF() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format msf", Nothing, 0, 0)
            retVal = mciSendString("status cd length", msg, 128, 0)
            Return msg
        End Get
    End Property

    Public ReadOnly Property disk_GetCDLengthInSeconds() As Integer
        Get
            ' Same floating division and banker's rounding as the other seconds properties.
            ' Example: 2500 ms gives 2.
            Return disk_GetCDLengthInMS / 1000
        End Get
    End Property

#End Region

#Region "CD Tracks Controls (tracks .)"
    '----Write Only Properties-----
    ''' <summary>
    ''' Sets the track to play.
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property tracks_SetTrackWithNoPlay() As Integer
        Set(ByVal value As Integer)
            '//====================================
            'Step 1. Set the time format first
            retVal = mciSendString("set cd time format tmsf", Nothing, 0, 0)
            '//====================================
            'Setp 2. Then, seek the track
            retVal = mciSendString("seek cd to " & CType(value, String), Nothing, 0, 0)
        End Set
    End Property
    ''' <summary>
    ''' Sets tmsf first so "play cd from N" starts at track N rather than at N milliseconds. It
    ''' leaves the device in tmsf format for later calls.
    ''' </summary>
    Public WriteOnly Property tracks_SetTrackWithPlay() As Integer
        Set(ByVal value As Integer)
            '//====================================
            'Step 1. Set the time format first
            retVal = mciSendString("set cd time format tmsf", Nothing, 0, 0)
            '//====================================
            'Setp 2. Then, play from the track
            retVal = mciSendString("play cd from " & CType(value, String), Nothing, 0, 0)
        End Set
    End Property

    '----Read Only Properties-----

    ''' <summary>
    '''Returns the CD track count
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property tracks_GetTheTotalNumberOfTracks() As Integer

        Get
            Dim msg As String = Space(128)
            ' An empty or failed reply gives 0 tracks.
            retVal = mciSendString("status cd number of tracks", msg, 128, 0) 'get the number of tracks
            Return Val(msg)
        End Get

    End Property

    ''' <summary>
    ''' Returns the current track's number.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property tracks_GetTheCurrentTrackNumber() As Integer

        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd current track", msg, 128, 0) 'get the track number
            Return Val(msg)
        End Get

    End Property

    ''' <summary>
    ''' Returns the current track's length in milliseconds (ms)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property tracks_CurrentTrackLengthInMS() As Integer
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format ms", Nothing, 0, 0)
            ' The track number is read first. The length reply then uses the ms format set on the
            ' line above.
            retVal = mciSendString("status cd length track " & tracks_GetTheCurrentTrackNumber, msg, 128, 0)
            Return Val(msg)
        End Get
    End Property

    ''' <summary>
    ''' Returns the current track's length in seconds
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property tracks_CurrentTrackLengthInSeconds() As Integer
        Get
            Return tracks_CurrentTrackLengthInMS / 1000
        End Get
    End Property

    Public ReadOnly Property tracks_CurrentTrackStartPositionInMS() As Integer
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format ms", Nothing, 0, 0)
            ' Returns the current track's start as an absolute disc position in ms, which the
            ' play-position properties subtract from.
            retVal = mciSendString("status cd position track " & tracks_GetTheCurrentTrackNumber, msg, 128, 0)
            Return Val(msg)
        End Get
    End Property

    Public ReadOnly Property tracks_CurrentTrackStartPositionInMSF() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format msf", Nothing, 0, 0)
            retVal = mciSendString("status cd position track " & tracks_GetTheCurrentTrackNumber, msg, 128, 0)
            Return msg
        End Get
    End Property

    Public ReadOnly Property tracks_CurrentTrackStartPositionInSeconds() As Integer
        Get
            Return tracks_CurrentTrackStartPositionInMS / 1000
        End Get
    End Property

    ' Get the current track length in "MSF" format.
    ' Return a string in format "mmm:ss.ff" (minutes, seconds, frames)
    ' Why ff means frames? If one remembers the standard there were "75 frames per second".
    ' If you know that each frame holds information about 2 audio samples.
    ' If you remember that 75 x 2 = 150... and "150 audio samples per ms" what corresponds
    ' to that magnificent (and constant...) sampling frequency of 44.1KHz.
    Public ReadOnly Property tracks_CurrentTrackLengthInMSF() As String
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("set cd time format msf", Nothing, 0, 0)
            retVal = mciSendString("status cd length track " & tracks_GetTheCurrentTrackNumber, msg, 128, 0)
            Return msg
        End Get
    End Property

    ' Returns the current position, relative to track start position, in MS.
    Public ReadOnly Property tracks_CurrentTrackPlayPositionInMS() As Integer
        Get
            ' Both reads set ms format and query separately, so the two positions come from two
            ' moments. Example: disc position 185000 minus track start 180000 gives 5000.
            Return disk_GetCurrentCDPositionInMS - tracks_CurrentTrackStartPositionInMS
        End Get
    End Property

    ' Returns the same value above, but in seconds
    Public ReadOnly Property tracks_CurrentTrackPlayPositionInSeconds() As Integer
        Get
            Return tracks_CurrentTrackPlayPositionInMS / 1000
        End Get
    End Property

    ''' <summary>
    ''' Returns the current track's play position as TimeSpan formatted string.
    ''' </summary>
    ''' <param name="withMilliSeconds">An optional parameter to add the milliseconds component of the track's position in format XX.ss.mss(eg. 00:00:52.325).</param>
    ''' <value>A standard TimeSpan string.</value>
    ''' <returns></returns>
    Public ReadOnly Property tracks_CurrentTrackPlayPositionFormatted(Optional ByVal withMilliSeconds As Boolean = False) As String
        Get
            ' TimeSpan.ToString gives a seven-digit fraction. Example: 5325 ms gives
            ' "00:00:05.3250000". The seconds branch uses the already rounded whole seconds,
            ' giving "00:00:05".
            If withMilliSeconds = True Then
                ' using TimeSpan structure with milliseconds
                Return TimeSpan.FromMilliseconds(tracks_CurrentTrackPlayPositionInMS).ToString
            Else
                ' using Timespan structure with seconds
                Return TimeSpan.FromSeconds(tracks_CurrentTrackPlayPositionInSeconds).ToString
            End If
        End Get
    End Property

#Region "Old Methods"
    Private Property tracks_CurrentTrackPlayPositionInMS_OldWay() As Integer
        Get
            Return (tracks_CurrentTrackPlayPositionInSeconds_OldWay * 1000)
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Private Property tracks_CurrentTrackPlayPositionInSeconds_OldWay() As Integer
        Get
            Dim iTemp As Integer
            Dim iSecs As Integer

            ' Takes "ss:f" out of an mm:ss:ff reply, and Val stops at the colon, leaving the
            ' seconds. The next line takes the minutes. Example: "02:15:40" gives 2 * 60 + 15 =
            ' 135.
            iSecs = Val(Me.tracks_CurrentTrackPlayPositionInMSF.Substring(3, 4))

            iTemp = Val(Me.tracks_CurrentTrackPlayPositionInMSF.Substring(0, 2))

            ' _secReset keeps the minutes part in seconds as a side effect of each read.
            _secReset = (iTemp * 60)
            Return _secReset + iSecs

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ' Returns the same value above, but in MSF (mm:ss.ff) string format
    ' relative to track start point
    Public ReadOnly Property tracks_CurrentTrackPlayPositionInMSF() As String
        Get
            ' The TMSF reply has the form tt:mm:ss:ff. Substring(3, 8) drops the track field and
            ' keeps mm:ss:ff, which in tmsf is relative to the track start. Example: "03:02:15:40"
            ' gives "02:15:40".
            Dim t As String = Me.disk_GetCurrentCDPositionInTMSF.Substring(3, 8)
            Return t
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns the current track's audio type.
    ''' (audio, cd-rom, other, audio (movie), audio (data), etc..)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property tracks_GetTheCurrentTrackType() As String
        Get
            ' The reply is padded and untrimmed. chk_IsAudioCDDiskInDrive relies only on its
            ' prefix.
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd type track " & CType(tracks_GetTheCurrentTrackNumber, String), msg, 128, 0)
            Return msg
        End Get
    End Property

    ''' <summary>
    ''' Plays the next audio track.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tracks_NextTrackWithPlay()
        Try
            Dim tracker As Integer = tracks_GetTheCurrentTrackNumber + 1
            ' No wrap-around: at the last track nothing happens. The current track number is
            ' queried twice, once for tracker and once here.
            If tracks_GetTheCurrentTrackNumber < tracks_GetTheTotalNumberOfTracks Then
                tracks_SetTrackWithPlay = tracker
                tracker = 0
            End If
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Places the next track into Seek Mode without playing
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tracks_NextTrackWithNoPlay()
        Try
            Dim tracker As Integer = tracks_GetTheCurrentTrackNumber + 1
            ' At the last track nothing happens and the position is left unchanged.
            If tracks_GetTheCurrentTrackNumber < tracks_GetTheTotalNumberOfTracks Then
                tracks_SetTrackWithNoPlay = tracker

            End If
        Catch ex As Exception
            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Plays the previous audio track.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tracks_PreviousTrackWithPlay()
        Try

            ' If it is greater than 1 or otherwise.

            Dim tracker As Integer = tracks_GetTheCurrentTrackNumber - 1
            ' At track 1 nothing happens, so track 0 is never requested.
            If tracks_GetTheCurrentTrackNumber > 1 Then
                tracks_SetTrackWithPlay = tracker
                tracker = 0
            End If
        Catch ex As Exception

            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Moves the CD back to the previous track without playing
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tracks_PreviousTrackWithNoPlay()
        Try


            Dim tracker As Integer = tracks_GetTheCurrentTrackNumber - 1
            ' At track 1 nothing happens.
            If tracks_GetTheCurrentTrackNumber > 1 Then
                tracks_SetTrackWithNoPlay = tracker
                tracker = 0
            End If
        Catch ex As Exception

            If Not _suppressInternalMessages Then
                MessageBox.Show(ex.Message, " Internal Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    '''Checks to see if the CD device is ready
    ''' </summary>
    Public ReadOnly Property devices_CDDeviceReady() As Boolean
        Get
            Dim msg As String = Space(128)
            retVal = mciSendString("status cd ready", msg, 128, 0)
            ' Lowercasing first lets "TRUE" or "true" match. A failed query gives False.
            If msg.ToLower.StartsWith("true") = True Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property

#End Region

#End Region

End Class
