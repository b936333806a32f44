Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table of cost types, built like PriorityTable.
''' </summary>
<DebuggerStepThrough()> _
Public Class CostTypeTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Set by InitClass for a new table and re-read by InitVars after cloning, so it must name a
    ''' column the table really holds.
    ''' </summary>
    Private m_CostTypeIDColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("CostTypeTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Takes CaseSensitive, Locale and Namespace from the given table only where they differ from
    ''' its DataSet's values, so the table must sit in a DataSet. Prefix, MinimumCapacity and
    ''' DisplayExpression are copied as they are. No columns are built, and the column fields stay
    ''' Nothing.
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

    ''' <summary>
    ''' Casts the positional row to CostTypeRow; rows made through NewRowFromBuilder always pass the
    ''' cast.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As CostTypeRow
        Get
            Return DirectCast(Me.Rows(index), CostTypeRow)
        End Get
    End Property

    Friend ReadOnly Property CostTypeIDColumn() As DataColumn
        Get
            Return m_CostTypeIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddCostTypeRow(ByVal row As CostTypeRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Rows.Find needs the primary key that InitClass sets. Without one it throws
    ''' MissingPrimaryKeyException, and an ID with no match returns Nothing.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal CostTypeID As Integer) As CostTypeRow
        Return DirectCast(Me.Rows.Find(New Object() {CostTypeID}), CostTypeRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' After the base copies the schema, InitVars re-reads both columns by name so the clone's
    ''' fields refer to its own columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As CostTypeTable = CType(MyBase.Clone(), CostTypeTable)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Makes the base clone and copy operations produce a CostTypeTable, which the CType in Clone
    ''' needs to succeed.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
        Return New CostTypeTable()
    End Function

    Friend Sub InitVars()
        m_CostTypeIDColumn = Me.Columns("CostTypeID")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' CostTypeID is added first (ordinal 0) and Name second (ordinal 1). The primary key forces
    ''' CostTypeID to be unique and non-null, and its default of 0 can be taken by only one row.
    ''' </summary>
    Private Sub InitClass()
        m_CostTypeIDColumn = New DataColumn("CostTypeID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_CostTypeIDColumn)
        m_CostTypeIDColumn.AllowDBNull = True
        m_CostTypeIDColumn.Caption = "Cost Type"
        m_CostTypeIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_CostTypeIDColumn}
    End Sub

    ''' <summary>
    ''' Returns a detached CostTypeRow with the column defaults; it joins the table only through
    ''' AddCostTypeRow.
    ''' </summary>
    Public Function NewCostTypeRow() As CostTypeRow
        Return DirectCast(Me.NewRow, CostTypeRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New CostTypeRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(CostTypeRow)
    End Function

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
    ''' Remove drops the row at once, so unlike Delete it leaves no Deleted row for change tracking.
    ''' </summary>
    Public Sub RemoveCostTypeRow(ByVal row As CostTypeRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' AddCostTypeRow(3, "Travel") gives a row with CostTypeID 3 and Name "Travel". A second call
    ''' with 3 throws a ConstraintException before anything is added.
    ''' </summary>
    Public Function AddCostTypeRow(ByVal CostTypeID As Integer, ByVal Name As String) As CostTypeRow
        Dim rowCostTypeRow As CostTypeRow = DirectCast(Me.NewRow, CostTypeRow)
        rowCostTypeRow.ItemArray = New Object() {CostTypeID, Name}
        Me.Rows.Add(rowCostTypeRow)
        Return rowCostTypeRow
    End Function

#End Region

End Class
End Namespace
