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
''' Shared-only data access for the [Expenses] table: each method builds a SQL string, passes it to
''' DataHandler, and for reads copies each result row field by field into a Business.Expense or a
''' Schema.ExpenseRow; the private constructor stops instances being created.
''' </summary>
Public NotInheritable Class ExpenseManager

Private Sub New()
End Sub


''' <summary>
''' DataObjectMethod tags the method for design-time data binding such as ObjectDataSource; False
''' means it is not the default Select method.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetByPrimaryKey(ByVal ExpenseID As [Int32]) As ValriVio.Business.Expense

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses] WHERE ")
	' ExpenseID is an Int32, so the text appended is only digits and an optional minus sign, e.g.
	' 42 gives "[ExpenseID]=42".
	sql.Append(" [ExpenseID]=" + ExpenseID.ToString())

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	' A missing key returns Nothing rather than an empty Expense, so callers must check for
	' Nothing; when rows exist, only the first is read.
	If table.Rows.Count = 0 Then Return Nothing
	row = table.Rows(0)

	Dim biz As New ValriVio.Business.Expense()
	' These seven column-to-property copies are repeated in GetExpensesWhere, GetExpenseTableWhere
	' and GetAllExpenses, so a column added to or renamed in [Expenses] must be changed in all
	' four places.
	biz.ExpenseID = Utility.NullToZero(row("ExpenseID"))
	biz.Amount = Utility.NullToZero(row("Amount"))
	biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
	biz.DateCreated = Utility.NullToDate(row("DateCreated"))
	biz.DateStamp = Utility.NullToDate(row("DateStamp"))
	biz.Name = Utility.NullToString(row("Name"))
	biz.TaskID = Utility.NullToZero(row("TaskID"))

	Return biz
End Function


''' <summary>
''' WhereSQL must be a complete SQL condition without the WHERE keyword, e.g. "[TaskID]=5";
''' GetExpensesByCostTypeID and GetExpensesByTaskID build their filters in that form.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetExpensesWhere(ByVal WhereSQL As String) As List(Of ValriVio.Business.Expense)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses] WHERE ")
	' The text is appended verbatim with no quoting or escaping, so any string literals inside
	' WhereSQL must already have their quotes doubled by the caller.
	sql.Append(WhereSQL)

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim collection As List(Of ValriVio.Business.Expense) = New List(Of ValriVio.Business.Expense)

	Dim i As Integer
	' When nothing matches, Count - 1 is -1 and the loop body never runs, so an empty list comes
	' back, never Nothing.
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim biz As New ValriVio.Business.Expense()
		biz.ExpenseID = Utility.NullToZero(row("ExpenseID"))
		biz.Amount = Utility.NullToZero(row("Amount"))
		biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
		biz.DateCreated = Utility.NullToDate(row("DateCreated"))
		biz.DateStamp = Utility.NullToDate(row("DateStamp"))
		biz.Name = Utility.NullToString(row("Name"))
		biz.TaskID = Utility.NullToZero(row("TaskID"))
		collection.Add(biz)
	Next 'i

	Return collection
End Function


''' <summary>
''' Same query as GetExpensesWhere, but the rows are copied into a typed ExpenseTable for code that
''' binds to DataTables rather than lists.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetExpenseTableWhere(ByVal WhereSQL As String) As ValriVio.Schema.ExpenseTable

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses] WHERE ")
	sql.Append(WhereSQL)

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim newtable As ValriVio.Schema.ExpenseTable = New ValriVio.Schema.ExpenseTable
	Dim newrow As ValriVio.Schema.ExpenseRow = Nothing

	Dim i As Integer
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		' NewExpenseRow only creates a row with the table's schema; the row is not part of the
		' table until AddExpenseRow runs.
		newrow = newtable.NewExpenseRow()
		newrow.ExpenseID = Utility.NullToZero(row("ExpenseID"))
		newrow.Amount = Utility.NullToZero(row("Amount"))
		newrow.CostTypeID = Utility.NullToZero(row("CostTypeID"))
		newrow.DateCreated = Utility.NullToDate(row("DateCreated"))
		newrow.DateStamp = Utility.NullToDate(row("DateStamp"))
		newrow.Name = Utility.NullToString(row("Name"))
		newrow.TaskID = Utility.NullToZero(row("TaskID"))
		newtable.AddExpenseRow(newrow)
	Next 'i

	Return newtable
End Function


''' <summary>
''' True marks this as the default Select method for data-binding designers; it has no filter and
''' loads every row.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, True)> _
Public Shared Function GetAllExpenses() As List(Of ValriVio.Business.Expense)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses]")

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Dim row As DataRow = Nothing
	Dim collection As List(Of ValriVio.Business.Expense) = New List(Of ValriVio.Business.Expense)

	Dim i As Integer
	For i = 0 To table.Rows.Count - 1
		row = table.Rows(i)

		Dim biz As New ValriVio.Business.Expense()
		biz.ExpenseID = Utility.NullToZero(row("ExpenseID"))
		biz.Amount = Utility.NullToZero(row("Amount"))
		biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
		biz.DateCreated = Utility.NullToDate(row("DateCreated"))
		biz.DateStamp = Utility.NullToDate(row("DateStamp"))
		biz.Name = Utility.NullToString(row("Name"))
		biz.TaskID = Utility.NullToZero(row("TaskID"))
		collection.Add(biz)
	Next 'i

	Return collection
End Function


''' <summary>
''' Takes a Models.Expense, while the read methods return Business.Expense. ExpenseID is left out of
''' the column list, so the stored key does not come from biz.ExpenseID.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Insert, True)> _
Public Shared Function Insert(ByVal biz As ValriVio.Models.Expense) As Integer

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("INSERT INTO [Expenses] ( ")
	sql.Append("[Amount], ")
	sql.Append("[CostTypeID], ")
	sql.Append("[DateCreated], ")
	sql.Append("[DateStamp], ")
	sql.Append("[Name], ")
	sql.Append("[TaskID] ")
	sql.Append(") VALUES ( ")
	' Every value, numeric ones included, is sent as a quoted string literal, so the database
	' converts '12.5' back to the column type.
	sql.Append("'" + biz.Amount.ToString() + "'")
	sql.Append(", ")
	sql.Append("'" + biz.CostTypeID.ToString() + "'")
	sql.Append(", ")
	' Both dates use plain ToString(), so their text follows the current thread culture, and the
	' database must be able to parse that format.
	sql.Append("'" + biz.DateCreated.ToString() + "'")
	sql.Append(", ")
	sql.Append("'" + biz.DateStamp.ToString() + "'")
	sql.Append(", ")
	' Doubling single quotes keeps a name inside its literal: O'Neil is sent as 'O''Neil'.
	sql.Append("'" + biz.Name.ToString().Replace("'", "''") + "'")
	sql.Append(", ")
	sql.Append("'" + biz.TaskID.ToString() + "'")
	sql.Append(")")

	' The Integer from DataHandler.Insert is returned unchanged; the meaning of the True argument
	' is defined there.
	Dim newID As Integer = DataHandler.Insert(sql.ToString(), True)
	Return newID
End Function


''' <summary>
''' Every data column is overwritten from biz, so a partly filled object writes its default values
''' over the stored ones.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Update, True)> _
Public Shared Sub Update(ByVal biz As ValriVio.Models.Expense)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("UPDATE [Expenses] ")
	sql.Append(" SET ")
	sql.Append(" [Amount]='" + biz.Amount.ToString() + "', ")
	sql.Append(" [CostTypeID]='" + biz.CostTypeID.ToString() + "', ")
	sql.Append(" [DateCreated]='" + biz.DateCreated.ToString() + "', ")
	sql.Append(" [DateStamp]='" + biz.DateStamp.ToString() + "', ")
	sql.Append(" [Name]='" + biz.Name.ToString().Replace("'", "''") + "', ")
	sql.Append(" [TaskID]='" + biz.TaskID.ToString() + "' ")
	' Only the row whose key equals biz.ExpenseID is changed; if none matches, the statement
	' changes nothing.
	sql.Append(" WHERE [ExpenseID]=" + biz.ExpenseID.ToString())

	DataHandler.Update(sql.ToString())
End Sub

<DataObjectMethod(DataObjectMethodType.Delete, True)> _
Public Shared Sub Delete(ByVal ExpenseID As Integer)

	Try
		Dim sql As StringBuilder = New StringBuilder
		sql.Append("DELETE * FROM [Expenses] WHERE ")
		sql.Append(" [ExpenseID]=" + ExpenseID.ToString())
		DataHandler.Update(sql.ToString())
	Catch ex As Exception
		' A bare Throw rethrows the same exception with its original stack trace, so callers see
		' failures from DataHandler.Update as they were raised.
		Throw
	End Try
End Sub

''' <summary>
''' WhereSQL follows the same contract as GetExpensesWhere, and every row it matches is deleted.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Delete, False)> _
Public Shared Sub DeleteWhere(ByVal WhereSQL As String)

	Dim sql As StringBuilder = New StringBuilder
	sql.Append("DELETE * FROM [Expenses] WHERE ")
	sql.Append(WhereSQL)
	DataHandler.Update(sql.ToString())
End Sub

''' <summary>
''' The count is taken by loading every row into a DataTable and reading Rows.Count, so its cost
''' grows with the size of the table.
''' </summary>
Public Shared Function Count() As Integer
	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses]")

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Return table.Rows.Count
End Function


''' <summary>
''' Both bounds are inclusive on [DateStamp]; an EndDate whose time is 00:00:00 leaves out rows
''' stamped later on that day.
''' </summary>
Public Shared Function CountByDate(ByVal StartDate As DateTime, ByVal EndDate As DateTime) As Integer
	Dim sql As StringBuilder = New StringBuilder
	sql.Append("SELECT * FROM [Expenses]")
	sql.Append(" WHERE [DateStamp]>=#")
	' The invariant culture and the fixed yyyy-MM-dd HH:mm:ss pattern keep the month before the
	' day whatever the thread culture is, and the # signs delimit the value as a date literal.
	sql.Append(StartDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#")
	sql.Append(" AND [DateStamp]<=#")
	sql.Append(EndDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#")

	Dim table As DataTable = DataHandler.GetDataTable(sql.ToString())
	Return table.Rows.Count
End Function


''' <summary>
''' This builds "[CostTypeID]=n" and sends it through GetExpensesWhere, so the mapping and
''' empty-list behaviour are the same.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetExpensesByCostTypeID(ByVal CostTypeID As Integer) As List(Of ValriVio.Business.Expense)

	Dim whereSQL As String = "[CostTypeID]=" + CostTypeID.ToString()
	Return ExpenseManager.GetExpensesWhere(whereSQL)
End Function

''' <summary>
''' This builds "[TaskID]=n" and sends it through GetExpensesWhere, so the results match
''' GetExpensesWhere for that filter.
''' </summary>
<DataObjectMethod(DataObjectMethodType.Select, False)> _
Public Shared Function GetExpensesByTaskID(ByVal TaskID As Integer) As List(Of ValriVio.Business.Expense)

	Dim whereSQL As String = "[TaskID]=" + TaskID.ToString()
	Return ExpenseManager.GetExpensesWhere(whereSQL)
End Function


End Class
End Namespace
