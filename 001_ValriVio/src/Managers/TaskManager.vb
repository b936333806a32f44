Imports System.Text
Imports ValriVio.Business
Imports ValriVio.Schema
Imports ValriVio.Common
Imports ValriVio.Common.Utility

Namespace Managers
	Public NotInheritable Class TaskManager

		Private Sub New()
		End Sub

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>		_
		Public Shared Function GetByPrimaryKey(TaskID as Int32) as Business.Task
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(" [TaskID]=" & TaskID.ToString())
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			If dt.Rows.Count = 0 Then Return Nothing
			r = dt.Rows(0)
			Dim biz As New Business.Task()
			biz.TaskID = cint(NullToZero(r("TaskID")))
			biz.CategoryID = cint(NullToZero(r("CategoryID")))
			biz.Comments = CType(NullToString(r("Comments")), String)
			biz.DateCompleted = CType(NullToDate(r("DateCompleted")), DateTime)
			biz.DateModified = CType(NullToDate(r("DateModified")), DateTime)
			biz.Datestamp = CType(NullToDate(r("Datestamp")), DateTime)
			biz.Description = CType(NullToString(r("Description")), String)
			biz.DueDate = CType(NullToDate(r("DueDate")), DateTime)
			biz.Duration = cdbl(NullToZero(r("Duration")))
			biz.EstimatedHours = cdbl(NullToZero(r("EstimatedHours")))
			biz.IsDeleted = convert.ToBoolean(NullToBool(r("IsDeleted")))
			biz.Name = CType(NullToString(r("Name")), String)
			biz.Number = CType(NullToString(r("Number")), String)
			biz.ParentID = cint(NullToZero(r("ParentID")))
			biz.PriorityID = cint(NullToZero(r("PriorityID")))
			biz.Progress = cdbl(NullToZero(r("Progress")))
			biz.ProjectID = cint(NullToZero(r("ProjectID")))
			biz.Risk = cint(NullToZero(r("Risk")))
			biz.StartDate = CType(NullToDate(r("StartDate")), DateTime)
			biz.StateID = cint(NullToZero(r("StateID")))
			biz.Summary = CType(NullToString(r("Summary")), String)
			biz.UserID = cint(NullToZero(r("UserID")))
			Return biz
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksWhere(ByVal WhereSQL as String) as List(Of Business.Task)
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(WhereSQL)
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim bizList As New List(Of Business.Task)()
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
				Dim biz As New Business.Task()
				biz.TaskID = cint(NullToZero(r("TaskID")))
				biz.CategoryID = cint(NullToZero(r("CategoryID")))
				biz.Comments = CType(NullToString(r("Comments")), String)
				biz.DateCompleted = CType(NullToDate(r("DateCompleted")), DateTime)
				biz.DateModified = CType(NullToDate(r("DateModified")), DateTime)
				biz.Datestamp = CType(NullToDate(r("Datestamp")), DateTime)
				biz.Description = CType(NullToString(r("Description")), String)
				biz.DueDate = CType(NullToDate(r("DueDate")), DateTime)
				biz.Duration = cdbl(NullToZero(r("Duration")))
				biz.EstimatedHours = cdbl(NullToZero(r("EstimatedHours")))
				biz.IsDeleted = convert.ToBoolean(NullToBool(r("IsDeleted")))
				biz.Name = CType(NullToString(r("Name")), String)
				biz.Number = CType(NullToString(r("Number")), String)
				biz.ParentID = cint(NullToZero(r("ParentID")))
				biz.PriorityID = cint(NullToZero(r("PriorityID")))
				biz.Progress = cdbl(NullToZero(r("Progress")))
				biz.ProjectID = cint(NullToZero(r("ProjectID")))
				biz.Risk = cint(NullToZero(r("Risk")))
				biz.StartDate = CType(NullToDate(r("StartDate")), DateTime)
				biz.StateID = cint(NullToZero(r("StateID")))
				biz.Summary = CType(NullToString(r("Summary")), String)
				biz.UserID = cint(NullToZero(r("UserID")))
				
				bizList.Add(biz)
			Next
			
			Return bizList
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTaskTableWhere(ByVal WhereSQL as String) as TaskTable
			Dim sb As New StringBuilder()
			sb.Append("SELECT * FROM [Tasks] WHERE ")
			sb.Append(WhereSQL)
			
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Dim r As DataRow = Nothing
			
			Dim dtable As New TaskTable()
			Dim r1 As TaskRow = Nothing
			For i As Integer = 0 To dt.Rows.Count - 1
				r = dt.Rows(i)
				r1 = dtable.NewTaskRow()
				r1.TaskID = cint(NullToZero(r("TaskID")))
				r1.CategoryID = cint(NullToZero(r("CategoryID")))
				r1.Comments = CType(NullToString(r("Comments")), String)
				r1.DateCompleted = CType(NullToDate(r("DateCompleted")), DateTime)
				r1.DateModified = CType(NullToDate(r("DateModified")), DateTime)
				r1.Datestamp = CType(NullToDate(r("Datestamp")), DateTime)
				r1.Description = CType(NullToString(r("Description")), String)
				r1.DueDate = CType(NullToDate(r("DueDate")), DateTime)
				r1.Duration = cdbl(NullToZero(r("Duration")))
				r1.EstimatedHours = cdbl(NullToZero(r("EstimatedHours")))
				r1.IsDeleted = convert.ToBoolean(NullToBool(r("IsDeleted")))
				r1.Name = CType(NullToString(r("Name")), String)
				r1.Number = CType(NullToString(r("Number")), String)
				r1.ParentID = cint(NullToZero(r("ParentID")))
				r1.PriorityID = cint(NullToZero(r("PriorityID")))
				r1.Progress = cdbl(NullToZero(r("Progress")))
				r1.ProjectID = cint(NullToZero(r("ProjectID")))
				r1.Risk = cint(NullToZero(r("Risk")))
				r1.StartDate = CType(NullToDate(r("StartDate")), DateTime)
				r1.StateID = cint(NullToZero(r("StateID")))
				r1.Summary = CType(NullToString(r("Summary")), String)
				r1.UserID = cint(NullToZero(r("UserID")))
				
				dtable.AddTaskRow(r1)
			Next
			
			Return dtable
		End Function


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
				biz.Comments = CType(NullToString(r("Comments")), String)
				biz.DateCompleted = CType(NullToDate(r("DateCompleted")), DateTime)
				biz.DateModified = CType(NullToDate(r("DateModified")), DateTime)
				biz.Datestamp = CType(NullToDate(r("Datestamp")), DateTime)
				biz.Description = CType(NullToString(r("Description")), String)
				biz.DueDate = CType(NullToDate(r("DueDate")), DateTime)
				biz.Duration = cdbl(NullToZero(r("Duration")))
				biz.EstimatedHours = cdbl(NullToZero(r("EstimatedHours")))
				biz.IsDeleted = convert.ToBoolean(NullToBool(r("IsDeleted")))
				biz.Name = CType(NullToString(r("Name")), String)
				biz.Number = CType(NullToString(r("Number")), String)
				biz.ParentID = cint(NullToZero(r("ParentID")))
				biz.PriorityID = cint(NullToZero(r("PriorityID")))
				biz.Progress = cdbl(NullToZero(r("Progress")))
				biz.ProjectID = cint(NullToZero(r("ProjectID")))
				biz.Risk = cint(NullToZero(r("Risk")))
				biz.StartDate = CType(NullToDate(r("StartDate")), DateTime)
				biz.StateID = cint(NullToZero(r("StateID")))
				biz.Summary = CType(NullToString(r("Summary")), String)
				biz.UserID = cint(NullToZero(r("UserID")))
				
				bizList.Add(biz)
			Next
			
			Return bizList
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Insert, True)>	_
		Public Shared Function Insert(ByVal biz as Models.Task) as Int32
			Dim sb As New StringBuilder()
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
			sb.Append("'" & biz.CategoryID.ToString() & "'")
			sb.Append(", ")
			sb.Append("'" & biz.Comments.ToString().Replace("'", "''") & "'")
			sb.Append(", ")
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
			
			Dim newID As Int32 = CInt(DataHandler.Insert(sb.ToString(), True))
			Return newID
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Update, True)>	_
		Public Shared Sub Update(ByVal biz as Models.Task)
			Dim sb As New StringBuilder()
			sb.Append("UPDATE [Tasks] ")
			sb.Append(" SET ")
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
			sb.Append(" [UserID]='" & biz.UserID.ToString() & "' ")

			sb.Append(" WHERE [TaskID]=" & biz.TaskID.ToString())
			
			DataHandler.Update(sb.ToString())
		End Sub


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)>	_
		Public Shared Sub Delete(ByVal TaskID as Int32)
			Try
				Dim sb As New StringBuilder()
				sb.Append("DELETE * FROM [Tasks] WHERE ")
				sb.Append(" [TaskID]=" & TaskID.ToString())
				
				Dim dt As DataTable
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
				
			Dim dt As DataTable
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
                Dim ExpenseID As Int32 = CType(NullToZero(r("ExpenseID")), Integer)
                Dim Amount As Double = CType(NullToZero(r("Amount")), Double)
                Dim CostTypeID As Integer = CType(NullToZero(r("CostTypeID")), Integer)
                Dim DateCreated As DateTime = CType(NullToDate(r("DateCreated")), DateTime)
                Dim DateStamp As DateTime = CType(NullToDate(r("DateStamp")), DateTime)
                Dim Name As String = CType(NullToString(r("Name")), String)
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
                Dim Name As String = CType(NullToString(r("Name")), String)
                Dim PersonID As Int32 = CType(NullToZero(r("PersonID")), Integer)
                Dim TaskID As Int32 = CType(NullToZero(r("TaskID")), Integer)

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
                Dim FileURL As String = CType(NullToString(r("FileURL")), String)
                Dim Name As String = CType(NullToString(r("Name")), String)
                Dim TaskID As Int32 = CType(NullToZero(r("TaskID")), Integer)

	            bizList.Add(New TaskFile(TaskFileID, FileURL, Name, TaskID))
			Next
			
			Return bizList
		End Function
		
#End Region 
		
		Public Shared Function Count() As Int32
			Dim sb As New Text.StringBuilder()
			sb.Append("SELECT * FROM [Tasks]")
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Return dt.Rows.Count
		End Function
		
		Public Shared Function CountByDate(StartDate As DateTime, EndDate As DateTime) As Int32
			Dim sb As New Text.StringBuilder()
			sb.Append("SELECT * FROM [Tasks]")
            sb.Append(" WHERE [DateStamp]>=#"& StartDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &"#")
            sb.Append(" AND [DateStamp]<=#"& EndDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &"#")
			Dim dt As DataTable
			dt = DataHandler.GetDataTable(sb.ToString())
			Return dt.Rows.Count
		End Function


		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByCategoryID(CategoryID as Int32) as List(Of Business.Task)
			Dim where As String = "[CategoryID]=" & CategoryID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByPriorityID(PriorityID as Int32) as List(Of Business.Task)
			Dim where As String = "[PriorityID]=" & PriorityID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByProjectID(ProjectID as Int32) as List(Of Business.Task)
			Dim where As String = "[ProjectID]=" & ProjectID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByStateID(StateID as Int32) as List(Of Business.Task)
			Dim where As String = "[StateID]=" & StateID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByUserID(UserID as Int32) as List(Of Business.Task)
			Dim where As String = "[UserID]=" & UserID.ToString()
			return GetTasksWhere(where)
		End Function

		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, False)>	_
		Public Shared Function GetTasksByParentID(TaskID as Int32) as List(Of Business.Task)
			Dim where As String = "[ParentID]=" & TaskID.ToString()
			return GetTasksWhere(where)
		End Function

	End Class
End Namespace
