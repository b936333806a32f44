' Defines a typed DataTable of states, each with an integer StateID as the primary key and a
' string Name. The parameterless constructor runs InitClass, which adds the two columns, remembers
' them in fields and sets the key. InitVars restores those fields by name on a table produced by
' Clone. All rows are StateRow objects made through NewRowFromBuilder, and FindByPrimaryKey
' retrieves them by StateID.
Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Causes the debugger to step over this class instead of into it.
''' </summary>
<DebuggerStepThrough()> _
Public Class StateTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' InitClass creates these columns and InitVars rebinds them after cloning. The Friend column
    ''' properties return them.
    ''' </summary>
    Private m_StateIDColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("StateTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Takes over table-level settings from an existing table but adds no columns. That table must
    ''' be in a DataSet, since case sensitivity, locale and namespace are copied only when they
    ''' differ from the DataSet's.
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
    ''' Hidden from property grids at design time. Returns Rows.Count, which also counts rows marked
    ''' Deleted until changes are accepted.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Zero-based access to Rows. The DirectCast succeeds because this table builds StateRow
    ''' objects through NewRowFromBuilder.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As StateRow
        Get
            Return DirectCast(Me.Rows(index), StateRow)
        End Get
    End Property

    Friend ReadOnly Property StateIDColumn() As DataColumn
        Get
            Return m_StateIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddStateRow(ByVal row As StateRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Uses the StateID primary key and yields Nothing when no row has that ID.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal StateID As Integer) As StateRow
        Return DirectCast(Me.Rows.Find(New Object() {StateID}), StateRow)
    End Function

    ''' <summary>
    ''' Hands back the Rows enumerator, which yields the rows in order as Object.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' CreateInstance supplies the new StateTable to the base Clone. InitVars then re-points the
    ''' fields at the copy's own columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As StateTable = CType(MyBase.Clone(), StateTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New StateTable()
    End Function

    ''' <summary>
    ''' Uses the same column names as InitClass; renaming a column there requires the same change
    ''' here.
    ''' </summary>
    Friend Sub InitVars()
        m_StateIDColumn = Me.Columns("StateID")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' StateID goes in first and Name second, which is the ItemArray order AddStateRow depends on.
    ''' Making StateID the primary key at the end forces it unique and non-null, despite AllowDBNull
    ''' True.
    ''' </summary>
    Private Sub InitClass()
        m_StateIDColumn = New DataColumn("StateID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_StateIDColumn)
        m_StateIDColumn.AllowDBNull = True
        m_StateIDColumn.Caption = "State"
        ' Because of this default of 0, new rows left without an ID share StateID 0, and only the
        ' first of them can be added.
        m_StateIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_StateIDColumn}
    End Sub

    Public Function NewStateRow() As StateRow
        Return DirectCast(Me.NewRow, StateRow)
    End Function

    ''' <summary>
    ''' Every row the table creates passes through here, which is why NewStateRow can DirectCast the
    ''' result of NewRow.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New StateRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(StateRow)
    End Function

    ''' <summary>
    ''' Like the three overrides after it, this only calls the base, so RowChanged and the other row
    ''' events are still raised.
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

    Public Sub RemoveStateRow(ByVal row As StateRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Fills ItemArray as StateID then Name. For example, AddStateRow(1, "Open") gives StateID 1
    ''' and Name "Open". Adding 1 a second time makes Rows.Add throw a ConstraintException.
    ''' </summary>
    Public Function AddStateRow(ByVal StateID As Integer, ByVal Name As String) As StateRow
        Dim rowStateRow As StateRow = DirectCast(Me.NewRow, StateRow)
        rowStateRow.ItemArray = New Object() {StateID, Name}
        Me.Rows.Add(rowStateRow)
        Return rowStateRow
    End Function

#End Region

End Class
End Namespace
