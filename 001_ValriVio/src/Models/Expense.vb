Imports System.ComponentModel
Imports Utility = ValriVio.Common.Utility

Namespace Models

    ''' <summary>
    ''' Holds an Amount with its own key, a CostTypeID, a TaskID, a Name and two dates on top of
    ''' Common.Model. DataObject and Serializable expose it to design-time data sources and to
    ''' serialization.
    ''' </summary>
    <DataObject()> _
    <Serializable()> _
    Public Class Expense : Inherits Common.Model

        ''' <summary>
        ''' Only the key defaults to -1; the other two IDs default to 0 until they are assigned.
        ''' </summary>
        Private m_ExpenseID As Integer = -1
        Private m_Amount As Double = 0
        Private m_CostTypeID As Integer = 0
        ''' <summary>
        ''' DateCreated starts at a fixed date literal, while DateStamp takes Now when the instance
        ''' is created. These initializers run for both constructors, and the second constructor
        ''' then overwrites them.
        ''' </summary>
        Private m_DateCreated As Date = #1/1/2009#
        Private m_DateStamp As Date = Now
        Private m_Name As String = "--"
        Private m_TaskID As Integer = 0

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The arguments are positional and are copied straight to the fields without checks, so
        ''' callers must pass them in exactly this order.
        ''' </summary>
        Public Sub New( _
            ByVal ExpenseID As Integer, _
            ByVal Amount As Double, _
            ByVal CostTypeID As Integer, _
            ByVal DateCreated As Date, _
            ByVal DateStamp As Date, _
            ByVal Name As String, _
            ByVal TaskID As Integer)

            Me.m_ExpenseID = ExpenseID
            Me.m_Amount = Amount
            Me.m_CostTypeID = CostTypeID
            Me.m_DateCreated = DateCreated
            Me.m_DateStamp = DateStamp
            Me.m_Name = Name
            Me.m_TaskID = TaskID

        End Sub

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' DataObjectField declares ExpenseID as primary key, identity and not nullable for
        ''' data-bound tools.
        ''' </summary>
        <System.ComponentModel.DataObjectField(True, True, False)> _
        Public Property ExpenseID() As Integer
            Get
                Return Me.m_ExpenseID
            End Get
            Set(ByVal Value As Integer)
                Me.m_ExpenseID = Value
            End Set
        End Property

        ''' <summary>
        ''' Amount is a Double, so fractional values are held as binary floating point.
        ''' </summary>
        Public Property Amount() As Double
            Get
                Return Me.m_Amount
            End Get
            Set(ByVal Value As Double)
                Me.m_Amount = Value
            End Set
        End Property

        Public Property CostTypeID() As Integer
            Get
                Return Me.m_CostTypeID
            End Get
            Set(ByVal Value As Integer)
                Me.m_CostTypeID = Value
            End Set
        End Property

        Public Property DateCreated() As Date
            Get
                Return Me.m_DateCreated
            End Get
            Set(ByVal Value As Date)
                Me.m_DateCreated = Value
            End Set
        End Property

        Public Property DateStamp() As Date
            Get
                Return Me.m_DateStamp
            End Get
            Set(ByVal Value As Date)
                Me.m_DateStamp = Value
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

        Public Property TaskID() As Integer
            Get
                Return Me.m_TaskID
            End Get
            Set(ByVal Value As Integer)
                Me.m_TaskID = Value
            End Set
        End Property

#End Region

#Region " Read-Only Properties "

        ''' <summary>
        ''' Returns ExpenseID, so any Common.Model reference exposes that as this object's key.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return Me.m_ExpenseID
            End Get
        End Property

#End Region

    End Class

End Namespace
