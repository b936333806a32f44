Namespace Common.Reporting
''' <summary>
''' One column of a table: its heading, its place (from 1) and its width in points.
''' </summary>
Public Class Column
    Public Property Name As String
    Public Property Index As Integer
    Public Property Width As Integer
End Class
End Namespace
