' Supplies the task-file column names as shared read-only properties, each column given once in
' square brackets and once bare. The properties are backed by private fields that only their
' initializers set, and the private constructor keeps the class from being instantiated.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class TaskFile


    ''' <summary>
    ''' No instances; read the names through the type.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


    Private Shared m_TaskFileIDColumn As String = "[TaskFileID]"
    Public Shared ReadOnly Property TaskFileIDColumn As String
      Get
        Return m_TaskFileIDColumn
      End Get
    End Property

    Private Shared m_TaskFileID As String = "TaskFileID"
    Public Shared ReadOnly Property TaskFileID As String
      Get
        Return m_TaskFileID
      End Get
    End Property

    ''' <summary>
    ''' Spelled FileURL, while Project uses FileUrl for both its property and its strings; keep each
    ''' class's casing.
    ''' </summary>
    Private Shared m_FileURLColumn As String = "[FileURL]"
    Public Shared ReadOnly Property FileURLColumn As String
      Get
        Return m_FileURLColumn
      End Get
    End Property

    Private Shared m_FileURL As String = "FileURL"
    Public Shared ReadOnly Property FileURL As String
      Get
        Return m_FileURL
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
    ''' Same strings as the TaskID pair in Task, PersonTask and Expense.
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

End Class
End Namespace
