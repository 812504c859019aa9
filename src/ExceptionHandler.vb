''' <summary>
''' Constructing an instance stores the class, method and message, then immediately hands them to a
''' SubmitException shown with ShowDialog; any exception from that step propagates out of New.
''' </summary>
Public Class ExceptionHandler

    Protected _Class As String
    Protected _Message As String
    Protected _Method As String


    Public Sub New(ByVal AppClass As String, ByVal Method As String, ByVal Message As String)

        _Class = AppClass
        _Message = Message
        _Method = Method
        LogError()

    End Sub

    Protected Sub LogError()
        Try
            Dim se As New SubmitException(_Class, _Method, _Message)
            se.ShowDialog()

        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

End Class
