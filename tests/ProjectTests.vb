Imports DataObjects

Public Class ProjectTests

    <Fact>
    Public Sub SavedProjectOpensWithEveryValue()
        Dim strFolder As String = TestGenerator.NewFolder()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("RoundTrip", strFolder)
            ' The script must already exist in the project folder, since AddFile is given only its
            ' file name.
            File.WriteAllText(strFolder & "Script1.sql", "SELECT 1")
            objGenerator.Project.AddFile("Script1.sql", Project.FileTypes.SQLScript)
            ' Saving writes RoundTrip.cgproj with the settings and the script list; the form is
            ' then disposed, so the second session starts with nothing in memory.
            objGenerator.SaveProject()
        End Using

        'File > Open Existing Project in a new session.
        Using objGenerator As TestGenerator = TestGenerator.Create()
            Dim strError As String = ""
            ' The path is set before the menu click so that the answered Open dialog returns this
            ' file.
            objGenerator.dlgOpenProject.FileName = strFolder & "RoundTrip.cgproj"
            TestGenerator.Answer("Open Project File", Sub(objDialog) TestGenerator.ClickButton(objDialog, "Open"))
            ' Any Error! dialog raised while opening is captured and cancelled, so a failing load
            ' shows up as a non-empty strError instead of a modal dialog that blocks the test.
            Using TestGenerator.Answer("Error!", Sub(objDialog)
                                                     strError = TestGenerator.Field(objDialog, "txtErrorLog").Text
                                                     CType(objDialog, SubmitException).Cancel_Button.PerformClick()
                                                 End Sub)
                objGenerator.mnuMainMenu_File_OpenExistingProject.PerformClick()
            End Using
            Assert.Equal("", strError)

            Assert.Equal("RoundTrip", objGenerator.txtProjectName.Text)
            Assert.Equal(strFolder, objGenerator.txtProjectLocation.Text)
            Assert.Equal(TestGenerator.Server, objGenerator.txtDatabaseServer.Text)
            Assert.Equal(TestGenerator.DatabaseName, objGenerator.txtDatabase.Text)
            Assert.Equal("sa", objGenerator.txtDatabaseLogin.Text)
            Assert.Equal("pw", objGenerator.txtDatabasePassword.Text)
            Assert.False(objGenerator.chkIntegratedSecurity.Checked)
            Assert.Equal("RoundTrip.cgproj", objGenerator.Project.ProjectFile(0).FileName)
            ' The saved script is selected in the list and its contents are loaded into the
            ' editor.
            Assert.Equal("Script1.sql", objGenerator.lstSavedScripts.SelectedValue)
            Assert.Equal("SELECT 1", objGenerator.txtScript.Text)
            ' The tables grid is filled from the database on open, giving its three tables.
            Assert.Equal(3, objGenerator.dgridTables.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TablesAreListedAndUnregisteredTicksOneAtATime()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("Tables", TestGenerator.NewFolder())
            Dim lstNames As New List(Of String)
            ' Every table starts with Generate Code unticked, and none is selected.
            For Each objRow As DataGridViewRow In objGenerator.dgridTables.Rows
                lstNames.Add(objRow.Cells("TABLE_NAME").Value.ToString)
                Assert.False(CBool(objRow.Cells("GenerateCode").Value))
            Next
            Assert.Equal(New String() {"Customers", "Orders", "AuditLog"}, lstNames.ToArray())
            Assert.Empty(objGenerator.Project.Database.SelectedTables())

            objGenerator.TickTable("Customers")
            ' Ticking Orders replaces Customers: in this unregistered copy only one table is
            ' selected at a time.
            Assert.Equal(New String() {"Customers"}, objGenerator.Project.Database.SelectedTables())
            objGenerator.TickTable("Orders")
            Assert.Equal(New String() {"Orders"}, objGenerator.Project.Database.SelectedTables())
        End Using
    End Sub

End Class
