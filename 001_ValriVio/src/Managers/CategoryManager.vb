Imports System.ComponentModel
Imports System.Data
Imports System.Text
Imports ValriVio.Business
Imports ValriVio.Common.Utility
Imports ValriVio.Models
Imports ValriVio.Schema
Imports ValriVio.Common
Namespace Managers
    ''' <summary>
    ''' Business logic for Categories.
    ''' </summary>

    Public NotInheritable Class CategoryManager

#Region "Data"

        Private Sub New()
            'disabling the creation of an instance of this class.
        End Sub

#End Region

#Region "PrimaryKeySelect Methods"

		''' <summary>
		''' Reads the first row of the result. If no category has this ID, it returns Nothing.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, False)> _
		Public Shared Function GetByPrimaryKey(ByVal CategoryID As Integer) As Business.Category
			'if you are going to be adding or removing fields from the grid,
			'    then change the sql statement here.
            'Also, if you want to change the order by field, you can change that here.
			Dim sb As New StringBuilder
			sb.Append("SELECT * FROM [Categories] WHERE ")
			sb.Append(" [CategoryID]=" & CategoryID.ToString)

			Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)

			Dim dr As DataRow = Nothing
			Dim retVal As Business.Category
            If dt.Rows.Count = 0 Then Return Nothing
            dr = dt.Rows(0)
            retVal = New Business.Category
            ' Null columns go through the Utility helpers, so the Category never holds DBNull.
            retVal.CategoryID = Utility.NullToZero(dr("CategoryID"))
            retVal.Name = Utility.NullToString(dr("Name"))
			Return retVal
		End Function

#End Region

#Region "IndexSelect Methods"

        ''' <summary>
        ''' WhereSQL is appended directly after WHERE, so it must be a complete condition such as
        ''' [Name]='Bugs'. Text values inside it must already have their single quotes doubled. An
        ''' empty string leaves WHERE with no condition.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetCategoriesWhere(ByVal WhereSQL As String) As List(Of Business.Category)
            ' if you are going to be adding or removing fields from the grid,
            '   then change the sql statement here.
            '  Also, if you want to change the order by field, you can change that here.
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Categories] WHERE ")
            sb.Append(WhereSQL)

            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)

            Dim dr As DataRow = Nothing
            Dim retVal As New List(Of Business.Category)
            ' A query that matches nothing returns an empty list, not Nothing.
            For index As Integer = 0 To dt.Rows.Count - 1
                dr = dt.Rows(index)
                Dim biz As New Business.Category
                biz.CategoryID = Utility.NullToZero(dr("CategoryID"))
                biz.Name = Utility.NullToString(dr("Name"))
                retVal.Add(biz)
            Next
            Return retVal
        End Function

        ''' <summary>
        ''' Same query as GetCategoriesWhere, but the result is a typed CategoryTable. Each row is
        ''' created with NewCategoryRow so it carries the table's schema before AddCategoryRow
        ''' appends it.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetCategoryTableWhere(ByVal WhereSQL As String) As CategoryTable
            ' if you are going to be adding or removing fields from the grid,
            '   then change the sql statement here.
            '  Also, if you want to change the order by field, you can change that here.
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Categories] WHERE ")
            sb.Append(WhereSQL)

            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)

            Dim dr As DataRow = Nothing
            Dim retVal As New CategoryTable
            Dim row As CategoryRow = Nothing
            For index As Integer = 0 To dt.Rows.Count - 1
                dr = dt.Rows(index)
                row = retVal.NewCategoryRow
                row.CategoryID = Utility.NullToZero(dr("CategoryID"))
                row.Name = Utility.NullToString(dr("Name"))
                retVal.AddCategoryRow(row)
            Next
            Return retVal
        End Function

		''' <summary>
		''' This is the default Select method for data-bound controls. With no ORDER BY, rows come
		''' back in whatever order the database returns them.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Shared Function GetAllCategories() As List(Of Business.Category)
			'if you are going to be adding or removing fields from the grid,
			'    then change the sql statement here.
            'Also, if you want to change the order by field, you can change that here.
			Dim sb As New StringBuilder
			sb.Append("SELECT * FROM [Categories]")
			Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)

			Dim dr As DataRow = Nothing
			Dim retVal As New List(Of Business.Category)
			For index As Integer = 0 To dt.Rows.Count - 1
				dr = dt.Rows(index)
				Dim biz As New Business.Category
                biz.CategoryID = Utility.NullToZero(dr("CategoryID"))
                biz.Name = Utility.NullToString(dr("Name"))
                retVal.Add(biz)
			Next
			Return retVal
		End Function

#End Region

#Region "Insert Data Methods"

        ''' <summary>
        ''' Only [Name] is written, so CategoryID is not supplied here. The returned value is
        ''' whatever DataHandler.Insert yields, passed through CInt.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Shared Function Insert(ByVal biz As Models.Category) As Integer
            Dim retVal As Integer = 0

            Dim sb As New StringBuilder()
            sb.Append("INSERT INTO [Categories] ( ")
            sb.Append("[Name] ")
            sb.Append(") VALUES ( ")
            ' Single quotes are doubled to stay inside the SQL literal: O'Neil is written as
            ' 'O''Neil'. A Nothing Name throws on ToString.
            sb.Append("'" + biz.Name.ToString.Replace("'", "''") + "'")
            sb.Append(")")

            retVal = CInt(DataHandler.Insert(sb.ToString(), True))
            Return retVal
        End Function

#End Region

#Region "Update Methods"

        ''' <summary>
        ''' Changes only [Name] on the row whose CategoryID matches. If no row matches, nothing is
        ''' changed.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Shared Sub Update(ByVal biz As Models.Category)
            ' if you are going to be adding or removing fields from the grid,
            '    then change the sql statement here.
            Dim sb As New StringBuilder()
            sb.Append("UPDATE [Categories] ")
            sb.Append(" SET ")
            sb.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "' ")
            sb.Append(" WHERE [CategoryID]=" & biz.CategoryID.ToString)


            DataHandler.Update(sb.ToString())
        End Sub

#End Region

#Region "Delete Methods"

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Shared Sub Delete(ByVal CategoryID As Integer)
			Try
				Dim sb As New StringBuilder()
				sb.Append("DELETE * FROM [Categories] WHERE ")
				sb.Append(" [CategoryID]=" & CategoryID.ToString)
				DataHandler.Update(sb.ToString)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' WhereSQL follows the same rule as in GetCategoriesWhere. Every row the condition matches
		''' is removed.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
			Dim sb As New StringBuilder()
			sb.Append("DELETE * FROM [Categories] WHERE ")
			sb.Append(WhereSQL)
			DataHandler.Update(sb.ToString)
		End Sub

#End Region

#Region "Related Fields"

        ''' <summary>
        ''' Lists the tasks whose CategoryID equals biz.CategoryID. biz must not be Nothing.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetTasks(ByVal biz As Business.Category) As List(Of Business.Task)
            ' if you are going to be adding or removing fields from the grid,
            '   then change the sql statement here.
            '  Also, if you want to change the order by field, you can change that here.
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Tasks] ")
            sb.Append(" WHERE ")
            sb.Append(" [Tasks].[CategoryID]=" & biz.CategoryID.ToString)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim retVal As New List(Of Business.Task)
            Dim dr As DataRow
            For index As Integer = 0 To dt.Rows.Count - 1
                dr = dt.Rows(index)
                Dim TaskID As Integer = Utility.NullToZero(dr("TaskID"))
                Dim CategoryID As Integer = Utility.NullToZero(dr("CategoryID"))
                Dim Comments As String = Utility.NullToString(dr("Comments"))
                Dim DateCompleted As Date = Utility.NullToDate(dr("DateCompleted"))
                Dim DateModified As Date = Utility.NullToDate(dr("DateModified"))
                Dim Datestamp As Date = Utility.NullToDate(dr("Datestamp"))
                Dim Description As String = Utility.NullToString(dr("Description"))
                Dim DueDate As Date = Utility.NullToDate(dr("DueDate"))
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
                Dim StartDate As Date = Utility.NullToDate(dr("StartDate"))
                Dim StateID As Integer = Utility.NullToZero(dr("StateID"))
                Dim Summary As String = Utility.NullToString(dr("Summary"))
                Dim UserID As Integer = Utility.NullToZero(dr("UserID"))
                ' The arguments are positional and must follow the Task constructor's parameter
                ' order. Swapping two of the same type, such as DueDate and StartDate, still
                ' compiles but puts the values in the wrong fields.
                retVal.Add(New Business.Task( _
				TaskID, _
				CategoryID, _
				Comments, _
				DateCompleted, _
				DateModified, _
				Datestamp, _
				Description, _
				DueDate, _
				Duration, _
				EstimatedHours, _
				IsDeleted, _
				Name, _
				Number, _
				ParentID, _
				PriorityID, _
				Progress, _
				ProjectID, _
				Risk, _
				StartDate, _
				StateID, _
				Summary, _
				UserID))
            Next
            Return retVal
        End Function

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Counts the rows returned by the full select, so the result equals
        ''' GetAllCategories().Count.
        ''' </summary>
        Public Shared Function Count() As Integer
            Dim sb As New StringBuilder()
            sb.Append("SELECT * FROM [Categories]")
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString())
            Return dt.Rows.Count
        End Function

#End Region

	End Class
End Namespace
