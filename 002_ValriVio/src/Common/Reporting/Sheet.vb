Namespace Common.Reporting
''' <summary>
''' One worksheet of a workbook, named on its tab, with its table.
''' </summary>
Public Class Sheet
    Public Property Name As String
    Public ReadOnly Property Table As New Table
End Class
End Namespace
