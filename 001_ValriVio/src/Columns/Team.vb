' Supplies the team key, description and name column names as shared read-only properties, each in
' a square-bracketed and a bare form; the private constructor blocks instantiation.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Team


    Private Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' TeamID is repeated with identical strings in PersonTeam and Project, so all three classes
    ''' must change together.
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

    ''' <summary>
    ''' Description carries the same strings here as in Project and Task.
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

End Class
End Namespace
