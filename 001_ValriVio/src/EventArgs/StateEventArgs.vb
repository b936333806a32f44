' Holds a state record for events, plus a filter condition on the state key column and the
' constant domain and title that identify these arguments. The constructors differ only in how the
' record is obtained: none, by ID through the manager, or passed in. Each then derives the filter
' from that record through InitializeFilter.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "StateEventArgs Class"
    ''' <summary>
    ''' Event arguments for States.
    ''' </summary>
    Public Class StateEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' A non-positive ID bypasses the manager, leaving the record Nothing. The filter is then
        ''' the "&gt;0" form, which excludes nothing positive.
        ''' </summary>
        Public Sub New(ByVal StateID As Integer)
            If StateID > 0 Then
                m_State = StateManager.GetByPrimaryKey(StateID)
            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.State)
            m_State = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Filter is not rebuilt when this property is assigned, so the two can drift apart after
        ''' construction.
        ''' </summary>
        Private m_State As Business.State
        Public Property State() As Business.State
            Get
                Return m_State
            End Get
            Set(ByVal Value As Business.State)
                m_State = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores any text unchecked, replacing what InitializeFilter computed.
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
                Return Domains.States
            End Get
        End Property

        ''' <summary>
        ''' Returns a fixed title for the state kind, independent of which record is held.
        ''' </summary>
        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.State
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' The record must be present and carry a positive ID for the "=" form. StateID 3
            ' yields the column name followed by "=3"; otherwise the condition is the column name
            ' followed by ">0".
            If Not IsNothing(m_State) AndAlso m_State.StateID > 0 Then
                m_Filter = Columns.State.StateIDColumn & "=" & m_State.StateID.ToString
            Else
                m_Filter = Columns.State.StateIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
