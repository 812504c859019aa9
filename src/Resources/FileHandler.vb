Namespace Global.Resources

    ''' <summary>
    ''' Saves and opens the text files of a project.
    ''' </summary>
    Public Class FileHandler

#Region " Methods "

        'Writes the text to the file, replacing it.
        Public Shared Sub SaveTextFile(ByVal FileName As String, ByVal Text As String)
            Try
                System.IO.File.WriteAllText(FileName, Text)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'Reads the text of the file.
        Public Shared Function OpenTextFile(ByVal FileName As String) As String
            Try
                Return System.IO.File.ReadAllText(FileName)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class

End Namespace
