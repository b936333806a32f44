' Wraps an expense record and resolves its CostTypeID and TaskID into CostType and Task objects on
' first read. Each getter calls its lazy loader only while the backing field is Nothing. The
' loader asks CostTypeManager or TaskManager only for a positive ID. A value given through a
' setter is kept as is and skips the lookup, and neither setter changes the stored ID.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class Expense
        Inherits ValriVio.Models.Expense

        '''<summary>
        '''Class properties
        '''</summary>
        Public Property CostType() As CostType
            Get
                ' If the ID is zero or negative, or the lookup gives back Nothing, the field stays
                ' Nothing and every later read tries again.
                If m_CostType Is Nothing Then
                    LazyLoadCostType()
                End If
                Return m_CostType
            End Get
            Set(ByVal value As CostType)
                m_CostType = value
            End Set
        End Property
        Private m_CostType As CostType

        Public Property Task() As Task
            Get
                If m_Task Is Nothing Then
                    LazyLoadTask()
                End If
                Return m_Task
            End Get
            Set(ByVal value As Task)
                m_Task = value
            End Set
        End Property
        Private m_Task As Task


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal ExpenseID As Integer, ByVal Amount As Double, ByVal CostTypeID As Integer, ByVal DateCreated As DateTime, ByVal DateStamp As DateTime, ByVal Name As String, ByVal TaskID As Integer)
            Me.ExpenseID = ExpenseID
            Me.Amount = Amount
            Me.CostTypeID = CostTypeID
            Me.DateCreated = DateCreated
            Me.DateStamp = DateStamp
            Me.Name = Name
            Me.TaskID = TaskID
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As ExpenseRow)
            ExpenseID = row.ExpenseID
            Amount = row.Amount
            CostTypeID = row.CostTypeID
            DateCreated = row.DateCreated
            DateStamp = row.DateStamp
            Name = row.Name
            TaskID = row.TaskID
        End Sub

        Private Sub InitializeClass()
        End Sub


        Private Sub LazyLoadCostType()
            ' Guarding on a positive ID keeps an ID of 0 or less from reaching the manager.
            If CostTypeID > 0 Then
                m_CostType = CostTypeManager.GetByPrimaryKey(CostTypeID)
            End If
        End Sub

        Private Sub LazyLoadTask()
            If TaskID > 0 Then
                m_Task = TaskManager.GetByPrimaryKey(TaskID)
            End If
        End Sub

        ''' <summary>
        ''' For ExpenseID 5, Amount 12.5, CostTypeID 1, Name "Fuel" and TaskID 9 the text lists each
        ''' field as "Field=value::" in declaration order, with Amount and the two dates formatted
        ''' by the current culture. A Nothing Name yields an empty string.
        ''' </summary>
        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("ExpenseID=" & ExpenseID.ToString() & "::")
                result.Append("Amount=" & Amount.ToString() & "::")
                result.Append("CostTypeID=" & CostTypeID.ToString() & "::")
                result.Append("DateCreated=" & DateCreated.ToString() & "::")
                result.Append("DateStamp=" & DateStamp.ToString() & "::")
                result.Append("Name=" & Name.ToString() & "::")
                result.Append("TaskID=" & TaskID.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
