' Holds a state record made of a key and a name, exposing both as properties and reporting them to
' Common.Model code through the overridden Name and PrimaryID.
Imports System.ComponentModel

Namespace Models

    <Serializable(), DataObject()> _
    Public Class State
        Inherits Common.Model

#Region " Instance Variables "

        ''' <summary>
        ''' The key stays -1 until assigned, and that is what PrimaryID returns for a new State().
        ''' </summary>
        Private m_StateID As Integer = -1
        Private m_Name As String = "--"

#End Region

#Region " Constructors "

        Public Sub New()

        End Sub

        Public Sub New(ByVal StateID As Integer, _
            ByVal Name As String)

            m_StateID = StateID
            m_Name = Name
        End Sub

#End Region

#Region " Public Properties "

        <DataObjectField(True, True, False)> _
        Public Property StateID() As Integer
            Get
                Return m_StateID
            End Get
            Set(ByVal Value As Integer)
                m_StateID = Value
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
        ''' Returns the same field as StateID, so the two can never differ.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_StateID
            End Get
        End Property

#End Region

    End Class

End Namespace
