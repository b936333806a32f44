Imports System.ComponentModel
Imports Utility = ValriVio.Common.Utility

Namespace Models

    ''' <summary>
    ''' Pairs a PersonID with a TeamID under its own key and a Name, on top of Common.Model.
    ''' DataObject and Serializable expose it to design-time data sources and to serialization.
    ''' </summary>
    <DataObject()> _
    <Serializable()> _
    Public Class PersonTeam : Inherits Common.Model

        ''' <summary>
        ''' The object's own key starts at -1, while PersonID and TeamID start at 0 until they are
        ''' assigned.
        ''' </summary>
        Private m_PersonTeamID As Integer = -1
        Private m_Name As String = "--"
        Private m_PersonID As Integer = 0
        Private m_TeamID As Integer = 0

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The parameters are positional: the key, the name, then PersonID and TeamID. All four are
        ''' copied to the fields without checks.
        ''' </summary>
        Public Sub New( _
            ByVal PersonTeamID As Integer, _
            ByVal Name As String, _
            ByVal PersonID As Integer, _
            ByVal TeamID As Integer)

            Me.m_PersonTeamID = PersonTeamID
            Me.m_Name = Name
            Me.m_PersonID = PersonID
            Me.m_TeamID = TeamID

        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' DataObjectField marks only PersonTeamID as primary key, identity and not nullable;
        ''' PersonID and TeamID have no such attribute.
        ''' </summary>
        <System.ComponentModel.DataObjectField(True, True, False)> _
        Public Property PersonTeamID() As Integer
            Get
                Return Me.m_PersonTeamID
            End Get
            Set(ByVal Value As Integer)
                Me.m_PersonTeamID = Value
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

        Public Property PersonID() As Integer
            Get
                Return Me.m_PersonID
            End Get
            Set(ByVal Value As Integer)
                Me.m_PersonID = Value
            End Set
        End Property

        Public Property TeamID() As Integer
            Get
                Return Me.m_TeamID
            End Get
            Set(ByVal Value As Integer)
                Me.m_TeamID = Value
            End Set
        End Property

#End Region

#Region " Read-Only Properties "

        ''' <summary>
        ''' Returns PersonTeamID rather than either referenced ID, so the model's key is the
        ''' pairing's own ID.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return Me.m_PersonTeamID
            End Get
        End Property

#End Region

    End Class

End Namespace
