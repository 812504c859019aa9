Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.IO
Imports DataObjects

Namespace Global.CodeGeneration

    ''' <summary>
    ''' Builds SQL CLR stored procedures for a table as CodeDom objects, so that both Visual Basic and
    ''' C# source come out of them.
    ''' </summary>
    Public Class ManagedStoredProcedures

#Region " Declarations "

        'The database the tables belong to.
        Protected _Database As Database

#End Region

#Region " Constructor "

        Public Sub New(ByVal DatabaseServer As String,
                       ByVal DatabaseName As String,
                       ByVal DatabaseLogin As String,
                       ByVal DatabasePassword As String,
                       ByVal IntegratedSecurity As Boolean)
            Me._Database = New Database(DatabaseServer, DatabaseName, DatabaseLogin, DatabasePassword, IntegratedSecurity)
        End Sub

#End Region

#Region " Methods "

        'Returns a namespace with the imports a SQL CLR procedure needs, holding a public partial class for the table.
        Public Function GenerateStoredProcedure_Class(ByVal TableName As String) As CodeNamespace
            ' The namespace is given no name, so the code providers print the imports and the
            ' class without any enclosing namespace block.
            Dim objNamespace As New CodeNamespace(),
                    objClass As New CodeTypeDeclaration(TableName)
            Try
                For Each strImport As String In New String() {"System", "System.Data", "System.Data.SqlClient", "System.Data.SqlTypes", "Microsoft.SqlServer.Server"}
                    objNamespace.Imports.Add(New CodeNamespaceImport(strImport))
                Next
                ' Being partial, the class can be declared again in other generated files for the
                ' same table, and the compiler merges those declarations into one class.
                objClass.IsPartial = True
                objClass.TypeAttributes = Reflection.TypeAttributes.Public
                ' The class starts with no members; the methods from the GenerateStoredProcedure_*
                ' calls have to be added to this namespace's Types(0).Members before GetVBCode or
                ' GetCSharpCode, because those only print what the namespace holds.
                objNamespace.Types.Add(objClass)
                Return objNamespace
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Each of these wrappers builds a new StoredProcedure, so every call queries sp_columns
        ''' and sp_pkeys again.
        ''' </summary>
        Public Function GenerateStoredProcedure_Delete(ByVal TableName As String) As CodeMemberMethod
            Return Me.GenerateStoredProcedure(TableName, StoredProcedure.StoredProcedureType._Delete)
        End Function

        Public Function GenerateStoredProcedure_Insert(ByVal TableName As String) As CodeMemberMethod
            Return Me.GenerateStoredProcedure(TableName, StoredProcedure.StoredProcedureType._Insert)
        End Function

        Public Function GenerateStoredProcedure_Select(ByVal TableName As String) As CodeMemberMethod
            Return Me.GenerateStoredProcedure(TableName, StoredProcedure.StoredProcedureType._Select)
        End Function

        Public Function GenerateStoredProcedure_Update(ByVal TableName As String) As CodeMemberMethod
            Return Me.GenerateStoredProcedure(TableName, StoredProcedure.StoredProcedureType._Update)
        End Function

        'Builds a public shared SqlProcedure method that runs the procedure's statement on the context connection.
        Protected Function GenerateStoredProcedure(ByVal TableName As String, ByVal ProcedureType As StoredProcedure.StoredProcedureType) As CodeMemberMethod
            ' objConnection and objCommand refer by name to the locals that the generated
            ' statements declare, so these names have to match the "connection" and "command"
            ' strings in the declarations below.
            Dim objProcedure As StoredProcedure,
                    objMethod As New CodeMemberMethod(),
                    objConnection As New CodeVariableReferenceExpression("connection"),
                    objCommand As New CodeVariableReferenceExpression("command"),
                    objTry As New CodeTryCatchFinallyStatement()
            Try
                ' Managed is True, so ProcedureText is the bare statement. For Delete or Update on
                ' a table with no primary key this constructor throws, and the exception passes
                ' out of this method.
                objProcedure = New StoredProcedure(Me._Database, TableName, True, ProcedureType)
                objMethod.Name = objProcedure.ProcedureName
                ' SQL CLR procedures must be shared methods, and the class holding them must be
                ' public.
                objMethod.Attributes = MemberAttributes.Public Or MemberAttributes.Static
                ' The attribute is given by its short name; it resolves through the
                ' Microsoft.SqlServer.Server import that GenerateStoredProcedure_Class adds.
                objMethod.CustomAttributes.Add(New CodeAttributeDeclaration("SqlProcedure"))

                'Dim connection As SqlConnection = New SqlConnection("context connection=true")
                objMethod.Statements.Add(New CodeVariableDeclarationStatement("SqlConnection", "connection",
                        New CodeObjectCreateExpression("SqlConnection", New CodePrimitiveExpression("context connection=true"))))
                'Dim command As SqlCommand = New SqlCommand(ProcedureText, connection)
                objMethod.Statements.Add(New CodeVariableDeclarationStatement("SqlCommand", "command",
                        New CodeObjectCreateExpression("SqlCommand", New CodePrimitiveExpression(objProcedure.ProcedureText), objConnection)))

                'One SqlTypes parameter for each parameter of the T-SQL procedure.
                For Each objColumn As DataRow In objProcedure.Parameters
                    ' The column name serves both as the method parameter's name and, with @ in
                    ' front, as the placeholder in the statement, and that is what ties each
                    ' AddWithValue to the text.
                    Dim strName As String = objColumn("COLUMN_NAME").ToString
                    ' For example, a column of type "int identity" becomes a SqlInt32 parameter.
                    objMethod.Parameters.Add(New CodeParameterDeclarationExpression(Me.GetSqlType(objColumn("TYPE_NAME").ToString), strName))
                    objMethod.Statements.Add(New CodeMethodInvokeExpression(New CodePropertyReferenceExpression(objCommand, "Parameters"), "AddWithValue",
                            New CodePrimitiveExpression("@" & strName), New CodeArgumentReferenceExpression(strName)))
                Next

                ' Open is added before the Try, so the Finally's Close only guards the execution
                ' step, not the opening.
                objMethod.Statements.Add(New CodeMethodInvokeExpression(objConnection, "Open"))
                'Select sends its rows to the caller; the others run without results.
                If ProcedureType = StoredProcedure.StoredProcedureType._Select Then
                    ' Pipe.ExecuteAndSend runs the command and streams its result set straight to
                    ' the calling client.
                    objTry.TryStatements.Add(New CodeMethodInvokeExpression(New CodePropertyReferenceExpression(New CodeTypeReferenceExpression("SqlContext"), "Pipe"), "ExecuteAndSend", objCommand))
                Else
                    objTry.TryStatements.Add(New CodeMethodInvokeExpression(objCommand, "ExecuteNonQuery"))
                End If
                ' The context connection is closed whether or not the command throws.
                objTry.FinallyStatements.Add(New CodeMethodInvokeExpression(objConnection, "Close"))
                objMethod.Statements.Add(objTry)
                Return objMethod
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        'Returns the SqlTypes type for a column's T-SQL type.
        Protected Function GetSqlType(ByVal TypeName As String) As String
            ' sp_columns marks identity columns by appending " identity" to the type name, so "int
            ' identity" becomes "int" here; lower-casing means the match does not depend on the
            ' case the type name comes in.
            Select Case TypeName.Replace(" identity", "").ToLowerInvariant
                Case "bigint" : Return "SqlInt64"
                Case "int" : Return "SqlInt32"
                Case "smallint" : Return "SqlInt16"
                Case "tinyint" : Return "SqlByte"
                Case "bit" : Return "SqlBoolean"
                Case "decimal", "numeric" : Return "SqlDecimal"
                Case "money", "smallmoney" : Return "SqlMoney"
                Case "float" : Return "SqlDouble"
                Case "real" : Return "SqlSingle"
                ' All four date types map to SqlDateTime, including date, which stores no time.
                Case "date", "datetime", "datetime2", "smalldatetime" : Return "SqlDateTime"
                Case "binary", "varbinary", "image", "timestamp" : Return "SqlBinary"
                Case "uniqueidentifier" : Return "SqlGuid"
                ' Any type name not listed above, such as nvarchar, xml or time, becomes
                ' SqlString.
                Case Else : Return "SqlString"
            End Select
        End Function

        'Returns the Visual Basic source of the namespace.
        Public Function GetVBCode(ByVal ManagedClasses As CodeNamespace) As String
            Return Me.GetCode(New VBCodeProvider(), ManagedClasses)
        End Function

        'Returns the C# source of the namespace.
        Public Function GetCSharpCode(ByVal ManagedClasses As CodeNamespace) As String
            Return Me.GetCode(New Microsoft.CSharp.CSharpCodeProvider(), ManagedClasses)
        End Function

        ''' <summary>
        ''' The source is written to a StringWriter in memory and no file is created; both GetVBCode
        ''' and GetCSharpCode pass the same namespace through here with default generator options.
        ''' </summary>
        Protected Function GetCode(ByVal Provider As CodeDomProvider, ByVal ManagedClasses As CodeNamespace) As String
            Try
                Using objWriter As New StringWriter()
                    Provider.GenerateCodeFromNamespace(ManagedClasses, objWriter, New CodeGeneratorOptions())
                    Return objWriter.ToString
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class

End Namespace
