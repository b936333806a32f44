' Gives typed access to one row of an expense table, so callers read and write its seven values as
' Integer, Double, Date and String instead of indexing the row with column objects and casting.
' The constructor caches the owning table once, and every property, null test and null setter then
' reaches its column through that cached table. A getter throws when its cell holds DBNull, so
' callers test the matching Is…ColumnNull function before reading and use the Set…ColumnNull sub
' to clear a value.
Namespace Schema
''' <summary>
''' The attribute makes the debugger pass over these members instead of stepping into each accessor.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class ExpenseRow
    Inherits DataRow

    ''' <summary>
    ''' Owning table, cast once in the constructor so every accessor can fetch its column object
    ''' without recasting Me.Table.
    ''' </summary>
    Private m_ExpenseTable As ExpenseTable

    ''' <summary>
    ''' Friend keeps construction inside the assembly; a DataRowBuilder is supplied by the DataTable
    ''' machinery when the table creates a row.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' Me.Table is usable only after the base constructor has run; the cast throws
        ' InvalidCastException if the table is not an ExpenseTable.
        Me.m_ExpenseTable = CType(Me.Table, ExpenseTable)
    End Sub

    Public Property ExpenseID() As Integer
        Get
            ' VB's CType on a boxed DBNull throws InvalidCastException, so call
            ' IsExpenseIDColumnNull first when the ID may be unset.
            Return CType(Me(Me.m_ExpenseTable.ExpenseIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ExpenseTable.ExpenseIDColumn) = Value
        End Set
    End Property

    Public Property Amount() As Double
        Get
            ' CType converts rather than only unboxing, so a cell holding the Decimal 12.5 reads
            ' back as the Double 12.5.
            Return CType(Me(Me.m_ExpenseTable.AmountColumn), Double)
        End Get
        Set(ByVal Value As Double)
            ' The DataRow indexer checks the value against the column's type and constraints and
            ' raises the table's column-change events.
            Me(Me.m_ExpenseTable.AmountColumn) = Value
        End Set
    End Property

    Public Property CostTypeID() As Integer
        Get
            Return CType(Me(Me.m_ExpenseTable.CostTypeIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ExpenseTable.CostTypeIDColumn) = Value
        End Set
    End Property

    Public Property DateCreated() As Date
        Get
            Return CType(Me(Me.m_ExpenseTable.DateCreatedColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_ExpenseTable.DateCreatedColumn) = Value
        End Set
    End Property

    Public Property DateStamp() As Date
        Get
            Return CType(Me(Me.m_ExpenseTable.DateStampColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_ExpenseTable.DateStampColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_ExpenseTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_ExpenseTable.NameColumn) = Value
        End Set
    End Property

    Public Property TaskID() As Integer
        Get
            Return CType(Me(Me.m_ExpenseTable.TaskIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ExpenseTable.TaskIDColumn) = Value
        End Set
    End Property

    Public Function IsExpenseIDColumnNull() As Boolean
        ' IsNull is true only for DBNull, so an amount of 0 or an empty name still counts as
        ' present.
        Return Me.IsNull(Me.m_ExpenseTable.ExpenseIDColumn)
    End Function

    Public Function IsAmountColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.AmountColumn)
    End Function

    Public Function IsCostTypeIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.CostTypeIDColumn)
    End Function

    Public Function IsDateCreatedColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.DateCreatedColumn)
    End Function

    Public Function IsDateStampColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.DateStampColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.NameColumn)
    End Function

    Public Function IsTaskIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ExpenseTable.TaskIDColumn)
    End Function

    Public Sub SetExpenseIDColumnNull()
        ' Convert.DBNull is DBNull.Value; the row throws NoNullAllowedException if this column's
        ' AllowDBNull is False.
        Me(Me.m_ExpenseTable.ExpenseIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetAmountColumnNull()
        Me(Me.m_ExpenseTable.AmountColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetCostTypeIDColumnNull()
        Me(Me.m_ExpenseTable.CostTypeIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateCreatedColumnNull()
        Me(Me.m_ExpenseTable.DateCreatedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateStampColumnNull()
        Me(Me.m_ExpenseTable.DateStampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_ExpenseTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetTaskIDColumnNull()
        Me(Me.m_ExpenseTable.TaskIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
