Imports System.Text

Imports ValriVio.Schema
Imports ValriVio.Business
Imports ValriVio.Common

Namespace Managers
''' <summary>
''' Holds only Shared members that build SQL text for the Projects and Tasks tables and run it
''' through DataHandler, so the private constructor below keeps anyone from creating an instance.
''' The DataObjectMethod attributes let designer data sources find the select, insert, update and
''' delete methods, and a True flag marks the default method of each kind.
''' </summary>
Public NotInheritable Class ProjectManager

#Region " Constructors "
	 Private Sub New()
	 End Sub
#End Region

#Region " GetByPrimaryKey "
	''' <summary>
	''' Builds a select on the numeric key, so the integer goes into the text directly without
	''' quotes.
	''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, False)> _
	Public Shared Function GetByPrimaryKey(ByVal ProjectID As Integer) As Project
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects] WHERE ")
		strSQL.Append(" [ProjectID]=" + ProjectID.ToString() )
		
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		
		Dim dr as DataRow = Nothing
		' A key with no matching row gives Nothing rather than an empty Project, so callers must
		' test for Nothing before reading fields.
		If dt.Rows.Count = 0 Then Return Nothing
		' Only the first row is read, and any further rows are ignored.
		dr = dt.Rows(0)
		
		Dim newObject As Project = new Project
		' Each column goes through the Utility.NullTo helper that matches the property's type;
		' this column-to-property mapping is repeated in GetProjectsWhere, GetProjectTableWhere
		' and GetAllProjects, so a new column must be added to all four.
		newObject.ProjectID = Utility.NullToZero(dr("ProjectID"))
		newObject.DateCreated = Utility.NullToDate(dr("DateCreated"))
		newObject.Datestamp = Utility.NullToDate(dr("Datestamp"))
		newObject.Description = Utility.NullToString(dr("Description"))
		newObject.DisplayID = Utility.NullToZero(dr("DisplayID"))
		newObject.FileUrl = Utility.NullToString(dr("FileUrl"))
		newObject.IsArchived = Utility.NullToBool(dr("IsArchived"))
		newObject.IsDeleted = Utility.NullToBool(dr("IsDeleted"))
		newObject.LastModified = Utility.NullToDate(dr("LastModified"))
		newObject.Name = Utility.NullToString(dr("Name"))
		newObject.TeamID = Utility.NullToZero(dr("TeamID"))
		
		Return newObject
	End Function
#End Region

#Region " GetProjectsWhere "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, False)> _
	Public Shared Function GetProjectsWhere(ByVal WhereSQL As String) As List(Of Project)
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects] WHERE ")
		strSQL.Append(WhereSQL )
		
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		
		Dim dr as DataRow = Nothing
		Dim i as Integer = 0
		Dim List As New List(Of Project)
		Dim newObject As Project
			
		' When no rows match, the loop body never runs and an empty list is returned, not Nothing.
		For i = 0 to dt.Rows.Count - 1
			dr = dt.Rows(i)
			newObject = new Project
			newObject.ProjectID = Utility.NullToZero(dr("ProjectID"))
			newObject.DateCreated = Utility.NullToDate(dr("DateCreated"))
			newObject.Datestamp = Utility.NullToDate(dr("Datestamp"))
			newObject.Description = Utility.NullToString(dr("Description"))
			newObject.DisplayID = Utility.NullToZero(dr("DisplayID"))
			newObject.FileUrl = Utility.NullToString(dr("FileUrl"))
			newObject.IsArchived = Utility.NullToBool(dr("IsArchived"))
			newObject.IsDeleted = Utility.NullToBool(dr("IsDeleted"))
			newObject.LastModified = Utility.NullToDate(dr("LastModified"))
			newObject.Name = Utility.NullToString(dr("Name"))
			newObject.TeamID = Utility.NullToZero(dr("TeamID"))
			List.Add(newObject)
		Next
		Return List
	End Function
#End Region

#Region " GetProjectTableWhere "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, False)> _
	Public Shared Function GetProjectTableWhere(ByVal WhereSQL As String) As ProjectTable
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects] WHERE ")
		strSQL.Append(WhereSQL )
		
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		
		Dim dr as DataRow = Nothing
		Dim i as Integer = 0
		Dim tbl As New ProjectTable
		Dim row As ProjectRow = Nothing
			
		For i = 0 to dt.Rows.Count - 1
			dr = dt.Rows(i)
			
			' NewProjectRow creates a row shaped for tbl, but the row only becomes part of the
			' table when AddProjectRow runs at the end of each pass.
			row = tbl.NewProjectRow()
			row.ProjectID = Utility.NullToZero(dr("ProjectID"))
			row.DateCreated = Utility.NullToDate(dr("DateCreated"))
			row.Datestamp = Utility.NullToDate(dr("Datestamp"))
			row.Description = Utility.NullToString(dr("Description"))
			row.DisplayID = Utility.NullToZero(dr("DisplayID"))
			row.FileUrl = Utility.NullToString(dr("FileUrl"))
			row.IsArchived = Utility.NullToBool(dr("IsArchived"))
			row.IsDeleted = Utility.NullToBool(dr("IsDeleted"))
			row.LastModified = Utility.NullToDate(dr("LastModified"))
			row.Name = Utility.NullToString(dr("Name"))
			row.TeamID = Utility.NullToZero(dr("TeamID"))
			tbl.AddProjectRow ( row )
		Next
		Return tbl
	End Function
#End Region

#Region " GetAllProjects "
	''' <summary>
	''' True marks this as the default select method for a designer data source.
	''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
	Public Shared Function GetAllProjects() As List(of Project)
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects]")
		
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		
		Dim dr as DataRow = Nothing
		Dim i as Integer = 0
		Dim List As New List(Of Project)
		Dim newObject As Project
			
		For i = 0 to dt.Rows.Count - 1
			dr = dt.Rows(i)
			newObject = new Project
			newObject.ProjectID = Utility.NullToZero(dr("ProjectID"))
			newObject.DateCreated = Utility.NullToDate(dr("DateCreated"))
			newObject.Datestamp = Utility.NullToDate(dr("Datestamp"))
			newObject.Description = Utility.NullToString(dr("Description"))
			newObject.DisplayID = Utility.NullToZero(dr("DisplayID"))
			newObject.FileUrl = Utility.NullToString(dr("FileUrl"))
			newObject.IsArchived = Utility.NullToBool(dr("IsArchived"))
			newObject.IsDeleted = Utility.NullToBool(dr("IsDeleted"))
			newObject.LastModified = Utility.NullToDate(dr("LastModified"))
			newObject.Name = Utility.NullToString(dr("Name"))
			newObject.TeamID = Utility.NullToZero(dr("TeamID"))
			List.Add(newObject)
		Next
		Return List
	End Function
#End Region

#Region " Insert "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, true)> _
	Public Shared Function Insert(ByVal biz As ValriVio.Models.Project) As Integer
		Dim strSQL As New StringBuilder
		strSQL.Append("INSERT INTO [Projects] ( " )
		strSQL.Append("[DateCreated], ")
		strSQL.Append("[Datestamp], ")
		strSQL.Append("[Description], ")
		strSQL.Append("[DisplayID], ")
		strSQL.Append("[FileUrl], ")
		strSQL.Append("[IsArchived], ")
		strSQL.Append("[IsDeleted], ")
		strSQL.Append("[LastModified], ")
		strSQL.Append("[Name], ")
		strSQL.Append("[TeamID] ")
		strSQL.Append(") VALUES ( ")
		' Dates and booleans use their default ToString, so their text follows the current culture
		' and the database's own parsing of that text.
		strSQL.Append( "'" + biz.DateCreated.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.Datestamp.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.Description.ToString.Replace("'", "''") + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.DisplayID.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.FileUrl.ToString.Replace("'", "''") + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.IsArchived.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.IsDeleted.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.LastModified.ToString + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.Name.ToString.Replace("'", "''") + "'")
		strSQL.Append( ", " )
		strSQL.Append( "'" + biz.TeamID.ToString + "'")
		strSQL.Append(")")
		' The result of DataHandler.Insert is converted with CInt and returned to the caller as
		' the new row's ID.
		Dim newID As Integer = CInt(DataHandler.Insert(strSQL.ToString,true))
		Return newID
	End Function
#End Region

#Region " Update "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, true)> _
	Public Shared Sub Update(ByVal biz As ValriVio.Models.Project)
		Dim strSQL As New StringBuilder
		strSQL.Append("UPDATE [Projects] " )
		strSQL.Append( " SET ")
		' Uses the same quoting as Insert: all values in single quotes, and quotes doubled in
		' Description, FileUrl and Name.
		strSQL.Append( " [DateCreated]='" + biz.DateCreated.ToString + "', " )
		strSQL.Append( " [Datestamp]='" + biz.Datestamp.ToString + "', " )
		strSQL.Append( " [Description]='" + biz.Description.ToString.Replace("'", "''") + "', " )
		strSQL.Append( " [DisplayID]='" + biz.DisplayID.ToString + "', " )
		strSQL.Append( " [FileUrl]='" + biz.FileUrl.ToString.Replace("'", "''") + "', " )
		strSQL.Append( " [IsArchived]='" + biz.IsArchived.ToString + "', " )
		strSQL.Append( " [IsDeleted]='" + biz.IsDeleted.ToString + "', " )
		strSQL.Append( " [LastModified]='" + biz.LastModified.ToString + "', " )
		strSQL.Append( " [Name]='" + biz.Name.ToString.Replace("'", "''") + "', " )
		strSQL.Append( " [TeamID]='" + biz.TeamID.ToString + "' " )
		' ProjectID is the only value without quotes because it is compared as a number in the
		' WHERE clause.
		strSQL.Append(" WHERE [ProjectID]=" + biz.ProjectID.ToString )
		DataHandler.Update(strSQL.ToString)
	End Sub
#End Region

#Region " Delete "
	''' <summary>
	''' Removes a single project by its numeric key.
	''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
	Public Shared Sub Delete(ByVal ProjectID As Integer)
		Try
			Dim strSQL As New StringBuilder()
			strSQL.Append("DELETE * FROM [Projects] WHERE ")
			strSQL.Append(" [ProjectID]=" + ProjectID.ToString )
			DataHandler.Update(strSQL.ToString())
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region " DeleteWhere "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
	Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
		Dim strSQL As New StringBuilder()
		strSQL.Append("DELETE * FROM [Projects] WHERE ")
		strSQL.Append( WhereSQL )
		DataHandler.Update(strSQL.ToString())
	End Sub
#End Region

	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, false)> _
	Public shared Function GetTasks(ByVal biz As Project) As List(Of Task)
		Dim strSQL As New StringBuilder
		strSQL.Append("SELECT * FROM [Tasks] " )
		strSQL.Append(" WHERE ")
		strSQL.Append(" [Tasks].[ProjectID]=" + biz.ProjectID.ToString )
	
		dim dt as DataTable = DataHandler.GetDataTable(strSQL.ToString())
		Dim List as New List(Of Task)
		dim i as integer = 0
		dim dataRow as DataRow
		for i = 0 to dt.Rows.Count -1
			dataRow = dt.Rows(i)
			' The arguments are positional, so their order must match the parameter order of the
			' Task constructor. The ID columns are converted to Integer with CType, while the
			' other NullToZero results are passed without conversion.
			List.Add (New Task _
				( _
				CType ( Utility.NullToZero ( dataRow("TaskID") ), Integer ), _
				CType ( Utility.NullToZero ( dataRow("CategoryID") ), Integer ), _
				Utility.NullToString ( dataRow("Comments") ), _
				Utility.NullToDate ( dataRow("DateCompleted") ), _
				Utility.NullToDate ( dataRow("DateModified") ), _
				Utility.NullToDate ( dataRow("Datestamp") ), _
				Utility.NullToString ( dataRow("Description") ), _
				Utility.NullToDate ( dataRow("DueDate") ), _
				Utility.NullToZero ( dataRow("Duration") ), _
				Utility.NullToZero ( dataRow("EstimatedHours") ), _
				Utility.NullToBool ( dataRow("IsDeleted") ), _
				Utility.NullToString ( dataRow("Name") ), _
				Utility.NullToString ( dataRow("Number") ), _
				CType ( Utility.NullToZero ( dataRow("ParentID") ), Integer ), _
				CType ( Utility.NullToZero ( dataRow("PriorityID") ), Integer ), _
				Utility.NullToZero ( dataRow("Progress") ), _
				CType ( Utility.NullToZero ( dataRow("ProjectID") ), Integer ), _
				CType ( Utility.NullToZero ( dataRow("Risk") ), Integer ), _
				Utility.NullToDate ( dataRow("StartDate") ), _
				CType ( Utility.NullToZero ( dataRow("StateID") ), Integer ), _
				Utility.NullToString ( dataRow("Summary") ), _
				CType ( Utility.NullToZero ( dataRow("UserID") ), Integer ) _
				) _
			)
		next

		Return List
	End Function


	''' <summary>
	''' Gets the count by loading every Projects row into a DataTable and returning its row count.
	''' </summary>
	Public Shared Function Count() As Integer
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects]")
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		Return dt.Rows.Count
	End Function

	''' <summary>
	''' Counts rows whose DateStamp falls between the two bounds, both bounds included, and loads
	''' the matching rows to count them.
	''' </summary>
	Public Shared Function CountByDate(ByVal StartDate As DateTime, ByVal EndDate As DateTime) As Integer
		Dim strSQL As New StringBuilder()
		strSQL.Append("SELECT * FROM [Projects]")
		strSQL.Append(" WHERE [DateStamp]>=#")
		' Both bounds are formatted with the invariant culture and a fixed pattern so the text
		' does not change with the server's culture, and each is wrapped in # delimiters.
		strSQL.Append( StartDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#")
		strSQL.Append(" AND [DateStamp]<=#")
		strSQL.Append( EndDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#")
		Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
		Return dt.Rows.Count
	End Function   

#Region " GetProjectsByDisplayID "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, False)> _
	Public Shared Function GetProjectsByDisplayID(ByVal DisplayID As Integer) As List(Of Project)
		Dim strSQL As String = "[DisplayID]=" + DisplayID.ToString 
		Return GetProjectsWhere ( strSQL )
	End Function
#End Region

#Region " GetProjectsByTeamID "
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, False)> _
	Public Shared Function GetProjectsByTeamID(ByVal TeamID As Integer) As List(Of Project)
		Dim strSQL As String = "[TeamID]=" + TeamID.ToString 
		Return GetProjectsWhere ( strSQL )
	End Function
#End Region

End Class
End Namespace
