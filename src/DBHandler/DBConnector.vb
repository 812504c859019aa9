Imports System.Data.SqlClient

Namespace Global.DBHandler

    ''' <summary>
    ''' Runs commands against a SQL Server database through System.Data.SqlClient.
    ''' </summary>
    Public Class DBConnector

#Region " Declarations "

        'The connection string built from the database details.
        Protected _ConnectionString As String

#End Region

#Region " Constructor "

        Public Sub New(ByVal ServerAddress As String,
                       ByVal DatabaseLogin As String,
                       ByVal DatabasePassword As String,
                       ByVal DatabaseName As String,
                       ByVal IntegratedSecurity As Boolean)

            Dim objBuilder As New SqlConnectionStringBuilder()

            objBuilder.DataSource = ServerAddress
            objBuilder.InitialCatalog = DatabaseName
            'Either Windows authentication or a SQL Server login.
            If IntegratedSecurity = True Then
                objBuilder.IntegratedSecurity = True
            Else
                objBuilder.UserID = DatabaseLogin
                objBuilder.Password = DatabasePassword
            End If
            Me._ConnectionString = objBuilder.ConnectionString

        End Sub

#End Region

#Region " Methods "

        'Runs the command with its parameters and returns its rows; a command that returns no rows gives an empty table.
        Public Function ExecuteDataTable(ByVal CommandText As String,
                                         ByVal CommandType As CommandType,
                                         ByVal Parameters() As SqlParameter) As DataTable

            Dim objTable As New DataTable()

            Try
                Using objConnection As New SqlConnection(Me._ConnectionString),
                        objCommand As New SqlCommand(CommandText, objConnection)

                    objCommand.CommandType = CommandType
                    If Parameters IsNot Nothing Then
                        objCommand.Parameters.AddRange(Parameters)
                    End If
                    objConnection.Open()
                    Using objReader As SqlDataReader = objCommand.ExecuteReader()
                        objTable.Load(objReader)
                    End Using
                End Using
                Return objTable
            Catch ex As Exception
                Throw ex
            End Try

        End Function

#End Region

    End Class

End Namespace
