Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ValriVio.Common
Imports ValriVio.Schema

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the typed dataset both on its own and as the managers use it: table count and types,
''' adding a typed row and finding it by key, binary and XML round trips, and a CategoryManager call
''' answered by a RequestDataset handler that this class adds and removes. The attribute above makes
''' the assembly's tests run one at a time, so that static handler and the shared database setup of
''' the window tests are never in use by two tests at once.
''' </summary>
Public Class SchemaTests

    <Fact>
    Public Sub DatasetHoldsTheFourteenTypedTables()
        Dim ds As New dbTeamDataset
        Assert.Equal(14, ds.Tables.Count)
        Assert.IsType(Of CategoryTable)(ds.Tables("CategoryTable"))
        Assert.IsType(Of PersonTeamTable)(ds.Tables("PersonTeamTable"))
        Assert.IsType(Of UserTable)(ds.Tables("UserTable"))
        Dim row As TaskRow = ds.TaskTable.NewTaskRow
        row.TaskID = 3
        row.Summary = "Write the report"
        ds.TaskTable.AddTaskRow(row)
        Assert.Equal("Write the report", ds.TaskTable.Item(0).Summary)
        ' Lookup is by key within one table only, so the same key 3 finds nothing in the project
        ' and state tables.
        Assert.Same(row, ds.TaskTable.FindByPrimaryKey(3))
        Assert.Null(ds.ProjectTable.FindByPrimaryKey(3))
        Assert.Null(ds.StateTable.FindByPrimaryKey(3))
    End Sub

    <Fact>
    Public Sub SerializationRoundTripKeepsTypedRows()
        Dim ds As New dbTeamDataset
        Dim user As UserRow = ds.UserTable.NewUserRow
        user.UserID = 7
        user.Name = "ann"
        user.FullName = "Ann Smith"
        ds.UserTable.AddUserRow(user)
        ' A team row left at its defaults shows that such a row also survives both round trips.
        ds.TeamTable.AddTeamRow(ds.TeamTable.NewTeamRow)

        Dim copy As dbTeamDataset
        Using stream As New MemoryStream
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, ds)
            ' Rewound so that Deserialize reads from the start of what was just written.
            stream.Position = 0
            copy = CType(formatter.Deserialize(stream), dbTeamDataset)
        End Using

        Assert.Equal(14, copy.Tables.Count)
        Assert.Equal(1, copy.UserTable.Count)
        Dim back As UserRow = copy.UserTable.Item(0)
        Assert.Equal(7, back.UserID)
        Assert.Equal("Ann Smith", back.FullName)
        Assert.Equal(1, copy.TeamTable.Count)

        ' The same through XML, as a web service carries it.
        Dim xml As New Xml.Serialization.XmlSerializer(GetType(dbTeamDataset))
        Dim text As New StringWriter
        xml.Serialize(text, ds)
        Dim fromXml As dbTeamDataset = CType(xml.Deserialize(New StringReader(text.ToString)), dbTeamDataset)
        Assert.Equal("Ann Smith", fromXml.UserTable.Item(0).FullName)
        Assert.Equal(1, fromXml.TeamTable.Count)
    End Sub

    Private Shared Sub AnswerWithCategories(ByRef e As DataRequestEventArgs)
        Dim ds As New DataSet
        ' The reply is an untyped table named Categories; its second row has a null Name.
        Dim t As DataTable = ds.Tables.Add("Categories")
        t.Columns.Add("CategoryID", GetType(Integer))
        t.Columns.Add("Name", GetType(String))
        t.Rows.Add(4, "Bug")
        t.Rows.Add(9, DBNull.Value)
        e.Data = ds
    End Sub

    <Fact>
    Public Sub ManagerFillsTypedTableFromHandlerRows()
        AddHandler DataHandler.RequestDataset, AddressOf AnswerWithCategories
        Try
            Dim table As CategoryTable = ValriVio.Managers.CategoryManager.GetCategoryTableWhere("CategoryID>0")
            Assert.Equal(2, table.Count)
            Assert.Equal(4, table.Item(0).CategoryID)
            Assert.Equal("Bug", table.Item(0).Name)
            ' The DBNull name reads back through the typed row as an empty string.
            Assert.Equal(String.Empty, table.Item(1).Name)
        Finally
            ' Removed in Finally, so no later test is answered with these rows even when an
            ' assertion fails.
            RemoveHandler DataHandler.RequestDataset, AddressOf AnswerWithCategories
        End Try
    End Sub

End Class
