Imports System.Drawing

Friend Class ChartColors
    Private m_List() As Color

    Public Sub New()
        m_List = New Color() {Color.Tomato, Color.LimeGreen, Color.Orange, Color.DarkSeaGreen, Color.SteelBlue, _
        Color.MediumOrchid, Color.Goldenrod, Color.LightBlue, Color.LightGreen, Color.Coral, _
        Color.Aquamarine, Color.DeepSkyBlue, Color.LightSalmon, Color.SkyBlue}
    End Sub

    ''' <summary>
    ''' Indexes outside the palette are ignored.
    ''' </summary>
    Public Sub SetColor(ByVal Index As Integer, ByVal NewColor As Color)
        If Index < 0 Or Index >= Me.m_List.Length Then Exit Sub
        Me.m_List(Index) = NewColor
    End Sub

    Public Function GetColor(ByVal Index As Integer) As Color
        ' Indexes past the palette wrap. Brighten comes from VB's rounding division, e.g. 20 / 14 =
        ' 1.43 gives 1, so each channel is raised by 1; 7 / 14 = 0.5 rounds to 0.
        Dim cr As Color = Me.m_List(Index Mod Me.m_List.Length)
        Dim Brighten As Integer = Index / Me.m_List.Length
        If Brighten > 0 Then cr = Color.FromArgb(Math.Min(cr.R + Brighten, &HFF), Math.Min(cr.G + Brighten, &HFF), Math.Min(cr.B + Brighten, &HFF))
        Return cr
    End Function

End Class
