Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Collections.Generic

Imports ValriVio.Common

Namespace Managers
''' <summary>
''' Reads rows of the Priorities table into Business.Priority objects or a typed
''' Schema.PriorityTable, and writes Name changes back, by building SQL text and handing it to
''' DataHandler. Each reader follows the same path: compose a statement, get a DataTable from
''' DataHandler.GetDataTable, then copy the PriorityID and Name columns through Utility conversion
''' helpers into new objects. Writes and deletes pass their statement to DataHandler.Insert or
''' DataHandler.Update instead. All members are Shared and the private constructor prevents
''' instances, so no state is kept between calls. GetTasks reads the Tasks table, filtered by a
''' priority's PriorityID.
''' </summary>
Public NotInheritable Class PriorityManager

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The key is concatenated as an integer, so it needs no quoting. When no row matches, the
    ''' caller gets Nothing; if several rows matched, only the first would be used. The False
    ''' argument to DataObjectMethod keeps this from being the designer's default Select.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetByPrimaryKey(PriorityID As Integer) As Business.Priority
        Dim sql As New StringBuilder
        sql.Append("SELECT * FROM [Priorities] WHERE ")
        sql.Append(" [PriorityID]=" & PriorityID.ToString)
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing
        If dt.Rows.Count = 0 Then Return Nothing
        dr = dt.Rows(0)
        Dim item As New Business.Priority
        item.PriorityID = Utility.NullToZero(dr("PriorityID"))
        item.Name = Utility.NullToString(dr("Name"))
        Return item
    End Function

    ''' <summary>
    ''' WhereSQL is appended verbatim after WHERE, so it must be a complete, non-empty condition
    ''' such as [Name]='High', and any quoting is the caller's job. No matching rows yields an empty
    ''' list, not Nothing.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetPrioritiesWhere(WhereSQL As String) As List(Of Business.Priority)
        Dim sql As New StringBuilder
        sql.Append("SELECT * FROM [Priorities] WHERE ")
        sql.Append(WhereSQL)
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing
        Dim col As New List(Of Business.Priority)
        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)
            Dim item As New Business.Priority
            item.PriorityID = Utility.NullToZero(dr("PriorityID"))
            item.Name = Utility.NullToString(dr("Name"))
            col.Add(item)
        Next
        Return col
    End Function


    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetPriorityTableWhere(WhereSQL As String) As Schema.PriorityTable
        Dim sql As New StringBuilder
        sql.Append("SELECT * FROM [Priorities] WHERE ")
        sql.Append(WhereSQL)
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing
        Dim tbl As New Schema.PriorityTable
        Dim row As Schema.PriorityRow = Nothing
        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)
            ' The row must come from NewPriorityRow so it carries the table's schema, and it only
            ' becomes part of tbl once AddPriorityRow is called.
            row = tbl.NewPriorityRow
            row.PriorityID = Utility.NullToZero(dr("PriorityID"))
            row.Name = Utility.NullToString(dr("Name"))
            tbl.AddPriorityRow(row)
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Marked True, so design-time data source tools offer it as the default Select method for this
    ''' class.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Shared Function GetAllPriorities() As List(Of Business.Priority)
        Dim sql As String = "SELECT * FROM [Priorities]"
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql)
        Dim dr As DataRow = Nothing
        Dim col As New List(Of Business.Priority)
        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)
            Dim item As New Business.Priority
            item.PriorityID = Utility.NullToZero(dr("PriorityID"))
            item.Name = Utility.NullToString(dr("Name"))
            col.Add(item)
        Next
        Return col
    End Function

    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Shared Function Insert(biz As Models.Priority) As Int32
        Dim sql As New StringBuilder
        sql.Append("INSERT INTO [Priorities] ( ")
        sql.Append("[Name] ")
        sql.Append(") VALUES ( ")
        ' Single quotes are doubled, so a name like O'Brien becomes 'O''Brien' inside the literal.
        ' A Nothing Name makes the ToString call throw before any SQL runs.
        sql.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
        sql.Append(")")
        Dim id As Integer
        ' DataHandler.Insert is called with True, and whatever it returns is cast to Integer and
        ' passed back as the id. A value that cannot convert makes CType throw
        ' InvalidCastException.
        id = CType(DataHandler.Insert(sql.ToString, True), Integer)
        Return id
    End Function


    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Shared Sub Update(biz As Models.Priority)
        Dim sql As New StringBuilder
        sql.Append("UPDATE [Priorities] ")
        sql.Append(" SET ")
        sql.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "' ")

        ' The row is chosen only by biz.PriorityID, and Name is the only column written.
        sql.Append(" WHERE [PriorityID]=" & biz.PriorityID.ToString)
        DataHandler.Update(sql.ToString)
    End Sub


    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Shared Sub Delete(PriorityID As Integer)
        Try
            Dim sql As New StringBuilder
            sql.Append("DELETE * FROM [Priorities] WHERE ")
            sql.Append(" [PriorityID]=" & PriorityID.ToString)
            DataHandler.Update(sql.ToString)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Shared Sub DeleteWhere(WhereSQL As String)
        Dim sql As New StringBuilder
        sql.Append("DELETE * FROM [Priorities] WHERE ")
        sql.Append(WhereSQL)
        DataHandler.Update(sql.ToString)
    End Sub

    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetTasks(biz As Business.Priority) As List(Of Business.Task)
        Dim sql As New StringBuilder
        sql.Append("SELECT * FROM [Tasks] ")
        sql.Append(" WHERE ")
        sql.Append(" [Tasks].[PriorityID]=" & biz.PriorityID.ToString)
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow

        Dim col As New List(Of Business.Task)
        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)
            ' Each of the 22 columns must exist in the result, since the DataRow indexer throws
            ' ArgumentException for an unknown column name.
            Dim TaskID As Integer = Utility.NullToZero(dr("TaskID"))
            Dim CategoryID As Integer = Utility.NullToZero(dr("CategoryID"))
            Dim Comments As String = Utility.NullToString(dr("Comments"))
            Dim DateCompleted As DateTime = Utility.NullToDate(dr("DateCompleted"))
            Dim DateModified As DateTime = Utility.NullToDate(dr("DateModified"))
            Dim Datestamp As DateTime = Utility.NullToDate(dr("Datestamp"))
            Dim Description As String = Utility.NullToString(dr("Description"))
            Dim DueDate As DateTime = Utility.NullToDate(dr("DueDate"))
            Dim Duration As Double = Utility.NullToZero(dr("Duration"))
            Dim EstimatedHours As Double = Utility.NullToZero(dr("EstimatedHours"))
            Dim IsDeleted As Boolean = Utility.NullToBool(dr("IsDeleted"))
            Dim Name As String = Utility.NullToString(dr("Name"))
            Dim Number As String = Utility.NullToString(dr("Number"))
            Dim ParentID As Integer = Utility.NullToZero(dr("ParentID"))
            Dim PriorityID As Integer = Utility.NullToZero(dr("PriorityID"))
            Dim Progress As Double = Utility.NullToZero(dr("Progress"))
            Dim ProjectID As Integer = Utility.NullToZero(dr("ProjectID"))
            Dim Risk As Integer = Utility.NullToZero(dr("Risk"))
            Dim StartDate As DateTime = Utility.NullToDate(dr("StartDate"))
            Dim StateID As Integer = Utility.NullToZero(dr("StateID"))
            Dim Summary As String = Utility.NullToString(dr("Summary"))
            Dim UserID As Integer = Utility.NullToZero(dr("UserID"))
            ' Arguments are positional, so their order here must match the Business.Task
            ' constructor exactly. Swapping two values of the same type, such as Duration and
            ' EstimatedHours, would still compile but would assign them to the wrong fields.
            col.Add(New Business.Task(TaskID, CategoryID, Comments, DateCompleted, DateModified, Datestamp, Description, _
                DueDate, Duration, EstimatedHours, IsDeleted, Name, _
                Number, ParentID, PriorityID, Progress, ProjectID, Risk, StartDate, StateID, _
                Summary, UserID))
        Next
        Return col
    End Function

    ''' <summary>
    ''' The count comes from loading every Priorities row into a DataTable and reading Rows.Count,
    ''' so the cost grows with the size of the table rather than using a server-side aggregate.
    ''' </summary>
    Public Shared Function Count() As Integer
        Dim sql As New StringBuilder
        sql.Append("SELECT * FROM [Priorities]")
        Dim dt As DataTable
        dt = DataHandler.GetDataTable(sql.ToString)
        Return dt.Rows.Count
    End Function

End Class
End Namespace
