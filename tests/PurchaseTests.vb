Public Class PurchaseTests

    <Fact>
    Public Sub WebsiteLinkOpensTheLicencePageAndDisablesPurchase()
        Dim strFolder As String = TestGenerator.NewFolder()
        'A browser that records the address it is given; xdg-open hands it the URL when there is no desktop.
        Environment.SetEnvironmentVariable("BROWSER", TestGenerator.Recorder(strFolder, "echo ""$1"""))

        Dim blnPurchaseEnabled As Boolean = True
        Dim objError As Exception = Nothing
        TestGenerator.Answer("Purchase", Sub(objForm)
                                             Dim objPurchase As Purchase = CType(objForm, Purchase)
                                             Try
                                                 'A LinkLabel has no PerformClick: raise LinkClicked as a click on the link does.
                                                 GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objPurchase.lnkWebsite, {New LinkLabelLinkClickedEventArgs(objPurchase.lnkWebsite.Links(0))})
                                                 blnPurchaseEnabled = objPurchase.OK_Button.Enabled
                                             Catch iEx As Exception
                                                 objError = iEx
                                             End Try
                                             objPurchase.Cancel_Button.PerformClick()
                                         End Sub)
        Using objGenerator As New TestGenerator()
            objGenerator.Show()
        End Using
        Assert.Null(objError)
        Assert.False(blnPurchaseEnabled)
        Assert.Equal("http://www.vendor.example/", TestGenerator.Recorded(strFolder))
    End Sub

End Class
