Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' One-line input popup. The caller sets strReturnItemType (what is asked for) and strReturnItem
''' (the current text), shows the form and, on DialogResult.OK, reads the checked text back from
''' strReturnItem. A value that does not fit the type is refused with a message under the box.
''' </summary>
Public Class Frm_601

    ' ARTIEST, TITEL, JAAR, DISC, SIDE, TRACKNUMMER, RENAME_AUDIOFILE or AUDIOFRAGMENTCOMMENT.
    Public strReturnItemType As String = ""
    ' In: the current value. Out (on OK): the new value.
    Public strReturnItem As String = ""
    ' Highest disc (DISC) or side (SIDE, counted A = 1) that may be given; 0 means no maximum.
    Public intReturnMaxDiscsOrSides As Integer = 0

    Private Sub Frm_601_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Select Case strReturnItemType
            Case "ARTIEST"
                Me.Text = "Artiest wijzigen"
                lblItem.Text = "Artiest:"
                txtItem.MaxLength = 100
            Case "TITEL"
                Me.Text = "Titel wijzigen"
                lblItem.Text = "Titel:"
                txtItem.MaxLength = 100
            Case "JAAR"
                Me.Text = "Jaar wijzigen"
                lblItem.Text = "Jaar:"
                txtItem.MaxLength = 4
            Case "DISC"
                Me.Text = "Disc wijzigen"
                lblItem.Text = If(intReturnMaxDiscsOrSides > 0, "Disc (1 - " & intReturnMaxDiscsOrSides & "):", "Disc:")
                txtItem.MaxLength = 3
            Case "SIDE"
                Me.Text = "Kant wijzigen"
                lblItem.Text = If(intReturnMaxDiscsOrSides > 0, "Kant (A - " & Chr(64 + Math.Min(intReturnMaxDiscsOrSides, 26)) & "):", "Kant:")
                txtItem.MaxLength = 2
            Case "TRACKNUMMER"
                Me.Text = "Tracknummer wijzigen"
                lblItem.Text = "Tracknummer:"
                txtItem.MaxLength = 3
            Case "RENAME_AUDIOFILE"
                Me.Text = "Audiobestand hernoemen"
                lblItem.Text = "Nieuwe bestandsnaam (zonder extensie):"
            Case "AUDIOFRAGMENTCOMMENT"
                Me.Text = "Opmerking audiofragment"
                lblItem.Text = "Opmerking:"
                txtItem.MaxLength = 255
        End Select
        txtItem.Text = NZ_str(strReturnItem, "")
        txtItem.SelectAll()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        Dim strValue As String = txtItem.Text.Trim
        Dim strMessage As String = funcCheckInput(strValue)

        If strMessage.Length > 0 Then
            ' The form stays open with the refused text selected.
            lblMelding.Text = strMessage
            lblMelding.Visible = True
            txtItem.Focus()
            txtItem.SelectAll()
            Exit Sub
        End If

        ' Renaming a file to the name it already has changes nothing: it counts as Cancel.
        If strReturnItemType = "RENAME_AUDIOFILE" And strValue = NZ_str(strReturnItem, "") Then
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If

        If strReturnItemType = "SIDE" Then strValue = strValue.ToUpper
        strReturnItem = strValue
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The reason why strValue is refused for strReturnItemType, or "" when it is accepted.
    ''' </summary>
    Private Function funcCheckInput(ByVal strValue As String) As String
        Select Case strReturnItemType
            Case "ARTIEST"
                If strValue.Length = 0 Then Return "Geef een artiest op."
            Case "TITEL"
                If strValue.Length = 0 Then Return "Geef een titel op."
            Case "JAAR"
                ' Empty clears the year. Otherwise four digits, or (with "jaar aanvullen") the
                ' first digits followed by the fill character, e.g. "197?".
                If strValue.Length > 0 Then
                    Dim intDigits As Integer = 0
                    Do While intDigits < strValue.Length AndAlso strValue(intDigits) >= "0"c AndAlso strValue(intDigits) <= "9"c
                        intDigits += 1
                    Loop
                    Dim strFill As String = NZ_str(chrGlobalACY_AutoCompleteYearChar, "")
                    Dim blFilled As Boolean = blGlobalACY_AutoCompleteYear AndAlso strFill.Length > 0 AndAlso intDigits > 0 AndAlso
                                              strValue.Substring(intDigits).Replace(strFill.Substring(0, 1), "").Length = 0
                    If Not (intDigits = 4 And strValue.Length = 4) And Not blFilled Then
                        Return "Een jaar bestaat uit vier cijfers."
                    End If
                End If
            Case "DISC"
                If Not funcIsNumber(strValue) OrElse CInt(strValue) < 1 Then
                    Return "Geef het nummer van de disc op."
                End If
                If intReturnMaxDiscsOrSides > 0 AndAlso CInt(strValue) > intReturnMaxDiscsOrSides Then
                    Return "Dit album heeft maar " & intReturnMaxDiscsOrSides & " disc(s)."
                End If
            Case "SIDE"
                ' A side is a letter (A = 1) or its number.
                Dim intSide As Integer = 0
                If funcIsNumber(strValue) Then
                    intSide = CInt(strValue)
                ElseIf strValue.Length = 1 AndAlso Char.IsLetter(strValue(0)) AndAlso strValue.ToUpper >= "A" AndAlso strValue.ToUpper <= "Z" Then
                    intSide = Asc(strValue.ToUpper) - 64
                End If
                If intSide < 1 Then Return "Geef de kant op als letter (A, B, ...)."
                If intReturnMaxDiscsOrSides > 0 AndAlso intSide > intReturnMaxDiscsOrSides Then
                    Return "Dit album heeft maar " & intReturnMaxDiscsOrSides & " kanten (A - " & Chr(64 + Math.Min(intReturnMaxDiscsOrSides, 26)) & ")."
                End If
            Case "TRACKNUMMER"
                If Not funcIsNumber(strValue) OrElse CInt(strValue) < 1 Then
                    Return "Een tracknummer is een getal vanaf 1."
                End If
            Case "RENAME_AUDIOFILE"
                If strValue.Length = 0 Then Return "Geef een bestandsnaam op."
                ' Characters that Windows does not allow in a file name.
                If strValue.IndexOfAny("\/:*?""<>|".ToCharArray) >= 0 OrElse strValue.Any(Function(c) Char.IsControl(c)) Then
                    Return "Een bestandsnaam mag geen \ / : * ? "" < > | bevatten."
                End If
                If strValue.EndsWith(".") Then Return "Een bestandsnaam mag niet op een punt eindigen."
            Case "AUDIOFRAGMENTCOMMENT"
                ' Any comment is accepted, an empty one too.
        End Select
        Return ""
    End Function

    Private Function funcIsNumber(ByVal strValue As String) As Boolean
        Return strValue.Length > 0 AndAlso strValue.Length <= 3 AndAlso strValue.All(Function(c) c >= "0"c And c <= "9"c)
    End Function

End Class
