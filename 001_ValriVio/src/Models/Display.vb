Imports System.ComponentModel
Imports Utility = ValriVio.Common.Utility

Namespace Models

    ''' <summary>
    ''' Holds an Integer key, a Description and a Name on top of Common.Model. DataObject and
    ''' Serializable expose the class to design-time data sources and to serialization.
    ''' </summary>
    <DataObject()> _
    <Serializable()> _
    Public Class Display : Inherits Common.Model

        ''' <summary>
        ''' Both strings start as "--" and the key starts at -1 when the parameterless constructor
        ''' is used.
        ''' </summary>
        Private m_DisplayID As Integer = -1
        Private m_Description As String = "--"
        Private m_Name As String = "--"

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The order is key, then Description, then Name. Because both are String, swapping them
        ''' compiles without error.
        ''' </summary>
        Public Sub New( _
            ByVal DisplayID As Integer, _
            ByVal Description As String, _
            ByVal Name As String)

            Me.m_DisplayID = DisplayID
            Me.m_Description = Description
            Me.m_Name = Name

        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' DataObjectField marks DisplayID as primary key, identity and not nullable.
        ''' </summary>
        <System.ComponentModel.DataObjectField(True, True, False)> _
        Public Property DisplayID() As Integer
            Get
                Return Me.m_DisplayID
            End Get
            Set(ByVal Value As Integer)
                Me.m_DisplayID = Value
            End Set
        End Property

        ''' <summary>
        ''' Description is declared here, whereas Name overrides a member of Common.Model.
        ''' </summary>
        Public Property Description() As String
            Get
                Return Me.m_Description
            End Get
            Set(ByVal Value As String)
                Me.m_Description = Value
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
        ''' Returns DisplayID, so a Common.Model reference sees this object's key.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return Me.m_DisplayID
            End Get
        End Property

#End Region

    End Class

End Namespace
