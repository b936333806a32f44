Imports System.IO
Imports System.Xml

Namespace Common.Reporting
''' <summary>
''' A report written as an XML spreadsheet (the 2003 SpreadsheetML format): InitializeRows fills the
''' workbook's tables, then Generate writes them to Name.xml in the user's documents folder and says where.
''' </summary>
Public MustInherit Class XLReport
    Implements IReport

    Private Const SpreadsheetNs As String = "urn:schemas-microsoft-com:office:spreadsheet"

    Public Property Name As String = ""
    ''' <summary>SQL condition the rows must meet, e.g. [ProjectID]=1; blank for all.</summary>
    Public Property FilterBy As String = ""
    ''' <summary>SQL ORDER BY clause put after the filter; blank for none.</summary>
    Public Property OrderBy As String = ""
    Public ReadOnly Property Workbook As New Workbook

    Protected MustOverride Sub InitializeRows()

    Public Sub Generate() Implements IReport.Generate
        Me.InitializeRows()
        Dim fileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Me.Name & ".xml")
        Me.Write(fileName)
        MessageBox.Show("The report was written to " & fileName, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Write(ByVal fileName As String)
        Using w As XmlWriter = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
            w.WriteStartDocument()
            w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            w.WriteStartElement("", "Workbook", SpreadsheetNs)
            w.WriteAttributeString("xmlns", "ss", Nothing, SpreadsheetNs)
            For Each sheet As Sheet In Me.Workbook.Worksheets
                w.WriteStartElement("", "Worksheet", SpreadsheetNs)
                w.WriteAttributeString("ss", "Name", SpreadsheetNs, sheet.Name)
                w.WriteStartElement("", "Table", SpreadsheetNs)
                Dim headings As New Row(-1)
                For Each col As Column In sheet.Table.Columns
                    w.WriteStartElement("", "Column", SpreadsheetNs)
                    w.WriteAttributeString("ss", "Index", SpreadsheetNs, col.Index.ToString)
                    w.WriteAttributeString("ss", "Width", SpreadsheetNs, col.Width.ToString)
                    w.WriteEndElement()
                    headings.Cells.Add(New Cell With {.Value = col.Name, .CellType = CellTypeEnum.StringType})
                Next
                WriteRow(w, headings)
                For Each r As Row In sheet.Table.Rows
                    WriteRow(w, r)
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            Next
            w.WriteEndDocument()
        End Using
    End Sub

    ''' <summary>Writes the row at its place below the headings; a cell without a value stays empty.</summary>
    Private Shared Sub WriteRow(ByVal w As XmlWriter, ByVal r As Row)
        w.WriteStartElement("", "Row", SpreadsheetNs)
        w.WriteAttributeString("ss", "Index", SpreadsheetNs, (r.Index + 2).ToString)
        For Each c As Cell In r.Cells
            w.WriteStartElement("", "Cell", SpreadsheetNs)
            If c.Value IsNot Nothing Then
                w.WriteStartElement("", "Data", SpreadsheetNs)
                w.WriteAttributeString("ss", "Type", SpreadsheetNs, c.CellType.ToString.Replace("Type", ""))
                w.WriteString(c.Value)
                w.WriteEndElement()
            End If
            w.WriteEndElement()
        Next
        w.WriteEndElement()
    End Sub

End Class
End Namespace
