Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' Dates, durations, display formats and RTF helpers of the shared helper layer. Dates are
    ''' shown in the forms as "dd-MM-yyyy"; track times are stored in TBL_503.TRACKTIJD as whole
    ''' seconds and shown as "mm:ss" (or "hh:mm:ss" from one hour on).
    ''' </summary>
    Partial Public Module ns_Functions

        ''' <summary>
        ''' "mm:ss", "h:mm:ss" or a number of seconds to whole seconds. Empty or invalid text
        ''' gives Nothing (stored as NULL).
        ''' </summary>
        Public Function ConvertTrackDurationFromStringToInteger(ByVal strTime As String) As Integer?
            Dim intSeconds As Integer
            If funcLocalParseDuration(strTime, intSeconds) Then Return intSeconds
            Return Nothing
        End Function

        ''' <summary>
        ''' Whole seconds to "mm:ss", or "hh:mm:ss" from one hour on. 0 or less (no time) gives "".
        ''' </summary>
        Public Function ConvertTrackDurationFromIntegerToString(ByVal intValue As Integer) As String
            If intValue <= 0 Then Return ""
            If intValue < 3600 Then Return TimeSpan.FromSeconds(intValue).ToString("mm\:ss")
            Return Math.Floor(intValue / 3600).ToString("00") & ":" & TimeSpan.FromSeconds(intValue Mod 3600).ToString("mm\:ss")
        End Function

        ''' <summary>
        ''' A date as shown in the forms ("dd-MM-yyyy") to a literal for a *_SYS date column:
        ''' #MM/dd/yyyy# for Access, 'yyyy-MM-dd' for MySQL, and NULL when empty or not a date.
        ''' </summary>
        Public Function ConvertDateFromStringToDate(ByVal strDate As String, ByVal strServerType As String) As String
            Dim dtDate As Date
            If Not funcLocalParseDate(strDate, dtDate) Then Return "NULL"
            If strServerType = "MDB" Then
                Return "#" & dtDate.ToString("MM\/dd\/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
            End If
            Return "'" & dtDate.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End Function

        ''' <summary>
        ''' A date to the "dd-MM-yyyy" text of the forms. 1 January 1900 (the stand-in for an
        ''' empty date) gives "".
        ''' </summary>
        Public Function ConvertDateFromDateToString(ByVal dtDate As Date, ByVal strServerType As String) As String
            If dtDate.Date = New Date(1900, 1, 1) OrElse dtDate = Date.MinValue Then Return ""
            Return dtDate.ToString("dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A typed date ("1-2-2020", "01/02/2020", "01.02.20", "01022020") to "dd-MM-yyyy".
        ''' Text that is not a date gives "".
        ''' </summary>
        Public Function funcConvertDate(ByVal strText As String) As String
            Dim dtDate As Date
            If Not funcLocalParseDate(strText, dtDate) Then Return ""
            Return dtDate.ToString("dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Checks a typed year. Four digits are kept. With the setting "jaar aanvullen"
        ''' (blGlobalACY_AutoCompleteYear) a shorter year is filled up to four characters with
        ''' chrGlobalACY_AutoCompleteYearChar, e.g. "197" becomes "197?". Anything else is reported
        ''' and gives "".
        ''' </summary>
        Public Function ReturnJaar(ByVal strYear As String, ByVal frmCaller As Form) As String
            Dim strValue As String = NZ_str(strYear, "").Trim
            If strValue.Length = 0 Then Return ""

            Dim strFill As String = NZ_str(chrGlobalACY_AutoCompleteYearChar, "")
            If strFill.Length > 1 Then strFill = strFill.Substring(0, 1)

            ' Leading digits, then (only with the fill setting) fill characters.
            Dim intDigits As Integer = 0
            Do While intDigits < strValue.Length AndAlso Char.IsDigit(strValue(intDigits)) AndAlso strValue(intDigits) <= "9"c
                intDigits += 1
            Loop
            Dim strRest As String = strValue.Substring(intDigits)

            If intDigits = 4 AndAlso strRest.Length = 0 Then Return strValue

            If blGlobalACY_AutoCompleteYear AndAlso strFill.Length = 1 AndAlso intDigits > 0 AndAlso strValue.Length <= 4 Then
                If strRest.Replace(strFill, "").Length = 0 Then
                    Return strValue.Substring(0, intDigits).PadRight(4, CChar(strFill))
                End If
            End If

            CustomMessagebox(funcLocalFormTitle(frmCaller), frmCaller, "Het opgegeven jaar """ & strValue & """ is niet geldig. Geef een jaar op van vier cijfers.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Return ""
        End Function

        ''' <summary>
        ''' Normalises a typed track time to "mm:ss" ("hh:mm:ss" from one hour on): "3:45" gives
        ''' "03:45", a bare number is read as seconds ("225" gives "03:45", "0" gives "00:00").
        ''' Empty text stays empty; an invalid time is reported and gives "".
        ''' </summary>
        Public Function ReturnTrackTijd(ByVal strTime As String, ByVal frmCaller As Form) As String
            Dim strValue As String = NZ_str(strTime, "").Trim
            If strValue.Length = 0 Then Return ""
            Dim intSeconds As Integer
            If funcLocalParseDuration(strValue, intSeconds) Then
                If intSeconds = 0 Then Return "00:00"
                Return ConvertTrackDurationFromIntegerToString(intSeconds)
            End If
            CustomMessagebox(funcLocalFormTitle(frmCaller), frmCaller, "De opgegeven tijd """ & strValue & """ is niet geldig. Geef de tijd op als mm:ss.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Return ""
        End Function

        ''' <summary>
        ''' A price ("12,5", "12.50", "€ 12,5") to an amount with two decimals in the notation of
        ''' the machine ("12,50" on a Dutch system), the form in which the album screens show a
        ''' stored price and read it back with Decimal.TryParse. Empty text or text that is not an
        ''' amount gives "".
        ''' </summary>
        Public Function ReturnAanschafPrijs(ByVal strPrice As String) As String
            Dim decPrice As Decimal
            If Not funcLocalParsePrice(strPrice, decPrice) Then Return ""
            Return decPrice.ToString("0.00")
        End Function

        ''' <summary>
        ''' Shows artist, title and version (uitvoering) in the notation chosen in the settings
        ''' (intGlobalTrackNotation_Value, the order of the list in Frm_804). An empty version is
        ''' left out together with its separator.
        ''' </summary>
        Public Function funcTrackNotation(ByVal _Artist As Object, ByVal _Title As Object, ByVal _Version As Object, ByVal intMode As Short) As String
            Dim strArtist As String = NZ_str(_Artist, "")
            Dim strTitle As String = NZ_str(_Title, "")
            Dim strVersion As String = NZ_str(_Version, "").Trim
            Dim strFirst As String = strArtist
            Dim strSecond As String = strTitle
            If intMode >= 5 Then
                strFirst = strTitle
                strSecond = strArtist
            End If
            Dim strResult As String = strFirst & " - " & strSecond
            If strVersion.Length = 0 Then Return strResult
            Select Case intMode Mod 5
                Case 0
                    Return strResult & " (" & strVersion & ")"
                Case 1
                    Return strResult & " [" & strVersion & "]"
                Case 2
                    Return strResult & " - " & strVersion
                Case 3
                    Return strResult & " - (" & strVersion & ")"
                Case Else
                    Return strResult & " - [" & strVersion & "]"
            End Select
        End Function

        ''' <summary>
        ''' True when the text is RTF markup (starts with "{\rtf").
        ''' </summary>
        Public Function IsRTF(ByVal strText As String) As Boolean
            If strText Is Nothing Then Return False
            Return strText.TrimStart.StartsWith("{\rtf", StringComparison.OrdinalIgnoreCase)
        End Function

        Public Sub DoRTFUndo(ByVal rtbText As RichTextBox)
            If rtbText IsNot Nothing AndAlso rtbText.CanUndo Then rtbText.Undo()
        End Sub

        Public Sub DoRTFRedo(ByVal rtbText As RichTextBox)
            If rtbText IsNot Nothing AndAlso rtbText.CanRedo Then rtbText.Redo()
        End Sub

        ''' <summary>
        ''' Combines the text of rtbTarget with strRtf and returns the result as RTF. Mode
        ''' "Vervangen" gives strRtf alone, "Samenvoegen" appends strRtf on a new line after the
        ''' text already in rtbTarget. strRtf may also be plain text. rtbTarget itself is left as
        ''' it is; callers assign the result.
        ''' </summary>
        Public Function funcCombineRichTextBox(ByVal rtbTarget As RichTextBox, ByVal strRtf As String, ByVal strMode As String) As String
            Using rtbWork As New RichTextBox
                If strMode = "Samenvoegen" AndAlso rtbTarget IsNot Nothing Then
                    rtbWork.Rtf = rtbTarget.Rtf
                End If
                If Not String.IsNullOrEmpty(strRtf) Then
                    If rtbWork.TextLength > 0 Then
                        rtbWork.Select(rtbWork.TextLength, 0)
                        rtbWork.SelectedText = vbCrLf
                    End If
                    rtbWork.Select(rtbWork.TextLength, 0)
                    If IsRTF(strRtf) Then
                        rtbWork.SelectedRtf = strRtf
                    Else
                        rtbWork.SelectedText = strRtf
                    End If
                End If
                Return rtbWork.Rtf
            End Using
        End Function

#Region " Local parsing "

        Private Function funcLocalFormTitle(ByVal frmCaller As Form) As String
            If frmCaller Is Nothing Then Return ""
            Return frmCaller.Text
        End Function

        ''' <summary>
        ''' Parses "ss", "m:ss" or "h:mm:ss" (also with "." as separator) to whole seconds.
        ''' </summary>
        Private Function funcLocalParseDuration(ByVal strTime As String, ByRef intSeconds As Integer) As Boolean
            intSeconds = 0
            If strTime Is Nothing Then Return False
            Dim strValue As String = strTime.Trim.Replace("."c, ":"c)
            If strValue.Length = 0 Then Return False
            Dim strParts() As String = strValue.Split(":"c)
            If strParts.Length > 3 Then Return False
            Dim lngTotal As Long = 0
            For Each strPart As String In strParts
                If Not CheckOpNumeriekeInput(strPart, False) OrElse strPart.Length > 6 Then Return False
                lngTotal = lngTotal * 60 + CLng(strPart)
            Next
            If strParts.Length >= 2 AndAlso CInt(strParts(strParts.Length - 1)) > 59 Then Return False
            If strParts.Length = 3 AndAlso CInt(strParts(1)) > 59 Then Return False
            If lngTotal > Integer.MaxValue Then Return False
            intSeconds = CInt(lngTotal)
            Return True
        End Function

        ''' <summary>
        ''' Parses a day-month-year date. Separators "-", "/", "." and " " are accepted, as is
        ''' "ddMMyyyy"; a two-digit year is read in the window 1930-2029.
        ''' </summary>
        Private Function funcLocalParseDate(ByVal strText As String, ByRef dtDate As Date) As Boolean
            dtDate = Date.MinValue
            If strText Is Nothing Then Return False
            Dim strValue As String = strText.Trim
            If strValue.Length = 0 Then Return False
            Dim strParts() As String
            If CheckOpNumeriekeInput(strValue, False) AndAlso (strValue.Length = 8 OrElse strValue.Length = 6) Then
                strParts = New String() {strValue.Substring(0, 2), strValue.Substring(2, 2), strValue.Substring(4)}
            Else
                strParts = strValue.Split(New Char() {"-"c, "/"c, "."c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            End If
            If strParts.Length <> 3 Then Return False
            For Each strPart As String In strParts
                If Not CheckOpNumeriekeInput(strPart, False) OrElse strPart.Length > 4 Then Return False
            Next
            Dim intDay As Integer = CInt(strParts(0))
            Dim intMonth As Integer = CInt(strParts(1))
            Dim intYear As Integer = CInt(strParts(2))
            If strParts(2).Length <= 2 Then
                intYear += If(intYear < 30, 2000, 1900)
            ElseIf strParts(2).Length <> 4 Then
                Return False
            End If
            If intYear < 1 OrElse intYear > 9999 OrElse intMonth < 1 OrElse intMonth > 12 Then Return False
            If intDay < 1 OrElse intDay > Date.DaysInMonth(intYear, intMonth) Then Return False
            dtDate = New Date(intYear, intMonth, intDay)
            Return True
        End Function

        ''' <summary>
        ''' Parses a price; a leading euro sign is ignored and "," or "." is the decimal separator
        ''' (with both present the last one is).
        ''' </summary>
        Private Function funcLocalParsePrice(ByVal strPrice As String, ByRef decPrice As Decimal) As Boolean
            decPrice = 0D
            If strPrice Is Nothing Then Return False
            Dim strValue As String = strPrice.Replace("€", "").Replace("EUR", "").Trim
            If strValue.Length = 0 Then Return False
            Dim intLastSeparator As Integer = Math.Max(strValue.LastIndexOf(","c), strValue.LastIndexOf("."c))
            Dim strWhole As String = strValue
            Dim strFraction As String = ""
            If intLastSeparator >= 0 Then
                strWhole = strValue.Substring(0, intLastSeparator).Replace(".", "").Replace(",", "")
                strFraction = strValue.Substring(intLastSeparator + 1)
            End If
            If strWhole.Length = 0 Then strWhole = "0"
            If Not CheckOpNumeriekeInput(strWhole, False) Then Return False
            If strFraction.Length > 0 AndAlso Not CheckOpNumeriekeInput(strFraction, False) Then Return False
            Return Decimal.TryParse(strWhole & If(strFraction.Length > 0, "." & strFraction, ""), System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, decPrice)
        End Function

#End Region

    End Module

End Namespace
