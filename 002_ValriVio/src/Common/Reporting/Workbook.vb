Namespace Common.Reporting
''' <summary>
''' The worksheets of a report, in the order they are written.
''' </summary>
Public Class Workbook
    Public ReadOnly Property Worksheets As New List(Of Sheet)
End Class
End Namespace
