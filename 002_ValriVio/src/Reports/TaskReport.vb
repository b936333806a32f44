Imports ValriVio.Common.Reporting

Imports ValriVio.Servers
Imports ValriVio.Business
Imports ValriVio.Managers

Namespace Reports
  Public Class TaskReport
    Inherits XLReport

#Region " Class Member Declarations "
    Private m_Table As Table
#End Region

#Region " Constructors "
    Public Sub New()
      MyBase.New()
      MyBase.Name = "TaskReport"
      InitializeColumns()
    End Sub
    Public Sub New(ByVal Name As String)
      MyBase.New()
      Me.Name = Name
      InitializeColumns()
    End Sub
#End Region

#Region " Private Methods "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeColumns()
      'Adding Sheet

      Dim sheet As New Sheet
      sheet.Name = "Task"
      sheet.Table.Name = "Task"
      Me.m_Table = sheet.Table

      Dim col As Column
      ' Add columns
      col = New Column
      col.Name = "Name"
      col.Index = 1
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Date Completed"
      col.Index = 2
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Number"
      col.Index = 3
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Comments"
      col.Index = 4
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Task"
      col.Index = 5
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Category"
      col.Index = 6
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Date Modified"
      col.Index = 7
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Datestamp"
      col.Index = 8
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Description"
      col.Index = 9
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Due Date"
      col.Index = 10
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Duration"
      col.Index = 11
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Estimated Hours"
      col.Index = 12
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Is Deleted"
      col.Index = 13
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Parent"
      col.Index = 14
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Priority"
      col.Index = 15
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Progress"
      col.Index = 16
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Project"
      col.Index = 17
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Risk"
      col.Index = 18
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Start Date"
      col.Index = 19
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "State"
      col.Index = 20
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "Summary"
      col.Index = 21
      col.Width = 125
      Me.m_Table.Columns.Add(col)
      col = New Column
      col.Name = "User"
      col.Index = 22
      col.Width = 125
      Me.m_Table.Columns.Add(col)


      Me.Workbook.Worksheets.Add(sheet)
    End Sub

    Protected Overrides Sub InitializeRows()
      'Let's Add Rows
      Dim p As New FrmProgress(Me.Name)

      Try
        Dim sqlFilter As String
        'Following reduces number of reads and increases performance exponentially
        sqlFilter = "[TaskID]<>0 " ' Needed to facillitate dynamic ANDs below
        If Me.FilterBy.Length > 0 Then sqlFilter = sqlFilter & " AND " & Me.FilterBy & " "
        If Me.OrderBy.Length > 0 Then sqlFilter += Me.OrderBy
        Dim taskList As List(Of Task) = TaskManager.GetTasksWhere(sqlFilter)

        p.Progress.Minimum = 0
        p.Progress.Maximum = taskList.Count
        p.Show()
        p.ShowMessage("Initializing Worksheet(s)...", False)
        p.TopLevel = True

        Dim Row As Row = Nothing
        Dim col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13, col14, col15, col16, col17, col18, col19, col20, col21, col22, col23 As Cell
        '----------------------------------------------------------------------------
        Dim i As Integer = 1
        For i = 0 To (taskList.Count - 1)
          If p.Escape Then
            Exit For
          End If

          Row = New Row(i)
          '---------------------------------------Some Bad Code--------------
          Try
            Dim task As Task = taskList.Item(i)

            col9 = New Cell
            col9.Value = task.Name.ToString
            col9.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col9)
            col2 = New Cell
            col2.Value = task.DateCompleted.ToString
            col2.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col2)
            col5 = New Cell
            col5.Value = task.Number.ToString
            col5.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col5)
            col4 = New Cell
            col4.Value = task.Comments.ToString
            col4.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col4)
            col22 = New Cell
            col22.Value = task.TaskID.ToString
            col22.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col22)
            col3 = New Cell
            If task.Category IsNot Nothing Then col3.Value = task.Category.Name.ToString
            col3.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col3)
            col6 = New Cell
            col6.Value = task.DateModified.ToString
            col6.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col6)
            col7 = New Cell
            col7.Value = task.Datestamp.ToString
            col7.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col7)
            col8 = New Cell
            col8.Value = task.Description.ToString
            col8.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col8)
            col10 = New Cell
            col10.Value = task.DueDate.ToString
            col10.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col10)
            col11 = New Cell
            col11.Value = task.Duration.ToString
            col11.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col11)
            col12 = New Cell
            col12.Value = task.EstimatedHours.ToString
            col12.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col12)
            col13 = New Cell
            col13.Value = task.IsDeleted.ToString
            col13.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col13)
            col14 = New Cell
            If task.Parent IsNot Nothing Then col14.Value = task.Parent.Name.ToString
            col14.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col14)
            col15 = New Cell
            If task.Priority IsNot Nothing Then col15.Value = task.Priority.Name.ToString
            col15.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col15)
            col16 = New Cell
            col16.Value = task.Progress.ToString
            col16.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col16)
            col17 = New Cell
            If task.Project IsNot Nothing Then col17.Value = task.Project.Name.ToString
            col17.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col17)
            col18 = New Cell
            col18.Value = task.Risk.ToString
            col18.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col18)
            col19 = New Cell
            col19.Value = task.StartDate.ToString
            col19.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col19)
            col20 = New Cell
            If task.State IsNot Nothing Then col20.Value = task.State.Name.ToString
            col20.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col20)
            col21 = New Cell
            col21.Value = task.Summary.ToString
            col21.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col21)
            col23 = New Cell
            If task.User IsNot Nothing Then col23.Value = task.User.Name.ToString
            col23.CellType = CellTypeEnum.StringType
            Row.Cells.Add(col23)
          Catch ex As Exception
            'Nothing
          End Try
          '----------------------------------------------------------------------------
          Me.m_Table.Rows.Add(Row)

          p.ShowMessage("Adding rows... (" & i & ") Row(s) added", False)
          p.Progress.Value = i
          p.Refresh()
          Application.DoEvents()

        Next

      Catch ex As Exception
        MessageBox.Show(ex.Message, "Outter Exception Occured", MessageBoxButtons.OK, MessageBoxIcon.Stop)
      Finally
        p.ShowMessage("Done", False)
        p.Progress.Value = p.Progress.Maximum
        p.Refresh()
        p.Hide()
        p.Close()
      End Try

    End Sub
#End Region

  End Class

End Namespace
