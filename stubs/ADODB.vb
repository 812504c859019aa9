' Stand-in for ADO's Connection (ADODB), which this machine lacks: only the members that the
' New Project wizard reads. Its properties come from an OLE DB connection string.
Namespace Global.ADODB

    Public Class Connection

        Protected _Properties As New Properties()

        'Data Source, Initial Catalog, User ID and Password (empty when the string lacks them), then
        'Integrated Security (Nothing unless the string sets it).
        Public Sub New(ByVal ConnectionString As String)
            Dim objBuilder As New System.Data.Common.DbConnectionStringBuilder()
            objBuilder.ConnectionString = ConnectionString
            For Each strName As String In New String() {"Data Source", "Initial Catalog", "User ID", "Password", "Integrated Security"}
                Dim objValue As Object = Nothing
                If objBuilder.TryGetValue(strName, objValue) = False AndAlso strName <> "Integrated Security" Then
                    objValue = ""
                End If
                Me._Properties.Add(New [Property](strName, objValue))
            Next
        End Sub

        Public ReadOnly Property Properties() As Properties
            Get
                Return Me._Properties
            End Get
        End Property

    End Class

    'The connection's properties, by name or by index.
    Public Class Properties
        Inherits List(Of [Property])

        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As [Property]
            Get
                Return Me.Find(Function(objProperty As [Property]) objProperty.Name = Name)
            End Get
        End Property

    End Class

    Public Class [Property]

        Protected _Name As String
        Protected _Value As Object

        Public Sub New(ByVal Name As String, ByVal Value As Object)
            Me._Name = Name
            Me._Value = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return Me._Name
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Return Me._Value
            End Get
        End Property

    End Class

End Namespace
