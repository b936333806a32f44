' Holds one project's record as plain fields behind read/write properties, with no validation or
' logic beyond storing values. An instance starts either with placeholder defaults from the empty
' constructor or fully populated from the eleven-argument constructor, which takes one value per
' field. The class fits into Common.Model by overriding Name and PrimaryID, so code typed against
' the base class can read a project's display name and key without knowing it is a Project.
Imports System.ComponentModel

Namespace Models

    ''' <summary>
    ''' Serializable lets the runtime's formatters copy every private field, and DataObject marks
    ''' the class for design-time data-source tools that list bindable business objects.
    ''' </summary>
    <Serializable(), DataObject()> _
    Public Class Project
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' The key stays -1 until a setter or the full constructor assigns one, so PrimaryID
        ''' reports -1 for an object built with New().
        ''' </summary>
        Private m_ProjectID As Integer = -1
        ''' <summary>
        ''' Now() is read when each instance is created, so DateCreated, Datestamp and LastModified
        ''' start at the moment of construction; the full constructor then overwrites them with the
        ''' values passed in.
        ''' </summary>
        Private m_DateCreated As Date = Now()
        Private m_Datestamp As Date = Now()
        ''' <summary>
        ''' The "--" placeholder means a new object's string properties are never Nothing until a
        ''' caller sets them so.
        ''' </summary>
        Private m_Description As String = "--"
        Private m_DisplayID As Integer = 1
        Private m_FileUrl As String = "--"
        Private m_IsArchived As Boolean = False
        Private m_IsDeleted As Boolean = False
        Private m_LastModified As Date = Now()
        Private m_Name As String = "--"
        ''' <summary>
        ''' TeamID starts at 1 rather than -1, so a default project already refers to team 1 until
        ''' it is reassigned.
        ''' </summary>
        Private m_TeamID As Integer = 1

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Keeps every initializer value, giving a placeholder object to fill in through the
        ''' setters.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each parameter maps one-to-one onto the field of the same name, in declaration order; no
        ''' argument is checked, so Nothing strings and any integers are stored as given.
        ''' </summary>
        Public Sub New(ByVal ProjectID As Integer, _
            ByVal DateCreated As Date, _
            ByVal Datestamp As Date, _
            ByVal Description As String, _
            ByVal DisplayID As Integer, _
            ByVal FileUrl As String, _
            ByVal IsArchived As Boolean, _
            ByVal IsDeleted As Boolean, _
            ByVal LastModified As Date, _
            ByVal Name As String, _
            ByVal TeamID As Integer)

            m_ProjectID = ProjectID
            m_DateCreated = DateCreated
            m_Datestamp = Datestamp
            m_Description = Description
            m_DisplayID = DisplayID
            m_FileUrl = FileUrl
            m_IsArchived = IsArchived
            m_IsDeleted = IsDeleted
            m_LastModified = LastModified
            m_Name = Name
            m_TeamID = TeamID
        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Declares ProjectID as the primary key, an identity column and not nullable, for
        ''' data-source tools that read these attributes.
        ''' </summary>
        <DataObjectField(True, True, False)> _
        Public Property ProjectID() As Integer
            Get
                Return m_ProjectID
            End Get
            Set(ByVal Value As Integer)
                m_ProjectID = Value
            End Set
        End Property

        Public Property DateCreated() As Date
            Get
                Return m_DateCreated
            End Get
            Set(ByVal Value As Date)
                m_DateCreated = Value
            End Set
        End Property

        Public Property Datestamp() As Date
            Get
                Return m_Datestamp
            End Get
            Set(ByVal Value As Date)
                m_Datestamp = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property

        Public Property DisplayID() As Integer
            Get
                Return m_DisplayID
            End Get
            Set(ByVal Value As Integer)
                m_DisplayID = Value
            End Set
        End Property

        Public Property FileUrl() As String
            Get
                Return m_FileUrl
            End Get
            Set(ByVal Value As String)
                m_FileUrl = Value
            End Set
        End Property

        Public Property IsArchived() As Boolean
            Get
                Return m_IsArchived
            End Get
            Set(ByVal Value As Boolean)
                m_IsArchived = Value
            End Set
        End Property

        Public Property IsDeleted() As Boolean
            Get
                Return m_IsDeleted
            End Get
            Set(ByVal Value As Boolean)
                m_IsDeleted = Value
            End Set
        End Property

        Public Property LastModified() As Date
            Get
                Return m_LastModified
            End Get
            Set(ByVal Value As Date)
                m_LastModified = Value
            End Set
        End Property

        ''' <summary>
        ''' Overrides the base Name so code holding a Common.Model reads the project name from this
        ''' field.
        ''' </summary>
        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property TeamID() As Integer
            Get
                Return m_TeamID
            End Get
            Set(ByVal Value As Integer)
                m_TeamID = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only alias of ProjectID for base-class code; setting ProjectID changes this value
        ''' too, since both read the same field.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_ProjectID
            End Get
        End Property

#End Region

    End Class

End Namespace
