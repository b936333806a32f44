' Supplies the person key and name column names as shared read-only properties, each in a
' square-bracketed and a bare form, returning fixed private fields; the private constructor keeps
' the class from being instantiated.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Person


    Private Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' PersonID appears with identical strings in PersonTask and PersonTeam.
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
