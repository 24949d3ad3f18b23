''' <summary>
''' Supports a RichTextBox editor whose toolbar has font and size combo boxes, bold, italic and
''' underline buttons, a colour picker, and undo and redo buttons. subInitializeTextEditor fills
''' that toolbar and, for an empty box, applies the default font, size and colour from
''' strGlobalTxtEditor_Font, strGlobalTxtEditor_FontSize and strGlobalTxtEditor_FontColor. The style
''' buttons go through DoRTFChangeFontStyle, which switches one style flag using DoReturnFontStyle.
''' subReInitalizeRTF then sets the buttons, combo boxes and colour back to match the selection.
''' funcRTFChangeFontOfSelectedText returns new RTF for the caller to assign, and funcRTFCheckImage
''' reports whether the RTF holds a picture.
''' </summary>
Module _Mod_TextEditor

    ''' <summary>
    ''' RTF stores embedded pictures in a {\pict group, so finding that text in the raw Rtf string
    ''' means the content holds at least one image. The test covers the whole document, not just the
    ''' selection.
    ''' </summary>
    Function funcRTFCheckImage(_RichTextBox As RichTextBox) As Boolean
        If _RichTextBox.Rtf.Contains("{\pict") Then
            Return True
        Else
            Return False
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Builds the RTF that would result from giving each selected character the font _FontName at
    ''' _FontSize, without changing _RichTextBox; the caller decides whether to assign the returned
    ''' string. The work happens on a scratch RichTextBox loaded with a copy of the RTF. The font is
    ''' applied one character at a time so each character keeps its own bold, italic or underline,
    ''' because SelectionFont over a mixed range returns Nothing. With an empty selection, the
    ''' copied RTF comes back unchanged.
    ''' </summary>
    Function funcRTFChangeFontOfSelectedText(_RichTextBox As RichTextBox, _FontName As String, _FontSize As Single) As String

        Dim strFormattedText As String = _RichTextBox.Text

        Dim selectedFont As Font = _RichTextBox.Font
        Dim families() As FontFamily = System.Drawing.FontFamily.Families()

        For Each family As FontFamily In families

            If family.Name = _FontName Then

                Using rtb As New RichTextBox

                    Dim selStart As Integer = _RichTextBox.SelectionStart
                    Dim selEnd As Integer = _RichTextBox.SelectionStart + _RichTextBox.SelectionLength

                    rtb.Rtf = _RichTextBox.Rtf

                    ' Indices run from SelectionStart to SelectionStart + SelectionLength - 1.
                    ' For example, start 5 and length 3 visits indices 5 to 7.
                    For i As Integer = selStart To selEnd - 1

                        rtb.Select(i, 1)

                        ' If a character reports no SelectionFont, the font built for the previous
                        ' character is applied again; at the very start that is the box's own
                        ' Font.
                        If Not IsNothing(rtb.SelectionFont) Then
                            Dim oldFont As Font = selectedFont
                            ' Keeps the character's own style when the family supports it;
                            ' otherwise it uses the first of Regular, Italic, Bold or Underline
                            ' that the family offers. Example: a bold character in a family with
                            ' no bold face becomes Regular, if Regular exists. If none of these
                            ' exist, the previous font is kept.
                            If family.IsStyleAvailable(rtb.SelectionFont.Style) Then
                                selectedFont = New Font(_FontName, _FontSize, rtb.SelectionFont.Style)
                            ElseIf family.IsStyleAvailable(FontStyle.Regular) Then
                                selectedFont = New Font(_FontName, _FontSize, FontStyle.Regular)
                            ElseIf family.IsStyleAvailable(FontStyle.Italic) Then
                                selectedFont = New Font(_FontName, _FontSize, FontStyle.Italic)
                            ElseIf family.IsStyleAvailable(FontStyle.Bold) Then
                                selectedFont = New Font(_FontName, _FontSize, FontStyle.Bold)
                            ElseIf family.IsStyleAvailable(FontStyle.Underline) Then
                                selectedFont = New Font(_FontName, _FontSize, FontStyle.Underline)
                            End If
                            ' Each font replaced in the loop is disposed, except the source box's
                            ' own Font, which that box still uses.
                            If oldFont IsNot selectedFont AndAlso oldFont IsNot _RichTextBox.Font Then oldFont.Dispose()
                        End If
                        rtb.SelectionFont = selectedFont
                    Next
                    ' The last font created is disposed and selectedFont is reset to the box's
                    ' Font, so the disposal check on a later pass never compares against a font
                    ' that has already been released.
                    If selectedFont IsNot _RichTextBox.Font Then selectedFont.Dispose()
                    selectedFont = _RichTextBox.Font
                    strFormattedText = rtb.Rtf
                End Using
            End If
        Next
        Return strFormattedText
        Exit Function
    End Function


    ''' <summary>
    ''' Switches bold, italic or underline on the current selection, as chosen by strOperation
    ''' ("ToBold", "ToItalic" or "ToUnderline"), and flips the Checked state of the given toolbar
    ''' button. The new font copies the selection font with only its style changed. The button is
    ''' flipped rather than set from the result, so it only shows the right state if it matched the
    ''' selection beforehand; subReInitalizeRTF restores that match.
    ''' </summary>
    Sub DoRTFChangeFontStyle(ByRef rtxtX As RichTextBox, ByRef tsbX As ToolStripButton, strFontSize As String, _
                            strOperation As String)

        Dim dblFontSize As Single
        If Len(strFontSize) = 0 Then
            dblFontSize = 8
        Else
            dblFontSize = strFontSize
        End If

        Dim fnFont As System.Drawing.Font = New System.Drawing.Font(rtxtX.SelectionFont, _
                                            CType(DoReturnFontStyle(rtxtX.SelectionFont.Style, _
                                            strOperation), System.Drawing.FontStyle))
        rtxtX.SelectionFont = fnFont

        If tsbX.Checked = True Then
            tsbX.Checked = False
        Else
            tsbX.Checked = True
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns the style after switching one flag on or off. FontStyle values are flags (Regular 0,
    ''' Bold 1, Italic 2, Underline 4), so each sum in the cases is a combined style. Example:
    ''' Bold+Italic is 3; "ToBold" yields Italic (2) and "ToUnderline" yields 7. Only the eight
    ''' mixes of these three flags are listed. A style that includes Strikeout (8), or an unknown
    ''' operation, matches no case, and the function returns 0, which is Regular.
    ''' </summary>
    Function DoReturnFontStyle(ByVal intFontStyle As Integer, _
                                ByVal strOperation As String) As Integer


        Select Case strOperation

            Case "ToBold"
                Select Case intFontStyle
                    Case FontStyle.Regular
                        DoReturnFontStyle = FontStyle.Bold
                    Case FontStyle.Bold
                        DoReturnFontStyle = FontStyle.Regular
                    Case FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic
                    Case FontStyle.Bold + FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Italic
                    Case FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Underline
                    Case FontStyle.Bold + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Underline
                    Case FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                    Case FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Italic + FontStyle.Underline
                End Select

            Case "ToItalic"
                Select Case intFontStyle
                    Case FontStyle.Regular
                        DoReturnFontStyle = FontStyle.Italic
                    Case FontStyle.Bold
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic
                    Case FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Regular
                    Case FontStyle.Bold + FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Bold
                    Case FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Italic + FontStyle.Underline
                    Case FontStyle.Bold + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                    Case FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Underline
                    Case FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Underline
                End Select

            Case "ToUnderline"
                Select Case intFontStyle
                    Case FontStyle.Regular
                        DoReturnFontStyle = FontStyle.Underline
                    Case FontStyle.Bold
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Underline
                    Case FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Italic + FontStyle.Underline
                    Case FontStyle.Bold + FontStyle.Italic
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                    Case FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Regular
                    Case FontStyle.Bold + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold
                    Case FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Italic
                    Case FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                        DoReturnFontStyle = FontStyle.Bold + FontStyle.Italic
                End Select

        End Select
    End Function

    ''' <summary>
    ''' Prepares the toolbar: it lists every installed font family, offers sizes 8 to 16, and
    ''' enables undo and redo from the box's state. If the box already holds text, the combo boxes
    ''' show the font at the selection. Otherwise the stored defaults are applied, falling back to
    ''' Times New Roman, size 8 and black when a setting is an empty string. Each call appends the
    ''' families and sizes again, so repeated calls repeat the entries.
    ''' </summary>
    Sub subInitializeTextEditor(ByRef _ToolStripComboboxFont As ToolStripComboBox, _
                                ByRef _ToolStripComboboxFontSize As ToolStripComboBox, _
                                ByRef _ToolStripColorPicker As OfficePickers.ColorPicker.ToolStripColorPicker, _
                                ByRef _RichTextBox As RichTextBox, _
                                ByRef _ToolStripButtonUndo As ToolStripButton, _
                                ByRef _ToolStripButtonRedo As ToolStripButton)

        Dim selectedFont As Font = _RichTextBox.Font
        Dim families() As FontFamily = System.Drawing.FontFamily.Families()
        For Each family As FontFamily In families

            _ToolStripComboboxFont.Items.Add(family.Name)

        Next

        _ToolStripComboboxFontSize.Items.Add("8")
        _ToolStripComboboxFontSize.Items.Add("10")
        _ToolStripComboboxFontSize.Items.Add("12")
        _ToolStripComboboxFontSize.Items.Add("14")
        _ToolStripComboboxFontSize.Items.Add("16")

        _ToolStripButtonUndo.Enabled = _RichTextBox.CanUndo
        _ToolStripButtonRedo.Enabled = _RichTextBox.CanRedo

        If _RichTextBox.TextLength > 0 Or _RichTextBox.Text <> "" Then
            selectedFont = _RichTextBox.SelectionFont
            _ToolStripComboboxFont.Text = selectedFont.Name
            _ToolStripComboboxFontSize.Text = selectedFont.Size
        Else
            Dim strDefaultFont As String = strGlobalTxtEditor_Font
            If strDefaultFont = "" Then
                _ToolStripComboboxFont.Text = "Times New Roman"
                strDefaultFont = "Times New Roman"
            Else
                _ToolStripComboboxFont.Text = strDefaultFont
            End If

            Dim strFontsize As String = strGlobalTxtEditor_FontSize
            If strFontsize = "" Then
                _ToolStripComboboxFontSize.Text = "8"
                strFontsize = "8"
            Else
                _ToolStripComboboxFontSize.Text = strFontsize
            End If

            Dim strFontColor As String = strGlobalTxtEditor_FontColor
            If strFontColor = "" Then
                _RichTextBox.ForeColor = Color.Black
                strFontColor = "Black"
            Else
                _RichTextBox.ForeColor = Color.FromName(strFontColor)
            End If
            ' The picker is set from the colour name even when the fallback is used, which is why
            ' strFontColor was given "Black" above.
            _ToolStripColorPicker.Color = Color.FromName(strFontColor)

            ' The size is read back from the combo box, so it is either the stored setting or the
            ' fallback "8".
            Dim dblFontsize As Single = CSng(_ToolStripComboboxFontSize.Text)
            ' Uses the same style fallback as funcRTFChangeFontOfSelectedText. If no installed
            ' family is named strDefaultFont, selectedFont stays the box's current Font, and the
            ' assignments below leave the box as it was.
            For Each family As FontFamily In families

                If family.Name = strDefaultFont Then

                    If family.IsStyleAvailable(_RichTextBox.SelectionFont.Style) Then
                        selectedFont = New Font(_ToolStripComboboxFont.Text, dblFontsize, _RichTextBox.SelectionFont.Style)
                    ElseIf family.IsStyleAvailable(FontStyle.Regular) Then
                        selectedFont = New Font(_ToolStripComboboxFont.Text, dblFontsize, FontStyle.Regular)
                    ElseIf family.IsStyleAvailable(FontStyle.Italic) Then
                        selectedFont = New Font(_ToolStripComboboxFont.Text, dblFontsize, FontStyle.Italic)
                    ElseIf family.IsStyleAvailable(FontStyle.Bold) Then
                        selectedFont = New Font(_ToolStripComboboxFont.Text, dblFontsize, FontStyle.Bold)
                    ElseIf family.IsStyleAvailable(FontStyle.Underline) Then
                        selectedFont = New Font(_ToolStripComboboxFont.Text, dblFontsize, FontStyle.Underline)
                    End If
                End If
            Next

            ' Setting both Font and SelectionFont makes typing in the empty box start in the
            ' default font.
            _RichTextBox.Font = selectedFont
            _RichTextBox.SelectionFont = selectedFont

        End If

    End Sub

    ''' <summary>
    ''' Brings the toolbar in line with the font and colour at the selection. When the selection
    ''' mixes fonts, SelectionFont is Nothing and nothing is changed. The combo boxes are only
    ''' written when their text differs. Each of the eight combinations of Bold, Italic and
    ''' Underline sets all three buttons. A style that includes Strikeout matches no case and leaves
    ''' the buttons as they were.
    ''' </summary>
    Sub subReInitalizeRTF(rtf As RichTextBox,
                          ByRef tscbFont As ToolStripComboBox,
                          ByRef tscbFontSize As ToolStripComboBox,
                          ByRef tsbBold As ToolStripButton,
                          ByRef tsbItalic As ToolStripButton,
                          ByRef tsbUnderline As ToolStripButton,
                          ByRef tscpColor As OfficePickers.ColorPicker.ToolStripColorPicker)

        Dim selectedFont As Font = rtf.SelectionFont

        If Not IsNothing(selectedFont) Then
            If tscbFont.Text <> selectedFont.Name Then
                tscbFont.Text = selectedFont.Name
            End If
            ' The size is compared as text: a 10-point font gives "10", so a combo box already
            ' showing "10" is left alone.
            If tscbFontSize.Text <> selectedFont.Size.ToString() Then
                tscbFontSize.Text = selectedFont.Size.ToString()
            End If

            Select Case selectedFont.Style
                Case FontStyle.Regular
                    tsbBold.Checked = False
                    tsbItalic.Checked = False
                    tsbUnderline.Checked = False
                Case FontStyle.Bold
                    tsbBold.Checked = True
                    tsbItalic.Checked = False
                    tsbUnderline.Checked = False
                Case FontStyle.Italic
                    tsbBold.Checked = False
                    tsbItalic.Checked = True
                    tsbUnderline.Checked = False
                Case FontStyle.Bold + FontStyle.Italic
                    tsbBold.Checked = True
                    tsbItalic.Checked = True
                    tsbUnderline.Checked = False
                Case FontStyle.Underline
                    tsbBold.Checked = False
                    tsbItalic.Checked = False
                    tsbUnderline.Checked = True
                Case FontStyle.Bold + FontStyle.Underline
                    tsbBold.Checked = True
                    tsbItalic.Checked = False
                    tsbUnderline.Checked = True
                Case FontStyle.Italic + FontStyle.Underline
                    tsbBold.Checked = False
                    tsbItalic.Checked = True
                    tsbUnderline.Checked = True
                Case FontStyle.Bold + FontStyle.Italic + FontStyle.Underline
                    tsbBold.Checked = True
                    tsbItalic.Checked = True
                    tsbUnderline.Checked = True
            End Select

            tscpColor.Color = rtf.SelectionColor
        End If
    End Sub

End Module
