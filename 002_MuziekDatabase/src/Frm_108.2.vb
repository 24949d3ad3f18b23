' Builds search rules for tracks: the field picked in cbFieldTrack decides which value editor is
' shown, where it sits and which conditions are offered, and the editors' events store the chosen
' value as a string in strValueTrack (strValueAlbum for the album checkbox and date). Adding a
' rule and searching both go through funcAddRuleTrack. A search first adds the pending rule unless
' blRuleTrackAdded is already set, then builds the include list from lstvRulesTrack and runs
' subSearchTrack. The Imports line lets helpers such as DoFillComboBox, NZ_str and
' pub_DB_Server_Type be used unqualified.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_108
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Pending album value as a string. The album checkbox stores "True" or "False" here; the album
	''' date picker stores a date formatted for the database type.
	''' </summary>
	Private strValueAlbum As String
	''' <summary>
	''' Pending track value as a string, written by whichever value editor is active. The field
	''' handler resets it to "" for free-text, list and date fields, and to "FALSE" for checkbox
	''' fields.
	''' </summary>
	Private strValueTrack As String
	Private strUserCheckboxLabelTrack1 As String ' demo
	Private strUserCheckboxLabelTrack2 As String ' streaming
	Private strUserCheckboxLabelTrack3 As String 'maxi-single
	Private strUserCheckboxLabelTrack4 As String ' promotie
	Private strUserCheckboxLabelTrack5 As String ' collage
	Private strEigenSchijfLabel As String
	''' <summary>
	''' Cleared on every field change. While it is False, a search first tries to add the pending
	''' rule.
	''' </summary>
	Private blRuleTrackAdded As Boolean

	''' <summary>
	''' Declared WithEvents so the Handles clauses below can bind to these controls.
	''' </summary>
	Friend WithEvents lstvRulesTrack As System.Windows.Forms.ListView
	Friend WithEvents cbValueTrack As System.Windows.Forms.ComboBox
	Friend WithEvents txtValueTrack As System.Windows.Forms.TextBox
	Friend WithEvents cbConditionTrack As System.Windows.Forms.ComboBox
	Friend WithEvents cbFieldTrack As System.Windows.Forms.ComboBox
	Friend WithEvents chkTrack As System.Windows.Forms.CheckBox
	Friend WithEvents chkAlbum As System.Windows.Forms.CheckBox
	Friend WithEvents dtpAlbum As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTrack As System.Windows.Forms.DateTimePicker

#Region "TRACK"

	''' <summary>
	''' The first Case that matches cbFieldTrack.Text wins, so a user label that equals an earlier
	''' literal such as "Cover" never reaches its own branch. Text that matches no Case leaves the
	''' editor, the conditions and strValueTrack as they were, but still clears blRuleTrackAdded.
	''' </summary>
	Private Sub cbFieldTrack_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFieldTrack.SelectedValueChanged
		' A new field means any rule added earlier no longer covers the current inputs, so a
		' search must add a rule again.
		blRuleTrackAdded = False
		Select Case cbFieldTrack.Text
			Case "Tijd"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				' Time gets only equality and ordering conditions; txtValueTrack_Leave turns its
				' text into an integer duration.
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Is kleiner dan", "Is groter dan"})
				strValueTrack = ""
			Case "Artiest"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Trackcredit - artiest"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Trackcredit - rol"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Titel"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Mediumtype"
				subObjectVisibilityTrack("COMBOBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
				' Unlike the film-type case, the value list here comes from a database query and
				' not from a fixed array.
				DoFillComboBox(cbValueTrack, "SELECT TBL_014.NAME FROM TBL_014 ORDER BY TBL_014.NAME", False)
			Case "Mediumnummer"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is kleiner dan", "Is groter dan"})
				strValueTrack = ""
			Case "Jaar"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Ligt voor", "Ligt na", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Componist"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Genre"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Trackinfo"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Uitvoering"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Geremasterd"
				' Every checkbox field follows the same pattern: only "Is gelijk aan" is offered
				' and it is preselected. strValueTrack is preset to "FALSE", so an unticked box
				' still yields a value even if CheckedChanged never fires.
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Geremasterd"
				strValueTrack = "FALSE"
			Case "Nummer 1"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Nummer 1"
				strValueTrack = "FALSE"
			Case "Cover"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Cover"
				strValueTrack = "FALSE"
			Case "Nieuwe versie"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Nieuwe versie"
				strValueTrack = "FALSE"
			Case "Cover / Nieuwe versie - artiest"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Cover / Nieuwe versie - titel"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Cover / Nieuwe versie - jaar"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Kwaliteit"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Trefwoord"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Single versie"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Single versie"
				strValueTrack = "FALSE"
			Case "Ongemasterd"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Ongemasterd"
				strValueTrack = "FALSE"
			' The list shows readable names, and cbValueTrack_SelectedValueChanged maps each one
			' to the stored code, for example "TV-serie" to "TVSERIE".
			Case "Film / TV-serie / Musical / (Rock)opera - type"
				subObjectVisibilityTrack("COMBOBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				strValueTrack = ""
				cbValueTrack.Items.Clear()
				cbValueTrack.Items.AddRange(New String() {"Film", "Musical", "TV-serie", "(Rock)opera"})
			Case "Film / Musical / TV-serie / (Rock)opera - titel"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet"})
				strValueTrack = ""
			Case "Taal"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
			Case "Harddiskaudio"
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = "Harddiskaudio"
				strValueTrack = "FALSE"
			' These cases compare against labels held in fields rather than literals, so the
			' branch taken depends on what those fields contain at run time.
			Case strUserCheckboxLabelTrack1 ' demo
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strUserCheckboxLabelTrack1
				strValueTrack = "FALSE"
			Case strUserCheckboxLabelTrack2 ' streaming
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strUserCheckboxLabelTrack2
				strValueTrack = "FALSE"
			Case strUserCheckboxLabelTrack3 'maxi-single
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strUserCheckboxLabelTrack3
				strValueTrack = "FALSE"
			Case strUserCheckboxLabelTrack4 ' promotie
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strUserCheckboxLabelTrack4
				strValueTrack = "FALSE"
			Case strUserCheckboxLabelTrack5 ' collage
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strUserCheckboxLabelTrack5
				strValueTrack = "FALSE"
			' Unlike the other checkbox fields, this one also offers "Is niet gelijk aan".
			Case strEigenSchijfLabel 'eigen schijf
				subObjectVisibilityTrack("CHECKBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan"})
				cbConditionTrack.Text = "Is gelijk aan"
				chkTrack.Text = strEigenSchijfLabel
				strValueTrack = "FALSE"
			' The date variant of the same label is matched by appending " - datum", so it needs
			' its own branch with a date picker and before/after conditions.
			Case strEigenSchijfLabel & " - datum" 'eigen schijf - datum
				subObjectVisibilityTrack("DATETIMEPICKER")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Ligt voor", "Ligt na"})
				strValueTrack = ""
				' The picker is reset to the current moment, while strValueTrack stays "" until a
				' value is written.
				dtpTrack.Value = Now
			Case "Muziekuitgever"
				subObjectVisibilityTrack("TEXTBOX")
				subObjectLocationTrack(cbFieldTrack.Text)
				cbConditionTrack.Items.Clear()
				cbConditionTrack.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
				strValueTrack = ""
		End Select
	End Sub

	''' <summary>
	''' The Boolean result of funcAddRuleTrack is ignored here; only the search button acts on it.
	''' </summary>
	Private Sub btnRulesTrackAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRulesTrackAdd.Click
		funcAddRuleTrack()
	End Sub

	''' <summary>
	''' The value is read when focus leaves the box rather than on each change, so CStr gives "True"
	''' or "False".
	''' </summary>
	Private Sub chkAlbum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlbum.Leave
		strValueAlbum = CStr(chkAlbum.Checked)
	End Sub

	''' <summary>
	''' The format follows the database type: a day of 5 in month 3 becomes "5-3-yyyy" for MDB and
	''' "yyyy-03-05" for MySQL. Any other server type leaves strValueAlbum unchanged.
	''' </summary>
	Private Sub dtpAlbum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpAlbum.ValueChanged
		If pub_DB_Server_Type = "MDB" Then
			strValueAlbum = dtpAlbum.Value.ToString("d-M-yyyy")
		ElseIf pub_DB_Server_Type = "MySQL" Then
			strValueAlbum = dtpAlbum.Value.ToString("yyyy-MM-dd")
		End If
	End Sub

	''' <summary>
	''' Time text is normalised on leaving the box. Other fields copy the text unchanged.
	''' </summary>
	Private Sub txtValueTrack_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValueTrack.Leave
		If cbFieldTrack.Text = "Tijd" Then
			' Empty text becomes "0", so the helpers below always receive a value to work on.
			If txtValueTrack.Text.Length = 0 Then
				txtValueTrack.Text = "0"
			End If
			' Each step writes back into the box, so the user sees the result of DoDeleteHaakje
			' and ReturnTrackTijd.
			txtValueTrack.Text = DoDeleteHaakje(txtValueTrack.Text)
			txtValueTrack.Text = ReturnTrackTijd(txtValueTrack.Text, Me)
			' The duration is stored as a string. NZ_str supplies "" when the conversion yields no
			' value.
			strValueTrack = NZ_str(ConvertTrackDurationFromStringToInteger(txtValueTrack.Text), "")
		Else
			strValueTrack = txtValueTrack.Text
		End If
	End Sub

	''' <summary>
	''' When a text box is the active editor, focus moves to it so the value can be typed straight
	''' after choosing a condition.
	''' </summary>
	Private Sub cbConditionTrack_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConditionTrack.SelectedValueChanged
		If txtValueTrack.Visible = True Then
			txtValueTrack.Focus()
		End If
		' Empty and not-empty conditions need no value, so all four editors are disabled. Any
		' other condition enables all four, and visibility is left to subObjectVisibilityTrack.
		If cbConditionTrack.Text = "Is leeg" Or cbConditionTrack.Text = "Is niet leeg" Then
			cbValueTrack.Enabled = False
			txtValueTrack.Enabled = False
			chkTrack.Enabled = False
			dtpTrack.Enabled = False
		Else
			cbValueTrack.Enabled = True
			txtValueTrack.Enabled = True
			chkTrack.Enabled = True
			dtpTrack.Enabled = True
		End If
	End Sub

	''' <summary>
	''' The search runs only if a rule is in place: either one was added since the last field
	''' change, or funcAddRuleTrack succeeds now.
	''' </summary>
	Private Sub btnSearchTrack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchTrack.Click
		Dim blOK As Boolean
		' If funcAddRuleTrack returns False, the include list is not built and no search is run.
		If blRuleTrackAdded = False Then
			blOK = funcAddRuleTrack()
		Else
			blOK = True
		End If
		If blOK = True Then
			subLocalBuildIncludeList(lstvRulesTrack)
			subSearchTrack()
		End If
	End Sub

	''' <summary>
	''' For the film-type field, a display name maps to a fixed code, and text outside the four
	''' names leaves strValueTrack unchanged. For every other field the visible text is stored as it
	''' is.
	''' </summary>
	Private Sub cbValueTrack_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbValueTrack.SelectedValueChanged
		If cbFieldTrack.Text = "Film / TV-serie / Musical / (Rock)opera - type" Then
			Select Case cbValueTrack.Text
				Case "Film"
					strValueTrack = "FILM"
				Case "TV-serie"
					strValueTrack = "TVSERIE"
				Case "Musical"
					strValueTrack = "MUSICAL"
				Case "(Rock)opera"
					strValueTrack = "OPERA"
			End Select
		Else
			strValueTrack = cbValueTrack.Text
		End If
	End Sub

	''' <summary>
	''' Clearing all rules is left entirely to SetFormToInitialState.
	''' </summary>
	Private Sub btnRulesDeleteAllTrack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRulesDeleteAllTrack.Click
		SetFormToInitialState()
	End Sub

	''' <summary>
	''' Deletes only when exactly one rule is selected. CheckIfOperatorIsVisible then runs in every
	''' case, even if nothing was removed.
	''' </summary>
	Private Sub btnRulesDeleteTrack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRulesDeleteTrack.Click
		If lstvRulesTrack.SelectedItems.Count = 1 Then
			lstvRulesTrack.SelectedItems(0).Remove()
		End If
		CheckIfOperatorIsVisible()
		' When one rule remains and it still has text, its text is cleared and its Tag is trimmed
		' to the part after the first space, searching from position 2.
		If lstvRulesTrack.Items.Count = 1 Then
			If lstvRulesTrack.Items(0).Text <> "" Then
				With lstvRulesTrack.Items(0)
					.Text = ""
					' Example: Tag "X Titel" gives InStr 2, Mid start 3 and length 7-2+1=6, so the
					' Tag becomes "Titel". If there is no space, InStr returns 0 and Mid returns
					' the whole Tag.
					.Tag = Mid(CStr(.Tag), InStr(2, CStr(.Tag), " ") + 1, Len(.Tag) - InStr(2, CStr(.Tag), " ") + 1) ' Bewaar enkel de name van het eerste rij label
				End With
			End If
		End If
	End Sub

	''' <summary>
	''' Fires on every toggle and stores "True" or "False", overwriting the "FALSE" preset from the
	''' field handler.
	''' </summary>
	Private Sub chkTrack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTrack.CheckedChanged
		strValueTrack = CStr(chkTrack.Checked)
	End Sub

#End Region

End Class
