Imports System.Data.SqlClient
Imports InsERT
Namespace CalbeVik
Public Class CyklGT
    Public Id As Integer
    Public Tryb As Integer
    Public Nazwa As String
    Public PobierajZDokumentu As Boolean
    Public DokumentZrodlowy As String = a.f.퇎()
    Public MagazynId As Integer
    Public TypDokumentu As String
    Public FormaPlatnosci As Integer
    Public KredytId As Integer
    Public Kategoria As Integer = 1
    Public UwagiSzablon As String
    Public Status As Integer = 0
    Public Interwal As Integer
    Public JednostkaInterwalu As Integer
    Public DataStartu As Date
    Public DataKonca As Date
    Public KoniecMiesiaca As Boolean
    Public KontrahenciJson As String = a.f.퇎()
    Public FiltrCechaId As Integer
    Public FiltrGrupaId As Integer
    Public PozycjeJson As String
    Public Waluta As String
    Public FiltrPodgrupaId As Integer
    Public FiltrTekst As String = a.f.퇎()
    Public FiltrPodgrupy As Boolean = False
    Public FiltrNieaktywne As Boolean = False
    Public DataUtworzenia As Date
    Public ZapisujPdf As Boolean
    Public KatalogPdf As String = a.f.퇎()
    Public Aktywny As Boolean
    Public Nieudane As String
    Public AktualizujCeny As Boolean
    Public PoziomCeny As Integer
    Public Wstrzymany As Boolean
    Public NoweNieudane As New List(Of String)
    End Class
End Namespace
