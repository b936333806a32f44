Namespace Schema
''' <summary>
''' One row of a TaskTable. Getters throw on DBNull, so test the matching Is...ColumnNull first.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class TaskRow
    Inherits DataRow

    ''' <summary>
    ''' The owning table, cached once so each property can reach its column objects without casting
    ''' Me.Table again.
    ''' </summary>
    Private m_TaskTable As TaskTable

    ''' <summary>
    ''' The table calls this when it builds a row. The cast throws InvalidCastException if the
    ''' builder's table is not a TaskTable, so rows of this type exist only in a TaskTable.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.m_TaskTable = CType(Me.Table, TaskTable)
    End Sub

    ''' <summary>
    ''' Each property indexes the row by the table's DataColumn object rather than by name. Setters
    ''' go through DataRow's indexer, so they raise the table's column-change events and throw on a
    ''' row that has been deleted.
    ''' </summary>
    Public Property TaskID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.TaskIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.TaskIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' CategoryID, like the other ...ID properties, is a plain Integer. Nothing in this class
    ''' checks that it matches a row anywhere else.
    ''' </summary>
    Public Property CategoryID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.CategoryIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.CategoryIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' An empty string and a null column are different states here. Only the null state needs
    ''' IsCommentsColumnNull before reading.
    ''' </summary>
    Public Property Comments() As String
        Get
            Return CType(Me(Me.m_TaskTable.CommentsColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskTable.CommentsColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' A Date value cannot express "not completed", so an unset completion date is kept as a null
    ''' column. Check IsDateCompletedColumnNull before reading, and clear the date with
    ''' SetDateCompletedColumnNull.
    ''' </summary>
    Public Property DateCompleted() As Date
        Get
            Return CType(Me(Me.m_TaskTable.DateCompletedColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_TaskTable.DateCompletedColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' None of this class's setters update DateModified. Whatever code changes the row must set it
    ''' as well.
    ''' </summary>
    Public Property DateModified() As Date
        Get
            Return CType(Me(Me.m_TaskTable.DateModifiedColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_TaskTable.DateModifiedColumn) = Value
        End Set
    End Property

    Public Property Datestamp() As Date
        Get
            Return CType(Me(Me.m_TaskTable.DatestampColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_TaskTable.DatestampColumn) = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CType(Me(Me.m_TaskTable.DescriptionColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskTable.DescriptionColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' DueDate and StartDate are independent columns. Nothing here keeps StartDate on or before
    ''' DueDate.
    ''' </summary>
    Public Property DueDate() As Date
        Get
            Return CType(Me(Me.m_TaskTable.DueDateColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_TaskTable.DueDateColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Duration and EstimatedHours are Doubles with no range check in this class. Any value set,
    ''' including a negative one, is stored as given.
    ''' </summary>
    Public Property Duration() As Double
        Get
            Return CType(Me(Me.m_TaskTable.DurationColumn), Double)
        End Get
        Set(ByVal Value As Double)
            Me(Me.m_TaskTable.DurationColumn) = Value
        End Set
    End Property

    Public Property EstimatedHours() As Double
        Get
            Return CType(Me(Me.m_TaskTable.EstimatedHoursColumn), Double)
        End Get
        Set(ByVal Value As Double)
            Me(Me.m_TaskTable.EstimatedHoursColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' IsDeleted is a column flag, separate from DataRow.RowState. Setting it to True only changes
    ''' a value and leaves the row in the table, whereas DataRow.Delete marks the row itself.
    ''' </summary>
    Public Property IsDeleted() As Boolean
        Get
            Return CType(Me(Me.m_TaskTable.IsDeletedColumn), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me(Me.m_TaskTable.IsDeletedColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_TaskTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskTable.NameColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Number is held as text, so a DataView sorting on it orders "10" before "9".
    ''' </summary>
    Public Property Number() As String
        Get
            Return CType(Me(Me.m_TaskTable.NumberColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskTable.NumberColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' ParentID is a plain Integer. Nothing here checks that it names another task or that a task
    ''' is not its own parent.
    ''' </summary>
    Public Property ParentID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.ParentIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.ParentIDColumn) = Value
        End Set
    End Property

    Public Property PriorityID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.PriorityIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.PriorityIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Progress accepts any Double. This class enforces no range such as 0 to 100 or 0 to 1.
    ''' </summary>
    Public Property Progress() As Double
        Get
            Return CType(Me(Me.m_TaskTable.ProgressColumn), Double)
        End Get
        Set(ByVal Value As Double)
            Me(Me.m_TaskTable.ProgressColumn) = Value
        End Set
    End Property

    Public Property ProjectID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.ProjectIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.ProjectIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Risk is an Integer with no range check in this class.
    ''' </summary>
    Public Property Risk() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.RiskColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.RiskColumn) = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return CType(Me(Me.m_TaskTable.StartDateColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_TaskTable.StartDateColumn) = Value
        End Set
    End Property

    Public Property StateID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.StateIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.StateIDColumn) = Value
        End Set
    End Property

    Public Property Summary() As String
        Get
            Return CType(Me(Me.m_TaskTable.SummaryColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskTable.SummaryColumn) = Value
        End Set
    End Property

    Public Property UserID() As Integer
        Get
            Return CType(Me(Me.m_TaskTable.UserIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskTable.UserIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Is...ColumnNull passes the column object to DataRow.IsNull. It returns True only for
    ''' DBNull, so a row holding 0, False or an empty string still counts as set.
    ''' </summary>
    Public Function IsTaskIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.TaskIDColumn)
    End Function

    Public Function IsCategoryIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.CategoryIDColumn)
    End Function

    Public Function IsCommentsColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.CommentsColumn)
    End Function

    Public Function IsDateCompletedColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DateCompletedColumn)
    End Function

    Public Function IsDateModifiedColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DateModifiedColumn)
    End Function

    Public Function IsDatestampColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DatestampColumn)
    End Function

    Public Function IsDescriptionColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DescriptionColumn)
    End Function

    Public Function IsDueDateColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DueDateColumn)
    End Function

    Public Function IsDurationColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.DurationColumn)
    End Function

    Public Function IsEstimatedHoursColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.EstimatedHoursColumn)
    End Function

    ''' <summary>
    ''' Tests whether the IsDeleted column is null, which is a third state alongside True and False.
    ''' </summary>
    Public Function IsIsDeletedColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.IsDeletedColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.NameColumn)
    End Function

    Public Function IsNumberColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.NumberColumn)
    End Function

    Public Function IsParentIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.ParentIDColumn)
    End Function

    Public Function IsPriorityIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.PriorityIDColumn)
    End Function

    Public Function IsProgressColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.ProgressColumn)
    End Function

    Public Function IsProjectIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.ProjectIDColumn)
    End Function

    Public Function IsRiskColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.RiskColumn)
    End Function

    Public Function IsStartDateColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.StartDateColumn)
    End Function

    Public Function IsStateIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.StateIDColumn)
    End Function

    Public Function IsSummaryColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.SummaryColumn)
    End Function

    Public Function IsUserIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskTable.UserIDColumn)
    End Function

    ''' <summary>
    ''' Each Set...ColumnNull stores DBNull.Value, after which the matching Is...ColumnNull returns
    ''' True. The store throws if that column disallows nulls.
    ''' </summary>
    Public Sub SetTaskIDColumnNull()
        Me(Me.m_TaskTable.TaskIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetCategoryIDColumnNull()
        Me(Me.m_TaskTable.CategoryIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetCommentsColumnNull()
        Me(Me.m_TaskTable.CommentsColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateCompletedColumnNull()
        Me(Me.m_TaskTable.DateCompletedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateModifiedColumnNull()
        Me(Me.m_TaskTable.DateModifiedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDatestampColumnNull()
        Me(Me.m_TaskTable.DatestampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDescriptionColumnNull()
        Me(Me.m_TaskTable.DescriptionColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDueDateColumnNull()
        Me(Me.m_TaskTable.DueDateColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDurationColumnNull()
        Me(Me.m_TaskTable.DurationColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetEstimatedHoursColumnNull()
        Me(Me.m_TaskTable.EstimatedHoursColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' Clears only the flag column. The row stays in the table and its RowState does not become
    ''' Deleted.
    ''' </summary>
    Public Sub SetIsDeletedColumnNull()
        Me(Me.m_TaskTable.IsDeletedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_TaskTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNumberColumnNull()
        Me(Me.m_TaskTable.NumberColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetParentIDColumnNull()
        Me(Me.m_TaskTable.ParentIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetPriorityIDColumnNull()
        Me(Me.m_TaskTable.PriorityIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetProgressColumnNull()
        Me(Me.m_TaskTable.ProgressColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetProjectIDColumnNull()
        Me(Me.m_TaskTable.ProjectIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetRiskColumnNull()
        Me(Me.m_TaskTable.RiskColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetStartDateColumnNull()
        Me(Me.m_TaskTable.StartDateColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetStateIDColumnNull()
        Me(Me.m_TaskTable.StateIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetSummaryColumnNull()
        Me(Me.m_TaskTable.SummaryColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' A null column becomes a value again only when its property is assigned. For example, setting
    ''' UserID = 7 after SetUserIDColumnNull makes IsUserIDColumnNull return False.
    ''' </summary>
    Public Sub SetUserIDColumnNull()
        Me(Me.m_TaskTable.UserIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
