''' <summary>
''' Checks what an unregistered start and the product-code setting change on the main form: the
''' Purchase prompt, the locked tabs and Save menu, and which tab pages exist.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub UnregisteredStartShowsPurchaseAndLocksTheProject()
        Dim blnPurchaseShown As Boolean = False
        TestGenerator.Answer("Purchase", Sub(objPurchase)
                                             blnPurchaseShown = True
                                             CType(objPurchase, Purchase).Cancel_Button.PerformClick()
                                         End Sub)
        Using objGenerator As New TestGenerator()
            objGenerator.Show()
            Assert.True(blnPurchaseShown)
            Assert.True(objGenerator.grpWhyRegister.Visible)
            Assert.False(objGenerator.mnuMainMenu_File_SaveProject.Enabled)
            ' The whole tab control is disabled, not just single pages.
            Assert.False(objGenerator.tcTabs.Enabled)
            'The professional edition is the default: every tab is there.
            Assert.Equal(5, objGenerator.tcTabs.TabPages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub StandardEditionRemovesProfessionalFeatures()
        ' Set before Create so the form reads it while it is built; with this value two tab pages
        ' are removed and script execution is disabled.
        Global.BeldeNor.My.MySettings.Default.Setting_ProductCode = "23"
        Try
            Using objGenerator As TestGenerator = TestGenerator.Create()
                objGenerator.CreateProject("Standard", TestGenerator.NewFolder())
                Assert.False(objGenerator.tcTabs.TabPages.Contains(objGenerator.tcTabs_DatabaseStoredProcedures))
                Assert.False(objGenerator.tcTabs.TabPages.Contains(objGenerator.tcTabs_GenerateNETCode))
                Assert.Equal(3, objGenerator.tcTabs.TabPages.Count)
                Assert.False(objGenerator.cmdExecuteScript.Enabled)
            End Using
        Finally
            ' Put back in Finally so later tests in the process do not run with 23.
            Global.BeldeNor.My.MySettings.Default.Setting_ProductCode = "24"
        End Try
    End Sub

End Class
