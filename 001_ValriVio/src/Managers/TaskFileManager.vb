Imports System
Imports System.Text
Imports System.Collections.Generic
Imports System.ComponentModel

Imports ValriVio.Models
Imports ValriVio.Schema
Imports ValriVio.Business
Imports ValriVio.Common


Namespace Managers

    
''' <summary>
''' Shared-only gateway for the [TaskFiles] table: each method builds SQL text for DataHandler and
''' maps the TaskFileID, FileURL, Name and TaskID columns onto TaskFile objects or typed rows.
''' </summary>
Public NotInheritable Class TaskFileManager

#Region "Constructors"
    ''' <summary>
    ''' The private constructor blocks instantiation, because all members are Shared.
    ''' </summary>
    Private Sub New()
    End Sub
#End Region

#Region "Select Method"

    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetByPrimaryKey(ByVal TaskFileID As Int32) As ValriVio.Business.TaskFile

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [TaskFiles] WHERE ")

        ' TaskFileID is an Int32 and is written unquoted into the condition.
        SQL.Append(" [TaskFileID]=" & TaskFileID.ToString)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        ' When no row matches, this returns Nothing; when several match, only the first is mapped.
        If dt.Rows.Count = 0 Then Return Nothing
        row = dt.Rows(0)

        Dim biz As ValriVio.Business.TaskFile = New ValriVio.Business.TaskFile

        biz.TaskFileID = Utility.NullToZero(row("TaskFileID"))
        biz.FileURL = Utility.NullToString(row("FileURL"))
        biz.Name = Utility.NullToString(row("Name"))
        biz.TaskID = Utility.NullToZero(row("TaskID"))

        Return biz

    End Function

    ''' <summary>
    ''' WhereSQL is appended verbatim after "WHERE " and must be a non-empty condition;
    ''' GetTaskFilesByTaskID builds its condition and calls this method.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetTaskFilesWhere(ByVal WhereSQL As String) As List(Of ValriVio.Business.TaskFile)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [TaskFiles] WHERE ")

        SQL.Append(WhereSQL)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim bizList As List(Of ValriVio.Business.TaskFile) = New List(Of ValriVio.Business.TaskFile)

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            Dim biz As ValriVio.Business.TaskFile = New ValriVio.Business.TaskFile

            biz.TaskFileID = Utility.NullToZero(row("TaskFileID"))
            biz.FileURL = Utility.NullToString(row("FileURL"))
            biz.Name = Utility.NullToString(row("Name"))
            biz.TaskID = Utility.NullToZero(row("TaskID"))

            bizList.Add(biz)

        Next

        Return bizList

    End Function

    ''' <summary>
    ''' Runs the same filter as GetTaskFilesWhere but returns a typed TaskFileTable for row-based
    ''' binding.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetTaskFileTableWhere(ByVal WhereSQL As String) As TaskFileTable

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [TaskFiles] WHERE ")

        SQL.Append(WhereSQL)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim table As TaskFileTable = New TaskFileTable

        Dim i As Integer
        Dim rowDet As TaskFileRow = Nothing
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            ' The new row belongs to the table only after AddTaskFileRow is called below.
            rowDet = table.NewTaskFileRow

            rowDet.TaskFileID = Utility.NullToZero(row("TaskFileID"))
            rowDet.FileURL = Utility.NullToString(row("FileURL"))
            rowDet.Name = Utility.NullToString(row("Name"))
            rowDet.TaskID = Utility.NullToZero(row("TaskID"))

            table.AddTaskFileRow(rowDet)

        Next

        Return table

    End Function

    ''' <summary>
    ''' True makes this the default Select for the TaskFile data object, and it returns every row
    ''' unfiltered.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Shared Function GetAllTaskFiles() As List(Of ValriVio.Business.TaskFile)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [TaskFiles]")

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim bizList As List(Of ValriVio.Business.TaskFile) = New List(Of ValriVio.Business.TaskFile)

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            Dim biz As ValriVio.Business.TaskFile = New ValriVio.Business.TaskFile

            biz.TaskFileID = Utility.NullToZero(row("TaskFileID"))
            biz.FileURL = Utility.NullToString(row("FileURL"))
            biz.Name = Utility.NullToString(row("Name"))
            biz.TaskID = Utility.NullToZero(row("TaskID"))

            bizList.Add(biz)

        Next

        Return bizList

    End Function

#End Region

#Region "Insert Method"

    ''' <summary>
    ''' TaskFileID is left out so the database assigns it; the result is the CInt of what
    ''' DataHandler.Insert returns when its second argument is True.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Shared Function Insert(ByVal biz As ValriVio.Models.TaskFile) As Integer

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("INSERT INTO [TaskFiles] ( ")

        SQL.Append("[FileURL], ")
        SQL.Append("[Name], ")
        SQL.Append("[TaskID] ")

        SQL.Append(") VALUES ( ")

        ' Single quotes are doubled so the value stays one literal, for example a'b becomes
        ' 'a''b'; if FileURL or Name is Nothing, ToString throws.
        SQL.Append("'" & biz.FileURL.ToString.Replace("'", "''") & "'")
        SQL.Append(", ")
        SQL.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
        SQL.Append(", ")
        ' TaskID is an integer but is written inside quotes, so 42 is sent as '42' and the
        ' database must convert that text to the column's type.
        SQL.Append("'" & biz.TaskID.ToString & "'")
        SQL.Append(")")

        Dim result As Integer = CInt(DataHandler.Insert(SQL.ToString, True))

        Return result

    End Function

#End Region

#Region "Update Method"

    ''' <summary>
    ''' Rewrites FileURL, Name and TaskID for the row whose TaskFileID equals biz.TaskFileID,
    ''' quoting TaskID the same way Insert does.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Shared Sub Update(ByVal biz As ValriVio.Models.TaskFile)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("UPDATE [TaskFiles] ")
        SQL.Append(" SET ")

        SQL.Append(" [FileURL]='" & biz.FileURL.ToString.Replace("'", "''") & "', ")
        SQL.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "', ")
        SQL.Append(" [TaskID]='" & biz.TaskID.ToString & "' ")

        SQL.Append(" WHERE [TaskFileID]=" & biz.TaskFileID.ToString)

        DataHandler.Update(SQL.ToString)

    End Sub
    
#End Region

#Region "Delete Method"

    ''' <summary>
    ''' The bare Throw rethrows the original exception with its stack trace intact.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Shared Sub Delete(ByVal TaskFileID As Int32)

        Try

            Dim SQL As StringBuilder = New StringBuilder

            SQL.Append("DELETE * FROM [TaskFiles] WHERE ")

            SQL.Append(" [TaskFileID]=" & TaskFileID.ToString)

            DataHandler.Update(SQL.ToString)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every row matching WhereSQL, which is appended verbatim and must not be empty.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Shared Sub DeleteWhere(ByVal WhereSQL As String)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("DELETE * FROM [TaskFiles] WHERE ")

        SQL.Append(WhereSQL)

        DataHandler.Update(SQL.ToString)

    End Sub

#End Region

#Region "CustomSelects"

    ''' <summary>
    ''' Loads the whole [TaskFiles] table just to return Rows.Count, so an empty table gives 0.
    ''' </summary>
    Public Shared Function Count() As Integer

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [TaskFiles]")

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Return dt.Rows.Count

    End Function

    ''' <summary>
    ''' For a TaskID of 42, this builds "[TaskID]=42" and reuses GetTaskFilesWhere, so the column
    ''' mapping lives in one place; if nothing matches, the result is an empty list.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetTaskFilesByTaskID(ByVal TaskID As Integer) As List(Of ValriVio.Business.TaskFile)

        Dim WhereSQL As String = "[TaskID]=" & TaskID.ToString

        Return GetTaskFilesWhere(WhereSQL)

    End Function

#End Region

End Class

End Namespace
