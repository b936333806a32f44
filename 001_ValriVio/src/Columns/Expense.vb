' Holds the expense column names as shared read-only string properties, and exposes each column
' twice: once wrapped in square brackets and once as the bare name. Each property returns a
' private shared field set by its initializer. Nothing in the class reassigns those fields, so the
' values are fixed once the type is initialized, and callers read them through the type name.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class Expense


    ''' <summary>
    ''' Private, so no instance can be made; together with NotInheritable, this leaves the type as a
    ''' holder of shared members only.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub


    Private Shared m_ExpenseIDColumn As String = "[ExpenseID]"
    Public Shared ReadOnly Property ExpenseIDColumn As String
      Get
        Return m_ExpenseIDColumn
      End Get
    End Property

    Private Shared m_ExpenseID As String = "ExpenseID"
    Public Shared ReadOnly Property ExpenseID As String
      Get
        Return m_ExpenseID
      End Get
    End Property

    Private Shared m_AmountColumn As String = "[Amount]"
    Public Shared ReadOnly Property AmountColumn As String
      Get
        Return m_AmountColumn
      End Get
    End Property

    Private Shared m_Amount As String = "Amount"
    Public Shared ReadOnly Property Amount As String
      Get
        Return m_Amount
      End Get
    End Property

    Private Shared m_CostTypeIDColumn As String = "[CostTypeID]"
    Public Shared ReadOnly Property CostTypeIDColumn As String
      Get
        Return m_CostTypeIDColumn
      End Get
    End Property

    Private Shared m_CostTypeID As String = "CostTypeID"
    Public Shared ReadOnly Property CostTypeID As String
      Get
        Return m_CostTypeID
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
    ''' Spelled DateStamp, as in User, while Project and Task use Datestamp; callers that compare
    ''' names case-sensitively must use the exact casing of the class they read.
    ''' </summary>
    Private Shared m_DateStampColumn As String = "[DateStamp]"
    Public Shared ReadOnly Property DateStampColumn As String
      Get
        Return m_DateStampColumn
      End Get
    End Property

    Private Shared m_DateStamp As String = "DateStamp"
    Public Shared ReadOnly Property DateStamp As String
      Get
        Return m_DateStamp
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
    ''' TaskID holds the same two strings as in Task, PersonTask and TaskFile, so renaming that
    ''' column means editing each of those classes.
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
