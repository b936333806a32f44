' Passes a team record through events along with a filter condition on the team key column and the
' team-specific domain and title overrides. The three constructors share one sequence: set the
' record (or leave it Nothing), then let InitializeFilter derive the condition from it. Later
' changes to the record do not touch the filter.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "TeamEventArgs Class"
    ''' <summary>
    ''' Event arguments for Teams.
    ''' </summary>
    Public Class TeamEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' A positive ID such as 4 is loaded through the manager; zero or less skips the lookup and
        ''' yields the "&gt;0" filter.
        ''' </summary>
        Public Sub New(ByVal TeamID As Integer)
            If TeamID > 0 Then
                m_Team = TeamManager.GetByPrimaryKey(TeamID)
            End If
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' The passed object's ID decides the filter form; a new, unsaved team with ID 0 gets
        ''' "&gt;0".
        ''' </summary>
        Public Sub New(ByVal biz As Business.Team)
            m_Team = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        Private m_Team As Business.Team
        Public Property Team() As Business.Team
            Get
                Return m_Team
            End Get
            Set(ByVal Value As Business.Team)
                m_Team = Value
            End Set
        End Property

        ''' <summary>
        ''' Overwritten in every constructor; a caller may still assign a custom condition.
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
                Return Domains.Teams
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Team
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' Returns the column name followed by "=" and the ID when the team exists with a
            ' positive ID, for example "=4", and the ">0" form otherwise.
            If Not IsNothing(m_Team) AndAlso m_Team.TeamID > 0 Then
                m_Filter = Columns.Team.TeamIDColumn & "=" & m_Team.TeamID.ToString
            Else
                m_Filter = Columns.Team.TeamIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
