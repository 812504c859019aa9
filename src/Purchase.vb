''' <summary>
''' A dialog that sends the user to a licence page whose address comes from the application
''' settings. OK opens the page and then closes the dialog with an OK result. Cancel closes it with
''' a Cancel result. The link label opens the same page but leaves the dialog open and disables OK.
''' </summary>
Public Class Purchase

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch iEx As Exception
            Throw iEx
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' The browser is launched first, so if the launch throws, DialogResult is never set
            ' and the dialog stays open.
            LaunchInternetBrowser()
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch iEx As Exception
            Throw iEx
        End Try
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        LaunchInternetBrowser()
        OK_Button.Enabled = False
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Data Operations"
    Protected Sub LaunchInternetBrowser()
        Try
            Dim sURL As String = My.Settings.Setting_LicencePage
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Mono's shell execute opens no URL on Linux, so the desktop's handler is asked directly.
                System.Diagnostics.Process.Start("xdg-open", sURL)
            Else
                ' On other platforms the URL itself is passed to the shell, which opens it with
                ' the default handler.
                System.Diagnostics.Process.Start(sURL)
            End If
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub
#End Region

End Class
