' Licence stand-in: takes the place of the vendor's licence check, which can't be had here.
' It refuses every key, so the program always runs as an unregistered copy.
Namespace Global.Resources

    Public Class OwnerRegistration_Release

        'Always False: no key, name, date or product code is accepted.
        Public Function CheckKey(ByVal RegistrationKey As String,
                                 ByVal RegisteredName As String,
                                 ByVal RegisteredUntil As String,
                                 ByVal ProductCode As String) As Boolean
            Return False
        End Function

    End Class

End Namespace
