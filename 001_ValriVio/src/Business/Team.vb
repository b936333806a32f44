' Wraps a team record with two child collections, its person-team links and its projects, each
' read fresh from its manager by TeamID. Both collections follow the same cycle. Reading the
' property or calling the OrderXBy method stores the list in a proxy field. The RemoveAll and
' UpdateAll methods then act on that stored list, so they do nothing until one of the first two
' has run.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Business

    Public Class Team
        Inherits ValriVio.Models.Team

#Region "Member Variables"
        'Foreign object references
        'Lists
        Private m_PersonTeamProxy As List(Of PersonTeam) = Nothing
        Private m_ProjectProxy As List(Of Project) = Nothing
#End Region

#Region "Constructors"
        Public Sub New()
            Call Me.InitializeClass()
            m_PersonTeamProxy = New List(Of PersonTeam)()
            m_ProjectProxy = New List(Of Project)()
        End Sub

        ''' <summary>
        ''' MyBase is needed because the parameters share the property names; without it each line
        ''' would assign a parameter to itself.
        ''' </summary>
        Public Sub New(ByVal TeamID As Integer, ByVal Description As String, ByVal Name As String)

            MyBase.TeamID = TeamID
            MyBase.Description = Description
            MyBase.Name = Name

            m_PersonTeamProxy = New List(Of PersonTeam)()
            m_ProjectProxy = New List(Of Project)()
        End Sub

        Public Sub New(ByVal row As ValriVio.Schema.TeamRow)
            TeamID = row.TeamID
            Description = row.Description
            Name = row.Name

            m_PersonTeamProxy = New List(Of PersonTeam)()
            m_ProjectProxy = New List(Of Project)()
        End Sub
#End Region

#Region "Public Properties"
        Public ReadOnly Property PersonTeams() As List(Of PersonTeam)
            Get
                Me.m_PersonTeamProxy = ValriVio.Managers.PersonTeamManager.GetPersonTeamsByTeamID(TeamID)
                Return Me.m_PersonTeamProxy
            End Get
        End Property

        Public ReadOnly Property Projects() As List(Of Project)
            Get
                Me.m_ProjectProxy = ValriVio.Managers.ProjectManager.GetProjectsByTeamID(TeamID)
                Return Me.m_ProjectProxy
            End Get
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub


        Public Function OrderPersonTeamsBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of PersonTeam)
            Dim s As String = ""
            ' Nothing becomes an empty string, which fails the one-or-more pattern. Spaces or
            ' other punctuation also fail, and in each case the sort uses [TeamID].
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[TeamID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            s = "[TeamID]=" & TeamID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_PersonTeamProxy = ValriVio.Managers.PersonTeamManager.GetPersonTeamsWhere(s)
            Return Me.m_PersonTeamProxy
        End Function


        Public Function OrderProjectsBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Project)
            Dim s As String = ""
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[TeamID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            ' Example: TeamID 3, ColumnName "[Name]" and ASC "" give "[TeamID]=3 ORDER BY [Name]
            ' ", ending in the space before the empty direction.
            s = "[TeamID]=" & TeamID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_ProjectProxy = ValriVio.Managers.ProjectManager.GetProjectsWhere(s)
            Return Me.m_ProjectProxy
        End Function


        Public Sub RemovePersonTeam(ByVal o As PersonTeam)
            ValriVio.Managers.PersonTeamManager.Delete(o.PersonTeamID)
        End Sub


        Public Sub RemoveAllPersonTeams()
            ' Deletes each person-team row in the stored list; the list itself is not cleared.
            m_PersonTeamProxy.ForEach(AddressOf RemovePersonTeam)
        End Sub


        Public Sub UpdatePersonTeam(ByVal o As PersonTeam)
            ValriVio.Managers.PersonTeamManager.Update(o)
        End Sub

        Public Sub UpdateAllPersonTeams()
            m_PersonTeamProxy.ForEach(AddressOf UpdatePersonTeam)
        End Sub


        Public Sub RemoveProject(ByVal o As Project)
            ' Deletes the project row only; this class does nothing with that project's tasks.
            ValriVio.Managers.ProjectManager.Delete(o.ProjectID)
        End Sub


        Public Sub RemoveAllProjects()
            ' Only projects held by the last Projects read or OrderProjectsBy call are deleted, so
            ' projects added to the team since then are not touched.
            m_ProjectProxy.ForEach(AddressOf RemoveProject)
        End Sub


        Public Sub UpdateProject(ByVal o As Project)
            ValriVio.Managers.ProjectManager.Update(o)
        End Sub

        Public Sub UpdateAllProjects()
            m_ProjectProxy.ForEach(AddressOf UpdateProject)
        End Sub


        Public Overrides Function ToString() As String
            ' A Nothing Description or Name makes the whole result an empty string.
            Try
                Dim sb As New StringBuilder()
                sb.Append("TeamID=" & TeamID.ToString & "::")
                sb.Append("Description=" & Description.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
