' Implements part of the advanced search form: loading the user-defined artist checkbox labels,
' enabling context-menu items by selection, saving and opening stored searches as XML, keeping the
' window title in step with the active tab, and updating album titles in the result lists. Each of
' the three tabs (artist, album, track) has its own rule list, stored-search ID, name and flags,
' and the save and open routines pick these by the selected tab's name. A rule list is turned into
' an XML document and passed to the Frm_806 dialog. Opening works the other way: the XML the
' dialog returns is parsed back into rule items. An ID above zero marks a tab as holding a stored
' search, and the title bar shows that search's name.
Imports System.Xml
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports MuziekDatabase.MuziekDatabase.DatabaseFunctions.ns_DatabaseSelect
Imports MuziekDatabase.My.Resources
Imports System.Windows
Imports MuziekDatabase.MuziekDatabase.DatabaseFunctions.ns_DatabaseInsert
Imports MuziekDatabase.MuziekDatabase.DatabaseFunctions.ns_DatabaseUpdate
Imports MuziekDatabase.MuziekDatabase.DatabaseFunctions.ns_DatabaseDelete
Imports MuziekDatabase.MuziekDatabase.ns_mdlMarkSearchText
Imports MuziekDatabase.MuziekDatabase.ImportFunctions
Imports MuziekDatabase.MuziekDatabase.ns_AttributesChanged
Imports MuziekDatabase.MuziekDatabase.AudioEngine

Partial Public Class Frm_108
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one query and chooses the OleDb or MySQL provider from pub_DB_Server_Type; any other
    ''' value does nothing. For each row read, every slot whose TOON flag is true stores its label
    ''' in its field and appends it to strUserCheckboxesLabelsArtiest. The list is only appended to
    ''' here, so repeated calls add the labels again. Example: slot 1 shown with label "Live", slot
    ''' 2 hidden, slot 3 shown with a null label gives the list "Live", "".
    ''' </summary>
    Public Sub SubCheckUserCheckboxesArtiest()
        Dim strQuery As String
        ' There is no WHERE clause, so every row of TBL_012 is read and each one can add up to
        ' three labels.
        strQuery = "SELECT TBL_012.ARTIEST_CHECK_1_LABEL, TBL_012.ARTIEST_CHECK_1_TOON, TBL_012.ARTIEST_CHECK_2_LABEL, TBL_012.ARTIEST_CHECK_2_TOON, TBL_012.ARTIEST_CHECK_3_LABEL, TBL_012.ARTIEST_CHECK_3_TOON FROM TBL_012"
        If pub_DB_Server_Type = "MDB" Then
            Dim cmdSelect As New OleDb.OleDbCommand(strQuery, pub_MDB_DatabaseVerbinding)
            Dim drMetaData As OleDb.OleDbDataReader
            drMetaData = cmdSelect.ExecuteReader(CommandBehavior.Default)
            ' When the table has no rows, the three label fields keep their earlier values and the
            ' list is unchanged.
            If drMetaData.HasRows Then
                While drMetaData.Read
                    ' NZ_bl with default False makes a null flag count as hidden; NZ_str turns a
                    ' null label into an empty string.
                    If NZ_bl(drMetaData("ARTIEST_CHECK_1_TOON"), False) Then
                        strUserCheckboxLabelArtiest1 = NZ_str(drMetaData("ARTIEST_CHECK_1_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest1)
                    End If
                    If NZ_bl(drMetaData("ARTIEST_CHECK_2_TOON"), False) Then
                        strUserCheckboxLabelArtiest2 = NZ_str(drMetaData("ARTIEST_CHECK_2_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest2)
                    End If
                    If NZ_bl(drMetaData("ARTIEST_CHECK_3_TOON"), False) Then
                        strUserCheckboxLabelArtiest3 = NZ_str(drMetaData("ARTIEST_CHECK_3_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest3)
                    End If
                End While
            End If
            ' The reader is closed explicitly because the connection is shared through
            ' pub_MDB_DatabaseVerbinding and stays open for later commands.
            drMetaData.Close()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim cmdSelect As New MySql.Data.MySqlClient.MySqlCommand(strQuery, pub_MySQL_DatabaseVerbinding)
            Dim drMetaData As MySql.Data.MySqlClient.MySqlDataReader
            drMetaData = cmdSelect.ExecuteReader(CommandBehavior.Default)
            If drMetaData.HasRows Then
                While drMetaData.Read
                    If NZ_bl(drMetaData("ARTIEST_CHECK_1_TOON"), False) Then
                        strUserCheckboxLabelArtiest1 = NZ_str(drMetaData("ARTIEST_CHECK_1_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest1)
                    End If
                    If NZ_bl(drMetaData("ARTIEST_CHECK_2_TOON"), False) Then
                        strUserCheckboxLabelArtiest2 = NZ_str(drMetaData("ARTIEST_CHECK_2_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest2)
                    End If
                    If NZ_bl(drMetaData("ARTIEST_CHECK_3_TOON"), False) Then
                        strUserCheckboxLabelArtiest3 = NZ_str(drMetaData("ARTIEST_CHECK_3_LABEL"), "")
                        strUserCheckboxesLabelsArtiest.Add(strUserCheckboxLabelArtiest3)
                    End If
                End While
            End If
            ' A MySqlConnection allows only one open data reader at a time, so leaving this reader
            ' open would make the next command on the shared connection fail.
            drMetaData.Close()
        End If
    End Sub

    ''' <summary>
    ''' CStr of a Boolean gives "True" or "False". Because this runs on Leave, strValueArtiest only
    ''' changes once focus moves off the checkbox, not at the moment it is ticked.
    ''' </summary>
    Private Sub chkArtiest_Leave(sender As System.Object, e As System.EventArgs) Handles chkArtiest.Leave
        strValueArtiest = CStr(chkArtiest.Checked)
    End Sub

    ''' <summary>
    ''' The date is kept as text in the form each backend expects. MDB gets day-month-year without
    ''' zero padding, and MySQL gets a zero-padded year-month-day string. For any other server type
    ''' strValueTrack keeps its previous value.
    ''' </summary>
    Private Sub dtpTrack_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpTrack.ValueChanged
        If pub_DB_Server_Type = "MDB" Then
            strValueTrack = dtpTrack.Value.ToString("d-M-yyyy")
        ElseIf pub_DB_Server_Type = "MySQL" Then
            strValueTrack = dtpTrack.Value.ToString("yyyy-MM-dd")
        End If
    End Sub

    ''' <summary>
    ''' Menu items depend on how many artists are selected. With none, everything is disabled,
    ''' including select-all. With one, everything is enabled, but verify and replace depend on the
    ''' Verified flag. With two to five, only export, select-all and delete are enabled. From six
    ''' up, delete is also disabled.
    ''' </summary>
    Private Sub cmsArtiest_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsArtiest.Opening
        If lstvSearchResultsArtiest.SelectedItems.Count = 0 Then
            tsmiArtiestArtiestInfo.Enabled = False
            tsmiArtiestArtiestVerifieren.Enabled = False
            tsmiArtiestArtiestVervangen.Enabled = False
            tsmiArtiestAlbumsVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestTracksVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestExporteerArtiestinfo.Enabled = False
            tsmiArtiestAllesSelecteren.Enabled = False
            tsmiArtiestDelete.Enabled = False
        ElseIf lstvSearchResultsArtiest.SelectedItems.Count = 1 Then
            tsmiArtiestArtiestInfo.Enabled = True
            Dim objSelectedArtiest As cstmListviewItemArtist_108
            ' The assignment assumes every item in the artist result list is a
            ' cstmListviewItemArtist_108; any other item type would fail to convert at run time.
            objSelectedArtiest = lstvSearchResultsArtiest.SelectedItems(0)
            ' An already verified artist cannot be verified or replaced again, so both items are
            ' turned off.
            If objSelectedArtiest.Verified = True Then
                tsmiArtiestArtiestVerifieren.Enabled = False
                tsmiArtiestArtiestVervangen.Enabled = False
            ElseIf objSelectedArtiest.Verified = False Then
                tsmiArtiestArtiestVerifieren.Enabled = True
                tsmiArtiestArtiestVervangen.Enabled = True
            End If
            tsmiArtiestAlbumsVanGeselecteerdeArtiest.Enabled = True
            tsmiArtiestTracksVanGeselecteerdeArtiest.Enabled = True
            tsmiArtiestExporteerArtiestinfo.Enabled = True
            tsmiArtiestAllesSelecteren.Enabled = True
            tsmiArtiestDelete.Enabled = True
        ElseIf lstvSearchResultsArtiest.SelectedItems.Count > 1 And lstvSearchResultsArtiest.SelectedItems.Count < 6 Then
            tsmiArtiestArtiestInfo.Enabled = False
            tsmiArtiestArtiestVerifieren.Enabled = False
            tsmiArtiestArtiestVervangen.Enabled = False
            tsmiArtiestAlbumsVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestTracksVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestExporteerArtiestinfo.Enabled = True
            tsmiArtiestAllesSelecteren.Enabled = True
            tsmiArtiestDelete.Enabled = True
        ElseIf lstvSearchResultsArtiest.SelectedItems.Count >= 6 Then
            tsmiArtiestArtiestInfo.Enabled = False
            tsmiArtiestArtiestVerifieren.Enabled = False
            tsmiArtiestArtiestVervangen.Enabled = False
            tsmiArtiestAlbumsVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestTracksVanGeselecteerdeArtiest.Enabled = False
            tsmiArtiestExporteerArtiestinfo.Enabled = True
            tsmiArtiestAllesSelecteren.Enabled = True
            tsmiArtiestDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Collects the active tab's stored-search ID, type tag and rule list. If the list holds rules,
    ''' it builds the XML and hands it to Frm_806 in "Save" mode. When the dialog ends with OK, the
    ''' ID and name it returns are stored for that tab and the title is updated. An empty rule list
    ''' goes to ErrorHandling instead.
    ''' </summary>
    Sub StoredSearchSave()
        Dim intID As Integer = 0
        Dim strType As String = "artist"
        Dim xmlSource As New XmlDocument
        ' This starts as an empty ListView, so if the selected tab matches none of the three
        ' names, the item count is zero and the error path is taken.
        Dim lstSourceList As New ListView
        Dim strSearchName As String = ""

        Select Case tbcMain.SelectedTab.Name
            Case "tbpArtiest"
                ' The current ID goes to the dialog. Zero means the tab has no stored search yet;
                ' a positive value lets the dialog refer to the existing one.
                intID = intStoredSearchArtistID
                strType = "artist"
                lstSourceList = lstvRulesArtiest
            Case "tbpAlbum"
                intID = intStoredSearchAlbumID
                strType = "album"
                lstSourceList = lstvRulesAlbum
            Case "tbpTrack"
                intID = intStoredSearchTrackID
                strType = "track"
                lstSourceList = lstvRulesTrack
        End Select

        If lstSourceList.Items.Count > 0 Then
            'Build XML and store the search
            xmlSource.LoadXml("<advanced-search></advanced-search>")
            'type
            Dim xmlType As XmlElement = xmlSource.CreateElement("stored-search-type")
            xmlType.InnerText = strType
            xmlSource.DocumentElement.AppendChild(xmlType)
            'name
            Dim xmlName As XmlElement = xmlSource.CreateElement("stored-search-name")
            ' Name and description are written empty. The name used afterwards is read from the
            ' dialog's interface_strSearchName, not from these elements.
            xmlName.InnerText = ""
            xmlSource.DocumentElement.AppendChild(xmlName)
            'description
            Dim xmlDescription As XmlElement = xmlSource.CreateElement("stored-search-description")
            xmlDescription.InnerText = ""
            xmlSource.DocumentElement.AppendChild(xmlDescription)
            '-----
            Dim xmlRules As XmlElement = xmlSource.CreateElement("stored-search-rules")
            xmlSource.DocumentElement.AppendChild(xmlRules)
            '-----
            For Each objTag As cstmListviewRule_108 In lstSourceList.Items
                Dim strOperator As String = objTag.Text
                ' SubItems(1) must exist on every rule item; an item without a description subitem
                ' would throw here.
                Dim strDescription As String = objTag.SubItems(1).Text

                Dim xmlRuleElement As XmlElement = xmlSource.CreateElement("rule-element")
                xmlRules.AppendChild(xmlRuleElement)

                Dim xmlRuleElementOperator As XmlElement = xmlSource.CreateElement("rule-element-operator")
                xmlRuleElementOperator.InnerText = strOperator
                xmlRuleElement.AppendChild(xmlRuleElementOperator)

                Dim xmlRuleElementDescription As XmlElement = xmlSource.CreateElement("rule-element-description")
                xmlRuleElementDescription.InnerText = strDescription
                xmlRuleElement.AppendChild(xmlRuleElementDescription)

                Dim xmlRuleElementSQL As XmlElement = xmlSource.CreateElement("rule-element-sql")
                xmlRuleElementSQL.InnerText = objTag.Query
                xmlRuleElement.AppendChild(xmlRuleElementSQL)

                ' The values of the fragment's parameters, in their order.
                For Each objValue As Object In objTag.Values
                    Dim xmlRuleElementValue As XmlElement = xmlSource.CreateElement("rule-element-value")
                    ' Each value is stored as text through CStr, so on reopening every value comes
                    ' back as a String whatever its original type was.
                    xmlRuleElementValue.InnerText = CStr(objValue)
                    xmlRuleElement.AppendChild(xmlRuleElementValue)
                Next

                Dim xmlRuleElementLogicalOperator As XmlElement = xmlSource.CreateElement("rule-element-logical-operator")
                ' ToString on the enum writes the member name, such as "LogicAnd", which is
                ' exactly the text StoredSearchOpen matches when rebuilding the rule.
                xmlRuleElementLogicalOperator.InnerText = objTag.logicalOperator.ToString
                xmlRuleElement.AppendChild(xmlRuleElementLogicalOperator)
            Next
            '-----
            'User dialog
            Dim objFrmAdvXml As New Frm_806

            ' InnerXml serialises the whole document, from the advanced-search root down, into the
            ' single string the dialog receives.
            objFrmAdvXml.interface_strXML = xmlSource.InnerXml
            objFrmAdvXml.interface_intStoredSearchID = intID
            objFrmAdvXml.interface_strType = strType
            objFrmAdvXml.interface_strMethod = "Save"

            'Centreer
            DoCenterPopupForm(objFrmAdvXml, Me)

            ' ShowDialog is modal, so the user cannot switch tabs before the result is read; that
            ' is why the second Select Case still reaches the same tab.
            objFrmAdvXml.ShowDialog()

            If objFrmAdvXml.DialogResult = Windows.Forms.DialogResult.OK Then

                ' After a first save the dialog can return a new ID. Storing it below makes the
                ' next save on this tab pass that ID instead of zero, and makes the title logic
                ' treat the tab as holding a stored search.
                intID = objFrmAdvXml.interface_intStoredSearchID
                strSearchName = objFrmAdvXml.interface_strSearchName

                Select Case tbcMain.SelectedTab.Name
                    Case "tbpArtiest"
                        intStoredSearchArtistID = intID
                        strStoredSearchArtistName = strSearchName
                        Me.Text = "Geavanceerd zoeken: " & strStoredSearchArtistName
                    Case "tbpAlbum"
                        intStoredSearchAlbumID = intID
                        strStoredSearchAlbumName = strSearchName
                        Me.Text = "Geavanceerd zoeken: " & strStoredSearchAlbumName
                    Case "tbpTrack"
                        intStoredSearchTrackID = intID
                        strStoredSearchTrackName = strSearchName
                        Me.Text = "Geavanceerd zoeken: " & strStoredSearchTrackName
                End Select
                'Inform the user that the search has been saved
                CustomMessagebox(Me.Text, Me, "De zoekopdracht is succesvol opgeslagen!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)
            End If
        Else
            'Foutafhandeling
            ErrorHandling(30081, Me.Text, Me, "")
        End If
    End Sub

    Private Sub btnRulesSaveArtist_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesSaveArtist.Click
        StoredSearchSave()
    End Sub

    ''' <summary>
    ''' Opens Frm_806 in "Open" mode with the active tab's type and no XML. On OK the form is reset,
    ''' the tab's stored-search name, ID and flags are set, and every rule-element in the returned
    ''' XML is rebuilt into a cstmListviewRule_108 and appended to that tab's rule list. Cancelling
    ''' leaves the form untouched.
    ''' </summary>
    Sub StoredSearchOpen()
        Dim strType As String = "artist"
        Dim strSearchName As String = ""
        Dim intID As Integer = 0
        Dim strXML As String = ""
        Dim lstSourceList As New ListView

        Select Case tbcMain.SelectedTab.Name
            Case "tbpArtiest"
                strType = "artist"
                lstSourceList = lstvRulesArtiest
            Case "tbpAlbum"
                strType = "album"
                lstSourceList = lstvRulesAlbum
            Case "tbpTrack"
                strType = "track"
                lstSourceList = lstvRulesTrack
        End Select

        Dim objFrmAdvXml As New Frm_806
        objFrmAdvXml.interface_strXML = ""
        objFrmAdvXml.interface_strType = strType
        objFrmAdvXml.interface_strMethod = "Open"

        'Centreer
        DoCenterPopupForm(objFrmAdvXml, Me)

        objFrmAdvXml.ShowDialog()
        If objFrmAdvXml.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The reset runs before any rule is loaded so that leftover input state does not mix
            ' with the stored rules.
            SubInitializeAddRule()
            strSearchName = objFrmAdvXml.interface_strSearchName
            intID = objFrmAdvXml.interface_intStoredSearchID
            strXML = objFrmAdvXml.interface_strXML
            'Load selected XML
            Select Case tbcMain.SelectedTab.Name
                Case "tbpArtiest"
                    SetFormToInitialState()
                    strStoredSearchArtistName = strSearchName
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchArtistName
                    intStoredSearchArtistID = intID
                    blStoredSearchArtistIsUsed = True
                    ' Setting the rule-added flag makes btnSearchArtist_Click search with the
                    ' loaded rules instead of first adding a rule from the current input fields;
                    ' the album and track branches set their own flags the same way.
                    blRuleArtiestAdded = True
                Case "tbpAlbum"
                    SetFormToInitialState()
                    strStoredSearchAlbumName = strSearchName
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchAlbumName
                    intStoredSearchAlbumID = intID
                    blStoredSearchAlbumIsUsed = True
                    blRuleAlbumAdded = True
                Case "tbpTrack"
                    SetFormToInitialState()
                    strStoredSearchTrackName = strSearchName
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchTrackName
                    intStoredSearchTrackID = intID
                    blStoredSearchTrackIsUsed = True
                    blRuleTrackAdded = True
            End Select

            'Load XML
            Dim xmlSource As New XmlDocument
            ' LoadXml throws an XmlException if the returned string is not well-formed XML, and
            ' nothing here catches it.
            xmlSource.LoadXml(strXML)
            Dim arLst As Xml.XmlNodeList

            'Read selected XML
            arLst = xmlSource.GetElementsByTagName("rule-element")

            For Each objNode As XmlNode In arLst
                Dim objTag As New cstmListviewRule_108
                ' Children are matched by name, so their order within a rule does not matter,
                ' except that values are appended in the order they appear. Unknown element names
                ' are ignored.
                For Each child As XmlNode In objNode.ChildNodes
                    Dim strNode As String = child.Name

                    Select Case strNode
                        Case "rule-element-operator"
                            objTag.Text = child.InnerText
                        Case "rule-element-description"
                            ' The description is added as the first subitem, making it
                            ' SubItems(1). This is the index StoredSearchSave reads back.
                            objTag.SubItems.Add(child.InnerText)
                        Case "rule-element-sql"
                            objTag.Query = child.InnerText
                        Case "rule-element-value"
                            objTag.Values.Add(child.InnerText)
                        Case "rule-element-logical-operator"
                            ' Text that is none of the three names leaves logicalOperator at
                            ' whatever value a new cstmListviewRule_108 starts with.
                            Select Case child.InnerText
                                Case "LogicFirst"
                                    objTag.logicalOperator = cstmListviewRule_108.enumOperator.LogicFirst
                                Case "LogicAnd"
                                    objTag.logicalOperator = cstmListviewRule_108.enumOperator.LogicAnd
                                Case "LogicOr"
                                    objTag.logicalOperator = cstmListviewRule_108.enumOperator.LogicOr
                            End Select
                    End Select
                Next
                lstSourceList.Items.Add(objTag)
            Next

            ' Called once after all rules are in the list, so the operator controls reflect the
            ' loaded rules.
            CheckIfOperatorIsVisible()
        End If
    End Sub

    Private Sub btnRulesOpenArtist_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesOpenArtist.Click
        StoredSearchOpen()
    End Sub

    ''' <summary>
    ''' Each tab keeps its own stored search. On a tab change the title shows that tab's search name
    ''' only when its ID is above zero, otherwise the plain title.
    ''' </summary>
    Private Sub tbcMain_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tbcMain.SelectedIndexChanged
        CheckIfOperatorIsVisible()
        Select Case tbcMain.SelectedTab.Name
            Case "tbpArtiest"
                If intStoredSearchArtistID > 0 Then
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchArtistName
                Else
                    Me.Text = "Geavanceerd zoeken"
                End If
            Case "tbpAlbum"
                If intStoredSearchAlbumID > 0 Then
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchAlbumName
                Else
                    Me.Text = "Geavanceerd zoeken"
                End If
            Case "tbpTrack"
                If intStoredSearchTrackID > 0 Then
                    Me.Text = "Geavanceerd zoeken: " & strStoredSearchTrackName
                Else
                    Me.Text = "Geavanceerd zoeken"
                End If
        End Select
    End Sub

    Private Sub btnRulesOpenAlbum_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesOpenAlbum.Click
        StoredSearchOpen()
    End Sub

    Private Sub btnRulesSaveAlbum_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesSaveAlbum.Click
        StoredSearchSave()
    End Sub

    Private Sub btnRulesOpenTrack_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesOpenTrack.Click
        StoredSearchOpen()
    End Sub

    Private Sub btnRulesSaveTrack_Click(sender As System.Object, e As System.EventArgs) Handles btnRulesSaveTrack.Click
        StoredSearchSave()
    End Sub

    ''' <summary>
    ''' If no rule has been added yet, funcAddRuleArtiest tries to turn the current input into a
    ''' rule. The search runs only when that succeeds, or when a rule was already added or a stored
    ''' search was loaded.
    ''' </summary>
    Private Sub btnSearchArtist_Click(sender As System.Object, e As System.EventArgs) Handles btnSearchArtist.Click
        Dim blReturn As Boolean
        If blRuleArtiestAdded = False Then
            blReturn = funcAddRuleArtiest()
        Else
            blReturn = True
        End If

        If blReturn Then
            ' The include list is built from the rule list before the search runs, so the search
            ' uses the rules as they are at the moment of the click.
            subLocalBuildIncludeList(lstvRulesArtiest)

            Call subSearchArtist()
        End If
    End Sub

    ''' <summary>
    ''' Select-all is enabled only when the result list holds more than one item, whatever is
    ''' selected. Per-track actions need exactly one selected track. With two or more, only the two
    ''' exports and delete remain enabled, with no upper limit on the count.
    ''' </summary>
    Private Sub cmsTrack_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTrack.Opening
        If lstvSearchResultsTrack.Items.Count > 1 Then
            tsmiTrackAllesSelecteren.Enabled = True
        Else
            tsmiTrackAllesSelecteren.Enabled = False
        End If

        If lstvSearchResultsTrack.SelectedItems.Count = 0 Then
            tsmiTrackTrackInfo.Enabled = False
            tsmiTrackAlbumInhoud.Enabled = False
            tsmiTrackAlbumInfo.Enabled = False
            tsmiTrackArtiestInfo.Enabled = False
            tsmiTrackExporteerTrackInfo.Enabled = False
            tsmiTrackExporteerArtiestInfo.Enabled = False
            tsmiTrackSpeelAudiobestand.Enabled = False
            tsmiTrackDelete.Enabled = False
        ElseIf lstvSearchResultsTrack.SelectedItems.Count = 1 Then
            tsmiTrackTrackInfo.Enabled = True
            tsmiTrackAlbumInhoud.Enabled = True
            tsmiTrackAlbumInfo.Enabled = True
            tsmiTrackArtiestInfo.Enabled = True
            tsmiTrackExporteerTrackInfo.Enabled = True
            tsmiTrackExporteerArtiestInfo.Enabled = True
            tsmiTrackDelete.Enabled = True
            Dim objSelectedTrack As cstmListviewItemTrack_108
            ' As with artists, every item in the track result list is assumed to be a
            ' cstmListviewItemTrack_108.
            objSelectedTrack = lstvSearchResultsTrack.SelectedItems(0)
            ' Play is offered only for a track whose IsHDA flag is set.
            If objSelectedTrack.IsHDA = True Then
                tsmiTrackSpeelAudiobestand.Enabled = True
            Else
                tsmiTrackSpeelAudiobestand.Enabled = False
            End If
        Else
            tsmiTrackTrackInfo.Enabled = False
            tsmiTrackAlbumInhoud.Enabled = False
            tsmiTrackAlbumInfo.Enabled = False
            tsmiTrackArtiestInfo.Enabled = False
            tsmiTrackExporteerTrackInfo.Enabled = True
            tsmiTrackExporteerArtiestInfo.Enabled = True
            tsmiTrackSpeelAudiobestand.Enabled = False
            tsmiTrackDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Album items follow the same count bands as artists: none disables all, one enables the album
    ''' actions, two to five leave exports and delete, and six or more leave only the exports.
    ''' Select-all depends on the list holding more than one album.
    ''' </summary>
    Private Sub cmsAlbum_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAlbum.Opening
        If lstvSearchResultsAlbum.Items.Count > 1 Then
            tsmiAlbumAllesSelecteren.Enabled = True
        Else
            tsmiAlbumAllesSelecteren.Enabled = False
        End If

        If lstvSearchResultsAlbum.SelectedItems.Count = 0 Then
            'Afhankelijk van geselecteerde album 
            tsmiAlbumAlbuminhoud.Enabled = False
            tsmiAlbumAlbumInfo.Enabled = False
            tsmiAlbumArtiestInfo.Enabled = False
            tsmiAlbumCompleteerAlbum.Enabled = False
            tsmiAlbumExporteerAlbumInfo.Enabled = False
            tsmiAlbumExporteerArtiestInfo.Enabled = False
            tsmiAlbumHernummeren.Enabled = False
            tsmiAlbumWijzigMediumtype.Enabled = False
            tsmiAlbumAlbumDupliceren.Enabled = False
            tsmiAlbumDelete.Enabled = False
        ElseIf lstvSearchResultsAlbum.SelectedItems.Count = 1 Then
            'Afhankelijk van geselecteerde album 
            tsmiAlbumAlbuminhoud.Enabled = True
            tsmiAlbumAlbumInfo.Enabled = True
            tsmiAlbumArtiestInfo.Enabled = True
            tsmiAlbumCompleteerAlbum.Enabled = True
            tsmiAlbumExporteerAlbumInfo.Enabled = True
            tsmiAlbumExporteerArtiestInfo.Enabled = True
            tsmiAlbumDelete.Enabled = True

            Dim objSelectedAlbum As cstmListviewItemAlbum_108
            objSelectedAlbum = lstvSearchResultsAlbum.SelectedItems(0)
            ' For an album whose IsHDA flag is set, renumbering, changing medium type and
            ' duplicating are disabled, while info, export and delete stay available.
            If objSelectedAlbum.IsHDA = True Then
                tsmiAlbumHernummeren.Enabled = False
                tsmiAlbumWijzigMediumtype.Enabled = False
                tsmiAlbumAlbumDupliceren.Enabled = False
            Else
                tsmiAlbumHernummeren.Enabled = True
                tsmiAlbumWijzigMediumtype.Enabled = True
                tsmiAlbumAlbumDupliceren.Enabled = True
            End If

        ElseIf lstvSearchResultsAlbum.SelectedItems.Count > 1 And lstvSearchResultsAlbum.SelectedItems.Count < 6 Then
            'meerdere items geselecteerd
            tsmiAlbumAlbuminhoud.Enabled = False
            tsmiAlbumAlbumInfo.Enabled = False
            tsmiAlbumArtiestInfo.Enabled = False
            tsmiAlbumCompleteerAlbum.Enabled = False
            tsmiAlbumExporteerAlbumInfo.Enabled = True
            tsmiAlbumExporteerArtiestInfo.Enabled = True
            tsmiAlbumHernummeren.Enabled = False
            tsmiAlbumWijzigMediumtype.Enabled = False
            tsmiAlbumAlbumDupliceren.Enabled = False
            tsmiAlbumDelete.Enabled = True
        ElseIf lstvSearchResultsAlbum.SelectedItems.Count >= 6 Then
            'meerdere items geselecteerd
            tsmiAlbumAlbuminhoud.Enabled = False
            tsmiAlbumAlbumInfo.Enabled = False
            tsmiAlbumArtiestInfo.Enabled = False
            tsmiAlbumCompleteerAlbum.Enabled = False
            tsmiAlbumExporteerAlbumInfo.Enabled = True
            tsmiAlbumExporteerArtiestInfo.Enabled = True
            tsmiAlbumHernummeren.Enabled = False
            tsmiAlbumWijzigMediumtype.Enabled = False
            tsmiAlbumAlbumDupliceren.Enabled = False
            tsmiAlbumDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rewrites an album title in the visible result lists, with column 1 holding the title.
    ''' "JustThisAlbumOrTrack" changes only the first album row whose AlbumID matches.
    ''' "AllAlbumsAndTracks" renames every album row and every track row whose column 1 equals
    ''' _TitleOld. Example: old "Live", new "Live II" renames all such rows in both lists. Any other
    ''' mode changes nothing.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedTitleAlbum(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingAlbumID As Integer)
        If _Mode = "JustThisAlbumOrTrack" Then
            'Loop through the album searchresults
            For Each objItemAlbum As cstmListviewItemAlbum_108 In lstvSearchResultsAlbum.Items
                ' Album IDs are treated as unique in the list, so the loop stops at the first
                ' match.
                If objItemAlbum.AlbumID = _EditingAlbumID Then
                    objItemAlbum.SubItems(1).Text = _TitleNew
                    Exit For
                End If
            Next
        ElseIf _Mode = "AllAlbumsAndTracks" Then
            'Loop through the album searchresults
            For Each objItemAlbum As cstmListviewItemAlbum_108 In lstvSearchResultsAlbum.Items
                ' Matching is done on the displayed text, so a row whose title differs from
                ' _TitleOld in any character is left as it is.
                If objItemAlbum.SubItems(1).Text = _TitleOld Then
                    objItemAlbum.SubItems(1).Text = _TitleNew
                End If
            Next
        End If

        ' Track rows are only updated in the all-albums mode; in single-album mode the track list
        ' keeps its old titles.
        If _Mode = "AllAlbumsAndTracks" Then
            'Loop through the track searchresults
            For Each objItemTrack As cstmListviewItemTrack_108 In lstvSearchResultsTrack.Items
                If objItemTrack.SubItems(1).Text = _TitleOld Then
                    objItemTrack.SubItems(1).Text = _TitleNew
                End If
            Next
        End If
    End Sub
End Class
