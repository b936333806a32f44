' Supplies the column names of the person-team link records as shared read-only properties, each
' given once in square brackets and once bare. Alongside its own key and name, it repeats PersonID
' from Person and TeamID from Team.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class PersonTeam


    ''' <summary>
    ''' Private constructor; nothing creates an instance, and all access goes through the shared
    ''' properties.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


    Private Shared m_PersonTeamIDColumn As String = "[PersonTeamID]"
    Public Shared ReadOnly Property PersonTeamIDColumn As String
      Get
        Return m_PersonTeamIDColumn
      End Get
    End Property

    Private Shared m_PersonTeamID As String = "PersonTeamID"
    Public Shared ReadOnly Property PersonTeamID As String
      Get
        Return m_PersonTeamID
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

    ''' <summary>
    ''' Identical to the TeamID strings in Team and Project, so the three classes must change
    ''' together.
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
