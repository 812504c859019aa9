''' <summary>
''' Executes a CREATE PROCEDURE script from the script tab, then refreshes the procedures tab and
''' expects the new name in its grid.
''' </summary>
Public Class StoredProcedureListTests

    <Fact>
    Public Sub ExecutedProcedureIsListedAfterRefresh()
        ' The GUID suffix keeps the name unique, so the create cannot fail on a procedure left by
        ' an earlier run.
        Dim strName As String = "Listed_" & Guid.NewGuid().ToString("N")
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("Listed", TestGenerator.NewFolder())
            objGenerator.tcTabs.SelectedTab = objGenerator.tcTabs_GenerateStoredProcedures
            objGenerator.txtScript.Text = "CREATE PROCEDURE [dbo].[" & strName & "]" & vbNewLine & "AS" & vbNewLine & "SELECT 1"
            objGenerator.cmdExecuteScript.PerformClick()
            Assert.Equal("Script execution succeeded.", objGenerator.lblStatusStrip.Text)

            objGenerator.tcTabs.SelectedTab = objGenerator.tcTabs_DatabaseStoredProcedures
            objGenerator.cmdRefreshStoredProcedures.PerformClick()
            Dim lstNames As New List(Of String)
            For Each objRow As DataGridViewRow In objGenerator.dgridStoredProcedures.Rows
                ' IsNewRow skips the grid's empty entry row, whose cell holds no value.
                If Not objRow.IsNewRow Then lstNames.Add(objRow.Cells("PROCEDURE_NAME").Value.ToString)
            Next
            ' Names in this grid carry a ;1 suffix, so the test searches for that form.
            Assert.Contains(strName & ";1", lstNames)
        End Using
    End Sub

End Class
