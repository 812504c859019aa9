Imports System.CodeDom.Compiler
Imports CodeGeneration
Imports DataObjects

Public Class GenerationTests

    ''' <summary>
    ''' Builds procedure text without the form and returns ProcedureText for one table and kind.
    ''' Database takes server, database, login and password, an order unlike DBConnector's. Managed
    ''' defaults to False, which gives the unmanaged text with its CREATE PROCEDURE header.
    ''' </summary>
    Private Shared Function Generate(ByVal Procedure As StoredProcedure.StoredProcedureType, ByVal TableName As String, Optional ByVal Managed As Boolean = False) As String
        Dim objDatabase As New Database(TestGenerator.Server, TestGenerator.DatabaseName, "sa", "pw", False)
        Return New StoredProcedure(objDatabase, TableName, Managed, Procedure).ProcedureText
    End Function

    <Fact>
    Public Sub TSqlProcedureIsSavedAndAddedToTheProject()
        Dim strFolder As String = TestGenerator.NewFolder()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("TSql", strFolder)
            objGenerator.TickTable("Customers")
            objGenerator.tcTabs.SelectedTab = objGenerator.tcTabs_GenerateStoredProcedures
            objGenerator.chkInsert.Checked = True
            objGenerator.rdoUnmanaged.Checked = True
            ' With one table ticked, Insert checked and Unmanaged chosen, the click writes the
            ' script into the project folder.
            objGenerator.cmdGenerateStoredProcedures.PerformClick()

            ' The file name has a varying part after the prefix, hence the wildcard; exactly one
            ' file must match.
            Dim arrFiles() As String = Directory.GetFiles(strFolder, "GeneratedProcedures*.sql")
            Assert.Single(arrFiles)
            ' CustomerID is absent from both the parameters and the column list, and every line,
            ' including the last, ends in vbNewLine.
            Assert.Equal("CREATE PROCEDURE [dbo].[Customers_Insert]" & vbNewLine &
                         "    @Name nvarchar(50)," & vbNewLine &
                         "    @Email nvarchar(100)" & vbNewLine &
                         "AS" & vbNewLine &
                         "INSERT INTO [dbo].[Customers] ([Name], [Email])" & vbNewLine &
                         "VALUES (@Name, @Email)" & vbNewLine, File.ReadAllText(arrFiles(0)))
            ' The script must also be registered in the project, by bare file name, as its only
            ' SQL script.
            Assert.Equal(Path.GetFileName(arrFiles(0)), objGenerator.Project.GetAllFilesOfType(Project.FileTypes.SQLScript).Single().FileName)
            Assert.StartsWith("CREATE PROCEDURE [dbo].[Customers_Insert]", objGenerator.txtScript.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ManagedProceduresAreWrittenInVbAndCSharpThatCompiles()
        Dim strFolder As String = TestGenerator.NewFolder()
        Using objGenerator As TestGenerator = TestGenerator.Create()
            objGenerator.CreateProject("Managed", strFolder)
            objGenerator.TickTable("Orders")
            objGenerator.tcTabs.SelectedTab = objGenerator.tcTabs_GenerateStoredProcedures
            objGenerator.chkUpdate.Checked = True
            objGenerator.rdoManaged.Checked = True
            objGenerator.cmdGenerateStoredProcedures.PerformClick()
        End Using

        ' The managed output is a folder under the project folder holding vb and csharp
        ' subfolders, with one file per table.
        Dim strOutput As String = Directory.GetDirectories(strFolder, "ManagedProcedures*").Single()
        Dim strVB As String = File.ReadAllText(Path.Combine(strOutput, "vb", "Orders.vb"))
        Assert.Contains("Partial Public Class Orders", strVB)
        ' The key columns and Amount become parameters typed with SqlTypes, in the table's column
        ' order.
        Assert.Contains("Public Shared Sub Orders_Update(ByVal OrderID As SqlInt32, ByVal LineNumber As SqlInt32, ByVal Amount As SqlDecimal)", strVB)

        ' System.Data.dll supplies SqlProcedureAttribute and the SqlTypes that the generated C#
        ' uses.
        Dim objParameters As New CompilerParameters(New String() {"System.dll", "System.Data.dll", "System.Xml.dll"})
        objParameters.OutputAssembly = Path.Combine(strFolder, "Orders.dll")
        ' Compiling the C# file into a real assembly proves the generated code is valid, not only
        ' that it contains the right text.
        Dim objResults As CompilerResults = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromFile(objParameters, Path.Combine(strOutput, "csharp", "Orders.cs"))
        Assert.Empty(objResults.Errors)
        ' The class is looked up by its bare name, so the generated C# must put Orders in no
        ' namespace.
        Dim objMethod As Reflection.MethodInfo = objResults.CompiledAssembly.GetType("Orders").GetMethod("Orders_Update")
        Assert.True(objMethod.IsStatic)
        Assert.NotNull(objMethod.GetCustomAttributes(GetType(Microsoft.SqlServer.Server.SqlProcedureAttribute), False).SingleOrDefault())
        ' OrderID, LineNumber and Amount, matching the VB signature checked above.
        Assert.Equal(3, objMethod.GetParameters().Length)
    End Sub

    <Fact>
    Public Sub IdentityIsLeftOutOfInsertAndUpdateWritesWhereOnTheKey()
        ' The identity key must not appear anywhere in the Insert text, neither as a parameter nor
        ' as a column.
        Assert.DoesNotContain("CustomerID", Generate(StoredProcedure.StoredProcedureType._Insert, "Customers"))
        ' With Managed set to True the text is only the statement, with no CREATE header or
        ' parameter list. The two-column key goes into WHERE joined by AND, and SET holds only the
        ' non-key Amount.
        Assert.Equal("UPDATE [dbo].[Orders]" & vbNewLine &
                     "SET [Amount] = @Amount" & vbNewLine &
                     "WHERE [OrderID] = @OrderID AND [LineNumber] = @LineNumber",
                     Generate(StoredProcedure.StoredProcedureType._Update, "Orders", True))
        ' Unmanaged Update declares its parameters with their SQL types and precision before AS.
        Assert.Contains("    @Amount decimal(10, 2)" & vbNewLine & "AS", Generate(StoredProcedure.StoredProcedureType._Update, "Orders"))
        Assert.EndsWith("FROM [dbo].[Customers]" & vbNewLine & "WHERE [CustomerID] = @CustomerID", Generate(StoredProcedure.StoredProcedureType._Select, "Customers"))
    End Sub

    <Fact>
    Public Sub TableWithoutPrimaryKeySelectsEveryRowAndRefusesUpdateAndDelete()
        ' With no primary key, Select takes no parameters and has no WHERE, so it returns every
        ' row.
        Assert.Equal("CREATE PROCEDURE [dbo].[AuditLog_Select]" & vbNewLine &
                     "AS" & vbNewLine &
                     "SELECT [Entry], [Logged]" & vbNewLine &
                     "FROM [dbo].[AuditLog]", Generate(StoredProcedure.StoredProcedureType._Select, "AuditLog"))
        Assert.Contains("@Entry nvarchar(max)", Generate(StoredProcedure.StoredProcedureType._Insert, "AuditLog"))
        ' Update and Delete need a key to build their WHERE, so for this table generation throws;
        ' any exception type is accepted, but its message must name the table.
        Assert.Contains("AuditLog", Assert.ThrowsAny(Of Exception)(Function() Generate(StoredProcedure.StoredProcedureType._Update, "AuditLog")).Message)
        Assert.Contains("AuditLog", Assert.ThrowsAny(Of Exception)(Function() Generate(StoredProcedure.StoredProcedureType._Delete, "AuditLog")).Message)
    End Sub

End Class
