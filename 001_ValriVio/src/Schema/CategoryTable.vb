Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table of categories, built like PriorityTable.
''' </summary>
<DebuggerStepThrough()> _
Public Class CategoryTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    Private m_CategoryIDColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("CategoryTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies table settings from another table, taking CaseSensitive, Locale and Namespace only
    ''' where they differ from the owning DataSet's values. The table must belong to a DataSet,
    ''' since table.DataSet is read directly. Unlike the parameterless constructor, this one creates
    ''' no columns and no primary key.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
        MyBase.New(table.TableName)
        If table.CaseSensitive <> table.DataSet.CaseSensitive Then
            Me.CaseSensitive = table.CaseSensitive
        End If
        ' Locales are compared by their string forms, so two culture objects with the same name
        ' count as equal and nothing is copied.
        If table.Locale.ToString <> table.DataSet.Locale.ToString Then
            Me.Locale = table.Locale
        End If
        If table.Namespace <> table.DataSet.Namespace Then
            Me.Namespace = table.Namespace
        End If
        Me.Prefix = table.Prefix
        Me.MinimumCapacity = table.MinimumCapacity
        Me.DisplayExpression = table.DisplayExpression
    End Sub

#End Region

#Region " Properties "

    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads by position in Rows, so an index outside 0 to Count - 1 throws.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As CategoryRow
        Get
            Return DirectCast(Me.Rows(index), CategoryRow)
        End Get
    End Property

    Friend ReadOnly Property CategoryIDColumn() As DataColumn
        Get
            Return m_CategoryIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddCategoryRow(ByVal row As CategoryRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Relies on the primary key set in InitClass. It returns Nothing when no row holds the ID,
    ''' such as 7 in a table holding IDs 1 and 2.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal CategoryID As Integer) As CategoryRow
        Return DirectCast(Me.Rows.Find(New Object() {CategoryID}), CategoryRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' MyBase.Clone builds the copy through CreateInstance. InitVars then re-binds the column
    ''' fields by name, so the clone's typed column properties point at its own columns and not at
    ''' the source's.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As CategoryTable = CType(MyBase.Clone(), CategoryTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New CategoryTable()
    End Function

    ''' <summary>
    ''' Looks columns up by name, so renaming a column in InitClass without changing the string here
    ''' leaves the field Nothing.
    ''' </summary>
    Friend Sub InitVars()
        m_CategoryIDColumn = Me.Columns("CategoryID")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' The add order fixes the ordinals: CategoryID is 0 and Name is 1, and AddCategoryRow's
    ''' ItemArray depends on that. The primary key makes CategoryID unique and non-null despite
    ''' AllowDBNull. With DefaultValue 0, a second row added without an explicit ID also gets 0 and
    ''' is rejected.
    ''' </summary>
    Private Sub InitClass()
        m_CategoryIDColumn = New DataColumn("CategoryID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_CategoryIDColumn)
        m_CategoryIDColumn.AllowDBNull = True
        m_CategoryIDColumn.Caption = "Category"
        m_CategoryIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_CategoryIDColumn}
    End Sub

    ''' <summary>
    ''' The row is built by NewRowFromBuilder, so it is a CategoryRow holding the defaults 0 and an
    ''' empty string. It stays detached until AddCategoryRow adds it.
    ''' </summary>
    Public Function NewCategoryRow() As CategoryRow
        Return DirectCast(Me.NewRow, CategoryRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New CategoryRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(CategoryRow)
    End Function

    ''' <summary>
    ''' Only forwards to the base, so RowChanged subscribers still hear of changes; the other three
    ''' row-event overrides likewise only forward.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
    End Sub

    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
    End Sub

    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
    End Sub

    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
    End Sub

    Public Sub RemoveCategoryRow(ByVal row As CategoryRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Values land by column position, so the array must keep InitClass's order. An ID already in
    ''' the table makes Rows.Add throw a ConstraintException.
    ''' </summary>
    Public Function AddCategoryRow(ByVal CategoryID As Integer, ByVal Name As String) As CategoryRow
        Dim rowCategoryRow As CategoryRow = DirectCast(Me.NewRow, CategoryRow)
        rowCategoryRow.ItemArray = New Object() {CategoryID, Name}
        Me.Rows.Add(rowCategoryRow)
        Return rowCategoryRow
    End Function

#End Region

End Class
End Namespace
