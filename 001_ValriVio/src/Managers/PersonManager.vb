Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text
Imports System.ComponentModel

Imports ValriVio.Common
Imports ValriVio.Business
Imports ValriVio.Schema
Imports ValriVio.Models

Namespace Managers
''' <summary>
''' Shared-only data access for [Persons] and its link tables [PersonTasks] and [PersonTeams]; each
''' method builds SQL text for DataHandler and copies result rows into Business objects or a typed
''' PersonTable. The private constructor stops instances being created.
''' </summary>
Public NotInheritable Class PersonManager

Private Sub New()
End Sub


''' <summary>
''' DataObjectMethod with False exposes this lookup to data-binding designers without making it the
''' default Select.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetByPrimaryKey(ByVal PersonID As [Int32]) As ValriVio.Business.Person

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Persons] WHERE ")
	sql.Append(" [PersonID]=" + PersonID.ToString())

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	' An unknown PersonID yields Nothing, so callers must check for Nothing before using the
	' result.
	If table.Rows.Count = 0 Then Return Nothing
	row = table.Rows(0)

	Dim biz As New ValriVio.Business.Person()
	' The PersonID and Name mapping is repeated in GetPersonsWhere, GetPersonTableWhere and
	' GetAllPersons, so a new column must be mapped in all four places.
	biz.PersonID = Utility.NullToZero(row("PersonID"))
	biz.Name = Utility.NullToString(row("Name"))

	Return biz
End Function


''' <summary>
''' WhereSQL is a complete condition without the WHERE keyword, e.g. "[Name]='Ann'"; it is appended
''' unescaped, so any quotes inside literals must already be doubled.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetPersonsWhere(ByVal WhereSQL As String) As List(Of ValriVio.Business.Person)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Persons] WHERE ")
	sql.Append(WhereSQL)

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim collection As List(Of ValriVio.Business.Person) = New List(Of ValriVio.Business.Person)

	Dim i As Integer
	' With no matching rows the loop runs zero times, and the result is an empty list.
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim biz As New ValriVio.Business.Person()
		biz.PersonID = Utility.NullToZero(row("PersonID"))
		biz.Name = Utility.NullToString(row("Name"))
		collection.Add(biz)
	Next 'i

	Return collection
End Function


''' <summary>
''' Same filter contract as GetPersonsWhere, but the result is a typed PersonTable; each row is
''' created with NewPersonRow and only joins the table through AddPersonRow.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetPersonTableWhere(ByVal WhereSQL As String) As ValriVio.Schema.PersonTable

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Persons] WHERE ")
	sql.Append(WhereSQL)

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim newtable As ValriVio.Schema.PersonTable = New ValriVio.Schema.PersonTable
	Dim newrow As ValriVio.Schema.PersonRow = Nothing

	Dim i As Integer
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		newrow = newtable.NewPersonRow()
		newrow.PersonID = Utility.NullToZero(row("PersonID"))
		newrow.Name = Utility.NullToString(row("Name"))
		newtable.AddPersonRow(newrow)
	Next 'i

	Return newtable
End Function


''' <summary>
''' True makes this the default Select for designers; it reads the whole table without a filter.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, True)> _
Public Shared Function GetAllPersons() As List(Of ValriVio.Business.Person)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Persons]")

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim collection As List(Of ValriVio.Business.Person) = New List(Of ValriVio.Business.Person)

	Dim i As Integer
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim biz As New ValriVio.Business.Person()
		biz.PersonID = Utility.NullToZero(row("PersonID"))
		biz.Name = Utility.NullToString(row("Name"))
		collection.Add(biz)
	Next 'i

	Return collection
End Function


''' <summary>
''' Only [Name] is inserted, so the key comes from the table rather than from biz; the Integer from
''' DataHandler.Insert is returned unchanged.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Insert, True)> _
Public Shared Function Insert(ByVal biz As ValriVio.Models.Person) As Integer

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("INSERT INTO [Persons] ( ")
	sql.Append("[Name] ")
	sql.Append(") VALUES ( ")
	' Single quotes are doubled so the name stays one literal: D'Arcy is sent as 'D''Arcy'.
	sql.Append("'" + biz.Name.ToString().Replace("'", "''") + "'")
	sql.Append(")")

	Dim newID As Integer = DataHandler.Insert(sql.ToString(), True)
	Return newID
End Function


''' <summary>
''' Name is the only column written, and the WHERE on biz.PersonID limits the change to that row; an
''' unmatched ID changes nothing.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Update, True)> _
Public Shared Sub Update(ByVal biz As ValriVio.Models.Person)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("UPDATE [Persons] ")
	sql.Append(" SET ")
	sql.Append(" [Name]='" + biz.Name.ToString().Replace("'", "''") + "' ")
	sql.Append(" WHERE [PersonID]=" + biz.PersonID.ToString())

	DataHandler.Update(sql.ToString())
End Sub

<DataObjectMethod(DataObjectMethodType.Delete, True)> _
Public Shared Sub Delete(ByVal PersonID As Integer)

	Try
		Dim sql As StringBuilder = New StringBuilder
		sql.Append("DELETE * FROM [Persons] WHERE ")
		sql.Append(" [PersonID]=" + PersonID.ToString())
		DataHandler.Update(sql.ToString())
	Catch ex As Exception
		' A bare Throw passes the same exception and stack trace to the caller, so the Try block
		' leaves errors unchanged.
		Throw
	End Try
End Sub

''' <summary>
''' Every [Persons] row that matches WhereSQL is deleted; the condition text is appended exactly as
''' given.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Delete, False)> _
Public Shared Sub DeleteWhere(ByVal WhereSQL As String)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("DELETE * FROM [Persons] WHERE ")
	sql.Append(WhereSQL)
	DataHandler.Update(sql.ToString())
End Sub


''' <summary>
''' Reads the [PersonTasks] link rows for biz.PersonID; biz must not be Nothing, because its
''' PersonID is read before any query runs.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetPersonTasks(ByVal biz As ValriVio.Business.Person) As List(Of ValriVio.Business.PersonTask)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [PersonTasks] ")
	sql.Append(" WHERE ")
	sql.Append(" [PersonTasks].[PersonID]=" + biz.PersonID.ToString())

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim collection As List(Of ValriVio.Business.PersonTask) = New List(Of ValriVio.Business.PersonTask)

	Dim i As Integer
	Dim row As DataRow
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim PersonTaskID As Integer = Utility.NullToZero(row("PersonTaskID"))
		Dim Name As String = Utility.NullToString(row("Name"))
		Dim PersonID As Integer = Utility.NullToZero(row("PersonID"))
		Dim TaskID As Integer = Utility.NullToZero(row("TaskID"))
		' The constructor arguments must stay in the order ID, Name, PersonID, TaskID to match
		' PersonTask's constructor.
		collection.Add(New ValriVio.Business.PersonTask(PersonTaskID, Name, PersonID, TaskID))
	Next 'i

	Return collection
End Function

''' <summary>
''' Same pattern as GetPersonTasks, applied to [PersonTeams], with TeamID taking the place of
''' TaskID.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetPersonTeams(ByVal biz As ValriVio.Business.Person) As List(Of ValriVio.Business.PersonTeam)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [PersonTeams] ")
	sql.Append(" WHERE ")
	sql.Append(" [PersonTeams].[PersonID]=" + biz.PersonID.ToString())

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim collection As List(Of ValriVio.Business.PersonTeam) = New List(Of ValriVio.Business.PersonTeam)

	Dim i As Integer
	Dim row As DataRow
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim PersonTeamID As Integer = Utility.NullToZero(row("PersonTeamID"))
		Dim Name As String = Utility.NullToString(row("Name"))
		Dim PersonID As Integer = Utility.NullToZero(row("PersonID"))
		Dim TeamID As Integer = Utility.NullToZero(row("TeamID"))
		' The argument order ID, Name, PersonID, TeamID must match PersonTeam's constructor.
		collection.Add(New ValriVio.Business.PersonTeam(PersonTeamID, Name, PersonID, TeamID))
	Next 'i

	Return collection
End Function


''' <summary>
''' Counts persons by loading the whole table and reading Rows.Count, so its cost and memory use
''' grow with the number of rows.
''' </summary>
Public Shared Function Count() As Integer
	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Persons]")

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Return table.Rows.Count
End Function


End Class
End Namespace
