<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem("&File")
        Me.mnuOffline = New System.Windows.Forms.ToolStripMenuItem("Work &Offline...")
        Me.mnuUsers = New System.Windows.Forms.ToolStripMenuItem("&Users...")
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem("E&xit")
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem("&Reports")
        Me.mnuTaskReport = New System.Windows.Forms.ToolStripMenuItem("&Task Report")
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabProjects = New System.Windows.Forms.TabPage("Projects")
        Me.tabTasks = New System.Windows.Forms.TabPage("Tasks")
        Me.tabUsers = New System.Windows.Forms.TabPage("Users")
        Me.ProjectList1 = New ValriVio.Controls.Lists.ProjectList
        Me.TaskList1 = New ValriVio.Controls.Lists.TaskList
        Me.UserList1 = New ValriVio.Controls.Lists.UserList
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.mnuFile.DropDownItems.Add(Me.mnuOffline)
        Me.mnuFile.DropDownItems.Add(Me.mnuUsers)
        Me.mnuFile.DropDownItems.Add(Me.mnuExit)
        Me.MenuStrip1.Items.Add(Me.mnuFile)
        Me.mnuReports.DropDownItems.Add(Me.mnuTaskReport)
        Me.MenuStrip1.Items.Add(Me.mnuReports)
        '
        'TabControl1
        '
        Me.ProjectList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabProjects.Controls.Add(Me.ProjectList1)
        Me.tabTasks.Controls.Add(Me.TaskList1)
        Me.tabUsers.Controls.Add(Me.UserList1)
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabProjects, Me.tabTasks, Me.tabUsers})
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'FrmMain
        '
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Text = "ValriVio"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOffline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaskReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabProjects As System.Windows.Forms.TabPage
    Friend WithEvents tabTasks As System.Windows.Forms.TabPage
    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents ProjectList1 As ValriVio.Controls.Lists.ProjectList
    Friend WithEvents TaskList1 As ValriVio.Controls.Lists.TaskList
    Friend WithEvents UserList1 As ValriVio.Controls.Lists.UserList

End Class
