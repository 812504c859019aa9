Imports System.Windows
Imports System.Windows.Forms
Imports DBHandler.DBConnector
Imports System.Data.SqlClient
Imports DBHandler
Imports DataObjects
Imports Resources
Imports CodeGeneration
Imports System.CodeDom

''' <summary>
''' Main window. The tab control starts disabled and is only enabled by EnableFields, after a
''' project has been created or opened.
''' </summary>
Public Class CodeGenerator
    Inherits Form

#Region " Declarations "

    'Flag determining whether the project data is dirty
    Protected _Dirty As Boolean = False

    'The project object
    Protected _Project As Project

    'Flag determining whether or not the product has been registered.
    Protected _Registered As Boolean = False

#End Region

#Region " Constructor "

    ''' <summary>
    ''' CheckRegistration runs here, before the Load event, so for an unregistered copy the Purchase
    ''' dialog appears before the main window does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Instantiate the project object.
        _Project = New Project()

        'Check user registered status.
        Me.CheckRegistration()

    End Sub

#End Region

#Region " Events "

    'Handles the Integrated Security check changed event.
    Private Sub chkIntegratedSecurity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntegratedSecurity.CheckedChanged
        Try
            ' Any exception is only logged through ExceptionHandler, with the form name, control
            ' name and message; nothing is rethrown to the caller.
            Me.EnablePasswordFields(Not CType(sender, CheckBox).Checked)
        Catch ex As Exception
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, CheckBox).Name, ex.Message)
        End Try
    End Sub

    'Handles the checkedchanged event on the checkboxes on the generate stored procedures tab
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            ' For an unregistered copy, ticking one procedure type clears the other three. Each
            ' cleared box raises its own CheckedChanged, but that call sees an unticked sender and
            ' changes nothing, so the handlers do not recurse.
            Me.UntickProcedureTypes(CType(sender, CheckBox))
        Catch ex As Exception
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, CheckBox).Name, ex.Message)
        End Try
    End Sub
    Private Sub chkInsert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInsert.CheckedChanged
        Try
            Me.UntickProcedureTypes(CType(sender, CheckBox))
        Catch ex As Exception
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, CheckBox).Name, ex.Message)
        End Try
    End Sub
    Private Sub chkUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpdate.CheckedChanged
        Try
            Me.UntickProcedureTypes(CType(sender, CheckBox))
        Catch ex As Exception
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, CheckBox).Name, ex.Message)
        End Try
    End Sub
    Private Sub chkDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDelete.CheckedChanged
        Try
            Me.UntickProcedureTypes(CType(sender, CheckBox))
        Catch ex As Exception
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, CheckBox).Name, ex.Message)
        End Try
    End Sub

    'Handles the execute script button click event.
    Private Sub cmdExecuteScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecuteScript.Click
        Try
            ' The status text changes only when ExecuteSQL returns normally; on failure the
            ' previous status stays.
            Me.ExecuteSQL()
            Me.lblStatusStrip.Text = "Script execution succeeded."
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, Button).Name, ex.Message)
        End Try
    End Sub

    'Handles the generate stored procedure button click event.
    Private Sub cmdGenerateStoredProcedures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerateStoredProcedures.Click
        Try

            ' Checked before anything is generated, so a missing choice produces no files and no
            ' project changes; the message reaches the user through ExceptionHandler like any
            ' other error.
            If Me.rdoManaged.Checked = False AndAlso Me.rdoUnmanaged.Checked = False Then
                Throw New Exception("Please ensure that you have specified either Managed or Unmanaged procedures.")
            End If
            Me.GenerateStoredProcedures()

            'Refresh the Saved Scripts listbox.
            Me.lstSavedScripts.DataBindings.Clear()
            ' Rebinding the list raises SelectedIndexChanged, which loads the selected script into
            ' txtScript. A managed-only run adds no SQL file, so the list may be unchanged or
            ' empty.
            Me.lstSavedScripts.DataSource = Me._Project.GetAllFilesOfType(Project.FileTypes.SQLScript)
            Me.lstSavedScripts.DisplayMember = "File"
            Me.lstSavedScripts.ValueMember = "FileName"

            'Set the selected item of the scripts list to the last file added
            Me.lstSavedScripts.SelectedIndex = Me.lstSavedScripts.Items.Count - 1
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, Button).Name, ex.Message)
        End Try
    End Sub

    'Handles the refresh tables button click event.
    Private Sub cmdRefreshTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshTables.Click
        Try
            'Refresh tables.
            Me.GetTablesList()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, Button).Name, ex.Message)
        End Try
    End Sub

    'Handles the refresh stored procedures button click event.
    Private Sub cmdRefreshStoredProcedures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshStoredProcedures.Click
        Try
            'Refresh stored procedures.
            Me.GetStoredProceduresList()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, Button).Name, ex.Message)
        End Try
    End Sub

    'Handles the form load event.
    Private Sub CodeGenerator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.HideProfessionalFeatures()
        Catch ex As Exception
            'Rethrow error
            Throw ex
        End Try
    End Sub

    'Handles the tables grid cellbeginedit event.

    Private Sub dgridTables_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgridTables.CellBeginEdit
        Try
            ' CellBeginEdit fires before the clicked cell takes its new value. Every other row is
            ' therefore cleared and the edited row keeps whatever the user sets, leaving at most
            ' one table ticked for unregistered copies.
            Me.UntickTables(CType(sender, DataGridView), e.RowIndex, e.ColumnIndex)
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, DataGridView).Name, ex.Message)
        End Try
    End Sub

    'Handles the saved scripts listbox index changed event.
    Private Sub lstSavedScripts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSavedScripts.SelectedIndexChanged
        Try
            ' If the list has no selection, SelectedValue is Nothing and the resulting exception
            ' goes to the handler below.
            Me.OpenSQLScript(Me.lstSavedScripts.SelectedValue.ToString)
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ListBox).Name, ex.Message)
        End Try
    End Sub

    'Handles the create new project menu item click event.
    Private Sub mnuMainMenu_File_CreateNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_File_CreateNewProject.Click
        Try
            Me.StartNewProjectWizard()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the exit menu item click event
    Private Sub mnuMainMenu_File_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_File_Exit.Click
        Try
            Me.ExitApplication()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the open existing project menu item click event
    Private Sub mnuMainMenu_File_OpenExistingProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_File_OpenExistingProject.Click
        Try
            Me.OpenProjectFile()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the save project menu item click event
    Private Sub mnuMainMenu_File_SaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_File_SaveProject.Click
        Try
            Me.SaveProjectFile()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the about form menu item click event
    Private Sub mnuMainMenu_Help_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_Help_About.Click
        Try
            Me.ShowAbout()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the show help index menu item click event
    Private Sub mnuMainMenu_Help_Index_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_Help_Index.Click
        Try
            Me.ShowHelpIndex()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

    'Handles the register product click event
    Private Sub mnuMainMenu_Help_RegisterProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMenu_Help_RegisterProduct.Click
        Try
            Me.ShowLicenceForm()
        Catch ex As Exception
            'Log error
            Dim objExceptionHandler As New ExceptionHandler(Me.Name, CType(sender, ToolStripMenuItem).Name, ex.Message)
        End Try
    End Sub

#End Region

#Region " Methods "

    'Binds the project datasources to their relevant controls.
    Protected Sub BindProjectFields()

        'Bind the project properties on the project tab.
        Me.txtProjectName.DataBindings.Clear()
        Me.txtProjectName.DataBindings.Add("Text", Me._Project, "ProjectName")
        ' These are two-way bindings on the current _Project object; a new _Project set later is
        ' not picked up by existing bindings, so each call clears them and binds afresh.
        Me.txtProjectLocation.DataBindings.Clear()
        Me.txtProjectLocation.DataBindings.Add("Text", Me._Project, "ProjectDirectory")
        Me.txtDatabaseServer.DataBindings.Clear()
        Me.txtDatabaseServer.DataBindings.Add("Text", Me._Project.DatabaseServer, "ServerAddress")
        Me.txtDatabase.DataBindings.Clear()
        Me.txtDatabase.DataBindings.Add("Text", Me._Project.Database, "DatabaseName")
        Me.txtDatabaseLogin.DataBindings.Clear()
        Me.txtDatabaseLogin.DataBindings.Add("Text", Me._Project.Database, "DatabaseLogin")
        Me.txtDatabasePassword.DataBindings.Clear()
        Me.txtDatabasePassword.DataBindings.Add("Text", Me._Project.Database, "DatabasePassword")
        Me.chkIntegratedSecurity.DataBindings.Clear()
        Me.chkIntegratedSecurity.DataBindings.Add("Checked", Me._Project.Database, "IntegratedSecurity")
        Me.lstSavedScripts.DataSource = Me._Project.GetAllFilesOfType(Project.FileTypes.SQLScript)
        Me.lstSavedScripts.DisplayMember = "File"
        Me.lstSavedScripts.ValueMember = "FileName"
    End Sub

    'Checks the registration of the Owner.
    Protected Sub CheckRegistration()

        Try
            Dim objOwnerRegistration As New Resources.OwnerRegistration_Release,
                    objPurchase As Purchase

            ' _Registered and the Save menu state are only set here, and this runs only from the
            ' constructor. The untick methods read the settings again on every call instead.
            If objOwnerRegistration.CheckKey(My.Settings.Setting_RegistrationKey,
                                            My.Settings.Setting_RegisteredName,
                                            My.Settings.Setting_RegisteredUntil,
                                            My.Settings.Setting_ProductCode) = False Then
                Me._Registered = False
                objPurchase = New Purchase
                objPurchase.ShowDialog(Me)

                Me.grpWhyRegister.Visible = True
                ' Unregistered copies cannot save the project from the menu.
                Me.mnuMainMenu_File_SaveProject.Enabled = False
            Else
                Me._Registered = True
                Me.grpWhyRegister.Visible = False
                Me.mnuMainMenu_File_SaveProject.Enabled = True
            End If
        Catch ex As Exception
            'Rethrow exception
            Throw ex
        End Try

    End Sub

    'Enables / Disables the database username / password fields depending on the state of the Integrated Security checkbox.
    Protected Sub EnablePasswordFields(ByVal Enabled As Boolean)
        Me.txtDatabaseLogin.Enabled = Enabled
        Me.txtDatabasePassword.Enabled = Enabled
        If Enabled = False Then
            Me.txtDatabaseLogin.Clear()
            Me.txtDatabasePassword.Clear()
        End If
    End Sub

    'Generates the stored procedures
    Protected Sub GenerateStoredProcedures()

        Dim arrTables() As String,
                intLoopCounter As Integer,
                managedClasses As CodeNamespace,
                objDirectoryHandler As DirectoryHandler,
                storedProcedures As ManagedStoredProcedures,
                objStoredProcedure As StoredProcedure,
                outputDirectory As String = Me._Project.ProjectDirectory & "\ManagedProcedures" & Date.Now.ToString("yyyyMMddTHHmmss"),
                sqlFileName As String = "",
                allprocs As String = ""

        Try
            'Loop through each table name in the SelectedTables array, generating the appropriate code for the selected stuff.
            arrTables = Me._Project.Database.SelectedTables
            ' With no selected tables the loop is skipped. For T-SQL output an empty script file
            ' is still written and added to the project.
            For intLoopCounter = 0 To arrTables.Length - 1

                'If the developer has selected managed code, instantiate the ManagedStoredProcedures class.
                If Me.rdoManaged.Checked = True Then
                    ' A new generator is created for each table, and managedClasses is reassigned
                    ' in the same iteration. The managed branches below therefore always add to
                    ' the current table's class.
                    storedProcedures = New ManagedStoredProcedures(Me._Project.Database.DatabaseServer,
                                                Me._Project.Database.DatabaseName,
                                                Me._Project.Database.DatabaseLogin,
                                                Me._Project.Database.DatabasePassword,
                                                Me._Project.Database.IntegratedSecurity
                                                )

                    'If we are producing managed code, generate the class.
                    managedClasses = storedProcedures.GenerateStoredProcedure_Class(arrTables(intLoopCounter))
                End If

                'Generate code depending in which type of procedure things are.
                If Me.chkDelete.Checked = True Then
                    ' Rules below this point rely on the two radio buttons sharing
                    ' grpProcedureTypes, which makes them mutually exclusive.
                    If Me.rdoUnmanaged.Checked = True Then
                        objStoredProcedure = New StoredProcedure(Me._Project.Database,
                                                         arrTables(intLoopCounter),
                                                         Me.rdoManaged.Checked,
                                                         StoredProcedure.StoredProcedureType._Delete)
                        ' T-SQL text for all tables and all ticked types is accumulated into one
                        ' string and written once after the loop.
                        allprocs += objStoredProcedure.ProcedureText & vbNewLine
                    ElseIf Me.rdoManaged.Checked = True Then
                        ' Generated methods are added to the first type in the namespace returned
                        ' by GenerateStoredProcedure_Class.
                        managedClasses.Types(0).Members.Add(storedProcedures.GenerateStoredProcedure_Delete(arrTables(intLoopCounter)))
                    End If
                End If
                If Me.chkInsert.Checked = True Then
                    If Me.rdoUnmanaged.Checked = True Then
                        objStoredProcedure = New StoredProcedure(Me._Project.Database,
                                                         arrTables(intLoopCounter),
                                                         Me.rdoManaged.Checked,
                                                         StoredProcedure.StoredProcedureType._Insert)
                        allprocs += objStoredProcedure.ProcedureText & vbNewLine
                    ElseIf Me.rdoManaged.Checked = True Then
                        managedClasses.Types(0).Members.Add(storedProcedures.GenerateStoredProcedure_Insert(arrTables(intLoopCounter)))
                    End If
                End If
                If Me.chkSelect.Checked = True Then
                    If Me.rdoUnmanaged.Checked = True Then
                        objStoredProcedure = New StoredProcedure(Me._Project.Database,
                                                         arrTables(intLoopCounter),
                                                         Me.rdoManaged.Checked,
                                                         StoredProcedure.StoredProcedureType._Select)
                        allprocs += objStoredProcedure.ProcedureText & vbNewLine
                    ElseIf Me.rdoManaged.Checked = True Then
                        managedClasses.Types(0).Members.Add(storedProcedures.GenerateStoredProcedure_Select(arrTables(intLoopCounter)))
                    End If
                End If
                If chkUpdate.Checked = True Then
                    If Me.rdoUnmanaged.Checked = True Then
                        objStoredProcedure = New StoredProcedure(Me._Project.Database,
                                                         arrTables(intLoopCounter),
                                                         Me.rdoManaged.Checked,
                                                         StoredProcedure.StoredProcedureType._Update)
                        allprocs += objStoredProcedure.ProcedureText & vbNewLine
                    ElseIf Me.rdoManaged.Checked = True Then
                        managedClasses.Types(0).Members.Add(storedProcedures.GenerateStoredProcedure_Update(arrTables(intLoopCounter)))
                    End If
                End If

                ' Managed output is written per table, as one .vb and one .cs file named after the
                ' table, under the shared run folder.
                If Me.rdoManaged.Checked = True Then

                    'Create any necessary directories
                    objDirectoryHandler = New DirectoryHandler()
                    objDirectoryHandler.CreateDirectory(outputDirectory)
                    objDirectoryHandler.CreateDirectory(outputDirectory & "\vb")
                    objDirectoryHandler.CreateDirectory(outputDirectory & "\csharp")

                    'Save the generated code to disk.
                    FileHandler.SaveTextFile(outputDirectory & "\vb\" & arrTables(intLoopCounter) & ".vb", storedProcedures.GetVBCode(managedClasses))
                    FileHandler.SaveTextFile(outputDirectory & "\csharp\" & arrTables(intLoopCounter) & ".cs", storedProcedures.GetCSharpCode(managedClasses))
                End If

            Next

            ' The script name carries its own timestamp and lives directly in the project
            ' directory. Only its name is stored in the project, and OpenSQLScript resolves it
            ' against ProjectDirectory.
            If Me.rdoUnmanaged.Checked = True Then

                'Create the file name.
                sqlFileName = "GeneratedProcedures" & Date.Now.ToString("yyyyMMddTHHmmss") & ".sql"

                'If we are producing unmanaged code, save the generated code to the project directory.
                FileHandler.SaveTextFile(Me._Project.ProjectDirectory & "\" & sqlFileName, allprocs)

                'Add the file to the project's file collection
                Me._Project.AddFile(sqlFileName, Project.FileTypes.SQLScript)
            End If

            'Set the Dirty flag to true
            Me._Dirty = True

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'Enables all fields.
    Protected Sub EnableFields()

        ' Both callers run this before BindProjectFields. Binding the Integrated Security checkbox
        ' can then raise CheckedChanged and reset the login and password fields this method has
        ' just enabled.
        Try
            'Turn the tabcontrol on
            Me.tcTabs.Enabled = True
            'Set the textbox readonly mode so that the user can change the datasource project name textbox.
            Me.txtProjectName.Enabled = True
            'Set the datasource username and password textboxes so that they can be entered.
            Me.txtDatabaseLogin.Enabled = True
            Me.txtDatabasePassword.Enabled = True

        Catch ex As Exception
            'Rethrow exceptions.
            Throw ex
        End Try

    End Sub

    'Executes SQL statements against the database.
    Protected Sub ExecuteSQL()
        Dim objConnector As DBConnector
        Try

            'Execute the query
            objConnector = New DBConnector(Me._Project.DatabaseServer.ServerAddress, _
                        Me._Project.Database.DatabaseLogin, _
                        Me._Project.Database.DatabasePassword, _
                        Me._Project.Database.DatabaseName, _
                        Me._Project.Database.IntegratedSecurity)
            ' Runs whatever is currently in the script box, including edits made after loading, as
            ' a single text command; the returned table is discarded.
            objConnector.ExecuteDataTable(Me.txtScript.Text, CommandType.Text, Nothing)
            objConnector = Nothing
        Catch ex As Exception
            'Throw error
            Throw ex
        End Try
    End Sub

    'Exits the application.
    Protected Sub ExitApplication()
        Dim Result As MsgBoxResult

        Try
            'If there is any data outstanding that there might be a requirement to save, ask the user if they want to save it.
            If Me._Dirty = True Then

                'Display the 'Unsaved changes' messagebox.
                Result = MsgBox("Do you want to save your project?", _
                        MsgBoxStyle.YesNoCancel, "Save project...")

                'If the developer does not want to save their work, exit the application.
                If Result = MsgBoxResult.No Then
                    ' Any other result, such as Cancel, falls through and leaves the application
                    ' running.
                    Application.Exit()
                    Exit Sub
                End If

                'If the developer wants to save the project, save it and then exit the application.
                If Result = MsgBoxResult.Yes Then
                    ' If saving throws, Exit is not reached and the application stays open with
                    ' the error logged.
                    Me.SaveProjectFile()
                    Application.Exit()
                    Exit Sub
                End If

            Else

                'No messing about, exit the application.
                Application.Exit()
                Exit Sub

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub FormatTablesDataGridView(ByVal TablesGrid As DataGridView)
        ' Columns are looked up by name, so the bound table must contain every one of these
        ' columns; a missing one makes the lookup return Nothing and the property access throws.
        TablesGrid.Columns("TABLE_QUALIFIER").Visible = False
        TablesGrid.Columns("TABLE_OWNER").Visible = False
        TablesGrid.Columns("TABLE_TYPE").Visible = False
        TablesGrid.Columns("REMARKS").Visible = False
        TablesGrid.Columns("TABLE_NAME").HeaderText = "Table Name"
        TablesGrid.Columns("GenerateCode").HeaderText = "Generate Code"
        TablesGrid.Columns("TABLE_NAME").ReadOnly = True
    End Sub
    'Gets the list of tables into a datagrid view
    Protected Sub GetTablesList()
        Try
            ' Binding must come first, because it creates the grid columns that the formatting and
            ' the GenerateCode lookup below depend on.
            Me.dgridTables.DataSource = Me._Project.Database.Tables
            FormatTablesDataGridView(Me.dgridTables)
            ' For unregistered copies, the row at index 1 is left as it was and GenerateCode is
            ' set False on every other row. With three rows, rows 0 and 2 are cleared.
            Me.UntickTables(Me.dgridTables, 1, Me.dgridTables.Columns("GenerateCode").Index)
            Me.dgridTables.Refresh()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Gets the list of the database's stored procedures into a datagrid view
    Protected Sub GetStoredProceduresList()
        Try
            Me.dgridStoredProcedures.DataSource = Me._Project.Database.StoredProcedures
            Me.dgridStoredProcedures.Refresh()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Hides professional only features.
    Protected Sub HideProfessionalFeatures()
        Try
            ' The same literal is passed to CheckKey in the untick methods. A match removes the
            ' tab pages entirely rather than hiding them, and disables script execution.
            If My.Settings.Setting_ProductCode.CompareTo("23") = 0 Then
                Me.tcTabs.TabPages.Remove(Me.tcTabs_DatabaseStoredProcedures)
                Me.tcTabs.TabPages.Remove(Me.tcTabs_GenerateNETCode)
                Me.cmdExecuteScript.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Shows the file existing project dialog and opens the file.
    Protected Sub OpenProjectFile()

        Dim objDialogResult As DialogResult,
                fileName As String = "",
                objDirectoryHandler As DirectoryHandler

        Try
            'Ask the user where the project file is.
            objDirectoryHandler = New DirectoryHandler
            ' The dialog opens in the folder returned by the handler, whatever file it was last
            ' used on.
            Me.dlgOpenProject.InitialDirectory = objDirectoryHandler.CreateMyCodeGeneratorProjectsFolder()
            objDialogResult = Me.dlgOpenProject.ShowDialog(Me)

            If objDialogResult = Windows.Forms.DialogResult.OK Then
                fileName = Me.dlgOpenProject.FileName
                ' Order matters here: project data must be loaded before tables are listed, and
                ' fields are enabled before binding (see EnableFields).
                Me._Project.LoadProjectFileData(fileName)
                Me.GetTablesList()
                Me.EnableFields()
                Me.BindProjectFields()
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'Shows the specified SQL script in the script textbox
    Protected Sub OpenSQLScript(ByVal FileName As String)
        Try
            Me.txtScript.Text = FileHandler.OpenTextFile(Me._Project.ProjectDirectory & "\" & FileName)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Saves the project flat file to disk.
    Protected Sub SaveProjectFile()

        Try
            'Save the project file.
            Me._Project.SaveProjectFileData(Me._Project.ProjectDirectory & Me._Project.ProjectFile(0).FileName)
            ' Cleared only after the call above returns, so a failed save leaves the project
            ' marked dirty.
            Me._Dirty = False
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'Shows the about form
    Protected Sub ShowAbout()
        Try
            Dim objAbout As New CodeGenerator_About()
            ' Shown modeless; each click opens another About window.
            objAbout.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Shows the help index
    Protected Sub ShowHelpIndex()
        Try
            Help.ShowHelp(Me, "BeldeNor_Help.chm")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Shows the licence key input form.
    Protected Sub ShowLicenceForm()
        Try
            Dim licencePage As EnterLicence = New EnterLicence()
            ' Entering a key here does not update _Registered or the Save menu state.
            licencePage.ShowDialog(Me)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Starts the new project wizard.
    Protected Sub StartNewProjectWizard()

        Dim objDialog As CodeGenerator_Wizard_NewProject,
                objDialogResult As DialogResult

        Try

            'Ask the user for more information to present.
            objDialog = New CodeGenerator_Wizard_NewProject()
            objDialogResult = objDialog.ShowDialog(Me)
            If objDialogResult = Windows.Forms.DialogResult.OK Then

                'If the wizard was completed succesfully, get the project details.
                Me._Project = objDialog.Project

                'Save project details to disk.
                Me.SaveProjectFile()

                'Get list of datasource tables and bind them to the grid.
                Me.GetTablesList()

                'Enable all fields
                Me.EnableFields()

                'Bind the project fields
                Me.BindProjectFields()

                'Project data is dirty.
                Me._Dirty = True

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'Unticks the procedure type checkboxes if the consumer is not registered.
    Protected Sub UntickProcedureTypes(ByVal sender As CheckBox)
        Try
            Dim objOwnerRegistration As New Resources.OwnerRegistration_Release()

            'If consumer is not registered, untick the checkbox passed in.
            If objOwnerRegistration.CheckKey(My.Settings.Setting_RegistrationKey,
                                        My.Settings.Setting_RegisteredName,
                                        My.Settings.Setting_RegisteredUntil,
                                        "23"
                                        ) = False Then
                ' Only ticking triggers the reset; unticking a box leaves the others alone.
                If sender.CheckState = CheckState.Checked Then
                    If sender IsNot Me.chkDelete Then
                        Me.chkDelete.Checked = False
                    End If
                    If sender IsNot Me.chkInsert Then
                        Me.chkInsert.Checked = False
                    End If
                    If sender IsNot Me.chkSelect Then
                        Me.chkSelect.Checked = False
                    End If
                    If sender IsNot Me.chkUpdate Then
                        Me.chkUpdate.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Unticks the table checkboxes in the database tables datagridview if the consumer is not registered.
    Protected Sub UntickTables(ByVal Sender As System.Windows.Forms.DataGridView,
                                ByVal RowIndex As Integer,
                                ByVal ColumnIndex As Integer
                                )

        Dim intCurrentTableRowIndex As Integer
        Dim objOwnerRegistration As Resources.OwnerRegistration_Release
        Try

            objOwnerRegistration = New Resources.OwnerRegistration_Release()

            'Check to see whether or not the user's registered.
            'Only one table can be set to Generate code if the user is not registered.
            'First, ensure that the user would be bothered by this setting.

            If objOwnerRegistration.CheckKey(My.Settings.Setting_RegistrationKey,
                                            My.Settings.Setting_RegisteredName,
                                            My.Settings.Setting_RegisteredUntil,
                                            "23"
                                            ) = False Then
                ' A negative index means the event was not for a data row.
                If RowIndex >= 0 Then
                    'Taking into account that the user is removing the '*' from the table that's already selected, and setting
                    'it to another row, reset the datasource table's row values for GenerateCode to False, EXCEPT for the table
                    'that's just been set to True because it's the '*' processing that threw this lot off in the first place.

                    If ColumnIndex = Sender.Columns("GenerateCode").Index Then
                        ' AllowUserToAddRows is False on this grid, so every row counted here is a
                        ' data row.
                        For intCurrentTableRowIndex = 0 To Sender.Rows.Count - 1
                            If intCurrentTableRowIndex <> RowIndex Then
                                ' Writing the cell value also updates the bound table's
                                ' GenerateCode value for that row.
                                Sender.Rows(intCurrentTableRowIndex).Cells(ColumnIndex).Value = False
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
