Public Class HelpTests

    <Fact>
    Public Sub HelpIndexHandsTheViewerTheProgramsHelpFile()
        Dim strFolder As String = TestGenerator.NewFolder()
        'A viewer that records the full path of the file it is given.
        File.WriteAllText(strFolder & "viewer.sh", "#!/bin/sh" & vbLf & "readlink -f ""$1"" > """ & strFolder & "viewed.tmp""" & vbLf & "mv """ & strFolder & "viewed.tmp"" """ & strFolder & "viewed""" & vbLf)
        Process.Start("chmod", "+x """ & strFolder & "viewer.sh""").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strFolder & "viewer.sh")

        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.mnuMainMenu_Help_Index.PerformClick()
        End Using
        Dim objWait As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(strFolder & "viewed") OrElse objWait.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Dim strHelpFile As String = File.ReadAllText(strFolder & "viewed").Trim()
        Assert.Equal(Path.Combine(Path.GetDirectoryName(GetType(CodeGenerator).Assembly.Location), "BeldeNor_Help.chm"), strHelpFile)
        Assert.True(File.Exists(strHelpFile))
    End Sub

End Class
