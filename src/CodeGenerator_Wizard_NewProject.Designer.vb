<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeGenerator_Wizard_NewProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tcTabs = New System.Windows.Forms.TabControl
        Me.tcTabs_ProjectInformation = New System.Windows.Forms.TabPage
        Me.cmdGetProjectFileName = New System.Windows.Forms.Button
        Me.txtProjectFile = New System.Windows.Forms.TextBox
        Me.lblProjectFile_Label = New System.Windows.Forms.Label
        Me.cmdNext_ProjectInformation = New System.Windows.Forms.Button
        Me.txtProjectAuthor = New System.Windows.Forms.TextBox
        Me.lblProjectAuthor_Label = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.lblProjectName_Label = New System.Windows.Forms.Label
        Me.tcTabs_DatabaseInformation = New System.Windows.Forms.TabPage
        Me.chkIntegratedSecurity = New System.Windows.Forms.CheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword_Label = New System.Windows.Forms.Label
        Me.txtLogin = New System.Windows.Forms.TextBox
        Me.lblLogin_Label = New System.Windows.Forms.Label
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.lblDatabase_Label = New System.Windows.Forms.Label
        Me.txtDatabaseServer = New System.Windows.Forms.TextBox
        Me.lblDatabaseServer_Label = New System.Windows.Forms.Label
        Me.cmdGetDatabaseInformation = New System.Windows.Forms.Button
        Me.dlgCreateProject = New System.Windows.Forms.SaveFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tcTabs.SuspendLayout()
        Me.tcTabs_ProjectInformation.SuspendLayout()
        Me.tcTabs_DatabaseInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(203, 397)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'tcTabs
        '
        Me.tcTabs.Controls.Add(Me.tcTabs_ProjectInformation)
        Me.tcTabs.Controls.Add(Me.tcTabs_DatabaseInformation)
        Me.tcTabs.Location = New System.Drawing.Point(12, 12)
        Me.tcTabs.Name = "tcTabs"
        Me.tcTabs.SelectedIndex = 0
        Me.tcTabs.Size = New System.Drawing.Size(337, 378)
        Me.tcTabs.TabIndex = 1
        '
        'tcTabs_ProjectInformation
        '
        Me.tcTabs_ProjectInformation.Controls.Add(Me.cmdGetProjectFileName)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.txtProjectFile)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.lblProjectFile_Label)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.cmdNext_ProjectInformation)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.txtProjectAuthor)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.lblProjectAuthor_Label)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.txtProjectName)
        Me.tcTabs_ProjectInformation.Controls.Add(Me.lblProjectName_Label)
        Me.tcTabs_ProjectInformation.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_ProjectInformation.Name = "tcTabs_ProjectInformation"
        Me.tcTabs_ProjectInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_ProjectInformation.Size = New System.Drawing.Size(329, 352)
        Me.tcTabs_ProjectInformation.TabIndex = 0
        Me.tcTabs_ProjectInformation.Text = "Project Information"
        Me.tcTabs_ProjectInformation.UseVisualStyleBackColor = True
        '
        'cmdGetProjectFileName
        '
        Me.cmdGetProjectFileName.Location = New System.Drawing.Point(241, 85)
        Me.cmdGetProjectFileName.Name = "cmdGetProjectFileName"
        Me.cmdGetProjectFileName.Size = New System.Drawing.Size(75, 23)
        Me.cmdGetProjectFileName.TabIndex = 7
        Me.cmdGetProjectFileName.Text = "Browse..."
        Me.cmdGetProjectFileName.UseVisualStyleBackColor = True
        '
        'txtProjectFile
        '
        Me.txtProjectFile.Location = New System.Drawing.Point(90, 59)
        Me.txtProjectFile.Name = "txtProjectFile"
        Me.txtProjectFile.Size = New System.Drawing.Size(226, 20)
        Me.txtProjectFile.TabIndex = 6
        '
        'lblProjectFile_Label
        '
        Me.lblProjectFile_Label.AutoSize = True
        Me.lblProjectFile_Label.Location = New System.Drawing.Point(7, 62)
        Me.lblProjectFile_Label.Name = "lblProjectFile_Label"
        Me.lblProjectFile_Label.Size = New System.Drawing.Size(62, 13)
        Me.lblProjectFile_Label.TabIndex = 5
        Me.lblProjectFile_Label.Text = "Project File:"
        '
        'cmdNext_ProjectInformation
        '
        Me.cmdNext_ProjectInformation.Location = New System.Drawing.Point(241, 323)
        Me.cmdNext_ProjectInformation.Name = "cmdNext_ProjectInformation"
        Me.cmdNext_ProjectInformation.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext_ProjectInformation.TabIndex = 4
        Me.cmdNext_ProjectInformation.Text = "Next >>"
        Me.cmdNext_ProjectInformation.UseVisualStyleBackColor = True
        '
        'txtProjectAuthor
        '
        Me.txtProjectAuthor.Location = New System.Drawing.Point(90, 33)
        Me.txtProjectAuthor.Name = "txtProjectAuthor"
        Me.txtProjectAuthor.Size = New System.Drawing.Size(226, 20)
        Me.txtProjectAuthor.TabIndex = 3
        '
        'lblProjectAuthor_Label
        '
        Me.lblProjectAuthor_Label.AutoSize = True
        Me.lblProjectAuthor_Label.Location = New System.Drawing.Point(7, 36)
        Me.lblProjectAuthor_Label.Name = "lblProjectAuthor_Label"
        Me.lblProjectAuthor_Label.Size = New System.Drawing.Size(77, 13)
        Me.lblProjectAuthor_Label.TabIndex = 2
        Me.lblProjectAuthor_Label.Text = "Project Author:"
        '
        'txtProjectName
        '
        Me.txtProjectName.Location = New System.Drawing.Point(90, 7)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(226, 20)
        Me.txtProjectName.TabIndex = 1
        '
        'lblProjectName_Label
        '
        Me.lblProjectName_Label.AutoSize = True
        Me.lblProjectName_Label.Location = New System.Drawing.Point(7, 10)
        Me.lblProjectName_Label.Name = "lblProjectName_Label"
        Me.lblProjectName_Label.Size = New System.Drawing.Size(74, 13)
        Me.lblProjectName_Label.TabIndex = 0
        Me.lblProjectName_Label.Text = "Project Name:"
        '
        'tcTabs_DatabaseInformation
        '
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.chkIntegratedSecurity)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.txtPassword)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.lblPassword_Label)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.txtLogin)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.lblLogin_Label)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.txtDatabase)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.lblDatabase_Label)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.txtDatabaseServer)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.lblDatabaseServer_Label)
        Me.tcTabs_DatabaseInformation.Controls.Add(Me.cmdGetDatabaseInformation)
        Me.tcTabs_DatabaseInformation.Location = New System.Drawing.Point(4, 22)
        Me.tcTabs_DatabaseInformation.Name = "tcTabs_DatabaseInformation"
        Me.tcTabs_DatabaseInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tcTabs_DatabaseInformation.Size = New System.Drawing.Size(329, 352)
        Me.tcTabs_DatabaseInformation.TabIndex = 1
        Me.tcTabs_DatabaseInformation.Text = "Database Information"
        Me.tcTabs_DatabaseInformation.UseVisualStyleBackColor = True
        '
        'chkIntegratedSecurity
        '
        Me.chkIntegratedSecurity.AutoSize = True
        Me.chkIntegratedSecurity.Location = New System.Drawing.Point(102, 112)
        Me.chkIntegratedSecurity.Name = "chkIntegratedSecurity"
        Me.chkIntegratedSecurity.Size = New System.Drawing.Size(115, 17)
        Me.chkIntegratedSecurity.TabIndex = 9
        Me.chkIntegratedSecurity.Text = "Integrated Security"
        Me.chkIntegratedSecurity.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(102, 85)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(214, 20)
        Me.txtPassword.TabIndex = 8
        '
        'lblPassword_Label
        '
        Me.lblPassword_Label.AutoSize = True
        Me.lblPassword_Label.Location = New System.Drawing.Point(6, 88)
        Me.lblPassword_Label.Name = "lblPassword_Label"
        Me.lblPassword_Label.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword_Label.TabIndex = 7
        Me.lblPassword_Label.Text = "Password:"
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(102, 59)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(214, 20)
        Me.txtLogin.TabIndex = 6
        '
        'lblLogin_Label
        '
        Me.lblLogin_Label.AutoSize = True
        Me.lblLogin_Label.Location = New System.Drawing.Point(6, 62)
        Me.lblLogin_Label.Name = "lblLogin_Label"
        Me.lblLogin_Label.Size = New System.Drawing.Size(36, 13)
        Me.lblLogin_Label.TabIndex = 5
        Me.lblLogin_Label.Text = "Login:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(102, 33)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(214, 20)
        Me.txtDatabase.TabIndex = 4
        '
        'lblDatabase_Label
        '
        Me.lblDatabase_Label.AutoSize = True
        Me.lblDatabase_Label.Location = New System.Drawing.Point(6, 36)
        Me.lblDatabase_Label.Name = "lblDatabase_Label"
        Me.lblDatabase_Label.Size = New System.Drawing.Size(56, 13)
        Me.lblDatabase_Label.TabIndex = 3
        Me.lblDatabase_Label.Text = "Database:"
        '
        'txtDatabaseServer
        '
        Me.txtDatabaseServer.Location = New System.Drawing.Point(102, 7)
        Me.txtDatabaseServer.Name = "txtDatabaseServer"
        Me.txtDatabaseServer.Size = New System.Drawing.Size(214, 20)
        Me.txtDatabaseServer.TabIndex = 2
        '
        'lblDatabaseServer_Label
        '
        Me.lblDatabaseServer_Label.AutoSize = True
        Me.lblDatabaseServer_Label.Location = New System.Drawing.Point(6, 10)
        Me.lblDatabaseServer_Label.Name = "lblDatabaseServer_Label"
        Me.lblDatabaseServer_Label.Size = New System.Drawing.Size(90, 13)
        Me.lblDatabaseServer_Label.TabIndex = 1
        Me.lblDatabaseServer_Label.Text = "Database Server:"
        '
        'cmdGetDatabaseInformation
        '
        Me.cmdGetDatabaseInformation.Location = New System.Drawing.Point(168, 323)
        Me.cmdGetDatabaseInformation.Name = "cmdGetDatabaseInformation"
        Me.cmdGetDatabaseInformation.Size = New System.Drawing.Size(155, 23)
        Me.cmdGetDatabaseInformation.TabIndex = 0
        Me.cmdGetDatabaseInformation.Text = "Get Database Information..."
        Me.cmdGetDatabaseInformation.UseVisualStyleBackColor = True
        '
        'dlgCreateProject
        '
        Me.dlgCreateProject.DefaultExt = "cgproj"
        Me.dlgCreateProject.Filter = "Code Generator Project Files|*.cgproj|All Files|*.*"
        Me.dlgCreateProject.Title = "Select location for project file..."
        '
        'CodeGenerator_Wizard_NewProject
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(361, 438)
        Me.Controls.Add(Me.tcTabs)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CodeGenerator_Wizard_NewProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Project Wizard"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tcTabs.ResumeLayout(False)
        Me.tcTabs_ProjectInformation.ResumeLayout(False)
        Me.tcTabs_ProjectInformation.PerformLayout()
        Me.tcTabs_DatabaseInformation.ResumeLayout(False)
        Me.tcTabs_DatabaseInformation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcTabs As System.Windows.Forms.TabControl
    Friend WithEvents tcTabs_ProjectInformation As System.Windows.Forms.TabPage
    Friend WithEvents tcTabs_DatabaseInformation As System.Windows.Forms.TabPage
    Friend WithEvents dlgCreateProject As System.Windows.Forms.SaveFileDialog
    Protected WithEvents txtProjectAuthor As System.Windows.Forms.TextBox
    Protected WithEvents lblProjectAuthor_Label As System.Windows.Forms.Label
    Protected WithEvents txtProjectName As System.Windows.Forms.TextBox
    Protected WithEvents lblProjectName_Label As System.Windows.Forms.Label
    Protected WithEvents cmdNext_ProjectInformation As System.Windows.Forms.Button
    Protected WithEvents cmdGetProjectFileName As System.Windows.Forms.Button
    Protected WithEvents txtProjectFile As System.Windows.Forms.TextBox
    Protected WithEvents lblProjectFile_Label As System.Windows.Forms.Label
    Protected WithEvents lblDatabaseServer_Label As System.Windows.Forms.Label
    Protected WithEvents cmdGetDatabaseInformation As System.Windows.Forms.Button
    Protected WithEvents txtDatabaseServer As System.Windows.Forms.TextBox
    Protected WithEvents txtDatabase As System.Windows.Forms.TextBox
    Protected WithEvents lblDatabase_Label As System.Windows.Forms.Label
    Protected WithEvents chkIntegratedSecurity As System.Windows.Forms.CheckBox
    Protected WithEvents txtPassword As System.Windows.Forms.TextBox
    Protected WithEvents lblPassword_Label As System.Windows.Forms.Label
    Protected WithEvents txtLogin As System.Windows.Forms.TextBox
    Protected WithEvents lblLogin_Label As System.Windows.Forms.Label

End Class
