Imports System.Data.SqlClient
Imports DataObjects

Namespace Global.CodeGeneration

    ''' <summary>
    ''' Writes a Delete, Insert, Select or Update procedure for a table from its columns (sp_columns)
    ''' and primary key (sp_pkeys). For managed procedures the text is the statement alone, without the
    ''' CREATE PROCEDURE header: the command text that the managed method runs.
    ''' </summary>
    Public Class StoredProcedure

#Region " Declarations "

        'The kinds of procedure that can be generated.
        Public Enum StoredProcedureType
            ''' <summary>
            ''' The constructor appends ToString of the member to the table name to form the
            ''' procedure name, so renaming a member renames every procedure generated for it.
            ''' </summary>
            _Delete
            _Insert
            _Select
            _Update
        End Enum

        Protected _ProcedureName As String
        Protected _ProcedureText As String
        'The sp_columns rows of the procedure's parameters, in table order.
        Protected _Parameters As New List(Of DataRow)

#End Region

#Region " Constructor "

        ''' <summary>
        ''' All the work happens here: two catalogue queries, then the statement text. The object
        ''' exposes its results only through read-only properties.
        ''' </summary>
        Public Sub New(ByVal Database As Database,
                       ByVal TableName As String,
                       ByVal Managed As Boolean,
                       ByVal ProcedureType As StoredProcedureType)

            Dim objColumns As DataTable,
                    lstKeys As New List(Of String),
                    lstAll As New List(Of String),
                    lstWhere As New List(Of String),
                    lstChanged As New List(Of DataRow),
                    lstHeader As New List(Of String),
                    strTable As String,
                    strStatement As String

            Try
                'Read the table's columns and primary key.
                objColumns = Database.ExecuteCatalogueProcedure("sp_columns", New SqlParameter() {New SqlParameter("@table_name", TableName)})
                ' Key names from sp_pkeys are later matched against sp_columns names with
                ' List.Contains, which compares the strings exactly.
                For Each objRow As DataRow In Database.ExecuteCatalogueProcedure("sp_pkeys", New SqlParameter() {New SqlParameter("@table_name", TableName)}).Rows
                    lstKeys.Add(objRow("COLUMN_NAME").ToString)
                Next
                ' Insert and Select still go ahead without a key; Select then simply has no WHERE
                ' clause.
                If lstKeys.Count = 0 AndAlso (ProcedureType = StoredProcedureType._Delete OrElse ProcedureType = StoredProcedureType._Update) Then
                    ' The Replace turns "_Delete" into " Delete", so the message reads "...so no
                    ' Delete procedure can be generated for it."
                    Throw New Exception("The table " & TableName & " has no primary key, so no" & ProcedureType.ToString.Replace("_", " ") & " procedure can be generated for it.")
                End If

                ' The owner comes from the first column row; if sp_columns returns no rows, for
                ' example for an unknown table name, Rows(0) throws here.
                strTable = "[" & objColumns.Rows(0)("TABLE_OWNER").ToString & "].[" & TableName & "]"
                Me._ProcedureName = TableName & ProcedureType.ToString

                For Each objRow As DataRow In objColumns.Rows
                    Dim strColumn As String = objRow("COLUMN_NAME").ToString
                    lstAll.Add("[" & strColumn & "]")
                    ' A key column that is also an identity goes only into the WHERE list, because
                    ' of the ElseIf.
                    If lstKeys.Contains(strColumn) Then
                        lstWhere.Add("[" & strColumn & "] = @" & strColumn)
                    ElseIf Not objRow("TYPE_NAME").ToString.EndsWith(" identity") Then
                        'Every column but the key and the identity is written.
                        lstChanged.Add(objRow)
                    End If
                    'Insert takes every column but the identity; Delete and Select take the key; Update takes both.
                    Select Case ProcedureType
                        Case StoredProcedureType._Insert
                            ' An identity column is left out even when it is the key, since the
                            ' server supplies its value.
                            If Not objRow("TYPE_NAME").ToString.EndsWith(" identity") Then Me._Parameters.Add(objRow)
                        Case StoredProcedureType._Update
                            ' lstChanged.Contains(objRow) is true only when this same row was
                            ' added to it just above, so Update takes the key columns plus the
                            ' changed columns, in table order.
                            If lstKeys.Contains(strColumn) OrElse lstChanged.Contains(objRow) Then Me._Parameters.Add(objRow)
                        Case Else
                            If lstKeys.Contains(strColumn) Then Me._Parameters.Add(objRow)
                    End Select
                Next

                Select Case ProcedureType
                    Case StoredProcedureType._Delete
                        strStatement = "DELETE FROM " & strTable & vbNewLine &
                                "WHERE " & String.Join(" AND ", lstWhere)
                    Case StoredProcedureType._Insert
                        ' The column list is built from _Parameters, so the column names and the
                        ' VALUES placeholders come out in the same order. For Name and Email this
                        ' gives ([Name], [Email]) and VALUES (@Name, @Email).
                        Dim lstInsertColumns As New List(Of String)
                        For Each objRow As DataRow In Me._Parameters
                            lstInsertColumns.Add(objRow("COLUMN_NAME").ToString)
                        Next
                        strStatement = "INSERT INTO " & strTable & " ([" & String.Join("], [", lstInsertColumns) & "])" & vbNewLine &
                                "VALUES (@" & String.Join(", @", lstInsertColumns) & ")"
                    Case StoredProcedureType._Select
                        ' Select returns every column, identity included.
                        strStatement = "SELECT " & String.Join(", ", lstAll) & vbNewLine &
                                "FROM " & strTable
                        If lstWhere.Count > 0 Then
                            strStatement &= vbNewLine & "WHERE " & String.Join(" AND ", lstWhere)
                        End If
                    Case Else
                        Dim lstSet As New List(Of String)
                        ' For key CustomerID and columns Name and Email, this gives SET [Name] =
                        ' @Name, [Email] = @Email WHERE [CustomerID] = @CustomerID.
                        For Each objRow As DataRow In lstChanged
                            lstSet.Add("[" & objRow("COLUMN_NAME").ToString & "] = @" & objRow("COLUMN_NAME").ToString)
                        Next
                        strStatement = "UPDATE " & strTable & vbNewLine &
                                "SET " & String.Join(", ", lstSet) & vbNewLine &
                                "WHERE " & String.Join(" AND ", lstWhere)
                End Select

                If Managed = True Then
                    Me._ProcedureText = strStatement
                Else
                    lstHeader.Add("CREATE PROCEDURE [" & objColumns.Rows(0)("TABLE_OWNER").ToString & "].[" & Me._ProcedureName & "]")
                    ' With no parameters the list holds only the CREATE line; it ends in ] and not
                    ' a comma, so the TrimEnd below leaves it as it is.
                    For Each objRow As DataRow In Me._Parameters
                        lstHeader.Add("    @" & objRow("COLUMN_NAME").ToString & " " & Me.GetParameterType(objRow) & ",")
                    Next
                    'The last parameter takes no comma.
                    lstHeader(lstHeader.Count - 1) = lstHeader(lstHeader.Count - 1).TrimEnd(","c)
                    ' The result is the header lines, then AS, then the statement, all joined with
                    ' vbNewLine.
                    Me._ProcedureText = String.Join(vbNewLine, lstHeader) & vbNewLine & "AS" & vbNewLine & strStatement
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

#End Region

#Region " Methods "

        'Returns a column's T-SQL type as a parameter declares it, e.g. nvarchar(50) or decimal(10, 2).
        Protected Function GetParameterType(ByVal Column As DataRow) As String
            ' Removing " identity" leaves the bare type, so "int identity" is declared as int.
            Dim strType As String = Column("TYPE_NAME").ToString.Replace(" identity", "")
            Select Case strType.ToLowerInvariant
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    ' For character and binary types, PRECISION holds the length. A value above
                    ' 8000, for example 10000, gives varchar(max).
                    If CLng(Column("PRECISION")) > 8000 Then
                        Return strType & "(max)"
                    End If
                    Return strType & "(" & Column("PRECISION").ToString & ")"
                Case "decimal", "numeric"
                    Return strType & "(" & Column("PRECISION").ToString & ", " & Column("SCALE").ToString & ")"
                Case Else
                    ' Types that take no length, such as int or datetime, are returned unchanged.
                    Return strType
            End Select
        End Function

#End Region

#Region " Properties "

        'The procedure's name: the table's name and the procedure type, e.g. Customers_Insert.
        Public ReadOnly Property ProcedureName() As String
            Get
                Return Me._ProcedureName
            End Get
        End Property

        Public ReadOnly Property ProcedureText() As String
            Get
                Return Me._ProcedureText
            End Get
        End Property

        'The sp_columns rows of the procedure's parameters, in table order.
        Public ReadOnly Property Parameters() As List(Of DataRow)
            Get
                Return Me._Parameters
            End Get
        End Property

#End Region

    End Class

End Namespace
