''' <summary>
''' Checks how the main form's project fields react: integrated security toggling the login fields,
''' a second project replacing the first, and the project path taken from the Browse result. Each
''' test builds its project through CreateProject, so the fields start with the values the wizard
''' typed.
''' </summary>
Public Class ProjectFieldsTests

    <Fact>
    Public Sub IntegratedSecurityDisablesTheLoginAndUntickingEnablesIt()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("Security", TestGenerator.NewFolder())
            Assert.True(objGenerator.txtDatabaseLogin.Enabled)
            Assert.Equal("sa", objGenerator.txtDatabaseLogin.Text)

            ' Checking integrated security both disables and empties the login and password
            ' fields.
            objGenerator.chkIntegratedSecurity.Checked = True
            Assert.False(objGenerator.txtDatabaseLogin.Enabled)
            Assert.False(objGenerator.txtDatabasePassword.Enabled)
            Assert.Equal("", objGenerator.txtDatabaseLogin.Text)
            Assert.Equal("", objGenerator.txtDatabasePassword.Text)

            ' Unticking only re-enables the two fields; their cleared text is neither restored nor
            ' checked.
            objGenerator.chkIntegratedSecurity.Checked = False
            Assert.True(objGenerator.txtDatabaseLogin.Enabled)
            Assert.True(objGenerator.txtDatabasePassword.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SecondProjectIsBoundWithoutAnError()
        Dim strSecond As String = TestGenerator.NewFolder()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("First", TestGenerator.NewFolder())
            Dim strError As String = ""
            ' The Using disposes the watcher's timer after CreateProject, so it cannot catch a
            ' later dialog; if no Error! dialog opens, strError stays empty.
            Using TestGenerator.Answer("Error!", Sub(objDialog)
                                                     strError = TestGenerator.Field(objDialog, "txtErrorLog").Text
                                                     CType(objDialog, SubmitException).Cancel_Button.PerformClick()
                                                 End Sub)
                ' The third argument binds this project to the Sales database instead of the
                ' default one.
                objGenerator.CreateProject("Second", strSecond, "Sales")
            End Using
            Assert.Equal("", strError)
            Assert.Equal("Second", objGenerator.txtProjectName.Text)
            Assert.Equal(strSecond, objGenerator.txtProjectLocation.Text)
            Assert.Equal("Sales", objGenerator.txtDatabase.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BrowseSplitsAtThisPlatformsSeparator()
        Dim strFolder As String = TestGenerator.NewFolder()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("Demo", strFolder)
            ' ProjectDirectory keeps the trailing separator that NewFolder adds.
            Assert.Equal(strFolder, objGenerator.Project.ProjectDirectory)
            Assert.Equal("Demo.cgproj", objGenerator.Project.ProjectFile(0).FileName)
            ' Plain concatenation yields the full path only because of that trailing separator.
            Assert.True(File.Exists(strFolder & "Demo.cgproj"))
        End Using
    End Sub

End Class
