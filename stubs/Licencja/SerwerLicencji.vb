' Stand-in for the licence server, which can't be had here. It always refuses: no key is valid,
' and no activation or deactivation goes through.
Namespace Licencja
    Public Class SerwerLicencji
        Public Function Sprawdz(ByVal klucz As String) As Boolean
            Return False
        End Function

        Public Function Aktywuj(ByVal klucz As String) As Boolean
            Return False
        End Function

        Public Function Dezaktywuj(ByVal klucz As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
