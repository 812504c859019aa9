Imports Resources

Namespace Global.DataObjects

    ''' <summary>
    ''' A code generator project: its name and folder, the database it works on and its files.
    ''' The first file is the project file itself.
    ''' </summary>
    Public Class Project

#Region " Declarations "

        'The kinds of file a project holds.
        Public Enum FileTypes
            ''' <summary>
            ''' These member names are what the project file stores and Enum.Parse reads back, so
            ''' files saved with a renamed member fail to load.
            ''' </summary>
            ProjectFile
            SQLScript
        End Enum

        Protected _ProjectName As String
        Protected _ProjectDirectory As String
        Protected _DatabaseServer As DatabaseServer
        Protected _Database As Database
        ''' <summary>
        ''' AddFile appends to this list, so order follows the calls, and the full constructor adds
        ''' the project file first.
        ''' </summary>
        Protected _ProjectFile As New List(Of ProjectFileItem)

#End Region

#Region " Constructor "

        ''' <summary>
        ''' This leaves both objects Nothing and the file list empty; LoadProjectFileData fills
        ''' them.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal ProjectName As String,
                       ByVal Directory As String,
                       ByVal ProjectFile As String,
                       ByVal DatabaseServer As DatabaseServer,
                       ByVal Database As Database)
            Me._ProjectName = ProjectName
            Me._ProjectDirectory = Directory
            Me._DatabaseServer = DatabaseServer
            Me._Database = Database
            Me.AddFile(ProjectFile, FileTypes.ProjectFile)
        End Sub

#End Region

#Region " Methods "

        'Adds a file to the project's file collection.
        Public Sub AddFile(ByVal FileName As String, ByVal FileType As FileTypes)
            Me._ProjectFile.Add(New ProjectFileItem(FileName, FileType))
        End Sub

        'Returns the project's files of the given type.
        Public Function GetAllFilesOfType(ByVal FileType As FileTypes) As List(Of ProjectFileItem)
            ' FindAll returns a new list in the project's order, so adding to or removing from the
            ' result does not change the project.
            Return Me._ProjectFile.FindAll(Function(objFile As ProjectFileItem) objFile.FileType = FileType)
        End Function

        'Writes the whole project to the flat file, one Name=Value line for each value.
        Public Sub SaveProjectFileData(ByVal FileName As String)
            Dim strText As New System.Text.StringBuilder()
            Try
                ' Both the server and the database must already be set, by the full constructor or
                ' by LoadProjectFileData, or the lines below throw NullReferenceException.
                strText.AppendLine("ProjectName=" & Me._ProjectName)
                strText.AppendLine("ProjectDirectory=" & Me._ProjectDirectory)
                strText.AppendLine("ServerName=" & Me._DatabaseServer.ServerName)
                strText.AppendLine("ServerAddress=" & Me._DatabaseServer.ServerAddress)
                strText.AppendLine("DatabaseServer=" & Me._Database.DatabaseServer)
                strText.AppendLine("DatabaseName=" & Me._Database.DatabaseName)
                strText.AppendLine("DatabaseLogin=" & Me._Database.DatabaseLogin)
                strText.AppendLine("DatabasePassword=" & Me._Database.DatabasePassword)
                ' This writes "True" or "False", which CBool reads back on load.
                strText.AppendLine("IntegratedSecurity=" & Me._Database.IntegratedSecurity.ToString)
                For Each objFile As ProjectFileItem In Me._ProjectFile
                    ' Each line looks like ProjectFile=SQLScript|Customers_Insert.sql.
                    strText.AppendLine("ProjectFile=" & objFile.FileType.ToString & "|" & objFile.FileName)
                Next
                FileHandler.SaveTextFile(FileName, strText.ToString)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'Reads a flat file written by SaveProjectFileData into this project.
        Public Sub LoadProjectFileData(ByVal FileName As String)
            Dim objValues As New Dictionary(Of String, String),
                    intSeparator As Integer
            Try
                ' Clearing first means that loading replaces the file list, and the order comes
                ' from the file.
                Me._ProjectFile.Clear()
                ' Both CRLF and LF endings are accepted, and empty lines are dropped.
                For Each strLine As String In FileHandler.OpenTextFile(FileName).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    ' Lines split at the first = only, so a value may itself contain =. A line
                    ' with no = gives -1 here, and the Substring below then throws.
                    intSeparator = strLine.IndexOf("=")
                    If strLine.StartsWith("ProjectFile=") Then
                        ' The split stops after the first |, so ProjectFile=SQLScript|a|b.sql
                        ' gives the type SQLScript and the name a|b.sql.
                        Dim arrFile() As String = strLine.Substring(intSeparator + 1).Split(New Char() {"|"c}, 2)
                        ' Enum.Parse is case-sensitive here, and a type name it doesn't know
                        ' throws ArgumentException.
                        Me.AddFile(arrFile(1), CType([Enum].Parse(GetType(FileTypes), arrFile(0)), FileTypes))
                    Else
                        ' If a key appears twice, the later line wins.
                        objValues(strLine.Substring(0, intSeparator)) = strLine.Substring(intSeparator + 1)
                    End If
                Next

                ' A missing key throws KeyNotFoundException, and by that point the file list has
                ' already been replaced.
                Me._ProjectName = objValues("ProjectName")
                Me._ProjectDirectory = objValues("ProjectDirectory")
                ' New server and database objects replace the old ones, so any references held
                ' elsewhere keep the old values.
                Me._DatabaseServer = New DatabaseServer(objValues("ServerName"), objValues("ServerAddress"))
                Me._Database = New Database(objValues("DatabaseServer"),
                                            objValues("DatabaseName"),
                                            objValues("DatabaseLogin"),
                                            objValues("DatabasePassword"),
                                            CBool(objValues("IntegratedSecurity")))
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

#Region " Properties "

        Public Property ProjectName() As String
            Get
                Return Me._ProjectName
            End Get
            Set(ByVal value As String)
                Me._ProjectName = value
            End Set
        End Property

        Public Property ProjectDirectory() As String
            Get
                Return Me._ProjectDirectory
            End Get
            Set(ByVal value As String)
                Me._ProjectDirectory = value
            End Set
        End Property

        Public ReadOnly Property DatabaseServer() As DatabaseServer
            Get
                Return Me._DatabaseServer
            End Get
        End Property

        Public ReadOnly Property Database() As Database
            Get
                Return Me._Database
            End Get
        End Property

        'The project's files; the first is the project file itself.
        Public ReadOnly Property ProjectFile() As List(Of ProjectFileItem)
            Get
                ' This returns the live list, so changes to it change what SaveProjectFileData
                ' writes.
                Return Me._ProjectFile
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' One file of a project: its name in the project folder and its type.
    ''' </summary>
    Public Class ProjectFileItem

#Region " Declarations "

        Protected _FileName As String
        Protected _FileType As Project.FileTypes

#End Region

#Region " Constructor "

        Public Sub New(ByVal FileName As String, ByVal FileType As Project.FileTypes)
            Me._FileName = FileName
            Me._FileType = FileType
        End Sub

#End Region

#Region " Methods "

        'A list's SelectedValue is the item itself until its ValueMember is set; it then still gives the file name.
        Public Overrides Function ToString() As String
            Return Me._FileName
        End Function

#End Region

#Region " Properties "

        'What the saved scripts list shows.
        Public ReadOnly Property File() As String
            Get
                ' For Scripts\Customers_Insert.sql this gives Customers_Insert.
                Return System.IO.Path.GetFileNameWithoutExtension(Me._FileName)
            End Get
        End Property

        Public ReadOnly Property FileName() As String
            Get
                Return Me._FileName
            End Get
        End Property

        Public ReadOnly Property FileType() As Project.FileTypes
            Get
                Return Me._FileType
            End Get
        End Property

#End Region

    End Class

End Namespace
