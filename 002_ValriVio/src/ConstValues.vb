''' <summary>
''' Shared, writable pixel sizes that the chart drawing code uses for expand offsets and shadow
''' depth.
''' </summary>
Friend Class ConstValues
    Public Shared ExpandSize As Integer = 10
    Public Shared ShadowSize As Integer = 3
End Class
