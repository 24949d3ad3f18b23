' Stand-in for ADOX (Microsoft ADO Ext. 6.0 for DDL and Security, a Windows COM library), with which
' the program builds and changes the structure of an Access file. The Access engine does not exist on
' this machine: the objects record what is set and appended to them (collections hold what was
' appended and are indexed by name or position), and every call that needs the engine
' (Catalog.Create, ActiveConnection given as a connection string, ADODB Open/Execute) throws a
' NotSupportedException saying so. Only the types, members and enum values the program uses.

Namespace ADOX

    Public Enum DataTypeEnum As Integer
        adSmallInt = 2
        adInteger = 3
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adUnsignedTinyInt = 17
        adWChar = 130
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    <Flags>
    Public Enum ColumnAttributesEnum As Integer
        adColNullable = 2
    End Enum

    Public Enum KeyTypeEnum As Integer
        adKeyPrimary = 1
        adKeyForeign = 2
    End Enum

    Public Enum RuleEnum As Integer
        adRICascade = 1
    End Enum

    Public Enum AllowNullsEnum As Integer
        adIndexNullsAllow = 0
        adIndexNullsDisallow = 1
    End Enum

    ''' <summary>A collection of named ADOX objects, indexed by name (case-insensitive) or position.</summary>
    Public MustInherit Class NamedCollection(Of T As Class)
        Implements IEnumerable

        Protected ReadOnly lstItems As New List(Of T)

        Protected MustOverride Function NameOf_(item As T) As String

        Public ReadOnly Property Count As Integer
            Get
                Return lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As T
            Get
                Return lstItems(Position(Index))
            End Get
        End Property

        Protected Function Position(Index As Object) As Integer
            If TypeOf Index Is String Then
                Dim intPos As Integer = lstItems.FindIndex(Function(x) String.Equals(NameOf_(x), CStr(Index), StringComparison.OrdinalIgnoreCase))
                If intPos >= 0 Then Return intPos
            ElseIf Index IsNot Nothing AndAlso IsNumeric(Index) Then
                Dim intPos As Integer = CInt(Index)
                If intPos >= 0 AndAlso intPos < lstItems.Count Then Return intPos
            End If
            Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index) & ".")
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lstItems.GetEnumerator()
        End Function
    End Class

    Public Class Catalog
        Private objActiveConnection As Object

        Public ReadOnly Property Tables As New Tables

        ''' <summary>Needs the Access engine: always throws here.</summary>
        Public Function Create(ConnectString As String) As Object
            Throw ADODB.AccessEngine.NotAvailable("ADOX.Catalog.Create")
        End Function

        ''' <summary>An ADODB.Connection, Nothing, or a connection string (which is opened at once,
        ''' and so throws here).</summary>
        Public Property ActiveConnection As Object
            Get
                Return objActiveConnection
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    Dim cnConnection As New ADODB.Connection
                    cnConnection.Open(CStr(value))
                    value = cnConnection
                End If
                objActiveConnection = value
            End Set
        End Property
    End Class

    Public Class Tables
        Inherits NamedCollection(Of Table)

        Protected Overrides Function NameOf_(item As Table) As String
            Return item.Name
        End Function

        Public Sub Append(Item As Object)
            If TypeOf Item Is Table Then lstItems.Add(DirectCast(Item, Table)) Else lstItems.Add(New Table With {.Name = CStr(Item)})
        End Sub

        Public Sub Delete(Item As Object)
            lstItems.RemoveAt(Position(Item))
        End Sub
    End Class

    Public Class Table
        Public Property Name As String = ""
        Public ReadOnly Property Columns As New Columns
        Public ReadOnly Property Indexes As New Indexes
        Public ReadOnly Property Keys As New KeyCollection
    End Class

    Public Class Columns
        Inherits NamedCollection(Of Column)

        Protected Overrides Function NameOf_(item As Column) As String
            Return item.Name
        End Function

        ''' <summary>Item is a Column or the name of a new one.</summary>
        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            If TypeOf Item Is Column Then
                lstItems.Add(DirectCast(Item, Column))
            Else
                lstItems.Add(New Column With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize})
            End If
        End Sub
    End Class

    Public Class Column
        Public Property Name As String = ""
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum
        Public Property ParentCatalog As Catalog
        ''' <summary>For a key column: the column it refers to in the key's RelatedTable.</summary>
        Public Property RelatedColumn As String = ""
        Public ReadOnly Property Properties As New Properties
    End Class

    ''' <summary>Provider properties of a column (e.g. "Autoincrement"); a name is added on first use.</summary>
    Public Class Properties
        Private ReadOnly dicItems As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(Index As String) As [Property]
            Get
                If Not dicItems.ContainsKey(Index) Then dicItems.Add(Index, New [Property] With {.Name = Index})
                Return dicItems(Index)
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Name As String = ""
        Public Property Value As Object
    End Class

    Public Class Indexes
        Inherits NamedCollection(Of Index)

        Protected Overrides Function NameOf_(item As Index) As String
            Return item.Name
        End Function

        ''' <summary>Item is an Index, or the name of a new one on the column(s) named by Columns.</summary>
        Public Sub Append(Item As Object, Optional Columns As Object = Nothing)
            If TypeOf Item Is Index Then
                lstItems.Add(DirectCast(Item, Index))
            Else
                Dim idxNew As New Index With {.Name = CStr(Item)}
                If Columns IsNot Nothing Then idxNew.Columns.Append(Columns)
                lstItems.Add(idxNew)
            End If
        End Sub
    End Class

    Public Class Index
        Public Property Name As String = ""
        Public Property Unique As Boolean
        Public Property PrimaryKey As Boolean
        Public Property IndexNulls As AllowNullsEnum
        Public ReadOnly Property Columns As New Columns
    End Class

    ''' <summary>The creatable class of Index (as in the interop assembly).</summary>
    Public Class IndexClass
        Inherits Index
    End Class

    ''' <summary>The Keys collection of a table (named apart from Keys so that files importing ADOX
    ''' keep System.Windows.Forms.Keys).</summary>
    Public Class KeyCollection
        Inherits NamedCollection(Of Key)

        Protected Overrides Function NameOf_(item As Key) As String
            Return item.Name
        End Function

        ''' <summary>Item is a Key, or the name of a new key of Type on Column (referring to
        ''' RelatedTable.RelatedColumn for a foreign key).</summary>
        Public Sub Append(Item As Object, Optional Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary, Optional Column As Object = Nothing, Optional RelatedTable As String = "", Optional RelatedColumn As String = "")
            If TypeOf Item Is Key Then
                lstItems.Add(DirectCast(Item, Key))
            Else
                Dim keyNew As New Key With {.Name = CStr(Item), .Type = Type, .RelatedTable = RelatedTable}
                If Column IsNot Nothing Then
                    keyNew.Columns.Append(Column)
                    keyNew.Columns(0).RelatedColumn = RelatedColumn
                End If
                lstItems.Add(keyNew)
            End If
        End Sub
    End Class

    Public Class Key
        Public Property Name As String = ""
        Public Property Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary
        Public Property RelatedTable As String = ""
        Public Property UpdateRule As RuleEnum
        Public Property DeleteRule As RuleEnum
        Public ReadOnly Property Columns As New Columns
    End Class

End Namespace
