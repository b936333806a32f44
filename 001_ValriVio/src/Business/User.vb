' Wraps a user record and the tasks assigned to it through UserID. Tasks runs a new query on every
' read and stores the list in m_TaskProxy. OrderTasksBy does the same with a chosen sort.
' RemoveAllTasks and UpdateAllTasks act on that stored list, so one of the first two must run
' beforehand.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Business

    Public Class User
        Inherits ValriVio.Models.User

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
        Public Sub New(ByVal UserID As Integer, ByVal DateStamp As DateTime, ByVal Email As String, ByVal FullName As String, ByVal IsAdministrator As Boolean, ByVal IsLocked As Boolean, ByVal Name As String, ByVal Password As String)

            MyBase.UserID = UserID
            MyBase.DateStamp = DateStamp
            MyBase.Email = Email
            MyBase.FullName = FullName
            MyBase.IsAdministrator = IsAdministrator
            MyBase.IsLocked = IsLocked
            MyBase.Name = Name
            MyBase.Password = Password

            m_TaskProxy = New List(Of Task)()
        End Sub

        ''' <summary>
        ''' Copies all eight fields straight from the row, the stored password value included.
        ''' </summary>
        Public Sub New(ByVal row As ValriVio.Schema.UserRow)
            UserID = row.UserID
            DateStamp = row.DateStamp
            Email = row.Email
            FullName = row.FullName
            IsAdministrator = row.IsAdministrator
            IsLocked = row.IsLocked
            Name = row.Name
            Password = row.Password

            m_TaskProxy = New List(Of Task)()
        End Sub
#End Region

#Region "Public Properties"
        Public ReadOnly Property Tasks() As List(Of Task)
            Get
                Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksByUserID(UserID)
                Return Me.m_TaskProxy
            End Get
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub


        Public Function OrderTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Task)
            Dim s As String = ""
            ' A Nothing or empty column name, or one containing spaces or other punctuation, falls
            ' back to [UserID].
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[UserID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            ' Example: UserID 4, ColumnName "[DueDate]" and ASC "asc" give "[UserID]=4 ORDER BY
            ' [DueDate] asc".
            s = "[UserID]=" & UserID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksWhere(s)
            Return Me.m_TaskProxy
        End Function


        Public Sub RemoveTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Delete(o.TaskID)
        End Sub


        Public Sub RemoveAllTasks()
            ' Deletes the task rows themselves, not just their link to this user.
            m_TaskProxy.ForEach(AddressOf RemoveTask)
        End Sub


        Public Sub UpdateTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Update(o)
        End Sub

        Public Sub UpdateAllTasks()
            m_TaskProxy.ForEach(AddressOf UpdateTask)
        End Sub


        ''' <summary>
        ''' All eight fields appear in constructor order, the password masked. A Nothing in any
        ''' string field gives an empty string instead.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' ToString never reads Password and writes only a fixed mask. If Email, FullName or
            ' Name is Nothing, its ToString throws, and the catch returns an empty string for the
            ' whole result rather than for that one field.
            Try
                Dim sb As New StringBuilder()
                sb.Append("UserID=" & UserID.ToString & "::")
                sb.Append("DateStamp=" & DateStamp.ToString & "::")
                sb.Append("Email=" & Email.ToString & "::")
                sb.Append("FullName=" & FullName.ToString & "::")
                sb.Append("IsAdministrator=" & IsAdministrator.ToString & "::")
                sb.Append("IsLocked=" & IsLocked.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                sb.Append("Password=********::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
