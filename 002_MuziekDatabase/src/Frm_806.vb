Imports System.Xml
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Stored searches of the advanced search (TBL_020): "Save" stores interface_strXML under a name,
''' "Open" returns the XML, name and ID of the chosen search.
''' </summary>
Public Class Frm_806

    ''' <summary>
    ''' Holds the search XML. The caller sets it before Save and reads it back after Open.
    ''' funcSaveStoredSearch rewrites it with the name and description nodes filled in.
    ''' </summary>
    Private strXML As String = ""
    ''' <summary>
    ''' 0 means no stored search. subLocalFillList preselects this ID, save and open set it, and
    ''' deleting that row resets it to 0.
    ''' </summary>
    Private intStoredSearchID As Integer
    ''' <summary>
    ''' Filters the list and forms part of the key when saving, so equal names under different types
    ''' are separate rows.
    ''' </summary>
    Private strType As String = "track"
    ''' <summary>
    ''' Any value other than "Save" behaves as "Open", since every check tests only for "Save".
    ''' </summary>
    Private strMethod As String = "Open"
    Private strSearchName As String = ""

#Region "Public interface properties"

    Public Property interface_strXML As String
        Get
            Return strXML
        End Get
        Set(value As String)
            strXML = value
        End Set
    End Property

    Public Property interface_intStoredSearchID As Integer
        Get
            Return intStoredSearchID
        End Get
        Set(value As Integer)
            intStoredSearchID = value
        End Set
    End Property

    ''' <summary>
    ''' "artist", "album" or "track".
    ''' </summary>
    Public Property interface_strType As String
        Get
            Return strType
        End Get
        Set(value As String)
            strType = value
        End Set
    End Property

    ''' <summary>
    ''' "Save" or "Open".
    ''' </summary>
    Public Property interface_strMethod As String
        Get
            Return strMethod
        End Get
        Set(value As String)
            strMethod = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only: it is filled only by a successful funcSaveStoredSearch or funcOpenStoredSearch.
    ''' </summary>
    Public ReadOnly Property interface_strSearchName As String
        Get
            Return strSearchName
        End Get
    End Property

#End Region

    Public Sub New()

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The interface properties must be set before the form is shown, because Load reads strMethod
    ''' here and strType through subLocalFillList.
    ''' </summary>
    Private Sub Frm_806_Load(sender As Object, e As EventArgs) Handles Me.Load

        If strMethod = "Save" Then
            Me.Text = "Zoekopdracht opslaan"
        Else
            Me.Text = "Zoekopdracht openen"
            txtName.ReadOnly = True
            txtDescription.ReadOnly = True
        End If
        subLocalFillList()

    End Sub

    ''' <summary>
    ''' Lists the stored searches of interface_strType; the one with interface_intStoredSearchID is
    ''' selected.
    ''' </summary>
    Private Sub subLocalFillList()
        ' Cleared first so that a repeated fill does not add the rows twice.
        lstvStoredSearches.Items.Clear()
        Dim dtSearches As DataTable = funcParameterSelect("SELECT TBL_020.ID, TBL_020.NAME, TBL_020.DESCRIPTION FROM TBL_020 WHERE TBL_020.TYPE = @TYPE ORDER BY TBL_020.NAME", "Frm_806.subLocalFillList", strType)
        ' When the query fails, the list stays empty and no message is shown.
        If IsNothing(dtSearches) Then Exit Sub
        For Each dr As DataRow In dtSearches.Rows
            Dim lvwItem As New ListViewItem(NZ_str(dr("NAME"), ""))
            lvwItem.SubItems.Add(NZ_str(dr("DESCRIPTION"), ""))
            ' The row ID travels in Tag; a NULL ID becomes 0.
            lvwItem.Tag = NZ_int(dr("ID"), 0)
            lstvStoredSearches.Items.Add(lvwItem)
            ' The intStoredSearchID <> 0 test keeps a row whose ID fell back to 0 from being
            ' selected when no search was asked for. Selecting raises SelectedIndexChanged, which
            ' copies the row's name and description into the text boxes.
            If CInt(lvwItem.Tag) = intStoredSearchID And intStoredSearchID <> 0 Then lvwItem.Selected = True
        Next
    End Sub

    Private Sub lstvStoredSearches_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvStoredSearches.SelectedIndexChanged
        ' Delete and the text-box copy need exactly one selected item; with none or several, the
        ' boxes keep their last text.
        btnDelete.Enabled = lstvStoredSearches.SelectedItems.Count = 1
        If lstvStoredSearches.SelectedItems.Count = 1 Then
            txtName.Text = lstvStoredSearches.SelectedItems(0).Text
            txtDescription.Text = lstvStoredSearches.SelectedItems(0).SubItems(1).Text
        End If
    End Sub

    Private Sub lstvStoredSearches_DoubleClick(sender As Object, e As EventArgs) Handles lstvStoredSearches.DoubleClick
        ' A double click acts as OK in both modes. In Save mode it saves under the name the click
        ' has just copied in, so that search is overwritten.
        btnOK_Click(sender, e)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim blOK As Boolean
        If strMethod = "Save" Then
            blOK = funcSaveStoredSearch(txtName.Text, txtDescription.Text)
        Else
            ' AndAlso keeps SelectedItems(0) from being read when nothing is selected; blOK is
            ' then False and the dialog stays open without a message.
            blOK = lstvStoredSearches.SelectedItems.Count = 1 AndAlso funcOpenStoredSearch(CInt(lstvStoredSearches.SelectedItems(0).Tag))
        End If
        ' The form closes only on success. Of the failures, only an empty name shows a message.
        If blOK Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stores interface_strXML with this name and description. A search of the same type and name
    ''' is overwritten; an empty name is refused.
    ''' </summary>
    Public Function funcSaveStoredSearch(ByVal _Name As String, ByVal _Description As String) As Boolean

        ' Trimming comes before the length test, so a name of only spaces is refused.
        _Name = DoDeleteHaakje(Trim(_Name))
        _Description = DoDeleteHaakje(Trim(_Description))
        If _Name.Length = 0 Then
            CustomMessagebox(Me.Text, Me, "Geef de zoekopdracht een naam.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Return False
        End If

        Dim xmlSource As New XmlDocument
        ' LoadXml throws on XML that is not well-formed, so interface_strXML must hold a valid
        ' document before saving.
        xmlSource.LoadXml(strXML)
        ' A bare element name matches only direct children of the root; a missing node is left out
        ' rather than added.
        Dim xmlName As XmlNode = xmlSource.DocumentElement.SelectSingleNode("stored-search-name")
        If Not IsNothing(xmlName) Then xmlName.InnerText = _Name
        Dim xmlDescription As XmlNode = xmlSource.DocumentElement.SelectSingleNode("stored-search-description")
        If Not IsNothing(xmlDescription) Then xmlDescription.InnerText = _Description
        ' The re-serialized document replaces strXML, so the stored XML and the caller's copy both
        ' carry this name and description.
        strXML = xmlSource.InnerXml

        Dim dtExisting As DataTable = funcParameterSelect("SELECT TBL_020.ID FROM TBL_020 WHERE TBL_020.TYPE = @TYPE AND TBL_020.NAME = @NAME", "Frm_806.funcSaveStoredSearch", strType, _Name)
        ' If the lookup query fails, the save is abandoned without a message.
        If IsNothing(dtExisting) Then Return False

        If dtExisting.Rows.Count > 0 Then
            ' The existing row keeps its ID; only its description and XML change.
            intStoredSearchID = NZ_int(dtExisting.Rows(0)("ID"), 0)
            funcParameterRun("UPDATE TBL_020 SET DESCRIPTION = @DESCRIPTION, XML = @XML WHERE ID = @ID", _Description, strXML, intStoredSearchID)
        Else
            ' The new ID is one more than GetMax returns, e.g. a highest ID of 7 gives 8.
            intStoredSearchID = GetMax("ID", "TBL_020", "") + 1
            funcParameterRun("INSERT INTO TBL_020 (ID, TYPE, NAME, DESCRIPTION, XML) VALUES (@ID, @TYPE, @NAME, @DESCRIPTION, @XML)", intStoredSearchID, strType, _Name, _Description, strXML)
        End If
        ' Set only on success, so a refused save leaves the previous name.
        strSearchName = _Name
        Return True

    End Function

    ''' <summary>
    ''' Reads the stored search with this ID into interface_strXML, interface_strSearchName and
    ''' interface_intStoredSearchID.
    ''' </summary>
    Public Function funcOpenStoredSearch(ByVal _ID As Integer) As Boolean
        Dim dtSearch As DataTable = funcParameterSelect("SELECT TBL_020.NAME, TBL_020.XML FROM TBL_020 WHERE TBL_020.ID = @ID", "Frm_806.funcOpenStoredSearch", _ID)
        ' A failed query or an unknown ID returns False and leaves every field unchanged.
        If IsNothing(dtSearch) OrElse dtSearch.Rows.Count = 0 Then Return False
        intStoredSearchID = _ID
        strSearchName = NZ_str(dtSearch.Rows(0)("NAME"), "")
        ' A NULL XML column becomes "". The function then returns False although the ID and name
        ' were already updated above.
        strXML = NZ_str(dtSearch.Rows(0)("XML"), "")
        Return strXML.Length > 0
    End Function

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Deletes one row at a time; a multiple selection does nothing.
        If lstvStoredSearches.SelectedItems.Count <> 1 Then Exit Sub
        Dim lvwItem As ListViewItem = lstvStoredSearches.SelectedItems(0)
        If CustomMessagebox(Me.Text, Me, "Wil je de zoekopdracht " & lvwItem.Text & " verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
            funcParameterRun("DELETE FROM TBL_020 WHERE ID = @ID", CInt(lvwItem.Tag))
            ' Cleared so the dialog never reports a deleted row as the current search.
            If CInt(lvwItem.Tag) = intStoredSearchID Then intStoredSearchID = 0
            ' The item is removed directly instead of refilling the list. The text boxes are
            ' emptied because they showed the deleted row.
            lvwItem.Remove()
            txtName.Text = ""
            txtDescription.Text = ""
        End If
    End Sub

End Class
