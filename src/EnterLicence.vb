Public Class EnterLicence

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            SaveLicence()
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch iEx As Exception
            Throw iEx
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch iEx As Exception
            Throw iEx
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Data Operations"
    ''' <summary>
    ''' Stores the registration details in the settings and saves them; CheckRegistration checks them
    ''' at the next start.
    ''' </summary>
    Protected Sub SaveLicence()
        Try
            My.Settings.Setting_RegisteredName = txtRegisteredName.Text
            My.Settings.Setting_RegistrationKey = txtRegistrationKey.Text
            My.Settings.Setting_RegisteredUntil = txtRegisteredUntil.Text
            My.Settings.Save()
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub
#End Region

End Class
