' Builds four panels for a music database form: artists born on today's day and month, artists who
' died on it, and two grids of picture tiles for artist and album galleries. Each date list takes
' two steps: a Get method queries the database into a list field, then a Populate method turns
' that list into stacked link labels, so Get must run before Populate. funcLocalGetAge supplies
' the age and years-since-death figures, and its -1 result for unusable dates is what the deceased
' panel tests to pick a shorter notation. subLocalGetPicturesArtists fills lstPictures_Artist with
' artist photos, picked at random when there are more photos than gallery tiles.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_005
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Filled by subLocalGetBirthdays and read by subLocalPopulatePanelBirthday; the Get method
	''' only adds to it, so the list must already exist before it runs.
	''' </summary>
	Private lstBirthday As List(Of classBirthday)
	''' <summary>
	''' Same role for people who died on today's date, filled by subLocalGetDeceased and read by
	''' subLocalPopulatePanelDeceased.
	''' </summary>
	Private lstDeceased As List(Of classBirthday)
	''' <summary>
	''' Cleared and rebuilt on every call to subLocalGetPicturesArtists, one entry per chosen photo.
	''' </summary>
	Private lstPictures_Artist As List(Of classPictureArtistInfo)

	Friend WithEvents pnlBirthdayHeader As System.Windows.Forms.Panel
	''' <summary>
	''' Acts as a template: the generated labels copy its font, and its height is used as one text
	''' line when sizing them.
	''' </summary>
	Friend WithEvents llReference As System.Windows.Forms.LinkLabel

	''' <summary>
	''' Matches on text, not on a date type: DATUMA must begin with "dd-mm", so for 5 March the
	''' pattern is "05-03%" and the birth year is ignored.
	''' </summary>
	Public Sub subLocalGetBirthdays()
		Dim strSQL As String
		Dim qryResult As New qryOutputDataSet
		Dim strDate As String
		Dim strDay As String
		Dim strMonth As String
		Dim strFilter As String
		strFilter = ""
		strMonth = Month(Today).ToString("00")
		strDay = DateAndTime.Day(Today).ToString("00")
		strDate = strDay & "-" & strMonth
		strFilter = " ORDER BY TBL_101.ARTIEST"
		' Chr(34) wraps the pattern in double quotes as the string literal. Only rows with PERSOON
		' true are read, sorted by artist name.
		strSQL = "Select TBL_101.ARTIEST, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.ARTIEST_ID FROM TBL_101 INNER JOIN TBL_501 On TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID WHERE TBL_501.PERSOON = True And TBL_501.DATUMA Like " & Chr(34) & strDate & "%" & Chr(34) & strFilter
		qryResult = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
		' A return value of 0 means rows came back, 1 raises the shared connection-lost flag, and
		' 2 means a real empty result; the dataset is disposed only in the 0 branch.
		Select Case qryResult.intReturnvalue
			Case 0
				If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
					For Each rowQuery As DataRow In qryResult.dsResults.Tables(0).Rows
						Dim intAge As Int16
						Dim intYearsDeceased As Int16 = 0
						Dim blDeceased As Boolean
						Dim tmpBirthday As New classBirthday
						tmpBirthday.ARTIEST_ID = rowQuery("ARTIEST_ID")
						tmpBirthday.ARTIEST = rowQuery("ARTIEST")
						' The year is the last four characters of the stored text, so "05-03-1947"
						' yields "1947"; an empty or null date leaves YEAR_A unset.
						If NZ_str(rowQuery("DATUMA"), "").Length > 0 Then tmpBirthday.YEAR_A = Strings.Right(rowQuery("DATUMA"), 4)
						' When a death date exists, the age is counted up to the death and
						' YEARS_DECEASED up to today. Otherwise the age runs up to today and
						' YEARS_DECEASED stays 0.
						If NZ_str(rowQuery("DATUMB"), "").Length > 0 Then
							tmpBirthday.YEAR_B = Strings.Right(rowQuery("DATUMB"), 4)
							intAge = funcLocalGetAge(rowQuery("DATUMA"), rowQuery("DATUMB"))
							tmpBirthday.YEARS_DECEASED = funcLocalGetAge(rowQuery("DATUMB"), Now.ToShortDateString)
						Else
							tmpBirthday.YEAR_B = ""
							intAge = funcLocalGetAge(rowQuery("DATUMA"), Now.ToShortDateString)
							tmpBirthday.YEARS_DECEASED = 0
						End If
						tmpBirthday.AGE = intAge
						' A null DATUMB turns into an empty string through ToString, so the person
						' counts as living.
						If rowQuery("DATUMB").ToString.Length > 0 Then
							blDeceased = True
						Else
							blDeceased = False
						End If
						tmpBirthday.IS_DECEASED = blDeceased
						lstBirthday.Add(tmpBirthday)
					Next
				End If
				qryResult.dsResults.Dispose()
			Case 1
				blDatabaseConnectionLost = True
			Case 2
				'Werkelijk geen resultaat; niets doen...
		End Select
	End Sub
	''' <summary>
	''' Stacks one LinkLabel per list entry from the top of the content panel, each placed right
	''' below the previous one. All labels share one Click handler, and an empty list shows a
	''' centred placeholder instead.
	''' </summary>
	Public Sub subLocalPopulatePanelBirthday()
		Dim intTop As Integer = 8
		Dim intLeft As Integer = 0
		Dim intDeceasedTop As Integer = llReference.Height + 5
		Dim llDeceased As LinkLabel
		Dim intNo As Int16 = 0
		Dim intDeceasedTextColorCode As Int16
		'Get data into panel.
		For Each item As classBirthday In lstBirthday
			llDeceased = New LinkLabel
			AddHandler llDeceased.Click, AddressOf llBirthday_Click
			llDeceased.BorderStyle = BorderStyle.None
			llDeceased.Font = llReference.Font
			llDeceased.Name = "ll" & intNo
			llDeceased.Top = intTop
			llDeceased.Left = intLeft
			' Leaves room for a vertical scrollbar, so text is not hidden once AutoScroll shows
			' one.
			llDeceased.Width = pnlBirthdayContent.ClientRectangle.Width - llDeceased.Left - SystemInformation.VerticalScrollBarWidth
			' For living people, notations that need a death year fall back: 2 becomes 1, 3
			' becomes 0, 4 becomes 6 (name only) and 5 becomes 7 (birth year). Notations 0, 1, 6
			' and 7 pass through unchanged. Deceased people keep the global notation as it is.
			If item.IS_DECEASED = False Then
				intDeceasedTextColorCode = intGlobalBirthdayNotation
				If intGlobalBirthdayNotation = 2 Then
					intDeceasedTextColorCode = 1
				ElseIf intGlobalBirthdayNotation = 3 Then
					intDeceasedTextColorCode = 0
				ElseIf intGlobalBirthdayNotation = 4 Then
					intDeceasedTextColorCode = 6
				ElseIf intGlobalBirthdayNotation = 5 Then
					intDeceasedTextColorCode = 7
				End If
			Else
				intDeceasedTextColorCode = intGlobalBirthdayNotation
			End If
			Select Case intDeceasedTextColorCode
				Case 0 'Years
					llDeceased.Text = item.ARTIEST & " (" & item.AGE & " jaar)"
				Case 1 'Year1, years
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & ", " & item.AGE & " jaar)"
				Case 2 'Year1-year2, years
					' Notations 2 to 5 add Chr(134) after the text as a marker for a deceased
					' person.
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & " - " & item.YEAR_B & ", " & item.AGE & " jaar) " & Chr(134)
				Case 3 'year2, years
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_B & ", " & item.AGE & " jaar) " & Chr(134)
				Case 4 'year2, years since deceased
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_B & ", " & item.YEARS_DECEASED & " jaar " & Chr(134) & ")"
				Case 5 'Year1-year2, years since deceased
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & " - " & item.YEAR_B & ", " & item.YEARS_DECEASED & " jaar " & Chr(134) & ")"
				Case 6 'Nothing
					llDeceased.Text = item.ARTIEST
				Case 7 'Year1
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & ")"
			End Select
			' A LinkLabel treats a single & as a mnemonic prefix, so doubling it makes names such
			' as "Simon & Garfunkel" show the ampersand.
			llDeceased.Text = Replace(llDeceased.Text, "&", "&&")
			llDeceased.Margin = New Padding(0, 0, 0, 0)
			' The artist id rides on the label, because the shared handler has no other way to
			' tell the rows apart.
			llDeceased.Tag = item.ARTIEST_ID
			llDeceased.AutoSize = False
			' AutoSize is off, so the height is set by hand as wrapped lines times one reference
			' line. Example: preferred width 450 on a 200-pixel label gives Ceiling(2.25) = 3
			' lines, so 3 × line height + 3.
			llDeceased.Height = Math.Ceiling(llDeceased.PreferredWidth / llDeceased.Width) * llReference.Height + 3
			pnlBirthdayContent.Controls.Add(llDeceased)
			intTop += llDeceased.Height
			intNo += 1
		Next
		' The placeholder fills the whole panel and uses an italic copy of the label's own font.
		If lstBirthday.Count = 0 Then 'No birthdays; put in a placeholder.
			Dim lblDummy As New Label
			lblDummy.Text = "Op deze dag is niemand jarig."
			lblDummy.Dock = DockStyle.Fill
			lblDummy.TextAlign = ContentAlignment.MiddleCenter
			Dim myFont As New Font(lblDummy.Font.Name, lblDummy.Font.Size, FontStyle.Italic)
			lblDummy.Font = myFont
			lblDummy.AutoSize = False
			pnlBirthdayContent.Controls.Add(lblDummy)
		End If
		pnlBirthdayContent.AutoScroll = True
	End Sub
	''' <summary>
	''' Same query as subLocalGetBirthdays, but matches today's "dd-mm" against the death date
	''' DATUMB.
	''' </summary>
	Public Sub subLocalGetDeceased()
		Dim strSQL As String
		Dim qryResult As New qryOutputDataSet
		Dim strDate As String
		Dim strDay As String
		Dim strMonth As String
		Dim strFilter As String
		strFilter = ""
		strMonth = Month(Today).ToString("00")
		strDay = DateAndTime.Day(Today).ToString("00")
		strDate = strDay & "-" & strMonth
		strFilter = " ORDER BY TBL_101.ARTIEST"
		strSQL = "Select TBL_101.ARTIEST, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.ARTIEST_ID FROM TBL_101 INNER JOIN TBL_501 On TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID WHERE TBL_501.PERSOON = True And TBL_501.DATUMB Like " & Chr(34) & strDate & "%" & Chr(34) & strFilter
		qryResult = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
		Select Case qryResult.intReturnvalue
			Case 0
				If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
					For Each rowQuery As DataRow In qryResult.dsResults.Tables(0).Rows
						Dim blDeceased As Boolean
						Dim tmpDeceased As New classBirthday
						tmpDeceased.ARTIEST_ID = rowQuery("ARTIEST_ID")
						tmpDeceased.ARTIEST = rowQuery("ARTIEST")
						If NZ_str(rowQuery("DATUMA"), "").Length > 0 Then tmpDeceased.YEAR_A = Strings.Right(rowQuery("DATUMA"), 4)
						tmpDeceased.YEAR_B = Strings.Right(rowQuery("DATUMB"), 4)
						' A missing birth date becomes "", which funcLocalGetAge turns into -1;
						' the deceased panel depends on that value.
						tmpDeceased.AGE = funcLocalGetAge(NZ_str(rowQuery("DATUMA"), ""), rowQuery("DATUMB"))
						tmpDeceased.YEARS_DECEASED = funcLocalGetAge(rowQuery("DATUMB"), Now.ToShortDateString)
						' Every row here matched on DATUMB, so this always ends up True.
						If rowQuery("DATUMB").ToString.Length > 0 Then
							blDeceased = True
						Else
							blDeceased = False
						End If
						tmpDeceased.IS_DECEASED = blDeceased
						lstDeceased.Add(tmpDeceased)
					Next
				End If
				qryResult.dsResults.Dispose()
			Case 1
				blDatabaseConnectionLost = True
			Case 2
				'Werkelijk geen resultaat; niets doen...
		End Select
	End Sub

	''' <summary>
	''' Works like the birthday panel, but here the notation depends on whether an age could be
	''' calculated.
	''' </summary>
	Public Sub subLocalPopulatePanelDeceased()
		Dim intTop As Integer = 8
		Dim intLeft As Integer = 0
		Dim intDeceasedTop As Integer = llReference.Height + 5
		Dim llDeceased As LinkLabel
		Dim intNo As Int16 = 0
		Dim intDeceasedTextColorCode As Int16

		'Get data into panel.
		For Each item As classBirthday In lstDeceased
			llDeceased = New LinkLabel
			AddHandler llDeceased.Click, AddressOf llDeceased_Click
			llDeceased.Font = llReference.Font
			llDeceased.Name = "ll" & intNo
			llDeceased.Top = intTop
			llDeceased.Left = intLeft
			llDeceased.Width = pnlDeceasedContent.ClientRectangle.Width - llDeceased.Left - SystemInformation.VerticalScrollBarWidth
			' AGE is -1 when a birth or death date could not be parsed. Notations that show the
			' age then fall back: 0 and 1 to 6 (name only), 2 and 3 to 7 (death year), and 5 to 4
			' (death year with years since death).
			If item.AGE = -1 Then
				intDeceasedTextColorCode = intGlobalDeceasedNotation
				If intGlobalDeceasedNotation = 0 Then 'Years; therefore not availabe.
					intDeceasedTextColorCode = 6
				ElseIf intGlobalDeceasedNotation = 1 Then 'Year1; Years not availabe.
					intDeceasedTextColorCode = 6
				ElseIf intGlobalDeceasedNotation = 2 Then 'Year1-year2; years not availabe.
					intDeceasedTextColorCode = 7
				ElseIf intGlobalDeceasedNotation = 3 Then 'Year2; Years not availabe.
					intDeceasedTextColorCode = 7
				ElseIf intGlobalDeceasedNotation = 5 Then 'Year1-year2; Yrs since deceased: Switch to year2, years since deceased.
					intDeceasedTextColorCode = 4
				End If
			Else
				intDeceasedTextColorCode = intGlobalDeceasedNotation
			End If
			Select Case intDeceasedTextColorCode
				Case 0 'Years
					llDeceased.Text = item.ARTIEST & " (" & item.AGE & ")"
				Case 1 'Year1, years
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & ", " & item.AGE & " jaar)"
				Case 2 'Year1-year2, years
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & " - " & item.YEAR_B & ", " & item.AGE & " jaar)"
				Case 3 'year2, years
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_B & ", " & item.AGE & " jaar)"
				Case 4 'year2, years since deceased
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_B & ", " & item.YEARS_DECEASED & " jaar " & Chr(134) & ")"
				Case 5 'Year1-year2, years since deceased
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_A & " - " & item.YEAR_B & ", " & item.YEARS_DECEASED & " jaar " & Chr(134) & ")"
				Case 6 'Nothing
					llDeceased.Text = item.ARTIEST
				' Here notation 7 shows the death year YEAR_B, while the birthday panel shows the
				' birth year for the same code.
				Case 7 'Year2
					llDeceased.Text = item.ARTIEST & " (" & item.YEAR_B & ")"
			End Select
			llDeceased.Text = Replace(llDeceased.Text, "&", "&&")
			llDeceased.Margin = New Padding(0, 0, 0, 0)
			llDeceased.Tag = item.ARTIEST_ID
			llDeceased.AutoSize = False
			llDeceased.Height = Math.Ceiling(llDeceased.PreferredWidth / llDeceased.Width) * llReference.Height + 3
			pnlDeceasedContent.Controls.Add(llDeceased)
			intTop += llDeceased.Height
			intNo += 1
		Next
		If lstDeceased.Count = 0 Then 'No deceased; put in a placeholder.
			Dim lblDummy As New Label
			lblDummy.Text = "Op deze dag is niemand overleden."
			lblDummy.Dock = DockStyle.Fill
			lblDummy.TextAlign = ContentAlignment.MiddleCenter
			Dim myFont As New Font(lblDummy.Font.Name, lblDummy.Font.Size, FontStyle.Italic)
			lblDummy.Font = myFont
			lblDummy.AutoSize = False
			pnlDeceasedContent.Controls.Add(lblDummy)
		End If
		pnlDeceasedContent.AutoScroll = True
	End Sub
	''' <summary>
	''' Fills the artist gallery panel with a grid of empty tiles, each a picture box over a caption
	''' label, sized to fit as many whole tiles as possible.
	''' </summary>
	Public Sub subLocalInitializePanelArtistGallery()
		Dim intArtist As Int16 = 0
		Dim intPictureSize As Int16
		Dim intLabelheight As Int16 = 26
		Dim intTotalheight As Int16
		Dim intTotalWidth As Int16
		' The size setting gives square pictures of 90, 120 or 150 pixels, and each tile adds a
		' 26-pixel caption below.
		Select Case intGlobalMDV_PictureBoxSize_Artist
			Case 0 'Small
				intPictureSize = 90
			Case 1 'Medium
				intPictureSize = 120
			Case 2 'Large
				intPictureSize = 150
		End Select
		intTotalheight = intPictureSize + intLabelheight
		intTotalWidth = intPictureSize
		' Columns and rows are how many tiles plus margins fit. Example: width 600, margin 10,
		' size 120 gives Floor(590/130) = 4 columns; height 400 with tile height 146 gives
		' Floor(390/156) = 2 rows, so 8 tiles.
		Dim intHor As Int16 = Math.Floor((pnlArtistGalleryContent.ClientRectangle.Width - intControlMartin) / (intTotalWidth + intControlMartin))
		Dim intVer As Int16 = Math.Floor((pnlArtistGalleryContent.ClientRectangle.Height - intControlMartin) / (intTotalheight + intControlMartin))
		' The tile count is kept in intCountOfContainers_Artist for later use.
		intCountOfContainers_Artist = (intHor * intVer)
		' The leftover width is shared between the gaps, so the outer columns sit exactly one
		' margin from each edge. Example: (600 - 20 - 480) / 3 = 33.3, and the fourth tile starts
		' at 10 + Round(3 × 153.3) = 470, ending at 590.
		Dim sglMartin As Double = (pnlArtistGalleryContent.ClientRectangle.Width - (2 * intControlMartin) - (intHor * intTotalWidth)) / Math.Max(intHor - 1, 1)
		' The leftover height is split into rows + 1 equal gaps, above, between and below the
		' rows. Example: (400 - 292) / 3 = 36, giving tops at 36 and 218.
		Dim sglHorMartin As Double = (pnlArtistGalleryContent.ClientRectangle.Height - (intVer * intTotalheight)) / (intVer + 1)
		For intVert As Int16 = 1 To intVer
			For intHorz As Int16 = 1 To intHor
				Dim pnlArtist As New Panel
				Dim pictArtist As New PictureBox
				Dim lblArtist As New Label
				pnlArtist.Width = intTotalWidth
				pnlArtist.Height = intTotalheight
				pictArtist.Width = intPictureSize
				pictArtist.Height = intPictureSize
				pictArtist.Top = 0
				pictArtist.Left = 0
				pictArtist.Name = "pb_artiest_" & intArtist
				pictArtist.BorderStyle = BorderStyle.FixedSingle
				lblArtist.AutoSize = False
				lblArtist.Width = intPictureSize
				lblArtist.Height = intLabelheight
				lblArtist.Top = intPictureSize
				lblArtist.Left = 0
				lblArtist.TextAlign = ContentAlignment.MiddleCenter
				lblArtist.Text = ""
				lblArtist.BackColor = SystemColors.Control
				lblArtist.ForeColor = clrDefaultForeColor
				lblArtist.AutoEllipsis = True
				pnlArtist.Controls.Add(pictArtist)
				pnlArtist.Controls.Add(lblArtist)
				pnlArtist.Top = ((intVert - 1) * (intTotalheight + sglHorMartin)) + sglHorMartin
				pnlArtist.Left = (intControlMartin + Math.Round((intHorz - 1) * (intTotalWidth + sglMartin)))
				pnlArtistGalleryContent.Controls.Add(pnlArtist)
				intArtist += 1
			Next
		Next
	End Sub

	''' <summary>
	''' Builds the album gallery grid with the same sizing and spacing rules as the artist gallery,
	''' using the album size setting.
	''' </summary>
	Public Sub subLocalInitializePanelAlbumGallery()
		Dim intAlbum As Int16 = 0
		Dim intPictureSize As Int16
		Dim intLabelheight As Int16 = 26
		Dim intTotalheight As Int16
		Dim intTotalWidth As Int16
		Select Case intGlobalMDV_PictureBoxSize_Album
			Case 0 'Small
				intPictureSize = 90
			Case 1 'Medium
				intPictureSize = 120
			Case 2 'Large
				intPictureSize = 150
		End Select
		intTotalheight = intPictureSize + intLabelheight
		intTotalWidth = intPictureSize
		Dim intHor As Int16 = Math.Floor((pnlAlbumGalleryContent.ClientRectangle.Width - intControlMartin) / (intTotalWidth + intControlMartin))
		Dim intVer As Int16 = Math.Floor((pnlAlbumGalleryContent.ClientRectangle.Height - intControlMartin) / (intTotalheight + intControlMartin))
		' A panel narrower or shorter than one margin makes the Floor result -1. The tile count is
		' then 0, and the loops below do not run.
		If intHor = -1 Or intVer = -1 Then
			intCountOfContainers_Album = 0
		Else
			intCountOfContainers_Album = (intHor * intVer)
		End If
		Dim sglMartin As Double = (pnlAlbumGalleryContent.ClientRectangle.Width - (2 * intControlMartin) - (intHor * intTotalWidth)) / Math.Max(intHor - 1, 1)
		Dim sglHorMartin As Double = (pnlAlbumGalleryContent.ClientRectangle.Height - (intVer * intTotalheight)) / (intVer + 1)
		For intVert As Int16 = 1 To intVer
			For intHorz As Int16 = 1 To intHor
				Dim pnlAlbum As New Panel
				Dim pictAlbum As New PictureBox
				Dim lblAlbum As New Label
				pnlAlbum.Width = intTotalWidth
				pnlAlbum.Height = intTotalheight
				pictAlbum.Width = intPictureSize
				pictAlbum.Height = intPictureSize
				pictAlbum.Top = 0
				pictAlbum.Left = 0
				pictAlbum.Name = "pb_artiest_" & intAlbum
				pictAlbum.BorderStyle = BorderStyle.FixedSingle
				lblAlbum.AutoSize = False
				lblAlbum.Width = intPictureSize
				lblAlbum.Height = intLabelheight
				lblAlbum.Top = intPictureSize
				lblAlbum.Left = 0
				lblAlbum.TextAlign = ContentAlignment.MiddleCenter
				lblAlbum.BackColor = SystemColors.Control
				lblAlbum.ForeColor = clrDefaultForeColor
				lblAlbum.Text = ""
				lblAlbum.AutoEllipsis = True
				pnlAlbum.Controls.Add(pictAlbum)
				pnlAlbum.Controls.Add(lblAlbum)
				pnlAlbum.Top = ((intVert - 1) * (intTotalheight + sglHorMartin)) + sglHorMartin
				pnlAlbum.Left = (intControlMartin + Math.Round((intHorz - 1) * (intTotalWidth + sglMartin)))
				pnlAlbumGalleryContent.Controls.Add(pnlAlbum)
				intAlbum += 1
			Next
		Next
	End Sub
	''' <summary>
	''' Returns whole years between two date strings, subtracting one year when the later date's
	''' month and day come before the birth's. It returns 0 if either string is four characters long
	''' (a bare year), and -1 if either cannot be parsed, which includes an empty string.
	''' </summary>
	Public Function funcLocalGetAge(strDateBirth As String, strDateDeath As String) As Int16
		Dim datBirthday As Date
		Dim datDeathday As Date
		Dim blDateVar As Boolean
		Dim intAge As Int16
		blDateVar = True
		If Not Len(strDateBirth) = 4 And Not Len(strDateDeath) = 4 Then 'If only a year is given, the age is 0.
			If IsDate(strDateBirth) Then
				datBirthday = strDateBirth
			Else
				blDateVar = False
			End If
			If IsDate(strDateDeath) Then
				datDeathday = strDateDeath
			Else
				blDateVar = False
			End If
			If blDateVar Then
				' DateDiff by year counts only calendar-year changes; the week arguments do not
				' affect a year interval. Example: 15-08-1950 to 10-03-2000 gives 50, and since
				' March comes before August the result is 49.
				If Month(datDeathday) < Month(datBirthday) Then
					intAge = DateDiff(DateInterval.Year, datBirthday, datDeathday, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays) - 1
				ElseIf Month(datDeathday) = Month(datBirthday) And DateAndTime.Day(datDeathday) < DateAndTime.Day(datBirthday) Then
					intAge = DateDiff(DateInterval.Year, datBirthday, datDeathday, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays) - 1
				Else
					intAge = DateDiff(DateInterval.Year, datBirthday, datDeathday, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays)
				End If
			Else
				intAge = -1
			End If
		Else
			intAge = 0
		End If
		funcLocalGetAge = intAge
	End Function
	''' <summary>
	''' Insets the content panel 5 pixels on each side and starts it 35 pixels down, below the
	''' header.
	''' </summary>
	Private Sub pnlBirthday_Resize(sender As Object, e As EventArgs) Handles pnlBirthday.Resize
		pnlBirthdayHeader.Width = pnlBirthday.ClientRectangle.Width - 10
		pnlBirthdayContent.Width = pnlBirthday.ClientRectangle.Width - 10
		pnlBirthdayContent.Left = 5
		pnlBirthdayContent.Height = pnlBirthday.ClientRectangle.Height - 35
		pnlBirthdayContent.Top = 35
	End Sub

	Private Sub pnlDeceased_Resize(sender As Object, e As EventArgs) Handles pnlDeceased.Resize
		pnlDeceasedHeader.Width = pnlDeceased.ClientRectangle.Width - 10
		pnlDeceasedContent.Width = pnlDeceased.ClientRectangle.Width - 10
		pnlDeceasedContent.Height = pnlDeceased.ClientRectangle.Height - 35
		pnlDeceasedContent.Top = 35
	End Sub

	Private Sub pnlArtistGallery_Resize(sender As Object, e As EventArgs) Handles pnlArtistGallery.Resize
		pnlArtistGalleryHeader.Width = pnlArtistGallery.ClientRectangle.Width - 10
		pnlArtistGalleryContent.Width = pnlArtistGallery.ClientRectangle.Width - 10
		pnlArtistGalleryContent.Left = 5
		pnlArtistGalleryContent.Height = pnlArtistGallery.ClientRectangle.Height - 35
		pnlArtistGalleryContent.Top = 35
	End Sub

	Private Sub pnlAlbumGallery_Resize(sender As Object, e As EventArgs) Handles pnlAlbumGallery.Resize
		pnlAlbumGalleryHeader.Width = pnlAlbumGallery.ClientRectangle.Width - 10
		pnlAlbumGalleryContent.Height = pnlAlbumGallery.ClientRectangle.Height - 35
		pnlAlbumGalleryContent.Top = 35
	End Sub
	''' <summary>
	''' Loads every artist that has a photo file name and fills lstPictures_Artist, picking randomly
	''' when there are more photos than gallery tiles. _CountOfContainers must not exceed 1000, the
	''' size of the pick-tracking array.
	''' </summary>
	Public Sub subLocalGetPicturesArtists(_CountOfContainers As Integer, _ExecuteInParallelThread As Boolean)
		Dim strSQL As String
		Dim tmpDataset As New DataSet
		Dim rndAlbum As Integer
		Dim rndMovie As New Random
		Dim blFound As Boolean
		Dim intAddedImages(999) As Integer 'To avoid adding double rnd images
		Dim strPicturePath As String
		strPicturePath = strGlobalFolderArtistFoto
		strSQL = "Select TBL_501.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.FOTO FROM TBL_101 INNER JOIN TBL_501 On TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID WHERE TBL_501.FOTO <> '' AND TBL_501.FOTO IS NOT NULL;"
		If pub_DB_Server_Type = "MDB" Then
			Dim da As OleDb.OleDbDataAdapter
			Dim oleCon As New OleDb.OleDbConnection
			' When called from a background thread, it opens and closes its own connection rather
			' than sharing the main connection at the same time.
			If Not _ExecuteInParallelThread Then
				da = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)
			Else
				oleCon.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_DB_ConnectionString & ";User Id=admin;Password=" & strGlobalAccess2k16Password
				oleCon.Open()
				da = New OleDb.OleDbDataAdapter(strSQL, oleCon)
			End If
			' The table name given here does not matter, because the rows are later read from
			' Tables(0).
			da.Fill(tmpDataset, "TBL_027")
			If _ExecuteInParallelThread Then
				oleCon.Close()
				oleCon.Dispose()
			End If
		ElseIf pub_DB_Server_Type = "MySQL" Then
			Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
			Dim mysqlCon As New MySql.Data.MySqlClient.MySqlConnection
			If Not _ExecuteInParallelThread Then
				da = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)
			Else
				mysqlCon.ConnectionString = pub_DB_ConnectionString
				mysqlCon.Open()
				da = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, mysqlCon)
			End If
			da.Fill(tmpDataset, "Test")
			If _ExecuteInParallelThread Then
				mysqlCon.Close()
				mysqlCon.Dispose()
			End If
		End If
		lstPictures_Artist.Clear()
		' With more rows than tiles, distinct row indices are drawn by rejection: a random index
		' already picked sends control back to the label to draw again. Example: 10 rows and 4
		' tiles give 4 different random rows.
		If tmpDataset.Tables(0).Rows.Count > _CountOfContainers Then
			For intCount As Integer = 0 To _CountOfContainers - 1
VolgendeRecord:
				blFound = False
				'Shuffle; get random pictures
				rndAlbum = rndMovie.Next(0, tmpDataset.Tables(0).Rows.Count)
				For intCheck As Integer = 0 To intCount - 1
					If intAddedImages(intCheck) = rndAlbum Then
						blFound = True
					End If
				Next
				If blFound Then
					GoTo VolgendeRecord
				End If
				intAddedImages(intCount) = rndAlbum
				Dim tmpPictureArtistInfo As New classPictureArtistInfo
				tmpPictureArtistInfo.ARTIEST_ID = tmpDataset.Tables(0).Rows(rndAlbum).Item("ARTIEST_ID")
				tmpPictureArtistInfo.ARTIEST = tmpDataset.Tables(0).Rows(rndAlbum).Item("ARTIEST")
				' The folder and file name are joined by plain concatenation, so the folder
				' setting must already end with a path separator.
				tmpPictureArtistInfo.PICTURE_PATH = strPicturePath & tmpDataset.Tables(0).Rows(rndAlbum).Item("FOTO")
				lstPictures_Artist.Add(tmpPictureArtistInfo)
			Next
		Else
			' With no more rows than tiles, every row is used in query order, and any spare tiles
			' get no entry.
			For intCount As Integer = 0 To tmpDataset.Tables(0).Rows.Count - 1
				Dim tmpPictureArtistInfo As New classPictureArtistInfo
				tmpPictureArtistInfo.ARTIEST_ID = tmpDataset.Tables(0).Rows(intCount).Item("ARTIEST_ID")
				tmpPictureArtistInfo.ARTIEST = tmpDataset.Tables(0).Rows(intCount).Item("ARTIEST")
				tmpPictureArtistInfo.PICTURE_PATH = strPicturePath & tmpDataset.Tables(0).Rows(intCount).Item("FOTO")
				lstPictures_Artist.Add(tmpPictureArtistInfo)
			Next
		End If
		tmpDataset.Dispose()
	End Sub
End Class
