Namespace Forms.Tasks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEdit))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDetails = New System.Windows.Forms.TabPage
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.cbAssignedTo = New System.Windows.Forms.ComboBox
        Me.lblDetailsAssignedTo = New System.Windows.Forms.Label
        Me.cbStatus = New System.Windows.Forms.ComboBox
        Me.lblDetailsStatus = New System.Windows.Forms.Label
        Me.dtDueDate = New System.Windows.Forms.DateTimePicker
        Me.lblDetailsDueDate = New System.Windows.Forms.Label
        Me.lblDetailsProgress = New System.Windows.Forms.Label
        Me.txtSummary = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cbPriority = New System.Windows.Forms.ComboBox
        Me.lblDetailsPriority = New System.Windows.Forms.Label
        Me.lblDetailsDescription = New System.Windows.Forms.Label
        Me.lblDetailsSummary = New System.Windows.Forms.Label
        Me.tabHistory = New System.Windows.Forms.TabPage
        Me.txtHistoryProgress = New System.Windows.Forms.TextBox
        Me.txtHistoryStatus = New System.Windows.Forms.TextBox
        Me.txtHistoryPriority = New System.Windows.Forms.TextBox
        Me.txtHistoryDueDate = New System.Windows.Forms.TextBox
        Me.lblHistoryStatus = New System.Windows.Forms.Label
        Me.lblHistoryDueDate = New System.Windows.Forms.Label
        Me.lblHistoryProgress = New System.Windows.Forms.Label
        Me.txtHistorySummary = New System.Windows.Forms.TextBox
        Me.txtHistoryDescription = New System.Windows.Forms.TextBox
        Me.lblHistoryPriority = New System.Windows.Forms.Label
        Me.lblHistoryDescription = New System.Windows.Forms.Label
        Me.lblHistorySummary = New System.Windows.Forms.Label
        Me.lvHistory = New System.Windows.Forms.ListView
        Me.chDateModified = New System.Windows.Forms.ColumnHeader
        Me.chModifiedBy = New System.Windows.Forms.ColumnHeader
        Me.chAssignedTo = New System.Windows.Forms.ColumnHeader
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTaskNumberPrefix = New System.Windows.Forms.Label
        Me.lblChangedOnPrefix = New System.Windows.Forms.Label
        Me.lblChangedByPrefix = New System.Windows.Forms.Label
        Me.lblChangedBy = New System.Windows.Forms.Label
        Me.lblChangedOn = New System.Windows.Forms.Label
        Me.lblTaskNumber = New System.Windows.Forms.Label
        Me.barProgress = New System.Windows.Forms.TrackBar
        Me.TabControl1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabHistory.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.tabDetails)
        Me.TabControl1.Controls.Add(Me.tabHistory)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'tabDetails
        '
        resources.ApplyResources(Me.tabDetails, "tabDetails")
        Me.tabDetails.Controls.Add(Me.barProgress)
        Me.tabDetails.Controls.Add(Me.btnCancel)
        Me.tabDetails.Controls.Add(Me.btnOK)
        Me.tabDetails.Controls.Add(Me.cbAssignedTo)
        Me.tabDetails.Controls.Add(Me.lblDetailsAssignedTo)
        Me.tabDetails.Controls.Add(Me.cbStatus)
        Me.tabDetails.Controls.Add(Me.lblDetailsStatus)
        Me.tabDetails.Controls.Add(Me.dtDueDate)
        Me.tabDetails.Controls.Add(Me.lblDetailsDueDate)
        Me.tabDetails.Controls.Add(Me.lblDetailsProgress)
        Me.tabDetails.Controls.Add(Me.txtSummary)
        Me.tabDetails.Controls.Add(Me.txtDescription)
        Me.tabDetails.Controls.Add(Me.cbPriority)
        Me.tabDetails.Controls.Add(Me.lblDetailsPriority)
        Me.tabDetails.Controls.Add(Me.lblDetailsDescription)
        Me.tabDetails.Controls.Add(Me.lblDetailsSummary)
        Me.tabDetails.Name = "tabDetails"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.SystemColors.HighlightText
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'cbAssignedTo
        '
        resources.ApplyResources(Me.cbAssignedTo, "cbAssignedTo")
        Me.cbAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAssignedTo.FormattingEnabled = True
        Me.cbAssignedTo.Name = "cbAssignedTo"
        '
        'lblDetailsAssignedTo
        '
        resources.ApplyResources(Me.lblDetailsAssignedTo, "lblDetailsAssignedTo")
        Me.lblDetailsAssignedTo.Name = "lblDetailsAssignedTo"
        '
        'cbStatus
        '
        resources.ApplyResources(Me.cbStatus, "cbStatus")
        Me.cbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatus.FormattingEnabled = True
        Me.cbStatus.Name = "cbStatus"
        '
        'lblDetailsStatus
        '
        resources.ApplyResources(Me.lblDetailsStatus, "lblDetailsStatus")
        Me.lblDetailsStatus.Name = "lblDetailsStatus"
        '
        'dtDueDate
        '
        resources.ApplyResources(Me.dtDueDate, "dtDueDate")
        Me.dtDueDate.Checked = False
        Me.dtDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDueDate.Name = "dtDueDate"
        '
        'lblDetailsDueDate
        '
        resources.ApplyResources(Me.lblDetailsDueDate, "lblDetailsDueDate")
        Me.lblDetailsDueDate.Name = "lblDetailsDueDate"
        '
        'lblDetailsProgress
        '
        resources.ApplyResources(Me.lblDetailsProgress, "lblDetailsProgress")
        Me.lblDetailsProgress.Name = "lblDetailsProgress"
        '
        'txtSummary
        '
        resources.ApplyResources(Me.txtSummary, "txtSummary")
        Me.txtSummary.Name = "txtSummary"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        '
        'cbPriority
        '
        resources.ApplyResources(Me.cbPriority, "cbPriority")
        Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.Name = "cbPriority"
        '
        'lblDetailsPriority
        '
        resources.ApplyResources(Me.lblDetailsPriority, "lblDetailsPriority")
        Me.lblDetailsPriority.Name = "lblDetailsPriority"
        '
        'lblDetailsDescription
        '
        resources.ApplyResources(Me.lblDetailsDescription, "lblDetailsDescription")
        Me.lblDetailsDescription.Name = "lblDetailsDescription"
        '
        'lblDetailsSummary
        '
        resources.ApplyResources(Me.lblDetailsSummary, "lblDetailsSummary")
        Me.lblDetailsSummary.Name = "lblDetailsSummary"
        '
        'tabHistory
        '
        resources.ApplyResources(Me.tabHistory, "tabHistory")
        Me.tabHistory.Controls.Add(Me.txtHistoryProgress)
        Me.tabHistory.Controls.Add(Me.txtHistoryStatus)
        Me.tabHistory.Controls.Add(Me.txtHistoryPriority)
        Me.tabHistory.Controls.Add(Me.txtHistoryDueDate)
        Me.tabHistory.Controls.Add(Me.lblHistoryStatus)
        Me.tabHistory.Controls.Add(Me.lblHistoryDueDate)
        Me.tabHistory.Controls.Add(Me.lblHistoryProgress)
        Me.tabHistory.Controls.Add(Me.txtHistorySummary)
        Me.tabHistory.Controls.Add(Me.txtHistoryDescription)
        Me.tabHistory.Controls.Add(Me.lblHistoryPriority)
        Me.tabHistory.Controls.Add(Me.lblHistoryDescription)
        Me.tabHistory.Controls.Add(Me.lblHistorySummary)
        Me.tabHistory.Controls.Add(Me.lvHistory)
        Me.tabHistory.Name = "tabHistory"
        '
        'txtHistoryProgress
        '
        resources.ApplyResources(Me.txtHistoryProgress, "txtHistoryProgress")
        Me.txtHistoryProgress.Name = "txtHistoryProgress"
        Me.txtHistoryProgress.ReadOnly = True
        '
        'txtHistoryStatus
        '
        resources.ApplyResources(Me.txtHistoryStatus, "txtHistoryStatus")
        Me.txtHistoryStatus.Name = "txtHistoryStatus"
        Me.txtHistoryStatus.ReadOnly = True
        '
        'txtHistoryPriority
        '
        resources.ApplyResources(Me.txtHistoryPriority, "txtHistoryPriority")
        Me.txtHistoryPriority.Name = "txtHistoryPriority"
        Me.txtHistoryPriority.ReadOnly = True
        '
        'txtHistoryDueDate
        '
        resources.ApplyResources(Me.txtHistoryDueDate, "txtHistoryDueDate")
        Me.txtHistoryDueDate.Name = "txtHistoryDueDate"
        Me.txtHistoryDueDate.ReadOnly = True
        '
        'lblHistoryStatus
        '
        resources.ApplyResources(Me.lblHistoryStatus, "lblHistoryStatus")
        Me.lblHistoryStatus.Name = "lblHistoryStatus"
        '
        'lblHistoryDueDate
        '
        resources.ApplyResources(Me.lblHistoryDueDate, "lblHistoryDueDate")
        Me.lblHistoryDueDate.Name = "lblHistoryDueDate"
        '
        'lblHistoryProgress
        '
        resources.ApplyResources(Me.lblHistoryProgress, "lblHistoryProgress")
        Me.lblHistoryProgress.Name = "lblHistoryProgress"
        '
        'txtHistorySummary
        '
        resources.ApplyResources(Me.txtHistorySummary, "txtHistorySummary")
        Me.txtHistorySummary.Name = "txtHistorySummary"
        Me.txtHistorySummary.ReadOnly = True
        '
        'txtHistoryDescription
        '
        resources.ApplyResources(Me.txtHistoryDescription, "txtHistoryDescription")
        Me.txtHistoryDescription.Name = "txtHistoryDescription"
        Me.txtHistoryDescription.ReadOnly = True
        '
        'lblHistoryPriority
        '
        resources.ApplyResources(Me.lblHistoryPriority, "lblHistoryPriority")
        Me.lblHistoryPriority.Name = "lblHistoryPriority"
        '
        'lblHistoryDescription
        '
        resources.ApplyResources(Me.lblHistoryDescription, "lblHistoryDescription")
        Me.lblHistoryDescription.Name = "lblHistoryDescription"
        '
        'lblHistorySummary
        '
        resources.ApplyResources(Me.lblHistorySummary, "lblHistorySummary")
        Me.lblHistorySummary.Name = "lblHistorySummary"
        '
        'lvHistory
        '
        resources.ApplyResources(Me.lvHistory, "lvHistory")
        Me.lvHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDateModified, Me.chModifiedBy, Me.chAssignedTo})
        Me.lvHistory.FullRowSelect = True
        Me.lvHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvHistory.HideSelection = False
        Me.lvHistory.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("lvHistory.Items"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("lvHistory.Items1"), System.Windows.Forms.ListViewItem)})
        Me.lvHistory.MultiSelect = False
        Me.lvHistory.Name = "lvHistory"
        Me.lvHistory.UseCompatibleStateImageBehavior = False
        Me.lvHistory.View = System.Windows.Forms.View.Details
        '
        'chDateModified
        '
        resources.ApplyResources(Me.chDateModified, "chDateModified")
        '
        'chModifiedBy
        '
        resources.ApplyResources(Me.chModifiedBy, "chModifiedBy")
        '
        'chAssignedTo
        '
        resources.ApplyResources(Me.chAssignedTo, "chAssignedTo")
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = Global.ValriVio.My.Resources.Resources.ValriVio
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblTaskNumberPrefix
        '
        resources.ApplyResources(Me.lblTaskNumberPrefix, "lblTaskNumberPrefix")
        Me.lblTaskNumberPrefix.Name = "lblTaskNumberPrefix"
        '
        'lblChangedOnPrefix
        '
        resources.ApplyResources(Me.lblChangedOnPrefix, "lblChangedOnPrefix")
        Me.lblChangedOnPrefix.Name = "lblChangedOnPrefix"
        '
        'lblChangedByPrefix
        '
        resources.ApplyResources(Me.lblChangedByPrefix, "lblChangedByPrefix")
        Me.lblChangedByPrefix.Name = "lblChangedByPrefix"
        '
        'lblChangedBy
        '
        resources.ApplyResources(Me.lblChangedBy, "lblChangedBy")
        Me.lblChangedBy.Name = "lblChangedBy"
        '
        'lblChangedOn
        '
        resources.ApplyResources(Me.lblChangedOn, "lblChangedOn")
        Me.lblChangedOn.Name = "lblChangedOn"
        '
        'lblTaskNumber
        '
        resources.ApplyResources(Me.lblTaskNumber, "lblTaskNumber")
        Me.lblTaskNumber.Name = "lblTaskNumber"
        '
        'barProgress
        '
        Me.barProgress.LargeChange = 10
        resources.ApplyResources(Me.barProgress, "barProgress")
        Me.barProgress.Maximum = 100
        Me.barProgress.Name = "barProgress"
        Me.barProgress.SmallChange = 5
        Me.barProgress.TickFrequency = 10
        '
        'FrmEdit
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblTaskNumber)
        Me.Controls.Add(Me.lblChangedOn)
        Me.Controls.Add(Me.lblChangedBy)
        Me.Controls.Add(Me.lblChangedByPrefix)
        Me.Controls.Add(Me.lblChangedOnPrefix)
        Me.Controls.Add(Me.lblTaskNumberPrefix)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEdit"
        Me.ShowInTaskbar = False
        Me.TabControl1.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.tabHistory.ResumeLayout(False)
        Me.tabHistory.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cbAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents cbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents dtDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cbPriority As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblChangedBy As System.Windows.Forms.Label
    Friend WithEvents lblChangedOn As System.Windows.Forms.Label
    Friend WithEvents lblTaskNumber As System.Windows.Forms.Label
    Friend WithEvents lvHistory As System.Windows.Forms.ListView
    Friend WithEvents chDateModified As System.Windows.Forms.ColumnHeader
    Friend WithEvents chModifiedBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtHistorySummary As System.Windows.Forms.TextBox
    Friend WithEvents txtHistoryDescription As System.Windows.Forms.TextBox
    Friend WithEvents chAssignedTo As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtHistoryDueDate As System.Windows.Forms.TextBox
    Friend WithEvents txtHistoryPriority As System.Windows.Forms.TextBox
    Friend WithEvents txtHistoryStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtHistoryProgress As System.Windows.Forms.TextBox
    Friend WithEvents lblChangedByPrefix As System.Windows.Forms.Label
    Friend WithEvents lblChangedOnPrefix As System.Windows.Forms.Label
    Friend WithEvents lblTaskNumberPrefix As System.Windows.Forms.Label
    Friend WithEvents lblHistorySummary As System.Windows.Forms.Label
    Friend WithEvents lblHistoryDescription As System.Windows.Forms.Label
    Friend WithEvents lblHistoryPriority As System.Windows.Forms.Label
    Friend WithEvents lblHistoryProgress As System.Windows.Forms.Label
    Friend WithEvents lblHistoryDueDate As System.Windows.Forms.Label
    Friend WithEvents lblHistoryStatus As System.Windows.Forms.Label
    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
    Friend WithEvents lblDetailsSummary As System.Windows.Forms.Label
    Friend WithEvents lblDetailsDescription As System.Windows.Forms.Label
    Friend WithEvents lblDetailsPriority As System.Windows.Forms.Label
    Friend WithEvents lblDetailsProgress As System.Windows.Forms.Label
    Friend WithEvents lblDetailsDueDate As System.Windows.Forms.Label
    Friend WithEvents lblDetailsStatus As System.Windows.Forms.Label
    Friend WithEvents lblDetailsAssignedTo As System.Windows.Forms.Label
    Friend WithEvents tabDetails As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents barProgress As System.Windows.Forms.TrackBar
End Class
End Namespace
