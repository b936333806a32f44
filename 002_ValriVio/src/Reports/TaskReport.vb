Imports ValriVio.Common.Reporting

Imports ValriVio.Servers
Imports ValriVio.Business
Imports ValriVio.Managers

Namespace Reports
  ''' <summary>
  ''' Exports tasks to one worksheet named "Task". The constructors lay out 22 columns, and
  ''' InitializeRows adds one row per task, with its cells in exactly that column order.
  ''' </summary>
  Public Class TaskReport
    Inherits XLReport

#Region " Class Member Declarations "
    ''' <summary>
    ''' Table of the "Task" sheet. InitializeColumns sets it from both constructors, and
    ''' InitializeRows appends rows to it.
    ''' </summary>
    Private m_Table As Table
#End Region

#Region " Constructors "
    ''' <summary>
    ''' The default name "TaskReport" also becomes the title argument of the progress form that
    ''' InitializeRows opens.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      MyBase.Name = "TaskReport"
      InitializeColumns()
    End Sub
    ''' <summary>
    ''' Builds the same sheet layout as the default constructor. Only the report name differs, and
    ''' with it the name passed to the progress form.
    ''' </summary>
    Public Sub New(ByVal Name As String)
      MyBase.New()
      Me.Name = Name
      InitializeColumns()
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Builds the sheet and its 22 columns, then registers the sheet with the workbook. The
    ''' attribute makes the debugger step over this routine.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeColumns()
      'Adding Sheet

      Dim sheet As New Sheet
      sheet.Name = "Task"
      sheet.Table.Name = "Task"
      ' Keeps the table returned by sheet.Table so InitializeRows can append rows to it.
      Me.m_Table = sheet.Table

      Dim col As Column
      ' Add columns
      col = New Column
      col.Name = "Name"
      ' Indexes run from 1 to 22, each with a fixed width of 125. The order here must match the
      ' order in which InitializeRows appends cells, because cells are only appended and never
      ' named.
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
      ' This column is headed "Task", but InitializeRows fills it with TaskID.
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


      ' The sheet enters the workbook only here, so a failure in the column setup above leaves the
      ' workbook without it.
      Me.Workbook.Worksheets.Add(sheet)
    End Sub

    ''' <summary>
    ''' Queries the tasks, then writes one row per task into m_Table while a progress form shows the
    ''' count. Once the Try is entered, any error outside a single row ends in a message box, and
    ''' the progress form is closed in every case.
    ''' </summary>
    Protected Overrides Sub InitializeRows()
      'Let's Add Rows
      Dim p As New FrmProgress(Me.Name)

      Try
        Dim sqlFilter As String
        'Following reduces number of reads and increases performance exponentially
        sqlFilter = "[TaskID]<>0 " ' Needed to facillitate dynamic ANDs below
        ' Starting from "[TaskID]<>0 " lets FilterBy be joined with a plain AND. With FilterBy
        ' "[Risk]>2" the text becomes "[TaskID]<>0  AND [Risk]>2 ", and an empty FilterBy leaves
        ' only the TaskID condition.
        If Me.FilterBy.Length > 0 Then sqlFilter = sqlFilter & " AND " & Me.FilterBy & " "
        ' OrderBy is appended verbatim with no keyword added, so it must carry its own clause
        ' text. For example, "ORDER BY [Name]" gives "[TaskID]<>0  AND [Risk]>2 ORDER BY [Name]".
        If Me.OrderBy.Length > 0 Then sqlFilter += Me.OrderBy
        ' Any exception from the query skips the loop entirely and lands in the outer Catch.
        Dim taskList As List(Of Task) = TaskManager.GetTasksWhere(sqlFilter)

        p.Progress.Minimum = 0
        ' Maximum equals the task count. With zero tasks the loop body never runs, and the Finally
        ' still sets Value to 0.
        p.Progress.Maximum = taskList.Count
        p.Show()
        p.ShowMessage("Initializing Worksheet(s)...", False)
        p.TopLevel = True

        Dim Row As Row = Nothing
        ' Holds one variable per column, listed in column order. Each variable is reassigned to a
        ' fresh Cell for every row.
        Dim nameCell, dateCompletedCell, numberCell, commentsCell, taskIdCell, categoryCell, dateModifiedCell, datestampCell, descriptionCell, dueDateCell, durationCell, estimatedHoursCell, isDeletedCell, parentCell, priorityCell, progressCell, projectCell, riskCell, startDateCell, stateCell, summaryCell, userCell As Cell
        '----------------------------------------------------------------------------
        Dim i As Integer
        For i = 0 To (taskList.Count - 1)
          ' Checked before each row. Leaving early keeps the rows already added and still runs the
          ' Finally cleanup.
          If p.Escape Then
            Exit For
          End If

          ' Row numbers are zero-based and match the task's position in taskList.
          Row = New Row(i)
          '---------------------------------------Some Bad Code--------------
          Try
            ' If any property access below throws, for example ToString on a text field that is
            ' Nothing, the inner Catch discards the error. The row is still added with only the
            ' cells built so far, so the later columns stay empty for that row.
            Dim task As Task = taskList.Item(i)

            nameCell = New Cell
            ' Every cell is typed as a string, so dates, numbers and flags are written as their
            ' ToString text.
            nameCell.Value = task.Name.ToString
            nameCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(nameCell)
            dateCompletedCell = New Cell
            dateCompletedCell.Value = task.DateCompleted.ToString
            dateCompletedCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(dateCompletedCell)
            numberCell = New Cell
            numberCell.Value = task.Number.ToString
            numberCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(numberCell)
            commentsCell = New Cell
            commentsCell.Value = task.Comments.ToString
            commentsCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(commentsCell)
            taskIdCell = New Cell
            ' TaskID goes into the fifth column, which is headed "Task".
            taskIdCell.Value = task.TaskID.ToString
            taskIdCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(taskIdCell)
            categoryCell = New Cell
            ' Related objects are checked for Nothing. When one is absent, the cell is still added
            ' with no Value, which keeps the later cells aligned with their columns.
            If task.Category IsNot Nothing Then categoryCell.Value = task.Category.Name.ToString
            categoryCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(categoryCell)
            dateModifiedCell = New Cell
            dateModifiedCell.Value = task.DateModified.ToString
            dateModifiedCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(dateModifiedCell)
            datestampCell = New Cell
            datestampCell.Value = task.Datestamp.ToString
            datestampCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(datestampCell)
            descriptionCell = New Cell
            descriptionCell.Value = task.Description.ToString
            descriptionCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(descriptionCell)
            dueDateCell = New Cell
            dueDateCell.Value = task.DueDate.ToString
            dueDateCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(dueDateCell)
            durationCell = New Cell
            durationCell.Value = task.Duration.ToString
            durationCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(durationCell)
            estimatedHoursCell = New Cell
            estimatedHoursCell.Value = task.EstimatedHours.ToString
            estimatedHoursCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(estimatedHoursCell)
            isDeletedCell = New Cell
            isDeletedCell.Value = task.IsDeleted.ToString
            isDeletedCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(isDeletedCell)
            parentCell = New Cell
            If task.Parent IsNot Nothing Then parentCell.Value = task.Parent.Name.ToString
            parentCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(parentCell)
            priorityCell = New Cell
            If task.Priority IsNot Nothing Then priorityCell.Value = task.Priority.Name.ToString
            priorityCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(priorityCell)
            progressCell = New Cell
            progressCell.Value = task.Progress.ToString
            progressCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(progressCell)
            projectCell = New Cell
            If task.Project IsNot Nothing Then projectCell.Value = task.Project.Name.ToString
            projectCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(projectCell)
            riskCell = New Cell
            riskCell.Value = task.Risk.ToString
            riskCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(riskCell)
            startDateCell = New Cell
            startDateCell.Value = task.StartDate.ToString
            startDateCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(startDateCell)
            stateCell = New Cell
            If task.State IsNot Nothing Then stateCell.Value = task.State.Name.ToString
            stateCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(stateCell)
            summaryCell = New Cell
            summaryCell.Value = task.Summary.ToString
            summaryCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(summaryCell)
            userCell = New Cell
            If task.User IsNot Nothing Then userCell.Value = task.User.Name.ToString
            userCell.CellType = CellTypeEnum.StringType
            Row.Cells.Add(userCell)
          Catch ex As Exception
            'Nothing
          End Try
          '----------------------------------------------------------------------------
          Me.m_Table.Rows.Add(Row)

          ' i is the zero-based index, so after the first task the message reads "(0) Row(s)
          ' added".
          p.ShowMessage("Adding rows... (" & i & ") Row(s) added", False)
          ' Value stays within 0..Maximum because i never exceeds Count - 1.
          p.Progress.Value = i
          p.Refresh()
          ' Pumps the Windows message queue so the progress form can repaint and take input
          ' between rows. Without it the form would not update until the loop ends.
          Application.DoEvents()

        Next

      Catch ex As Exception
        ' Handles errors outside a single row, such as a failed query. Rows already added stay in
        ' the table.
        MessageBox.Show(ex.Message, "Outter Exception Occured", MessageBoxButtons.OK, MessageBoxIcon.Stop)
      Finally
        ' Runs after normal completion, an escape or an error. It fills the bar, then hides and
        ' closes the form.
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
