Namespace Controls.Lists
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProjectList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProjectList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ProjectsGrid1 = New ValriVio.Gui.Grids.ProjectsGrid
        CType(Me.ProjectsGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectsGrid1.AllowDrop = True
        Me.ProjectsGrid1.AllowUserToAddRows = False
        Me.ProjectsGrid1.AllowUserToDeleteRows = False
        Me.ProjectsGrid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.ProjectsGrid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.ProjectsGrid1, "ProjectsGrid1")
        Me.ProjectsGrid1.Name = "ProjectsGrid1"
        Me.ProjectsGrid1.ReadOnly = True
        Me.ProjectsGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.ProjectsGrid1.RowHeadersVisible = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.ProjectsGrid1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.ProjectsGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.cmiNew = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiNew.Text"), Nothing, AddressOf cmiNew_Click)
        Me.cmiOpen = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiOpen.Text"), Nothing, AddressOf cmiOpen_Click)
        Me.cmiDelete = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiDelete.Text"), Nothing, AddressOf cmiDelete_Click)
        Me.cmiSelectAll = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiSelectAll.Text"), Nothing, AddressOf cmiSelectAll_Click)
        Me.cmiPrint = New System.Windows.Forms.ToolStripMenuItem(resources.GetString("cmiPrint.Text"), Nothing, AddressOf cmiPrint_Click)
        Me.ProjectsGrid1.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ProjectsGrid1.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiNew, Me.cmiOpen, Me.cmiDelete, Me.cmiSelectAll, Me.cmiPrint})
        '
        'ProjectList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ProjectsGrid1)
        CType(Me.ProjectsGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
    Friend WithEvents ProjectsGrid1 As ValriVio.Gui.Grids.ProjectsGrid
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend cmiNew, cmiOpen, cmiDelete, cmiSelectAll, cmiPrint As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
