Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Generic
Imports System.ComponentModel
Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.Models
Imports ValriVio.Schema

Namespace Managers
    #Region "PersonTaskManager"
    ''' <summary>
    ''' Manager class for table [PersonTasks]
    ''' </summary>
    Public NotInheritable Class PersonTaskManager
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Returns the row from the PersonTasks table that matches the provided PersonTaskID.
        ''' </summary>
        ''' <param name="PersonTaskID">The unique id value for PersonTaskID.</param>
        ''' <returns>PersonTask business object.</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetByPrimaryKey](ByVal PersonTaskID As Integer) As Business.PersonTask
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTasks] WHERE ")
            strSQL.Append(" [PersonTaskID]=" + PersonTaskID.ToString())
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            If dt.Rows.Count = 0 Then Return Nothing
            dr = dt.Rows(0)
            ' Create the business object.
            Dim objPersonTask As New Business.PersonTask()
            objPersonTask.PersonTaskID = CInt(Utility.NullToZero(dr("PersonTaskID")))
            objPersonTask.Name = Utility.NullToString(dr("Name"))
            objPersonTask.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
            objPersonTask.TaskID = CInt(Utility.NullToZero(dr("TaskID")))
            ' Return the business object.
            Return objPersonTask
        End Function
        
        ''' <summary>
        ''' Returns rows from the PersonTasks table that match the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the select for this table.</param>
        ''' <returns>List(Of PersonTask)</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTasksWhere](ByVal WhereSQL As String) As List(Of Business.PersonTask)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTasks] WHERE ")
            strSQL.Append(WhereSQL)
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTasks As New List(Of Business.PersonTask)()
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                Dim objPersonTask As New Business.PersonTask()
                objPersonTask.PersonTaskID = CInt(Utility.NullToZero(dr("PersonTaskID")))
                objPersonTask.Name = Utility.NullToString(dr("Name"))
                objPersonTask.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTask.TaskID = CInt(Utility.NullToZero(dr("TaskID")))
                objPersonTasks.Add(objPersonTask)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTasks
        End Function
        ''' <summary>
        ''' Returns rows from the PersonTasks table that match the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the select for this table.</param>
        ''' <returns>PersonTaskTable</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTaskTableWhere](ByVal WhereSQL As String) As PersonTaskTable
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTasks] WHERE ")
            strSQL.Append(WhereSQL)
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTaskTable As New PersonTaskTable()
            Dim objPersonTaskRow As PersonTaskRow = Nothing
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                objPersonTaskRow = objPersonTaskTable.NewPersonTaskRow()
                objPersonTaskRow.PersonTaskID = CInt(Utility.NullToZero(dr("PersonTaskID")))
                objPersonTaskRow.Name = Utility.NullToString(dr("Name"))
                objPersonTaskRow.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTaskRow.TaskID = CInt(Utility.NullToZero(dr("TaskID")))
                objPersonTaskTable.AddPersonTaskRow(objPersonTaskRow)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTaskTable
        End Function

        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Shared Function [GetAllPersonTasks]() As List(Of Business.PersonTask)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTasks]")
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTasks As New List(Of Business.PersonTask)()
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                Dim objPersonTask As New Business.PersonTask()
                objPersonTask.PersonTaskID = CInt(Utility.NullToZero(dr("PersonTaskID")))
                objPersonTask.Name = Utility.NullToString(dr("Name"))
                objPersonTask.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTask.TaskID = CInt(Utility.NullToZero(dr("TaskID")))
                objPersonTasks.Add(objPersonTask)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTasks
        End Function
        ''' <summary>
        ''' Inserts the provided PersonTask object into the database. 
        ''' </summary>
        ''' <param name="biz">The PersonTaskbusiness object.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Shared Function Insert(ByVal biz As Models.PersonTask) As Integer
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("INSERT INTO [PersonTasks] ( ")
            strSQL.Append("[Name], ")
            strSQL.Append("[PersonID], ")
            strSQL.Append("[TaskID] ")
            strSQL.Append(") VALUES ( ")
            strSQL.Append("'" + biz.Name.ToString().Replace("'", "''") + "'")
            strSQL.Append(", ")
            strSQL.Append("'" + biz.PersonID.ToString() + "'")
            strSQL.Append(", ")
            strSQL.Append("'" + biz.TaskID.ToString() + "'")
            strSQL.Append(")")
            ' Perform the insert and return the unique ID value.
            Return CInt(DataHandler.Insert(strSQL.ToString(), True))
        End Function
        ''' <summary>
        ''' Updates the database with the values in the passed in PersonTask object.
        ''' </summary>
        ''' <param name="biz">The PersonTask object to update.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Shared Sub Update(ByVal biz As Models.PersonTask)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("UPDATE [PersonTasks] ")
            strSQL.Append(" SET ")
            strSQL.Append(" [Name]='" + biz.Name.ToString().Replace("'", "''") + "', ")
            strSQL.Append(" [PersonID]='" + biz.PersonID.ToString() + "', ")
            strSQL.Append(" [TaskID]='" + biz.TaskID.ToString() + "' ")
            strSQL.Append(" WHERE [PersonTaskID]=" + biz.PersonTaskID.ToString())
            ' Perform the update.
            DataHandler.Update(strSQL.ToString())
        End Sub
        ''' <summary>
        ''' Deletes the row with the provided PersonTaskID from the database.
        ''' </summary>
        ''' <param name="PersonTaskID">The unique id value for PersonTaskID.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Shared Sub Delete(ByVal PersonTaskID As Integer)
            Try
                ' Build the sql command to send.
                Dim strSQL As New StringBuilder()
                strSQL.Append("DELETE * FROM [PersonTasks] WHERE ")
                strSQL.Append(" [PersonTaskID]=" + PersonTaskID.ToString())
                DataHandler.Update(strSQL.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Deletes a row in the PersonTasks table that matches the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the delete from this table.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("DELETE * FROM [PersonTasks] WHERE ")
            strSQL.Append(WhereSQL)
            DataHandler.Update(strSQL.ToString())
        End Sub
        ''' <summary>
        ''' Returns a count from the PersonTasks table.
        ''' </summary>
        Public Shared Function [Count]() As Integer
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTasks]")
            ' Return results as table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Return the count of the table.
            Return dt.Rows.Count
        End Function
        
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTasksByPersonID](ByVal PersonID As Integer) As List(Of Business.PersonTask)
            ' Create the where clause string.
            Dim WhereSQL As String = "[PersonID]=" + PersonID.ToString()
            ' Return the where results.
            Return GetPersonTasksWhere(WhereSQL)
        End Function
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTasksByTaskID](ByVal TaskID As Integer) As List(Of Business.PersonTask)
            ' Create the where clause string.
            Dim WhereSQL As String = "[TaskID]=" + TaskID.ToString()
            ' Return the where results.
            Return GetPersonTasksWhere(WhereSQL)
        End Function
    End Class
    #End Region

End Namespace
