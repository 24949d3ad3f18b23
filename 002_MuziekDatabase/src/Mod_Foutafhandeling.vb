''' <summary>
''' Dialogs of the program: questions and notices (CustomMessagebox) and the error messages by number
''' (ErrorHandling).
''' </summary>
Public Module Mod_Foutafhandeling

    Public Enum enumButtonType
        TypeOK
        TypeYesNo
    End Enum

    Public Enum enumIconType
        TypeInformation
        TypeQuestion
        TypeWarning
        TypeError
    End Enum

    ''' <summary>
    ''' Shows strMessage with the given buttons and icon over frmOwner. Returns True for OK or Yes.
    ''' </summary>
    Public Function CustomMessagebox(ByVal strTitle As String, ByVal frmOwner As Form, ByVal strMessage As String, ByVal btnType As enumButtonType, ByVal icnType As enumIconType) As Boolean
        Dim mbButtons As MessageBoxButtons = If(btnType = enumButtonType.TypeYesNo, MessageBoxButtons.YesNo, MessageBoxButtons.OK)
        Dim mbIcon As MessageBoxIcon
        Select Case icnType
            Case enumIconType.TypeQuestion
                mbIcon = MessageBoxIcon.Question
            Case enumIconType.TypeWarning
                mbIcon = MessageBoxIcon.Warning
            Case enumIconType.TypeError
                mbIcon = MessageBoxIcon.Error
            Case Else
                mbIcon = MessageBoxIcon.Information
        End Select

        Dim drResult As DialogResult
        If frmOwner IsNot Nothing AndAlso Not frmOwner.IsDisposed AndAlso frmOwner.Visible Then
            drResult = MessageBox.Show(frmOwner, strMessage, strTitle, mbButtons, mbIcon)
        Else
            drResult = MessageBox.Show(strMessage, strTitle, mbButtons, mbIcon)
        End If

        Return drResult = DialogResult.OK OrElse drResult = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Shows the message of error number intErrorNr (strExtra is added below it) and logs it.
    ''' </summary>
    Public Sub ErrorHandling(ByVal intErrorNr As Integer, ByVal strTitle As String, ByVal frmOwner As Form, Optional ByVal strExtra As String = "")
        Dim strMessage As String = GetErrorMessage(intErrorNr)
        If strExtra IsNot Nothing AndAlso strExtra <> "" Then strMessage &= vbCrLf & vbCrLf & strExtra

        MuziekDatabase.Functions.ns_Functions.WriteToLog("", "Mod_Foutafhandeling.ErrorHandling", 0, "Foutnummer " & intErrorNr & ": " & strMessage, True)
        CustomMessagebox(strTitle, frmOwner, strMessage & vbCrLf & vbCrLf & "(foutnummer " & intErrorNr & ")", enumButtonType.TypeOK, GetErrorIcon(intErrorNr))
    End Sub

    ''' <summary>
    ''' Dutch text of error number intErrorNr.
    ''' </summary>
    Public Function GetErrorMessage(ByVal intErrorNr As Integer) As String
        Select Case intErrorNr
            Case Else
                Return "Er is een onbekende fout opgetreden."
        End Select
    End Function

    Private Function GetErrorIcon(ByVal intErrorNr As Integer) As enumIconType
        Return enumIconType.TypeWarning
    End Function

End Module
