' Wraps a state record and lists the tasks that carry its StateID. Tasks runs a new query on each
' read and keeps the list in m_TaskProxy, as does OrderTasksBy with a chosen sort. RemoveAllTasks
' and UpdateAllTasks then act on that kept list.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Business

    Public Class State
        Inherits ValriVio.Models.State

#Region "Member Variables"
        'Foreign object references
        'Lists
        Private m_TaskProxy As List(Of Task) = Nothing
#End Region

#Region "Constructors"
        Public Sub New()
            Call Me.InitializeClass()
            m_TaskProxy = New List(Of Task)()
        End Sub

        ''' <summary>
        ''' MyBase is needed because the parameters share the property names; without it each line
        ''' would assign a parameter to itself.
        ''' </summary>
        Public Sub New(ByVal StateID As Integer, ByVal Name As String)

            MyBase.StateID = StateID
            MyBase.Name = Name

            m_TaskProxy = New List(Of Task)()
        End Sub

        Public Sub New(ByVal row As ValriVio.Schema.StateRow)
            StateID = row.StateID
            Name = row.Name

            m_TaskProxy = New List(Of Task)()
        End Sub
#End Region

#Region "Public Properties"
        Public ReadOnly Property Tasks() As List(Of Task)
            Get
                Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksByStateID(StateID)
                Return Me.m_TaskProxy
            End Get
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub


        Public Function OrderTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Task)
            Dim s As String = ""
            ' Example: StateID 2 with ColumnName Nothing falls back to "[StateID]". ASC "Asc"
            ' passes the case-insensitive check, giving "[StateID]=2 ORDER BY [StateID] Asc".
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[StateID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            s = "[StateID]=" & StateID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksWhere(s)
            Return Me.m_TaskProxy
        End Function


        Public Sub RemoveTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Delete(o.TaskID)
        End Sub


        Public Sub RemoveAllTasks()
            ' Deletes nothing until Tasks or OrderTasksBy has filled m_TaskProxy.
            m_TaskProxy.ForEach(AddressOf RemoveTask)
        End Sub


        Public Sub UpdateTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Update(o)
        End Sub

        Public Sub UpdateAllTasks()
            m_TaskProxy.ForEach(AddressOf UpdateTask)
        End Sub


        Public Overrides Function ToString() As String
            ' A Nothing Name makes its ToString throw, so the whole result becomes an empty
            ' string.
            Try
                Dim sb As New StringBuilder()
                sb.Append("StateID=" & StateID.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
