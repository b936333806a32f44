Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table of expenses.
''' </summary>
<DebuggerStepThrough()> _
Public Class ExpenseTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Seven column fields, in the same order InitClass adds the columns and AddExpenseRow fills
    ''' ItemArray.
    ''' </summary>
    Private m_ExpenseIDColumn As DataColumn
    Private m_AmountColumn As DataColumn
    Private m_CostTypeIDColumn As DataColumn
    Private m_DateCreatedColumn As DataColumn
    Private m_DateStampColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_TaskIDColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("ExpenseTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies CaseSensitive, Locale and Namespace from the given table only where they differ from
    ''' its DataSet's values, and copies the other three settings as they are. The table must belong
    ''' to a DataSet. No columns are created, so every column field stays Nothing until InitVars
    ''' runs against a table that has them.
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

    Public ReadOnly Property Item(ByVal index As Integer) As ExpenseRow
        Get
            ' Positional access cast to ExpenseRow; an index of Count or more throws.
            Return DirectCast(Me.Rows(index), ExpenseRow)
        End Get
    End Property

    Friend ReadOnly Property ExpenseIDColumn() As DataColumn
        Get
            Return m_ExpenseIDColumn
        End Get
    End Property

    Friend ReadOnly Property AmountColumn() As DataColumn
        Get
            Return m_AmountColumn
        End Get
    End Property

    Friend ReadOnly Property CostTypeIDColumn() As DataColumn
        Get
            Return m_CostTypeIDColumn
        End Get
    End Property

    Friend ReadOnly Property DateCreatedColumn() As DataColumn
        Get
            Return m_DateCreatedColumn
        End Get
    End Property

    Friend ReadOnly Property DateStampColumn() As DataColumn
        Get
            Return m_DateStampColumn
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

    Public Sub AddExpenseRow(ByVal row As ExpenseRow)
        Me.Rows.Add(row)
    End Sub

    Public Function FindByPrimaryKey(ByVal ExpenseID As Integer) As ExpenseRow
        ' Finds by ExpenseID only, the one key column; an ID with no match returns Nothing.
        Return DirectCast(Me.Rows.Find(New Object() {ExpenseID}), ExpenseRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' After the base copies the schema into a table from CreateInstance, InitVars re-binds all
    ''' seven fields by name so the clone does not keep the source's column objects.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As ExpenseTable = CType(MyBase.Clone(), ExpenseTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New ExpenseTable()
    End Function

    ''' <summary>
    ''' Each lookup is by exact column name; any name that drifts from InitClass leaves that field
    ''' Nothing.
    ''' </summary>
    Friend Sub InitVars()
        m_ExpenseIDColumn = Me.Columns("ExpenseID")
        m_AmountColumn = Me.Columns("Amount")
        m_CostTypeIDColumn = Me.Columns("CostTypeID")
        m_DateCreatedColumn = Me.Columns("DateCreated")
        m_DateStampColumn = Me.Columns("DateStamp")
        m_NameColumn = Me.Columns("Name")
        m_TaskIDColumn = Me.Columns("TaskID")
    End Sub

    ''' <summary>
    ''' The add order fixes ordinals 0 to 6: ExpenseID, Amount, CostTypeID, DateCreated, DateStamp,
    ''' Name, TaskID. The primary key on ExpenseID is the only constraint set here, and it makes
    ''' ExpenseID unique and non-null. CostTypeID and TaskID are plain integers that default to 0.
    ''' </summary>
    Private Sub InitClass()
        m_ExpenseIDColumn = New DataColumn("ExpenseID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_ExpenseIDColumn)
        m_ExpenseIDColumn.AllowDBNull = True
        m_ExpenseIDColumn.Caption = "Expense"
        m_ExpenseIDColumn.DefaultValue = 0
        m_AmountColumn = New DataColumn("Amount", GetType(System.Double), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_AmountColumn)
        m_AmountColumn.AllowDBNull = True
        m_AmountColumn.Caption = "Amount"
        ' The default is converted to Double to match the column's type, since a boxed Integer 0
        ' would not fit a Double column.
        m_AmountColumn.DefaultValue = CType(0, Double)
        m_CostTypeIDColumn = New DataColumn("CostTypeID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_CostTypeIDColumn)
        m_CostTypeIDColumn.AllowDBNull = True
        m_CostTypeIDColumn.Caption = "Cost Type"
        m_CostTypeIDColumn.DefaultValue = 0
        m_DateCreatedColumn = New DataColumn("DateCreated", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DateCreatedColumn)
        m_DateCreatedColumn.AllowDBNull = True
        m_DateCreatedColumn.Caption = "Date Created"
        ' DateTime.Now is read once, when InitClass runs. Every new row therefore defaults to that
        ' same moment, not to the time the row is made, until the value is set explicitly;
        ' DateStamp below behaves the same.
        m_DateCreatedColumn.DefaultValue = System.DateTime.Now
        m_DateStampColumn = New DataColumn("DateStamp", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DateStampColumn)
        m_DateStampColumn.AllowDBNull = True
        m_DateStampColumn.Caption = "Date Stamp"
        m_DateStampColumn.DefaultValue = System.DateTime.Now
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        m_TaskIDColumn = New DataColumn("TaskID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TaskIDColumn)
        m_TaskIDColumn.AllowDBNull = True
        m_TaskIDColumn.Caption = "Task"
        m_TaskIDColumn.DefaultValue = 0
        Me.PrimaryKey = New DataColumn() {m_ExpenseIDColumn}
    End Sub

    ''' <summary>
    ''' Gives a detached ExpenseRow holding the defaults: 0 for the IDs and Amount, the construction
    ''' time for both dates, and an empty Name.
    ''' </summary>
    Public Function NewExpenseRow() As ExpenseRow
        Return DirectCast(Me.NewRow, ExpenseRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New ExpenseRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(ExpenseRow)
    End Function

    ''' <summary>
    ''' Only forwards to the base, keeping RowChanged notifications; the changing and deleting
    ''' overrides below are the same pass-throughs.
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
    ''' Takes the row out of the table immediately, with no Deleted state left for a later update.
    ''' </summary>
    Public Sub RemoveExpenseRow(ByVal row As ExpenseRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Arguments map to ordinals 0 to 6 in InitClass's order, so AddExpenseRow(5, 12.5, 2, d1, d2,
    ''' "Taxi", 9) stores Amount 12.5 at ordinal 1 and TaskID 9 at ordinal 6. A duplicate ExpenseID
    ''' throws a ConstraintException.
    ''' </summary>
    Public Function AddExpenseRow(ByVal ExpenseID As Integer, ByVal Amount As Double, ByVal CostTypeID As Integer, ByVal DateCreated As Date, ByVal DateStamp As Date, ByVal Name As String, ByVal TaskID As Integer) As ExpenseRow
        Dim rowExpenseRow As ExpenseRow = DirectCast(Me.NewRow, ExpenseRow)
        rowExpenseRow.ItemArray = New Object() {ExpenseID, Amount, CostTypeID, DateCreated, DateStamp, Name, TaskID}
        Me.Rows.Add(rowExpenseRow)
        Return rowExpenseRow
    End Function

#End Region

End Class
End Namespace
