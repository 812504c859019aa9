Imports System.Data.SqlClient
Imports DBHandler

Namespace Global.DataObjects

    ''' <summary>
    ''' A database on a server, with the login details used to reach it.
    ''' </summary>
    Public Class Database

#Region " Declarations "

        ''' <summary>
        ''' The values are kept as given. Each catalogue call builds its connection from their
        ''' current values, so setting a property changes where later calls go.
        ''' </summary>
        Protected _DatabaseServer As String
        Protected _DatabaseName As String
        Protected _DatabaseLogin As String
        Protected _DatabasePassword As String
        Protected _IntegratedSecurity As Boolean

        'The tables list that the tables grid edits; refilled by every call to Tables.
        Protected _Tables As DataTable

#End Region

#Region " Constructor "

        Public Sub New(ByVal DatabaseServer As String,
                       ByVal DatabaseName As String,
                       ByVal DatabaseLogin As String,
                       ByVal DatabasePassword As String,
                       ByVal IntegratedSecurity As Boolean)
            Me._DatabaseServer = DatabaseServer
            Me._DatabaseName = DatabaseName
            Me._DatabaseLogin = DatabaseLogin
            Me._DatabasePassword = DatabasePassword
            Me._IntegratedSecurity = IntegratedSecurity
        End Sub

#End Region

#Region " Methods "

        'Runs one of the server's catalogue procedures against this database.
        Public Function ExecuteCatalogueProcedure(ByVal ProcedureName As String, ByVal Parameters() As SqlParameter) As DataTable
            Dim objConnector As DBConnector
            Try
                ' A new DBConnector is made on every call, so every query opens its own
                ' connection. DBConnector takes the login and password before the database name.
                objConnector = New DBConnector(Me._DatabaseServer, Me._DatabaseLogin, Me._DatabasePassword, Me._DatabaseName, Me._IntegratedSecurity)
                ' CommandType.StoredProcedure makes the procedure run by name with named
                ' parameters, and its first result set comes back as the table.
                Return objConnector.ExecuteDataTable(ProcedureName, CommandType.StoredProcedure, Parameters)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        'Returns the names of the tables whose GenerateCode is ticked.
        Public Function SelectedTables() As String()
            Dim lstTables As New List(Of String)
            Try
                ' Until Tables has been called there is no list, and an empty array is returned.
                If Me._Tables IsNot Nothing Then
                    For Each objRow As DataRow In Me._Tables.Rows
                        ' Rows that Tables loads carry the column's default of False until the
                        ' grid ticks them.
                        If CBool(objRow("GenerateCode")) = True Then
                            lstTables.Add(objRow("TABLE_NAME").ToString)
                        End If
                    Next
                End If
                Return lstTables.ToArray()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        'Returns the database's stored procedures.
        Public Function StoredProcedures() As DataTable
            Try
                ' Only procedures owned by dbo are listed.
                Return Me.ExecuteCatalogueProcedure("sp_stored_procedures", New SqlParameter() {New SqlParameter("@sp_owner", "dbo")})
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        'Lists the database's user tables afresh, each with a GenerateCode column set to False.
        Public Function Tables() As DataTable
            Dim objTables As DataTable
            Try
                ' sp_tables takes a quoted list of table types, so the quotes belong in the value;
                ' this leaves out views and system tables.
                objTables = Me.ExecuteCatalogueProcedure("sp_tables", New SqlParameter() {New SqlParameter("@table_type", "'TABLE'")})

                'The first list sets the columns; later lists refill the same table.
                If Me._Tables Is Nothing Then
                    ' Clone copies the columns but not the rows.
                    Me._Tables = objTables.Clone()
                    ' Rows loaded below have no value for the extra column, so it takes this
                    ' default.
                    Me._Tables.Columns.Add("GenerateCode", GetType(Boolean)).DefaultValue = False
                End If
                ' Clearing keeps the same DataTable object, so a grid bound to it shows the new
                ' rows; every earlier tick is lost on refresh.
                Me._Tables.Clear()
                For Each objRow As DataRow In objTables.Rows
                    ' LoadDataRow with True accepts the row, leaving it Unchanged rather than
                    ' Added.
                    Me._Tables.LoadDataRow(objRow.ItemArray, True)
                Next
                Return Me._Tables
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' This is the server address as a string. Project saves it separately from its
        ''' DatabaseServer object.
        ''' </summary>
        Public Property DatabaseServer() As String
            Get
                Return Me._DatabaseServer
            End Get
            Set(ByVal value As String)
                Me._DatabaseServer = value
            End Set
        End Property

        Public Property DatabaseName() As String
            Get
                Return Me._DatabaseName
            End Get
            Set(ByVal value As String)
                Me._DatabaseName = value
            End Set
        End Property

        Public Property DatabaseLogin() As String
            Get
                Return Me._DatabaseLogin
            End Get
            Set(ByVal value As String)
                Me._DatabaseLogin = value
            End Set
        End Property

        Public Property DatabasePassword() As String
            Get
                Return Me._DatabasePassword
            End Get
            Set(ByVal value As String)
                Me._DatabasePassword = value
            End Set
        End Property

        Public Property IntegratedSecurity() As Boolean
            Get
                Return Me._IntegratedSecurity
            End Get
            Set(ByVal value As Boolean)
                Me._IntegratedSecurity = value
            End Set
        End Property

#End Region

    End Class

End Namespace
