Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' Null, text and number helpers of the shared helper layer.
    ''' </summary>
    Partial Public Module ns_Functions

        ''' <summary>
        ''' Returns the value as text. DBNull and Nothing give the default as text, so
        ''' NZ_str(x, "null") writes the SQL word null and NZ_str(x, 0) gives "0".
        ''' </summary>
        Public Function NZ_str(ByVal _Value As Object, Optional ByVal _Default As Object = "") As String
            If _Value Is Nothing OrElse IsDBNull(_Value) Then
                If _Default Is Nothing OrElse IsDBNull(_Default) Then Return ""
                Return CStr(_Default)
            End If
            Return CStr(_Value)
        End Function

        ''' <summary>
        ''' Returns the value as Integer. DBNull, Nothing and text that is not a number give the
        ''' default.
        ''' </summary>
        Public Function NZ_int(ByVal _Value As Object, Optional ByVal _Default As Integer = 0) As Integer
            If _Value Is Nothing OrElse IsDBNull(_Value) Then Return _Default
            If TypeOf _Value Is Boolean Then Return CInt(_Value)
            If TypeOf _Value Is String Then
                Dim strValue As String = CStr(_Value).Trim
                If strValue.Length = 0 OrElse Not IsNumeric(strValue) Then Return _Default
                Try
                    Return CInt(strValue)
                Catch ex As Exception
                    Return _Default
                End Try
            End If
            Try
                Return CInt(_Value)
            Catch ex As Exception
                Return _Default
            End Try
        End Function

        ''' <summary>
        ''' Returns the value as Boolean. DBNull and Nothing give the default. Numbers (MySQL
        ''' TINYINT and BIT columns) are True when not 0; text accepts True/False and numbers.
        ''' </summary>
        Public Function NZ_bl(ByVal _Value As Object, Optional ByVal _Default As Boolean = False) As Boolean
            If _Value Is Nothing OrElse IsDBNull(_Value) Then Return _Default
            If TypeOf _Value Is Boolean Then Return CBool(_Value)
            If TypeOf _Value Is Byte() Then
                For Each b As Byte In CType(_Value, Byte())
                    If b <> 0 Then Return True
                Next
                Return False
            End If
            If TypeOf _Value Is String Then
                Dim strValue As String = CStr(_Value).Trim
                Dim blResult As Boolean
                If Boolean.TryParse(strValue, blResult) Then Return blResult
                If IsNumeric(strValue) Then Return CDbl(strValue) <> 0
                Return _Default
            End If
            Try
                Return Convert.ToDecimal(_Value) <> 0
            Catch ex As Exception
                Return _Default
            End Try
        End Function

        ''' <summary>
        ''' Returns the value as Date. DBNull, Nothing and text that is not a date give the
        ''' default.
        ''' </summary>
        Public Function NZ_dt(ByVal _Value As Object, ByVal _Default As Date) As Date
            If _Value Is Nothing OrElse IsDBNull(_Value) Then Return _Default
            If TypeOf _Value Is Date Then Return CDate(_Value)
            If IsDate(_Value) Then Return CDate(_Value)
            Return _Default
        End Function

        ''' <summary>
        ''' An ID of 0 (or no ID) gives Nothing, any other value is returned as it is. Callers
        ''' write NZ_str(ReturnNullWaarde(id), "null") so that 0 is stored as NULL.
        ''' </summary>
        Public Function ReturnNullWaarde(ByVal _Value As Object) As Object
            If _Value Is Nothing OrElse IsDBNull(_Value) Then Return Nothing
            If TypeOf _Value Is String Then
                If CStr(_Value).Trim.Length = 0 Then Return Nothing
                If IsNumeric(_Value) AndAlso CDbl(_Value) = 0 Then Return Nothing
                Return _Value
            End If
            Try
                If Convert.ToDecimal(_Value) = 0 Then Return Nothing
            Catch ex As Exception
            End Try
            Return _Value
        End Function

        ''' <summary>
        ''' Empty text gives Nothing (stored as NULL), other text is returned unchanged.
        ''' </summary>
        Public Function funcReturnNullableString(ByVal _Text As String) As Object
            If _Text Is Nothing OrElse _Text.Length = 0 Then Return Nothing
            Return _Text
        End Function

        ''' <summary>
        ''' Removes the double quotes from a text that is put between double quotes in SQL.
        ''' Braces and backslashes stay (RTF passes through here). Nothing gives "".
        ''' </summary>
        Public Function DoDeleteHaakje(ByVal strText As String) As String
            If strText Is Nothing Then Return ""
            Return strText.Replace(Chr(34), "")
        End Function

        ''' <summary>
        ''' Applies a text conversion setting (intGlobalTxtConvert_*): 0 leaves the text as it is,
        ''' 1 gives upper case, 2 lower case, 3 a capital at the start of every word and 4 a capital
        ''' at the start of the text only. Other values leave the text unchanged.
        ''' </summary>
        Public Function DoTekstConversie(ByVal strValue As String, ByVal _DoTxtConvert As Short) As String
            If strValue Is Nothing Then Return ""
            If strValue.Length = 0 Then Return strValue
            Select Case _DoTxtConvert
                Case 1
                    Return strValue.ToUpper
                Case 2
                    Return strValue.ToLower
                Case 3
                    Return StrConv(strValue, VbStrConv.ProperCase)
                Case 4
                    Return strValue.Substring(0, 1).ToUpper & strValue.Substring(1).ToLower
                Case Else
                    Return strValue
            End Select
        End Function

        ''' <summary>
        ''' Counts how often strChar occurs in strText (occurrences do not overlap).
        ''' </summary>
        Public Function DoCountCharOccurences(ByVal strText As String, ByVal strChar As String) As Integer
            If String.IsNullOrEmpty(strText) OrElse String.IsNullOrEmpty(strChar) Then Return 0
            Dim intCount As Integer = 0
            Dim intPos As Integer = strText.IndexOf(strChar, StringComparison.Ordinal)
            Do While intPos >= 0
                intCount += 1
                intPos = strText.IndexOf(strChar, intPos + strChar.Length, StringComparison.Ordinal)
            Loop
            Return intCount
        End Function

        ''' <summary>
        ''' Cuts the text to at most intMax characters. Nothing gives "".
        ''' </summary>
        Public Function ReturnMaxLengte(ByVal strText As String, ByVal intMax As Integer) As String
            If strText Is Nothing Then Return ""
            If intMax < 0 Then intMax = 0
            If strText.Length > intMax Then Return strText.Substring(0, intMax)
            Return strText
        End Function

        ''' <summary>
        ''' True when the text consists of digits only. With blLenient the text may also be empty (an
        ''' optional number such as a track number) or hold one decimal separator ("," or ".", as
        ''' in a price); without it empty text is not numeric.
        ''' </summary>
        Public Function CheckOpNumeriekeInput(ByVal strText As String, ByVal blLenient As Boolean) As Boolean
            If String.IsNullOrEmpty(strText) Then Return blLenient
            Dim intSeparators As Integer = 0
            Dim intDigits As Integer = 0
            For Each c As Char In strText
                If Char.IsDigit(c) AndAlso c <= "9"c Then
                    intDigits += 1
                ElseIf blLenient AndAlso (c = ","c OrElse c = "."c) Then
                    intSeparators += 1
                    If intSeparators > 1 Then Return False
                Else
                    Return False
                End If
            Next
            Return intDigits > 0
        End Function

        ''' <summary>
        ''' Makes a search text fit for a Discogs search query: characters that end or split a
        ''' query value (&amp; # ? = + % ") become spaces and runs of spaces become one. The
        ''' result is plain text; the URL encoding is left to the code that builds the request.
        ''' </summary>
        Public Function ParseDiscogsString(ByVal strText As String) As String
            If strText Is Nothing Then Return ""
            Dim sbResult As New System.Text.StringBuilder
            For Each c As Char In strText
                Select Case c
                    Case "&"c, "#"c, "?"c, "="c, "+"c, "%"c, Chr(34)
                        sbResult.Append(" "c)
                    Case Else
                        sbResult.Append(c)
                End Select
            Next
            Dim strResult As String = sbResult.ToString.Trim
            Do While strResult.Contains("  ")
                strResult = strResult.Replace("  ", " ")
            Loop
            Return strResult
        End Function

    End Module

End Namespace
