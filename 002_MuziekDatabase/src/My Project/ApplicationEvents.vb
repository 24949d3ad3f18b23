Namespace My

    ' The following events are available for MyApplication:
    ' Startup: Raised when the application starts, before the startup form is created.
    ' Shutdown: Raised after all application forms are closed.
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Reads the command-line switches into the globals of Mod_variabelen:
        ''' /nolog (no session logging on the accounts server), /log and /logsql (write log files),
        ''' /notimer (no connection watchdog), /nointernettime (use the computer clock) and
        ''' /fswbuffer:N (buffer size of the file system watcher of the explorer).
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            For Each strArgument As String In e.CommandLine
                Dim strSwitch As String = strArgument.Trim.ToLower
                Select Case True
                    Case strSwitch = "/nolog"
                        blCommandLineArgumentSkipAppLogging = True
                    Case strSwitch = "/log"
                        blGlobalLogToFile = True
                    Case strSwitch = "/logsql"
                        blGlobalLogToFile_SQL = True
                    Case strSwitch = "/notimer"
                        blGlobalDisableTimerConnection = True
                    Case strSwitch = "/nointernettime"
                        blGlobalSkipInternetTime = True
                    Case strSwitch.StartsWith("/fswbuffer:")
                        Dim intBufferSize As Integer
                        If Integer.TryParse(strSwitch.Substring("/fswbuffer:".Length), intBufferSize) AndAlso intBufferSize > 0 Then
                            intGlobalCommandLineArgumentFSWBufferSize = intBufferSize
                        End If
                End Select
            Next
        End Sub

    End Class

End Namespace
