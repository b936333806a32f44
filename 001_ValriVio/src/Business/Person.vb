' Wraps a person record and reaches two child lists keyed by its PersonID: person-task rows
' through PersonTaskManager and person-team rows through PersonTeamManager. Each list has its own
' proxy field, filled only by its property getter or its Order...By method. The matching RemoveAll
' and UpdateAll methods walk that field alone. The two lists never affect each other, and both
' start empty after construction, so a bulk call does nothing until its list has been loaded.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class Person
        Inherits ValriVio.Models.Person

        '''<summary>
        '''Class properties
        '''</summary>
        Private m_PersonTaskProxy As List(Of PersonTask) = Nothing
        ''' <summary>
        ''' Queries again on every read and overwrites the proxy, so a later RemoveAllPersonTasks
        ''' acts on this result.
        ''' </summary>
        Public ReadOnly Property PersonTasks() As List(Of PersonTask)
            Get
                m_PersonTaskProxy = PersonTaskManager.GetPersonTasksByPersonID(PersonID)
                Return m_PersonTaskProxy
            End Get
        End Property

        Private m_PersonTeamProxy As List(Of PersonTeam) = Nothing
        Public ReadOnly Property PersonTeams() As List(Of PersonTeam)
            Get
                m_PersonTeamProxy = PersonTeamManager.GetPersonTeamsByPersonID(PersonID)
                Return m_PersonTeamProxy
            End Get
        End Property


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
            m_PersonTaskProxy = New List(Of PersonTask)
            m_PersonTeamProxy = New List(Of PersonTeam)
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal PersonID As Integer, ByVal Name As String)
            Me.PersonID = PersonID
            Me.Name = Name
            m_PersonTaskProxy = New List(Of PersonTask)
            m_PersonTeamProxy = New List(Of PersonTeam)
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As Schema.PersonRow)
            PersonID = row.PersonID
            Name = row.Name
            m_PersonTaskProxy = New List(Of PersonTask)
            m_PersonTeamProxy = New List(Of PersonTeam)
        End Sub

        Private Sub InitializeClass()
        End Sub


        ''' <summary>
        ''' ColumnName "Name" with ASC "DESC" and PersonID 6 gives "[PersonID]=6 ORDER BY [Name]
        ''' DESC"; anything other than a trimmed, case-insensitive "DESC" gives ASC.
        ''' </summary>
        Public Function OrderPersonTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of PersonTask)
            Dim strWhere As String = ""
            Dim strOrder As String = "ASC"
            If String.Compare(Trim(ASC), "DESC", True) = 0 Then strOrder = "DESC"
            ' Appending "" turns a Nothing column into an empty string, and stripping [ and ]
            ' leaves exactly one bracket pair around the name.
            strWhere = "[PersonID]=" & PersonID.ToString & " ORDER BY [" & Replace(Replace(ColumnName & "", "[", ""), "]", "") & "] " & strOrder
            m_PersonTaskProxy = PersonTaskManager.GetPersonTasksWhere(strWhere)
            Return m_PersonTaskProxy
        End Function


        ''' <summary>
        ''' Builds the same PersonID filter as OrderPersonTasksBy but stores its result in the team
        ''' proxy, leaving the task proxy untouched.
        ''' </summary>
        Public Function OrderPersonTeamsBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of PersonTeam)
            Dim strWhere As String = ""
            Dim strOrder As String = "ASC"
            If String.Compare(Trim(ASC), "DESC", True) = 0 Then strOrder = "DESC"
            strWhere = "[PersonID]=" & PersonID.ToString & " ORDER BY [" & Replace(Replace(ColumnName & "", "[", ""), "]", "") & "] " & strOrder
            m_PersonTeamProxy = PersonTeamManager.GetPersonTeamsWhere(strWhere)
            Return m_PersonTeamProxy
        End Function

        Public Sub RemovePersonTask(ByVal o As PersonTask)
            PersonTaskManager.Delete(o.PersonTaskID)
        End Sub

        ''' <summary>
        ''' Deletes by PersonTaskID for each stored row; the stored list keeps its entries
        ''' afterwards.
        ''' </summary>
        Public Sub RemoveAllPersonTasks()
            m_PersonTaskProxy.ForEach(AddressOf Me.RemovePersonTask)
        End Sub


        Public Sub UpdatePersonTask(ByVal o As PersonTask)
            PersonTaskManager.Update(o)
        End Sub

        Public Sub UpdateAllPersonTasks()
            m_PersonTaskProxy.ForEach(AddressOf Me.UpdatePersonTask)
        End Sub

        Public Sub RemovePersonTeam(ByVal o As PersonTeam)
            PersonTeamManager.Delete(o.PersonTeamID)
        End Sub

        Public Sub RemoveAllPersonTeams()
            m_PersonTeamProxy.ForEach(AddressOf Me.RemovePersonTeam)
        End Sub


        Public Sub UpdatePersonTeam(ByVal o As PersonTeam)
            PersonTeamManager.Update(o)
        End Sub

        ''' <summary>
        ''' Sends each stored person-team row to PersonTeamManager.Update in list order.
        ''' </summary>
        Public Sub UpdateAllPersonTeams()
            m_PersonTeamProxy.ForEach(AddressOf Me.UpdatePersonTeam)
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("PersonID=" & PersonID.ToString() & "::")
                ' A Nothing Name throws here and the method returns an empty string.
                result.Append("Name=" & Name.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
