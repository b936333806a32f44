Imports System.Text
Imports ValriVio.Business
Imports ValriVio.Schema
Imports ValriVio.Common
Imports ValriVio.Common.Utility

Namespace Managers
	''' <summary>
	''' Groups every SQL statement for the Tasks table and its child tables behind Shared methods.
	''' Each method builds its SQL text in a StringBuilder, hands it to DataHandler, and maps the
	''' returned DataTable rows into Business.Task objects, TaskRow rows or child objects.
	''' </summary>
	Public NotInheritable Class TaskManager

		''' <summary>
		''' A private constructor together with NotInheritable means the class is never instantiated
		''' or derived from, so callers reach it only through its Shared members.
		''' </summary>
		Private Sub New()
		End Sub

		''' <summary>
		''' The DataObjectMethod attribute lets data-source controls find this method at design time
		''' as a Select method. False means it is not offered as the default Select, which is
		''' GetAllTasks.
		''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>		_
		Public Shared Function GetByPrimaryKey(TaskID as Int32) as Business.Task
			' The key is an Int32 rendered with ToString, so no quoting is needed. For example,
			' TaskID 42 yields SELECT * FROM [Tasks] WHERE  [TaskID]=42.
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(" [TaskID]=" & TaskID.ToString())
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			' An unknown key returns Nothing rather than throwing, so callers must check for
			' Nothing before using the result.
			If dt.Rows.Count = 0 Then Return Nothing
			' Only the first row is read. If more than one row matched, the others are ignored.
			r = dt.Rows(0)
			Dim biz As New Business.Task()
			' This column-to-property mapping is repeated in GetTasksWhere, GetTaskTableWhere and
			' GetAllTasks. A column added to or renamed in Tasks must be changed in all four
			' places.
			biz.TaskID = cint(NullToZero(r("TaskID")))
			biz.CategoryID = cint(NullToZero(r("CategoryID")))
			biz.Comments = NullToString(r("Comments"))
			biz.DateCompleted = NullToDate(r("DateCompleted"))
			biz.DateModified = NullToDate(r("DateModified"))
			biz.Datestamp = NullToDate(r("Datestamp"))
			biz.Description = NullToString(r("Description"))
			biz.DueDate = NullToDate(r("DueDate"))
			biz.Duration = NullToZero(r("Duration"))
			biz.EstimatedHours = NullToZero(r("EstimatedHours"))
			biz.IsDeleted = NullToBool(r("IsDeleted"))
			biz.Name = NullToString(r("Name"))
			biz.Number = NullToString(r("Number"))
			biz.ParentID = cint(NullToZero(r("ParentID")))
			biz.PriorityID = cint(NullToZero(r("PriorityID")))
			biz.Progress = NullToZero(r("Progress"))
			biz.ProjectID = cint(NullToZero(r("ProjectID")))
			biz.Risk = cint(NullToZero(r("Risk")))
			biz.StartDate = NullToDate(r("StartDate"))
			biz.StateID = cint(NullToZero(r("StateID")))
			biz.Summary = NullToString(r("Summary"))
			biz.UserID = cint(NullToZero(r("UserID")))
			Return biz
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksWhere(ByVal WhereSQL as String) as List(Of Business.Task)
			' WhereSQL is appended verbatim after WHERE and must be a complete condition such as
			' [StateID]=3. An empty string leaves the statement ending in WHERE, which is not a
			' complete statement.
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(WhereSQL)
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of Business.Task)()
			' When no rows match, the loop body never runs and an empty list is returned rather
			' than Nothing.
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
				Dim biz As New Business.Task()
				biz.TaskID = cint(NullToZero(r("TaskID")))
				biz.CategoryID = cint(NullToZero(r("CategoryID")))
				biz.Comments = NullToString(r("Comments"))
				biz.DateCompleted = NullToDate(r("DateCompleted"))
				biz.DateModified = NullToDate(r("DateModified"))
				biz.Datestamp = NullToDate(r("Datestamp"))
				biz.Description = NullToString(r("Description"))
				biz.DueDate = NullToDate(r("DueDate"))
				biz.Duration = NullToZero(r("Duration"))
				biz.EstimatedHours = NullToZero(r("EstimatedHours"))
				biz.IsDeleted = NullToBool(r("IsDeleted"))
				biz.Name = NullToString(r("Name"))
				biz.Number = NullToString(r("Number"))
				biz.ParentID = cint(NullToZero(r("ParentID")))
				biz.PriorityID = cint(NullToZero(r("PriorityID")))
				biz.Progress = NullToZero(r("Progress"))
				biz.ProjectID = cint(NullToZero(r("ProjectID")))
				biz.Risk = cint(NullToZero(r("Risk")))
				biz.StartDate = NullToDate(r("StartDate"))
				biz.StateID = cint(NullToZero(r("StateID")))
				biz.Summary = NullToString(r("Summary"))
				biz.UserID = cint(NullToZero(r("UserID")))
				
				bizList.Add(biz)
			Next
			
			Return bizList
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTaskTableWhere(ByVal WhereSQL as String) as TaskTable
			' Uses the same WHERE convention as GetTasksWhere but fills the typed TaskTable
			' instead of a list, for callers that bind to a DataTable.
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(WhereSQL)
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim dtable As New TaskTable()
			Dim taskRow As TaskRow = Nothing
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
				' NewTaskRow only creates a row shaped to the table's schema. The row is not part
				' of dtable until AddTaskRow runs at the end of the iteration.
				taskRow = dtable.NewTaskRow()
				taskRow.TaskID = cint(NullToZero(r("TaskID")))
				taskRow.CategoryID = cint(NullToZero(r("CategoryID")))
				taskRow.Comments = NullToString(r("Comments"))
				taskRow.DateCompleted = NullToDate(r("DateCompleted"))
				taskRow.DateModified = NullToDate(r("DateModified"))
				taskRow.Datestamp = NullToDate(r("Datestamp"))
				taskRow.Description = NullToString(r("Description"))
				taskRow.DueDate = NullToDate(r("DueDate"))
				taskRow.Duration = NullToZero(r("Duration"))
				taskRow.EstimatedHours = NullToZero(r("EstimatedHours"))
				taskRow.IsDeleted = NullToBool(r("IsDeleted"))
				taskRow.Name = NullToString(r("Name"))
				taskRow.Number = NullToString(r("Number"))
				taskRow.ParentID = cint(NullToZero(r("ParentID")))
				taskRow.PriorityID = cint(NullToZero(r("PriorityID")))
				taskRow.Progress = NullToZero(r("Progress"))
				taskRow.ProjectID = cint(NullToZero(r("ProjectID")))
				taskRow.Risk = cint(NullToZero(r("Risk")))
				taskRow.StartDate = NullToDate(r("StartDate"))
				taskRow.StateID = cint(NullToZero(r("StateID")))
				taskRow.Summary = NullToString(r("Summary"))
				taskRow.UserID = cint(NullToZero(r("UserID")))
				
				dtable.AddTaskRow(taskRow)
			Next
			
			Return dtable
		End Function


		''' <summary>
		''' True marks this as the default Select method for data-source controls. It reads the
		''' whole table with no filter.
		''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)>	_
		Public Shared Function GetAllTasks() as List(Of Business.Task)
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks]")
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of Business.Task)()
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
				Dim biz As New Business.Task()
				biz.TaskID = cint(NullToZero(r("TaskID")))
				biz.CategoryID = cint(NullToZero(r("CategoryID")))
				biz.Comments = NullToString(r("Comments"))
				biz.DateCompleted = NullToDate(r("DateCompleted"))
				biz.DateModified = NullToDate(r("DateModified"))
				biz.Datestamp = NullToDate(r("Datestamp"))
				biz.Description = NullToString(r("Description"))
				biz.DueDate = NullToDate(r("DueDate"))
				biz.Duration = NullToZero(r("Duration"))
				biz.EstimatedHours = NullToZero(r("EstimatedHours"))
				biz.IsDeleted = NullToBool(r("IsDeleted"))
				biz.Name = NullToString(r("Name"))
				biz.Number = NullToString(r("Number"))
				biz.ParentID = cint(NullToZero(r("ParentID")))
				biz.PriorityID = cint(NullToZero(r("PriorityID")))
				biz.Progress = NullToZero(r("Progress"))
				biz.ProjectID = cint(NullToZero(r("ProjectID")))
				biz.Risk = cint(NullToZero(r("Risk")))
				biz.StartDate = NullToDate(r("StartDate"))
				biz.StateID = cint(NullToZero(r("StateID")))
				biz.Summary = NullToString(r("Summary"))
				biz.UserID = cint(NullToZero(r("UserID")))
				
				bizList.Add(biz)
			Next
			
			Return bizList
		End Function


		''' <summary>
		''' Marked as the default Insert method. The parameter is a Models.Task, while the read
		''' methods return Business.Task.
		''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Insert, True)>	_
		Public Shared Function Insert(ByVal biz as Models.Task) as Int32
			Dim sb As New StringBuilder()
			' TaskID is left out of the column list so the database assigns it. The order of the
			' columns listed here must match the order of the values appended below, one for one.
			sb.Append("INSERT INTO [Tasks] ( ")
			sb.Append("[CategoryID], ")
			sb.Append("[Comments], ")
			sb.Append("[DateCompleted], ")
			sb.Append("[DateModified], ")
			sb.Append("[Datestamp], ")
			sb.Append("[Description], ")
			sb.Append("[DueDate], ")
			sb.Append("[Duration], ")
			sb.Append("[EstimatedHours], ")
			sb.Append("[IsDeleted], ")
			sb.Append("[Name], ")
			sb.Append("[Number], ")
			sb.Append("[ParentID], ")
			sb.Append("[PriorityID], ")
			sb.Append("[Progress], ")
			sb.Append("[ProjectID], ")
			sb.Append("[Risk], ")
			sb.Append("[StartDate], ")
			sb.Append("[StateID], ")
			sb.Append("[Summary], ")
			sb.Append("[UserID] ")
			sb.Append(") VALUES ( ")
			' Every value, numeric or not, is wrapped in single quotes. For example, CategoryID 5
			' is written as '5'.
			sb.Append("'" & biz.CategoryID.ToString() & "'")
			sb.Append(", ")
			' Text fields double any embedded single quote so the literal stays closed. For
			' example, O'Brien is written as 'O''Brien'.
			sb.Append("'" & biz.Comments.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
			' Dates are formatted with plain ToString, so their text follows the current culture,
			' unlike the fixed invariant format used in CountByDate.
			sb.Append("'" & biz.DateCompleted.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.DateModified.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Datestamp.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Description.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
			sb.Append("'" & biz.DueDate.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Duration.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.EstimatedHours.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.IsDeleted.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Name.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Number.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
			sb.Append("'" & biz.ParentID.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.PriorityID.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Progress.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.ProjectID.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Risk.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.StartDate.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.StateID.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Summary.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
			sb.Append("'" & biz.UserID.ToString() & "'")
			sb.Append(")")
			
			' DataHandler.Insert is called with True, and its result is converted with CInt and
			' returned as the key of the new row.
			Dim newID As Int32 = CInt(DataHandler.Insert(sb.ToString(), True))
			Return newID
		End Function


		''' <summary>
		''' Marked as the default Update method. It rewrites every column except TaskID, so any
		''' property left unset on biz overwrites the stored value.
		''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Update, True)>	_
		Public Shared Sub Update(ByVal biz as Models.Task)
			Dim sb As New StringBuilder()
			sb.Append("UPDATE [Tasks] ")
			sb.Append(" SET ")
			' Quoting and escaping follow the same rules as Insert: every value is quoted and text
			' fields have their single quotes doubled.
			sb.Append(" [CategoryID]='" & biz.CategoryID.ToString() & "', ")
			sb.Append(" [Comments]='" & biz.Comments.ToString().Replace("'", "''") & "', ")
			sb.Append(" [DateCompleted]='" & biz.DateCompleted.ToString() & "', ")
			sb.Append(" [DateModified]='" & biz.DateModified.ToString() & "', ")
			sb.Append(" [Datestamp]='" & biz.Datestamp.ToString() & "', ")
			sb.Append(" [Description]='" & biz.Description.ToString().Replace("'", "''") & "', ")
			sb.Append(" [DueDate]='" & biz.DueDate.ToString() & "', ")
			sb.Append(" [Duration]='" & biz.Duration.ToString() & "', ")
			sb.Append(" [EstimatedHours]='" & biz.EstimatedHours.ToString() & "', ")
			sb.Append(" [IsDeleted]='" & biz.IsDeleted.ToString() & "', ")
			sb.Append(" [Name]='" & biz.Name.ToString().Replace("'", "''") & "', ")
			sb.Append(" [Number]='" & biz.Number.ToString().Replace("'", "''") & "', ")
			sb.Append(" [ParentID]='" & biz.ParentID.ToString() & "', ")
			sb.Append(" [PriorityID]='" & biz.PriorityID.ToString() & "', ")
			sb.Append(" [Progress]='" & biz.Progress.ToString() & "', ")
			sb.Append(" [ProjectID]='" & biz.ProjectID.ToString() & "', ")
			sb.Append(" [Risk]='" & biz.Risk.ToString() & "', ")
			sb.Append(" [StartDate]='" & biz.StartDate.ToString() & "', ")
			sb.Append(" [StateID]='" & biz.StateID.ToString() & "', ")
			sb.Append(" [Summary]='" & biz.Summary.ToString().Replace("'", "''") & "', ")
			' This last SET item has no trailing comma because the WHERE clause follows directly.
			' A column added after it needs a comma here.
			sb.Append(" [UserID]='" & biz.UserID.ToString() & "' ")

			' Rows are matched on TaskID alone. If no row has that key, the statement changes
			' nothing and no error arises in this method.
			sb.Append(" WHERE [TaskID]=" & biz.TaskID.ToString())
			
			DataHandler.Update(sb.ToString())
		End Sub


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)>	_
		Public Shared Sub Delete(ByVal TaskID as Int32)
			' Throw with no argument rethrows the caught exception with its stack trace intact, so
			' callers see DataHandler's failure unchanged.
			Try
				Dim sb As New StringBuilder()
				' The DELETE * FROM form is kept exactly as written. Delete statements are sent
				' through DataHandler.Update, just like updates.
				sb.Append("DELETE * FROM [Tasks] WHERE ")
				sb.Append(" [TaskID]=" & TaskID.ToString())
				
				DataHandler.Update(sb.ToString())
			Catch ex as Exception
				Throw
			End Try
		End Sub
		

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, False)>	_
		Public Shared Sub DeleteWhere(ByVal WhereSQL as String)
			Dim sb As New StringBuilder()
			sb.Append("DELETE * FROM [Tasks] WHERE ")
			sb.Append(WhereSQL)
				
			DataHandler.Update(sb.ToString())
		End Sub
		
#Region " Child Collections "
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetExpenses(biz as Business.Task) as List(Of Expense)
			Dim sb As New Text.StringBuilder
			sb.Append("SELECT * FROM [Expenses] ")
			sb.Append(" WHERE ")
			sb.Append(" [Expenses].[TaskID]=" & biz.TaskID.ToString())

			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of Expense)
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
                ' Each column is read into a local first, so the argument order in the Expense
                ' constructor call must match that constructor's parameter order.
                Dim ExpenseID As Int32 = CType(NullToZero(r("ExpenseID")), Integer)
                Dim Amount As Double = NullToZero(r("Amount"))
                Dim CostTypeID As Integer = CType(NullToZero(r("CostTypeID")), Integer)
                Dim DateCreated As DateTime = NullToDate(r("DateCreated"))
                Dim DateStamp As DateTime = NullToDate(r("DateStamp"))
                Dim Name As String = NullToString(r("Name"))
                Dim TaskID As Int32 = CType(NullToZero(r("TaskID")), Integer)

	            bizList.Add(New Expense(ExpenseID, Amount, CostTypeID, DateCreated, DateStamp, Name, TaskID))
			Next
			
			Return bizList
		End Function
		
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetPersonTasks(biz as Business.Task) as List(Of PersonTask)
			Dim sb As New Text.StringBuilder
			sb.Append("SELECT * FROM [PersonTasks] ")
			sb.Append(" WHERE ")
			sb.Append(" [PersonTasks].[TaskID]=" & biz.TaskID.ToString())

			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of PersonTask)
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
                Dim PersonTaskID As Int32 = CType(NullToZero(r("PersonTaskID")), Integer)
                Dim Name As String = NullToString(r("Name"))
                Dim PersonID As Int32 = CType(NullToZero(r("PersonID")), Integer)
                Dim TaskID As Int32 = CType(NullToZero(r("TaskID")), Integer)

	            ' Arguments are passed by position as PersonTaskID, Name, PersonID, TaskID.
	            ' Reordering the PersonTask constructor's parameters would silently swap values.
	            bizList.Add(New PersonTask(PersonTaskID, Name, PersonID, TaskID))
			Next
			
			Return bizList
		End Function
		
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTaskFiles(biz as Business.Task) as List(Of TaskFile)
			Dim sb As New Text.StringBuilder
			sb.Append("SELECT * FROM [TaskFiles] ")
			sb.Append(" WHERE ")
			sb.Append(" [TaskFiles].[TaskID]=" & biz.TaskID.ToString())

			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of TaskFile)
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
                Dim TaskFileID As Int32 = CType(NullToZero(r("TaskFileID")), Integer)
                Dim FileURL As String = NullToString(r("FileURL"))
                Dim Name As String = NullToString(r("Name"))
                Dim TaskID As Int32 = CType(NullToZero(r("TaskID")), Integer)

	            ' Positional arguments follow the order TaskFileID, FileURL, Name, TaskID. FileURL
	            ' and Name are both strings, so swapping them would not be caught at compile time.
	            bizList.Add(New TaskFile(TaskFileID, FileURL, Name, TaskID))
			Next
			
			Return bizList
		End Function
		
#End Region 
		
		''' <summary>
		''' Counts rows by loading the entire Tasks table into a DataTable and returning its row
		''' count, so the cost grows with the table size.
		''' </summary>
		Public Shared Function Count() As Int32
			Dim sb As New Text.StringBuilder()
			sb.Append("SELECT * FROM [Tasks]")
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Return dt.Rows.Count
		End Function
		
		''' <summary>
		''' Counts tasks whose DateStamp lies within StartDate to EndDate, with both ends inclusive,
		''' again by loading the matching rows and counting them.
		''' </summary>
		Public Shared Function CountByDate(StartDate As DateTime, EndDate As DateTime) As Int32
			Dim sb As New Text.StringBuilder()
			sb.Append("SELECT * FROM [Tasks]")
            ' The invariant yyyy-MM-dd HH:mm:ss format keeps the literal independent of the
            ' current culture, so day and month cannot be swapped. The value is wrapped in # marks
            ' as a date literal.
            sb.Append(" WHERE [DateStamp]>=#"& StartDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &"#")
            ' The end bound keeps its time of day. If EndDate is midnight, rows later on that same
            ' day are excluded.
            sb.Append(" AND [DateStamp]<=#"& EndDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &"#")
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Return dt.Rows.Count
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByCategoryID(CategoryID as Int32) as List(Of Business.Task)
			' Each GetTasksBy method builds a single-column equality condition and delegates to
			' GetTasksWhere. For example, CategoryID 7 gives [CategoryID]=7.
			Dim where As String = "[CategoryID]=" & CategoryID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByPriorityID(PriorityID as Int32) as List(Of Business.Task)
			' Passing 0 matches only rows that store 0. Rows with NULL in the column do not
			' satisfy an = comparison.
			Dim where As String = "[PriorityID]=" & PriorityID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByProjectID(ProjectID as Int32) as List(Of Business.Task)
			' Returns all tasks of one project in whatever order the database yields, since
			' GetTasksWhere adds no ORDER BY.
			Dim where As String = "[ProjectID]=" & ProjectID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByStateID(StateID as Int32) as List(Of Business.Task)
			' Filters on the stored StateID only. IsDeleted is not checked here, so rows flagged
			' as deleted are included.
			Dim where As String = "[StateID]=" & StateID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByUserID(UserID as Int32) as List(Of Business.Task)
			' Selects the tasks whose UserID column equals the argument, through the same
			' GetTasksWhere path as the other filters.
			Dim where As String = "[UserID]=" & UserID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByParentID(ParentID as Int32) as List(Of Business.Task)
			' Returns only the direct children of ParentID. Deeper descendants need repeated
			' calls, one level at a time.
			Dim where As String = "[ParentID]=" & ParentID.ToString()
			return GetTasksWhere(where)
		End Function

	End Class
End Namespace
