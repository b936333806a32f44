Namespace Forms.Users
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmAdd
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAdd))
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.cbAdministrator = New System.Windows.Forms.CheckBox
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserEmail = New System.Windows.Forms.TextBox
        Me.txtUserFullName = New System.Windows.Forms.TextBox
        Me.cbLocked = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = resources.GetString("Label5.AccessibleDescription")
        Me.Label5.AccessibleName = resources.GetString("Label5.AccessibleName")
        Me.Label5.Anchor = CType(resources.GetObject("Label5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = CType(resources.GetObject("Label5.AutoSize"), Boolean)
        Me.Label5.Dock = CType(resources.GetObject("Label5.Dock"), System.Windows.Forms.DockStyle)
        Me.Label5.Enabled = CType(resources.GetObject("Label5.Enabled"), Boolean)
        Me.Label5.Font = CType(resources.GetObject("Label5.Font"), System.Drawing.Font)
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.ImageAlign = CType(resources.GetObject("Label5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label5.ImageIndex = CType(resources.GetObject("Label5.ImageIndex"), Integer)
        Me.Label5.ImeMode = CType(resources.GetObject("Label5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.Point)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = CType(resources.GetObject("Label5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label5.Size = CType(resources.GetObject("Label5.Size"), System.Drawing.Size)
        Me.Label5.TabIndex = CType(resources.GetObject("Label5.TabIndex"), Integer)
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.TextAlign = CType(resources.GetObject("Label5.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label5.Visible = CType(resources.GetObject("Label5.Visible"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'txtUserName
        '
        Me.txtUserName.AccessibleDescription = resources.GetString("txtUserName.AccessibleDescription")
        Me.txtUserName.AccessibleName = resources.GetString("txtUserName.AccessibleName")
        Me.txtUserName.Anchor = CType(resources.GetObject("txtUserName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.AutoSize = CType(resources.GetObject("txtUserName.AutoSize"), Boolean)
        Me.txtUserName.BackgroundImage = CType(resources.GetObject("txtUserName.BackgroundImage"), System.Drawing.Image)
        Me.txtUserName.Dock = CType(resources.GetObject("txtUserName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUserName.Enabled = CType(resources.GetObject("txtUserName.Enabled"), Boolean)
        Me.txtUserName.Font = CType(resources.GetObject("txtUserName.Font"), System.Drawing.Font)
        Me.txtUserName.ImeMode = CType(resources.GetObject("txtUserName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtUserName.Location = CType(resources.GetObject("txtUserName.Location"), System.Drawing.Point)
        Me.txtUserName.MaxLength = CType(resources.GetObject("txtUserName.MaxLength"), Integer)
        Me.txtUserName.Multiline = CType(resources.GetObject("txtUserName.Multiline"), Boolean)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = CType(resources.GetObject("txtUserName.PasswordChar"), Char)
        Me.txtUserName.RightToLeft = CType(resources.GetObject("txtUserName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtUserName.ScrollBars = CType(resources.GetObject("txtUserName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtUserName.Size = CType(resources.GetObject("txtUserName.Size"), System.Drawing.Size)
        Me.txtUserName.TabIndex = CType(resources.GetObject("txtUserName.TabIndex"), Integer)
        Me.txtUserName.Text = resources.GetString("txtUserName.Text")
        Me.txtUserName.TextAlign = CType(resources.GetObject("txtUserName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtUserName.Visible = CType(resources.GetObject("txtUserName.Visible"), Boolean)
        Me.txtUserName.WordWrap = CType(resources.GetObject("txtUserName.WordWrap"), Boolean)
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = resources.GetString("btnCancel.AccessibleDescription")
        Me.btnCancel.AccessibleName = resources.GetString("btnCancel.AccessibleName")
        Me.btnCancel.Anchor = CType(resources.GetObject("btnCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = CType(resources.GetObject("btnCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCancel.Enabled = CType(resources.GetObject("btnCancel.Enabled"), Boolean)
        Me.btnCancel.FlatStyle = CType(resources.GetObject("btnCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCancel.Font = CType(resources.GetObject("btnCancel.Font"), System.Drawing.Font)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = CType(resources.GetObject("btnCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCancel.ImageIndex = CType(resources.GetObject("btnCancel.ImageIndex"), Integer)
        Me.btnCancel.ImeMode = CType(resources.GetObject("btnCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCancel.Location = CType(resources.GetObject("btnCancel.Location"), System.Drawing.Point)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = CType(resources.GetObject("btnCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCancel.Size = CType(resources.GetObject("btnCancel.Size"), System.Drawing.Size)
        Me.btnCancel.TabIndex = CType(resources.GetObject("btnCancel.TabIndex"), Integer)
        Me.btnCancel.Text = resources.GetString("btnCancel.Text")
        Me.btnCancel.TextAlign = CType(resources.GetObject("btnCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCancel.Visible = CType(resources.GetObject("btnCancel.Visible"), Boolean)
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleDescription = resources.GetString("btnAdd.AccessibleDescription")
        Me.btnAdd.AccessibleName = resources.GetString("btnAdd.AccessibleName")
        Me.btnAdd.Anchor = CType(resources.GetObject("btnAdd.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.Dock = CType(resources.GetObject("btnAdd.Dock"), System.Windows.Forms.DockStyle)
        Me.btnAdd.Enabled = CType(resources.GetObject("btnAdd.Enabled"), Boolean)
        Me.btnAdd.FlatStyle = CType(resources.GetObject("btnAdd.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnAdd.Font = CType(resources.GetObject("btnAdd.Font"), System.Drawing.Font)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = CType(resources.GetObject("btnAdd.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnAdd.ImageIndex = CType(resources.GetObject("btnAdd.ImageIndex"), Integer)
        Me.btnAdd.ImeMode = CType(resources.GetObject("btnAdd.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnAdd.Location = CType(resources.GetObject("btnAdd.Location"), System.Drawing.Point)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = CType(resources.GetObject("btnAdd.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnAdd.Size = CType(resources.GetObject("btnAdd.Size"), System.Drawing.Size)
        Me.btnAdd.TabIndex = CType(resources.GetObject("btnAdd.TabIndex"), Integer)
        Me.btnAdd.Text = resources.GetString("btnAdd.Text")
        Me.btnAdd.TextAlign = CType(resources.GetObject("btnAdd.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnAdd.Visible = CType(resources.GetObject("btnAdd.Visible"), Boolean)
        '
        'cbAdministrator
        '
        Me.cbAdministrator.AccessibleDescription = resources.GetString("cbAdministrator.AccessibleDescription")
        Me.cbAdministrator.AccessibleName = resources.GetString("cbAdministrator.AccessibleName")
        Me.cbAdministrator.Anchor = CType(resources.GetObject("cbAdministrator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbAdministrator.Appearance = CType(resources.GetObject("cbAdministrator.Appearance"), System.Windows.Forms.Appearance)
        Me.cbAdministrator.BackgroundImage = CType(resources.GetObject("cbAdministrator.BackgroundImage"), System.Drawing.Image)
        Me.cbAdministrator.CheckAlign = CType(resources.GetObject("cbAdministrator.CheckAlign"), System.Drawing.ContentAlignment)
        Me.cbAdministrator.Dock = CType(resources.GetObject("cbAdministrator.Dock"), System.Windows.Forms.DockStyle)
        Me.cbAdministrator.Enabled = CType(resources.GetObject("cbAdministrator.Enabled"), Boolean)
        Me.cbAdministrator.FlatStyle = CType(resources.GetObject("cbAdministrator.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cbAdministrator.Font = CType(resources.GetObject("cbAdministrator.Font"), System.Drawing.Font)
        Me.cbAdministrator.Image = CType(resources.GetObject("cbAdministrator.Image"), System.Drawing.Image)
        Me.cbAdministrator.ImageAlign = CType(resources.GetObject("cbAdministrator.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cbAdministrator.ImageIndex = CType(resources.GetObject("cbAdministrator.ImageIndex"), Integer)
        Me.cbAdministrator.ImeMode = CType(resources.GetObject("cbAdministrator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbAdministrator.Location = CType(resources.GetObject("cbAdministrator.Location"), System.Drawing.Point)
        Me.cbAdministrator.Name = "cbAdministrator"
        Me.cbAdministrator.RightToLeft = CType(resources.GetObject("cbAdministrator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbAdministrator.Size = CType(resources.GetObject("cbAdministrator.Size"), System.Drawing.Size)
        Me.cbAdministrator.TabIndex = CType(resources.GetObject("cbAdministrator.TabIndex"), Integer)
        Me.cbAdministrator.Text = resources.GetString("cbAdministrator.Text")
        Me.cbAdministrator.TextAlign = CType(resources.GetObject("cbAdministrator.TextAlign"), System.Drawing.ContentAlignment)
        Me.cbAdministrator.Visible = CType(resources.GetObject("cbAdministrator.Visible"), Boolean)
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.AccessibleDescription = resources.GetString("txtConfirmPassword.AccessibleDescription")
        Me.txtConfirmPassword.AccessibleName = resources.GetString("txtConfirmPassword.AccessibleName")
        Me.txtConfirmPassword.Anchor = CType(resources.GetObject("txtConfirmPassword.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtConfirmPassword.AutoSize = CType(resources.GetObject("txtConfirmPassword.AutoSize"), Boolean)
        Me.txtConfirmPassword.BackgroundImage = CType(resources.GetObject("txtConfirmPassword.BackgroundImage"), System.Drawing.Image)
        Me.txtConfirmPassword.Dock = CType(resources.GetObject("txtConfirmPassword.Dock"), System.Windows.Forms.DockStyle)
        Me.txtConfirmPassword.Enabled = CType(resources.GetObject("txtConfirmPassword.Enabled"), Boolean)
        Me.txtConfirmPassword.Font = CType(resources.GetObject("txtConfirmPassword.Font"), System.Drawing.Font)
        Me.txtConfirmPassword.ImeMode = CType(resources.GetObject("txtConfirmPassword.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtConfirmPassword.Location = CType(resources.GetObject("txtConfirmPassword.Location"), System.Drawing.Point)
        Me.txtConfirmPassword.MaxLength = CType(resources.GetObject("txtConfirmPassword.MaxLength"), Integer)
        Me.txtConfirmPassword.Multiline = CType(resources.GetObject("txtConfirmPassword.Multiline"), Boolean)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = CType(resources.GetObject("txtConfirmPassword.PasswordChar"), Char)
        Me.txtConfirmPassword.RightToLeft = CType(resources.GetObject("txtConfirmPassword.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtConfirmPassword.ScrollBars = CType(resources.GetObject("txtConfirmPassword.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtConfirmPassword.Size = CType(resources.GetObject("txtConfirmPassword.Size"), System.Drawing.Size)
        Me.txtConfirmPassword.TabIndex = CType(resources.GetObject("txtConfirmPassword.TabIndex"), Integer)
        Me.txtConfirmPassword.Text = resources.GetString("txtConfirmPassword.Text")
        Me.txtConfirmPassword.TextAlign = CType(resources.GetObject("txtConfirmPassword.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtConfirmPassword.Visible = CType(resources.GetObject("txtConfirmPassword.Visible"), Boolean)
        Me.txtConfirmPassword.WordWrap = CType(resources.GetObject("txtConfirmPassword.WordWrap"), Boolean)
        '
        'txtPassword
        '
        Me.txtPassword.AccessibleDescription = resources.GetString("txtPassword.AccessibleDescription")
        Me.txtPassword.AccessibleName = resources.GetString("txtPassword.AccessibleName")
        Me.txtPassword.Anchor = CType(resources.GetObject("txtPassword.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.AutoSize = CType(resources.GetObject("txtPassword.AutoSize"), Boolean)
        Me.txtPassword.BackgroundImage = CType(resources.GetObject("txtPassword.BackgroundImage"), System.Drawing.Image)
        Me.txtPassword.Dock = CType(resources.GetObject("txtPassword.Dock"), System.Windows.Forms.DockStyle)
        Me.txtPassword.Enabled = CType(resources.GetObject("txtPassword.Enabled"), Boolean)
        Me.txtPassword.Font = CType(resources.GetObject("txtPassword.Font"), System.Drawing.Font)
        Me.txtPassword.ImeMode = CType(resources.GetObject("txtPassword.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtPassword.Location = CType(resources.GetObject("txtPassword.Location"), System.Drawing.Point)
        Me.txtPassword.MaxLength = CType(resources.GetObject("txtPassword.MaxLength"), Integer)
        Me.txtPassword.Multiline = CType(resources.GetObject("txtPassword.Multiline"), Boolean)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = CType(resources.GetObject("txtPassword.PasswordChar"), Char)
        Me.txtPassword.RightToLeft = CType(resources.GetObject("txtPassword.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtPassword.ScrollBars = CType(resources.GetObject("txtPassword.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtPassword.Size = CType(resources.GetObject("txtPassword.Size"), System.Drawing.Size)
        Me.txtPassword.TabIndex = CType(resources.GetObject("txtPassword.TabIndex"), Integer)
        Me.txtPassword.Text = resources.GetString("txtPassword.Text")
        Me.txtPassword.TextAlign = CType(resources.GetObject("txtPassword.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtPassword.Visible = CType(resources.GetObject("txtPassword.Visible"), Boolean)
        Me.txtPassword.WordWrap = CType(resources.GetObject("txtPassword.WordWrap"), Boolean)
        '
        'txtUserEmail
        '
        Me.txtUserEmail.AccessibleDescription = resources.GetString("txtUserEmail.AccessibleDescription")
        Me.txtUserEmail.AccessibleName = resources.GetString("txtUserEmail.AccessibleName")
        Me.txtUserEmail.Anchor = CType(resources.GetObject("txtUserEmail.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUserEmail.AutoSize = CType(resources.GetObject("txtUserEmail.AutoSize"), Boolean)
        Me.txtUserEmail.BackgroundImage = CType(resources.GetObject("txtUserEmail.BackgroundImage"), System.Drawing.Image)
        Me.txtUserEmail.Dock = CType(resources.GetObject("txtUserEmail.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUserEmail.Enabled = CType(resources.GetObject("txtUserEmail.Enabled"), Boolean)
        Me.txtUserEmail.Font = CType(resources.GetObject("txtUserEmail.Font"), System.Drawing.Font)
        Me.txtUserEmail.ImeMode = CType(resources.GetObject("txtUserEmail.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtUserEmail.Location = CType(resources.GetObject("txtUserEmail.Location"), System.Drawing.Point)
        Me.txtUserEmail.MaxLength = CType(resources.GetObject("txtUserEmail.MaxLength"), Integer)
        Me.txtUserEmail.Multiline = CType(resources.GetObject("txtUserEmail.Multiline"), Boolean)
        Me.txtUserEmail.Name = "txtUserEmail"
        Me.txtUserEmail.PasswordChar = CType(resources.GetObject("txtUserEmail.PasswordChar"), Char)
        Me.txtUserEmail.RightToLeft = CType(resources.GetObject("txtUserEmail.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtUserEmail.ScrollBars = CType(resources.GetObject("txtUserEmail.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtUserEmail.Size = CType(resources.GetObject("txtUserEmail.Size"), System.Drawing.Size)
        Me.txtUserEmail.TabIndex = CType(resources.GetObject("txtUserEmail.TabIndex"), Integer)
        Me.txtUserEmail.Text = resources.GetString("txtUserEmail.Text")
        Me.txtUserEmail.TextAlign = CType(resources.GetObject("txtUserEmail.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtUserEmail.Visible = CType(resources.GetObject("txtUserEmail.Visible"), Boolean)
        Me.txtUserEmail.WordWrap = CType(resources.GetObject("txtUserEmail.WordWrap"), Boolean)
        '
        'txtUserFullName
        '
        Me.txtUserFullName.AccessibleDescription = resources.GetString("txtUserFullName.AccessibleDescription")
        Me.txtUserFullName.AccessibleName = resources.GetString("txtUserFullName.AccessibleName")
        Me.txtUserFullName.Anchor = CType(resources.GetObject("txtUserFullName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUserFullName.AutoSize = CType(resources.GetObject("txtUserFullName.AutoSize"), Boolean)
        Me.txtUserFullName.BackgroundImage = CType(resources.GetObject("txtUserFullName.BackgroundImage"), System.Drawing.Image)
        Me.txtUserFullName.Dock = CType(resources.GetObject("txtUserFullName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUserFullName.Enabled = CType(resources.GetObject("txtUserFullName.Enabled"), Boolean)
        Me.txtUserFullName.Font = CType(resources.GetObject("txtUserFullName.Font"), System.Drawing.Font)
        Me.txtUserFullName.ImeMode = CType(resources.GetObject("txtUserFullName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtUserFullName.Location = CType(resources.GetObject("txtUserFullName.Location"), System.Drawing.Point)
        Me.txtUserFullName.MaxLength = CType(resources.GetObject("txtUserFullName.MaxLength"), Integer)
        Me.txtUserFullName.Multiline = CType(resources.GetObject("txtUserFullName.Multiline"), Boolean)
        Me.txtUserFullName.Name = "txtUserFullName"
        Me.txtUserFullName.PasswordChar = CType(resources.GetObject("txtUserFullName.PasswordChar"), Char)
        Me.txtUserFullName.RightToLeft = CType(resources.GetObject("txtUserFullName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtUserFullName.ScrollBars = CType(resources.GetObject("txtUserFullName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtUserFullName.Size = CType(resources.GetObject("txtUserFullName.Size"), System.Drawing.Size)
        Me.txtUserFullName.TabIndex = CType(resources.GetObject("txtUserFullName.TabIndex"), Integer)
        Me.txtUserFullName.Text = resources.GetString("txtUserFullName.Text")
        Me.txtUserFullName.TextAlign = CType(resources.GetObject("txtUserFullName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtUserFullName.Visible = CType(resources.GetObject("txtUserFullName.Visible"), Boolean)
        Me.txtUserFullName.WordWrap = CType(resources.GetObject("txtUserFullName.WordWrap"), Boolean)
        '
        'cbLocked
        '
        Me.cbLocked.AccessibleDescription = resources.GetString("cbLocked.AccessibleDescription")
        Me.cbLocked.AccessibleName = resources.GetString("cbLocked.AccessibleName")
        Me.cbLocked.Anchor = CType(resources.GetObject("cbLocked.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbLocked.Appearance = CType(resources.GetObject("cbLocked.Appearance"), System.Windows.Forms.Appearance)
        Me.cbLocked.BackgroundImage = CType(resources.GetObject("cbLocked.BackgroundImage"), System.Drawing.Image)
        Me.cbLocked.CheckAlign = CType(resources.GetObject("cbLocked.CheckAlign"), System.Drawing.ContentAlignment)
        Me.cbLocked.Dock = CType(resources.GetObject("cbLocked.Dock"), System.Windows.Forms.DockStyle)
        Me.cbLocked.Enabled = CType(resources.GetObject("cbLocked.Enabled"), Boolean)
        Me.cbLocked.FlatStyle = CType(resources.GetObject("cbLocked.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cbLocked.Font = CType(resources.GetObject("cbLocked.Font"), System.Drawing.Font)
        Me.cbLocked.Image = CType(resources.GetObject("cbLocked.Image"), System.Drawing.Image)
        Me.cbLocked.ImageAlign = CType(resources.GetObject("cbLocked.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cbLocked.ImageIndex = CType(resources.GetObject("cbLocked.ImageIndex"), Integer)
        Me.cbLocked.ImeMode = CType(resources.GetObject("cbLocked.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbLocked.Location = CType(resources.GetObject("cbLocked.Location"), System.Drawing.Point)
        Me.cbLocked.Name = "cbLocked"
        Me.cbLocked.RightToLeft = CType(resources.GetObject("cbLocked.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbLocked.Size = CType(resources.GetObject("cbLocked.Size"), System.Drawing.Size)
        Me.cbLocked.TabIndex = CType(resources.GetObject("cbLocked.TabIndex"), Integer)
        Me.cbLocked.Text = resources.GetString("cbLocked.Text")
        Me.cbLocked.TextAlign = CType(resources.GetObject("cbLocked.TextAlign"), System.Drawing.ContentAlignment)
        Me.cbLocked.Visible = CType(resources.GetObject("cbLocked.Visible"), Boolean)
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = resources.GetString("GroupBox1.AccessibleDescription")
        Me.GroupBox1.AccessibleName = resources.GetString("GroupBox1.AccessibleName")
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.GroupBox1.Anchor = CType(resources.GetObject("GroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.Label4, Me.Label3, Me.txtUserName, Me.txtConfirmPassword, Me.txtPassword})
        Me.GroupBox1.Dock = CType(resources.GetObject("GroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox1.Enabled = CType(resources.GetObject("GroupBox1.Enabled"), Boolean)
        Me.GroupBox1.Font = CType(resources.GetObject("GroupBox1.Font"), System.Drawing.Font)
        Me.GroupBox1.ImeMode = CType(resources.GetObject("GroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox1.Location = CType(resources.GetObject("GroupBox1.Location"), System.Drawing.Point)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = CType(resources.GetObject("GroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox1.Size = CType(resources.GetObject("GroupBox1.Size"), System.Drawing.Size)
        Me.GroupBox1.TabIndex = CType(resources.GetObject("GroupBox1.TabIndex"), Integer)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = resources.GetString("GroupBox1.Text")
        Me.GroupBox1.Visible = CType(resources.GetObject("GroupBox1.Visible"), Boolean)
        '
        'FrmAdd
        '
        Me.AcceptButton = Me.btnAdd
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.Anchor = CType(resources.GetObject("$this.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.cbLocked, Me.Label2, Me.Label1, Me.btnCancel, Me.btnAdd, Me.cbAdministrator, Me.txtUserEmail, Me.txtUserFullName})
        Me.Dock = CType(resources.GetObject("$this.Dock"), System.Windows.Forms.DockStyle)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FrmAdd"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.Visible = CType(resources.GetObject("$this.Visible"), Boolean)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbAdministrator As System.Windows.Forms.CheckBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserEmail As System.Windows.Forms.TextBox
    Friend WithEvents cbLocked As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUserFullName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
End Class
End Namespace
