' Lets the user add a new record label or change an existing one. On load, both combo boxes are
' filled from the country and city tables with a blank first choice. In edit mode, the label's
' stored values are then copied into the boxes. The OK button checks the name, copies the boxes
' back into objLabel, and then updates or inserts it. The resulting ID stays in intLabelID so that
' an open Frm_103 caller can refresh itself before this window closes.
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Adds (interface_FormMode Add) or edits (Edit, interface_intLabelID) one record label through
''' _Mod_Label. A label needs a name that no other label has. After saving, the label search window
''' that opened this one (interface_frmCallingForm) shows the new details.
''' </summary>
Public Class Frm_201

    ''' <summary>
    ''' One choice of the country and city lists; ID 0 is "none".
    ''' </summary>
    Private Class classListItem
        Public ID As Integer
        Public Text As String
        ''' <summary>
        ''' The ComboBox shows each item through ToString, so Text is what appears in the list while
        ''' ID stays hidden.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Private FormMode As enumFormMode = enumFormMode.Add
    Private intLabelID As Integer
    Private frmCallingForm As Form
    ''' <summary>
    ''' Replaced on load: with the stored label in edit mode, or with a fresh classLabel otherwise.
    ''' btnOK_Click fills it from the boxes and hands it to the save calls.
    ''' </summary>
    Private objLabel As New classLabel

#Region "Public interface properties"

    Public Property interface_FormMode As enumFormMode
        Get
            Return FormMode
        End Get
        Set(value As enumFormMode)
            FormMode = value
        End Set
    End Property

    ''' <summary>
    ''' The label to edit; after an add, the ID of the new label.
    ''' </summary>
    Public Property interface_intLabelID As Integer
        Get
            Return intLabelID
        End Get
        Set(value As Integer)
            intLabelID = value
        End Set
    End Property

    Public Property interface_frmCallingForm As Form
        Get
            Return frmCallingForm
        End Get
        Set(value As Form)
            frmCallingForm = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub Frm_201_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Both lists are filled before the edit branch below, because subLocalSelect can only pick
        ' items that are already in them.
        subLocalFillList(cbLand, "SELECT TBL_107.LAND_ID, TBL_107.LAND FROM TBL_107 ORDER BY TBL_107.LAND")
        subLocalFillList(cbPlaats, "SELECT TBL_110.PLAATS_ID, TBL_110.PLAATS FROM TBL_110 ORDER BY TBL_110.PLAATS")

        If FormMode = enumFormMode.Edit Then
            Me.Text = "Label wijzigen"
            objLabel = funcGetLabelDetails(intLabelID)
            txtLabel.Text = NZ_str(objLabel.Label, "")
            txtOprichter.Text = NZ_str(objLabel.Founder, "")
            txtJaarStart.Text = NZ_str(objLabel.YearStart, "")
            txtJaarEinde.Text = NZ_str(objLabel.YearEnd, "")
            rtxtInfo.Text = NZ_str(objLabel.Info, "")
            ' A missing country or city (Nothing) becomes 0, which selects the blank first entry.
            subLocalSelect(cbLand, If(objLabel.CountryID, 0))
            subLocalSelect(cbPlaats, If(objLabel.CityID, 0))
        Else
            Me.Text = "Label toevoegen"
            objLabel = New classLabel
        End If

    End Sub

    Private Sub subLocalFillList(ByVal cb As ComboBox, ByVal strSQL As String)
        cb.Items.Clear()
        ' The blank entry with ID 0 always comes first, so after loading a selection exists even
        ' when the query returns no rows. This keeps the casts of SelectedItem in btnOK_Click from
        ' meeting an empty list.
        cb.Items.Add(New classListItem With {.ID = 0, .Text = ""})
        Dim dtList As DataTable = funcParameterSelect(strSQL, "Frm_201.subLocalFillList")
        If Not IsNothing(dtList) Then
            For Each dr As DataRow In dtList.Rows
                ' Column 0 is read as the ID and column 1 as the shown text; NULL values fall back
                ' to 0 and an empty text.
                cb.Items.Add(New classListItem With {.ID = NZ_int(dr(0), 0), .Text = NZ_str(dr(1), "")})
            Next
        End If
        cb.SelectedIndex = 0
    End Sub

    Private Sub subLocalSelect(ByVal cb As ComboBox, ByVal intID As Integer)
        ' When no item has intID, the earlier selection (the blank entry) stays. If several items
        ' share the ID, the last one wins, because the loop does not stop at a match.
        For Each item As classListItem In cb.Items
            If item.ID = intID Then cb.SelectedItem = item
        Next
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the label: refused (the window stays open) when the name is empty or already used by
    ''' another label.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim strLabel As String = Trim(txtLabel.Text)
        If strLabel.Length = 0 Then
            CustomMessagebox(Me.Text, Me, "Er is geen naam voor het label opgegeven.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            txtLabel.Focus()
            Exit Sub
        End If
        ' In edit mode the label's own ID is passed, and Nothing is passed when adding, so the
        ' check can tell the label's own row apart from another label with the same name.
        If funcCheckLabel(strLabel, If(FormMode = enumFormMode.Edit, CType(intLabelID, Integer?), Nothing)) Then
            ErrorHandling(30005, Me.Text, Me, strLabel)
            txtLabel.Focus()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        objLabel.Label = strLabel
        objLabel.Founder = Trim(txtOprichter.Text)
        objLabel.YearStart = Trim(txtJaarStart.Text)
        objLabel.YearEnd = Trim(txtJaarEinde.Text)
        objLabel.Info = rtxtInfo.Text
        objLabel.CountryID = DirectCast(cbLand.SelectedItem, classListItem).ID
        objLabel.CityID = DirectCast(cbPlaats.SelectedItem, classListItem).ID

        If FormMode = enumFormMode.Edit Then
            objLabel.LabelID = intLabelID
            subUpdatettribute_Label(objLabel)
        Else
            ' The new ID is kept in intLabelID so it can be handed to the calling window below.
            intLabelID = funcAddAttribute_Label(objLabel).LabelID
        End If
        Me.Cursor = Cursors.Arrow

        ' The caller is cast to Frm_103 only after its Name matches and it is not disposed, so any
        ' other kind of caller, or one already closed, is skipped.
        If Not IsNothing(frmCallingForm) AndAlso frmCallingForm.Name = "Frm_103" AndAlso Not frmCallingForm.IsDisposed Then
            DirectCast(frmCallingForm, Frm_103).subLocalRealTimeUpdateFrm_201(intLabelID)
        End If
        Me.Close()

    End Sub

End Class
