' Stand-in for ARMSoft.FlexibleTreeView, an outside multi-column tree control that no package
' registry serves. Written from the program's callers only: a ListView in details view that shows
' a tree of Nodes.Node objects, one row per visible node; each cell is filled by the NodeControl
' whose ColumnId names that column, from the node field or property its DataFieldName names.
' Nodes with children show "+"/"-" in the first column: a click there (or the Right/Left key)
' expands or collapses them. A click on a column header sorts the nodes on that column as text;
' a click on an editable check box cell turns the node's Boolean field over.
Imports ARMSoft.FlexibleTreeView.Nodes
Imports ARMSoft.FlexibleTreeView.NodeControls
Imports ARMSoft.FlexibleTreeView.Events.Treeview

Namespace ARMSoft.FlexibleTreeView

    Public Enum eNodeHighlightMode
        NoHighlight
    End Enum

    Public Enum eHoverStyle
        None
    End Enum

    Public Enum eNodeSelectionMode
        FullRow
    End Enum

    Public Class FlexibleTreeView
        Inherits ListView

        Private Const GlyphWidth As Integer = 14

        Private ReadOnly _nodes As NodeCollection
        Private ReadOnly _nodeControls As New NodeControlCollection()
        Private ReadOnly _colors As New TreeColors()
        Private ReadOnly _options As New TreeOptions()
        Private ReadOnly _dataBinding As New TreeDataBinding()
        Private ReadOnly _rowImages As New ImageList()
        Private _nodeIndent As Integer = 16
        Private _rootIndent As Integer
        Private _updateCount As Integer
        Private _dirty As Boolean
        Private _rebuildPosted As Boolean
        Private _filling As Boolean
        Private _programmatic As Boolean
        Private _sortColumn As Integer = -1
        Private _sortAscending As Boolean = True

        ''' <summary>Raised when the selected nodes change; pArgs.Programmatically tells whether code made the change.</summary>
        Public Event SelectionChanged(pTreeview As FlexibleTreeView, pArgs As SelectionChangedEventArgs)

        Public Sub New()
            _nodes = New NodeCollection(Me, Nothing)
            View = View.Details
            FullRowSelect = True
            HideSelection = False
            MultiSelect = True
            DoubleBuffered = True
            ' A one pixel wide image list: the row height follows its height and IndentCount counts pixels.
            _rowImages.ImageSize = New Size(1, 17)
            SmallImageList = _rowImages
        End Sub

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property NodeControls As NodeControlCollection
            Get
                Return _nodeControls
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Colors As TreeColors
            Get
                Return _colors
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Options As TreeOptions
            Get
                Return _options
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DataBinding As TreeDataBinding
            Get
                Return _dataBinding
            End Get
        End Property

        ''' <summary>Kept for the designer; the ListView header takes the height of its font.</summary>
        Public Property ColumnHeaderHeight As Integer = 24

        ''' <summary>Pixels each level of children is indented by.</summary>
        Public Property NodeIndent As Integer
            Get
                Return _nodeIndent
            End Get
            Set(value As Integer)
                _nodeIndent = value
                NodesChanged()
            End Set
        End Property

        ''' <summary>Pixels the root nodes are indented by.</summary>
        Public Property RootIndent As Integer
            Get
                Return _rootIndent
            End Get
            Set(value As Integer)
                _rootIndent = value
                NodesChanged()
            End Set
        End Property

        ''' <summary>Row height in pixels.</summary>
        Public Property PreferredNodeHeight As Integer
            Get
                Return _rowImages.ImageSize.Height
            End Get
            Set(value As Integer)
                _rowImages.ImageSize = New Size(1, Math.Max(1, Math.Min(256, value)))
            End Set
        End Property

        ''' <summary>The selected visible nodes, top to bottom.</summary>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property SelectedNodes As List(Of Node)
            Get
                RebuildIfDirty()
                Dim result As New List(Of Node)
                For Each it As ListViewItem In SelectedItems
                    result.Add(DirectCast(it.Tag, Node))
                Next
                Return result
            End Get
        End Property

        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property SelectedNodesCount As Integer
            Get
                RebuildIfDirty()
                Return SelectedItems.Count
            End Get
        End Property

        ''' <summary>The first selected node, or Nothing.</summary>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property SelectedNode As Node
            Get
                RebuildIfDirty()
                If SelectedItems.Count = 0 Then Return Nothing
                Return DirectCast(SelectedItems(0).Tag, Node)
            End Get
        End Property

        ''' <summary>Stops showing node changes until EndUpdate.</summary>
        Public Shadows Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Shadows Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            If _updateCount = 0 Then RebuildRows()
        End Sub

        ''' <summary>Selects every visible node (a programmatic change).</summary>
        Public Sub SelectAll()
            RebuildIfDirty()
            _programmatic = True
            Try
                For Each it As ListViewItem In Items
                    it.Selected = True
                Next
            Finally
                _programmatic = False
            End Try
        End Sub

        ''' <summary>Shows the nodes' current field values again.</summary>
        Public Overrides Sub Refresh()
            RebuildRows()
            MyBase.Refresh()
        End Sub

        Friend Sub NodesChanged()
            _dirty = True
            If _updateCount = 0 AndAlso IsHandleCreated AndAlso Not _rebuildPosted Then
                _rebuildPosted = True
                BeginInvoke(New MethodInvoker(AddressOf RebuildIfDirty))
            End If
        End Sub

        Friend Sub RebuildIfDirty()
            _rebuildPosted = False
            If _dirty Then RebuildRows()
        End Sub

        Friend Sub SelectNode(node As Node, selected As Boolean)
            If node.Item Is Nothing OrElse node.Item.ListView IsNot Me Then
                If Not selected Then Return
                Dim p As Node = node.Parent
                While p IsNot Nothing
                    p.IsExpanded = True
                    p = p.Parent
                End While
                RebuildRows()
                If node.Item Is Nothing OrElse node.Item.ListView IsNot Me Then Return
            End If
            _programmatic = True
            Try
                node.Item.Selected = selected
            Finally
                _programmatic = False
            End Try
        End Sub

        Private Sub RebuildRows()
            If _updateCount > 0 OrElse IsDisposed Then Return
            _dirty = False
            EnsureColumns()
            Dim selected As New List(Of Node)
            For Each it As ListViewItem In SelectedItems
                selected.Add(DirectCast(it.Tag, Node))
            Next
            _filling = True
            Try
                MyBase.BeginUpdate()
                Items.Clear()
                Dim rows As New List(Of ListViewItem)
                AddRows(_nodes, 0, rows)
                Items.AddRange(rows.ToArray())
                For Each n As Node In selected
                    If n.Item IsNot Nothing AndAlso n.Item.ListView Is Me Then n.Item.Selected = True
                Next
                MyBase.EndUpdate()
            Finally
                _filling = False
            End Try
            ' Nodes that were removed or hidden leave the selection: that is a programmatic change.
            If SelectedItems.Count <> selected.Count Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(True))
        End Sub

        Private Sub AddRows(list As NodeCollection, level As Integer, rows As List(Of ListViewItem))
            For Each n As Node In list
                Dim cells(Math.Max(0, Columns.Count - 1)) As String
                For i As Integer = 0 To cells.Length - 1
                    cells(i) = ""
                Next
                For Each nc As NodeControl In _nodeControls
                    If nc.ColumnId >= 0 AndAlso nc.ColumnId < cells.Length Then cells(nc.ColumnId) = nc.GetText(n)
                Next
                Dim glyph As String = "   "
                If n.Nodes.Count > 0 Then glyph = If(n.IsExpanded, "-  ", "+  ")
                Dim it As New ListViewItem(glyph & cells(0))
                For i As Integer = 1 To cells.Length - 1
                    it.SubItems.Add(cells(i))
                Next
                it.Tag = n
                it.IndentCount = _rootIndent + level * _nodeIndent
                If _options.Appearance.HighlightOddEvenRows Then
                    it.BackColor = If(rows.Count Mod 2 = 0, _colors.Background.OddRowBackground.Top, _colors.Background.EvenRowBackground.Top)
                End If
                n.Item = it
                rows.Add(it)
                If n.IsExpanded Then AddRows(n.Nodes, level + 1, rows)
            Next
        End Sub

        ' Without columns of its own the tree makes one per ColumnId its node controls use, titled
        ' after the field they show.
        Private Sub EnsureColumns()
            Dim last As Integer = -1
            For Each nc As NodeControl In _nodeControls
                last = Math.Max(last, nc.ColumnId)
            Next
            For id As Integer = Columns.Count To last
                Dim title As String = ""
                Dim width As Integer = 100
                Dim align As HorizontalAlignment = HorizontalAlignment.Left
                For Each nc As NodeControl In _nodeControls
                    If nc.ColumnId = id Then
                        title = nc.DataFieldName
                        If title.StartsWith("n") AndAlso title.Length > 1 Then title = title.Substring(1)
                        Dim cb As NodeCheckBox = TryCast(nc, NodeCheckBox)
                        If cb IsNot Nothing Then
                            width = 50
                            If cb.ContentAlign.ToString().EndsWith("Center") Then align = HorizontalAlignment.Center
                            If cb.ContentAlign.ToString().EndsWith("Right") Then align = HorizontalAlignment.Right
                        End If
                    End If
                Next
                ' The first column's alignment is always left in a ListView.
                If id = 0 Then align = HorizontalAlignment.Left
                Columns.Add(title, width, align)
            Next
        End Sub

        Private Function ColumnAt(x As Integer) As Integer
            Dim left As Integer = 0
            For Each ch As ColumnHeader In Columns
                If x >= left AndAlso x < left + ch.Width Then Return ch.Index
                left += ch.Width
            Next
            Return -1
        End Function

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _dirty = True
            RebuildIfDirty()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not _filling Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(_programmatic))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim it As ListViewItem = GetItemAt(e.X, e.Y)
            If it Is Nothing Then Return
            Dim n As Node = DirectCast(it.Tag, Node)
            Dim col As Integer = ColumnAt(e.X - it.Bounds.Left)
            If col = 0 Then
                Dim glyphLeft As Integer = it.Bounds.Left + it.IndentCount * SmallImageList.ImageSize.Width
                If n.Nodes.Count > 0 AndAlso e.X < glyphLeft + GlyphWidth + SmallImageList.ImageSize.Width Then
                    n.IsExpanded = Not n.IsExpanded
                    RebuildRows()
                End If
                Return
            End If
            For Each nc As NodeControl In _nodeControls
                Dim cb As NodeCheckBox = TryCast(nc, NodeCheckBox)
                If cb IsNot Nothing AndAlso cb.ColumnId = col AndAlso cb.Editable Then
                    cb.SetValue(n, Not CBool(If(cb.GetValue(n), False)))
                    it.SubItems(col).Text = cb.GetText(n)
                End If
            Next
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim n As Node = SelectedNode
            If n Is Nothing OrElse n.Nodes.Count = 0 Then Return
            If (e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Add) AndAlso Not n.IsExpanded Then
                n.IsExpanded = True
                RebuildRows()
                e.Handled = True
            ElseIf (e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Subtract) AndAlso n.IsExpanded Then
                n.IsExpanded = False
                RebuildRows()
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnColumnClick(e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            Dim key As NodeControl = Nothing
            For Each nc As NodeControl In _nodeControls
                If nc.ColumnId = e.Column Then key = nc
            Next
            If key Is Nothing Then Return
            _sortAscending = Not (_sortColumn = e.Column AndAlso _sortAscending)
            _sortColumn = e.Column
            Dim sign As Integer = If(_sortAscending, 1, -1)
            _nodes.SortAll(Function(a As Node, b As Node) sign * String.Compare(key.GetText(a), key.GetText(b), StringComparison.CurrentCultureIgnoreCase))
            RebuildRows()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _rowImages.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Row colours: Top is used as the row's background.</summary>
    Public Class RowBackground
        Public Property Top As Color = Color.White
        Public Property Bottom As Color = Color.White
    End Class

    Public Class BackgroundColors
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property EvenRowBackground As New RowBackground()
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OddRowBackground As New RowBackground()
    End Class

    Public Class TreeColors
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Background As New BackgroundColors()
    End Class

    Public Class AppearanceOptions
        Public Property AntiAlias As Boolean
        Public Property HighlightOddEvenRows As Boolean
        Public Property ShowLines As Boolean = True
    End Class

    Public Class ColumnOptions
        Public Property ShowContextMenu As Boolean = True
    End Class

    Public Class SelectionOptions
        Public Property HighlightMode As eNodeHighlightMode
        Public Property HoverStyle As eHoverStyle
        Public Property SelectionMode As eNodeSelectionMode
    End Class

    Public Class TreeOptions
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As New AppearanceOptions()
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Column As New ColumnOptions()
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Selection As New SelectionOptions()
    End Class

    Public Class TreeDataBinding
        Public Property BoundMode As Boolean
    End Class

End Namespace
