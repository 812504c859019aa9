' Fills the About dialog's caption and labels from the running application's assembly information
' when the form loads, and closes the dialog when OK is clicked.
Imports System.Reflection
Imports System.Windows.Forms

Public NotInheritable Class CodeGenerator_About

    Private Sub CodeGenerator_About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the application
        Dim ApplicationTitle As String
        ' An empty title falls back to the assembly name with any extension removed.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)

        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' No DialogResult is set here before closing.
        Me.Close()
    End Sub

End Class
