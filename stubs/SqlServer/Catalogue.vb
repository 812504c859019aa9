' SQL Server stand-in: SQL Server can't be had here, so this small server keeps in memory what it is
' told (CREATE TABLE and CREATE PROCEDURE batches) and answers the catalogue procedures that the
' program calls (sp_tables, sp_columns, sp_pkeys, sp_stored_procedures) from it. This file holds
' that catalogue; TdsServer.vb speaks the TDS protocol to System.Data.SqlClient.
Imports System.Text.RegularExpressions

'An error that reaches the client as a SQL Server error message.
Public Class SqlServerError
    Inherits Exception

    Public ReadOnly Number As Integer

    Public Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub

End Class

Public Class ColumnDefinition
    Public Name As String
    Public TypeName As String
    Public Arguments As String()
    Public Identity As Boolean
    Public Nullable As Boolean
End Class

Public Class TableDefinition
    Public Owner As String
    Public Name As String
    Public Columns As New List(Of ColumnDefinition)
    Public PrimaryKey As New List(Of String)
    Public PrimaryKeyName As String
End Class

Public Class ProcedureDefinition
    Public Owner As String
    Public Name As String
    Public Text As String
End Class

Public Class Catalogue

#Region " Declarations "

    Protected _Tables As New Dictionary(Of String, TableDefinition)(StringComparer.OrdinalIgnoreCase)
    Protected _Procedures As New Dictionary(Of String, ProcedureDefinition)(StringComparer.OrdinalIgnoreCase)

    Protected Const NamePattern As String = "(?<name>(\[[^\]]+\]|[^\s\[\].(]+)(\.(\[[^\]]+\]|[^\s\[\].(]+))?)"

#End Region

#Region " Batches "

    'Runs a SQL batch: CREATE TABLE or CREATE PROCEDURE; anything else is refused.
    Public Function ExecuteBatch(ByVal Text As String) As DataTable
        Dim objMatch As Match
        SyncLock Me
            objMatch = Regex.Match(Text, "^\s*CREATE\s+TABLE\s+" & NamePattern & "\s*\((?<body>.*)\)[\s;]*$", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            If objMatch.Success Then
                Me.CreateTable(objMatch.Groups("name").Value, objMatch.Groups("body").Value)
                Return Nothing
            End If
            objMatch = Regex.Match(Text, "^\s*CREATE\s+PROC(EDURE)?\s+" & NamePattern, RegexOptions.IgnoreCase)
            If objMatch.Success Then
                Dim objProcedure As New ProcedureDefinition()
                Me.SplitName(objMatch.Groups("name").Value, objProcedure.Owner, objProcedure.Name)
                Me.CheckNameIsFree(objProcedure.Name)
                objProcedure.Text = Text.Trim()
                Me._Procedures.Add(objProcedure.Name, objProcedure)
                Return Nothing
            End If
        End SyncLock
        Throw New SqlServerError(40000, "The SQL Server stand-in does not support this batch: " & Text.Trim().Split(ControlChars.Lf)(0).Trim())
    End Function

    'Keeps a table's columns, with type, length, NULL / NOT NULL and IDENTITY, and its primary key.
    Protected Sub CreateTable(ByVal Name As String, ByVal Body As String)
        Dim objTable As New TableDefinition(),
                objMatch As Match
        Me.SplitName(Name, objTable.Owner, objTable.Name)
        Me.CheckNameIsFree(objTable.Name)
        For Each strPart As String In Me.SplitTopLevel(Body)
            objMatch = Regex.Match(strPart, "^(CONSTRAINT\s+(?<pk>\S+)\s+)?PRIMARY\s+KEY[^(]*\((?<columns>[^)]*)\)", RegexOptions.IgnoreCase)
            If objMatch.Success Then
                'A table constraint: PRIMARY KEY (columns).
                For Each strColumn As String In objMatch.Groups("columns").Value.Split(","c)
                    objTable.PrimaryKey.Add(Me.Unquote(Regex.Replace(strColumn, "\s+(ASC|DESC)\s*$", "", RegexOptions.IgnoreCase)))
                Next
                If objMatch.Groups("pk").Success Then objTable.PrimaryKeyName = Me.Unquote(objMatch.Groups("pk").Value)
            ElseIf Not Regex.IsMatch(strPart, "^(CONSTRAINT|UNIQUE|FOREIGN|CHECK|INDEX)\b", RegexOptions.IgnoreCase) Then
                objMatch = Regex.Match(strPart, "^(?<name>\[[^\]]+\]|\S+)\s+(?<type>\[?\w+\]?)\s*(\((?<arguments>[^)]*)\))?(?<rest>.*)$", RegexOptions.Singleline)
                If Not objMatch.Success Then
                    Throw New SqlServerError(102, "Incorrect syntax near '" & strPart & "'.")
                End If
                Dim objColumn As New ColumnDefinition()
                Dim strRest As String = objMatch.Groups("rest").Value
                objColumn.Name = Me.Unquote(objMatch.Groups("name").Value)
                objColumn.TypeName = Me.Unquote(objMatch.Groups("type").Value).ToLowerInvariant()
                objColumn.Arguments = objMatch.Groups("arguments").Value.Replace(" ", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                objColumn.Identity = Regex.IsMatch(strRest, "\bIDENTITY\b", RegexOptions.IgnoreCase)
                If Regex.IsMatch(strRest, "\bPRIMARY\s+KEY\b", RegexOptions.IgnoreCase) Then objTable.PrimaryKey.Add(objColumn.Name)
                objColumn.Nullable = Not (objColumn.Identity OrElse objTable.PrimaryKey.Contains(objColumn.Name) OrElse Regex.IsMatch(strRest, "\bNOT\s+NULL\b", RegexOptions.IgnoreCase))
                objTable.Columns.Add(objColumn)
            End If
        Next
        If objTable.PrimaryKeyName Is Nothing Then objTable.PrimaryKeyName = "PK_" & objTable.Name
        'Key columns are never NULL.
        For Each objColumn As ColumnDefinition In objTable.Columns
            If objTable.PrimaryKey.Contains(objColumn.Name) Then objColumn.Nullable = False
        Next
        Me._Tables.Add(objTable.Name, objTable)
    End Sub

    'Tables and procedures share one set of names, as in SQL Server.
    Protected Sub CheckNameIsFree(ByVal Name As String)
        If Me._Tables.ContainsKey(Name) OrElse Me._Procedures.ContainsKey(Name) Then
            Throw New SqlServerError(2714, "There is already an object named '" & Name & "' in the database.")
        End If
    End Sub

    'Splits [owner].[name] into its parts; the owner is dbo when none is given.
    Protected Sub SplitName(ByVal Name As String, ByRef Owner As String, ByRef ObjectName As String)
        Dim arrParts() As String = Regex.Split(Name, "\.(?![^\[]*\])")
        ObjectName = Me.Unquote(arrParts(arrParts.Length - 1))
        Owner = If(arrParts.Length > 1, Me.Unquote(arrParts(0)), "dbo")
    End Sub

    Protected Function Unquote(ByVal Name As String) As String
        Return Name.Trim().Trim("["c, "]"c, """"c)
    End Function

    'Splits a column list at the commas that are not inside brackets.
    Protected Function SplitTopLevel(ByVal Text As String) As List(Of String)
        Dim lstParts As New List(Of String),
                intDepth As Integer = 0,
                intStart As Integer = 0
        For intIndex As Integer = 0 To Text.Length - 1
            Select Case Text(intIndex)
                Case "("c : intDepth += 1
                Case ")"c : intDepth -= 1
                Case ","c
                    If intDepth = 0 Then
                        lstParts.Add(Text.Substring(intStart, intIndex - intStart).Trim())
                        intStart = intIndex + 1
                    End If
            End Select
        Next
        lstParts.Add(Text.Substring(intStart).Trim())
        lstParts.RemoveAll(Function(strPart As String) strPart = "")
        Return lstParts
    End Function

#End Region

#Region " Catalogue procedures "

    'Answers a catalogue procedure with the rows SQL Server would give, computed from what is held.
    Public Function ExecuteProcedure(ByVal Name As String, ByVal Parameters As Dictionary(Of String, Object), ByVal DatabaseName As String) As DataTable
        Dim objResult As New DataTable(),
                strTableName As String = Nothing
        If Parameters.ContainsKey("@table_name") Then strTableName = CStr(Parameters("@table_name"))
        SyncLock Me
            Select Case Name.ToLowerInvariant().Replace("dbo.", "").Replace("sys.", "")
                Case "sp_tables"
                    Me.AddColumns(objResult, "TABLE_QUALIFIER", "TABLE_OWNER", "TABLE_NAME", "TABLE_TYPE", "REMARKS")
                    If Parameters.ContainsKey("@table_type") AndAlso Not CStr(Parameters("@table_type")).Contains("'TABLE'") Then Return objResult
                    For Each objTable As TableDefinition In Me._Tables.Values
                        objResult.Rows.Add(DatabaseName, objTable.Owner, objTable.Name, "TABLE", DBNull.Value)
                    Next
                Case "sp_columns"
                    Me.AddColumns(objResult, "TABLE_QUALIFIER", "TABLE_OWNER", "TABLE_NAME", "COLUMN_NAME", "TYPE_NAME")
                    objResult.Columns.Add("PRECISION", GetType(Integer))
                    objResult.Columns.Add("LENGTH", GetType(Integer))
                    objResult.Columns.Add("SCALE", GetType(Integer))
                    objResult.Columns.Add("NULLABLE", GetType(Integer))
                    objResult.Columns.Add("ORDINAL_POSITION", GetType(Integer))
                    If strTableName IsNot Nothing AndAlso Me._Tables.ContainsKey(strTableName) Then
                        Dim objTable As TableDefinition = Me._Tables(strTableName)
                        For Each objColumn As ColumnDefinition In objTable.Columns
                            Dim arrSize() As Object = Me.GetSize(objColumn)
                            objResult.Rows.Add(DatabaseName, objTable.Owner, objTable.Name, objColumn.Name,
                                               objColumn.TypeName & If(objColumn.Identity, " identity", ""),
                                               arrSize(0), arrSize(1), arrSize(2), If(objColumn.Nullable, 1, 0), objResult.Rows.Count + 1)
                        Next
                    End If
                Case "sp_pkeys"
                    Me.AddColumns(objResult, "TABLE_QUALIFIER", "TABLE_OWNER", "TABLE_NAME", "COLUMN_NAME")
                    objResult.Columns.Add("KEY_SEQ", GetType(Integer))
                    objResult.Columns.Add("PK_NAME", GetType(String))
                    If strTableName IsNot Nothing AndAlso Me._Tables.ContainsKey(strTableName) Then
                        Dim objTable As TableDefinition = Me._Tables(strTableName)
                        For Each strColumn As String In objTable.PrimaryKey
                            objResult.Rows.Add(DatabaseName, objTable.Owner, objTable.Name, strColumn, objResult.Rows.Count + 1, objTable.PrimaryKeyName)
                        Next
                    End If
                Case "sp_stored_procedures"
                    Me.AddColumns(objResult, "PROCEDURE_QUALIFIER", "PROCEDURE_OWNER", "PROCEDURE_NAME")
                    For Each strColumn As String In New String() {"NUM_INPUT_PARAMS", "NUM_OUTPUT_PARAMS", "NUM_RESULT_SETS"}
                        objResult.Columns.Add(strColumn, GetType(Integer))
                    Next
                    objResult.Columns.Add("REMARKS", GetType(String))
                    objResult.Columns.Add("PROCEDURE_TYPE", GetType(Integer))
                    For Each objProcedure As ProcedureDefinition In Me._Procedures.Values
                        If Not Parameters.ContainsKey("@sp_owner") OrElse String.Equals(CStr(Parameters("@sp_owner")), objProcedure.Owner, StringComparison.OrdinalIgnoreCase) Then
                            objResult.Rows.Add(DatabaseName, objProcedure.Owner, objProcedure.Name & ";1", -1, -1, -1, DBNull.Value, 2)
                        End If
                    Next
                Case Else
                    Throw New SqlServerError(2812, "The SQL Server stand-in does not support the procedure '" & Name & "'.")
            End Select
        End SyncLock
        Return objResult
    End Function

    Protected Sub AddColumns(ByVal Table As DataTable, ByVal ParamArray Names() As String)
        For Each strName As String In Names
            Table.Columns.Add(strName, GetType(String))
        Next
    End Sub

    'PRECISION, LENGTH and SCALE of a column as sp_columns reports them.
    Protected Function GetSize(ByVal Column As ColumnDefinition) As Object()
        Dim intSize As Integer
        Dim blnMax As Boolean = Column.Arguments.Length > 0 AndAlso Column.Arguments(0).ToLowerInvariant() = "max"
        If Column.Arguments.Length > 0 AndAlso Not blnMax Then intSize = CInt(Column.Arguments(0))
        Select Case Column.TypeName
            Case "char", "varchar", "binary", "varbinary"
                If blnMax Then Return New Object() {2147483647, 2147483647, DBNull.Value}
                Return New Object() {intSize, intSize, DBNull.Value}
            Case "nchar", "nvarchar"
                If blnMax Then Return New Object() {1073741823, 2147483646, DBNull.Value}
                Return New Object() {intSize, intSize * 2, DBNull.Value}
            Case "decimal", "numeric"
                If Column.Arguments.Length = 0 Then intSize = 18
                Return New Object() {intSize, intSize + 2, If(Column.Arguments.Length > 1, CInt(Column.Arguments(1)), 0)}
            Case "bigint" : Return New Object() {19, 8, 0}
            Case "int" : Return New Object() {10, 4, 0}
            Case "smallint" : Return New Object() {5, 2, 0}
            Case "tinyint" : Return New Object() {3, 1, 0}
            Case "bit" : Return New Object() {1, 1, DBNull.Value}
            Case Else : Return New Object() {DBNull.Value, DBNull.Value, DBNull.Value}
        End Select
    End Function

#End Region

End Class
