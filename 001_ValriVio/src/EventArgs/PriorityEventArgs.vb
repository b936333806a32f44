' Packages a priority record for events, along with a filter condition on the priority key column
' and the fixed domain and title that the base event-args type exposes. Each constructor fixes the
' record before calling InitializeFilter, so the filter is derived once, from the record as it
' stands then.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "PriorityEventArgs Class"
    ''' <summary>
    ''' Event arguments for Priorities.
    ''' </summary>
    Public Class PriorityEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        ''' <summary>
        ''' With no record, InitializeFilter takes its fallback branch and Filter becomes the key
        ''' column followed by "&gt;0".
        ''' </summary>
        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' No lookup happens for zero or negative IDs. For example, -3 leaves the record Nothing
        ''' and builds the "&gt;0" filter.
        ''' </summary>
        Public Sub New(ByVal PriorityID As Integer)
            If PriorityID > 0 Then
                m_Priority = PriorityManager.GetByPrimaryKey(PriorityID)
            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Priority)
            m_Priority = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Later assignments here leave Filter untouched; the filter reflects only the record given
        ''' or loaded at construction.
        ''' </summary>
        Private m_Priority As Business.Priority
        Public Property Priority() As Business.Priority
            Get
                Return m_Priority
            End Get
            Set(ByVal Value As Business.Priority)
                m_Priority = Value
            End Set
        End Property

        Private m_Filter As String = String.Empty
        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal Value As String)
                m_Filter = Value
            End Set
        End Property

        ''' <summary>
        ''' A constant for this class, so code holding only the base type can tell which kind of
        ''' record it received.
        ''' </summary>
        Public Overrides ReadOnly Property Domain() As Common.Domains
            Get
                Return Domains.Priorities
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Priority
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' The exact-match form is used only when a record exists and its ID is positive; ID 5
            ' gives the column name plus "=5".
            If Not IsNothing(m_Priority) AndAlso m_Priority.PriorityID > 0 Then
                m_Filter = Columns.Priority.PriorityIDColumn & "=" & m_Priority.PriorityID.ToString
            Else
                m_Filter = Columns.Priority.PriorityIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
