Namespace Global.Resources

    ''' <summary>
    ''' Creates the folders that projects and generated code are kept in.
    ''' </summary>
    Public Class DirectoryHandler

#Region " Methods "

        'Creates the folder if it is absent.
        Public Sub CreateDirectory(ByVal Path As String)
            Try
                System.IO.Directory.CreateDirectory(Path)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'Creates the "My Code Generator Projects" folder in the user's documents folder if it is absent, and returns its path.
        Public Function CreateMyCodeGeneratorProjectsFolder() As String
            Dim strPath As String
            Try
                strPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "My Code Generator Projects")
                Me.CreateDirectory(strPath)
                Return strPath
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class

End Namespace
