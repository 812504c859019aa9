<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeGenerator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeGenerator))
        Me.staStatusStrip = New System.Windows.Forms.StatusStrip
        Me.lblStatusStrip = New System.Windows.Forms.ToolStripStatusLabel
        Me.progStatus = New System.Windows.Forms.ToolStripProgressBar
        Me.mnuMainMenu_File = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_File_CreateNewProject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_File_OpenExistingProject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_File_SaveProject = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMainMenu_File_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_Help_Index = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_Help_RegisterProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu_Help_About = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMainMenu = New System.Windows.Forms.MenuStrip
        Me.tcTabs = New System.Windows.Forms.TabControl
        Me.tcTabs_Project = New System.Windows.Forms.TabPage
        Me.grpWhyRegister = New System.Windows.Forms.GroupBox
        Me.lblWhyRegister = New System.Windows.Forms.Label
        Me.grpProjectProperties = New System.Windows.Forms.GroupBox
        Me.chkIntegratedSecurity = New System.Windows.Forms.CheckBox
        Me.txtDatabasePassword = New System.Windows.Forms.MaskedTextBox
        Me.lblDatabasePassword_Label = New System.Windows.Forms.Label
        Me.lblDatabaseLogin_Label = New System.Windows.Forms.Label
        Me.txtDatabaseLogin = New System.Windows.Forms.TextBox
        Me.lblDatabase_Label = New System.Windows.Forms.Label
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.lblDatabaseServer_Label = New System.Windows.Forms.Label
        Me.txtDatabaseServer = New System.Windows.Forms.TextBox
        Me.txtProjectLocation = New System.Windows.Forms.TextBox
        Me.lblProjectLocation_Label = New System.Windows.Forms.Label
        Me.lblProjectName_Label = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.tcTabs_DatabaseTables = New System.Windows.Forms.TabPage
        Me.grpDatabaseTables = New System.Windows.Forms.GroupBox
        Me.cmdRefreshTables = New System.Windows.Forms.Button
        Me.dgridTables = New System.Windows.Forms.DataGridView
        Me.tcTabs_GenerateStoredProcedures = New System.Windows.Forms.TabPage
        Me.cmdExecuteScript = New System.Windows.Forms.Button
        Me.lstSavedScripts = New System.Windows.Forms.ListBox
        Me.txtScript = New System.Windows.Forms.RichTextBox
        Me.grpProcedureTypes = New System.Windows.Forms.GroupBox
        Me.rdoUnmanaged = New System.Windows.Forms.RadioButton
        Me.rdoManaged = New System.Windows.Forms.RadioButton
        Me.cmdGenerateStoredProcedures = New System.Windows.Forms.Button
        Me.chkUpdate = New System.Windows.Forms.CheckBox
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.chkInsert = New System.Windows.Forms.CheckBox
        Me.chkDelete = New System.Windows.Forms.CheckBox
        Me.tcTabs_DatabaseStoredProcedures = New System.Windows.Forms.TabPage
        Me.grpDatabaseStoredProcedures = New System.Windows.Forms.GroupBox
        Me.cmdRefreshStoredProcedures = New System.Windows.Forms.Button
        Me.dgridStoredProcedures = New System.Windows.Forms.DataGridView
        Me.tcTabs_GenerateNETCode = New System.Windows.Forms.TabPage
        Me.dlgOpenProject = New System.Windows.Forms.OpenFileDialog
        Me.staStatusStrip.SuspendLayout()
        Me.mnuMainMenu.SuspendLayout()
        Me.tcTabs.SuspendLayout()
        Me.tcTabs_Project.SuspendLayout()
        Me.grpWhyRegister.SuspendLayout()
        Me.grpProjectProperties.SuspendLayout()
        Me.tcTabs_DatabaseTables.SuspendLayout()
        Me.grpDatabaseTables.SuspendLayout()
        CType(Me.dgridTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcTabs_GenerateStoredProcedures.SuspendLayout()
        Me.grpProcedureTypes.SuspendLayout()
        Me.tcTabs_DatabaseStoredProcedures.SuspendLayout()
        Me.grpDatabaseStoredProcedures.SuspendLayout()
        CType(Me.dgridStoredProcedures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'staStatusStrip
        '
        Me.staStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusStrip, Me.progStatus})
        Me.staStatusStrip.Location = New System.Drawing.Point(0, 458)
        Me.staStatusStrip.Name = "staStatusStrip"
        Me.staStatusStrip.Size = New System.Drawing.Size(659, 22)
        Me.staStatusStrip.TabIndex = 1
        '
        'lblStatusStrip
        '
        Me.lblStatusStrip.Name = "lblStatusStrip"
        Me.lblStatusStrip.Size = New System.Drawing.Size(42, 17)
        Me.lblStatusStrip.Text = "Ready."
        '
        'progStatus
        '
        Me.progStatus.Name = "progStatus"
        Me.progStatus.Size = New System.Drawing.Size(100, 16)
        Me.progStatus.Visible = False
        '
        'mnuMainMenu_File
        '
        Me.mnuMainMenu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainMenu_File_CreateNewProject, Me.mnuMainMenu_File_OpenExistingProject, Me.mnuMainMenu_File_SaveProject, Me.ToolStripSeparator1, Me.mnuMainMenu_File_Exit})
        Me.mnuMainMenu_File.Name = "mnuMainMenu_File"
        Me.mnuMainMenu_File.Size = New System.Drawing.Size(35, 20)
        Me.mnuMainMenu_File.Text = "&File"
        '
        'mnuMainMenu_File_CreateNewProject
        '
        Me.mnuMainMenu_File_CreateNewProject.Name = "mnuMainMenu_File_CreateNewProject"
        Me.mnuMainMenu_File_CreateNewProject.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuMainMenu_File_CreateNewProject.Size = New System.Drawing.Size(240, 22)
        Me.mnuMainMenu_File_CreateNewProject.Text = "Create &New Project..."
        '
        'mnuMainMenu_File_OpenExistingProject
        '
        Me.mnuMainMenu_File_OpenExistingProject.Name = "mnuMainMenu_File_OpenExistingProject"
        Me.mnuMainMenu_File_OpenExistingProject.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuMainMenu_File_OpenExistingProject.Size = New System.Drawing.Size(240, 22)
        Me.mnuMainMenu_File_OpenExistingProject.Text = "&Open Existing Project..."
        '
        'mnuMainMenu_File_SaveProject
        '
        Me.mnuMainMenu_File_SaveProject.Name = "mnuMainMenu_File_SaveProject"
        Me.mnuMainMenu_File_SaveProject.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuMainMenu_File_SaveProject.Size = New System.Drawing.Size(240, 22)
        Me.mnuMainMenu_File_SaveProject.Text = "&Save Project"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'mnuMainMenu_File_Exit
        '
        Me.mnuMainMenu_File_Exit.Name = "mnuMainMenu_File_Exit"
        Me.mnuMainMenu_File_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuMainMenu_File_Exit.Size = New System.Drawing.Size(240, 22)
        Me.mnuMainMenu_File_Exit.Text = "E&xit"
        '
        'mnuMainMenu_Help
        '
        Me.mnuMainMenu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainMenu_Help_Index, Me.mnuMainMenu_Help_RegisterProduct, Me.mnuMainMenu_Help_About})
        Me.mnuMainMenu_Help.Name = "mnuMainMenu_Help"
        Me.mnuMainMenu_Help.Size = New System.Drawing.Size(40, 20)
        Me.mnuMainMenu_Help.Text = "&Help"
        '
        'mnuMainMenu_Help_Index
        '
        Me.mnuMainMenu_Help_Index.Name = "mnuMainMenu_Help_Index"
        Me.mnuMainMenu_Help_Index.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuMainMenu_Help_Index.Size = New System.Drawing.Size(177, 22)
        Me.mnuMainMenu_Help_Index.Text = "&Index"
        '
        'mnuMainMenu_Help_RegisterProduct
        '
        Me.mnuMainMenu_Help_RegisterProduct.Name = "mnuMainMenu_Help_RegisterProduct"
        Me.mnuMainMenu_Help_RegisterProduct.Size = New System.Drawing.Size(177, 22)
        Me.mnuMainMenu_Help_RegisterProduct.Text = "Register Product..."
        '
        'mnuMainMenu_Help_About
        '
        Me.mnuMainMenu_Help_About.Name = "mnuMainMenu_Help_About"
        Me.mnuMainMenu_Help_About.Size = New System.Drawing.Size(177, 22)
        Me.mnuMainMenu_Help_About.Text = "&About"
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainMenu_File, Me.mnuMainMenu_Help})
        Me.mnuMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mnuMainMenu.Name = "mnuMainMenu"
        Me.mnuMainMenu.Size = New System.Drawing.Size(659, 24)
        Me.mnuMainMenu.TabIndex = 0
        Me.mnuMainMenu.Text = "MenuStrip1"
        '
        'tcTabs
        '
        Me.tcTabs.Controls.Add(Me.tcTabs_Project)
        Me.tcTabs.Controls.Add(Me.tcTabs_DatabaseTables)
        Me.tcTabs.Controls.Add(Me.tcTabs_GenerateStoredProcedures)
        Me.tcTabs.Controls.Add(Me.tcTabs_DatabaseStoredProcedures)
        Me.tcTabs.Controls.Add(Me.tcTabs_GenerateNETCode)
        Me.tcTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcTabs.Enabled = False
        Me.tcTabs.Location = New System.Drawing.Point(0, 24)
        Me.tcTabs.Name = "tcTabs"
        Me.tcTabs.SelectedIndex = 0
        Me.tcTabs.Size = New System.Drawing.Size(659, 434)
        Me.tcTabs.TabIndex = 2
        '
        'tcTabs_Project
        '
        Me.tcTabs_Project.Controls.Add(Me.grpWhyRegister)
        Me.tcTabs_Project.Controls.Add(Me.grpProjectProperties)
        Me.tcTabs_Project.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_Project.Name = "tcTabs_Project"
        Me.tcTabs_Project.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_Project.Size = New System.Drawing.Size(651, 408)
        Me.tcTabs_Project.TabIndex = 0
        Me.tcTabs_Project.Text = "Project"
        Me.tcTabs_Project.UseVisualStyleBackColor = True
        '
        'grpWhyRegister
        '
        Me.grpWhyRegister.Controls.Add(Me.lblWhyRegister)
        Me.grpWhyRegister.Location = New System.Drawing.Point(332, 7)
        Me.grpWhyRegister.Name = "grpWhyRegister"
        Me.grpWhyRegister.Size = New System.Drawing.Size(311, 196)
        Me.grpWhyRegister.TabIndex = 4
        Me.grpWhyRegister.TabStop = False
        Me.grpWhyRegister.Text = "Why Register?"
        '
        'lblWhyRegister
        '
        Me.lblWhyRegister.ForeColor = System.Drawing.Color.Red
        Me.lblWhyRegister.Location = New System.Drawing.Point(7, 20)
        Me.lblWhyRegister.Name = "lblWhyRegister"
        Me.lblWhyRegister.Size = New System.Drawing.Size(298, 169)
        Me.lblWhyRegister.TabIndex = 0
        Me.lblWhyRegister.Text = resources.GetString("lblWhyRegister.Text")
        '
        'grpProjectProperties
        '
        Me.grpProjectProperties.Controls.Add(Me.chkIntegratedSecurity)
        Me.grpProjectProperties.Controls.Add(Me.txtDatabasePassword)
        Me.grpProjectProperties.Controls.Add(Me.lblDatabasePassword_Label)
        Me.grpProjectProperties.Controls.Add(Me.lblDatabaseLogin_Label)
        Me.grpProjectProperties.Controls.Add(Me.txtDatabaseLogin)
        Me.grpProjectProperties.Controls.Add(Me.lblDatabase_Label)
        Me.grpProjectProperties.Controls.Add(Me.txtDatabase)
        Me.grpProjectProperties.Controls.Add(Me.lblDatabaseServer_Label)
        Me.grpProjectProperties.Controls.Add(Me.txtDatabaseServer)
        Me.grpProjectProperties.Controls.Add(Me.txtProjectLocation)
        Me.grpProjectProperties.Controls.Add(Me.lblProjectLocation_Label)
        Me.grpProjectProperties.Controls.Add(Me.lblProjectName_Label)
        Me.grpProjectProperties.Controls.Add(Me.txtProjectName)
        Me.grpProjectProperties.Location = New System.Drawing.Point(6, 6)
        Me.grpProjectProperties.Name = "grpProjectProperties"
        Me.grpProjectProperties.Size = New System.Drawing.Size(319, 197)
        Me.grpProjectProperties.TabIndex = 3
        Me.grpProjectProperties.TabStop = False
        Me.grpProjectProperties.Text = "Project Properties"
        '
        'chkIntegratedSecurity
        '
        Me.chkIntegratedSecurity.AutoSize = True
        Me.chkIntegratedSecurity.Location = New System.Drawing.Point(120, 173)
        Me.chkIntegratedSecurity.Name = "chkIntegratedSecurity"
        Me.chkIntegratedSecurity.Size = New System.Drawing.Size(115, 17)
        Me.chkIntegratedSecurity.TabIndex = 13
        Me.chkIntegratedSecurity.Text = "Integrated Security"
        Me.chkIntegratedSecurity.UseVisualStyleBackColor = True
        '
        'txtDatabasePassword
        '
        Me.txtDatabasePassword.Enabled = False
        Me.txtDatabasePassword.Location = New System.Drawing.Point(120, 147)
        Me.txtDatabasePassword.Name = "txtDatabasePassword"
        Me.txtDatabasePassword.Size = New System.Drawing.Size(188, 20)
        Me.txtDatabasePassword.TabIndex = 12
        Me.txtDatabasePassword.UseSystemPasswordChar = True
        '
        'lblDatabasePassword_Label
        '
        Me.lblDatabasePassword_Label.AutoSize = True
        Me.lblDatabasePassword_Label.Location = New System.Drawing.Point(7, 150)
        Me.lblDatabasePassword_Label.Name = "lblDatabasePassword_Label"
        Me.lblDatabasePassword_Label.Size = New System.Drawing.Size(105, 13)
        Me.lblDatabasePassword_Label.TabIndex = 11
        Me.lblDatabasePassword_Label.Text = "Database Password:"
        '
        'lblDatabaseLogin_Label
        '
        Me.lblDatabaseLogin_Label.AutoSize = True
        Me.lblDatabaseLogin_Label.Location = New System.Drawing.Point(7, 124)
        Me.lblDatabaseLogin_Label.Name = "lblDatabaseLogin_Label"
        Me.lblDatabaseLogin_Label.Size = New System.Drawing.Size(85, 13)
        Me.lblDatabaseLogin_Label.TabIndex = 9
        Me.lblDatabaseLogin_Label.Text = "Database Login:"
        '
        'txtDatabaseLogin
        '
        Me.txtDatabaseLogin.Enabled = False
        Me.txtDatabaseLogin.Location = New System.Drawing.Point(120, 121)
        Me.txtDatabaseLogin.Name = "txtDatabaseLogin"
        Me.txtDatabaseLogin.Size = New System.Drawing.Size(188, 20)
        Me.txtDatabaseLogin.TabIndex = 8
        '
        'lblDatabase_Label
        '
        Me.lblDatabase_Label.AutoSize = True
        Me.lblDatabase_Label.Location = New System.Drawing.Point(7, 98)
        Me.lblDatabase_Label.Name = "lblDatabase_Label"
        Me.lblDatabase_Label.Size = New System.Drawing.Size(56, 13)
        Me.lblDatabase_Label.TabIndex = 7
        Me.lblDatabase_Label.Text = "Database:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Enabled = False
        Me.txtDatabase.Location = New System.Drawing.Point(120, 95)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(188, 20)
        Me.txtDatabase.TabIndex = 6
        '
        'lblDatabaseServer_Label
        '
        Me.lblDatabaseServer_Label.AutoSize = True
        Me.lblDatabaseServer_Label.Location = New System.Drawing.Point(7, 72)
        Me.lblDatabaseServer_Label.Name = "lblDatabaseServer_Label"
        Me.lblDatabaseServer_Label.Size = New System.Drawing.Size(90, 13)
        Me.lblDatabaseServer_Label.TabIndex = 5
        Me.lblDatabaseServer_Label.Text = "Database Server:"
        '
        'txtDatabaseServer
        '
        Me.txtDatabaseServer.Enabled = False
        Me.txtDatabaseServer.Location = New System.Drawing.Point(120, 69)
        Me.txtDatabaseServer.Name = "txtDatabaseServer"
        Me.txtDatabaseServer.Size = New System.Drawing.Size(188, 20)
        Me.txtDatabaseServer.TabIndex = 4
        '
        'txtProjectLocation
        '
        Me.txtProjectLocation.Enabled = False
        Me.txtProjectLocation.Location = New System.Drawing.Point(120, 43)
        Me.txtProjectLocation.Name = "txtProjectLocation"
        Me.txtProjectLocation.Size = New System.Drawing.Size(188, 20)
        Me.txtProjectLocation.TabIndex = 3
        '
        'lblProjectLocation_Label
        '
        Me.lblProjectLocation_Label.AutoSize = True
        Me.lblProjectLocation_Label.Location = New System.Drawing.Point(7, 46)
        Me.lblProjectLocation_Label.Name = "lblProjectLocation_Label"
        Me.lblProjectLocation_Label.Size = New System.Drawing.Size(87, 13)
        Me.lblProjectLocation_Label.TabIndex = 2
        Me.lblProjectLocation_Label.Text = "Project Location:"
        '
        'lblProjectName_Label
        '
        Me.lblProjectName_Label.AutoSize = True
        Me.lblProjectName_Label.Location = New System.Drawing.Point(7, 20)
        Me.lblProjectName_Label.Name = "lblProjectName_Label"
        Me.lblProjectName_Label.Size = New System.Drawing.Size(74, 13)
        Me.lblProjectName_Label.TabIndex = 1
        Me.lblProjectName_Label.Text = "Project Name:"
        '
        'txtProjectName
        '
        Me.txtProjectName.Enabled = False
        Me.txtProjectName.Location = New System.Drawing.Point(120, 17)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(188, 20)
        Me.txtProjectName.TabIndex = 0
        '
        'tcTabs_DatabaseTables
        '
        Me.tcTabs_DatabaseTables.Controls.Add(Me.grpDatabaseTables)
        Me.tcTabs_DatabaseTables.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_DatabaseTables.Name = "tcTabs_DatabaseTables"
        Me.tcTabs_DatabaseTables.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_DatabaseTables.Size = New System.Drawing.Size(651, 408)
        Me.tcTabs_DatabaseTables.TabIndex = 1
        Me.tcTabs_DatabaseTables.Text = "Database Tables"
        Me.tcTabs_DatabaseTables.UseVisualStyleBackColor = True
        '
        'grpDatabaseTables
        '
        Me.grpDatabaseTables.Controls.Add(Me.cmdRefreshTables)
        Me.grpDatabaseTables.Controls.Add(Me.dgridTables)
        Me.grpDatabaseTables.Location = New System.Drawing.Point(9, 7)
        Me.grpDatabaseTables.Name = "grpDatabaseTables"
        Me.grpDatabaseTables.Size = New System.Drawing.Size(634, 395)
        Me.grpDatabaseTables.TabIndex = 0
        Me.grpDatabaseTables.TabStop = False
        Me.grpDatabaseTables.Text = "Database Tables"
        '
        'cmdRefreshTables
        '
        Me.cmdRefreshTables.Location = New System.Drawing.Point(520, 366)
        Me.cmdRefreshTables.Name = "cmdRefreshTables"
        Me.cmdRefreshTables.Size = New System.Drawing.Size(108, 23)
        Me.cmdRefreshTables.TabIndex = 1
        Me.cmdRefreshTables.Text = "Refresh Tables"
        Me.cmdRefreshTables.UseVisualStyleBackColor = True
        '
        'dgridTables
        '
        Me.dgridTables.AllowUserToAddRows = False
        Me.dgridTables.AllowUserToDeleteRows = False
        Me.dgridTables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgridTables.Location = New System.Drawing.Point(3, 16)
        Me.dgridTables.MultiSelect = False
        Me.dgridTables.Name = "dgridTables"
        Me.dgridTables.Size = New System.Drawing.Size(625, 344)
        Me.dgridTables.TabIndex = 0
        '
        'tcTabs_GenerateStoredProcedures
        '
        Me.tcTabs_GenerateStoredProcedures.Controls.Add(Me.cmdExecuteScript)
        Me.tcTabs_GenerateStoredProcedures.Controls.Add(Me.lstSavedScripts)
        Me.tcTabs_GenerateStoredProcedures.Controls.Add(Me.txtScript)
        Me.tcTabs_GenerateStoredProcedures.Controls.Add(Me.grpProcedureTypes)
        Me.tcTabs_GenerateStoredProcedures.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_GenerateStoredProcedures.Name = "tcTabs_GenerateStoredProcedures"
        Me.tcTabs_GenerateStoredProcedures.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_GenerateStoredProcedures.Size = New System.Drawing.Size(651, 408)
        Me.tcTabs_GenerateStoredProcedures.TabIndex = 2
        Me.tcTabs_GenerateStoredProcedures.Text = "Generate Stored Procedures"
        Me.tcTabs_GenerateStoredProcedures.UseVisualStyleBackColor = True
        '
        'cmdExecuteScript
        '
        Me.cmdExecuteScript.Image = My.Resources.Resources.right_arrow_large
        Me.cmdExecuteScript.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExecuteScript.Location = New System.Drawing.Point(9, 372)
        Me.cmdExecuteScript.Name = "cmdExecuteScript"
        Me.cmdExecuteScript.Size = New System.Drawing.Size(174, 29)
        Me.cmdExecuteScript.TabIndex = 3
        Me.cmdExecuteScript.Tag = "Proffesional Edition feature."
        Me.cmdExecuteScript.Text = "Execute Script"
        Me.cmdExecuteScript.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExecuteScript.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExecuteScript.UseVisualStyleBackColor = True
        '
        'lstSavedScripts
        '
        Me.lstSavedScripts.FormattingEnabled = True
        Me.lstSavedScripts.Location = New System.Drawing.Point(9, 154)
        Me.lstSavedScripts.Name = "lstSavedScripts"
        Me.lstSavedScripts.Size = New System.Drawing.Size(174, 212)
        Me.lstSavedScripts.TabIndex = 2
        '
        'txtScript
        '
        Me.txtScript.Font = New System.Drawing.Font("Courier New", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScript.Location = New System.Drawing.Point(190, 7)
        Me.txtScript.Name = "txtScript"
        Me.txtScript.Size = New System.Drawing.Size(453, 395)
        Me.txtScript.TabIndex = 1
        Me.txtScript.Text = ""
        '
        'grpProcedureTypes
        '
        Me.grpProcedureTypes.Controls.Add(Me.rdoUnmanaged)
        Me.grpProcedureTypes.Controls.Add(Me.rdoManaged)
        Me.grpProcedureTypes.Controls.Add(Me.cmdGenerateStoredProcedures)
        Me.grpProcedureTypes.Controls.Add(Me.chkUpdate)
        Me.grpProcedureTypes.Controls.Add(Me.chkSelect)
        Me.grpProcedureTypes.Controls.Add(Me.chkInsert)
        Me.grpProcedureTypes.Controls.Add(Me.chkDelete)
        Me.grpProcedureTypes.Location = New System.Drawing.Point(9, 7)
        Me.grpProcedureTypes.Name = "grpProcedureTypes"
        Me.grpProcedureTypes.Size = New System.Drawing.Size(174, 131)
        Me.grpProcedureTypes.TabIndex = 0
        Me.grpProcedureTypes.TabStop = False
        Me.grpProcedureTypes.Text = "Procedure Types To Generate"
        '
        'rdoUnmanaged
        '
        Me.rdoUnmanaged.AutoSize = True
        Me.rdoUnmanaged.Location = New System.Drawing.Point(92, 68)
        Me.rdoUnmanaged.Name = "rdoUnmanaged"
        Me.rdoUnmanaged.Size = New System.Drawing.Size(56, 17)
        Me.rdoUnmanaged.TabIndex = 6
        Me.rdoUnmanaged.TabStop = True
        Me.rdoUnmanaged.Text = "T-SQL"
        Me.rdoUnmanaged.UseVisualStyleBackColor = True
        '
        'rdoManaged
        '
        Me.rdoManaged.AutoSize = True
        Me.rdoManaged.Location = New System.Drawing.Point(7, 68)
        Me.rdoManaged.Name = "rdoManaged"
        Me.rdoManaged.Size = New System.Drawing.Size(70, 17)
        Me.rdoManaged.TabIndex = 5
        Me.rdoManaged.TabStop = True
        Me.rdoManaged.Text = "Managed"
        Me.rdoManaged.UseVisualStyleBackColor = True
        '
        'cmdGenerateStoredProcedures
        '
        Me.cmdGenerateStoredProcedures.Location = New System.Drawing.Point(6, 102)
        Me.cmdGenerateStoredProcedures.Name = "cmdGenerateStoredProcedures"
        Me.cmdGenerateStoredProcedures.Size = New System.Drawing.Size(161, 23)
        Me.cmdGenerateStoredProcedures.TabIndex = 4
        Me.cmdGenerateStoredProcedures.Text = "Generate Procedures"
        Me.cmdGenerateStoredProcedures.UseVisualStyleBackColor = True
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Location = New System.Drawing.Point(92, 44)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(61, 17)
        Me.chkUpdate.TabIndex = 3
        Me.chkUpdate.Text = "Update"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = True
        Me.chkSelect.Location = New System.Drawing.Point(92, 20)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(56, 17)
        Me.chkSelect.TabIndex = 2
        Me.chkSelect.Text = "Select"
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'chkInsert
        '
        Me.chkInsert.AutoSize = True
        Me.chkInsert.Location = New System.Drawing.Point(7, 44)
        Me.chkInsert.Name = "chkInsert"
        Me.chkInsert.Size = New System.Drawing.Size(52, 17)
        Me.chkInsert.TabIndex = 1
        Me.chkInsert.Text = "Insert"
        Me.chkInsert.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(7, 20)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(57, 17)
        Me.chkDelete.TabIndex = 0
        Me.chkDelete.Text = "Delete"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'tcTabs_DatabaseStoredProcedures
        '
        Me.tcTabs_DatabaseStoredProcedures.Controls.Add(Me.grpDatabaseStoredProcedures)
        Me.tcTabs_DatabaseStoredProcedures.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_DatabaseStoredProcedures.Name = "tcTabs_DatabaseStoredProcedures"
        Me.tcTabs_DatabaseStoredProcedures.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_DatabaseStoredProcedures.Size = New System.Drawing.Size(651, 408)
        Me.tcTabs_DatabaseStoredProcedures.TabIndex = 3
        Me.tcTabs_DatabaseStoredProcedures.Text = "Database Stored Procedures"
        Me.tcTabs_DatabaseStoredProcedures.UseVisualStyleBackColor = True
        '
        'grpDatabaseStoredProcedures
        '
        Me.grpDatabaseStoredProcedures.Controls.Add(Me.cmdRefreshStoredProcedures)
        Me.grpDatabaseStoredProcedures.Controls.Add(Me.dgridStoredProcedures)
        Me.grpDatabaseStoredProcedures.Location = New System.Drawing.Point(8, 6)
        Me.grpDatabaseStoredProcedures.Name = "grpDatabaseStoredProcedures"
        Me.grpDatabaseStoredProcedures.Size = New System.Drawing.Size(637, 396)
        Me.grpDatabaseStoredProcedures.TabIndex = 0
        Me.grpDatabaseStoredProcedures.TabStop = False
        Me.grpDatabaseStoredProcedures.Text = "Database Stored Procedures"
        '
        'cmdRefreshStoredProcedures
        '
        Me.cmdRefreshStoredProcedures.Location = New System.Drawing.Point(459, 367)
        Me.cmdRefreshStoredProcedures.Name = "cmdRefreshStoredProcedures"
        Me.cmdRefreshStoredProcedures.Size = New System.Drawing.Size(171, 23)
        Me.cmdRefreshStoredProcedures.TabIndex = 1
        Me.cmdRefreshStoredProcedures.Text = "Refresh Stored Procedures"
        Me.cmdRefreshStoredProcedures.UseVisualStyleBackColor = True
        '
        'dgridStoredProcedures
        '
        Me.dgridStoredProcedures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgridStoredProcedures.Location = New System.Drawing.Point(6, 19)
        Me.dgridStoredProcedures.Name = "dgridStoredProcedures"
        Me.dgridStoredProcedures.Size = New System.Drawing.Size(625, 342)
        Me.dgridStoredProcedures.TabIndex = 0
        '
        'tcTabs_GenerateNETCode
        '
        Me.tcTabs_GenerateNETCode.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_GenerateNETCode.Name = "tcTabs_GenerateNETCode"
        Me.tcTabs_GenerateNETCode.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_GenerateNETCode.Size = New System.Drawing.Size(651, 408)
        Me.tcTabs_GenerateNETCode.TabIndex = 4
        Me.tcTabs_GenerateNETCode.Text = "Generate .NET Code"
        Me.tcTabs_GenerateNETCode.UseVisualStyleBackColor = True
        '
        'dlgOpenProject
        '
        Me.dlgOpenProject.DefaultExt = "cgproj"
        Me.dlgOpenProject.Filter = "Code Generator Project Files|*.cgproj|All Files|*.*"
        Me.dlgOpenProject.ReadOnlyChecked = True
        Me.dlgOpenProject.Title = "Open Project File"
        '
        'CodeGenerator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 480)
        Me.Controls.Add(Me.tcTabs)
        Me.Controls.Add(Me.staStatusStrip)
        Me.Controls.Add(Me.mnuMainMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mnuMainMenu
        Me.MaximizeBox = False
        Me.Name = "CodeGenerator"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DallaNor - Code Generator"
        Me.staStatusStrip.ResumeLayout(False)
        Me.staStatusStrip.PerformLayout()
        Me.mnuMainMenu.ResumeLayout(False)
        Me.mnuMainMenu.PerformLayout()
        Me.tcTabs.ResumeLayout(False)
        Me.tcTabs_Project.ResumeLayout(False)
        Me.grpWhyRegister.ResumeLayout(False)
        Me.grpProjectProperties.ResumeLayout(False)
        Me.grpProjectProperties.PerformLayout()
        Me.tcTabs_DatabaseTables.ResumeLayout(False)
        Me.grpDatabaseTables.ResumeLayout(False)
        CType(Me.dgridTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcTabs_GenerateStoredProcedures.ResumeLayout(False)
        Me.grpProcedureTypes.ResumeLayout(False)
        Me.grpProcedureTypes.PerformLayout()
        Me.tcTabs_DatabaseStoredProcedures.ResumeLayout(False)
        Me.grpDatabaseStoredProcedures.ResumeLayout(False)
        CType(Me.dgridStoredProcedures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents staStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusStrip As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents progStatus As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuMainMenu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_File_CreateNewProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_File_OpenExistingProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_File_SaveProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainMenu_File_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_Help_Index As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu_Help_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents tcTabs As System.Windows.Forms.TabControl
    Friend WithEvents tcTabs_Project As System.Windows.Forms.TabPage
    Friend WithEvents grpProjectProperties As System.Windows.Forms.GroupBox
    Friend WithEvents txtDatabasePassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblDatabasePassword_Label As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseLogin_Label As System.Windows.Forms.Label
    Friend WithEvents txtDatabaseLogin As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabase_Label As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseServer_Label As System.Windows.Forms.Label
    Friend WithEvents txtDatabaseServer As System.Windows.Forms.TextBox
    Friend WithEvents txtProjectLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblProjectLocation_Label As System.Windows.Forms.Label
    Friend WithEvents lblProjectName_Label As System.Windows.Forms.Label
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents tcTabs_DatabaseTables As System.Windows.Forms.TabPage
    Friend WithEvents grpDatabaseTables As System.Windows.Forms.GroupBox
    Friend WithEvents dgridTables As System.Windows.Forms.DataGridView
    Friend WithEvents cmdRefreshTables As System.Windows.Forms.Button
    Friend WithEvents tcTabs_GenerateStoredProcedures As System.Windows.Forms.TabPage
    Friend WithEvents grpProcedureTypes As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGenerateStoredProcedures As System.Windows.Forms.Button
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsert As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents cmdExecuteScript As System.Windows.Forms.Button
    Friend WithEvents lstSavedScripts As System.Windows.Forms.ListBox
    Friend WithEvents txtScript As System.Windows.Forms.RichTextBox
    Friend WithEvents rdoUnmanaged As System.Windows.Forms.RadioButton
    Friend WithEvents rdoManaged As System.Windows.Forms.RadioButton
    Friend WithEvents dlgOpenProject As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tcTabs_DatabaseStoredProcedures As System.Windows.Forms.TabPage
    Friend WithEvents grpDatabaseStoredProcedures As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRefreshStoredProcedures As System.Windows.Forms.Button
    Friend WithEvents dgridStoredProcedures As System.Windows.Forms.DataGridView
    Friend WithEvents tcTabs_GenerateNETCode As System.Windows.Forms.TabPage
    Friend WithEvents chkIntegratedSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents mnuMainMenu_Help_RegisterProduct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpWhyRegister As System.Windows.Forms.GroupBox
    Friend WithEvents lblWhyRegister As System.Windows.Forms.Label

End Class
