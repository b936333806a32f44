' Supplies the project column names as shared read-only properties, each column exposed once
' wrapped in square brackets and once as the bare name. Every getter returns a private shared
' field fixed by its initializer, so the strings never change at run time through this class.
' Several names are shared with other classes in exactly the same spelling, while a few differ
' only in casing or wording, as noted below.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Project


    ''' <summary>
    ''' Private, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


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

    Private Shared m_DateCreatedColumn As String = "[DateCreated]"
    Public Shared ReadOnly Property DateCreatedColumn As String
      Get
        Return m_DateCreatedColumn
      End Get
    End Property

    Private Shared m_DateCreated As String = "DateCreated"
    Public Shared ReadOnly Property DateCreated As String
      Get
        Return m_DateCreated
      End Get
    End Property

    ''' <summary>
    ''' Spelled Datestamp with a lowercase s, matching Task but not Expense or User, which use
    ''' DateStamp; keep the exact casing when building names from these properties.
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

    ''' <summary>
    ''' DisplayID is a Project column only; no other Columns class defines it.
    ''' </summary>
    Private Shared m_DisplayIDColumn As String = "[DisplayID]"
    Public Shared ReadOnly Property DisplayIDColumn As String
      Get
        Return m_DisplayIDColumn
      End Get
    End Property

    Private Shared m_DisplayID As String = "DisplayID"
    Public Shared ReadOnly Property DisplayID As String
      Get
        Return m_DisplayID
      End Get
    End Property

    ''' <summary>
    ''' Written FileUrl here but FileURL in TaskFile; the property names differ in the same way, so
    ''' code moving between the classes must use each one's own spelling.
    ''' </summary>
    Private Shared m_FileUrlColumn As String = "[FileUrl]"
    Public Shared ReadOnly Property FileUrlColumn As String
      Get
        Return m_FileUrlColumn
      End Get
    End Property

    Private Shared m_FileUrl As String = "FileUrl"
    Public Shared ReadOnly Property FileUrl As String
      Get
        Return m_FileUrl
      End Get
    End Property

    Private Shared m_IsArchivedColumn As String = "[IsArchived]"
    Public Shared ReadOnly Property IsArchivedColumn As String
      Get
        Return m_IsArchivedColumn
      End Get
    End Property

    Private Shared m_IsArchived As String = "IsArchived"
    Public Shared ReadOnly Property IsArchived As String
      Get
        Return m_IsArchived
      End Get
    End Property

    ''' <summary>
    ''' IsDeleted uses the same strings as Task.IsDeletedColumn and Task.IsDeleted, while IsArchived
    ''' exists only in this class.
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
    ''' Project names this column LastModified, while Task has DateModified instead; neither class
    ''' defines the other's name.
    ''' </summary>
    Private Shared m_LastModifiedColumn As String = "[LastModified]"
    Public Shared ReadOnly Property LastModifiedColumn As String
      Get
        Return m_LastModifiedColumn
      End Get
    End Property

    Private Shared m_LastModified As String = "LastModified"
    Public Shared ReadOnly Property LastModified As String
      Get
        Return m_LastModified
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
    ''' Same strings as the TeamID pairs in Team and PersonTeam; rename all three together.
    ''' </summary>
    Private Shared m_TeamIDColumn As String = "[TeamID]"
    Public Shared ReadOnly Property TeamIDColumn As String
      Get
        Return m_TeamIDColumn
      End Get
    End Property

    Private Shared m_TeamID As String = "TeamID"
    Public Shared ReadOnly Property TeamID As String
      Get
        Return m_TeamID
      End Get
    End Property

End Class
End Namespace
