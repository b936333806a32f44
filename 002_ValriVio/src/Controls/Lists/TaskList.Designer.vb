Namespace Controls.Lists
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TasksGrid1 = New ValriVio.Gui.Grids.TasksGrid
        CType(Me.TasksGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TasksGrid1.AllowDrop = True
        Me.TasksGrid1.AllowUserToAddRows = False
        Me.TasksGrid1.AllowUserToDeleteRows = False
        Me.TasksGrid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.TasksGrid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.TasksGrid1, "TasksGrid1")
        Me.TasksGrid1.Name = "TasksGrid1"
        Me.TasksGrid1.ReadOnly = True
        Me.TasksGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.TasksGrid1.RowHeadersVisible = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.TasksGrid1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.TasksGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.cmiNew = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiNew.Text"), Nothing, AddressOf cmiNew_Click)
        Me.cmiOpen = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiOpen.Text"), Nothing, AddressOf cmiOpen_Click)
        Me.cmiDelete = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiDelete.Text"), Nothing, AddressOf cmiDelete_Click)
        Me.cmiSelectAll = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiSelectAll.Text"), Nothing, AddressOf cmiSelectAll_Click)
        Me.cmiPrint = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiPrint.Text"), Nothing, AddressOf cmiPrint_Click)
        Me.TasksGrid1.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TasksGrid1.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiNew, Me.cmiOpen, Me.cmiDelete, Me.cmiSelectAll, Me.cmiPrint})
        '
        'TaskList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TasksGrid1)
        CType(Me.TasksGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
    Friend WithEvents TasksGrid1 As ValriVio.Gui.Grids.TasksGrid
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend cmiNew, cmiOpen, cmiDelete, cmiSelectAll, cmiPrint As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
