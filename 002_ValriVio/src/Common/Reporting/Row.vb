Namespace Common.Reporting
''' <summary>
''' One row of a table: its place among the rows (from 0, below the headings) and its cells in column order.
''' </summary>
Public Class Row
    Public ReadOnly Property Index As Integer
    Public ReadOnly Property Cells As New List(Of Cell)

    Public Sub New(ByVal index As Integer)
        Me.Index = index
    End Sub
End Class
End Namespace
