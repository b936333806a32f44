' Supplies the priority key and name column names as shared read-only properties, each in a
' square-bracketed and a bare form; Task repeats the PriorityID pair with the same strings, and
' the private constructor blocks instantiation.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Priority


    Private Sub New()
        MyBase.New
    End Sub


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
