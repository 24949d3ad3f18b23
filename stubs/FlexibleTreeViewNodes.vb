' Stand-in for ARMSoft.FlexibleTreeView (an outside multi-column tree control that no package
' registry serves): its nodes, node controls and event arguments, written from the program's callers.
' A node carries its own data as public fields or properties of a derived class; a NodeControl reads
' (and a check box writes) the member its DataFieldName names.
Imports System.Reflection
Imports ARMSoft.FlexibleTreeView.Nodes

Namespace ARMSoft.FlexibleTreeView.Nodes

    ''' <summary>A tree node; derive from it and add the fields the node controls show.</summary>
    Public Class Node
        Private ReadOnly _nodes As NodeCollection
        Private _expanded As Boolean
        Friend ParentCollection As NodeCollection
        Friend Item As ListViewItem

        Public Sub New()
            _nodes = New NodeCollection(Nothing, Me)
        End Sub

        Public Property Tag As Object

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        ''' <summary>The node this one is a child of, or Nothing for a root node.</summary>
        Public ReadOnly Property Parent As Node
            Get
                If ParentCollection Is Nothing Then Return Nothing
                Return ParentCollection.OwnerNode
            End Get
        End Property

        ''' <summary>Whether the node's children are shown.</summary>
        Public Property IsExpanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                Dim tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView = Me.Tree
                If tree IsNot Nothing Then tree.NodesChanged()
            End Set
        End Property

        ''' <summary>Whether the node is selected in its tree; setting it selects it as a programmatic change.</summary>
        Public Property IsSelected As Boolean
            Get
                Dim tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView = Me.Tree
                If tree Is Nothing Then Return False
                tree.RebuildIfDirty()
                Return Item IsNot Nothing AndAlso Item.ListView Is tree AndAlso Item.Selected
            End Get
            Set(value As Boolean)
                Dim tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView = Me.Tree
                If tree Is Nothing Then Return
                tree.RebuildIfDirty()
                tree.SelectNode(Me, value)
            End Set
        End Property

        Friend ReadOnly Property Tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView
            Get
                If ParentCollection Is Nothing Then Return Nothing
                Return ParentCollection.Tree
            End Get
        End Property
    End Class

    ''' <summary>A node that may show an image.</summary>
    Public Class NodeWithImage
        Inherits Node
    End Class

    ''' <summary>The child nodes of a tree or of a node; every change shows in the tree.</summary>
    Public Class NodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Node)

        Private ReadOnly _tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView
        Friend ReadOnly OwnerNode As Node

        Friend Sub New(tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView, owner As Node)
            _tree = tree
            OwnerNode = owner
        End Sub

        Friend ReadOnly Property Tree As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView
            Get
                If _tree IsNot Nothing Then Return _tree
                Return OwnerNode.Tree
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Node)
            If item.ParentCollection IsNot Nothing Then item.ParentCollection.Remove(item)
            MyBase.InsertItem(index, item)
            item.ParentCollection = Me
            Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Node)
            Me(index).ParentCollection = Nothing
            MyBase.SetItem(index, item)
            item.ParentCollection = Me
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).ParentCollection = Nothing
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each n As Node In Me
                n.ParentCollection = Nothing
            Next
            MyBase.ClearItems()
            Changed()
        End Sub

        ' Sorts these nodes and, below them, every level of children.
        Friend Sub SortAll(comparison As Comparison(Of Node))
            DirectCast(Items, List(Of Node)).Sort(comparison)
            For Each n As Node In Me
                n.Nodes.SortAll(comparison)
            Next
        End Sub

        Private Sub Changed()
            Dim t As Global.ARMSoft.FlexibleTreeView.FlexibleTreeView = Tree
            If t IsNot Nothing Then t.NodesChanged()
        End Sub
    End Class

End Namespace

Namespace ARMSoft.FlexibleTreeView.NodeControls

    ''' <summary>Shows, in column ColumnId, the node member named DataFieldName; ColumnId -1 shows nothing.</summary>
    Public MustInherit Class NodeControl
        Inherits System.ComponentModel.Component

        Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

        Public Property ColumnId As Integer = -1
        Public Property DataFieldName As String = ""

        Friend Function GetValue(node As Node) As Object
            If node Is Nothing OrElse String.IsNullOrEmpty(DataFieldName) Then Return Nothing
            Dim f As FieldInfo = node.GetType().GetField(DataFieldName, Flags)
            If f IsNot Nothing Then Return f.GetValue(node)
            Dim p As PropertyInfo = node.GetType().GetProperty(DataFieldName, Flags)
            If p IsNot Nothing AndAlso p.CanRead Then Return p.GetValue(node, Nothing)
            Return Nothing
        End Function

        Friend Sub SetValue(node As Node, value As Object)
            If node Is Nothing OrElse String.IsNullOrEmpty(DataFieldName) Then Return
            Dim f As FieldInfo = node.GetType().GetField(DataFieldName, Flags)
            If f IsNot Nothing Then
                f.SetValue(node, value)
                Return
            End If
            Dim p As PropertyInfo = node.GetType().GetProperty(DataFieldName, Flags)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(node, value, Nothing)
        End Sub

        Friend MustOverride Function GetText(node As Node) As String
    End Class

    Public Class NodeControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of NodeControl)
    End Class

    ''' <summary>Shows the member's value as text.</summary>
    Public Class NodeTextBox
        Inherits NodeControl

        Public Property VirtualMode As Boolean

        Friend Overrides Function GetText(node As Node) As String
            Dim v As Object = GetValue(node)
            If v Is Nothing Then Return ""
            Return v.ToString()
        End Function
    End Class

    ''' <summary>Shows a Boolean member as a check box; a click turns it over when Editable.</summary>
    Public Class NodeCheckBox
        Inherits NodeControl

        Public Property ContentAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Editable As Boolean = True
        Public Property IsBoundToCheckState As Boolean = True

        Friend Overrides Function GetText(node As Node) As String
            Dim v As Object = GetValue(node)
            If v IsNot Nothing AndAlso CBool(v) Then Return "[x]"
            Return "[ ]"
        End Function
    End Class

End Namespace

Namespace ARMSoft.FlexibleTreeView.Events.Treeview

    Public Class SelectionChangedEventArgs
        Inherits EventArgs

        Private ReadOnly _programmatically As Boolean

        Public Sub New(programmatically As Boolean)
            _programmatically = programmatically
        End Sub

        ''' <summary>True when code, not the user, changed the selection.</summary>
        Public ReadOnly Property Programmatically As Boolean
            Get
                Return _programmatically
            End Get
        End Property
    End Class

End Namespace
