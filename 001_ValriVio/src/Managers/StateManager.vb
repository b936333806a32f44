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
''' Shared-only gateway between the [States] table and the State types: each method builds its SQL
''' text in a StringBuilder, hands it to DataHandler, and copies the StateID and Name columns out of
''' the returned rows.
''' </summary>
Public NotInheritable Class StateManager

#Region "Constructors"
    ''' <summary>
    ''' The private constructor stops the class from being instantiated, since every member is
    ''' Shared.
    ''' </summary>
    Private Sub New()
    End Sub
#End Region

#Region "Select Method"

    ''' <summary>
    ''' The DataObjectMethod attribute exposes this to data-source designers as a Select method, and
    ''' False means it is not the default one.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetByPrimaryKey(ByVal StateID As Int32) As ValriVio.Business.State

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [States] WHERE ")

        ' StateID is an Int32, so its ToString text is digits with an optional leading minus and
        ' goes into the SQL unquoted.
        SQL.Append(" [StateID]=" & StateID.ToString)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        ' When no row matches, this returns Nothing rather than an empty State, so callers must
        ' check for Nothing; when several rows match, only the first is mapped.
        If dt.Rows.Count = 0 Then Return Nothing
        row = dt.Rows(0)

        Dim biz As ValriVio.Business.State = New ValriVio.Business.State

        ' Columns are read by name through the Utility NullTo helpers, so renaming a column in
        ' [States] fails here at run time.
        biz.StateID = Utility.NullToZero(row("StateID"))
        biz.Name = Utility.NullToString(row("Name"))

        Return biz

    End Function

    ''' <summary>
    ''' WhereSQL is appended verbatim after "WHERE ", so it must be a complete, non-empty condition
    ''' without the WHERE keyword, such as "[Name]='Open'"; if no rows match, the result is an empty
    ''' list, not Nothing.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetStatesWhere(ByVal WhereSQL As String) As List(Of ValriVio.Business.State)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [States] WHERE ")

        SQL.Append(WhereSQL)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim bizList As List(Of ValriVio.Business.State) = New List(Of ValriVio.Business.State)

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            Dim biz As ValriVio.Business.State = New ValriVio.Business.State

            biz.StateID = Utility.NullToZero(row("StateID"))
            biz.Name = Utility.NullToString(row("Name"))

            bizList.Add(biz)

        Next

        Return bizList

    End Function

    ''' <summary>
    ''' Runs the same query as GetStatesWhere but fills a typed StateTable instead of a list of
    ''' objects, for callers that bind to table rows.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetStateTableWhere(ByVal WhereSQL As String) As StateTable

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [States] WHERE ")

        SQL.Append(WhereSQL)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim table As StateTable = New StateTable

        Dim i As Integer
        Dim rowDet As StateRow = Nothing
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            ' NewStateRow creates a row with the table's columns, but the row is only part of the
            ' table once AddStateRow runs below.
            rowDet = table.NewStateRow

            rowDet.StateID = Utility.NullToZero(row("StateID"))
            rowDet.Name = Utility.NullToString(row("Name"))

            table.AddStateRow(rowDet)

        Next

        Return table

    End Function

    ''' <summary>
    ''' True marks this as the default Select method for the State data object, and it takes no
    ''' filter at all.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Shared Function GetAllStates() As List(Of ValriVio.Business.State)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [States]")

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim row As DataRow = Nothing

        Dim bizList As List(Of ValriVio.Business.State) = New List(Of ValriVio.Business.State)

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            Dim biz As ValriVio.Business.State = New ValriVio.Business.State

            biz.StateID = Utility.NullToZero(row("StateID"))
            biz.Name = Utility.NullToString(row("Name"))

            bizList.Add(biz)

        Next

        Return bizList

    End Function

#End Region

#Region "Insert Method"

    ''' <summary>
    ''' Only Name is written, so the database assigns StateID; the return value is what
    ''' DataHandler.Insert gives back when its second argument is True, converted with CInt. The
    ''' parameter is a Models.State, while the selects return Business.State.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Shared Function Insert(ByVal biz As ValriVio.Models.State) As Integer

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("INSERT INTO [States] ( ")

        SQL.Append("[Name] ")

        SQL.Append(") VALUES ( ")

        ' Doubling each single quote keeps the name inside one string literal, so O'Neil is sent
        ' as 'O''Neil'; if Name is Nothing, the ToString call throws before any SQL runs.
        SQL.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")

        SQL.Append(")")

        Dim result As Integer = CInt(DataHandler.Insert(SQL.ToString, True))

        Return result

    End Function

#End Region

#Region "Update Method"

    ''' <summary>
    ''' Overwrites only Name for the row whose StateID equals biz.StateID; if no row has that ID,
    ''' nothing changes.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Shared Sub Update(ByVal biz As ValriVio.Models.State)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("UPDATE [States] ")
        SQL.Append(" SET ")

        SQL.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "' ")

        SQL.Append(" WHERE [StateID]=" & biz.StateID.ToString)

        DataHandler.Update(SQL.ToString)

    End Sub
    
#End Region

#Region "Delete Method"

    ''' <summary>
    ''' The Catch block only rethrows with a bare Throw, which keeps the original stack trace, so
    ''' errors from DataHandler reach the caller unchanged.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Shared Sub Delete(ByVal StateID As Int32)

        Try

            Dim SQL As StringBuilder = New StringBuilder

            SQL.Append("DELETE * FROM [States] WHERE ")

            SQL.Append(" [StateID]=" & StateID.ToString)

            DataHandler.Update(SQL.ToString)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every row that matches the caller's condition, and WhereSQL follows the same rule as
    ''' in GetStatesWhere: verbatim and non-empty.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Shared Sub DeleteWhere(ByVal WhereSQL As String)

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("DELETE * FROM [States] WHERE ")

        SQL.Append(WhereSQL)

        DataHandler.Update(SQL.ToString)

    End Sub

#End Region

#Region "CustomSelects"


    ''' <summary>
    ''' Returns the Tasks whose [StateID] equals biz.StateID; no other field of biz is used, so a
    ''' State with only its ID set is enough.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.[Select], False)> _
    Public Shared Function GetTasks(ByVal biz As ValriVio.Business.State) As List(Of ValriVio.Business.Task)

        Dim SQL As New StringBuilder

        SQL.Append("SELECT * FROM [Tasks] ")
        SQL.Append(" WHERE ")

        SQL.Append(" [Tasks].[StateID]=" & biz.StateID.ToString)

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Dim bizList As List(Of ValriVio.Business.Task) = New List(Of ValriVio.Business.Task)

        Dim row As DataRow = Nothing

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1

            row = dt.Rows(i)

            ' Each Task column is read into a local and then passed to the 22-argument Task
            ' constructor in a fixed order, so adding or reordering a column means editing both
            ' this list and that call.
            Dim nID As Integer = Utility.NullToZero(row("TaskID"))
            Dim nCategoryID As Integer = Utility.NullToZero(row("CategoryID"))
            Dim strComments As String = Utility.NullToString(row("Comments"))
            Dim dtDateCompleted As DateTime = Utility.NullToDate(row("DateCompleted"))
            Dim dtDateModified As DateTime = Utility.NullToDate(row("DateModified"))
            Dim dtDatestamp As DateTime = Utility.NullToDate(row("Datestamp"))
            Dim strDescription As String = Utility.NullToString(row("Description"))
            Dim dtDueDate As DateTime = Utility.NullToDate(row("DueDate"))
            ' Duration, EstimatedHours and Progress go through NullToZero like the integer columns
            ' but are held as Double.
            Dim dblDuration As Double = Utility.NullToZero(row("Duration"))
            Dim dblEstimatedHours As Double = Utility.NullToZero(row("EstimatedHours"))
            Dim blnIsDeleted As Boolean = Utility.NullToBool(row("IsDeleted"))
            Dim strName As String = Utility.NullToString(row("Name"))
            Dim strNumber As String = Utility.NullToString(row("Number"))
            Dim nParentID As Integer = Utility.NullToZero(row("ParentID"))
            Dim nPriorityID As Integer = Utility.NullToZero(row("PriorityID"))
            Dim dblProgress As Double = Utility.NullToZero(row("Progress"))
            Dim nProjectID As Integer = Utility.NullToZero(row("ProjectID"))
            Dim nRisk As Integer = Utility.NullToZero(row("Risk"))
            Dim dtStartDate As DateTime = Utility.NullToDate(row("StartDate"))
            Dim nStateID As Integer = Utility.NullToZero(row("StateID"))
            Dim strSummary As String = Utility.NullToString(row("Summary"))
            Dim nUserID As Integer = Utility.NullToZero(row("UserID"))

            bizList.Add(New ValriVio.Business.Task(nID, nCategoryID, strComments, dtDateCompleted, dtDateModified, dtDatestamp, strDescription, dtDueDate, dblDuration, dblEstimatedHours, blnIsDeleted, strName, strNumber, nParentID, nPriorityID, dblProgress, nProjectID, nRisk, dtStartDate, nStateID, strSummary, nUserID))

        Next

        Return bizList

    End Function

    ''' <summary>
    ''' Counts by loading every row of [States] and reading Rows.Count, so the cost grows with the
    ''' table; an empty table gives 0.
    ''' </summary>
    Public Shared Function Count() As Integer

        Dim SQL As StringBuilder = New StringBuilder

        SQL.Append("SELECT * FROM [States]")

        Dim dt As DataTable = DataHandler.GetDataTable(SQL.ToString)

        Return dt.Rows.Count

    End Function

#End Region

End Class

End Namespace
