' Supplies the state key and name column names as shared read-only properties, each in a
' square-bracketed and a bare form; Task repeats the StateID pair with the same strings, and the
' private constructor blocks instantiation.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class State


    Private Sub New()
        MyBase.New
    End Sub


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
