Imports Un4seen.Bass
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Audio start-up and shut-down: BASS is initialised once and its add-ons loaded, so that
''' _Mod_BassNet can read the length, properties and tags of audio files and Frm_013 can play them.
''' </summary>
Module _Mod_AudioStart

    Private blAudioStarted As Boolean

    ''' <summary>
    ''' Initialises BASS on the default output device (or, without one, on the "no sound" device,
    ''' which still decodes) and loads the add-ons into bnphGlobalBassNetPluginHandles. Only the
    ''' first call does anything.
    ''' </summary>
    Public Sub subAudioStartUp()
        If blAudioStarted Then Exit Sub

        Dim swStartUp As Stopwatch = Stopwatch.StartNew
        If Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, IntPtr.Zero) = False Then
            If Bass.BASS_ErrorGetCode() <> BASSError.BASS_ERROR_ALREADY Then
                Bass.BASS_Init(0, 44100, BASSInit.BASS_DEVICE_DEFAULT, IntPtr.Zero)
            End If
        End If

        bnphGlobalBassNetPluginHandles = funcBassNetPluginsLoad()
        blAudioStarted = True

        swStartUp.Stop()
        WriteToLog("", "_Mod_AudioStart.subAudioStartUp", swStartUp.ElapsedMilliseconds, "BASS started; plugins loaded = " & bnphGlobalBassNetPluginHandles.blOK & ".", False)
    End Sub

    ''' <summary>
    ''' Unloads the add-ons and frees BASS at program exit.
    ''' </summary>
    Public Sub subAudioShutDown()
        If blAudioStarted = False Then Exit Sub

        funcBassNetPluginsUnload(bnphGlobalBassNetPluginHandles)
        Bass.BASS_Free()
        bnphGlobalBassNetPluginHandles = New BassNetPluginHandles
        blAudioStarted = False
    End Sub

End Module
