''' <summary>
''' Clicking Help &gt; Index must launch the viewer named by MONO_HELP_VIEWER with a help file that
''' lies beside the main program's assembly, and that file must exist. The recorder resolves the
''' path with readlink -f, so it is compared as an absolute path.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpIndexHandsTheViewerTheProgramsHelpFile()
        Dim strFolder As String = TestGenerator.NewFolder()
        'A viewer that records the full path of the file it is given.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", TestGenerator.Recorder(strFolder, "readlink -f ""$1"""))

        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.mnuMainMenu_Help_Index.PerformClick()
        End Using
        Dim strHelpFile As String = TestGenerator.Recorded(strFolder)
        Assert.Equal(Path.Combine(Path.GetDirectoryName(GetType(CodeGenerator).Assembly.Location), "BeldeNor_Help.chm"), strHelpFile)
        Assert.True(File.Exists(strHelpFile))
    End Sub

End Class
