' Plain stand-in for the ERP's automation API (a host program that is not rebuilt here). It holds
' the types, members and enum values that the product calls, under every name the files use, so
' that the product's code runs; it keeps the values it is given and does no ERP work. CreateObject
' finds its classes through their ProgId attributes.
Imports System.Runtime.InteropServices

Namespace InsERT
    Public Enum ProduktEnum
        gt_Produkt_Subiekt = 1
        늼늞 = gt_Produkt_Subiekt
    End Enum

    Public Enum AutentykacjaEnum
        gt_Autentykacja_NT = 1
        닝늶 = gt_Autentykacja_NT
    End Enum

    Public Enum SubiektDokumentStatusEnum
        StatusWystawiony = 0
        StatusOdlozony = 1
        StatusWykonany = 2
        toZrealizowany = StatusWystawiony
        toOczekujacy = StatusOdlozony
        toWstrzymany = StatusWykonany
    End Enum

    Public Enum TypPlikuEnum
        PlikPdf = 0
        ptPDF = PlikPdf
    End Enum

    Public Enum FiltrSuDokumentOpcjeEnum
        FiltrujSprzedaz = 0
        FiltrujZakup = 1
    End Enum

    Public Enum FiltrOkresEnum
        Dowolny = 0
    End Enum

    Public Interface _GT
        Function Uruchom(ByVal tryb As Integer, ByVal opcje As Integer) As Object
    End Interface

    <ComVisible(True), ProgId("InsERT.GT"), Guid("FACA1002-B959-41C9-8A75-B92B86039D35")>
    Public Class GT
        Implements _GT
        Public Property Produkt As ProduktEnum
        Public Property Serwer As String
        Public Property Baza As String
        Public Property Autentykacja As AutentykacjaEnum
        Public Property Uzytkownik As String
        Public Property UzytkownikHaslo As String
        Public Property [Operator] As String
        Public Property OperatorHaslo As String

        Public Function Uruchom(ByVal tryb As Integer, ByVal opcje As Integer) As Object Implements _GT.Uruchom
            Return New Navireo
        End Function
    End Class

    <ComVisible(True), ProgId("InsERT.Navireo"), Guid("52553002-FE43-4E3F-A7A0-A2DC833E7593")>
    Public Class Navireo
        Public Property Okno As New Okno
        Public Property LoginParameters As String

        Public Sub SetLoginParameters(ByVal parametry As String)
            LoginParameters = parametry
        End Sub

        Public Sub OpenWithLoginID(ByVal id As Object)
            LoginParameters = CStr(id)
        End Sub

        Public Sub 화면(ByVal parametry As Object)
            LoginParameters = CStr(parametry)
        End Sub

        Public Sub Zamknij()
        End Sub

        Public Sub 닞()
            Zamknij()
        End Sub

        Public Sub Wyloguj()
            Zamknij()
        End Sub
    End Class

    Public Class Okno
        Public Property Widoczne As Boolean = True
    End Class

    <ComVisible(True), ProgId("InsERT.Dodatki")>
    Public Class Dodatki
        Public Function Szyfruj(ByVal tekst As String) As String
            Return tekst
        End Function
    End Class

    Public Class SuDokument
        Public Property Identyfikator As Integer
        Public Property Numer As String
        Public Property NumerPelny As String = String.Empty
        Public Property AutoPrzeliczanie As Boolean
        Public Property LiczonyOdCenNetto As Boolean
        Public Property LiczonyOdCenBrutto As Boolean
        Public Property KategoriaId As Integer
        Public Property Uwagi As String
        Public Property StatusDokumentu As SubiektDokumentStatusEnum
        Public Property DataMagazynowa As Date
        Public Property DataWystawienia As Date
        Public Property KontrahentId As Object
        Public Property OdbiorcaId As Object
        Public Property CesjaPlatnosciNaOdbiorce As Boolean
        Public Property KwotaDoZaplaty As Decimal
        Public Property WartoscNetto As Decimal
        Public Property WartoscBrutto As Decimal
        Public Property PlatnoscKredytKwota As Decimal
        Public Property PlatnoscKredytId As Integer
        Public Property PlatnoscPrzelewKwota As Decimal
        Public Property PlatnoscGotowkaKwota As Decimal
        Public Property WalutaSymbol As String = String.Empty
        Public Property MoznaUsunac As Boolean
        Public Property Pozycje As New SuPozycje

        Public Sub NaPodstawie(ByVal identyfikator As Object)
        End Sub

        Public Sub Przelicz()
        End Sub

        Public Sub PobierzKursWalutyWgParametrow()
        End Sub

        Public Sub Zapisz()
        End Sub

        Public Sub DrukujDoPliku(ByVal sciezka As String, ByVal typ As TypPlikuEnum)
        End Sub

        Public Sub Usun(ByVal potwierdz As Boolean)
        End Sub

        Public Sub Zamknij()
        End Sub
    End Class

    Public Class SuPozycje
        Inherits List(Of SuPozycja)

        Public Function Dodaj(ByVal towarId As Integer) As SuPozycja
            Dim pozycja As New SuPozycja With {.TowarId = towarId}
            Add(pozycja)
            Return pozycja
        End Function

        Public Function DodajUslugeJednorazowa() As SuPozycja
            Dim pozycja As New SuPozycja With {.UslugaJednorazowa = True}
            Add(pozycja)
            Return pozycja
        End Function
    End Class

    Public Class SuPozycja
        Public Property TowarId As Integer
        Public Property TowarNazwa As String
        Public Property TowarSymbol As String
        Public Property UslugaJednorazowa As Boolean
        Public Property UslJednNazwa As String
        Public Property Opis As String
        Public Property Ilosc As Decimal
        Public Property IloscJm As Decimal
        Public Property Jm As String
        Public Property CenaNettoPrzedRabatem As Decimal
        Public Property CenaBruttoPrzedRabatem As Decimal
        Public Property RabatProcent As Decimal
        Public Property VatId As Integer
        Public Property VatProcent As Decimal
    End Class

    Public Class Towary
        Public Function Wczytaj(ByVal symbol As Object) As Towar
            Return New Towar
        End Function
    End Class

    Public Class Towar
        Public Property CenaKartotekowa As Decimal
        Public Property Ceny As New TwCeny
    End Class

    Public Class TwCeny
        Default Public ReadOnly Property Element(ByVal poziom As Integer) As Object
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Kontrahent
        Public Property Nazwa As String
    End Class
End Namespace
