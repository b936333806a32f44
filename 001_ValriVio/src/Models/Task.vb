' Holds one task's record: integer IDs for its category, parent, priority, project, state and
' user, plus text fields, five dates, numeric effort figures and a deletion flag. Values enter
' either through the empty constructor followed by setters or all at once through the
' twenty-two-argument constructor, whose parameters follow the field order. Nothing is computed or
' checked; every property reads or writes its own field. Name and PrimaryID override Common.Model
' members so base-class code can show and identify a task.
Imports System.ComponentModel

Namespace Models

    ''' <summary>
    ''' Serializable lets formatters copy all the private fields, and DataObject exposes the class
    ''' to design-time data-source tools.
    ''' </summary>
    <Serializable(), DataObject()> _
    Public Class Task
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' The key stays -1 until assigned; PrimaryID returns -1 for a new Task().
        ''' </summary>
        Private m_TaskID As Integer = -1
        ''' <summary>
        ''' CategoryID, PriorityID, StateID and UserID all start at 1, so a new task already refers
        ''' to ID 1 in each of them rather than to an unset value.
        ''' </summary>
        Private m_CategoryID As Integer = 1
        Private m_Comments As String = "--"
        ''' <summary>
        ''' All five date fields start at one fixed literal rather than Now(), unlike Project and
        ''' User, so every new Task gets identical dates no matter when it is created; a VB date
        ''' literal is always read month/day/year, whatever the culture.
        ''' </summary>
        Private m_DateCompleted As Date = #1/1/2009#
        Private m_DateModified As Date = #1/1/2009#
        Private m_Datestamp As Date = #1/1/2009#
        Private m_Description As String = "--"
        Private m_DueDate As Date = #1/1/2009#
        ''' <summary>
        ''' Duration, EstimatedHours and Progress are Double and start at 0; no unit or range is
        ''' enforced, so fractional or negative values are stored exactly as given.
        ''' </summary>
        Private m_Duration As Double = 0
        Private m_EstimatedHours As Double = 0
        Private m_IsDeleted As Boolean = False
        Private m_Name As String = "--"
        ''' <summary>
        ''' Number is a String, not a numeric type, so any text assigned to it is kept unchanged.
        ''' </summary>
        Private m_Number As String = "--"
        ''' <summary>
        ''' ParentID starts at 0 while ProjectID and TaskID start at -1, so code testing for an
        ''' unset value must compare against each field's own default.
        ''' </summary>
        Private m_ParentID As Integer = 0
        Private m_PriorityID As Integer = 1
        Private m_Progress As Double = 0
        Private m_ProjectID As Integer = -1
        ''' <summary>
        ''' Risk starts at 5, and its setter accepts any Integer without bounds.
        ''' </summary>
        Private m_Risk As Integer = 5
        Private m_StartDate As Date = #1/1/2009#
        Private m_StateID As Integer = 1
        Private m_Summary As String = "--"
        Private m_UserID As Integer = 1

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Keeps every initializer value, producing a placeholder task to fill in through the
        ''' setters.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Assigns each argument to its field in declaration order; several Date, Integer and
        ''' Double parameters sit side by side, so a swapped pair still compiles, and callers must
        ''' match this order exactly.
        ''' </summary>
        Public Sub New(ByVal TaskID As Integer, _
            ByVal CategoryID As Integer, _
            ByVal Comments As String, _
            ByVal DateCompleted As Date, _
            ByVal DateModified As Date, _
            ByVal Datestamp As Date, _
            ByVal Description As String, _
            ByVal DueDate As Date, _
            ByVal Duration As Double, _
            ByVal EstimatedHours As Double, _
            ByVal IsDeleted As Boolean, _
            ByVal Name As String, _
            ByVal Number As String, _
            ByVal ParentID As Integer, _
            ByVal PriorityID As Integer, _
            ByVal Progress As Double, _
            ByVal ProjectID As Integer, _
            ByVal Risk As Integer, _
            ByVal StartDate As Date, _
            ByVal StateID As Integer, _
            ByVal Summary As String, _
            ByVal UserID As Integer)

            m_TaskID = TaskID
            m_CategoryID = CategoryID
            m_Comments = Comments
            m_DateCompleted = DateCompleted
            m_DateModified = DateModified
            m_Datestamp = Datestamp
            m_Description = Description
            m_DueDate = DueDate
            m_Duration = Duration
            m_EstimatedHours = EstimatedHours
            m_IsDeleted = IsDeleted
            m_Name = Name
            m_Number = Number
            m_ParentID = ParentID
            m_PriorityID = PriorityID
            m_Progress = Progress
            m_ProjectID = ProjectID
            m_Risk = Risk
            m_StartDate = StartDate
            m_StateID = StateID
            m_Summary = Summary
            m_UserID = UserID
        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Declares TaskID as primary key, identity and non-nullable for data-source tools.
        ''' </summary>
        <DataObjectField(True, True, False)> _
        Public Property TaskID() As Integer
            Get
                Return m_TaskID
            End Get
            Set(ByVal Value As Integer)
                m_TaskID = Value
            End Set
        End Property

        Public Property CategoryID() As Integer
            Get
                Return m_CategoryID
            End Get
            Set(ByVal Value As Integer)
                m_CategoryID = Value
            End Set
        End Property

        Public Property Comments() As String
            Get
                Return m_Comments
            End Get
            Set(ByVal Value As String)
                m_Comments = Value
            End Set
        End Property

        Public Property DateCompleted() As Date
            Get
                Return m_DateCompleted
            End Get
            Set(ByVal Value As Date)
                m_DateCompleted = Value
            End Set
        End Property

        Public Property DateModified() As Date
            Get
                Return m_DateModified
            End Get
            Set(ByVal Value As Date)
                m_DateModified = Value
            End Set
        End Property

        Public Property Datestamp() As Date
            Get
                Return m_Datestamp
            End Get
            Set(ByVal Value As Date)
                m_Datestamp = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property

        Public Property DueDate() As Date
            Get
                Return m_DueDate
            End Get
            Set(ByVal Value As Date)
                m_DueDate = Value
            End Set
        End Property

        Public Property Duration() As Double
            Get
                Return m_Duration
            End Get
            Set(ByVal Value As Double)
                m_Duration = Value
            End Set
        End Property

        Public Property EstimatedHours() As Double
            Get
                Return m_EstimatedHours
            End Get
            Set(ByVal Value As Double)
                m_EstimatedHours = Value
            End Set
        End Property

        Public Property IsDeleted() As Boolean
            Get
                Return m_IsDeleted
            End Get
            Set(ByVal Value As Boolean)
                m_IsDeleted = Value
            End Set
        End Property

        ''' <summary>
        ''' Overrides the base Name so base-typed code shows the task name.
        ''' </summary>
        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property Number() As String
            Get
                Return m_Number
            End Get
            Set(ByVal Value As String)
                m_Number = Value
            End Set
        End Property

        Public Property ParentID() As Integer
            Get
                Return m_ParentID
            End Get
            Set(ByVal Value As Integer)
                m_ParentID = Value
            End Set
        End Property

        Public Property PriorityID() As Integer
            Get
                Return m_PriorityID
            End Get
            Set(ByVal Value As Integer)
                m_PriorityID = Value
            End Set
        End Property

        Public Property Progress() As Double
            Get
                Return m_Progress
            End Get
            Set(ByVal Value As Double)
                m_Progress = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds a project key; its -1 default is the same value a Project built with New() reports
        ''' from PrimaryID.
        ''' </summary>
        Public Property ProjectID() As Integer
            Get
                Return m_ProjectID
            End Get
            Set(ByVal Value As Integer)
                m_ProjectID = Value
            End Set
        End Property

        Public Property Risk() As Integer
            Get
                Return m_Risk
            End Get
            Set(ByVal Value As Integer)
                m_Risk = Value
            End Set
        End Property

        Public Property StartDate() As Date
            Get
                Return m_StartDate
            End Get
            Set(ByVal Value As Date)
                m_StartDate = Value
            End Set
        End Property

        Public Property StateID() As Integer
            Get
                Return m_StateID
            End Get
            Set(ByVal Value As Integer)
                m_StateID = Value
            End Set
        End Property

        Public Property Summary() As String
            Get
                Return m_Summary
            End Get
            Set(ByVal Value As String)
                m_Summary = Value
            End Set
        End Property

        Public Property UserID() As Integer
            Get
                Return m_UserID
            End Get
            Set(ByVal Value As Integer)
                m_UserID = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only alias of TaskID; setting TaskID changes what base-class code sees here.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_TaskID
            End Get
        End Property

#End Region

    End Class

End Namespace
