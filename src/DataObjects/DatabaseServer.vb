Namespace Global.DataObjects

    ''' <summary>
    ''' A database server: the name it is known by and the address the project connects to.
    ''' </summary>
    Public Class DatabaseServer

#Region " Declarations "

        ''' <summary>
        ''' Both values are kept as given, without checks. Project writes them to its file under
        ''' ServerName and ServerAddress and builds a new object from them on load.
        ''' </summary>
        Protected _ServerName As String
        Protected _ServerAddress As String

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Either value may be Nothing; the project file then stores it as empty text.
        ''' </summary>
        Public Sub New(ByVal ServerName As String, ByVal ServerAddress As String)
            Me._ServerName = ServerName
            Me._ServerAddress = ServerAddress
        End Sub

#End Region

#Region " Properties "

        Public Property ServerName() As String
            Get
                Return Me._ServerName
            End Get
            Set(ByVal value As String)
                Me._ServerName = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return Me._ServerAddress
            End Get
            Set(ByVal value As String)
                Me._ServerAddress = value
            End Set
        End Property

#End Region

    End Class

End Namespace
