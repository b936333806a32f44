Namespace Common.Reporting
''' <summary>
''' One cell of a row: its value and the data type it is written with.
''' </summary>
Public Class Cell
    Public Property Value As String
    Public Property CellType As CellTypeEnum
End Class
End Namespace
