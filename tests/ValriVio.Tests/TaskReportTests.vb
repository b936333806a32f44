Imports System.IO
Imports System.Xml
Imports ValriVio.Managers

Public Class TaskReportTests

    Public Sub New()
        Database.Ready()
    End Sub

    <Fact>
    Public Sub WritesTheFilteredTasksAsAnXmlSpreadsheet()
        Dim other As Integer = ProjectManager.Insert(New Business.Project With {.Name = "Other"})
        Dim plan As Integer = TaskManager.Insert(New Business.Task With {.Name = "Plan", .Number = "T-1", .Summary = "Plan it", .ProjectID = 1, .StateID = 4, .PriorityID = 2, .DueDate = #3/1/2010#})
        TaskManager.Insert(New Business.Task With {.Name = "Do", .Summary = "Do it", .ProjectID = 1, .ParentID = plan, .CategoryID = 0})
        TaskManager.Insert(New Business.Task With {.Name = "Elsewhere", .ProjectID = other})
        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "TaskReport.xml")

        Using boxes As New MessageBoxAnswers()
            Dim report As IReport = New Reports.TaskReport With {.FilterBy = "[ProjectID]=1", .OrderBy = "ORDER BY [Name]"}
            report.Generate()
            Assert.Equal({"The report was written to " & file}, boxes.Texts)
        End Using

        Dim doc As New XmlDocument
        doc.Load(file)
        IO.File.Delete(file)
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet")
        Dim rows As String()() = doc.SelectNodes("/ss:Workbook/ss:Worksheet[@ss:Name='Task']/ss:Table/ss:Row", ns).Cast(Of XmlNode) _
            .Select(Function(r) r.SelectNodes("ss:Cell", ns).Cast(Of XmlNode).Select(Function(c) c.InnerText).ToArray).ToArray
        Assert.Equal(3, rows.Length)
        Assert.All(rows, Sub(r) Assert.Equal(22, r.Length))
        Dim cell = Function(row As Integer, heading As String) rows(row)(Array.IndexOf(rows(0), heading))
        Assert.Equal({"Do", "", "Plan", "Do it", "My Project", "Open", "Major", "admin"},
                     {cell(1, "Name"), cell(1, "Category"), cell(1, "Parent"), cell(1, "Summary"), cell(1, "Project"), cell(1, "State"), cell(1, "Priority"), cell(1, "User")})
        Assert.Equal({"Plan", "T-1", "General", "", "In Progress", "Medium", #3/1/2010#.ToString, "admin"},
                     {cell(2, "Name"), cell(2, "Number"), cell(2, "Category"), cell(2, "Parent"), cell(2, "State"), cell(2, "Priority"), cell(2, "Due Date"), cell(2, "User")})
    End Sub

End Class
