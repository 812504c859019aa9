Imports System.Data.SqlClient
Imports DBHandler

Public Class DatabaseTests

    <Fact>
    Public Sub ConnectorListsTablesAndRefusesADuplicateProcedure()
        ' The GUID in "N" form (32 hex digits, no hyphens) is added to the procedure name below,
        ' so no earlier run can have created it and the first CREATE cannot collide.
        Dim objConnector As New DBConnector(TestGenerator.Server, "sa", "pw", TestGenerator.DatabaseName, False)
        ' sp_tables takes @table_type as a list of quoted type names, so the value carries its own
        ' single quotes; with it only user tables come back, not views or system tables.
        Dim objTables As DataTable = objConnector.ExecuteDataTable("sp_tables", CommandType.StoredProcedure, New SqlParameter() {New SqlParameter("@table_type", "'TABLE'")})
        Dim lstNames As New List(Of String)
        For Each objRow As DataRow In objTables.Rows
            lstNames.Add(objRow("TABLE_NAME").ToString)
            Assert.Equal(TestGenerator.DatabaseName, objRow("TABLE_QUALIFIER"))
        Next
        ' Array equality is ordered, so the tables must be listed in exactly this order.
        Assert.Equal(New String() {"Customers", "Orders", "AuditLog"}, lstNames.ToArray())

        'A script as ExecuteSQL sends it: the first succeeds with no rows, the second is refused.
        Dim strScript As String = "CREATE PROCEDURE [dbo].[Twice_" & Guid.NewGuid().ToString("N") & "]" & vbNewLine & "AS" & vbNewLine & "SELECT 1"
        Assert.Equal(0, objConnector.ExecuteDataTable(strScript, CommandType.Text, Nothing).Rows.Count)
        Dim objError As SqlException = Assert.Throws(Of SqlException)(Sub() objConnector.ExecuteDataTable(strScript, CommandType.Text, Nothing))
        ' The error number the test expects from SQL Server when the second CREATE finds the name
        ' already taken.
        Assert.Equal(2714, objError.Number)
    End Sub

    <Fact>
    Public Sub WrongServerAddressFailsWithSqlException()
        Dim objConnector As New DBConnector("127.0.0.1,1", "sa", "pw", TestGenerator.DatabaseName, False)
        Assert.Throws(Of SqlException)(Sub() objConnector.ExecuteDataTable("sp_tables", CommandType.StoredProcedure, Nothing))
    End Sub

End Class
