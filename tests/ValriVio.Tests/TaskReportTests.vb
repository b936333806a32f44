Imports System.IO
Imports System.Xml
Imports ValriVio.Managers

Public Class TaskReportTests

    Public Sub New()
        Database.Ready()
    End Sub

    ''' <summary>Runs a report, checks its message names the file and parses the file back: the "Task" sheet's rows as cell texts.</summary>
    Private Shared Function Generated(ByVal run As Action) As String()()
        ' The report is expected to write its file to the user's Documents folder under this name,
        ' and the message it shows must name that same full path.
        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "TaskReport.xml")
        ' The answerer is created before run, so that its timer answers any message box the report
        ' shows modally. The assertion then demands exactly one box, with this text.
        Using boxes As New MessageBoxAnswers()
            run()
            Assert.Equal({"The report was written to " & file}, boxes.Texts)
        End Using
        Dim doc As New XmlDocument
        doc.Load(file)
        ' The file is deleted as soon as it is loaded, so a later report in the same test cannot
        ' pass by reading an earlier file.
        IO.File.Delete(file)
        ' SpreadsheetML elements sit in this namespace, so the XPath needs a bound prefix to match
        ' them. Row 0 is the heading row, and each row becomes the InnerText of its cells in
        ' order.
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet")
        Return doc.SelectNodes("/ss:Workbook/ss:Worksheet[@ss:Name='Task']/ss:Table/ss:Row", ns).Cast(Of XmlNode) _
            .Select(Function(r) r.SelectNodes("ss:Cell", ns).Cast(Of XmlNode).Select(Function(c) c.InnerText).ToArray).ToArray
    End Function

    <Fact>
    Public Sub MenuWritesEveryTaskToAnXmlSpreadsheetAndAFilterNarrowsTheRows()
        ' A second project gives one task outside project 1, so that the filter at the end has a
        ' row to drop.
        Dim other As Integer = ProjectManager.Insert(New Business.Project With {.Name = "Other"})
        Dim plan As Integer = TaskManager.Insert(New Business.Task With {.Name = "Plan", .Number = "T-1", .Summary = "Plan it", .ProjectID = 1, .StateID = 4, .PriorityID = 2, .DueDate = #3/1/2010#})
        ' "Do" has no Number, is a child of "Plan" and has CategoryID 0, which the checks below
        ' expect as an empty Category cell.
        TaskManager.Insert(New Business.Task With {.Name = "Do", .Summary = "Do it", .ProjectID = 1, .ParentID = plan, .CategoryID = 0})
        TaskManager.Insert(New Business.Task With {.Name = "Elsewhere", .ProjectID = other, .PriorityID = 0})
        Dim main As New FrmMain
        main.Show()
        Dim rows As String()() = Generated(Sub() main.mnuTaskReport.PerformClick())
        main.Close()

        ' There are four rows: the heading plus the three tasks inserted above. Every row must
        ' have 22 cells, so column indexes taken from the heading row hold for each task row.
        Assert.Equal(4, rows.Length)
        Assert.All(rows, Sub(r) Assert.Equal(22, r.Length))
        ' This finds the row whose first cell equals the name, then takes the column where the
        ' heading row holds the given heading. For example, cell("Plan", "Number") gives "T-1".
        ' Single fails if two tasks share a name.
        Dim cell = Function(name As String, heading As String) rows.Single(Function(r) r(0) = name)(Array.IndexOf(rows(0), heading))
        Assert.Equal({"Do", "", "Plan", "Do it", "My Project", "Open", "Major", "admin"},
                     {cell("Do", "Name"), cell("Do", "Category"), cell("Do", "Parent"), cell("Do", "Summary"), cell("Do", "Project"), cell("Do", "State"), cell("Do", "Priority"), cell("Do", "User")})
        ' The due date is compared through ToString, so the report must format it as the current
        ' culture does.
        Assert.Equal({"T-1", "General", "", "In Progress", "Medium", #3/1/2010#.ToString, "admin"},
                     {cell("Plan", "Number"), cell("Plan", "Category"), cell("Plan", "Parent"), cell("Plan", "State"), cell("Plan", "Priority"), cell("Plan", "Due Date"), cell("Plan", "User")})
        Assert.Equal({"", "Other"}, {cell("Elsewhere", "Priority"), cell("Elsewhere", "Project")})

        ' FilterBy and OrderBy are passed as raw SQL fragments. Calling Generate directly writes
        ' the same file and message as the menu does.
        Dim report As IReport = New Reports.TaskReport With {.FilterBy = "[ProjectID]=1", .OrderBy = "ORDER BY [Name]"}
        ' Only project 1's tasks remain, sorted by name after the heading row, so "Elsewhere" is
        ' gone.
        Assert.Equal({"Name", "Do", "Plan"}, Generated(AddressOf report.Generate).Select(Function(r) r(0)))
    End Sub

End Class
