' Wraps a row linking a person to a task and resolves PersonID and TaskID into Person and Task
' objects when first read. Each getter calls its loader only while its field is Nothing. The
' loader queries PersonManager or TaskManager only for a positive ID. Setting either property
' stores the object without changing the matching ID.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class PersonTask
        Inherits ValriVio.Models.PersonTask

        '''<summary>
        '''Class properties
        '''</summary>
        Public Property Person() As Person
            Get
                ' With PersonID 0 or less, or a lookup that gives back Nothing, the result is
                ' Nothing and the next read queries again.
                If m_Person Is Nothing Then
                    LazyLoadPerson()
                End If
                Return m_Person
            End Get
            Set(ByVal value As Person)
                m_Person = value
            End Set
        End Property
        Private m_Person As Person

        Public Property Task() As Task
            Get
                ' The Task getter follows the same rule, keyed on TaskID.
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
        Public Sub New(ByVal PersonTaskID As Integer, ByVal Name As String, ByVal PersonID As Integer, ByVal TaskID As Integer)
            Me.PersonTaskID = PersonTaskID
            Me.Name = Name
            Me.PersonID = PersonID
            Me.TaskID = TaskID
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As PersonTaskRow)
            PersonTaskID = row.PersonTaskID
            Name = row.Name
            PersonID = row.PersonID
            TaskID = row.TaskID
        End Sub

        Private Sub InitializeClass()
        End Sub


        Private Sub LazyLoadPerson()
            ' Skips the manager for an ID of 0 or less.
            If PersonID > 0 Then
                m_Person = PersonManager.GetByPrimaryKey(PersonID)
            End If
        End Sub

        Private Sub LazyLoadTask()
            If TaskID > 0 Then
                m_Task = TaskManager.GetByPrimaryKey(TaskID)
            End If
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                ' PersonTaskID 2, Name "Review", PersonID 6 and TaskID 9 give
                ' "PersonTaskID=2::Name=Review::PersonID=6::TaskID=9::"; a Nothing Name gives an
                ' empty string.
                result.Append("PersonTaskID=" & PersonTaskID.ToString() & "::")
                result.Append("Name=" & Name.ToString() & "::")
                result.Append("PersonID=" & PersonID.ToString() & "::")
                result.Append("TaskID=" & TaskID.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
