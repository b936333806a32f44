' Wraps a project record for events, with a filter condition on the project key column and the
' fixed domain and title expected by the base event-args type. Every constructor ends by calling
' InitializeFilter, which reads the record just stored to choose between an exact-ID condition and
' a ">0" condition.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "ProjectEventArgs Class"
	''' <summary>
	''' Event arguments for Projects.
	''' </summary>
	Public Class ProjectEventArgs
		Inherits Common.EventArgs

#Region "Constructors"

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' The lookup runs only for positive IDs, so passing 0 gives a Nothing record and the
        ''' "&gt;0" filter without touching the manager.
        ''' </summary>
        Public Sub New(ByVal ProjectID As Integer)
            If ProjectID > 0 Then
                m_Project = ProjectManager.GetByPrimaryKey(ProjectID)
            End If
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' The supplied object is stored as given; if it is Nothing or its ID is not positive, the
        ''' filter takes the "&gt;0" form.
        ''' </summary>
        Public Sub New(ByVal biz As Business.Project)
            m_Project = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Replacing the record after construction does not recompute Filter.
        ''' </summary>
        Private m_Project As Business.Project
        Public Property Project() As Business.Project
            Get
                Return m_Project
            End Get
            Set(ByVal Value As Business.Project)
                m_Project = Value
            End Set
        End Property

        ''' <summary>
        ''' Every constructor replaces this initial empty value.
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
                Return Domains.Projects
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Project
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' The IsNothing test comes first and AndAlso short-circuits, so ProjectID is never
            ' read on a missing record; ID 40 gives the column name then "=40".
            If Not IsNothing(m_Project) AndAlso m_Project.ProjectID > 0 Then
                m_Filter = Columns.Project.ProjectIDColumn & "=" & m_Project.ProjectID.ToString
            Else
                m_Filter = Columns.Project.ProjectIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
