''' <summary>
''' A dialog that shows an error report built from a class name, method name and message, and on OK
''' emails that report before closing. The constructor fills the text box once. OK sends whatever
''' the text box holds at that moment, then closes with an OK result. Cancel closes without sending
''' anything.
''' </summary>
Public Class SubmitException

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' If sending fails, the exception propagates before DialogResult is set, so the dialog
            ' is not closed.
            LogError()
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub

    Public Sub New(ByVal AppClass As String, ByVal Method As String, ByVal [Message] As String)
        InitializeComponent()
        ' This must follow InitializeComponent, because it writes into txtErrorLog, which exists
        ' only after that call.
        LoadData(AppClass, Method, [Message])
    End Sub

#Region "Data Operations"
    Protected Sub LoadData(ByVal AppClass As String, ByVal Method As String, ByVal [Message] As String)
        Try
            ' The first assignment replaces any existing text and the next two append, giving
            ' three lines, for example "Class: A", "Method: B" and "Message: C", each ending in a
            ' newline.
            txtErrorLog.Text = "Class: " & AppClass & ControlChars.NewLine
            txtErrorLog.Text &= "Method: " & Method & ControlChars.NewLine
            txtErrorLog.Text &= "Message: " & [Message] & ControlChars.NewLine
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub

    Protected Sub LogError()
        Try
            ' The body is the text box's current text, with a fixed sender, recipient and subject.
            Dim oMailMessage As New System.Net.Mail.MailMessage("user@vendor.example", "support@vendor.example", "Application Error Log.", txtErrorLog.Text)
            Dim oSMTP As New Resources.SMTPServerInstance
            oSMTP.SendMail(oMailMessage)
        Catch iEx As System.Exception
            Throw iEx
        End Try
    End Sub
#End Region

End Class
