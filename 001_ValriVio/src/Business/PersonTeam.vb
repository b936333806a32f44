' Wraps a row linking a person to a team and turns PersonID and TeamID into Person and Team
' objects on first read. A getter calls its loader only while its field is Nothing. The loader
' asks PersonManager or TeamManager only when the ID is positive. A setter stores the given object
' and skips the lookup, leaving PersonID or TeamID as they were.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class PersonTeam
        Inherits ValriVio.Models.PersonTeam

        '''<summary>
        '''Class properties
        '''</summary>
        Public Property Person() As Person
            Get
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

        Public Property Team() As Team
            Get
                ' A TeamID of 0 or less, or a lookup returning Nothing, leaves the result Nothing,
                ' so each later read queries again.
                If m_Team Is Nothing Then
                    LazyLoadTeam()
                End If
                Return m_Team
            End Get
            Set(ByVal value As Team)
                m_Team = value
            End Set
        End Property
        Private m_Team As Team


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal PersonTeamID As Integer, ByVal Name As String, ByVal PersonID As Integer, ByVal TeamID As Integer)
            Me.PersonTeamID = PersonTeamID
            Me.Name = Name
            Me.PersonID = PersonID
            Me.TeamID = TeamID
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As PersonTeamRow)
            PersonTeamID = row.PersonTeamID
            Name = row.Name
            PersonID = row.PersonID
            TeamID = row.TeamID
        End Sub

        Private Sub InitializeClass()
        End Sub


        Private Sub LazyLoadPerson()
            If PersonID > 0 Then
                m_Person = PersonManager.GetByPrimaryKey(PersonID)
            End If
        End Sub

        Private Sub LazyLoadTeam()
            ' The positive-ID check keeps 0 and negative values from reaching TeamManager.
            If TeamID > 0 Then
                m_Team = TeamManager.GetByPrimaryKey(TeamID)
            End If
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("PersonTeamID=" & PersonTeamID.ToString() & "::")
                ' If Name is Nothing this throws and the Catch returns an empty string; otherwise
                ' PersonTeamID 1, Name "Core", PersonID 6 and TeamID 3 give
                ' "PersonTeamID=1::Name=Core::PersonID=6::TeamID=3::".
                result.Append("Name=" & Name.ToString() & "::")
                result.Append("PersonID=" & PersonID.ToString() & "::")
                result.Append("TeamID=" & TeamID.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
