Imports DataObjects
Imports Resources
Imports ADODB
Imports MSDASC

''' <summary>
''' Wizard form that gathers project and database details over two tabs and exposes the assembled
''' Project once OK is pressed.
''' </summary>
Public Class CodeGenerator_Wizard_NewProject
    'Properties
    Protected _DatabaseServer As DatabaseServer
    Protected _Database As Database
    Protected _Project As Project
    Protected _Directory As String

    'Form event procedures
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'Set the return value for dialog
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        'Close dialog
        Me.Close()
    End Sub
    ''' <summary>
    ''' Also fires when GetDatabaseInformation checks the box, so the login fields are cleared and
    ''' disabled in that case too.
    ''' </summary>
    Private Sub chkIntegratedSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntegratedSecurity.CheckedChanged
        If chkIntegratedSecurity.Checked Then
            'User wants to use Integrated Security
            DisableLoginFields()
        Else
            'User doesn't want to use Integrated Security
            EnableLoginFields()
        End If
    End Sub
    Private Sub cmdGetDatabaseInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetDatabaseInformation.Click
        'Call button function
        GetDatabaseInformation()
    End Sub
    Private Sub cmdGetProjectFileName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetProjectFileName.Click
        txtProjectFile.Text = GetProjectFileName()
    End Sub
    Private Sub cmdNext_ProjectInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext_ProjectInformation.Click
        SelectNextPage()
    End Sub
    ''' <summary>
    ''' The project is built before the dialog closes so the caller can read Project once ShowDialog
    ''' returns OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Compile the project information
        CompileProjectInformation()

        'Set the return value for the dialog
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        'Close dialog
        Me.Close()

    End Sub

    'Methods
    Protected Sub DisableLoginFields()
        txtLogin.Enabled = False
        txtPassword.Enabled = False

        ' Cleared so a project using Integrated Security is compiled with an empty login and
        ' password.
        txtLogin.Clear()
        txtPassword.Clear()
    End Sub
    Protected Sub EnableLoginFields()
        txtLogin.Enabled = True
        txtPassword.Enabled = True
    End Sub
    Protected Sub GetDatabaseInformation()
        Dim lclsConnection As ADODB.Connection

        Try
            'Create a new data link
            Dim lclsDataLink As IDataSourceLocator
            ' PromptNew returns Nothing when the user cancels the data link dialog, and the fields
            ' then stay as they were.
            lclsDataLink = New DataLinksClass

            'Set the new connection to hold the link
            lclsConnection = lclsDataLink.PromptNew()

            'Check if the connection was made
            If lclsConnection IsNot Nothing Then
                'Load the connection information for feedback
                Me.txtDatabaseServer.Text = lclsConnection.Properties("Data Source").Value.ToString
                Me.txtDatabase.Text = lclsConnection.Properties("Initial Catalog").Value.ToString

                'Check to see if the integrated security was chosen
                If lclsConnection.Properties("Integrated Security").Value Is Nothing Then
                    'Save the login information, unticking an earlier integrated security choice
                    Me.chkIntegratedSecurity.Checked = False
                    Me.txtLogin.Text = lclsConnection.Properties("User ID").Value.ToString
                    Me.txtPassword.Text = lclsConnection.Properties("Password").Value.ToString
                Else
                    'Check the integrated security box
                    Me.chkIntegratedSecurity.Checked = True
                End If
            End If


        Catch Ex As Exception
            Throw Ex

        End Try

    End Sub
    ''' <summary>
    ''' Returns only the file name and keeps the folder, with its trailing directory separator, in
    ''' _Directory; C:\Projects\Demo.cgproj gives "Demo.cgproj" and "C:\Projects\" on Windows.
    ''' </summary>
    Protected Function GetProjectFileName() As String
        Try
            'Set the initial path for the file dialog
            Dim lclsDirectoryHandler As New DirectoryHandler
            dlgCreateProject.InitialDirectory = lclsDirectoryHandler.CreateMyCodeGeneratorProjectsFolder
            If dlgCreateProject.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                'Cancelled: keep the file name and directory as they were
                Return txtProjectFile.Text
            End If

            'Save the directory separately to use for the projects recent folder functionality in the main form
            _Directory = dlgCreateProject.FileName.Substring(0, dlgCreateProject.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

            'Save the file name
            GetProjectFileName = dlgCreateProject.FileName.Substring(dlgCreateProject.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

        Catch Ex As Exception
            Throw Ex

        End Try

    End Function
    ''' <summary>
    ''' _Directory is still Nothing unless Browse was used, since a file name typed into the box is
    ''' not split.
    ''' </summary>
    Protected Sub CompileProjectInformation()
        'Create a new database server
        Me._DatabaseServer = New DataObjects.DatabaseServer(Me.txtDatabaseServer.Text, Me.txtDatabaseServer.Text)

        'Create a new database
        Me._Database = New DataObjects.Database(Me.txtDatabaseServer.Text, Me.txtDatabase.Text, Me.txtLogin.Text, Me.txtPassword.Text, Me.chkIntegratedSecurity.Checked)

        'Create a new project
        Me._Project = New DataObjects.Project(Me.txtProjectName.Text, _Directory, Me.txtProjectFile.Text, _DatabaseServer, _Database)

    End Sub
    ''' <summary>
    ''' The Next button sits only on the first tab, so this moves from index 0 to 1.
    ''' </summary>
    Protected Sub SelectNextPage()
        'Go to the following page on the tab control
        tcTabs.SelectedIndex += 1

    End Sub

    'Properties
    Public ReadOnly Property Project() As Project
        Get
            ' Nothing until OK is pressed; Cancel never builds it.
            Return _Project
        End Get
    End Property
End Class
