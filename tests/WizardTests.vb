''' <summary>
''' Checks that the new-project wizard's database-information button copies the server, database,
''' login, password and integrated-security settings from a data link connection string into its
''' fields. Before each click, AnswerDataLink gives TestGenerator.Answer a handler for the Data Link
''' Properties dialog, so the dialog is filled and closed without user input. All steps share one
''' wizard, so each assertion depends on the fields left by the step before it.
''' </summary>
Public Class WizardTests

    'Answers the data link input box with a connection string, or cancels it when Nothing.
    Private Shared Sub AnswerDataLink(ByVal ConnectionString As String)
        ' The handler receives the dialog once it appears, and only the dialog's top-level
        ' Controls are visited, so a TextBox nested inside another container would not receive the
        ' string.
        TestGenerator.Answer("Data Link Properties", Sub(objDialog)
                                                         For Each objControl As Control In objDialog.Controls
                                                             If TypeOf objControl Is TextBox Then objControl.Text = ConnectionString
                                                         Next
                                                         TestGenerator.ClickButton(objDialog, If(ConnectionString Is Nothing, "Cancel", "OK"))
                                                     End Sub)
    End Sub

    <Fact>
    Public Sub GetDatabaseInformationFillsTheFieldsFromAConnectionString()
        Using objWizard As New CodeGenerator_Wizard_NewProject()
            objWizard.Show()
            objWizard.tcTabs.SelectedIndex = 1
            Dim objButton As Button = CType(TestGenerator.Field(objWizard, "cmdGetDatabaseInformation"), Button)

            ' In this SQL login case, Data Source maps to txtDatabaseServer, Initial Catalog to
            ' txtDatabase, and User ID and Password to the login boxes, while the check box stays
            ' clear.
            AnswerDataLink("Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=Shop;User ID=sa;Password=pw")
            objButton.PerformClick()
            Assert.Equal("localhost", TestGenerator.Field(objWizard, "txtDatabaseServer").Text)
            Assert.Equal("Shop", TestGenerator.Field(objWizard, "txtDatabase").Text)
            Assert.Equal("sa", TestGenerator.Field(objWizard, "txtLogin").Text)
            Assert.Equal("pw", TestGenerator.Field(objWizard, "txtPassword").Text)
            Assert.False(CType(TestGenerator.Field(objWizard, "chkIntegratedSecurity"), CheckBox).Checked)

            ' This string has Integrated Security=SSPI and no User ID, so the login box is
            ' expected to be empty and both credential boxes disabled.
            AnswerDataLink("Provider=SQLOLEDB;Data Source=server2;Initial Catalog=Sales;Integrated Security=SSPI")
            objButton.PerformClick()
            Assert.Equal("server2", TestGenerator.Field(objWizard, "txtDatabaseServer").Text)
            Assert.True(CType(TestGenerator.Field(objWizard, "chkIntegratedSecurity"), CheckBox).Checked)
            Assert.Equal("", TestGenerator.Field(objWizard, "txtLogin").Text)
            Assert.False(TestGenerator.Field(objWizard, "txtLogin").Enabled)
            Assert.False(TestGenerator.Field(objWizard, "txtPassword").Enabled)

            'Cancel leaves the fields as they were.
            AnswerDataLink(Nothing)
            objButton.PerformClick()
            ' server2 and Sales come from the SSPI string of the previous step.
            Assert.Equal("server2", TestGenerator.Field(objWizard, "txtDatabaseServer").Text)
            Assert.Equal("Sales", TestGenerator.Field(objWizard, "txtDatabase").Text)

            'A login after Integrated Security unticks the box again.
            AnswerDataLink("Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=Shop;User ID=sa;Password=pw")
            objButton.PerformClick()
            Assert.False(CType(TestGenerator.Field(objWizard, "chkIntegratedSecurity"), CheckBox).Checked)
            Assert.Equal("sa", TestGenerator.Field(objWizard, "txtLogin").Text)
            Assert.True(TestGenerator.Field(objWizard, "txtLogin").Enabled)
        End Using
    End Sub

End Class
