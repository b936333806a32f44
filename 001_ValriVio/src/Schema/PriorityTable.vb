' Defines a typed DataTable of priorities, each with an integer PriorityID as the primary key and
' a string Name. The parameterless constructor builds both columns in InitClass and keeps
' references to them in fields. InitVars re-reads those fields by column name after Clone. The
' table creates its rows through the overridden NewRowFromBuilder, so NewRow, NewPriorityRow and
' the AddPriorityRow overload that takes values all return PriorityRow objects, and
' FindByPrimaryKey looks them up by ID.
Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' DebuggerStepThrough makes the debugger step over this class's members instead of into them.
''' </summary>
<DebuggerStepThrough()> _
Public Class PriorityTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' InitClass creates the column these fields refer to, and the Friend column properties return
    ''' them. On a cloned table, InitVars must reset them.
    ''' </summary>
    Private m_PriorityIDColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("PriorityTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies table-level settings from another table but adds no columns. The source must belong
    ''' to a DataSet, because its case sensitivity, locale and namespace are compared with the
    ''' DataSet's and copied only when they differ.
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
    ''' Browsable(False) hides this from design-time property grids. The value is Rows.Count, which
    ''' still counts rows marked Deleted until their changes are accepted.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Indexes Rows by zero-based position. The cast holds because the table makes its rows through
    ''' NewRowFromBuilder.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As PriorityRow
        Get
            Return DirectCast(Me.Rows(index), PriorityRow)
        End Get
    End Property

    Friend ReadOnly Property PriorityIDColumn() As DataColumn
        Get
            Return m_PriorityIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddPriorityRow(ByVal row As PriorityRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Rows.Find searches on the primary key set at the end of InitClass and returns Nothing when
    ''' no row has that ID, so callers must test for Nothing.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal PriorityID As Integer) As PriorityRow
        Return DirectCast(Me.Rows.Find(New Object() {PriorityID}), PriorityRow)
    End Function

    ''' <summary>
    ''' Walks Rows in order. Items come out typed as Object and need a cast to PriorityRow.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' MyBase.Clone builds the copy through CreateInstance. InitVars then points the copy's column
    ''' fields at the copy's own columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As PriorityTable = CType(MyBase.Clone(), PriorityTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New PriorityTable()
    End Function

    ''' <summary>
    ''' Looks the columns up by name, so these names must match the ones given in InitClass.
    ''' </summary>
    Friend Sub InitVars()
        m_PriorityIDColumn = Me.Columns("PriorityID")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' The order of Columns.Add here fixes the ItemArray order that AddPriorityRow relies on:
    ''' PriorityID first, then Name. Setting PrimaryKey last makes PriorityID unique and non-null,
    ''' even though AllowDBNull is set to True below.
    ''' </summary>
    Private Sub InitClass()
        m_PriorityIDColumn = New DataColumn("PriorityID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PriorityIDColumn)
        m_PriorityIDColumn.AllowDBNull = True
        m_PriorityIDColumn.Caption = "Priority"
        ' With a default of 0, a row from NewPriorityRow has PriorityID 0, so two such rows added
        ' without an ID collide on the key.
        m_PriorityIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_PriorityIDColumn}
    End Sub

    Public Function NewPriorityRow() As PriorityRow
        Return DirectCast(Me.NewRow, PriorityRow)
    End Function

    ''' <summary>
    ''' DataTable calls this for every row it makes, which is why NewRow returns a PriorityRow and
    ''' the DirectCast in NewPriorityRow succeeds.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New PriorityRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(PriorityRow)
    End Function

    ''' <summary>
    ''' This override and the three below only call the base, so the row changing, changed, deleting
    ''' and deleted events fire as in a plain DataTable. Removing a MyBase call would silence that
    ''' event.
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

    Public Sub RemovePriorityRow(ByVal row As PriorityRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Values go into ItemArray in column order. For example, AddPriorityRow(2, "High") gives
    ''' PriorityID 2 and Name "High"; a second call with 2 makes Rows.Add throw a
    ''' ConstraintException for the duplicate key.
    ''' </summary>
    Public Function AddPriorityRow(ByVal PriorityID As Integer, ByVal Name As String) As PriorityRow
        Dim rowPriorityRow As PriorityRow = DirectCast(Me.NewRow, PriorityRow)
        rowPriorityRow.ItemArray = New Object() {PriorityID, Name}
        Me.Rows.Add(rowPriorityRow)
        Return rowPriorityRow
    End Function

#End Region

End Class
End Namespace
