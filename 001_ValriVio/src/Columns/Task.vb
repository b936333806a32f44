' Supplies the task column names as shared read-only properties, each column exposed once in
' square brackets and once as the bare name; the bracketed property is named after the column plus
' Column. It is the largest of these classes and repeats several other classes' strings exactly:
' TaskID appears in PersonTask, TaskFile and Expense, and PriorityID, ProjectID, StateID and
' UserID come from Priority, Project, State and User. Every getter returns a private shared field
' that only its initializer sets, and the private constructor means the type is never
' instantiated.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Task


    ''' <summary>
    ''' Private constructor; the type exists only to hold shared name strings.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' The TaskID pair is repeated verbatim in PersonTask, TaskFile and Expense, so a rename here
    ''' must be copied to each.
    ''' </summary>
    Private Shared m_TaskIDColumn As String = "[TaskID]"
    Public Shared ReadOnly Property TaskIDColumn As String
      Get
        Return m_TaskIDColumn
      End Get
    End Property

    Private Shared m_TaskID As String = "TaskID"
    Public Shared ReadOnly Property TaskID As String
      Get
        Return m_TaskID
      End Get
    End Property

    Private Shared m_CategoryIDColumn As String = "[CategoryID]"
    Public Shared ReadOnly Property CategoryIDColumn As String
      Get
        Return m_CategoryIDColumn
      End Get
    End Property

    Private Shared m_CategoryID As String = "CategoryID"
    Public Shared ReadOnly Property CategoryID As String
      Get
        Return m_CategoryID
      End Get
    End Property

    Private Shared m_CommentsColumn As String = "[Comments]"
    Public Shared ReadOnly Property CommentsColumn As String
      Get
        Return m_CommentsColumn
      End Get
    End Property

    Private Shared m_Comments As String = "Comments"
    Public Shared ReadOnly Property Comments As String
      Get
        Return m_Comments
      End Get
    End Property

    ''' <summary>
    ''' DateCompleted, DueDate and StartDate are separate columns, each with its own bracketed and
    ''' bare string.
    ''' </summary>
    Private Shared m_DateCompletedColumn As String = "[DateCompleted]"
    Public Shared ReadOnly Property DateCompletedColumn As String
      Get
        Return m_DateCompletedColumn
      End Get
    End Property

    Private Shared m_DateCompleted As String = "DateCompleted"
    Public Shared ReadOnly Property DateCompleted As String
      Get
        Return m_DateCompleted
      End Get
    End Property

    ''' <summary>
    ''' Task's column is DateModified, while Project has LastModified instead; each class defines
    ''' only its own, so use the property from the matching class.
    ''' </summary>
    Private Shared m_DateModifiedColumn As String = "[DateModified]"
    Public Shared ReadOnly Property DateModifiedColumn As String
      Get
        Return m_DateModifiedColumn
      End Get
    End Property

    Private Shared m_DateModified As String = "DateModified"
    Public Shared ReadOnly Property DateModified As String
      Get
        Return m_DateModified
      End Get
    End Property

    ''' <summary>
    ''' Datestamp with a lowercase s, matching Project; Expense and User spell it DateStamp, which
    ''' matters wherever names are compared case-sensitively.
    ''' </summary>
    Private Shared m_DatestampColumn As String = "[Datestamp]"
    Public Shared ReadOnly Property DatestampColumn As String
      Get
        Return m_DatestampColumn
      End Get
    End Property

    Private Shared m_Datestamp As String = "Datestamp"
    Public Shared ReadOnly Property Datestamp As String
      Get
        Return m_Datestamp
      End Get
    End Property

    ''' <summary>
    ''' Description also appears in Project and Team with identical strings, so the bare name alone
    ''' does not tell the classes apart.
    ''' </summary>
    Private Shared m_DescriptionColumn As String = "[Description]"
    Public Shared ReadOnly Property DescriptionColumn As String
      Get
        Return m_DescriptionColumn
      End Get
    End Property

    Private Shared m_Description As String = "Description"
    Public Shared ReadOnly Property Description As String
      Get
        Return m_Description
      End Get
    End Property

    Private Shared m_DueDateColumn As String = "[DueDate]"
    Public Shared ReadOnly Property DueDateColumn As String
      Get
        Return m_DueDateColumn
      End Get
    End Property

    Private Shared m_DueDate As String = "DueDate"
    Public Shared ReadOnly Property DueDate As String
      Get
        Return m_DueDate
      End Get
    End Property

    ''' <summary>
    ''' Duration and EstimatedHours are separate columns with separate name strings; nothing in this
    ''' class relates their values.
    ''' </summary>
    Private Shared m_DurationColumn As String = "[Duration]"
    Public Shared ReadOnly Property DurationColumn As String
      Get
        Return m_DurationColumn
      End Get
    End Property

    Private Shared m_Duration As String = "Duration"
    Public Shared ReadOnly Property Duration As String
      Get
        Return m_Duration
      End Get
    End Property

    Private Shared m_EstimatedHoursColumn As String = "[EstimatedHours]"
    Public Shared ReadOnly Property EstimatedHoursColumn As String
      Get
        Return m_EstimatedHoursColumn
      End Get
    End Property

    Private Shared m_EstimatedHours As String = "EstimatedHours"
    Public Shared ReadOnly Property EstimatedHours As String
      Get
        Return m_EstimatedHours
      End Get
    End Property

    ''' <summary>
    ''' Same strings as Project's IsDeleted pair.
    ''' </summary>
    Private Shared m_IsDeletedColumn As String = "[IsDeleted]"
    Public Shared ReadOnly Property IsDeletedColumn As String
      Get
        Return m_IsDeletedColumn
      End Get
    End Property

    Private Shared m_IsDeleted As String = "IsDeleted"
    Public Shared ReadOnly Property IsDeleted As String
      Get
        Return m_IsDeleted
      End Get
    End Property

    ''' <summary>
    ''' Every Columns class defines a Name pair with the same two strings, so Name never identifies
    ''' which class a value came from.
    ''' </summary>
    Private Shared m_NameColumn As String = "[Name]"
    Public Shared ReadOnly Property NameColumn As String
      Get
        Return m_NameColumn
      End Get
    End Property

    Private Shared m_Name As String = "Name"
    Public Shared ReadOnly Property Name As String
      Get
        Return m_Name
      End Get
    End Property

    Private Shared m_NumberColumn As String = "[Number]"
    Public Shared ReadOnly Property NumberColumn As String
      Get
        Return m_NumberColumn
      End Get
    End Property

    Private Shared m_Number As String = "Number"
    Public Shared ReadOnly Property Number As String
      Get
        Return m_Number
      End Get
    End Property

    ''' <summary>
    ''' ParentID has no counterpart in any other Columns class; its strings are defined only here.
    ''' </summary>
    Private Shared m_ParentIDColumn As String = "[ParentID]"
    Public Shared ReadOnly Property ParentIDColumn As String
      Get
        Return m_ParentIDColumn
      End Get
    End Property

    Private Shared m_ParentID As String = "ParentID"
    Public Shared ReadOnly Property ParentID As String
      Get
        Return m_ParentID
      End Get
    End Property

    ''' <summary>
    ''' Matches Priority.PriorityIDColumn and Priority.PriorityID exactly.
    ''' </summary>
    Private Shared m_PriorityIDColumn As String = "[PriorityID]"
    Public Shared ReadOnly Property PriorityIDColumn As String
      Get
        Return m_PriorityIDColumn
      End Get
    End Property

    Private Shared m_PriorityID As String = "PriorityID"
    Public Shared ReadOnly Property PriorityID As String
      Get
        Return m_PriorityID
      End Get
    End Property

    ''' <summary>
    ''' Progress and Risk, like every other entry, are only names; the class holds no values for
    ''' those columns.
    ''' </summary>
    Private Shared m_ProgressColumn As String = "[Progress]"
    Public Shared ReadOnly Property ProgressColumn As String
      Get
        Return m_ProgressColumn
      End Get
    End Property

    Private Shared m_Progress As String = "Progress"
    Public Shared ReadOnly Property Progress As String
      Get
        Return m_Progress
      End Get
    End Property

    ''' <summary>
    ''' Matches the ProjectID pair in Project; a rename there must be repeated here.
    ''' </summary>
    Private Shared m_ProjectIDColumn As String = "[ProjectID]"
    Public Shared ReadOnly Property ProjectIDColumn As String
      Get
        Return m_ProjectIDColumn
      End Get
    End Property

    Private Shared m_ProjectID As String = "ProjectID"
    Public Shared ReadOnly Property ProjectID As String
      Get
        Return m_ProjectID
      End Get
    End Property

    Private Shared m_RiskColumn As String = "[Risk]"
    Public Shared ReadOnly Property RiskColumn As String
      Get
        Return m_RiskColumn
      End Get
    End Property

    Private Shared m_Risk As String = "Risk"
    Public Shared ReadOnly Property Risk As String
      Get
        Return m_Risk
      End Get
    End Property

    Private Shared m_StartDateColumn As String = "[StartDate]"
    Public Shared ReadOnly Property StartDateColumn As String
      Get
        Return m_StartDateColumn
      End Get
    End Property

    Private Shared m_StartDate As String = "StartDate"
    Public Shared ReadOnly Property StartDate As String
      Get
        Return m_StartDate
      End Get
    End Property

    ''' <summary>
    ''' Matches the StateID pair in State.
    ''' </summary>
    Private Shared m_StateIDColumn As String = "[StateID]"
    Public Shared ReadOnly Property StateIDColumn As String
      Get
        Return m_StateIDColumn
      End Get
    End Property

    Private Shared m_StateID As String = "StateID"
    Public Shared ReadOnly Property StateID As String
      Get
        Return m_StateID
      End Get
    End Property

    ''' <summary>
    ''' Summary sits beside Description and Comments as a separate column, each with its own pair of
    ''' strings.
    ''' </summary>
    Private Shared m_SummaryColumn As String = "[Summary]"
    Public Shared ReadOnly Property SummaryColumn As String
      Get
        Return m_SummaryColumn
      End Get
    End Property

    Private Shared m_Summary As String = "Summary"
    Public Shared ReadOnly Property Summary As String
      Get
        Return m_Summary
      End Get
    End Property

    ''' <summary>
    ''' Matches the UserID pair in User; it is the last pair in this class that another Columns
    ''' class also defines.
    ''' </summary>
    Private Shared m_UserIDColumn As String = "[UserID]"
    Public Shared ReadOnly Property UserIDColumn As String
      Get
        Return m_UserIDColumn
      End Get
    End Property

    Private Shared m_UserID As String = "UserID"
    Public Shared ReadOnly Property UserID As String
      Get
        Return m_UserID
      End Get
    End Property

End Class
End Namespace
