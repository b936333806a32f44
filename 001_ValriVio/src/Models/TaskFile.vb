' Holds a file entry tied to a task: its own key, a file URL string, a name and the owning task's
' ID. The empty constructor leaves placeholders, the four-argument one fills every field in
' declaration order, and Name and PrimaryID expose the name and key to Common.Model code.
Imports System.ComponentModel

Namespace Models

    <Serializable(), DataObject()> _
    Public Class TaskFile
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' The key stays -1 until assigned; TaskID below starts at 0 instead, matching
        ''' Task.ParentID's default rather than Task's own -1 key.
        ''' </summary>
        Private m_TaskFileID As Integer = -1
        Private m_FileURL As String = "--"
        Private m_Name As String = "--"
        Private m_TaskID As Integer = 0

#End Region

#Region " Constructors "

        Public Sub New()

        End Sub

        Public Sub New(ByVal TaskFileID As Integer, _
            ByVal FileURL As String, _
            ByVal Name As String, _
            ByVal TaskID As Integer)

            m_TaskFileID = TaskFileID
            m_FileURL = FileURL
            m_Name = Name
            m_TaskID = TaskID
        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Marks TaskFileID as primary key, identity and non-nullable for data-source tools.
        ''' </summary>
        <DataObjectField(True, True, False)> _
        Public Property TaskFileID() As Integer
            Get
                Return m_TaskFileID
            End Get
            Set(ByVal Value As Integer)
                m_TaskFileID = Value
            End Set
        End Property

        Public Property FileURL() As String
            Get
                Return m_FileURL
            End Get
            Set(ByVal Value As String)
                m_FileURL = Value
            End Set
        End Property

        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property TaskID() As Integer
            Get
                Return m_TaskID
            End Get
            Set(ByVal Value As Integer)
                m_TaskID = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns TaskFileID, not TaskID, so base-class code identifies the file entry itself
        ''' rather than its task.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_TaskFileID
            End Get
        End Property

#End Region

    End Class

End Namespace
