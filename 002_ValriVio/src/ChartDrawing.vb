' Draws a chart twice, once on the visible Graphics and once on a second HitTest Graphics, and
' then writes each item's label and value text. ChartDrawing handles shadows, fills and labels for
' the parent's item list. It leaves the geometry to a subclass through LayoutItems, DrawShape and
' DrawEmptyChart, and BarDrawing supplies these as a single vertical stacked bar. Draw and
' DrawLabels only read the StartPos, SweepSize, CenterPoint and ExpandOffset values that
' LayoutItems stores on each ChartItem, so layout has to run first.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Diagnostics

Friend Class ChartDrawing
    ''' <summary>
    ''' Supplies the item list, TotalValue, Font, ForeColor and the label switches, and subclasses
    ''' read all of these through this field.
    ''' </summary>
    Protected m_Parent As CustomChart = Nothing

    Public Sub New(ByVal Parent As CustomChart)
        Me.m_Parent = Parent
    End Sub

    Public Overridable Sub Draw(ByVal Width As Integer, ByVal Height As Integer, ByVal rc As Rectangle, ByVal g As Graphics, ByVal HitTest As Graphics)
        ' If the rectangle is 1 pixel or less in either dimension, nothing is drawn, not even the
        ' labels.
        If rc.Width <= 1 Or rc.Height <= 1 Then Exit Sub

        ' Shadows are painted from the farthest offset back to 0, so nearer layers cover farther
        ' ones. With ShadowSize 3 that is four hatched passes per item, and the offset-0 pass ends
        ' up under the fill.
        For i As Integer = ConstValues.ShadowSize To 0 Step -1
            For Each item As ChartItem In Me.m_Parent.List
                Dim rcShadow As Rectangle = New Rectangle(rc.Location, rc.Size)
                rcShadow.Offset(i, i)
                Dim shadow As New HatchBrush(Drawing2D.HatchStyle.Percent50, item.Color)
                ' An expanded item's shadow moves by the same ExpandOffset as its fill.
                If item.IsExpanded Then
                    Dim rcShadow2 As Rectangle = New Rectangle(rcShadow.Location, rcShadow.Size)
                    rcShadow2.Offset(item.ExpandOffset.X, item.ExpandOffset.Y)
                    Me.DrawShape(g, shadow, rcShadow2, item)
                Else
                    Me.DrawShape(g, shadow, rcShadow, item)
                End If
                shadow.Dispose()
            Next
        Next

        For Each item As ChartItem In Me.m_Parent.List
            Dim rcExpand As Rectangle = New Rectangle(rc.Location, rc.Size)
            Dim fill As New SolidBrush(item.Color)
            ' For an expanded item, the HitTest surface gets the shape at both the unshifted and
            ' the shifted position, while the visible surface gets only the shifted one.
            If item.IsExpanded Then
                rcExpand.Offset(item.ExpandOffset.X, item.ExpandOffset.Y)
                Me.DrawShape(HitTest, fill, rc, item)
            End If
            Dim b As Brush = Nothing
            ' A hovered item gets a flat HighlightColor fill. Otherwise a horizontal gradient from
            ' Color to HighlightColor spans the item's rectangle.
            If (item.IsOver) Then
                b = New SolidBrush(item.HighlightColor)
            Else
                b = New LinearGradientBrush(rcExpand, item.Color, item.HighlightColor, LinearGradientMode.Horizontal)
            End If
            Me.DrawShape(g, b, rcExpand, item)
            ' HitTest always receives a solid fill in the item's own Color, never the gradient or
            ' the hover colour.
            Me.DrawShape(HitTest, fill, rcExpand, item)
            b.Dispose()
            fill.Dispose()
        Next

        ' With the default ConstValues this is 10 + 3 + 1 = 14, and it is added to every
        ' CenterPoint when labels are placed.
        Dim Border As Integer = ConstValues.ExpandSize + ConstValues.ShadowSize + 1
        Me.DrawLabels(g, rc, Border, Me.m_Parent.List)
    End Sub

    ''' <summary>
    ''' Each item gets a label line above a value line, each centred horizontally. The pair is
    ''' stacked so its vertical middle sits at CenterPoint plus the shift.
    ''' </summary>
    Private Sub DrawLabels(ByVal g As Graphics, ByVal rc As Rectangle, ByVal Border As Integer, ByVal List As ArrayList)
        Dim TotalValue As Integer = Me.m_Parent.TotalValue
        Dim fore As New SolidBrush(Me.m_Parent.ForeColor)

        For Each i As ChartItem In List

            Dim Label As String = String.Empty
            If (Me.m_Parent.ShowLabel) Then
                Label = i.Label
            End If

            Dim Value As String = String.Empty
            ' ShowValue alone gives the raw number and ShowPercent alone gives the share rounded
            ' to a whole percent. Both together give, for value 1 of total 3, "1 (33%)", since 100
            ' / 3 = 33.33 formats as 33. With neither set, the value line is empty.
            If Me.m_Parent.ShowValue And Not Me.m_Parent.ShowPercent Then
                Value = i.Value.ToString
            ElseIf Not Me.m_Parent.ShowValue And Me.m_Parent.ShowPercent Then
                Value = String.Format("{0:0}%", i.Value * 100 / TotalValue)
            ElseIf Me.m_Parent.ShowValue And Me.m_Parent.ShowPercent Then
                Value = String.Format("{0} ({1:0}%)", i.Value, (i.Value * 100 / TotalValue))
            End If

            Dim sfLabel As SizeF = g.MeasureString(Label, Me.m_Parent.Font)
            Dim sfValue As SizeF = g.MeasureString(Value, Me.m_Parent.Font)

            Dim pos As Point = i.CenterPoint

            Dim Shift As Point = New Point(Border, Border)
            ' The label follows an expanded item by its ExpandOffset.
            If i.IsExpanded Then Shift.X += i.ExpandOffset.X : Shift.Y += i.ExpandOffset.Y
            g.DrawString(Label, Me.m_Parent.Font, fore, pos.X - sfLabel.Width / 2 + Shift.X, pos.Y - (sfLabel.Height + sfValue.Height) / 2 + Shift.Y)
            g.DrawString(Value, Me.m_Parent.Font, fore, pos.X - sfValue.Width / 2 + Shift.X, pos.Y - (sfLabel.Height + sfValue.Height) / 2 + sfLabel.Height + Shift.Y)
        Next
        fore.Dispose()
    End Sub

    ''' <summary>
    ''' The base version uses the full Width by Height starting at the origin.
    ''' </summary>
    Public Overridable Function GetChartRectangle(ByVal Width As Integer, ByVal Height As Integer) As Rectangle
        Dim rc As Rectangle = New Rectangle(0, 0, Width, Height)

        Return rc
    End Function

    ''' <summary>
    ''' Subclasses must override this and the two methods below. The base versions only fail a debug
    ''' assertion and do nothing in release builds.
    ''' </summary>
    Public Overridable Sub LayoutItems(ByVal rc As Rectangle)
        Debug.Assert(False)
    End Sub

    ''' <summary>
    ''' Draw calls this for every shadow, fill and hit-test pass, so an override must paint only
    ''' with the given brush inside the given rectangle.
    ''' </summary>
    Public Overridable Sub DrawShape(ByVal g As Graphics, ByVal b As Brush, ByVal rc As Rectangle, ByVal item As ChartItem)
        Debug.Assert(False)
    End Sub

    Public Overridable Sub DrawEmptyChart(ByVal g As Graphics, ByVal rc As Rectangle)
        Debug.Assert(False)
    End Sub
End Class

''' <summary>
''' Stacks items into one vertical bar with the first item at the bottom, and gives each band a
''' height proportional to its value.
''' </summary>
Friend Class BarDrawing
    Inherits ChartDrawing

    Public Sub New(ByVal parent As CustomChart)
        MyBase.new(parent)
    End Sub

    Public Overrides Sub LayoutItems(ByVal rc As Rectangle)
        If rc.Width <= 1 Or rc.Height <= 1 Then Exit Sub

        Dim Start As Single = 0
        For Each item As ChartItem In Me.m_Parent.List
            item.StartPos = Start
            ' Example: with height 200 and values 30 and 70 (total 100), the first band gets start
            ' 0 and sweep 60, and the second gets start 60 and sweep 140.
            item.SweepSize = CSng(item.Value * rc.Height) / Me.m_Parent.TotalValue
            item.ExpandOffset = New Point(ConstValues.ExpandSize, 0)
            ' The centre is measured from (0,0), not from rc's location. For the example above,
            ' the Y values are 200 - 30 = 170 and 200 - CInt(60 + 70) = 70.
            item.CenterPoint = New Point(rc.Width / 2, rc.Height - CInt(item.StartPos + item.SweepSize / 2))
            Start += item.SweepSize
        Next
    End Sub

    Public Overrides Sub DrawShape(ByVal g As Graphics, ByVal br As Brush, ByVal rc As Rectangle, ByVal item As ChartItem)
        If rc.Width <= 1 Or rc.Height <= 1 Then Exit Sub

        ' The band's top is the bottom minus start minus sweep. For the second band above, that is
        ' 200 - 60 - 140 = 0, with height 140.
        g.FillRectangle(br, rc.Left, rc.Bottom - CInt(item.StartPos) - CInt(item.SweepSize), rc.Width, CInt(item.SweepSize))
    End Sub

    Public Overrides Sub DrawEmptyChart(ByVal g As Graphics, ByVal rc As Rectangle)
        If rc.Width <= 1 Or rc.Height <= 1 Then Exit Sub

        ' An empty chart is shown only as a dark gray outline of the chart rectangle.
        g.DrawRectangle(Pens.DarkGray, rc)
    End Sub

End Class
