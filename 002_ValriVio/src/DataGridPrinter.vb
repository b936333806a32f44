Imports System.Drawing.Printing

''' <summary>
''' Draws a grid's column headers and rows onto printed pages, one page per call, the columns
''' scaled to the page width.
''' </summary>
Public Class DataGridPrinter
    Private m_Grid As DataGridView
    Private m_Document As PrintDocument

    ''' <summary>The page being drawn, from 1.</summary>
    Public PageNumber As Integer = 1

    ''' <summary>The rows drawn so far; the next page starts with this row.</summary>
    Public RowCount As Integer = 0

    Public Sub New(ByVal Grid As DataGridView, ByVal Document As PrintDocument)
        m_Grid = Grid
        m_Document = Document
    End Sub

    ''' <summary>
    ''' Draws the header and as many rows as fit on the page (the drawing area less a half-inch
    ''' margin) and the page number; returns True while rows remain.
    ''' </summary>
    Public Function DrawDataGridView(ByVal g As Graphics) As Boolean
        Dim area As RectangleF = g.VisibleClipBounds
        area.Inflate(-50, -50)
        Dim columns As New List(Of DataGridViewColumn)
        Dim total As Single = 0
        For Each column As DataGridViewColumn In m_Grid.Columns
            If column.Visible Then columns.Add(column) : total += column.Width
        Next
        Dim font As Font = m_Grid.Font
        Dim height As Single = font.GetHeight(g) + 4
        Dim y As Single = area.Top
        DrawRow(g, columns, total, area, y, height, Nothing)
        y += height
        Do While RowCount < m_Grid.Rows.Count AndAlso y + height <= area.Bottom - height
            DrawRow(g, columns, total, area, y, height, m_Grid.Rows(RowCount))
            y += height
            RowCount += 1
        Loop
        g.DrawString(m_Document.DocumentName & " - " & PageNumber.ToString, font, Brushes.Black, area.Left, area.Bottom - height)
        Return RowCount < m_Grid.Rows.Count
    End Function

    ''' <summary>Draws one row of cells, or the header cells when row is Nothing.</summary>
    Private Sub DrawRow(ByVal g As Graphics, ByVal columns As List(Of DataGridViewColumn), ByVal total As Single, ByVal area As RectangleF, ByVal y As Single, ByVal height As Single, ByVal row As DataGridViewRow)
        Dim x As Single = area.Left
        For Each column As DataGridViewColumn In columns
            Dim cell As New RectangleF(x, y, column.Width * area.Width / total, height)
            Dim text As String = If(row Is Nothing, column.HeaderText, Convert.ToString(row.Cells(column.Index).FormattedValue))
            If row Is Nothing Then g.FillRectangle(Brushes.LightGray, cell)
            g.DrawRectangle(Pens.Black, cell.X, cell.Y, cell.Width, cell.Height)
            g.DrawString(text, m_Grid.Font, Brushes.Black, cell)
            x += cell.Width
        Next
    End Sub
End Class
