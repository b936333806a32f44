' Defines a typed DataTable of task files, keyed on an integer TaskFileID, with FileURL and Name
' strings and an integer TaskID. The parameterless constructor calls InitClass, which creates the
' four columns, keeps them in fields and sets TaskFileID as the primary key. InitVars rebinds the
' fields by name after Clone. Rows are built as TaskFileRow objects through NewRowFromBuilder,
' filled positionally by the AddTaskFileRow overload that takes values, and found by key with
' FindByPrimaryKey.
Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' DebuggerStepThrough makes the debugger skip over this class's members.
''' </summary>
<DebuggerStepThrough()> _
Public Class TaskFileTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' These fields point at the columns InitClass creates and are read through the Friend column
    ''' properties. Clones get them reset by InitVars.
    ''' </summary>
    Private m_TaskFileIDColumn As DataColumn
    Private m_FileURLColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_TaskIDColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("TaskFileTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies settings from another table but adds no columns. The given table must sit in a
    ''' DataSet, because its case sensitivity, locale and namespace are compared against that
    ''' DataSet's and set only when they differ.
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

    ''' <summary>
    ''' Not shown in design-time property grids. The result is Rows.Count, which still includes rows
    ''' marked Deleted until their changes are accepted.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the zero-based row at index as a TaskFileRow. That cast is valid because
    ''' NewRowFromBuilder makes each row.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As TaskFileRow
        Get
            Return DirectCast(Me.Rows(index), TaskFileRow)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field InitClass assigned, or InitVars on a cloned table.
    ''' </summary>
    Friend ReadOnly Property TaskFileIDColumn() As DataColumn
        Get
            Return m_TaskFileIDColumn
        End Get
    End Property

    Friend ReadOnly Property FileURLColumn() As DataColumn
        Get
            Return m_FileURLColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property TaskIDColumn() As DataColumn
        Get
            Return m_TaskIDColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddTaskFileRow(ByVal row As TaskFileRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Looks up by the TaskFileID primary key and returns Nothing when no row matches, so callers
    ''' should check the result.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal TaskFileID As Integer) As TaskFileRow
        Return DirectCast(Me.Rows.Find(New Object() {TaskFileID}), TaskFileRow)
    End Function

    ''' <summary>
    ''' Returns the Rows enumerator, which gives back the rows in order, typed as Object.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' The base Clone creates the copy via CreateInstance. InitVars then sets the copy's four
    ''' fields to its own columns instead of leaving them unset.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As TaskFileTable = CType(MyBase.Clone(), TaskFileTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New TaskFileTable()
    End Function

    ''' <summary>
    ''' The names looked up here, including the casing of FileURL, must match those given in
    ''' InitClass.
    ''' </summary>
    Friend Sub InitVars()
        m_TaskFileIDColumn = Me.Columns("TaskFileID")
        m_FileURLColumn = Me.Columns("FileURL")
        m_NameColumn = Me.Columns("Name")
        m_TaskIDColumn = Me.Columns("TaskID")
    End Sub

    ''' <summary>
    ''' The column order here is TaskFileID, FileURL, Name, TaskID, and AddTaskFileRow's ItemArray
    ''' must follow it. Changing the order here without changing that array puts values in the wrong
    ''' columns or fails the type conversion.
    ''' </summary>
    Private Sub InitClass()
        m_TaskFileIDColumn = New DataColumn("TaskFileID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TaskFileIDColumn)
        ' All columns but TaskFileID, the primary key set at the end, accept DBNull, so a row can
        ' exist without a TaskID.
        m_TaskFileIDColumn.AllowDBNull = True
        m_TaskFileIDColumn.Caption = "Task File"
        ' With TaskFileID defaulting to 0, a second new row whose key is left unset clashes with
        ' the first.
        m_TaskFileIDColumn.DefaultValue = 0
        m_FileURLColumn = New DataColumn("FileURL", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_FileURLColumn)
        m_FileURLColumn.AllowDBNull = True
        m_FileURLColumn.Caption = "File U R L"
        m_FileURLColumn.DefaultValue = String.Empty
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        m_TaskIDColumn = New DataColumn("TaskID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TaskIDColumn)
        m_TaskIDColumn.AllowDBNull = True
        m_TaskIDColumn.Caption = "Task"
        ' TaskID defaults to 0 rather than DBNull, so a row made by NewTaskFileRow has TaskID 0
        ' unless it is set.
        m_TaskIDColumn.DefaultValue = 0
        ' Assigning the primary key makes TaskFileID unique and non-null, overriding the
        ' AllowDBNull True set earlier.
        Me.PrimaryKey = New DataColumn() {m_TaskFileIDColumn}
    End Sub

    Public Function NewTaskFileRow() As TaskFileRow
        Return DirectCast(Me.NewRow, TaskFileRow)
    End Function

    ''' <summary>
    ''' DataTable uses this for every new row, so NewRow returns a TaskFileRow and NewTaskFileRow's
    ''' DirectCast holds.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New TaskFileRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(TaskFileRow)
    End Function

    ''' <summary>
    ''' This and the next three overrides only call the base, so the row events still reach
    ''' handlers. Dropping a MyBase call would silence that event.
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
    ''' Rows.Remove takes the row out of the collection immediately instead of marking it Deleted.
    ''' </summary>
    Public Sub RemoveTaskFileRow(ByVal row As TaskFileRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Values are placed in ItemArray in column order. For example, AddTaskFileRow(4, "a.txt",
    ''' "Spec", 9) gives TaskFileID 4 and TaskID 9. Passing a TaskFileID that already exists makes
    ''' Rows.Add throw a ConstraintException.
    ''' </summary>
    Public Function AddTaskFileRow(ByVal TaskFileID As Integer, ByVal FileURL As String, ByVal Name As String, ByVal TaskID As Integer) As TaskFileRow
        Dim rowTaskFileRow As TaskFileRow = DirectCast(Me.NewRow, TaskFileRow)
        rowTaskFileRow.ItemArray = New Object() {TaskFileID, FileURL, Name, TaskID}
        Me.Rows.Add(rowTaskFileRow)
        Return rowTaskFileRow
    End Function

#End Region

End Class
End Namespace
