' Supplies the column names of the person-task link records as shared read-only properties, each
' given once in square brackets and once bare. Besides its own key and name, it carries PersonID
' and TaskID, repeating the exact strings that Person and Task define.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class PersonTask


    ''' <summary>
    ''' Private constructor; the class is only a set of shared names and is never instantiated.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


    Private Shared m_PersonTaskIDColumn As String = "[PersonTaskID]"
    Public Shared ReadOnly Property PersonTaskIDColumn As String
      Get
        Return m_PersonTaskIDColumn
      End Get
    End Property

    Private Shared m_PersonTaskID As String = "PersonTaskID"
    Public Shared ReadOnly Property PersonTaskID As String
      Get
        Return m_PersonTaskID
      End Get
    End Property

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

    ''' <summary>
    ''' Same strings as Person.PersonIDColumn and Person.PersonID; a rename in one class must be
    ''' mirrored here, and the TaskID pair below likewise follows Task.
    ''' </summary>
    Private Shared m_PersonIDColumn As String = "[PersonID]"
    Public Shared ReadOnly Property PersonIDColumn As String
      Get
        Return m_PersonIDColumn
      End Get
    End Property

    Private Shared m_PersonID As String = "PersonID"
    Public Shared ReadOnly Property PersonID As String
      Get
        Return m_PersonID
      End Get
    End Property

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

End Class
End Namespace
