Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Text
Imports ValriVio.Common
Imports ValriVio.Business
Imports ValriVio.Schema

Namespace Managers

    Public NotInheritable Class CostTypeManager
        Private Sub New()
            ' disallow the creation of an instance of our class
        End Sub

#Region "Select"


        ''' <summary>
        ''' Database 'GetByPrimaryKey' returns a single populated object of CostType
        ''' for the given key.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetByPrimaryKey(ByVal CostTypeID As Integer) As CostType
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [CostTypes] WHERE ")
            sb.Append(" [CostTypeID]=" + CostTypeID.ToString)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            If dt.Rows.Count = 0 Then Return Nothing
            row = dt.Rows(0)
            Dim biz As New CostType
            biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
            biz.Name = Utility.NullToString(row("Name"))
            Return biz
        End Function

        ''' <summary>
        ''' Database 'GetByWhere' find objects of CostType, given a specified where clause,
        ''' returned as a list of CostTypes.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetCostTypesWhere(WhereSQL As String) As List(Of CostType)
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [CostTypes] WHERE ")
            sb.Append(WhereSQL)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim list As New List(Of CostType)
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                Dim biz As New CostType
                biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
                biz.Name = Utility.NullToString(row("Name"))
                list.Add(biz)
            Next
            Return list
        End Function


        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetCostTypeTableWhere(ByVal WhereSQL As String) As CostTypeTable
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [CostTypes] WHERE ")
            sb.Append(WhereSQL)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim biztable As New CostTypeTable
            Dim bizrow As CostTypeRow = Nothing
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                bizrow = biztable.NewCostTypeRow
                bizrow.CostTypeID = Utility.NullToZero(row("CostTypeID"))
                bizrow.Name = Utility.NullToString(row("Name"))
                biztable.AddCostTypeRow(bizrow)
            Next
            Return biztable
        End Function

        ''' <summary>
        ''' Database 'GetAll' returns the complete set of CostType objects
        ''' as a list of CostTypes.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
      Public Shared Function GetAllCostTypes() As List(Of CostType)
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [CostTypes]")
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim list As New List(Of CostType)
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                Dim biz As New CostType
                biz.CostTypeID = Utility.NullToZero(row("CostTypeID"))
                biz.Name = Utility.NullToString(row("Name"))
                list.Add(biz)
            Next
            Return list
        End Function

#End Region

#Region "Insert, Update, Delete"


        ''' <summary>
        ''' Database 'Insert' adds a new record to the table 
        ''' given a populated object of CostType.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert,  True)>  _
        public Shared Function Insert(ByVal biz As ValriVio.Models.CostType) As Integer
            Dim sb As New StringBuilder
            sb.Append("INSERT INTO [CostTypes] ( ")
            sb.Append("[Name] ")
            sb.Append(") VALUES ( ")
            sb.Append("'" + biz.Name.ToString.Replace("'", "''") + "'")
            sb.Append(")")
            Dim id As Integer = DataHandler.Insert(sb.ToString, True)
            Return id
        End Function

        ''' <summary>
        ''' Database 'Update' updates a specific record in the table
        ''' given a populated object of CostType.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update,  True)>  _
        Public Shared Sub Update(ByVal biz As ValriVio.Models.CostType)
            Dim sb As New StringBuilder
            sb.Append("UPDATE [CostTypes] ")
            sb.Append(" SET ")
            sb.Append(" [Name]='" + biz.Name.ToString.Replace("'", "''") + "' ")
            sb.Append(" WHERE [CostTypeID]=" + biz.CostTypeID.ToString)
            DataHandler.Update(sb.ToString)
        End Sub

        ''' <summary>
        ''' Database 'Delete' removes a specific record in the table
        ''' given the key of a CostType.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete,  True)>  _
        Public Shared Sub Delete(ByVal CostTypeID As Integer)
            Try
                Dim sb As New StringBuilder
                sb.Append("DELETE * FROM [CostTypes] WHERE ")
                sb.Append(" [CostTypeID]=" + CostTypeID.ToString)
                DataHandler.Update(sb.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Database 'Delete' removes a set of objects given a specified where clause.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
            Dim sb As New StringBuilder
            sb.Append("DELETE * FROM [CostTypes] WHERE ")
            sb.Append(WhereSQL)
            DataHandler.Update(sb.ToString)
        End Sub

#End Region

#Region "GetChildren"

        ''' <summary>
        ''' This method is used to return the list of Expense(s) based
        ''' on the given CostType. The list is a
        ''' list of Expense objects.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetExpenses(ByVal biz As CostType) As List(Of Expense)
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Expenses] ")
            sb.Append(" WHERE ")
            sb.Append(" [Expenses].[CostTypeID]=" + biz.CostTypeID.ToString)
          
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim list As New List(Of Expense)
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1

                Dim row As DataRow = dt.Rows(i)
                Dim ExpenseID As Integer = Utility.NullToZero(row("ExpenseID"))
                Dim Amount As Double = Utility.NullToZero(row("Amount"))
                Dim CostTypeID As Integer = Utility.NullToZero(row("CostTypeID"))
                Dim DateCreated As DateTime = Utility.NullToDate(row("DateCreated"))
                Dim DateStamp As DateTime = Utility.NullToDate(row("DateStamp"))
                Dim Name As String = Utility.NullToString(row("Name"))
                Dim TaskID As Integer = Utility.NullToZero(row("TaskID"))
                list.Add(New ValriVio.Business.Expense(ExpenseID, Amount, CostTypeID, DateCreated, DateStamp, Name, TaskID))
            Next

            Return list
        End Function


#End Region

#Region "Count"

        ''' <summary>
        ''' Database 'Count' returns a tally of CostTypes.
        ''' </summary>
        Public Shared Function Count() As Integer
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [CostTypes]")
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Return dt.Rows.Count
        End Function

#End Region

    End Class

End Namespace
