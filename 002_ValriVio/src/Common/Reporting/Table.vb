Namespace Common.Reporting
''' <summary>
''' The table of a worksheet: its columns, written as the heading row, and its rows.
''' </summary>
Public Class Table
    Public Property Name As String
    Public ReadOnly Property Columns As New List(Of Column)
    Public ReadOnly Property Rows As New List(Of Row)
End Class
End Namespace
