Imports System.Net.Sockets
Imports System.Text

Public Class ErrorReportTests

    <Fact>
    Public Sub GenerateWithoutAProcedureKindMailsTheErrorLog()
        Dim strLog As String = Nothing
        Dim objReceived As New StringBuilder()
        'The mail server that app.config names: Debian's aiosmtpd, which prints what it receives.
        Dim objServer As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:2525") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Each printed line reaches this handler on a thread other than the test's, which is why
        ' the builder is locked while it is appended to.
        AddHandler objServer.OutputDataReceived, Sub(sender, e)
                                                      SyncLock objReceived
                                                          objReceived.AppendLine(e.Data)
                                                      End SyncLock
                                                  End Sub
        ' Starts the asynchronous reads that feed the handler above; without it no line is ever
        ' delivered.
        objServer.BeginOutputReadLine()
        Try
            ' Waits up to 20 seconds for the mail server to accept a connection, retrying every
            ' 100 ms on SocketException; if it never opens, the loop simply ends and the mail
            ' checks below fail.
            Dim objWait As Stopwatch = Stopwatch.StartNew()
            Do
                Try
                    Using New TcpClient("127.0.0.1", 2525)
                    End Using
                    Exit Do
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Loop While objWait.Elapsed.TotalSeconds < 20

            Using objGenerator As TestGenerator = TestGenerator.Create()
                objGenerator.CreateProject("Errors", TestGenerator.NewFolder())
                objGenerator.tcTabs.SelectedTab = objGenerator.tcTabs_GenerateStoredProcedures
                ' Registered before the click so its timer fires inside the error dialog's modal
                ' loop, reads the log and closes the dialog with OK; the mail checks further down
                ' depend on that button sending the log.
                TestGenerator.Answer("Error!", Sub(objDialog)
                                                   strLog = TestGenerator.Field(objDialog, "txtErrorLog").Text
                                                   CType(objDialog, SubmitException).OK_Button.PerformClick()
                                               End Sub)
                ' No procedure kind has been chosen on this tab, so generation fails and opens the
                ' error dialog.
                objGenerator.cmdGenerateStoredProcedures.PerformClick()
            End Using

            Assert.Equal("Class: CodeGenerator" & vbCrLf &
                         "Method: cmdGenerateStoredProcedures" & vbCrLf &
                         "Message: Please ensure that you have specified either Managed or Unmanaged procedures." & vbCrLf, strLog)
            objWait.Restart()
            ' The server prints what it receives asynchronously, so the output is polled for up to
            ' 10 seconds until the method line appears.
            Do Until objReceived.ToString.Contains("Method: cmdGenerateStoredProcedures") OrElse objWait.Elapsed.TotalSeconds > 10
                Threading.Thread.Sleep(100)
            Loop
            Dim strReceived As String = objReceived.ToString
            Assert.Contains("Subject: Application Error Log.", strReceived)
            Assert.Contains("Class: CodeGenerator", strReceived)
            Assert.Contains("Method: cmdGenerateStoredProcedures", strReceived)
            Assert.Contains("Message: Please ensure that you have specified either Managed or Unmanaged", strReceived)
        Finally
            ' Killed in Finally so the server never outlives the test and keeps the port bound for
            ' the next run.
            objServer.Kill()
        End Try
    End Sub

End Class
