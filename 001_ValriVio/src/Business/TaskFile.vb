' Wraps a task file record and finds its owning task on demand. The Task property loads through
' the task manager the first time it is read with TaskID above zero. It keeps that object until it
' is replaced.
Imports System.Text

Namespace Business

    Public Class TaskFile
        Inherits ValriVio.Models.TaskFile

#Region "Member Variables"
        'Foreign object references
        Private m_Task As Task
        'Lists
#End Region

#Region "Constructors"
        Public Sub New()
            Call Me.InitializeClass()
        End Sub

        ''' <summary>
        ''' MyBase is needed because the parameters share the property names; without it each line
        ''' would assign a parameter to itself.
        ''' </summary>
        Public Sub New(ByVal TaskFileID As Integer, ByVal FileURL As String, ByVal Name As String, ByVal TaskID As Integer)

            MyBase.TaskFileID = TaskFileID
            MyBase.FileURL = FileURL
            MyBase.Name = Name
            MyBase.TaskID = TaskID

        End Sub

        Public Sub New(ByVal row As ValriVio.Schema.TaskFileRow)
            TaskFileID = row.TaskFileID
            FileURL = row.FileURL
            Name = row.Name
            TaskID = row.TaskID

        End Sub
#End Region

#Region "Public Properties"
        Public Property Task() As Task
            Get
                ' A TaskID of zero or less, or a Nothing result, leaves the field empty, so each
                ' read checks again.
                If (Me.m_Task Is Nothing) Then Call Me.LazyLoadTask()
                Return Me.m_Task
            End Get
            Set(ByVal value As Task)
                Me.m_Task = value
            End Set
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub



        Private Sub LazyLoadTask()
            If (TaskID > 0) Then Me.m_Task = ValriVio.Managers.TaskManager.GetByPrimaryKey(TaskID)
        End Sub

        Public Overrides Function ToString() As String
            ' A Nothing FileURL or Name throws inside the Try, which makes the result an empty
            ' string.
            Try
                Dim sb As New StringBuilder()
                sb.Append("TaskFileID=" & TaskFileID.ToString & "::")
                sb.Append("FileURL=" & FileURL.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                sb.Append("TaskID=" & TaskID.ToString & "::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
