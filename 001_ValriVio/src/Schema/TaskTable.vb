' Defines a typed DataTable of tasks whose rows are TaskRow objects. The parameterless constructor
' runs InitClass, which creates 22 columns with captions and defaults and makes TaskID the primary
' key. After Clone, InitVars keeps the column fields in step with Columns. NewRowFromBuilder and
' GetRowType make the base table build TaskRow instances, so the casts in NewTaskRow, Item and
' AddTaskRow hold. The second constructor only copies table settings and creates no columns.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Data

Namespace Schema
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this class's code instead of into it.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Class TaskTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Each field holds the column of the same name. InitClass creates these columns and
        ''' InitVars looks them up again by name, so a column's name must match in both methods.
        ''' </summary>
        Private m_TaskIDColumn As DataColumn
        Private m_CategoryIDColumn As DataColumn
        Private m_CommentsColumn As DataColumn
        Private m_DateCompletedColumn As DataColumn
        Private m_DateModifiedColumn As DataColumn
        Private m_DatestampColumn As DataColumn
        Private m_DescriptionColumn As DataColumn
        Private m_DueDateColumn As DataColumn
        Private m_DurationColumn As DataColumn
        Private m_EstimatedHoursColumn As DataColumn
        Private m_IsDeletedColumn As DataColumn
        Private m_NameColumn As DataColumn
        Private m_NumberColumn As DataColumn
        Private m_ParentIDColumn As DataColumn
        Private m_PriorityIDColumn As DataColumn
        Private m_ProgressColumn As DataColumn
        Private m_ProjectIDColumn As DataColumn
        Private m_RiskColumn As DataColumn
        Private m_StartDateColumn As DataColumn
        Private m_StateIDColumn As DataColumn
        Private m_SummaryColumn As DataColumn
        Private m_UserIDColumn As DataColumn

        Friend Sub New()
            MyBase.New("TaskTable")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Case sensitivity, locale and namespace are copied only where the source table differs
        ''' from its DataSet, so settings that match the DataSet stay unset here. table.DataSet must
        ''' not be Nothing, because each comparison reads it. No columns or primary key are created,
        ''' so the column fields stay Nothing until InitVars runs on a table that has those columns.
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

        ''' <summary>
        ''' Rows.Count includes rows marked Deleted until AcceptChanges removes them. Rows taken out
        ''' with RemoveTaskRow are no longer counted. Browsable(False) hides the property from
        ''' designer property grids.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at a zero-based position in Rows; an index outside 0 to Count - 1 throws
        ''' instead of returning Nothing. The cast holds because NewRowFromBuilder creates each row
        ''' as a TaskRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As TaskRow
            Get
                Return CType(Me.Rows(index), TaskRow)
            End Get
        End Property

        ''' <summary>
        ''' These Friend accessors let code in the same assembly reach the typed columns without a
        ''' lookup by name. Each returns Nothing on a table made by the copy constructor until
        ''' InitVars finds the column.
        ''' </summary>
        Friend ReadOnly Property TaskIDColumn() As DataColumn
            Get
                Return Me.m_TaskIDColumn
            End Get
        End Property

        Friend ReadOnly Property CategoryIDColumn() As DataColumn
            Get
                Return Me.m_CategoryIDColumn
            End Get
        End Property

        Friend ReadOnly Property CommentsColumn() As DataColumn
            Get
                Return Me.m_CommentsColumn
            End Get
        End Property

        Friend ReadOnly Property DateCompletedColumn() As DataColumn
            Get
                Return Me.m_DateCompletedColumn
            End Get
        End Property

        Friend ReadOnly Property DateModifiedColumn() As DataColumn
            Get
                Return Me.m_DateModifiedColumn
            End Get
        End Property

        Friend ReadOnly Property DatestampColumn() As DataColumn
            Get
                Return Me.m_DatestampColumn
            End Get
        End Property

        Friend ReadOnly Property DescriptionColumn() As DataColumn
            Get
                Return Me.m_DescriptionColumn
            End Get
        End Property

        Friend ReadOnly Property DueDateColumn() As DataColumn
            Get
                Return Me.m_DueDateColumn
            End Get
        End Property

        Friend ReadOnly Property DurationColumn() As DataColumn
            Get
                Return Me.m_DurationColumn
            End Get
        End Property

        Friend ReadOnly Property EstimatedHoursColumn() As DataColumn
            Get
                Return Me.m_EstimatedHoursColumn
            End Get
        End Property

        Friend ReadOnly Property IsDeletedColumn() As DataColumn
            Get
                Return Me.m_IsDeletedColumn
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.m_NameColumn
            End Get
        End Property

        Friend ReadOnly Property NumberColumn() As DataColumn
            Get
                Return Me.m_NumberColumn
            End Get
        End Property

        Friend ReadOnly Property ParentIDColumn() As DataColumn
            Get
                Return Me.m_ParentIDColumn
            End Get
        End Property

        Friend ReadOnly Property PriorityIDColumn() As DataColumn
            Get
                Return Me.m_PriorityIDColumn
            End Get
        End Property

        Friend ReadOnly Property ProgressColumn() As DataColumn
            Get
                Return Me.m_ProgressColumn
            End Get
        End Property

        Friend ReadOnly Property ProjectIDColumn() As DataColumn
            Get
                Return Me.m_ProjectIDColumn
            End Get
        End Property

        Friend ReadOnly Property RiskColumn() As DataColumn
            Get
                Return Me.m_RiskColumn
            End Get
        End Property

        Friend ReadOnly Property StartDateColumn() As DataColumn
            Get
                Return Me.m_StartDateColumn
            End Get
        End Property

        Friend ReadOnly Property StateIDColumn() As DataColumn
            Get
                Return Me.m_StateIDColumn
            End Get
        End Property

        Friend ReadOnly Property SummaryColumn() As DataColumn
            Get
                Return Me.m_SummaryColumn
            End Get
        End Property

        Friend ReadOnly Property UserIDColumn() As DataColumn
            Get
                Return Me.m_UserIDColumn
            End Get
        End Property

        ''' <summary>
        ''' The row must come from this table's NewTaskRow and must not already belong to a table,
        ''' or Rows.Add rejects it. A TaskID already in Rows raises a constraint error, because
        ''' TaskID is the primary key.
        ''' </summary>
        Public Overloads Sub AddTaskRow(ByVal row As TaskRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Rows.Find uses the primary key InitClass sets on TaskID. Returns Nothing when no row has
        ''' that TaskID.
        ''' </summary>
        Public Function FindByPrimaryKey(ByVal TaskID As Integer) As TaskRow
            Return CType(Me.Rows.Find(New Object() {TaskID}), TaskRow)
        End Function

        ''' <summary>
        ''' Enumerates Rows as DataRow objects, including deleted rows not yet accepted, so For Each
        ''' callers must cast to TaskRow and may need to check RowState.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' MyBase.Clone copies the schema, not the rows, into a table made by CreateInstance, so
        ''' the cast to TaskTable holds. InitVars then binds the column fields by name to the
        ''' columns the clone holds.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As TaskTable = CType(MyBase.Clone, TaskTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base table calls this when it needs a fresh table of the same kind, as Clone does;
        ''' returning a TaskTable keeps copies typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TaskTable
        End Function

        ''' <summary>
        ''' Looks up each column by name. A missing name leaves its field Nothing instead of
        ''' throwing, so a mismatch with InitClass only shows up later, when the field is used.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_TaskIDColumn = Me.Columns("TaskID")
            Me.m_CategoryIDColumn = Me.Columns("CategoryID")
            Me.m_CommentsColumn = Me.Columns("Comments")
            Me.m_DateCompletedColumn = Me.Columns("DateCompleted")
            Me.m_DateModifiedColumn = Me.Columns("DateModified")
            Me.m_DatestampColumn = Me.Columns("Datestamp")
            Me.m_DescriptionColumn = Me.Columns("Description")
            Me.m_DueDateColumn = Me.Columns("DueDate")
            Me.m_DurationColumn = Me.Columns("Duration")
            Me.m_EstimatedHoursColumn = Me.Columns("EstimatedHours")
            Me.m_IsDeletedColumn = Me.Columns("IsDeleted")
            Me.m_NameColumn = Me.Columns("Name")
            Me.m_NumberColumn = Me.Columns("Number")
            Me.m_ParentIDColumn = Me.Columns("ParentID")
            Me.m_PriorityIDColumn = Me.Columns("PriorityID")
            Me.m_ProgressColumn = Me.Columns("Progress")
            Me.m_ProjectIDColumn = Me.Columns("ProjectID")
            Me.m_RiskColumn = Me.Columns("Risk")
            Me.m_StartDateColumn = Me.Columns("StartDate")
            Me.m_StateIDColumn = Me.Columns("StateID")
            Me.m_SummaryColumn = Me.Columns("Summary")
            Me.m_UserIDColumn = Me.Columns("UserID")
        End Sub

        ''' <summary>
        ''' Columns are added in a fixed order, and that order is the position each value takes in
        ''' AddTaskRow's ItemArray and in any ItemArray read.
        ''' </summary>
        Private Sub InitClass()
            Me.m_TaskIDColumn = New DataColumn("TaskID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_TaskIDColumn)
            ' Every column but TaskID, the primary key set at the end, allows DBNull, so a row can
            ' hold DBNull even where a default exists.
            ' Defaults only fill columns left unset on a new row.
            Me.m_TaskIDColumn.AllowDBNull = True
            Me.m_TaskIDColumn.Caption = "Task"
            ' TaskID defaults to 0 and must be unique. Two new rows left without a TaskID both
            ' read 0, so the second Rows.Add fails; give each row its own TaskID before adding it.
            Me.m_TaskIDColumn.DefaultValue = 0
            Me.m_CategoryIDColumn = New DataColumn("CategoryID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_CategoryIDColumn)
            Me.m_CategoryIDColumn.AllowDBNull = True
            Me.m_CategoryIDColumn.Caption = "Category"
            Me.m_CategoryIDColumn.DefaultValue = 0
            Me.m_CommentsColumn = New DataColumn("Comments", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_CommentsColumn)
            Me.m_CommentsColumn.AllowDBNull = True
            Me.m_CommentsColumn.Caption = "Comments"
            Me.m_CommentsColumn.DefaultValue = String.Empty
            Me.m_DateCompletedColumn = New DataColumn("DateCompleted", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DateCompletedColumn)
            Me.m_DateCompletedColumn.AllowDBNull = True
            Me.m_DateCompletedColumn.Caption = "Date Completed"
            ' Date.Now is read once, when the table is built, and every row added later gets that
            ' same moment. A table built at 09:00 gives a row added at 17:00 a DateCompleted of
            ' 09:00. The other Date.Now defaults below work the same way.
            Me.m_DateCompletedColumn.DefaultValue = Date.Now
            Me.m_DateModifiedColumn = New DataColumn("DateModified", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DateModifiedColumn)
            Me.m_DateModifiedColumn.AllowDBNull = True
            Me.m_DateModifiedColumn.Caption = "Date Modified"
            Me.m_DateModifiedColumn.DefaultValue = Date.Now
            Me.m_DatestampColumn = New DataColumn("Datestamp", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DatestampColumn)
            Me.m_DatestampColumn.AllowDBNull = True
            Me.m_DatestampColumn.Caption = "Datestamp"
            Me.m_DatestampColumn.DefaultValue = Date.Now
            Me.m_DescriptionColumn = New DataColumn("Description", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DescriptionColumn)
            Me.m_DescriptionColumn.AllowDBNull = True
            Me.m_DescriptionColumn.Caption = "Description"
            Me.m_DescriptionColumn.DefaultValue = String.Empty
            Me.m_DueDateColumn = New DataColumn("DueDate", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DueDateColumn)
            Me.m_DueDateColumn.AllowDBNull = True
            Me.m_DueDateColumn.Caption = "Due Date"
            Me.m_DueDateColumn.DefaultValue = Date.Now
            Me.m_DurationColumn = New DataColumn("Duration", GetType(Double), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DurationColumn)
            Me.m_DurationColumn.AllowDBNull = True
            Me.m_DurationColumn.Caption = "Duration"
            ' The Integer 0 is converted to the column's Double type, so new rows read 0.0; the
            ' same applies to EstimatedHours and Progress.
            Me.m_DurationColumn.DefaultValue = 0
            Me.m_EstimatedHoursColumn = New DataColumn("EstimatedHours", GetType(Double), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_EstimatedHoursColumn)
            Me.m_EstimatedHoursColumn.AllowDBNull = True
            Me.m_EstimatedHoursColumn.Caption = "Estimated Hours"
            Me.m_EstimatedHoursColumn.DefaultValue = 0
            Me.m_IsDeletedColumn = New DataColumn("IsDeleted", GetType(Boolean), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_IsDeletedColumn)
            Me.m_IsDeletedColumn.AllowDBNull = True
            Me.m_IsDeletedColumn.Caption = "Is Deleted"
            ' The string Boolean.FalseString is converted to the Boolean column type, so a new
            ' row's IsDeleted reads False, not a string.
            Me.m_IsDeletedColumn.DefaultValue = Boolean.FalseString
            Me.m_NameColumn = New DataColumn("Name", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_NameColumn)
            Me.m_NameColumn.AllowDBNull = True
            Me.m_NameColumn.Caption = "Name"
            Me.m_NameColumn.DefaultValue = String.Empty
            Me.m_NumberColumn = New DataColumn("Number", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_NumberColumn)
            Me.m_NumberColumn.AllowDBNull = True
            Me.m_NumberColumn.Caption = "Number"
            Me.m_NumberColumn.DefaultValue = String.Empty
            Me.m_ParentIDColumn = New DataColumn("ParentID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_ParentIDColumn)
            Me.m_ParentIDColumn.AllowDBNull = True
            Me.m_ParentIDColumn.Caption = "Parent"
            Me.m_ParentIDColumn.DefaultValue = 0
            Me.m_PriorityIDColumn = New DataColumn("PriorityID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_PriorityIDColumn)
            Me.m_PriorityIDColumn.AllowDBNull = True
            Me.m_PriorityIDColumn.Caption = "Priority"
            Me.m_PriorityIDColumn.DefaultValue = 0
            Me.m_ProgressColumn = New DataColumn("Progress", GetType(Double), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_ProgressColumn)
            Me.m_ProgressColumn.AllowDBNull = True
            Me.m_ProgressColumn.Caption = "Progress"
            Me.m_ProgressColumn.DefaultValue = 0
            Me.m_ProjectIDColumn = New DataColumn("ProjectID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_ProjectIDColumn)
            Me.m_ProjectIDColumn.AllowDBNull = True
            Me.m_ProjectIDColumn.Caption = "Project"
            Me.m_ProjectIDColumn.DefaultValue = 0
            Me.m_RiskColumn = New DataColumn("Risk", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_RiskColumn)
            Me.m_RiskColumn.AllowDBNull = True
            Me.m_RiskColumn.Caption = "Risk"
            Me.m_RiskColumn.DefaultValue = 0
            Me.m_StartDateColumn = New DataColumn("StartDate", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_StartDateColumn)
            Me.m_StartDateColumn.AllowDBNull = True
            Me.m_StartDateColumn.Caption = "Start Date"
            Me.m_StartDateColumn.DefaultValue = Date.Now
            Me.m_StateIDColumn = New DataColumn("StateID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_StateIDColumn)
            Me.m_StateIDColumn.AllowDBNull = True
            Me.m_StateIDColumn.Caption = "State"
            Me.m_StateIDColumn.DefaultValue = 0
            Me.m_SummaryColumn = New DataColumn("Summary", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_SummaryColumn)
            Me.m_SummaryColumn.AllowDBNull = True
            Me.m_SummaryColumn.Caption = "Summary"
            Me.m_SummaryColumn.DefaultValue = String.Empty
            Me.m_UserIDColumn = New DataColumn("UserID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_UserIDColumn)
            Me.m_UserIDColumn.AllowDBNull = True
            Me.m_UserIDColumn.Caption = "User"
            Me.m_UserIDColumn.DefaultValue = 0
            ' This must follow the Columns.Add of TaskID, because a key column has to belong to
            ' this table. Setting the key makes TaskID unique and non-null, and it is what
            ' Rows.Find in FindByPrimaryKey needs.
            Me.PrimaryKey = New DataColumn() {Me.m_TaskIDColumn}
        End Sub

        ''' <summary>
        ''' NewRow builds the row through NewRowFromBuilder, so the cast succeeds. The row is
        ''' detached and filled with the column defaults, and it is not in Rows until AddTaskRow
        ''' adds it.
        ''' </summary>
        Public Function NewTaskRow() As TaskRow
            Return CType(Me.NewRow, TaskRow)
        End Function

        ''' <summary>
        ''' The base table calls this for each row it creates, so rows in Rows are TaskRow
        ''' instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TaskRow(builder)
        End Function

        ''' <summary>
        ''' Reports the same row type that NewRowFromBuilder creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(TaskRow)
        End Function

        ''' <summary>
        ''' These overrides only forward to the base methods. The MyBase calls are what raise
        ''' RowChanged, RowChanging, RowDeleted and RowDeleting, so dropping one silences that event
        ''' for its subscribers.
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
        ''' Rows.Remove deletes the row and accepts the change at once, so no Deleted row is left
        ''' behind. Call the row's Delete instead when the removal must remain a pending change.
        ''' </summary>
        Public Sub RemoveTaskRow(ByVal row As TaskRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Values are assigned by position, so their order must match the column order InitClass
        ''' creates. All 22 columns receive a value here, so no column defaults apply. The row is
        ''' added before it is returned, so a duplicate TaskID throws and nothing is returned.
        ''' </summary>
        Public Overloads Function AddTaskRow(ByVal TaskID As Integer, ByVal CategoryID As Integer, ByVal Comments As String, _
                ByVal DateCompleted As Date, ByVal DateModified As Date, ByVal Datestamp As Date, ByVal Description As String, _
                ByVal DueDate As Date, ByVal Duration As Double, ByVal EstimatedHours As Double, ByVal IsDeleted As Boolean, _
                ByVal Name As String, ByVal Number As String, ByVal ParentID As Integer, ByVal PriorityID As Integer, _
                ByVal Progress As Double, ByVal ProjectID As Integer, ByVal Risk As Integer, ByVal StartDate As Date, _
                ByVal StateID As Integer, ByVal Summary As String, ByVal UserID As Integer) As TaskRow
            Dim rowTaskRow As TaskRow = CType(Me.NewRow, TaskRow)
            rowTaskRow.ItemArray = New Object() {TaskID, CategoryID, Comments, DateCompleted, _
                DateModified, Datestamp, Description, DueDate, Duration, EstimatedHours, IsDeleted, Name, _
                Number, ParentID, PriorityID, Progress, ProjectID, Risk, StartDate, StateID, Summary, UserID}
            Me.Rows.Add(rowTaskRow)
            Return rowTaskRow
        End Function
    End Class
End Namespace
