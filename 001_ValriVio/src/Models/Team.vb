' Holds a team record of key, description and name, built either with placeholder defaults or
' through the three-argument constructor, and surfaced to Common.Model code through the overridden
' Name and PrimaryID.
Imports System.ComponentModel

Namespace Models

    <Serializable(), DataObject()> _
    Public Class Team
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' -1 marks a team whose key is not yet set, whereas Project.TeamID defaults to 1, so a new
        ''' project points at team 1 rather than at an unsaved Team.
        ''' </summary>
        Private m_TeamID As Integer = -1
        Private m_Description As String = "--"
        Private m_Name As String = "--"

#End Region

#Region " Constructors "

        Public Sub New()

        End Sub

        Public Sub New(ByVal TeamID As Integer, _
            ByVal Description As String, _
            ByVal Name As String)

            m_TeamID = TeamID
            m_Description = Description
            m_Name = Name
        End Sub

#End Region

#Region " Public Properties "

        <DataObjectField(True, True, False)> _
        Public Property TeamID() As Integer
            Get
                Return m_TeamID
            End Get
            Set(ByVal Value As Integer)
                m_TeamID = Value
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

        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        ''' <summary>
        ''' Mirrors TeamID so base-class code needs no Team-specific property to read the key.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_TeamID
            End Get
        End Property

#End Region

    End Class

End Namespace
