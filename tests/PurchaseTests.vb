Public Class PurchaseTests

    <Fact>
    Public Sub WebsiteLinkOpensTheLicencePageAndDisablesPurchase()
        Dim strFolder As String = TestGenerator.NewFolder()
        'A browser that records the address it is given; xdg-open hands it the URL when there is no desktop.
        File.WriteAllText(strFolder & "browser.sh", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & strFolder & "opened.tmp""" & vbLf & "mv """ & strFolder & "opened.tmp"" """ & strFolder & "opened""" & vbLf)
        Process.Start("chmod", "+x """ & strFolder & "browser.sh""").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", strFolder & "browser.sh")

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
        Dim objWait As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(strFolder & "opened") OrElse objWait.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("http://www.vendor.example/", File.ReadAllText(strFolder & "opened").Trim())
    End Sub

End Class
