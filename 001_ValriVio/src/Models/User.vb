' Holds a user account record: key, creation stamp, email, full name, name, password text and
' administrator and locked flags. Both constructors only store values, and every property reads or
' writes its field directly, so no property transforms, checks or compares what it holds. Name and
' PrimaryID override Common.Model members so base-typed code can show and identify a user.
Imports System.ComponentModel

Namespace Models

    <Serializable(), DataObject()> _
    Public Class User
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' The key stays -1 until assigned; PrimaryID reports -1 for a new User().
        ''' </summary>
        Private m_UserID As Integer = -1
        ''' <summary>
        ''' Now() is read per instance at construction and is replaced by the full constructor's
        ''' DateStamp argument.
        ''' </summary>
        Private m_DateStamp As Date = Now()
        Private m_Email As String = "--"
        Private m_FullName As String = "--"
        ''' <summary>
        ''' Both flags start False, so a default User is neither an administrator nor locked.
        ''' </summary>
        Private m_IsAdministrator As Boolean = False
        Private m_IsLocked As Boolean = False
        Private m_Name As String = "--"
        ''' <summary>
        ''' Password starts as the "--" placeholder, and the setter keeps whatever string it is
        ''' given, unchanged.
        ''' </summary>
        Private m_Password As String = "--"

#End Region

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Stores the eight arguments in field order without checks; Nothing strings stay Nothing
        ''' instead of falling back to the "--" defaults.
        ''' </summary>
        Public Sub New(ByVal UserID As Integer, _
            ByVal DateStamp As Date, _
            ByVal Email As String, _
            ByVal FullName As String, _
            ByVal IsAdministrator As Boolean, _
            ByVal IsLocked As Boolean, _
            ByVal Name As String, _
            ByVal Password As String)

            m_UserID = UserID
            m_DateStamp = DateStamp
            m_Email = Email
            m_FullName = FullName
            m_IsAdministrator = IsAdministrator
            m_IsLocked = IsLocked
            m_Name = Name
            m_Password = Password
        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Declares UserID as primary key, identity and non-nullable for data-source tools.
        ''' </summary>
        <DataObjectField(True, True, False)> _
        Public Property UserID() As Integer
            Get
                Return m_UserID
            End Get
            Set(ByVal Value As Integer)
                m_UserID = Value
            End Set
        End Property

        Public Property DateStamp() As Date
            Get
                Return m_DateStamp
            End Get
            Set(ByVal Value As Date)
                m_DateStamp = Value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return m_Email
            End Get
            Set(ByVal Value As String)
                m_Email = Value
            End Set
        End Property

        Public Property FullName() As String
            Get
                Return m_FullName
            End Get
            Set(ByVal Value As String)
                m_FullName = Value
            End Set
        End Property

        Public Property IsAdministrator() As Boolean
            Get
                Return m_IsAdministrator
            End Get
            Set(ByVal Value As Boolean)
                m_IsAdministrator = Value
            End Set
        End Property

        Public Property IsLocked() As Boolean
            Get
                Return m_IsLocked
            End Get
            Set(ByVal Value As Boolean)
                m_IsLocked = Value
            End Set
        End Property

        ''' <summary>
        ''' Name is separate from FullName; only Name is what Common.Model code reads through this
        ''' override.
        ''' </summary>
        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return m_Password
            End Get
            Set(ByVal Value As String)
                m_Password = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns UserID so base-class code can identify the user without a User-specific
        ''' property.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_UserID
            End Get
        End Property

#End Region

    End Class

End Namespace
