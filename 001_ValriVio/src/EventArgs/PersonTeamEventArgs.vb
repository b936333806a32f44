' Carries one person-team record through events, together with a filter condition on its key
' column and the fixed domain and title that mark the kind of record. Each constructor first
' settles the record and then calls InitializeFilter, so Filter matches the record present at
' construction.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "PersonTeamEventArgs Class"
	''' <summary>
	''' Event arguments for PersonTeams.
	''' </summary>
	Public Class PersonTeamEventArgs
		Inherits Common.EventArgs

#Region "Constructors"

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' An ID of zero or less skips the manager lookup, so the record stays Nothing and Filter
        ''' takes the "&gt;0" form. A positive ID is looked up first, and the filter then uses the
        ''' ID of the loaded record.
        ''' </summary>
        Public Sub New(ByVal PersonTeamID As Integer)
            If PersonTeamID > 0 Then
                m_PersonTeam = PersonTeamManager.GetByPrimaryKey(PersonTeamID)
            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.PersonTeam)
            m_PersonTeam = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Assigning a record through this property does not rebuild Filter, because only the
        ''' constructors run InitializeFilter.
        ''' </summary>
        Private m_PersonTeam As Business.PersonTeam
        Public Property PersonTeam() As Business.PersonTeam
            Get
                Return m_PersonTeam
            End Get
            Set(ByVal Value As Business.PersonTeam)
                m_PersonTeam = Value
            End Set
        End Property

        ''' <summary>
        ''' The empty value never survives construction, since every constructor overwrites it; the
        ''' setter lets a caller replace the computed condition outright.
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
                Return Domains.PersonTeams
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.PersonTeam
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' Both checks must pass for the exact-match form: ID 12 yields the column name
            ' followed by "=12", while a record whose ID is 0 falls back to ">0".
            If Not IsNothing(m_PersonTeam) AndAlso m_PersonTeam.PersonTeamID > 0 Then
                m_Filter = Columns.PersonTeam.PersonTeamIDColumn & "=" & m_PersonTeam.PersonTeamID.ToString
            Else
                m_Filter = Columns.PersonTeam.PersonTeamIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
