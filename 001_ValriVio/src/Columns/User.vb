' Supplies the user column names as shared read-only properties, each column exposed once in
' square brackets and once bare. Each getter returns a private shared field set only by its
' initializer, and the private constructor means the type is never instantiated. The strings are
' names only; the class holds no account data.
Imports System

Namespace Columns
''' <exclude />
Public NotInheritable Class User


    Private Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' UserID has the same strings as the UserID pair in Task.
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

    ''' <summary>
    ''' DateStamp with a capital S, matching Expense; Project and Task use Datestamp instead.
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

    Private Shared m_EmailColumn As String = "[Email]"
    Public Shared ReadOnly Property EmailColumn As String
      Get
        Return m_EmailColumn
      End Get
    End Property

    Private Shared m_Email As String = "Email"
    Public Shared ReadOnly Property Email As String
      Get
        Return m_Email
      End Get
    End Property

    ''' <summary>
    ''' FullName and Name are two separate columns, each with its own pair, so choose the one the
    ''' caller needs; Name also repeats the string every other Columns class uses.
    ''' </summary>
    Private Shared m_FullNameColumn As String = "[FullName]"
    Public Shared ReadOnly Property FullNameColumn As String
      Get
        Return m_FullNameColumn
      End Get
    End Property

    Private Shared m_FullName As String = "FullName"
    Public Shared ReadOnly Property FullName As String
      Get
        Return m_FullName
      End Get
    End Property

    ''' <summary>
    ''' IsAdministrator and IsLocked are flag column names only; this class does not read or test
    ''' their values.
    ''' </summary>
    Private Shared m_IsAdministratorColumn As String = "[IsAdministrator]"
    Public Shared ReadOnly Property IsAdministratorColumn As String
      Get
        Return m_IsAdministratorColumn
      End Get
    End Property

    Private Shared m_IsAdministrator As String = "IsAdministrator"
    Public Shared ReadOnly Property IsAdministrator As String
      Get
        Return m_IsAdministrator
      End Get
    End Property

    Private Shared m_IsLockedColumn As String = "[IsLocked]"
    Public Shared ReadOnly Property IsLockedColumn As String
      Get
        Return m_IsLockedColumn
      End Get
    End Property

    Private Shared m_IsLocked As String = "IsLocked"
    Public Shared ReadOnly Property IsLocked As String
      Get
        Return m_IsLocked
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
    ''' Only the column name is held here, never a password value.
    ''' </summary>
    Private Shared m_PasswordColumn As String = "[Password]"
    Public Shared ReadOnly Property PasswordColumn As String
      Get
        Return m_PasswordColumn
      End Get
    End Property

    Private Shared m_Password As String = "Password"
    Public Shared ReadOnly Property Password As String
      Get
        Return m_Password
      End Get
    End Property

End Class
End Namespace
