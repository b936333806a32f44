' Bundles a task-file record for events with a filter condition on the task-file key column, and
' supplies the fixed domain and title through the base event-args overrides. Every constructor
' resolves the record and then calls InitializeFilter, so Filter describes that one record when
' its ID is positive and falls back to a ">0" condition otherwise.
#Region "Namespaces"

Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.Columns
Imports ValriVio.Common
#End Region

Namespace EventArgs

#Region "TaskFileEventArgs Class"
    ''' <summary>
    ''' Event arguments for TaskFiles.
    ''' </summary>
    Public Class TaskFileEventArgs
        Inherits Common.EventArgs

#Region "Constructors"

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' Only positive IDs reach the manager; -1 or 0 produces a Nothing record and the "&gt;0"
        ''' filter.
        ''' </summary>
        Public Sub New(ByVal TaskFileID As Integer)
            If TaskFileID > 0 Then
                m_TaskFile = TaskFileManager.GetByPrimaryKey(TaskFileID)
            End If
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' Passing Nothing here is handled: InitializeFilter sees the missing record and builds the
        ''' "&gt;0" condition.
        ''' </summary>
        Public Sub New(ByVal biz As Business.TaskFile)
            m_TaskFile = biz
            InitializeFilter()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Assigning through this property leaves Filter as computed at construction.
        ''' </summary>
        Private m_TaskFile As Business.TaskFile
        Public Property TaskFile() As Business.TaskFile
            Get
                Return m_TaskFile
            End Get
            Set(ByVal Value As Business.TaskFile)
                m_TaskFile = Value
            End Set
        End Property

        ''' <summary>
        ''' The starting empty string is always replaced by InitializeFilter before construction
        ''' finishes.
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
                Return Domains.TaskFiles
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.TaskFile
            End Get
        End Property
#End Region

#Region "Methods"

        Private Sub InitializeFilter()
            ' Both conditions are required for the exact form; TaskFileID 9 gives the column name
            ' followed by "=9".
            If Not IsNothing(m_TaskFile) AndAlso m_TaskFile.TaskFileID > 0 Then
                m_Filter = Columns.TaskFile.TaskFileIDColumn & "=" & m_TaskFile.TaskFileID.ToString
            Else
                m_Filter = Columns.TaskFile.TaskFileIDColumn & ">0"
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
