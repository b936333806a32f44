' Wraps a project record with navigation to related rows, all fetched through the shared manager
' classes. Display and Team are looked up on first read and then cached. Tasks runs a fresh query
' on every read and stores the result in m_TaskProxy, and OrderTasksBy fills the same field.
' RemoveAllTasks and UpdateAllTasks act only on what that list last held, so one of those two must
' run first.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Business

    Public Class Project
        Inherits ValriVio.Models.Project

#Region "Member Variables"
        'Foreign object references
        Private m_Display As Display
        Private m_Team As Team
        'Lists
        Private m_TaskProxy As List(Of Task) = Nothing
#End Region

#Region "Constructors"
        Public Sub New()
            Call Me.InitializeClass()
            m_TaskProxy = New List(Of Task)()
        End Sub

        ''' <summary>
        ''' The parameter names match the inherited properties, so each assignment needs MyBase; an
        ''' unqualified ProjectID = ProjectID would only assign the parameter to itself.
        ''' </summary>
        Public Sub New(ByVal ProjectID As Integer, ByVal DateCreated As DateTime, ByVal Datestamp As DateTime, ByVal Description As String, ByVal DisplayID As Integer, ByVal FileUrl As String, ByVal IsArchived As Boolean, ByVal IsDeleted As Boolean, ByVal LastModified As DateTime, ByVal Name As String, ByVal TeamID As Integer)

            MyBase.ProjectID = ProjectID
            MyBase.DateCreated = DateCreated
            MyBase.Datestamp = Datestamp
            MyBase.Description = Description
            MyBase.DisplayID = DisplayID
            MyBase.FileUrl = FileUrl
            MyBase.IsArchived = IsArchived
            MyBase.IsDeleted = IsDeleted
            MyBase.LastModified = LastModified
            MyBase.Name = Name
            MyBase.TeamID = TeamID

            m_TaskProxy = New List(Of Task)()
        End Sub

        Public Sub New(ByVal row As ValriVio.Schema.ProjectRow)
            ProjectID = row.ProjectID
            DateCreated = row.DateCreated
            Datestamp = row.Datestamp
            Description = row.Description
            DisplayID = row.DisplayID
            FileUrl = row.FileUrl
            IsArchived = row.IsArchived
            IsDeleted = row.IsDeleted
            LastModified = row.LastModified
            Name = row.Name
            TeamID = row.TeamID

            m_TaskProxy = New List(Of Task)()
        End Sub
#End Region

#Region "Public Properties"
        Public Property Display() As Display
            Get
                ' The lookup runs only while the field is Nothing. If DisplayID is zero or less,
                ' or the manager returns Nothing, the field stays Nothing, so each later read
                ' checks again.
                If (Me.m_Display Is Nothing) Then Call Me.LazyLoadDisplay()
                Return Me.m_Display
            End Get
            Set(ByVal value As Display)
                ' Assigning does not change DisplayID. While a value is held, the getter will not
                ' reload; assigning Nothing makes the next read load from DisplayID again.
                Me.m_Display = value
            End Set
        End Property

        Public Property Team() As Team
            Get
                If (Me.m_Team Is Nothing) Then Call Me.LazyLoadTeam()
                Return Me.m_Team
            End Get
            Set(ByVal value As Team)
                Me.m_Team = value
            End Set
        End Property

        Public ReadOnly Property Tasks() As List(Of Task)
            Get
                Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksByProjectID(ProjectID)
                Return Me.m_TaskProxy
            End Get
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub


        Public Function OrderTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Task)
            Dim s As String = ""
            ' Appending an empty string turns Nothing into an empty string, which fails because +
            ' needs at least one character. Only word characters, square brackets and dots pass;
            ' anything else sorts by [ProjectID].
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[ProjectID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            ' Example: ProjectID 7, ColumnName "Name desc" and ASC "DESC". The space fails the
            ' pattern, so the filter becomes "[ProjectID]=7 ORDER BY [ProjectID] DESC". An ASC
            ' other than ASC, DESC or empty, in any case, is dropped.
            s = "[ProjectID]=" & ProjectID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_TaskProxy = ValriVio.Managers.TaskManager.GetTasksWhere(s)
            Return Me.m_TaskProxy
        End Function


        Public Sub RemoveTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Delete(o.TaskID)
        End Sub


        Public Sub RemoveAllTasks()
            ' Walks the list from the last Tasks read or OrderTasksBy call. Before either, it is
            ' the constructor's empty list and nothing is deleted.
            m_TaskProxy.ForEach(AddressOf RemoveTask)
        End Sub


        Public Sub UpdateTask(ByVal o As Task)
            ValriVio.Managers.TaskManager.Update(o)
        End Sub

        Public Sub UpdateAllTasks()
            m_TaskProxy.ForEach(AddressOf UpdateTask)
        End Sub



        Private Sub LazyLoadDisplay()
            If (DisplayID > 0) Then Me.m_Display = ValriVio.Managers.DisplayManager.GetByPrimaryKey(DisplayID)
        End Sub

        Private Sub LazyLoadTeam()
            If (TeamID > 0) Then Me.m_Team = ValriVio.Managers.TeamManager.GetByPrimaryKey(TeamID)
        End Sub

        Public Overrides Function ToString() As String
            ' Writes Name=value pairs that each end in "::", including the last. A Nothing
            ' Description, FileUrl or Name throws on ToString, and the catch then returns an empty
            ' string for the whole result.
            Try
                Dim sb As New StringBuilder()
                sb.Append("ProjectID=" & ProjectID.ToString & "::")
                sb.Append("DateCreated=" & DateCreated.ToString & "::")
                sb.Append("Datestamp=" & Datestamp.ToString & "::")
                sb.Append("Description=" & Description.ToString & "::")
                sb.Append("DisplayID=" & DisplayID.ToString & "::")
                sb.Append("FileUrl=" & FileUrl.ToString & "::")
                sb.Append("IsArchived=" & IsArchived.ToString & "::")
                sb.Append("IsDeleted=" & IsDeleted.ToString & "::")
                sb.Append("LastModified=" & LastModified.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                sb.Append("TeamID=" & TeamID.ToString & "::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
