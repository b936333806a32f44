' Carries a task record for events with a filter condition on the task key column, and reports the
' fixed domain and title for tasks through the base event-args overrides. Each constructor
' determines the record and then calls InitializeFilter, which turns the record's ID into either
' an exact-match or a ">0" condition.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "TaskEventArgs Class"
    ''' <summary>
    ''' Event arguments for Tasks.
    ''' </summary>
    Public Class TaskEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        ''' <summary>
        ''' No record is held, so Filter is built in the "&gt;0" form.
        ''' </summary>
        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' IDs of zero or below are not looked up; for example, TaskID 0 leaves Task Nothing and
        ''' Filter in the "&gt;0" form.
        ''' </summary>
        Public Sub New(ByVal TaskID As Integer)
            If TaskID > 0 Then
                m_Task = TaskManager.GetByPrimaryKey(TaskID)
            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Task)
            m_Task = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Setting Task later does not refresh Filter, which is computed only during construction.
        ''' </summary>
        Private m_Task As Business.Task
        Public Property Task() As Business.Task
            Get
                Return m_Task
            End Get
            Set(ByVal Value As Business.Task)
                m_Task = Value
            End Set
        End Property

        ''' <summary>
        ''' Always overwritten by the constructors, and freely replaceable through the setter
        ''' afterwards.
        ''' </summary>
        Private m_Filter As String = String.Empty
        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal Value As String)
                m_Filter = Value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Common.Domains
            Get
                Return Domains.Tasks
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Task
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' AndAlso keeps TaskID from being read when the task is Nothing. A task with ID 21
            ' gives the column name then "=21", and any other case gives ">0".
            If Not IsNothing(m_Task) AndAlso m_Task.TaskID > 0 Then
                m_Filter = Columns.Task.TaskIDColumn & "=" & m_Task.TaskID.ToString
            Else
                m_Filter = Columns.Task.TaskIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
