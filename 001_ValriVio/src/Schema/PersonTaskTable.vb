Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table linking persons to tasks.
''' </summary>
<DebuggerStepThrough()> _
Public Class PersonTaskTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Four column fields in InitClass's order: PersonTaskID, Name, PersonID, TaskID.
    ''' </summary>
    Private m_PersonTaskIDColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_PersonIDColumn As DataColumn
    Private m_TaskIDColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("PersonTaskTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies CaseSensitive, Locale and Namespace only where the given table differs from its
    ''' DataSet, so that table must be in a DataSet. No columns or key are made, so the fields stay
    ''' Nothing until InitVars runs on a table that has the columns.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
        MyBase.New(table.TableName)
        If table.CaseSensitive <> table.DataSet.CaseSensitive Then
            Me.CaseSensitive = table.CaseSensitive
        End If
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

    Public ReadOnly Property Item(ByVal index As Integer) As PersonTaskRow
        Get
            ' Positional access cast to PersonTaskRow; an index outside 0 to Count - 1 throws.
            Return DirectCast(Me.Rows(index), PersonTaskRow)
        End Get
    End Property

    Friend ReadOnly Property PersonTaskIDColumn() As DataColumn
        Get
            Return m_PersonTaskIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property PersonIDColumn() As DataColumn
        Get
            Return m_PersonIDColumn
        End Get
    End Property

    Friend ReadOnly Property TaskIDColumn() As DataColumn
        Get
            Return m_TaskIDColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddPersonTaskRow(ByVal row As PersonTaskRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Searches by PersonTaskID alone, since PersonID and TaskID are not part of the key. It
    ''' returns Nothing when no row matches.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal PersonTaskID As Integer) As PersonTaskRow
        Return DirectCast(Me.Rows.Find(New Object() {PersonTaskID}), PersonTaskRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' The base clone builds the copy through CreateInstance, and InitVars re-binds all four fields
    ''' by name to the clone's columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As PersonTaskTable = CType(MyBase.Clone(), PersonTaskTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New PersonTaskTable()
    End Function

    ''' <summary>
    ''' Each field is found by name, so a name that differs from InitClass leaves that field
    ''' Nothing.
    ''' </summary>
    Friend Sub InitVars()
        m_PersonTaskIDColumn = Me.Columns("PersonTaskID")
        m_NameColumn = Me.Columns("Name")
        m_PersonIDColumn = Me.Columns("PersonID")
        m_TaskIDColumn = Me.Columns("TaskID")
    End Sub

    ''' <summary>
    ''' Ordinals follow the add order: PersonTaskID 0, Name 1, PersonID 2, TaskID 3. Only
    ''' PersonTaskID is keyed, so it is unique and non-null. The same PersonID and TaskID pair can
    ''' appear in several rows, for example rows 1 and 2 both linking person 4 to task 9.
    ''' </summary>
    Private Sub InitClass()
        m_PersonTaskIDColumn = New DataColumn("PersonTaskID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PersonTaskIDColumn)
        m_PersonTaskIDColumn.AllowDBNull = True
        m_PersonTaskIDColumn.Caption = "Person Task"
        m_PersonTaskIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        m_PersonIDColumn = New DataColumn("PersonID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PersonIDColumn)
        m_PersonIDColumn.AllowDBNull = True
        m_PersonIDColumn.Caption = "Person"
        m_PersonIDColumn.DefaultValue = 0
        m_TaskIDColumn = New DataColumn("TaskID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TaskIDColumn)
        m_TaskIDColumn.AllowDBNull = True
        m_TaskIDColumn.Caption = "Task"
        m_TaskIDColumn.DefaultValue = 0
        Me.PrimaryKey = New DataColumn() {m_PersonTaskIDColumn}
    End Sub

    ''' <summary>
    ''' Returns a detached PersonTaskRow holding 0, an empty string, 0 and 0; it is not in the table
    ''' until AddPersonTaskRow adds it.
    ''' </summary>
    Public Function NewPersonTaskRow() As PersonTaskRow
        Return DirectCast(Me.NewRow, PersonTaskRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New PersonTaskRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(PersonTaskRow)
    End Function

    ''' <summary>
    ''' Pass-through to the base that keeps RowChanged firing; the changing, deleted and deleting
    ''' overrides after it are the same.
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

    ''' <summary>
    ''' Takes the row out of the collection immediately instead of leaving a Deleted row.
    ''' </summary>
    Public Sub RemovePersonTaskRow(ByVal row As PersonTaskRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Name sits second, between the two integer IDs, so AddPersonTaskRow(1, "Review", 4, 9) stores
    ''' PersonID 4 at ordinal 2 and TaskID 9 at ordinal 3. A PersonTaskID already present throws a
    ''' ConstraintException.
    ''' </summary>
    Public Function AddPersonTaskRow(ByVal PersonTaskID As Integer, ByVal Name As String, ByVal PersonID As Integer, ByVal TaskID As Integer) As PersonTaskRow
        Dim rowPersonTaskRow As PersonTaskRow = DirectCast(Me.NewRow, PersonTaskRow)
        rowPersonTaskRow.ItemArray = New Object() {PersonTaskID, Name, PersonID, TaskID}
        Me.Rows.Add(rowPersonTaskRow)
        Return rowPersonTaskRow
    End Function

#End Region

End Class
End Namespace
