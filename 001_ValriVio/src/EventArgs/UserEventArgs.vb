' Conveys a user record through events, together with a filter condition on the user key column
' and the fixed domain and title reported to the base event-args type. Each constructor sets or
' loads the record before InitializeFilter runs, and that method alone produces Filter from the
' record's ID.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "UserEventArgs Class"
    ''' <summary>
    ''' Event arguments for Users.
    ''' </summary>
    Public Class UserEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        ''' <summary>
        ''' Leaves User as Nothing, so Filter comes out as the key column followed by "&gt;0".
        ''' </summary>
        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' The manager is consulted only for IDs above zero; UserID 0 builds the "&gt;0" filter
        ''' with no lookup.
        ''' </summary>
        Public Sub New(ByVal UserID As Integer)
            If UserID > 0 Then
                m_User = UserManager.GetByPrimaryKey(UserID)
            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.User)
            m_User = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Assigning User after construction does not update Filter.
        ''' </summary>
        Private m_User As Business.User
        Public Property User() As Business.User
            Get
                Return m_User
            End Get
            Set(ByVal Value As Business.User)
                m_User = Value
            End Set
        End Property

        ''' <summary>
        ''' Always replaced by the constructors; any later assignment overrides the derived
        ''' condition.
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
                Return Domains.Users
            End Get
        End Property

        ''' <summary>
        ''' A constant title for the user kind, unaffected by which user is held.
        ''' </summary>
        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.User
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' With a user whose ID is 15, the filter is the column name plus "=15"; a missing user
            ' or a non-positive ID gives the ">0" form.
            If Not IsNothing(m_User) AndAlso m_User.UserID > 0 Then
                m_Filter = Columns.User.UserIDColumn & "=" & m_User.UserID.ToString
            Else
                m_Filter = Columns.User.UserIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
