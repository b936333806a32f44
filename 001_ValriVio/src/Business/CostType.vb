' Wraps a cost type record and reaches the expenses that carry its CostTypeID, handing every load,
' update and delete to ExpenseManager. The Expenses property and OrderExpensesBy each run a new
' query and keep the result in m_ExpenseProxy. That stored list is what RemoveAllExpenses and
' UpdateAllExpenses walk. Constructors start it empty, so the bulk calls change nothing until a
' loader has run.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class CostType
        Inherits ValriVio.Models.CostType

        '''<summary>
        '''Class properties
        '''</summary>
        Private m_ExpenseProxy As List(Of Expense) = Nothing
        Public ReadOnly Property Expenses() As List(Of Expense)
            Get
                m_ExpenseProxy = ExpenseManager.GetExpensesByCostTypeID(CostTypeID)
                Return m_ExpenseProxy
            End Get
        End Property


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
            m_ExpenseProxy = New List(Of Expense)
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal CostTypeID As Integer, ByVal Name As String)
            Me.CostTypeID = CostTypeID
            Me.Name = Name
            m_ExpenseProxy = New List(Of Expense)
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As CostTypeRow)
            CostTypeID = row.CostTypeID
            Name = row.Name
            m_ExpenseProxy = New List(Of Expense)
        End Sub

        Private Sub InitializeClass()
        End Sub


        Public Function OrderExpensesBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Expense)
            Dim strWhere As String = ""
            Dim strOrder As String = "ASC"
            If String.Compare(Trim(ASC), "DESC", True) = 0 Then strOrder = "DESC"
            ' Brackets are stripped from the column so it sits inside exactly one pair. CostTypeID
            ' 2 with ColumnName "Amount" and ASC "Desc" gives "[CostTypeID]=2 ORDER BY [Amount]
            ' DESC", and any other ASC value sorts ascending.
            strWhere = "[CostTypeID]=" & CostTypeID.ToString & " ORDER BY [" & Replace(Replace(ColumnName & "", "[", ""), "]", "") & "] " & strOrder
            m_ExpenseProxy = ExpenseManager.GetExpensesWhere(strWhere)
            Return m_ExpenseProxy
        End Function

        Public Sub RemoveExpense(ByVal o As Expense)
            ExpenseManager.Delete(o.ExpenseID)
        End Sub

        ''' <summary>
        ''' Deletes by ExpenseID once per listed expense; the in-memory list itself is left as it
        ''' was.
        ''' </summary>
        Public Sub RemoveAllExpenses()
            m_ExpenseProxy.ForEach(AddressOf Me.RemoveExpense)
        End Sub


        Public Sub UpdateExpense(ByVal o As Expense)
            ExpenseManager.Update(o)
        End Sub

        Public Sub UpdateAllExpenses()
            m_ExpenseProxy.ForEach(AddressOf Me.UpdateExpense)
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("CostTypeID=" & CostTypeID.ToString() & "::")
                ' A Nothing Name makes this throw, so the method returns an empty string instead
                ' of partial text.
                result.Append("Name=" & Name.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
