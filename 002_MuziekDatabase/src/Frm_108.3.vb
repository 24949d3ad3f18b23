Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' One rule of an advanced search: Text holds the operator ("", "En", "Of"), SubItems(1) the
''' description, Query the SELECT that returns the IDs the rule matches.
''' </summary>
Public Class cstmListviewRule_108
    Inherits ListViewItem

    ''' <summary>
    ''' Operator that joins this rule to the combined condition of the rules above it. LogicFirst is
    ''' given to the rule at the top of the list; subLocalBuildIncludeList starts from the first
    ''' rule with a query and ignores that rule's operator, and for later rules it treats anything
    ''' but LogicOr as AND.
    ''' </summary>
    Public Enum enumOperator
        LogicFirst
        LogicAnd
        LogicOr
    End Enum

    ''' <summary>
    ''' The SELECT must return a single ID column, because subLocalBuildIncludeList wraps it as
    ''' "{ID} IN (...)". A rule with an empty query is skipped there and adds neither text nor
    ''' values.
    ''' </summary>
    Public Property Query As String = ""
    ''' <summary>
    ''' Parameter values of this rule. subLocalBuildIncludeList appends them in rule order, so they
    ''' line up with the placeholders of the combined query that is passed to funcParameterSelect.
    ''' </summary>
    Public Property Values As New List(Of Object)
    ''' <summary>
    ''' Set by funcLocalAddRule from the operator combo box. It is reset to LogicFirst when a delete
    ''' leaves this rule at the top of the list.
    ''' </summary>
    Public Property logicalOperator As enumOperator = enumOperator.LogicFirst
End Class

''' <summary>
''' Row of the artist results. ArtistID feeds the open, export and verify menu items, and Verified
''' mirrors TBL_501.STATUS = "GECONTROLEERD" so the status column can be updated without a reload.
''' </summary>
Public Class cstmListviewItemArtist_108
    Inherits ListViewItem
    Public Property ArtistID As Integer
    Public Property Verified As Boolean
End Class

''' <summary>
''' Row of the album results. AlbumID is used to open, export and delete albums and to look up their
''' artist.
''' </summary>
Public Class cstmListviewItemAlbum_108
    Inherits ListViewItem
    Public Property AlbumID As Integer
    Public Property IsHDA As Boolean
End Class

''' <summary>
''' Row of the track results. AlbumID is kept so the album window opens without a lookup, and IsHDA
''' decides whether the track is handed to the player.
''' </summary>
Public Class cstmListviewItemTrack_108
    Inherits ListViewItem
    Public Property TrackID As Integer
    Public Property AlbumID As Integer
    Public Property IsHDA As Boolean
End Class

Partial Public Class Frm_108
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

    ''' <summary>
    ''' Appended to the artist field list on load, after the fixed field names.
    ''' </summary>
    Private strUserCheckboxesLabelsArtiest As New List(Of String)
    ''' <summary>
    ''' funcAddRuleArtiest compares the chosen field text with these labels as Case values to pick
    ''' TBL_501.CHECK_1, CHECK_2 or CHECK_3. The first label that matches wins.
    ''' </summary>
    Private strUserCheckboxLabelArtiest1 As String
    Private strUserCheckboxLabelArtiest2 As String
    Private strUserCheckboxLabelArtiest3 As String
    ''' <summary>
    ''' Stored-search state, one set per tab. SetFormToInitialState clears only the set of the
    ''' current tab.
    ''' </summary>
    Private intStoredSearchArtistID As Integer
    Private intStoredSearchAlbumID As Integer
    Private intStoredSearchTrackID As Integer
    Private strStoredSearchArtistName As String = ""
    Private strStoredSearchAlbumName As String = ""
    Private strStoredSearchTrackName As String = ""
    Private blStoredSearchArtistIsUsed As Boolean
    Private blStoredSearchAlbumIsUsed As Boolean
    Private blStoredSearchTrackIsUsed As Boolean
    ''' <summary>
    ''' True once the rule in the builder has been added to the list; changing the field sets it
    ''' back to False. btnSearchAlbum_Click reads the album flag to decide whether the pending rule
    ''' must be added before searching.
    ''' </summary>
    Private blRuleArtiestAdded As Boolean
    Private blRuleAlbumAdded As Boolean
    ''' <summary>
    ''' The WHERE condition built from the rules, with {ID} standing for the ID column searched.
    ''' </summary>
    Private strIncludeQuery As String = ""
    ''' <summary>
    ''' Parameters of the combined search, in the same order as the rule queries inside
    ''' strIncludeQuery. subLocalBuildIncludeList rebuilds it on each search.
    ''' </summary>
    Private lstIncludeValues As New List(Of Object)

#End Region

    Public Sub New()

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The label loads must run before the field lists are filled, because their results
    ''' (strUserCheckboxesLabelsArtiest and the track labels) are appended to those lists below.
    ''' </summary>
    Private Sub Frm_108_Load(sender As Object, e As EventArgs) Handles Me.Load

        SubCheckUserCheckboxesArtiest()
        subLocalGetUserCheckboxLabelsTrack()

        ' "En" and "Of" are the only operator texts. funcLocalAddRule treats anything other than
        ' "Of" as AND.
        cbOperatorArtiest.Items.AddRange(New String() {"En", "Of"})
        cbOperatorAlbum.Items.AddRange(New String() {"En", "Of"})
        cbOperatorTrack.Items.AddRange(New String() {"En", "Of"})

        ' The field texts are matched literally by the Select Case blocks in the field-change
        ' handlers and the add-rule functions, so renaming one here means renaming it there too.
        cbFieldArtiest.Items.AddRange(New String() {"Artiest", "Geslacht", "Persoon / band", "Status", "Genre", "Land", "Biografie"})
        cbFieldArtiest.Items.AddRange(strUserCheckboxesLabelsArtiest.ToArray)

        cbFieldAlbum.Items.AddRange(New String() {"Artiest", "Titel", "Genre", "Jaar", "Label", "Mediumtype", "Aanschafdatum", "Geremasterd", "Harddiskaudio"})

        cbFieldTrack.Items.AddRange(New String() {"Artiest", "Titel", "Uitvoering", "Componist", "Genre", "Jaar", "Tijd", "Taal", "Kwaliteit", "Trefwoord", "Trackinfo",
                                                  "Mediumtype", "Mediumnummer", "Trackcredit - artiest", "Trackcredit - rol", "Geremasterd", "Ongemasterd", "Nummer 1",
                                                  "Single versie", "Cover", "Nieuwe versie", "Cover / Nieuwe versie - artiest", "Cover / Nieuwe versie - titel",
                                                  "Cover / Nieuwe versie - jaar", "Film / TV-serie / Musical / (Rock)opera - type", "Film / Musical / TV-serie / (Rock)opera - titel",
                                                  "Muziekuitgever", "Harddiskaudio"})
        ' A label stays empty unless subLocalGetUserCheckboxLabelsTrack found its TOON flag on, so
        ' hidden check boxes do not become fields.
        For Each strLabel As String In New String() {strUserCheckboxLabelTrack1, strUserCheckboxLabelTrack2, strUserCheckboxLabelTrack3, strUserCheckboxLabelTrack4, strUserCheckboxLabelTrack5}
            If Not String.IsNullOrEmpty(strLabel) Then cbFieldTrack.Items.Add(strLabel)
        Next
        ' A configured own-disk label yields two fields: the flag itself and its date.
        If Not String.IsNullOrEmpty(strEigenSchijfLabel) Then
            cbFieldTrack.Items.Add(strEigenSchijfLabel)
            cbFieldTrack.Items.Add(strEigenSchijfLabel & " - datum")
        End If

        ' The form opens on the track tab with the text box as value control. No rules exist yet,
        ' so CheckIfOperatorIsVisible hides all three operator boxes.
        tbcMain.SelectedTab = tbpTrack
        subObjectVisibilityTrack("TEXTBOX")
        CheckIfOperatorIsVisible()

    End Sub

    ''' <summary>
    ''' The track check box labels in use (TBL_012) become fields of the track rules.
    ''' </summary>
    Private Sub subLocalGetUserCheckboxLabelsTrack()
        ' Only the first row of TBL_012 is read.
        Dim dtLabels As DataTable = funcParameterSelect("SELECT TBL_012.* FROM TBL_012", "Frm_108.subLocalGetUserCheckboxLabelsTrack")
        ' A failed or empty select leaves the labels unset. Load then skips them, because it adds
        ' only non-empty labels.
        If Not IsNothing(dtLabels) AndAlso dtLabels.Rows.Count > 0 Then
            Dim dr As DataRow = dtLabels.Rows(0)
            If NZ_bl(dr("TRACK_CHECK_1_TOON"), False) Then strUserCheckboxLabelTrack1 = NZ_str(dr("TRACK_CHECK_1_LABEL"), "")
            If NZ_bl(dr("TRACK_CHECK_2_TOON"), False) Then strUserCheckboxLabelTrack2 = NZ_str(dr("TRACK_CHECK_2_LABEL"), "")
            If NZ_bl(dr("TRACK_CHECK_3_TOON"), False) Then strUserCheckboxLabelTrack3 = NZ_str(dr("TRACK_CHECK_3_LABEL"), "")
            If NZ_bl(dr("TRACK_CHECK_4_TOON"), False) Then strUserCheckboxLabelTrack4 = NZ_str(dr("TRACK_CHECK_4_LABEL"), "")
            If NZ_bl(dr("TRACK_CHECK_5_TOON"), False) Then strUserCheckboxLabelTrack5 = NZ_str(dr("TRACK_CHECK_5_LABEL"), "")
        End If
        ' The own-disk label is copied only while the global own-disk setting is on. Otherwise it
        ' keeps whatever value it already had.
        If blGlobalUseEigenSchijf Then strEigenSchijfLabel = strGlobalEigenSchijfLabel
    End Sub

#Region "Regels opbouwen"

    ''' <summary>
    ''' Shows the one value control that suits the chosen track field.
    ''' </summary>
    Public Sub subObjectVisibilityTrack(ByVal strKind As String)
        ' For a known kind exactly one of the four controls is visible; an unknown kind hides all
        ' four. The text and the check state are reset so a value from the previous field does not
        ' carry over.
        txtValueTrack.Visible = (strKind = "TEXTBOX")
        cbValueTrack.Visible = (strKind = "COMBOBOX")
        chkTrack.Visible = (strKind = "CHECKBOX")
        dtpTrack.Visible = (strKind = "DATETIMEPICKER")
        txtValueTrack.Text = ""
        chkTrack.Checked = False
        ' The combo box items are cleared only for the COMBOBOX kind. The caller is left to fill
        ' them for the new field.
        If strKind = "COMBOBOX" Then
            cbValueTrack.Items.Clear()
            cbValueTrack.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' All value controls share the slot right of the condition; the text box is narrow for
    ''' number and time fields.
    ''' </summary>
    Public Sub subObjectLocationTrack(ByVal strField As String)
        ' All four value controls share one slot 5 pixels right of the condition box, so switching
        ' kinds never moves the layout. The check box sits 2 pixels lower than the others.
        For Each ctl As Control In New Control() {txtValueTrack, cbValueTrack, chkTrack, dtpTrack}
            ctl.Left = cbConditionTrack.Right + 5
            ctl.Top = cbConditionTrack.Top + If(ctl Is chkTrack, 2, 0)
        Next
        ' The width is derived from the left edge just set. For example, "Jaar" gets a fixed width
        ' of 80, while "Titel" stretches the text box to 5 pixels before the add button.
        Select Case strField
            Case "Tijd", "Jaar", "Mediumnummer", "Cover / Nieuwe versie - jaar"
                txtValueTrack.Width = 80
            Case Else
                txtValueTrack.Width = btnRulesTrackAdd.Left - 5 - txtValueTrack.Left
        End Select
    End Sub

    ''' <summary>
    ''' The operator (En/Of) is only chosen from the second rule on.
    ''' </summary>
    Public Sub CheckIfOperatorIsVisible()
        ' The first rule has no operator, so the boxes show only once a list holds at least one
        ' rule.
        cbOperatorArtiest.Visible = lstvRulesArtiest.Items.Count > 0
        cbOperatorAlbum.Visible = lstvRulesAlbum.Items.Count > 0
        cbOperatorTrack.Visible = lstvRulesTrack.Items.Count > 0
        ' Preselecting index 0 ("En") keeps a visible operator from being empty, which the
        ' add-rule check would otherwise reject.
        If cbOperatorArtiest.Visible And cbOperatorArtiest.SelectedIndex < 0 Then cbOperatorArtiest.SelectedIndex = 0
        If cbOperatorAlbum.Visible And cbOperatorAlbum.SelectedIndex < 0 Then cbOperatorAlbum.SelectedIndex = 0
        If cbOperatorTrack.Visible And cbOperatorTrack.SelectedIndex < 0 Then cbOperatorTrack.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Empties the rule builder of the current tab for the next rule.
    ''' </summary>
    Public Sub SubInitializeAddRule()
        ' Acts on the selected tab only; any other tab name does nothing. Resetting the field
        ' index can run that field's change handler, which also clears the condition list and the
        ' added flag.
        Select Case tbcMain.SelectedTab.Name
            Case "tbpArtiest"
                cbFieldArtiest.SelectedIndex = -1
                cbConditionArtiest.Items.Clear()
                txtValueArtiest.Text = ""
                chkArtiest.Checked = False
                ' The pending value is cleared so an old value cannot pass the empty-value check
                ' of the next rule.
                strValueArtiest = ""
            Case "tbpAlbum"
                cbFieldAlbum.SelectedIndex = -1
                cbConditionAlbum.Items.Clear()
                txtValueAlbum.Text = ""
                chkAlbum.Checked = False
                strValueAlbum = ""
            Case "tbpTrack"
                cbFieldTrack.SelectedIndex = -1
                cbConditionTrack.Items.Clear()
                cbConditionTrack.Text = ""
                txtValueTrack.Text = ""
                chkTrack.Checked = False
                strValueTrack = ""
        End Select
    End Sub

    ''' <summary>
    ''' Clears the rules, the results and the stored search of the current tab.
    ''' </summary>
    Public Sub SetFormToInitialState()
        ' Runs first, while the same tab is selected, so the builder and the lists of one tab are
        ' cleared together.
        SubInitializeAddRule()
        Select Case tbcMain.SelectedTab.Name
            Case "tbpArtiest"
                lstvRulesArtiest.Items.Clear()
                lstvSearchResultsArtiest.Items.Clear()
                intStoredSearchArtistID = 0
                strStoredSearchArtistName = ""
                blStoredSearchArtistIsUsed = False
                blRuleArtiestAdded = False
            Case "tbpAlbum"
                lstvRulesAlbum.Items.Clear()
                lstvSearchResultsAlbum.Items.Clear()
                intStoredSearchAlbumID = 0
                strStoredSearchAlbumName = ""
                blStoredSearchAlbumIsUsed = False
                blRuleAlbumAdded = False
            Case "tbpTrack"
                lstvRulesTrack.Items.Clear()
                lstvSearchResultsTrack.Items.Clear()
                intStoredSearchTrackID = 0
                strStoredSearchTrackName = ""
                blStoredSearchTrackIsUsed = False
                blRuleTrackAdded = False
        End Select
        ' The window title returns to its default, and the operator boxes are hidden again because
        ' the rule list is now empty.
        Me.Text = "Geavanceerd zoeken"
        CheckIfOperatorIsVisible()
    End Sub

    ''' <summary>
    ''' A text value as an SQL literal between double quotes.
    ''' </summary>
    Private Function funcLocalSqlValue(ByVal strValue As String) As String
        ' A null value becomes an empty string. For MySQL, backslashes are doubled first because
        ' MySQL reads them as escapes inside literals. Then double quotes are doubled so the value
        ' stays inside the double-quoted literal: a"b\c becomes a""b\\c on MySQL and a""b\c
        ' elsewhere.
        strValue = NZ_str(strValue, "")
        If pub_DB_Server_Type = "MySQL" Then strValue = strValue.Replace("\", "\\")
        Return strValue.Replace("""", """""")
    End Function

    ''' <summary>
    ''' The WHERE part of a text rule for a condition; Nothing for a condition the field lacks.
    ''' </summary>
    Private Function funcLocalTextCondition(ByVal strColumn As String, ByVal strCondition As String, ByVal strValue As String) As String
        ' Example: ("TBL_104.GENRE", "Bevat", "Rock") gives TBL_104.GENRE LIKE "%Rock%". The two
        ' empty conditions ignore strValue and count NULL and "" alike.
        Select Case strCondition
            Case "Is gelijk aan" : Return strColumn & " = """ & funcLocalSqlValue(strValue) & """"
            Case "Is niet gelijk aan" : Return strColumn & " <> """ & funcLocalSqlValue(strValue) & """"
            Case "Bevat" : Return strColumn & " LIKE ""%" & funcLocalSqlValue(strValue) & "%"""
            Case "Bevat niet" : Return strColumn & " NOT LIKE ""%" & funcLocalSqlValue(strValue) & "%"""
            Case "Is leeg" : Return "(" & strColumn & " IS NULL OR " & strColumn & " = """")"
            Case "Is niet leeg" : Return "(" & strColumn & " IS NOT NULL AND " & strColumn & " <> """")"
        End Select
        ' For an unknown condition the caller's WHERE text ends in "WHERE ", since appending
        ' Nothing adds nothing. funcLocalAddRule rejects such a rule as undefined.
        Return Nothing
    End Function

    ''' <summary>
    ''' Changing the field marks the builder as holding an unadded rule and hides every value
    ''' control. One of three control sets is then shown: a fixed list for the enumerated fields,
    ''' six text conditions for the free-text fields, or a check box for any other field, meaning
    ''' the user check box labels.
    ''' </summary>
    Private Sub cbFieldArtiest_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbFieldArtiest.SelectedValueChanged
        blRuleArtiestAdded = False
        strValueArtiest = ""
        cbConditionArtiest.Items.Clear()
        txtValueArtiest.Visible = False : cbValueArtiest.Visible = False : chkArtiest.Visible = False : dtpArtiest.Visible = False
        Select Case cbFieldArtiest.Text
            Case "Geslacht", "Persoon / band", "Status"
                cbConditionArtiest.Items.Add("Is gelijk aan")
                cbValueArtiest.Items.Clear()
                Select Case cbFieldArtiest.Text
                    Case "Geslacht" : cbValueArtiest.Items.AddRange(New String() {"Man", "Vrouw"})
                    Case "Persoon / band" : cbValueArtiest.Items.AddRange(New String() {"Persoon", "Band"})
                    Case "Status" : cbValueArtiest.Items.AddRange(New String() {"Geaccordeerd", "Niet geaccordeerd"})
                End Select
                cbValueArtiest.Visible = True
            Case "Artiest", "Genre", "Land", "Biografie"
                cbConditionArtiest.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
                txtValueArtiest.Visible = True
                txtValueArtiest.Text = ""
            ' An empty field text, as after SubInitializeAddRule, shows no value control and
            ' offers no conditions.
            Case ""
            Case Else
                cbConditionArtiest.Items.Add("Is gelijk aan")
                chkArtiest.Text = cbFieldArtiest.Text
                chkArtiest.Checked = False
                chkArtiest.Visible = True
                ' A check box field starts at "False", so an unchecked box still passes the
                ' non-empty check in funcAddRuleArtiest.
                strValueArtiest = "False"
        End Select
        ' The first condition is preselected so a rule can be added without opening the condition
        ' list.
        If cbConditionArtiest.Items.Count > 0 Then cbConditionArtiest.SelectedIndex = 0
    End Sub

    Private Sub btnRulesArtiestAdd_Click(sender As Object, e As EventArgs) Handles btnRulesArtiestAdd.Click
        funcAddRuleArtiest()
    End Sub

    Private Sub chkArtiest_CheckedChanged(sender As Object, e As EventArgs) Handles chkArtiest.CheckedChanged
        ' CStr of a Boolean gives "True" or "False", which CBool turns back into a Boolean when
        ' the rule is built.
        strValueArtiest = CStr(chkArtiest.Checked)
    End Sub

    ''' <summary>
    ''' Adds the artist rule being built; its query returns TBL_101.ARTIEST_ID values of main
    ''' artists (TBL_501).
    ''' </summary>
    Public Function funcAddRuleArtiest() As Boolean

        ' The text box is read only at add time; the other value controls keep strValueArtiest
        ' current through their handlers.
        If txtValueArtiest.Visible Then strValueArtiest = txtValueArtiest.Text
        Dim strCondition As String = cbConditionArtiest.Text
        ' A rule needs a field and a condition. It also needs a value, except for the two empty
        ' conditions, and from the second rule on an operator. Failing any of these reports error
        ' 30284 and adds nothing.
        If cbFieldArtiest.Text = "" Or strCondition = "" Or (strValueArtiest = "" And strCondition <> "Is leeg" And strCondition <> "Is niet leeg") Or
           (lstvRulesArtiest.Items.Count > 0 And cbOperatorArtiest.Text = "") Then
            ErrorHandling(30284, Me.Text, Me, "")
            Return False
        End If

        ' Every artist rule selects TBL_501.ARTIEST_ID, so subSearchArtist can replace {ID} with
        ' that same column.
        Const StartOfQuery As String = "SELECT TBL_501.ARTIEST_ID FROM TBL_501 "
        Dim strWhere As String = Nothing
        Select Case cbFieldArtiest.Text
            ' The join uses ALIAS_ARTIEST_ID, so an artist matches when any TBL_101 row pointing
            ' to it as alias has a matching name.
            Case "Artiest" : strWhere = "INNER JOIN TBL_101 ON TBL_501.ARTIEST_ID = TBL_101.ALIAS_ARTIEST_ID WHERE " & funcLocalTextCondition("TBL_101.ARTIEST", strCondition, strValueArtiest)
            ' A LEFT JOIN keeps artists without a genre or country; their NULL column is what "Is
            ' leeg" matches.
            Case "Genre" : strWhere = "LEFT JOIN TBL_104 ON TBL_501.GENRE_ID = TBL_104.GENRE_ID WHERE " & funcLocalTextCondition("TBL_104.GENRE", strCondition, strValueArtiest)
            Case "Land" : strWhere = "LEFT JOIN TBL_107 ON TBL_501.LAND_A_ID = TBL_107.LAND_ID WHERE " & funcLocalTextCondition("TBL_107.LAND", strCondition, strValueArtiest)
            Case "Biografie" : strWhere = "WHERE " & funcLocalTextCondition("TBL_501.BIO", strCondition, strValueArtiest)
            Case "Geslacht" : strWhere = "WHERE TBL_501.GESLACHT = " & CBool(strValueArtiest)
            Case "Persoon / band" : strWhere = "WHERE TBL_501.PERSOON = " & CBool(strValueArtiest)
            Case "Status" : strWhere = "WHERE TBL_501.STATUS = """ & funcLocalSqlValue(strValueArtiest) & """"
            ' These Case values are variables compared in order, so the first label equal to the
            ' field text is used. If no Case matches, strWhere stays Nothing and funcLocalAddRule
            ' refuses the rule.
            Case strUserCheckboxLabelArtiest1 : strWhere = "WHERE TBL_501.CHECK_1 = " & CBool(strValueArtiest)
            Case strUserCheckboxLabelArtiest2 : strWhere = "WHERE TBL_501.CHECK_2 = " & CBool(strValueArtiest)
            Case strUserCheckboxLabelArtiest3 : strWhere = "WHERE TBL_501.CHECK_3 = " & CBool(strValueArtiest)
        End Select

        ' The description becomes the second column of the rule list. Check box rules read "is
        ' waar" or "is onwaar", and empty conditions carry no quoted value.
        Dim strDescription As String
        If chkArtiest.Visible Then
            strDescription = cbFieldArtiest.Text & If(chkArtiest.Checked, " is waar", " is onwaar")
        ElseIf cbValueArtiest.Visible Then
            strDescription = cbFieldArtiest.Text & " " & strCondition.ToLower & " '" & cbValueArtiest.Text & "'"
        ElseIf strCondition = "Is leeg" Or strCondition = "Is niet leeg" Then
            strDescription = cbFieldArtiest.Text & " " & strCondition.ToLower
        Else
            strDescription = cbFieldArtiest.Text & " " & strCondition.ToLower & " '" & strValueArtiest & "'"
        End If

        ' GROUP BY returns each ID once even when a join yields several rows per artist. strWhere
        ' is passed on separately so funcLocalAddRule can spot a rule whose condition was not
        ' built.
        Return funcLocalAddRule(lstvRulesArtiest, cbOperatorArtiest, StartOfQuery & strWhere & " GROUP BY TBL_501.ARTIEST_ID", strDescription, strWhere)

    End Function

    ''' <summary>
    ''' The album fields fall into three groups: two flags shown as a check box, the purchase date
    ''' with comparison conditions, and every other field with the six text conditions.
    ''' </summary>
    Private Sub cbFieldAlbum_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbFieldAlbum.SelectedValueChanged
        blRuleAlbumAdded = False
        strValueAlbum = ""
        cbConditionAlbum.Items.Clear()
        txtValueAlbum.Visible = False : chkAlbum.Visible = False : dtpAlbum.Visible = False
        Select Case cbFieldAlbum.Text
            Case "Geremasterd", "Harddiskaudio"
                cbConditionAlbum.Items.Add("Is gelijk aan")
                chkAlbum.Text = cbFieldAlbum.Text
                chkAlbum.Checked = False
                chkAlbum.Visible = True
                strValueAlbum = "False"
            Case "Aanschafdatum"
                cbConditionAlbum.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Ligt voor", "Ligt na"})
                dtpAlbum.Visible = True
                dtpAlbum.Value = Now
                ' The date handler is called directly so it runs for the initial value, whether or
                ' not setting Value raised ValueChanged.
                dtpAlbum_ValueChanged(dtpAlbum, EventArgs.Empty)
            Case ""
            Case Else
                ' "Jaar" falls here too, so the year is compared as text; "Bevat" with 19 matches
                ' any year containing 19.
                cbConditionAlbum.Items.AddRange(New String() {"Is gelijk aan", "Is niet gelijk aan", "Bevat", "Bevat niet", "Is leeg", "Is niet leeg"})
                txtValueAlbum.Visible = True
                txtValueAlbum.Text = ""
        End Select
        If cbConditionAlbum.Items.Count > 0 Then cbConditionAlbum.SelectedIndex = 0
    End Sub

    Private Sub chkAlbum_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum.CheckedChanged
        strValueAlbum = CStr(chkAlbum.Checked)
    End Sub

    Private Sub btnRulesAlbumAdd_Click(sender As Object, e As EventArgs) Handles btnRulesAlbumAdd.Click
        funcAddRuleAlbum()
    End Sub

    ''' <summary>
    ''' Adds the album rule being built; its query returns TBL_502.ALBUM_ID values.
    ''' </summary>
    Public Function funcAddRuleAlbum() As Boolean

        ' Same validation as the artist rules. A date rule always has a condition, and its value
        ' comes from the date picker, not from strValueAlbum.
        If txtValueAlbum.Visible Then strValueAlbum = txtValueAlbum.Text
        Dim strCondition As String = cbConditionAlbum.Text
        If cbFieldAlbum.Text = "" Or strCondition = "" Or (strValueAlbum = "" And strCondition <> "Is leeg" And strCondition <> "Is niet leeg") Or
           (lstvRulesAlbum.Items.Count > 0 And cbOperatorAlbum.Text = "") Then
            ErrorHandling(30284, Me.Text, Me, "")
            Return False
        End If

        ' Every album rule selects TBL_502.ALBUM_ID, matching the {ID} column used in
        ' subSearchAlbum.
        Const StartOfQuery As String = "SELECT TBL_502.ALBUM_ID FROM TBL_502 "
        Dim strWhere As String = Nothing
        Select Case cbFieldAlbum.Text
            Case "Artiest" : strWhere = "INNER JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID WHERE " & funcLocalTextCondition("TBL_101.ARTIEST", strCondition, strValueAlbum)
            Case "Titel" : strWhere = "INNER JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID WHERE " & funcLocalTextCondition("TBL_102.TITEL", strCondition, strValueAlbum)
            Case "Genre" : strWhere = "LEFT JOIN TBL_104 ON TBL_502.GENRE_ID = TBL_104.GENRE_ID WHERE " & funcLocalTextCondition("TBL_104.GENRE", strCondition, strValueAlbum)
            Case "Jaar" : strWhere = "WHERE " & funcLocalTextCondition("TBL_502.MEDIUMJAAR", strCondition, strValueAlbum)
            Case "Label" : strWhere = "LEFT JOIN TBL_105 ON TBL_502.LABEL_ID = TBL_105.LABEL_ID WHERE " & funcLocalTextCondition("TBL_105.LABEL", strCondition, strValueAlbum)
            Case "Mediumtype" : strWhere = "LEFT JOIN TBL_014 ON TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID WHERE " & funcLocalTextCondition("TBL_014.NAME", strCondition, strValueAlbum)
            Case "Geremasterd" : strWhere = "WHERE TBL_502.GEREMASTERD = " & CBool(strValueAlbum)
            Case "Harddiskaudio" : strWhere = "WHERE TBL_502.IS_HDA = " & CBool(strValueAlbum)
            Case "Aanschafdatum"
                ' An MDB database takes a #MM/dd/yyyy# literal written with the invariant culture,
                ' so the separators do not follow the user's locale. Other servers take a quoted
                ' yyyy-MM-dd literal. Neither includes a time of day.
                Dim strDate As String = If(pub_DB_Server_Type = "MDB", "#" & dtpAlbum.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#", "'" & dtpAlbum.Value.ToString("yyyy-MM-dd") & "'")
                ' A condition outside these four leaves strWhere Nothing, and the rule is refused
                ' as undefined.
                Select Case strCondition
                    Case "Is gelijk aan" : strWhere = "WHERE TBL_502.AANSCHAFDATUM_SYS = " & strDate
                    Case "Is niet gelijk aan" : strWhere = "WHERE TBL_502.AANSCHAFDATUM_SYS <> " & strDate
                    Case "Ligt voor" : strWhere = "WHERE TBL_502.AANSCHAFDATUM_SYS < " & strDate
                    Case "Ligt na" : strWhere = "WHERE TBL_502.AANSCHAFDATUM_SYS > " & strDate
                End Select
        End Select

        Dim strDescription As String
        If chkAlbum.Visible Then
            strDescription = cbFieldAlbum.Text & If(chkAlbum.Checked, " is waar", " is onwaar")
        ElseIf dtpAlbum.Visible Then
            ' The description shows the date as dd-MM-yyyy, independent of the format used in the
            ' query.
            strDescription = cbFieldAlbum.Text & " " & strCondition.ToLower & " '" & dtpAlbum.Value.ToString("dd-MM-yyyy") & "'"
        ElseIf strCondition = "Is leeg" Or strCondition = "Is niet leeg" Then
            strDescription = cbFieldAlbum.Text & " " & strCondition.ToLower
        Else
            strDescription = cbFieldAlbum.Text & " " & strCondition.ToLower & " '" & strValueAlbum & "'"
        End If

        Return funcLocalAddRule(lstvRulesAlbum, cbOperatorAlbum, StartOfQuery & strWhere & " GROUP BY TBL_502.ALBUM_ID", strDescription, strWhere)

    End Function

    ''' <summary>
    ''' Shared by the artist and album rules. The rule is appended with the operator chosen in
    ''' cbOperator, the builder is reset, and True is returned; False is returned when strWhere
    ''' shows the condition was not built.
    ''' </summary>
    Private Function funcLocalAddRule(ByVal lstvRules As ListView, ByVal cbOperator As ComboBox, ByVal strQuery As String, ByVal strDescription As String, ByVal strWhere As String) As Boolean

        If IsNothing(strWhere) OrElse strWhere.EndsWith("WHERE ") Then
            CustomMessagebox("Geavanceerd zoeken", Me, "Deze zoekopdracht is niet gedefinieerd!", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Return False
        End If

        Dim objRule As New cstmListviewRule_108
        objRule.Query = strQuery
        ' The first rule gets no operator. "Of" gives OR, and any other operator text gives AND.
        If lstvRules.Items.Count = 0 Then
            objRule.Text = ""
            objRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicFirst
        ElseIf cbOperator.Text = "Of" Then
            objRule.Text = "Of"
            objRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicOr
        Else
            objRule.Text = "En"
            objRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicAnd
        End If
        objRule.SubItems.Add(strDescription)
        lstvRules.Items.Add(objRule)
        ' The operator column is sized to its header, and the description column takes the rest of
        ' the client width.
        lstvRules.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lstvRules.Columns(1).Width = lstvRules.ClientSize.Width - lstvRules.Columns(0).Width

        SubInitializeAddRule()
        CheckIfOperatorIsVisible()
        ' The flag is set after SubInitializeAddRule because resetting the field can run its
        ' change handler, which clears the flag again. Any list other than the artist list sets
        ' the album flag.
        If lstvRules Is lstvRulesArtiest Then blRuleArtiestAdded = True Else blRuleAlbumAdded = True
        Return True

    End Function

    ''' <summary>
    ''' Serves both delete buttons; the sender picks the list. Only a single selected rule is
    ''' removed, and the rule now at the top loses its operator so it reads as a first rule.
    ''' </summary>
    Private Sub btnRulesDeleteArtiest_Click(sender As Object, e As EventArgs) Handles btnRulesDeleteArtiest.Click, btnRulesDeleteAlbum.Click
        Dim lstvRules As ListView = If(sender Is btnRulesDeleteArtiest, lstvRulesArtiest, lstvRulesAlbum)
        If lstvRules.SelectedItems.Count = 1 Then lstvRules.SelectedItems(0).Remove()
        If lstvRules.Items.Count > 0 Then
            Dim objFirst As cstmListviewRule_108 = DirectCast(lstvRules.Items(0), cstmListviewRule_108)
            objFirst.Text = ""
            objFirst.logicalOperator = cstmListviewRule_108.enumOperator.LogicFirst
        End If
        CheckIfOperatorIsVisible()
    End Sub

    ''' <summary>
    ''' Serves both buttons but acts on the selected tab. It clears that tab's builder, rules,
    ''' results and stored search, not just the rules.
    ''' </summary>
    Private Sub btnRulesDeleteAllArtiest_Click(sender As Object, e As EventArgs) Handles btnRulesDeleteAllArtiest.Click, btnRulesDeleteAllAlbum.Click
        SetFormToInitialState()
    End Sub

    ''' <summary>
    ''' Combines the rules from first to last into one condition on {ID}: each "En" or "Of" joins
    ''' the next rule to everything before it. The rules' parameter values follow in the same order.
    ''' </summary>
    Public Sub subLocalBuildIncludeList(ByVal lstvRules As ListView)
        ' Example: rules A, En B, Of C give "(({ID} IN (A) AND {ID} IN (B)) OR {ID} IN (C))". They
        ' are evaluated strictly left to right, with no precedence of AND over OR. Every item in
        ' the list must be a cstmListviewRule_108, or the loop's cast fails.
        strIncludeQuery = ""
        lstIncludeValues.Clear()
        For Each objRule As cstmListviewRule_108 In lstvRules.Items
            If String.IsNullOrEmpty(objRule.Query) Then Continue For
            lstIncludeValues.AddRange(objRule.Values)
            Dim strPart As String = "{ID} IN (" & objRule.Query & ")"
            If strIncludeQuery.Length = 0 Then
                strIncludeQuery = strPart
            ElseIf objRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicOr Then
                strIncludeQuery = "(" & strIncludeQuery & " OR " & strPart & ")"
            Else
                strIncludeQuery = "(" & strIncludeQuery & " AND " & strPart & ")"
            End If
        Next
    End Sub

#End Region

#Region "Zoeken"

    ''' <summary>
    ''' If the builder holds a rule not yet added, it is added first, so a rule typed in but not
    ''' added still counts. If that add fails validation, no search runs.
    ''' </summary>
    Private Sub btnSearchAlbum_Click(sender As Object, e As EventArgs) Handles btnSearchAlbum.Click
        Dim blReturn As Boolean = True
        If blRuleAlbumAdded = False Then blReturn = funcAddRuleAlbum()
        If blReturn Then
            subLocalBuildIncludeList(lstvRulesAlbum)
            subSearchAlbum()
        End If
    End Sub

    ''' <summary>
    ''' Fills a result list with one item per row of the search (strIncludeQuery in strSQL); an
    ''' empty search leaves it empty, a failed one is reported.
    ''' </summary>
    Private Sub subLocalShowResults(ByVal lvResults As ListView, ByVal strSQL As String, ByVal strSource As String, ByVal funcItem As Func(Of DataRow, ListViewItem))
        ' The list is cleared first so an empty or failed search shows no stale rows. Without
        ' rules the WHERE clause would be empty, so nothing is queried.
        lvResults.Items.Clear()
        If strIncludeQuery.Length = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The rule values go as parameters, in the order subLocalBuildIncludeList collected them.
        Dim dtResult As DataTable = funcParameterSelect(strSQL, strSource, lstIncludeValues.ToArray)
        If Not IsNothing(dtResult) Then
            ' BeginUpdate and EndUpdate keep the list from redrawing after every added row.
            lvResults.BeginUpdate()
            For Each dr As DataRow In dtResult.Rows
                lvResults.Items.Add(funcItem(dr))
            Next
            lvResults.EndUpdate()
        Else
            ' A Nothing result from funcParameterSelect counts as a failed search and reports
            ' error 30301.
            ErrorHandling(30301, Me.Text, Me, "")
        End If
        Me.Cursor = Cursors.Arrow
    End Sub

    Public Sub subSearchTrack()
        ' {ID} becomes TBL_503.TRACK_ID. The nested parentheses around the joins follow the form
        ' Access requires for several joins. The INNER JOINs drop tracks without an artist or
        ' title row, and the LEFT JOINs keep tracks without a performance or genre.
        subLocalShowResults(lstvSearchResultsTrack, "SELECT TBL_503.TRACK_ID, TBL_503.ALBUM_ID, TBL_503.IS_HDA, TBL_503.TRACKJAAR, TBL_101.ARTIEST, TBL_102.TITEL, TBL_113.UITVOERING, TBL_104.GENRE " &
                                                    "FROM (((TBL_503 INNER JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) INNER JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
                                                    "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID) LEFT JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID " &
                                                    "WHERE " & strIncludeQuery.Replace("{ID}", "TBL_503.TRACK_ID") & " ORDER BY TBL_101.ARTIEST, TBL_102.TITEL", "Frm_108.subSearchTrack",
            Function(dr As DataRow)
                ' The sub-items must match the column order of the track list: title, performance,
                ' genre, year.
                Dim objItem As New cstmListviewItemTrack_108
                objItem.TrackID = NZ_int(dr("TRACK_ID"), 0)
                objItem.AlbumID = NZ_int(dr("ALBUM_ID"), 0)
                objItem.IsHDA = NZ_bl(dr("IS_HDA"), False)
                objItem.Text = NZ_str(dr("ARTIEST"), "")
                objItem.SubItems.Add(NZ_str(dr("TITEL"), ""))
                objItem.SubItems.Add(NZ_str(dr("UITVOERING"), ""))
                objItem.SubItems.Add(NZ_str(dr("GENRE"), ""))
                objItem.SubItems.Add(NZ_str(dr("TRACKJAAR"), ""))
                Return objItem
            End Function)
    End Sub

    Public Sub subSearchAlbum()
        ' {ID} becomes TBL_502.ALBUM_ID. The medium type is LEFT JOINed so albums without one
        ' still appear.
        subLocalShowResults(lstvSearchResultsAlbum, "SELECT TBL_502.ALBUM_ID, TBL_502.IS_HDA, TBL_502.MEDIUMJAAR, TBL_101.ARTIEST, TBL_102.TITEL, TBL_014.NAME " &
                                                    "FROM ((TBL_502 INNER JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) INNER JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) " &
                                                    "LEFT JOIN TBL_014 ON TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID " &
                                                    "WHERE " & strIncludeQuery.Replace("{ID}", "TBL_502.ALBUM_ID") & " ORDER BY TBL_101.ARTIEST, TBL_102.TITEL", "Frm_108.subSearchAlbum",
            Function(dr As DataRow)
                Dim objItem As New cstmListviewItemAlbum_108
                objItem.AlbumID = NZ_int(dr("ALBUM_ID"), 0)
                objItem.IsHDA = NZ_bl(dr("IS_HDA"), False)
                objItem.Text = NZ_str(dr("ARTIEST"), "")
                objItem.SubItems.Add(NZ_str(dr("TITEL"), ""))
                objItem.SubItems.Add(NZ_str(dr("MEDIUMJAAR"), ""))
                objItem.SubItems.Add(NZ_str(dr("NAME"), ""))
                Return objItem
            End Function)
    End Sub

    Public Sub subSearchArtist()
        ' {ID} becomes TBL_501.ARTIEST_ID. The name comes from the TBL_101 row with the same ID.
        subLocalShowResults(lstvSearchResultsArtiest, "SELECT TBL_501.ARTIEST_ID, TBL_501.STATUS, TBL_101.ARTIEST " &
                                                      "FROM TBL_501 INNER JOIN TBL_101 ON TBL_501.ARTIEST_ID = TBL_101.ARTIEST_ID " &
                                                      "WHERE " & strIncludeQuery.Replace("{ID}", "TBL_501.ARTIEST_ID") & " ORDER BY TBL_101.ARTIEST", "Frm_108.subSearchArtist",
            Function(dr As DataRow)
                Dim objItem As New cstmListviewItemArtist_108
                objItem.ArtistID = NZ_int(dr("ARTIEST_ID"), 0)
                ' Only the exact STATUS text "GECONTROLEERD" counts as verified; NULL or any other
                ' text shows as not verified.
                objItem.Verified = (NZ_str(dr("STATUS"), "") = "GECONTROLEERD")
                objItem.Text = NZ_str(dr("ARTIEST"), "")
                objItem.SubItems.Add(If(objItem.Verified, "Geaccordeerd", "Niet geaccordeerd"))
                Return objItem
            End Function)
    End Sub

#End Region

#Region "Contextmenu's"

    Private Sub subLocalOpenAlbum(ByVal intAlbumID As Integer)
        ' 0 is the NZ_int default for a missing ID, and then no window opens. Otherwise each call
        ' opens a new album window in the same MDI parent.
        If intAlbumID = 0 Then Exit Sub
        Dim frmAlbum As New Frm_243
        frmAlbum.interface_intAlbumID = intAlbumID
        frmAlbum.interface_frmCallingForm = Me
        frmAlbum.MdiParent = Me.MdiParent
        frmAlbum.Show()
    End Sub

    Private Sub subLocalOpenArtist(ByVal intArtistID As Integer)
        ' The ID is first resolved through GetAliasArtiestID; a result of 0 means the given ID is
        ' used as is.
        Dim intAliasArtiestID As Integer = GetAliasArtiestID(intArtistID, pub_DB_Server_Type)
        If intAliasArtiestID = 0 Then intAliasArtiestID = intArtistID
        For Each frm_open As Form In Application.OpenForms
            ' The Name test runs first, and AndAlso keeps the cast from being tried on other
            ' forms. If this artist is already open, its window is brought forward instead of
            ' opening a second one.
            If frm_open.Name = "Frm_325" AndAlso CType(frm_open, Frm_325).interface_intArtiestID = intAliasArtiestID Then
                frm_open.BringToFront()
                Exit Sub
            End If
        Next
        Dim frmArtiest As New Frm_325
        frmArtiest.interface_FormMode = enumFormMode.Edit
        frmArtiest.interface_intArtiestID = intAliasArtiestID
        frmArtiest.interface_frmCallingForm = Me
        frmArtiest.MdiParent = Me.MdiParent
        frmArtiest.Show()
    End Sub

    Private Sub subLocalExport(ByVal lstIDs As List(Of Integer), ByVal strType As String)
        ' An empty selection opens no dialog, and a cancelled dialog exports nothing.
        If lstIDs.Count = 0 Then Exit Sub
        Using sfd As New SaveFileDialog
            sfd.Filter = "CSV (*.csv)|*.csv"
            sfd.FileName = strType & ".csv"
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim result As classExportDataResult
            ' Any type other than "Tracks" or "Albums" exports artist data. A non-zero error
            ' number from the export is reported.
            Select Case strType
                Case "Tracks" : result = funcExportTrackData(lstIDs, sfd.FileName, Me)
                Case "Albums" : result = funcExportAlbumData(lstIDs, sfd.FileName, Me)
                Case Else : result = funcExportArtistData(lstIDs, sfd.FileName, Me)
            End Select
            If result.ErrorNumber <> 0 Then ErrorHandling(result.ErrorNumber, Me.Text, Me, "")
        End Using
    End Sub

    ''' <summary>
    ''' Each track or album ID is mapped to its artist through a lookup in strTable, then to its
    ''' alias target. Zero results and duplicates are dropped, so two tracks by one artist export
    ''' that artist once, in order of first appearance.
    ''' </summary>
    Private Function funcLocalSelectedArtistIDs(ByVal strTable As String, ByVal strIDField As String, ByVal lstIDs As List(Of Integer)) As List(Of Integer)
        Dim lstArtistIDs As New List(Of Integer)
        For Each intID As Integer In lstIDs
            Dim intArtistID As Integer = GetAliasArtiestID(NZ_int(DoLookUp("ARTIEST_ID", strTable, strIDField & " = " & intID), 0), pub_DB_Server_Type)
            If intArtistID <> 0 And Not lstArtistIDs.Contains(intArtistID) Then lstArtistIDs.Add(intArtistID)
        Next
        Return lstArtistIDs
    End Function

    ' Track results
    Private Function funcLocalSelectedTrackIDs() As List(Of Integer)
        Dim lstIDs As New List(Of Integer)
        For Each objItem As cstmListviewItemTrack_108 In lstvSearchResultsTrack.SelectedItems
            lstIDs.Add(objItem.TrackID)
        Next
        Return lstIDs
    End Function

    Private Sub tsmiTrackTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackTrackInfo.Click, lstvSearchResultsTrack.DoubleClick
        ' Also runs on a double-click. It acts only when exactly one track is selected.
        If lstvSearchResultsTrack.SelectedItems.Count = 1 Then Frm_105.subOpenTrack(DirectCast(lstvSearchResultsTrack.SelectedItems(0), cstmListviewItemTrack_108).TrackID, Me)
    End Sub

    ''' <summary>
    ''' The info and contents menu items open the same album window.
    ''' </summary>
    Private Sub tsmiTrackAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackAlbumInfo.Click, tsmiTrackAlbumInhoud.Click
        If lstvSearchResultsTrack.SelectedItems.Count = 1 Then subLocalOpenAlbum(DirectCast(lstvSearchResultsTrack.SelectedItems(0), cstmListviewItemTrack_108).AlbumID)
    End Sub

    Private Sub tsmiTrackArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackArtiestInfo.Click
        If lstvSearchResultsTrack.SelectedItems.Count = 1 Then
            ' The artist is looked up in TBL_503 because the track row does not store it.
            subLocalOpenArtist(NZ_int(DoLookUp("ARTIEST_ID", "TBL_503", "TRACK_ID = " & DirectCast(lstvSearchResultsTrack.SelectedItems(0), cstmListviewItemTrack_108).TrackID), 0))
        End If
    End Sub

    Private Sub tsmiTrackExporteerTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackExporteerTrackInfo.Click
        subLocalExport(funcLocalSelectedTrackIDs(), "Tracks")
    End Sub

    Private Sub tsmiTrackExporteerArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackExporteerArtiestInfo.Click
        subLocalExport(funcLocalSelectedArtistIDs("TBL_503", "TRACK_ID", funcLocalSelectedTrackIDs()), "Artiesten")
    End Sub

    ''' <summary>
    ''' Only selected tracks marked IsHDA go to the player, with an empty file name. If none
    ''' qualify, nothing is played.
    ''' </summary>
    Private Sub tsmiTrackSpeelAudiobestand_Click(sender As Object, e As EventArgs) Handles tsmiTrackSpeelAudiobestand.Click
        Dim _List_PlaylistItems As New List(Of Frm_013.classPlaylistItem)
        For Each objItem As cstmListviewItemTrack_108 In lstvSearchResultsTrack.SelectedItems
            If objItem.IsHDA Then _List_PlaylistItems.Add(New Frm_013.classPlaylistItem With {.TrackID = objItem.TrackID, .FileName = ""})
        Next
        If _List_PlaylistItems.Count = 0 Then Exit Sub
        Frm_013.subPlay(_List_PlaylistItems)
    End Sub

    Private Sub tsmiTrackAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiTrackAllesSelecteren.Click
        For Each objItem As ListViewItem In lstvSearchResultsTrack.Items
            objItem.Selected = True
        Next
    End Sub

    Private Sub tsmiTrackDelete_Click(sender As Object, e As EventArgs) Handles tsmiTrackDelete.Click
        Dim lstIDs As List(Of Integer) = funcLocalSelectedTrackIDs()
        If lstIDs.Count = 0 Then Exit Sub
        ' The confirmation shows the number of selected tracks. After deletion, the selected rows
        ' are removed from the results without a new search.
        If CustomMessagebox(Me.Text, Me, "Wil je de " & lstIDs.Count & " geselecteerde track(s) verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
            funcTrackDelete(lstIDs, blConnectStatus, pub_DB_Server_Type)
            For Each objItem As ListViewItem In lstvSearchResultsTrack.SelectedItems
                objItem.Remove()
            Next
        End If
    End Sub

    ' Album results
    Private Function funcLocalSelectedAlbumIDs() As List(Of Integer)
        Dim lstIDs As New List(Of Integer)
        For Each objItem As cstmListviewItemAlbum_108 In lstvSearchResultsAlbum.SelectedItems
            lstIDs.Add(objItem.AlbumID)
        Next
        Return lstIDs
    End Function

    Private Sub tsmiAlbumAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumAlbumInfo.Click, tsmiAlbumAlbuminhoud.Click, lstvSearchResultsAlbum.DoubleClick
        If lstvSearchResultsAlbum.SelectedItems.Count = 1 Then subLocalOpenAlbum(DirectCast(lstvSearchResultsAlbum.SelectedItems(0), cstmListviewItemAlbum_108).AlbumID)
    End Sub

    Private Sub tsmiAlbumArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumArtiestInfo.Click
        If lstvSearchResultsAlbum.SelectedItems.Count = 1 Then
            subLocalOpenArtist(NZ_int(DoLookUp("ARTIEST_ID", "TBL_502", "ALBUM_ID = " & DirectCast(lstvSearchResultsAlbum.SelectedItems(0), cstmListviewItemAlbum_108).AlbumID), 0))
        End If
    End Sub

    Private Sub tsmiAlbumExporteerAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumExporteerAlbumInfo.Click
        subLocalExport(funcLocalSelectedAlbumIDs(), "Albums")
    End Sub

    Private Sub tsmiAlbumExporteerArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumExporteerArtiestInfo.Click
        subLocalExport(funcLocalSelectedArtistIDs("TBL_502", "ALBUM_ID", funcLocalSelectedAlbumIDs()), "Artiesten")
    End Sub

    Private Sub tsmiAlbumAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiAlbumAllesSelecteren.Click
        For Each objItem As ListViewItem In lstvSearchResultsAlbum.Items
            objItem.Selected = True
        Next
    End Sub

    Private Sub tsmiAlbumDelete_Click(sender As Object, e As EventArgs) Handles tsmiAlbumDelete.Click
        Dim lstIDs As List(Of Integer) = funcLocalSelectedAlbumIDs()
        If lstIDs.Count = 0 Then Exit Sub
        ' Same flow as the track delete: confirm with the count, delete, then remove the selected
        ' rows.
        If CustomMessagebox(Me.Text, Me, "Wil je de " & lstIDs.Count & " geselecteerde album(s) verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
            funcAlbumDelete(lstIDs, blConnectStatus, pub_DB_Server_Type)
            For Each objItem As ListViewItem In lstvSearchResultsAlbum.SelectedItems
                objItem.Remove()
            Next
        End If
    End Sub

    ' Artist results
    Private Function funcLocalSelectedArtistResultIDs() As List(Of Integer)
        Dim lstIDs As New List(Of Integer)
        For Each objItem As cstmListviewItemArtist_108 In lstvSearchResultsArtiest.SelectedItems
            lstIDs.Add(objItem.ArtistID)
        Next
        Return lstIDs
    End Function

    Private Sub tsmiArtiestArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestArtiestInfo.Click, lstvSearchResultsArtiest.DoubleClick
        If lstvSearchResultsArtiest.SelectedItems.Count = 1 Then subLocalOpenArtist(DirectCast(lstvSearchResultsArtiest.SelectedItems(0), cstmListviewItemArtist_108).ArtistID)
    End Sub

    Private Sub tsmiArtiestTracksVanGeselecteerdeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiArtiestTracksVanGeselecteerdeArtiest.Click
        If lstvSearchResultsArtiest.SelectedItems.Count <> 1 Then Exit Sub
        ' Opens a new window showing the tracks of the selected artist, in the same MDI parent.
        Dim frmArtistTracks As New Frm_101("", "")
        frmArtistTracks.interface_intArtiestID = DirectCast(lstvSearchResultsArtiest.SelectedItems(0), cstmListviewItemArtist_108).ArtistID
        frmArtistTracks.MdiParent = Me.MdiParent
        frmArtistTracks.Show()
    End Sub

    Private Sub tsmiArtiestAlbumsVanGeselecteerdeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiArtiestAlbumsVanGeselecteerdeArtiest.Click
        If lstvSearchResultsArtiest.SelectedItems.Count <> 1 Then Exit Sub
        Dim frmAlbums As New Frm_105
        frmAlbums.interface_intArtiestID = DirectCast(lstvSearchResultsArtiest.SelectedItems(0), cstmListviewItemArtist_108).ArtistID
        frmAlbums.MdiParent = Me.MdiParent
        frmAlbums.Show()
    End Sub

    Private Sub tsmiArtiestExporteerArtiestinfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestExporteerArtiestinfo.Click
        subLocalExport(funcLocalSelectedArtistResultIDs(), "Artiesten")
    End Sub

    ''' <summary>
    ''' Marks the selected artist as checked (TBL_501.STATUS "GECONTROLEERD").
    ''' </summary>
    Private Sub tsmiArtiestArtiestVerifieren_Click(sender As Object, e As EventArgs) Handles tsmiArtiestArtiestVerifieren.Click
        If lstvSearchResultsArtiest.SelectedItems.Count <> 1 Then Exit Sub
        Dim objItem As cstmListviewItemArtist_108 = DirectCast(lstvSearchResultsArtiest.SelectedItems(0), cstmListviewItemArtist_108)
        ' The status is written as a parameter. The row is then updated in place so the list shows
        ' the change without a new search.
        funcParameterRun("UPDATE TBL_501 SET STATUS = @STATUS WHERE ARTIEST_ID = @ARTIEST_ID", "GECONTROLEERD", objItem.ArtistID)
        objItem.Verified = True
        objItem.SubItems(1).Text = "Geaccordeerd"
    End Sub

    Private Sub tsmiArtiestAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiArtiestAllesSelecteren.Click
        For Each objItem As ListViewItem In lstvSearchResultsArtiest.Items
            objItem.Selected = True
        Next
    End Sub

#End Region

    ''' <summary>
    ''' A track title changed in the track window shows in the track results.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedTitleTrack(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingTrackID As Integer)
        ' "JustThisAlbumOrTrack" updates only the row with the edited track ID.
        ' "AllAlbumsAndTracks" updates every row whose title column equals the old title. Any
        ' other mode changes nothing.
        For Each objItemTrack As cstmListviewItemTrack_108 In lstvSearchResultsTrack.Items
            If (_Mode = "JustThisAlbumOrTrack" And objItemTrack.TrackID = _EditingTrackID) Or (_Mode = "AllAlbumsAndTracks" And objItemTrack.SubItems(1).Text = _TitleOld) Then
                objItemTrack.SubItems(1).Text = _TitleNew
            End If
        Next
    End Sub

End Class
