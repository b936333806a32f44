Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports ValriVio.Gui.Components

Public Class ComponentTests

    ''' <summary>Plays the mouse on the chart through the control's own handlers.</summary>
    Private Class MouseChart
        Inherits CustomChart

        Public Sub MoveTo(ByVal x As Integer, ByVal y As Integer)
            OnMouseMove(New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        End Sub

        Public Sub ClickAt(ByVal x As Integer, ByVal y As Integer)
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    ''' <summary>Runs the pages of a TextPrint onto bitmaps, as a printer would ask for them.</summary>
    Private Class PagePrint
        Inherits TextPrint

        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub

        Public Function Pages() As List(Of Bitmap)
            Dim result As New List(Of Bitmap)
            OnBeginPrint(New PrintEventArgs)
            Dim more As Boolean = True
            While more
                Dim page As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    Dim e As New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                    OnPrintPage(e)
                    more = e.HasMorePages
                End Using
                result.Add(page)
            End While
            Return result
        End Function
    End Class

    Private Shared Function Render(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    ''' <summary>Columns from the first to the last dark (text) pixel within the rows, 0 if none.</summary>
    Private Shared Function InkWidth(ByVal bmp As Bitmap, ByVal area As Rectangle) As Integer
        Dim first As Integer = -1, last As Integer = -2
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                Dim c As Color = bmp.GetPixel(x, y)
                If c.R < 90 AndAlso c.G < 90 AndAlso c.B < 90 Then
                    If first < 0 Then first = x
                    last = x
                End If
            Next
        Next
        Return last - first + 1
    End Function

    Private Shared Sub Near(ByVal expected As Color, ByVal actual As Color)
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) + Math.Abs(CInt(expected.G) - actual.G) + Math.Abs(CInt(expected.B) - actual.B) < 24, $"{expected} <> {actual}")
    End Sub

    <Fact>
    Public Sub ChartStacksItemsHighlightsAndReportsClicks()
        Using f As New Form With {.ClientSize = New Size(200, 240)}
            ' 128 x 228 leaves a 100 x 200 bar from (14, 14): parts of 50, 100 and 50 pixels.
            Dim chart As New MouseChart With {.Bounds = New Rectangle(0, 0, 128, 228), .ForeColor = Color.Black, .BackColor = Color.White}
            f.Controls.Add(chart)
            f.Show()

            Dim empty As Bitmap = Render(chart)
            Assert.Equal(Color.DarkGray.ToArgb, empty.GetPixel(14, 100).ToArgb)
            Assert.Equal(Color.White.ToArgb, empty.GetPixel(64, 100).ToArgb)

            Dim items = {chart.AddItem("label", 25), chart.AddItem("label", 50), chart.AddItem("label", 25)}
            Dim clicked As New List(Of Integer)
            AddHandler chart.ClickItem, Sub(s, e) clicked.Add(e.SelectedItem)

            Dim bar As Bitmap = Render(chart)
            Near(items(0).Color, bar.GetPixel(14, 213))
            Near(items(0).Color, bar.GetPixel(14, 164))
            Near(items(1).Color, bar.GetPixel(14, 163))
            Near(items(1).Color, bar.GetPixel(14, 64))
            Near(items(2).Color, bar.GetPixel(14, 63))
            Near(items(2).Color, bar.GetPixel(14, 14))
            Assert.Equal(Color.White.ToArgb, bar.GetPixel(64, 12).ToArgb)

            ' "label" over "50 (50%)", then "label" over "50", then nothing.
            Dim middle As New Rectangle(15, 65, 98, 98)
            Dim both As Integer = InkWidth(bar, middle)
            Using g As Graphics = chart.CreateGraphics
                Assert.InRange(both, g.MeasureString("50 (50%)", chart.Font).Width - 12, g.MeasureString("50 (50%)", chart.Font).Width)
            End Using
            chart.ShowPercent = False
            Assert.InRange(InkWidth(Render(chart), middle), 10, both - 10)
            chart.ShowLabel = False
            chart.ShowValue = False
            Assert.Equal(0, InkWidth(Render(chart), middle))

            chart.MoveTo(60, 100)
            Dim over As Bitmap = Render(chart)
            Assert.Equal(items(1).HighlightColor.ToArgb, over.GetPixel(14, 100).ToArgb)
            Assert.Equal(items(1).HighlightColor.ToArgb, over.GetPixel(112, 100).ToArgb)
            Near(items(0).Color, over.GetPixel(14, 190))
            chart.MoveTo(60, 190)
            Assert.Equal(items(0).HighlightColor.ToArgb, Render(chart).GetPixel(14, 190).ToArgb)
            Near(items(1).Color, Render(chart).GetPixel(14, 100))

            chart.ClickAt(60, 30)
            chart.ClickAt(60, 200)
            chart.ClickAt(120, 5)
            Assert.Equal({2, 0}, clicked)
        End Using
    End Sub

    <Fact>
    Public Sub RichTextBoxSavesOpensFormatsAndPrints()
        Dim file As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & ".rtf")
        Using f As New Form With {.ClientSize = New Size(400, 300)}
            Dim box As New ExtendedRichTextBox With {.Dock = DockStyle.Top}
            Dim back As New ExtendedRichTextBox With {.Dock = DockStyle.Bottom}
            f.Controls.AddRange({box, back})
            f.Show()
            Dim dirty As Integer = 0
            AddHandler box.SendEditorDirtyEvent, Sub(s, e) dirty += 1
            AddHandler back.SendEditorDirtyEvent, Sub(s, e) dirty += 1

            box.AppendText("Hello world")
            Assert.Equal(1, dirty)
            box.Select(0, 5)
            box.Bold()
            box.Italic()
            box.Underline()
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline, box.SelectionFont.Style)
            box.Italic()
            Assert.Equal(FontStyle.Bold Or FontStyle.Underline, box.SelectionFont.Style)
            box.AlignCenter()
            Assert.Equal(HorizontalAlignment.Center, box.SelectionAlignment)
            box.AlignRight()
            Assert.Equal(HorizontalAlignment.Right, box.SelectionAlignment)

            Try
                box.SaveAs(file)
                box.AppendText("!")
                box.Save()
                dirty = 0
                back.OpenFile(file)
                Assert.Equal("Hello world!", back.Text.TrimEnd(ChrW(10)))
                Assert.Equal(0, dirty)
                back.Select(0, 5)
                Assert.Equal(FontStyle.Bold Or FontStyle.Underline, back.SelectionFont.Style)

                ' A file that can't be read is reported, and edits still mark the document dirty.
                Using boxes As New MessageBoxAnswers
                    back.OpenFile(file & ".missing")
                    Assert.Single(boxes.Texts)
                End Using
                back.AppendText("?")
                Assert.Equal(1, dirty)
            Finally
                IO.File.Delete(file)
            End Try

            box.Select(6, 5)
            box.ApplyStyle(FontFamily.GenericSerif.Name, Color.Red, 14)
            Assert.Equal(FontFamily.GenericSerif.Name, box.SelectionFont.Name)
            Assert.Equal(14.0F, box.SelectionFont.Size)
            Assert.Equal(Color.Red.ToArgb, box.SelectionColor.ToArgb)

            ' Here there is no printer: Print says so, and its pages are drawn on bitmaps.
            box.Text = String.Join(vbLf, Enumerable.Range(1, 80).Select(Function(i) "line " & i))
            Using boxes As New MessageBoxAnswers
                box.Print()
                Assert.Single(boxes.Texts)
            End Using
            Dim pages As List(Of Bitmap) = New PagePrint(box.Text) With {.Font = New Font("Tahoma", 10)}.Pages
            Assert.Equal(2, pages.Count)
            Assert.InRange(InkWidth(pages(0), New Rectangle(100, 100, 650, 900)), 40, 650)
            Assert.InRange(InkWidth(pages(1), New Rectangle(100, 100, 650, 900)), 40, 650)
            Assert.Equal(0, InkWidth(pages(1), New Rectangle(0, 0, 850, 99)))
        End Using
    End Sub

    <Fact>
    Public Sub NewDocumentSavesBesideAnExistingFileUnderANumberedName()
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            IO.File.WriteAllText(Path.Combine(dir, "Note.txt"), "old")
            Using box As New ExtendedRichTextBox
                box.AppendText("new text")
                box.SaveAs(Path.Combine(dir, "Note.txt"))
                box.AppendText(" more")
                box.SaveAs(Path.Combine(dir, "Note.txt"))
            End Using
            Assert.Equal("new text more", IO.File.ReadAllText(Path.Combine(dir, "Note.txt")))
            Assert.Equal("new text", IO.File.ReadAllText(Path.Combine(dir, "Note1.txt")))
            Assert.Equal(Path.Combine(dir, "Note2.txt"), modStrings.VerifyFileName(Path.Combine(dir, "Note.txt")))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
