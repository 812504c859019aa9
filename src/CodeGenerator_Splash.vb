'CodeGenerator_Splash Form

Imports System.Windows.Forms

Public NotInheritable Class CodeGenerator_Splash

    ''' <summary>
    ''' Version.Text holds the design-time format string and is overwritten here, so it formats only
    ''' once; version 2.5 shows as "Version 2.05".
    ''' </summary>
    Private Sub CodeGenerator_Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the application
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' Drops everything after the last dot, so an assembly named "Code.Gen" shows as
            ' "Code".
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        '  Build and revision information could be included by using the following code and changing the 
        '  Version control's designtime text to "Version {0}.{1:00}.{2}.{3}" or something similar.  See
        '  String.Format() in Help for more information.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, _
                                            My.Application.Info.Version.Minor)

        ' Copyright info
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
