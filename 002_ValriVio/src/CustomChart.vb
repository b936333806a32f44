Imports System.Drawing

''' <summary>
''' Chart control: its items are laid out and drawn by BarDrawing as one stacked bar, the item under
''' the mouse is highlighted and a click on an item raises ClickItem with the item's index.
''' </summary>
Public Class CustomChart
    Inherits System.Windows.Forms.Control

    Private m_List As New ArrayList
    Private m_Colors As New ChartColors
    Private m_Drawing As ChartDrawing
    ' Each item's area in its own colour, drawn with the chart and read back under the mouse.
    Private m_HitTest As Bitmap = Nothing
    Private m_ShowLabel As Boolean = True
    Private m_ShowValue As Boolean = True
    Private m_ShowPercent As Boolean = True

    Public Event ClickItem As ClickItemEventHandler

    Public Sub New()
        MyBase.New()
        Me.m_Drawing = New BarDrawing(Me)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    ''' <summary>
    ''' The ChartItems, stacked from the bottom of the bar.
    ''' </summary>
    Public ReadOnly Property List() As ArrayList
        Get
            Return m_List
        End Get
    End Property

    Public ReadOnly Property TotalValue() As Integer
        Get
            Dim Total As Integer = 0
            For Each i As ChartItem In m_List
                Total += i.Value
            Next
            Return Total
        End Get
    End Property

    Public Property ShowLabel() As Boolean
        Get
            Return m_ShowLabel
        End Get
        Set(ByVal Value As Boolean)
            m_ShowLabel = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property ShowValue() As Boolean
        Get
            Return m_ShowValue
        End Get
        Set(ByVal Value As Boolean)
            m_ShowValue = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property ShowPercent() As Boolean
        Get
            Return m_ShowPercent
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPercent = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Adds an item coloured from the palette by its position, so each item keeps its own colour
    ''' in the hit-test picture.
    ''' </summary>
    Public Function AddItem(ByVal Label As String, ByVal Value As Integer) As ChartItem
        Dim Item As New ChartItem(Label, Value, Me.m_Colors.GetColor(Me.m_List.Count))
        Me.m_List.Add(Item)
        Me.Invalidate()
        Return Item
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The labels are placed Border pixels in from the corner, which also leaves room for the
        ' expand offset and the shadow.
        Dim Border As Integer = ConstValues.ExpandSize + ConstValues.ShadowSize + 1
        Dim rc As Rectangle = Me.m_Drawing.GetChartRectangle(Me.ClientSize.Width, Me.ClientSize.Height)
        rc.Inflate(-Border, -Border)

        If Me.m_List.Count = 0 Then
            Me.m_Drawing.DrawEmptyChart(e.Graphics, rc)
            Exit Sub
        End If

        Me.m_Drawing.LayoutItems(rc)
        If Me.m_HitTest IsNot Nothing Then Me.m_HitTest.Dispose()
        Me.m_HitTest = New Bitmap(Math.Max(1, Me.ClientSize.Width), Math.Max(1, Me.ClientSize.Height))
        Using HitTest As Graphics = Graphics.FromImage(Me.m_HitTest)
            Me.m_Drawing.Draw(Me.ClientSize.Width, Me.ClientSize.Height, rc, e.Graphics, HitTest)
        End Using
    End Sub

    ''' <summary>
    ''' Index of the item whose colour the hit-test picture holds at pt, or -1.
    ''' </summary>
    Private Function ItemAt(ByVal pt As Point) As Integer
        If Me.m_HitTest Is Nothing OrElse pt.X < 0 OrElse pt.Y < 0 OrElse pt.X >= Me.m_HitTest.Width OrElse pt.Y >= Me.m_HitTest.Height Then Return -1
        Dim cr As Integer = Me.m_HitTest.GetPixel(pt.X, pt.Y).ToArgb
        For i As Integer = 0 To Me.m_List.Count - 1
            If CType(Me.m_List(i), ChartItem).Color.ToArgb = cr Then Return i
        Next
        Return -1
    End Function

    Private Sub SetOver(ByVal Index As Integer)
        For i As Integer = 0 To Me.m_List.Count - 1
            Dim Item As ChartItem = CType(Me.m_List(i), ChartItem)
            If Item.IsOver <> (i = Index) Then
                Item.IsOver = (i = Index)
                Me.Invalidate()
            End If
        Next
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Me.SetOver(Me.ItemAt(e.Location))
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        Me.SetOver(-1)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim Index As Integer = Me.ItemAt(e.Location)
        If Index >= 0 Then RaiseEvent ClickItem(Me, New ClickItemEventArgs(Index))
    End Sub
End Class
