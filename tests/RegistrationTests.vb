''' <summary>
''' Registers through Help &gt; Register Product and checks that the three details persist in the
''' user settings, yet a new form still treats the copy as unregistered.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub RegisterProductStoresTheDetailsAndTheCopyStaysUnregistered()
        ' MySettings.Default is shared across the process, so values set here reach later tests
        ' unless they are cleared.
        Dim objSettings As Global.BeldeNor.My.MySettings = Global.BeldeNor.My.MySettings.Default
        Try
            Using objGenerator As TestGenerator = TestGenerator.Create()
                TestGenerator.Answer("Register Product", Sub(objDialog)
                                                             Dim objLicence As EnterLicence = CType(objDialog, EnterLicence)
                                                             objLicence.txtRegisteredName.Text = "A. Tester"
                                                             objLicence.txtRegistrationKey.Text = "KEY-1234"
                                                             objLicence.txtRegisteredUntil.Text = "2030-12-31"
                                                             objLicence.OK_Button.PerformClick()
                                                         End Sub)
                objGenerator.mnuMainMenu_Help_RegisterProduct.PerformClick()
            End Using

            'What was saved is what the next start reads.
            objSettings.Reload()
            Assert.Equal("A. Tester", objSettings.Setting_RegisteredName)
            Assert.Equal("KEY-1234", objSettings.Setting_RegistrationKey)
            Assert.Equal("2030-12-31", objSettings.Setting_RegisteredUntil)

            Dim blnPurchaseShown As Boolean = False
            TestGenerator.Answer("Purchase", Sub(objPurchase)
                                                 blnPurchaseShown = True
                                                 CType(objPurchase, Purchase).Cancel_Button.PerformClick()
                                             End Sub)
            ' Show is never called, so the Purchase dialog must open while the form is being
            ' constructed for the flag to be set.
            Using objGenerator As New TestGenerator()
                Assert.True(blnPurchaseShown)
                Assert.False(objGenerator.mnuMainMenu_File_SaveProject.Enabled)
            End Using
        Finally
            ' Clearing and saving in Finally leaves later tests and runs unregistered even if an
            ' assertion fails.
            objSettings.Setting_RegisteredName = ""
            objSettings.Setting_RegistrationKey = ""
            objSettings.Setting_RegisteredUntil = ""
            objSettings.Save()
        End Try
    End Sub

End Class
