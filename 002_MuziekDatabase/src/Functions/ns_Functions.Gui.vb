Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' GUI helpers of the shared helper layer: placing forms, list views, combo boxes and
    ''' auto-complete lists, saved form size/position (TBL_016) and tab-page order, open forms.
    ''' </summary>
    Partial Public Module ns_Functions

#Region " Forms "

        ''' <summary>
        ''' Places a popup form in the middle of its owner (called before ShowDialog).
        ''' </summary>
        Public Sub DoCenterPopupForm(ByVal frmPopup As Form, ByVal frmOwner As Form)
            If frmPopup Is Nothing Then Exit Sub
            If frmOwner Is Nothing OrElse Not frmOwner.Visible OrElse frmOwner.WindowState = FormWindowState.Minimized Then
                frmPopup.StartPosition = FormStartPosition.CenterScreen
                Exit Sub
            End If
            Dim recOwner As Rectangle = frmOwner.Bounds
            If frmOwner.IsMdiChild AndAlso frmOwner.MdiParent IsNot Nothing Then
                recOwner = frmOwner.RectangleToScreen(frmOwner.ClientRectangle)
            End If
            Dim intLeft As Integer = recOwner.Left + (recOwner.Width - frmPopup.Width) \ 2
            Dim intTop As Integer = recOwner.Top + (recOwner.Height - frmPopup.Height) \ 2
            Dim recScreen As Rectangle = Screen.FromRectangle(recOwner).WorkingArea
            intLeft = Math.Max(recScreen.Left, Math.Min(intLeft, recScreen.Right - frmPopup.Width))
            intTop = Math.Max(recScreen.Top, Math.Min(intTop, recScreen.Bottom - frmPopup.Height))
            frmPopup.StartPosition = FormStartPosition.Manual
            frmPopup.Location = New Point(intLeft, intTop)
        End Sub

        ''' <summary>
        ''' Centres a form for which no position was saved: an MDI child in the client area of its
        ''' parent, another form on the screen. With _blCenterOnScreen the screen is always used.
        ''' </summary>
        Public Sub DoCenterForm(ByVal frmForm As Form, ByVal _blCenterOnScreen As Boolean)
            If frmForm Is Nothing Then Exit Sub
            Dim recArea As Rectangle
            If Not _blCenterOnScreen AndAlso frmForm.IsMdiChild AndAlso frmForm.MdiParent IsNot Nothing Then
                Dim ctlClient As Control = Nothing
                For Each ctlChild As Control In frmForm.MdiParent.Controls
                    If TypeOf ctlChild Is MdiClient Then ctlClient = ctlChild
                Next
                If ctlClient Is Nothing Then Exit Sub
                recArea = New Rectangle(0, 0, ctlClient.ClientSize.Width, ctlClient.ClientSize.Height)
            Else
                recArea = Screen.FromControl(frmForm).WorkingArea
            End If
            frmForm.StartPosition = FormStartPosition.Manual
            frmForm.Left = recArea.Left + Math.Max(0, (recArea.Width - frmForm.Width) \ 2)
            frmForm.Top = recArea.Top + Math.Max(0, (recArea.Height - frmForm.Height) \ 2)
        End Sub

        ''' <summary>
        ''' True when a form with this name is open.
        ''' </summary>
        Public Function CheckIfFormIsOpened(ByVal strFormName As String) As Boolean
            For Each frmOpen As Form In Application.OpenForms
                If String.Equals(frmOpen.Name, strFormName, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when more forms are open than the intCount forms that are always open.
        ''' </summary>
        Public Function CheckIfAnyFormIsOpened(ByVal intCount As Integer) As Boolean
            Return Application.OpenForms.Count > intCount
        End Function

        ''' <summary>
        ''' Saves the size and position of a form for this computer and Windows user (TBL_016). A
        ''' maximised form is saved with width and height -2 (and position -1); a minimised form
        ''' keeps what was saved before.
        ''' </summary>
        Public Sub subSaveFormPositionAndSize(ByVal strFormName As String, ByVal intTop As Integer, ByVal intLeft As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer,
                                              ByVal strHostName As String, ByVal strWinUser As String, ByVal strWindowState As String)
            If strWindowState = FormWindowState.Minimized.ToString Then Exit Sub
            If strWindowState = FormWindowState.Maximized.ToString Then
                intTop = -1
                intLeft = -1
                intWidth = -2
                intHeight = -2
            End If
            funcParameterExecute("DELETE FROM TBL_016 WHERE TBL_016.FORMNAAM = ? AND TBL_016.HOSTNAME = ? AND TBL_016.WIN_USER = ?", "ns_Functions.subSaveFormPositionAndSize",
                             ReturnMaxLengte(strFormName, 75), ReturnMaxLengte(NZ_str(strHostName, ""), 45), ReturnMaxLengte(NZ_str(strWinUser, ""), 45))
            funcParameterExecute("INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES ( ?, ?, ?, ?, ?, ?, ? )", "ns_Functions.subSaveFormPositionAndSize",
                             ReturnMaxLengte(strFormName, 75), funcLocalSmallInt(intTop), funcLocalSmallInt(intLeft), funcLocalSmallInt(intWidth), funcLocalSmallInt(intHeight),
                             ReturnMaxLengte(NZ_str(strHostName, ""), 45), ReturnMaxLengte(NZ_str(strWinUser, ""), 45))
        End Sub

        ''' <summary>
        ''' The saved size and position of a form (TBL_016). When nothing is saved Top and Left are
        ''' -1 (centre) and Width and Height 0 (keep the designed size); -2 for Width and Height
        ''' means maximised.
        ''' </summary>
        Public Function funcGetFormSizeAndPosition(ByVal strFormName As String, ByVal strHostName As String, ByVal strWinUser As String) As ClassFormSizeAndPosition
            Dim objResult As New ClassFormSizeAndPosition
            objResult.Top = -1
            objResult.Left = -1
            objResult.Width = 0
            objResult.Height = 0
            Dim dtResult As DataTable = funcParameterSelect("SELECT TBL_016.POS_TOP, TBL_016.POS_LEFT, TBL_016.WIDTH, TBL_016.HEIGHT FROM TBL_016 WHERE TBL_016.FORMNAAM = ? AND TBL_016.HOSTNAME = ? AND TBL_016.WIN_USER = ?",
                                                        "ns_Functions.funcGetFormSizeAndPosition", ReturnMaxLengte(strFormName, 75), ReturnMaxLengte(NZ_str(strHostName, ""), 45), ReturnMaxLengte(NZ_str(strWinUser, ""), 45))
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                Dim drRow As DataRow = dtResult.Rows(0)
                objResult.Top = funcLocalSmallInt(NZ_int(drRow("POS_TOP"), -1))
                objResult.Left = funcLocalSmallInt(NZ_int(drRow("POS_LEFT"), -1))
                objResult.Width = funcLocalSmallInt(NZ_int(drRow("WIDTH"), 0))
                objResult.Height = funcLocalSmallInt(NZ_int(drRow("HEIGHT"), 0))

                ' A position off every screen (another monitor set-up) is not used.
                If objResult.Top <> -1 AndAlso objResult.Left <> -1 AndAlso objResult.Width > 0 Then
                    Dim recSaved As New Rectangle(objResult.Left, objResult.Top, Math.Max(objResult.Width, 1), Math.Max(CInt(objResult.Height), 1))
                    Dim blVisible As Boolean = False
                    For Each scrScreen As Screen In Screen.AllScreens
                        If scrScreen.WorkingArea.IntersectsWith(recSaved) Then blVisible = True
                    Next
                    If Not blVisible Then
                        objResult.Top = -1
                        objResult.Left = -1
                    End If
                End If
            End If
            Return objResult
        End Function

        ''' <summary>
        ''' Loads an image file into a picture box without keeping the file locked. True when the
        ''' picture was loaded; with blShowMessage a failure is reported.
        ''' </summary>
        Public Function PopulatePictureBox(ByVal strPath As String, ByVal pbPicture As PictureBox, ByVal frmCaller As Form, ByVal blShowMessage As Boolean) As Boolean
            If pbPicture Is Nothing Then Return False
            Try
                If Not CheckFileExistence(strPath) Then Throw New IO.FileNotFoundException("", strPath)
                Using fsImage As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    Using imgFile As Image = Image.FromStream(fsImage)
                        Dim imgOld As Image = pbPicture.Image
                        pbPicture.Image = New Bitmap(imgFile)
                        If imgOld IsNot Nothing Then imgOld.Dispose()
                    End Using
                End Using
                ' As the artist editor shows a photo: zoomed when larger than the box, else
                ' centred at its own size.
                pbPicture.BorderStyle = BorderStyle.None
                If pbPicture.Image.Width > pbPicture.Width OrElse pbPicture.Image.Height > pbPicture.Height Then
                    pbPicture.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    pbPicture.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                Return True
            Catch ex As Exception
                WriteToLog("", "ns_Functions.PopulatePictureBox", 0, "Image not loaded: " & strPath & "; " & ex.Message, True)
                If blShowMessage Then
                    CustomMessagebox(funcLocalFormTitle(frmCaller), frmCaller, "De afbeelding " & vbNewLine & strPath & vbNewLine & "kan niet worden geladen.", enumButtonType.TypeOK, enumIconType.TypeWarning)
                End If
                Return False
            End Try
        End Function

#End Region

#Region " Tab pages "

        ''' <summary>
        ''' The tab page under the point (x, y) of the tab control, Nothing when there is none
        ''' (used when tab pages are dragged to another place).
        ''' </summary>
        Public Function GetTabPageFromXY(ByVal intX As Integer, ByVal intY As Integer, ByVal tcTabControl As TabControl) As TabPage
            If tcTabControl Is Nothing Then Return Nothing
            For intIndex As Integer = 0 To tcTabControl.TabPages.Count - 1
                If tcTabControl.GetTabRect(intIndex).Contains(intX, intY) Then Return tcTabControl.TabPages(intIndex)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Puts the tab pages of a tab control in the order saved by DoSaveArtiestTabPagesOrder.
        ''' Pages not in the saved order keep their place after the saved ones.
        ''' </summary>
        Public Sub GetArtiestTabPagesOrder(ByVal strFormName As String, ByVal blVariant As Boolean, ByVal tcTabControl As TabControl)
            If tcTabControl Is Nothing Then Exit Sub
            Dim dtResult As DataTable = funcParameterSelect("SELECT TBL_018.ITEM_VALUE FROM TBL_018 WHERE TBL_018.ITEM = ?", "ns_Functions.GetArtiestTabPagesOrder", funcLocalTabOrderItem(strFormName, blVariant, tcTabControl))
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Exit Sub
            Dim strOrder As String = NZ_str(dtResult.Rows(0)("ITEM_VALUE"), "")
            If strOrder.Length = 0 Then Exit Sub

            Dim tpgSelected As TabPage = tcTabControl.SelectedTab
            Dim lstPages As New List(Of TabPage)
            For Each strName As String In strOrder.Split(","c)
                For Each tpgPage As TabPage In tcTabControl.TabPages
                    If tpgPage.Name = strName AndAlso Not lstPages.Contains(tpgPage) Then lstPages.Add(tpgPage)
                Next
            Next
            For Each tpgPage As TabPage In tcTabControl.TabPages
                If Not lstPages.Contains(tpgPage) Then lstPages.Add(tpgPage)
            Next

            tcTabControl.SuspendLayout()
            tcTabControl.TabPages.Clear()
            tcTabControl.TabPages.AddRange(lstPages.ToArray)
            If tpgSelected IsNot Nothing AndAlso lstPages.Contains(tpgSelected) Then tcTabControl.SelectedTab = tpgSelected
            tcTabControl.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Saves the order of the tab pages of a tab control (the names, comma separated) as a
        ''' TBL_018 item per form, tab control and variant (e.g. person or band).
        ''' </summary>
        Public Sub DoSaveArtiestTabPagesOrder(ByVal strFormName As String, ByVal blVariant As Boolean, ByVal tcTabControl As TabControl)
            If tcTabControl Is Nothing OrElse tcTabControl.TabPages.Count = 0 Then Exit Sub
            Dim lstNames As New List(Of String)
            For Each tpgPage As TabPage In tcTabControl.TabPages
                lstNames.Add(tpgPage.Name)
            Next
            Dim strItem As String = funcLocalTabOrderItem(strFormName, blVariant, tcTabControl)
            funcParameterExecute("DELETE FROM TBL_018 WHERE TBL_018.ITEM = ?", "ns_Functions.DoSaveArtiestTabPagesOrder", strItem)
            funcParameterExecute("INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( ?, ? )", "ns_Functions.DoSaveArtiestTabPagesOrder", strItem, ReturnMaxLengte(String.Join(",", lstNames), 255))
        End Sub

        Private Function funcLocalTabOrderItem(ByVal strFormName As String, ByVal blVariant As Boolean, ByVal tcTabControl As TabControl) As String
            Return ReturnMaxLengte("TabPagesOrder_" & strFormName & "_" & tcTabControl.Name & If(blVariant, "_1", "_0"), 255)
        End Function

#End Region

#Region " List views and combo boxes "

        ''' <summary>
        ''' Gives each column the width of its widest text (content or header).
        ''' </summary>
        Public Sub subAdjustColumnWidthsOfListviews(ByVal lvList As ListView)
            If lvList Is Nothing OrElse lvList.Columns.Count = 0 Then Exit Sub
            lvList.BeginUpdate()
            For Each chColumn As ColumnHeader In lvList.Columns
                Dim intContent As Integer = 0
                If lvList.Items.Count > 0 Then
                    chColumn.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    intContent = chColumn.Width
                End If
                Dim intHeader As Integer = TextRenderer.MeasureText(chColumn.Text, lvList.Font).Width + 14
                chColumn.Width = Math.Max(intContent, intHeader)
            Next
            lvList.EndUpdate()
        End Sub

        ''' <summary>
        ''' Colours the rows alternately (clrUnEvenRow, clrEvenRow), starting with clrUnEvenRow.
        ''' </summary>
        Public Sub InitializeBackGroundColorForListview(ByVal lvList As ListView)
            If lvList Is Nothing Then Exit Sub
            For intIndex As Integer = 0 To lvList.Items.Count - 1
                lvList.Items(intIndex).BackColor = If(intIndex Mod 2 = 0, clrUnEvenRow, clrEvenRow)
            Next
        End Sub

        ''' <summary>
        ''' Fills the auto-complete list of a text box with the first column of the query.
        ''' </summary>
        Public Sub subPopulateTextBoxAutoCompleteSource(ByVal txtBox As TextBox, ByVal strSQL As String)
            If txtBox Is Nothing Then Exit Sub
            txtBox.AutoCompleteCustomSource = funcLocalAutoCompleteList(strSQL, "subPopulateTextBoxAutoCompleteSource")
            txtBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtBox.AutoCompleteSource = AutoCompleteSource.CustomSource
        End Sub

        ''' <summary>
        ''' Fills the list and the auto-complete list of a combo box with the first column of the query.
        ''' </summary>
        Public Sub subPopulateComboBoxAutoCompleteSource(ByVal cbBox As ComboBox, ByVal strSQL As String)
            If cbBox Is Nothing Then Exit Sub
            Dim acsList As AutoCompleteStringCollection = funcLocalAutoCompleteList(strSQL, "subPopulateComboBoxAutoCompleteSource")
            cbBox.Items.Clear()
            For Each strValue As String In acsList
                cbBox.Items.Add(strValue)
            Next
            ' A drop-down list takes no auto-complete list of its own (Windows refuses it).
            If cbBox.DropDownStyle = ComboBoxStyle.DropDownList Then Exit Sub
            cbBox.AutoCompleteCustomSource = acsList
            cbBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            cbBox.AutoCompleteSource = AutoCompleteSource.CustomSource
        End Sub

        ''' <summary>
        ''' The number typed into a number box, kept within its minimum and maximum. Mono leaves
        ''' Value behind when the first edit of the box is typed; the text holds what was typed.
        ''' </summary>
        Public Function funcNumericUpDownTypedValue(ByVal nudBox As NumericUpDown) As Decimal
            Return Math.Max(nudBox.Minimum, Math.Min(nudBox.Maximum, CDec(Val(nudBox.Text))))
        End Function

        ''' <summary>
        ''' Fills the items of a combo box with the first column of the query. With blWhileTyping
        ''' (called while the user types, with a LIKE query) the typed text and caret stay and the
        ''' list drops down.
        ''' </summary>
        Public Sub DoFillComboBox(ByVal cbBox As ComboBox, ByVal strSQL As String, ByVal blWhileTyping As Boolean)
            ' Clearing the items or putting the typed text back raises TextChanged, whose handler
            ' calls this again; that inner call does nothing.
            If cbBox Is Nothing OrElse blLocalFillingComboBox Then Exit Sub
            blLocalFillingComboBox = True
            Try
                subLocalFillComboBox(cbBox, strSQL, blWhileTyping)
            Finally
                blLocalFillingComboBox = False
            End Try
        End Sub

        Private blLocalFillingComboBox As Boolean

        Private Sub subLocalFillComboBox(ByVal cbBox As ComboBox, ByVal strSQL As String, ByVal blWhileTyping As Boolean)
            Dim strTyped As String = cbBox.Text
            Dim intCaret As Integer = cbBox.SelectionStart
            Dim dtResult As DataTable = funcLocalGetDataTable(strSQL, "DoFillComboBox")

            cbBox.BeginUpdate()
            cbBox.Items.Clear()
            If dtResult IsNot Nothing AndAlso dtResult.Columns.Count > 0 Then
                For Each drRow As DataRow In dtResult.Rows
                    Dim strValue As String = NZ_str(drRow(0), "")
                    If strValue.Length > 0 Then cbBox.Items.Add(strValue)
                Next
            End If
            cbBox.EndUpdate()

            If blWhileTyping Then
                If cbBox.Items.Count > 0 AndAlso cbBox.Focused Then cbBox.DroppedDown = True
                If cbBox.Text <> strTyped Then cbBox.Text = strTyped
                cbBox.SelectionStart = Math.Min(intCaret, strTyped.Length)
                cbBox.SelectionLength = 0
                Cursor.Current = Cursors.Default
            End If
        End Sub

        ''' <summary>
        ''' Makes the drop-down list of a combo box wide enough for its longest item, but not
        ''' wider than the form allows from the combo box on.
        ''' </summary>
        Public Sub DoAdjustDropDownWidth(ByVal cbBox As ComboBox, ByVal frmForm As Form)
            If cbBox Is Nothing Then Exit Sub
            Dim intWidth As Integer = cbBox.Width
            Dim intScrollBar As Integer = If(cbBox.Items.Count > cbBox.MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)
            For Each objItem As Object In cbBox.Items
                intWidth = Math.Max(intWidth, TextRenderer.MeasureText(cbBox.GetItemText(objItem), cbBox.Font).Width + intScrollBar + 4)
            Next
            If frmForm IsNot Nothing Then
                Dim intLeftOnForm As Integer = frmForm.PointToClient(cbBox.PointToScreen(Point.Empty)).X
                Dim intAvailable As Integer = frmForm.ClientSize.Width - intLeftOnForm
                If intAvailable > cbBox.Width Then intWidth = Math.Min(intWidth, intAvailable)
            End If
            cbBox.DropDownWidth = Math.Max(intWidth, cbBox.Width)
        End Sub

        Private Function funcLocalAutoCompleteList(ByVal strSQL As String, ByVal strSource As String) As AutoCompleteStringCollection
            Dim acsList As New AutoCompleteStringCollection
            Dim dtResult As DataTable = funcLocalGetDataTable(strSQL, strSource)
            If dtResult IsNot Nothing AndAlso dtResult.Columns.Count > 0 Then
                For Each drRow As DataRow In dtResult.Rows
                    Dim strValue As String = NZ_str(drRow(0), "")
                    If strValue.Length > 0 Then acsList.Add(strValue)
                Next
            End If
            Return acsList
        End Function

        ''' <summary>
        ''' The rows of a query written by the caller (run as it is through mod_Query); Nothing
        ''' when it fails (a lost connection is flagged).
        ''' </summary>
        Private Function funcLocalGetDataTable(ByVal strSQL As String, ByVal strSource As String) As DataTable
            If String.IsNullOrEmpty(strSQL) Then Return Nothing
            Dim qryResult As mod_Query.qryOutputDataSet = mod_Query.qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "ns_Functions." & strSource)
            Select Case qryResult.intReturnvalue
                Case 0
                    Return qryResult.dsResults.Tables(0)
                Case 1
                    blDatabaseConnectionLost = True
            End Select
            Return Nothing
        End Function

        Private Function funcLocalSmallInt(ByVal intValue As Integer) As Short
            Return CShort(Math.Max(CInt(Short.MinValue), Math.Min(CInt(Short.MaxValue), intValue)))
        End Function

#End Region

    End Module

End Namespace
