' Stand-in for the OLE DB data link dialog (MSDASC), which this machine lacks: it asks for an
' OLE DB connection string in a plain input box instead of the Data Link Properties dialog.
Namespace Global.MSDASC

    Public Interface IDataSourceLocator
        Function PromptNew() As ADODB.Connection
    End Interface

    Public Class DataLinksClass
        Implements IDataSourceLocator

        'Returns a connection made from the string typed, or Nothing when the answer is empty or cancelled.
        Public Function PromptNew() As ADODB.Connection Implements IDataSourceLocator.PromptNew
            Dim strConnectionString As String = InputBox("OLE DB connection string:", "Data Link Properties")
            If strConnectionString.Trim() = "" Then
                Return Nothing
            End If
            Return New ADODB.Connection(strConnectionString)
        End Function

    End Class

End Namespace
