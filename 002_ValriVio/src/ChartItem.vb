' Holds one chart entry's label, value and colours, together with layout state that a drawing
' class writes and later reads back. The value and colours are given at construction. Setting
' Color also derives HighlightColor, which is used for the gradient end and the hover fill.
' StartPos, SweepSize, CenterPoint and ExpandOffset are filled in by layout. IsExpanded and IsOver
' change where and how the item is painted.
Imports System.Drawing

Public Class ChartItem
    Private m_Label As String
    Private m_Value As Integer
    Private m_Color As Color
    Private m_HighlightColor As Color
    Private m_Over As Boolean = False
    Private m_Expand As Boolean = False
    ''' <summary>
    ''' This is the shift applied to the shape, shadow and label while IsExpanded is true.
    ''' </summary>
    Private m_ExpandOffset As Point
    Private m_CenterPoint As Point
    ''' <summary>
    ''' StartPos and SweepSize are in the layout's units; for bars these are pixels from the bottom
    ''' edge.
    ''' </summary>
    Private m_StartPos As Single
    Private m_SweepSize As Single

    Public Sub New(ByVal Label As String, ByVal Value As Integer, ByVal Color As Color)
        Me.Label = Label
        Me.Value = Value
        Me.Color = Color
    End Sub

    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal Value As String)
            m_Label = Value
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Integer)
            m_Value = Value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As Color)
            m_Color = Value
            ' Each channel is scaled by 1.5 and capped at 255, with full alpha. For example, (100,
            ' 200, 40) becomes (150, 255, 60). A HighlightColor set directly is overwritten the
            ' next time Color is set.
            Me.HighlightColor = Color.FromArgb(&HFF, Math.Min(&HFF, CInt(Value.R * 1.5F)), Math.Min(&HFF, CInt(Value.G * 1.5F)), Math.Min(&HFF, CInt(Value.B * 1.5F)))
        End Set
    End Property

    Public Property HighlightColor() As Color
        Get
            Return m_HighlightColor
        End Get
        Set(ByVal Value As Color)
            m_HighlightColor = Value
        End Set
    End Property

    Public Property StartPos() As Single
        Get
            Return m_StartPos
        End Get
        Set(ByVal Value As Single)
            m_StartPos = Value
        End Set
    End Property

    Public Property SweepSize() As Single
        Get
            Return m_SweepSize
        End Get
        Set(ByVal Value As Single)
            m_SweepSize = Value
        End Set
    End Property

    Public Property ExpandOffset() As Point
        Get
            Return m_ExpandOffset
        End Get
        Set(ByVal Value As Point)
            m_ExpandOffset = Value
        End Set
    End Property

    Public Property CenterPoint() As Point
        Get
            Return m_CenterPoint
        End Get
        Set(ByVal Value As Point)
            m_CenterPoint = Value
        End Set
    End Property

    Public Property IsExpanded() As Boolean
        Get
            Return m_Expand
        End Get
        Set(ByVal Value As Boolean)
            m_Expand = Value
        End Set
    End Property

    ''' <summary>
    ''' While true, the item is filled with flat HighlightColor instead of the gradient.
    ''' </summary>
    Friend Property IsOver() As Boolean
        Get
            Return m_Over
        End Get
        Set(ByVal Value As Boolean)
            m_Over = Value
        End Set
    End Property
End Class
