Imports System.ComponentModel
Imports Utility = ValriVio.Common.Utility

Namespace Models

    ''' <summary>
    ''' Holds an Integer key and a Name on top of Common.Model. DataObject exposes the class to
    ''' design-time data source tools, and Serializable lets its instances be serialized.
    ''' </summary>
    <DataObject()> _
    <Serializable()> _
    Public Class Category : Inherits Common.Model

        ''' <summary>
        ''' A key of -1 and a name of "--" are what an instance holds when it is built with the
        ''' parameterless constructor and nothing is assigned afterwards.
        ''' </summary>
        Private m_CategoryID As Integer = -1
        Private m_Name As String = "--"

#Region " Constructors "

        Public Sub New()

        End Sub

        Public Sub New( _
            ByVal CategoryID As Integer, _
            ByVal Name As String)

            Me.m_CategoryID = CategoryID
            Me.m_Name = Name

        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' DataObjectField(True, True, False) declares CategoryID as primary key, identity and not
        ''' nullable for data-bound tools.
        ''' </summary>
        <System.ComponentModel.DataObjectField(True, True, False)> _
        Public Property CategoryID() As Integer
            Get
                Return Me.m_CategoryID
            End Get
            Set(ByVal Value As Integer)
                Me.m_CategoryID = Value
            End Set
        End Property

        Public Overrides Property Name() As String
            Get
                Return Me.m_Name
            End Get
            Set(ByVal Value As String)
                Me.m_Name = Value
            End Set
        End Property

#End Region

#Region " Read-Only Properties "

        ''' <summary>
        ''' Returns the same value as CategoryID, so a Common.Model reference exposes the key
        ''' without knowing the concrete type.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return Me.m_CategoryID
            End Get
        End Property

#End Region

    End Class

End Namespace
