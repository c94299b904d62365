' Holds one recurring document cycle whose settings are public fields: Wczytaj fills them from a
' SQL row, and Dodaj or Aktualizuj write them back together with a next run date from
' NastepnaData. Wykonaj dispatches on Tryb. Template mode builds one new document per contractor
' from PobierzKontrahentow, with the position table from PobierzPozycje. Copy and based-on modes
' create one document per source document row. Every run first connects through Wspolne.Sfera and
' sets the warehouse on Podmiot, then for each document writes a Historia record, advances a
' late-bound progress counter and can print a PDF. Shared helpers list cycles, check intervals,
' delete generated documents and run the schema scripts in PrzygotujBaze; command text and
' messages come from StringTable.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Resources

Namespace Klasy
Partial Public Class CyklGT
    ''' <summary>
    ''' Mode codes kept in Tryb. Wykonaj matches the literals 0, 1 and 2 rather than these
    ''' constants, so changing a value here does not change which run method is chosen.
    ''' </summary>
    Public Const TrybZSzablonu As Integer = 0
    Public Const TrybKopia As Integer = 1
    Public Const TrybNaPodstawie As Integer = 2
    ''' <summary>
    ''' Wczytaj does not set Id; the methods that need a row id (Wczytaj, Aktualizuj, Usun) take it
    ''' as a parameter.
    ''' </summary>
    Public Id As Integer
    Public Nazwa As String
    Public Tryb As Integer
    ''' <summary>
    ''' PobierzPozycje reads positions from the document named in DokumentZrodlowy only when this is
    ''' True and DokumentZrodlowy is non-empty; otherwise it deserializes PozycjeJson.
    ''' </summary>
    Public PobierajZDokumentu As Boolean
    Public DokumentZrodlowy As String = StringTable.Pusty()
    ''' <summary>
    ''' When non-empty, this is a JSON DataTable that WykonajNaPodstawie iterates instead of
    ''' querying. Its rows must have the KolNumerDokumentu column, used to load each source, and
    ''' KolNumer, used for the history record.
    ''' </summary>
    Public DokumentyJson As String = StringTable.Pusty()
    Public MagazynId As Integer
    ''' <summary>
    ''' Appended to MetodaDodajPrefix to form the name of the method called late-bound on the
    ''' PropSubiekt object, so the value must complete an existing method name or document creation
    ''' throws.
    ''' </summary>
    Public TypDokumentu As String
    ''' <summary>
    ''' 0 puts the amount due on credit, 1 on transfer, 2 on cash with credit and transfer zeroed;
    ''' any other value leaves the payment fields as the document sets them.
    ''' </summary>
    Public FormaPlatnosci As Integer
    ''' <summary>
    ''' In based-on mode a value of -1 or lower leaves the document's credit id untouched; template
    ''' mode assigns it whenever FormaPlatnosci is 0.
    ''' </summary>
    Public KredytId As Integer
    ''' <summary>
    ''' 0, 1 and 2 map to issued, deferred and completed document status; other values keep the
    ''' status the new document starts with.
    ''' </summary>
    Public Status As Integer = 0
    ''' <summary>
    ''' Defaults to 1, and Wczytaj also uses 1 when the column is NULL. Based-on mode skips setting
    ''' the category when this is below 0; template mode always sets it.
    ''' </summary>
    Public Kategoria As Integer = 1
    Public UwagiSzablon As String = StringTable.Pusty()
    ''' <summary>
    ''' Interwal counts units of JednostkaInterwalu: 0 days, 1 weeks, 2 months, 3 years.
    ''' NastepnaData and SprawdzMinimalnyInterwal both use this scale.
    ''' </summary>
    Public Interwal As Integer
    Public JednostkaInterwalu As Integer
    Public DataStartu As Date
    ''' <summary>
    ''' Left at Nothing, this is written as NULL by Dodaj and Aktualizuj, and Wczytaj turns NULL
    ''' back into Nothing.
    ''' </summary>
    Public DataKonca As Date
    Public KoniecMiesiaca As Boolean
    ''' <summary>
    ''' Contractor table used by PobierzKontrahentow when neither FiltrCechaId nor FiltrGrupaId is
    ''' positive.
    ''' </summary>
    Public KontrahenciJson As String = StringTable.Pusty()
    Public FiltrCechaId As Integer
    Public FiltrGrupaId As Integer
    Public FiltrPodgrupaId As Integer
    Public FiltrTekst As String = StringTable.Pusty()
    Public FiltrPodgrupy As Boolean = False
    Public FiltrNieaktywne As Boolean = False
    Public PozycjeJson As String = StringTable.Pusty()
    ''' <summary>
    ''' Compared with StringTable.WalutaDomyslna in template mode; any other symbol is set on the
    ''' document and an exchange rate is fetched.
    ''' </summary>
    Public Waluta As String = StringTable.Pusty()
    Public DataUtworzenia As Date
    ''' <summary>
    ''' Both run methods clear this when KatalogPdf does not exist. The cleared value stays on the
    ''' instance, so a later Dodaj or Aktualizuj stores False.
    ''' </summary>
    Public ZapisujPdf As Boolean
    Public KatalogPdf As String
    Public Aktywny As Boolean
    ''' <summary>
    ''' With AktualizujCeny set, PobierzPozycje replaces the price of every goods row. PoziomCeny
    ''' above 0 picks that price level; 0 keeps the card price.
    ''' </summary>
    Public AktualizujCeny As Boolean
    Public PoziomCeny As Integer
    Public Wstrzymany As Boolean

    ''' <summary>
    ''' Returns the chosen run method's Boolean boxed as Object. A Tryb outside 0 to 2 returns False
    ''' without connecting. Both progress objects are passed through unchanged.
    ''' </summary>
    Public Function Wykonaj(Optional ByRef as_Liczba_Dodanych_Dokumentow As Object = Nothing, Optional ByRef ba_Postep As Object = Nothing) As Object
        Dim Wynik As Boolean

        Select Case Tryb
            Case 0
                Wynik = WykonajZSzablonu(as_Liczba_Dodanych_Dokumentow, ba_Postep)
            Case 1
                Wynik = WykonajKopie(as_Liczba_Dodanych_Dokumentow, ba_Postep)
            Case 2
                Wynik = WykonajNaPodstawie(as_Liczba_Dodanych_Dokumentow, ba_Postep)
        End Select

        Return Wynik
    End Function

    ''' <summary>
    ''' Creates one document per source row, each based on its source document. Each result is
    ''' saved, recorded in Historia, counted on the progress object and optionally printed to PDF. A
    ''' failed document is logged and recorded with Sukces False, and the loop goes on.
    ''' </summary>
    Public Function WykonajNaPodstawie(Optional ByRef as_Liczba_Dodanych_Dokumentow As Object = Nothing, Optional ByRef ba_Postep As Object = Nothing) As Object
        Dim dtb_Z_Bazy As Object

        ' No connection means no document is touched and the caller gets False.
        If Wspolne.Sfera.Polacz(False) = False Then
            Return False
        End If

        If ZapisujPdf Then
            If Not IO.Directory.Exists(KatalogPdf) Then
                ZapisujPdf = False
            End If
        End If

        ' Stored rows win over a query. Without them, PobierzDokumentyZrodlowe is called with the
        ' cycle's filter fields passed by position.
        If DokumentyJson.Length > 0 Then
            dtb_Z_Bazy = JsonConvert.DeserializeObject(Of DataTable)(DokumentyJson)
        Else
            dtb_Z_Bazy = PobierzDokumentyZrodlowe(MagazynId, FiltrGrupaId, FiltrCechaId, FiltrPodgrupaId, FiltrTekst, FiltrPodgrupy, FiltrNieaktywne)
        End If

        ' The counter is driven late-bound through CallByName with member names from StringTable,
        ' so any object exposing those members works. Maximum is the row count and Value starts at
        ' 0.
        If as_Liczba_Dodanych_Dokumentow IsNot Nothing Then
            CallByName(as_Liczba_Dodanych_Dokumentow, StringTable.PropMaximum(), CallType.Let, CallByName(CallByName(dtb_Z_Bazy, StringTable.PropRows(), CallType.Get), StringTable.PropCount(), CallType.Get))
            CallByName(as_Liczba_Dodanych_Dokumentow, StringTable.PropValue(), CallType.Let, 0)
        End If

        ' The warehouse is set on Podmiot before any document is loaded or created, so every
        ' document in this run uses MagazynId.
        CallByName(Wspolne.Sfera.Podmiot, StringTable.PropMagazynId(), CallType.Let, MagazynId)

        Dim i As Integer = 1
        For Each r As DataRow In CallByName(dtb_Z_Bazy, StringTable.PropRows(), CallType.Get)

            Dim Dodano As Boolean = True

            If ba_Postep IsNot Nothing Then
                CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgPrzetwarzanie() & r(StringTable.KolNumerDokumentu()))
            End If

            ' Loading the source and creating the target happen outside the Try, so an exception
            ' in either ends the whole run instead of being recorded for this row.
            Dim su_Zrodlowy As InsERT.SuDokument = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropSubiekt(), CallType.Get), StringTable.MetodaWczytaj(), CallType.Get, r(StringTable.KolNumerDokumentu()).ToString())
            Dim su_Wynikowy As InsERT.SuDokument = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropSubiekt(), CallType.Get), StringTable.MetodaDodajPrefix() & TypDokumentu, CallType.Method, Nothing)

            Try
                ' Automatic recalculation is turned off after basing the document on its source,
                ' so the edits below apply without intermediate recalculation, and a single
                ' Przelicz runs at the end.
                su_Wynikowy.NaPodstawie(su_Zrodlowy.Identyfikator)
                su_Wynikowy.AutoPrzeliczanie = False
                With su_Wynikowy
                    If Kategoria > -1 Then
                        .KategoriaId = Kategoria
                    End If
                    ' IIf evaluates both arguments, so PodstawZmienne runs and the source's Uwagi
                    ' is read on every row even when only one result is used.
                    .Uwagi = IIf(UwagiSzablon.Length > 0, PodstawZmienne(UwagiSzablon), su_Zrodlowy.Uwagi)
                    Select Case Status
                        Case 0
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusWystawiony
                        Case 1
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusOdlozony
                        Case 2
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusWykonany
                    End Select

                    ' Here KwotaDoZaplaty is read before Przelicz, so the payment takes the amount
                    ' due as it stands right after basing on the source.
                    If FormaPlatnosci = 0 Then
                        .PlatnoscKredytKwota = .KwotaDoZaplaty
                        If KredytId > -1 Then
                            .PlatnoscKredytId = KredytId
                        End If
                    End If

                    If FormaPlatnosci = 1 Then
                        .PlatnoscPrzelewKwota = .KwotaDoZaplaty
                    End If

                    ' Cash explicitly zeroes the credit and transfer amounts so only the cash part
                    ' carries the amount due.
                    If FormaPlatnosci = 2 Then
                        .PlatnoscGotowkaKwota = .KwotaDoZaplaty
                        .PlatnoscKredytKwota = 0
                        .PlatnoscPrzelewKwota = 0
                    End If
                    .Przelicz()
                End With

                su_Wynikowy.Zapisz()
            Catch ex As Exception
                ' The message combines cycle name and source number. Clearing Dodano blocks the
                ' PDF step below and is stored in the history record.
                WriteLog(StringTable.MsgBladDokumentu() & Nazwa & StringTable.MsgBladZrodlo() & r(StringTable.KolNumerDokumentu()) & StringTable.MsgSeparator() & ex.Message)
                If ba_Postep IsNot Nothing Then
                    CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgBlad() & ex.Message.Trim())
                End If
                Dodano = False
            End Try

            ' A history row is written for every processed source, successful or not. Zrodlo takes
            ' KolNumer, while loading used KolNumerDokumentu.
            Dim GatewayHistorii As New Historia()
            GatewayHistorii.Nazwa = Nazwa
            GatewayHistorii.MagazynId = MagazynId
            GatewayHistorii.Zrodlo = r(StringTable.KolNumer())
            GatewayHistorii.NumerDokumentu = su_Wynikowy.NumerPelny
            GatewayHistorii.TypDokumentu = TypDokumentu
            GatewayHistorii.Kwota = su_Wynikowy.KwotaDoZaplaty
            GatewayHistorii.Waluta = su_Wynikowy.WalutaSymbol
            GatewayHistorii.Sukces = Dodano
            GatewayHistorii.Zapisz()


            ' The counter advances for failed rows too, so Value reaches Maximum once every row
            ' has been handled.
            If as_Liczba_Dodanych_Dokumentow IsNot Nothing Then
                CallByName(as_Liczba_Dodanych_Dokumentow, StringTable.PropValue(), CallType.Let, CallByName(as_Liczba_Dodanych_Dokumentow, StringTable.PropValue(), CallType.Get) + 1)

            End If

            Try
                If ZapisujPdf And Dodano Then
                    If ba_Postep IsNot Nothing Then
                        CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgDrukowanie() & su_Wynikowy.NumerPelny)
                    End If

                    Dim Nazwa_Pliku = CleanText(su_Wynikowy.NumerPelny) & StringTable.RozszerzeniePdf()

                    ' Any existing file with the same name is deleted first. The name is CleanText
                    ' of the full document number plus the PDF extension, inside KatalogPdf.
                    If IO.File.Exists(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku) Then
                        IO.File.Delete(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku)
                    End If

                    su_Wynikowy.DrukujDoPliku(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku, InsERT.TypPlikuEnum.PlikPdf)

                End If

            Catch ex As Exception
                ' Print errors are only logged. They do not change Dodano or the history record
                ' already saved.
                WriteLog(StringTable.MsgBladDruku() & Nazwa & StringTable.MsgBladDrukuDokument() & su_Wynikowy.NumerPelny & StringTable.MsgSeparator() & ex.Message.Trim() & StringTable.MsgNowaLinia() & ex.StackTrace)
            End Try


            ' In test mode this returns after the first row, once the documents are closed, and
            ' before the final progress text is set.
            If Not Wspolne.늳닜.t() And i >= 1 Then
                su_Wynikowy.Zamknij()
                su_Zrodlowy.Zamknij()
                Return True
            End If
            i += 1

            ' Each document is closed and released every row. i is raised before the check, so
            ' GC.Collect runs when i reaches 30 after the 29th row, then 60 after the 59th, and so
            ' on.
            Try
                su_Wynikowy.Zamknij()
                su_Zrodlowy.Zamknij()

                su_Wynikowy = Nothing
                su_Zrodlowy = Nothing

                If i Mod 30 = 0 Then
                    GC.Collect()
                End If
            Catch ex As Exception
                WriteLog(StringTable.MsgBlad() & ex.Message)
            End Try


        Next

        ' The final progress text is set only when the loop runs to its end.
        If ba_Postep IsNot Nothing Then
            CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgZakonczono())
        End If

        Return True

    End Function

    ''' <summary>
    ''' Creates one new document per contractor from PobierzKontrahentow and fills each with every
    ''' row of the position table. Payer, recipient, currency and payment follow the cycle settings.
    ''' Each contractor gets a history record, a counter step and an optional PDF, and a failure is
    ''' logged without stopping the loop.
    ''' </summary>
    Public Function WykonajZSzablonu(Optional ByRef as_lcDodanych As Object = Nothing, Optional ByRef ba_Postep As Object = Nothing) As Object
        Dim dt_glowne As DataTable
        Dim dt_Pozycje As DataTable
        Dim Dr_Aktualny_wiersz_Pozycje As DataRow
        Dim cdn_sueWynikowy As InsERT.SuDokument

        If Wspolne.Sfera.Polacz(False) = False Then
            Return False
        End If

        If ZapisujPdf Then
            If Not IO.Directory.Exists(KatalogPdf) Then
                ZapisujPdf = False
            End If
        End If


        ' Both tables are fetched once. The same position rows, including any refreshed prices,
        ' are reused for every contractor.
        dt_glowne = PobierzKontrahentow()
        dt_Pozycje = PobierzPozycje()

        If as_lcDodanych IsNot Nothing Then
            ' Maximum is the contractor count, since one document is attempted per contractor row.
            CallByName(as_lcDodanych, StringTable.PropMaximum(), CallType.Let, dt_glowne.Rows.Count)
            CallByName(as_lcDodanych, StringTable.PropValue(), CallType.Let, 0)
        End If


        CallByName(Wspolne.Sfera.Podmiot, StringTable.PropMagazynId(), CallType.Let, MagazynId)

        Dim i As Integer = 1
        For Each dr_wiersz_glowne As DataRow In dt_glowne.Rows

            ' The id is passed as Integer, so PobierzKontrahenta takes its query-by-id path. It
            ' returns Nothing when there is no match or no SQL setup; the indexing below then
            ' throws inside the Try, and that contractor counts as failed.
            Dr_Aktualny_wiersz_Pozycje = PobierzKontrahenta(CInt(dr_wiersz_glowne(StringTable.KolId())))
            Dim Dodano As Boolean = True

            If ba_Postep IsNot Nothing Then
                CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgTworzenie() & dr_wiersz_glowne(StringTable.KolNazwa()))
            End If

            ' Document creation sits outside the Try, so a failure here ends the whole run instead
            ' of one contractor.
            cdn_sueWynikowy = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropSubiekt(), CallType.Get), StringTable.MetodaDodajPrefix() & TypDokumentu, CallType.Method, Nothing)

            Try
                ' Unlike based-on mode, automatic recalculation stays on while positions are
                ' added.
                cdn_sueWynikowy.AutoPrzeliczanie = True

                ' Setting value 1 means gross pricing. PobierzPozycje reads the same setting, so
                ' the prices in the table and the document's pricing mode agree.
                If Wspolne.Konfiguracja(StringTable.UstCenyNaDokumencie()) = 1 Then
                    cdn_sueWynikowy.LiczonyOdCenNetto = False
                    cdn_sueWynikowy.LiczonyOdCenBrutto = True
                Else
                    cdn_sueWynikowy.LiczonyOdCenBrutto = False
                    cdn_sueWynikowy.LiczonyOdCenNetto = True
                End If

                With cdn_sueWynikowy
                    ' Both the warehouse date and the issue date are the day of the run, not the
                    ' cycle's scheduled date.
                    .DataMagazynowa = Date.Today
                    .DataWystawienia = Date.Today


                    ' When the contractor row has a payer, the payer becomes KontrahentId and the
                    ' contractor's symbol becomes OdbiorcaId. Otherwise the contractor itself is
                    ' KontrahentId.
                    If Not IsDBNull(Dr_Aktualny_wiersz_Pozycje(StringTable.KolPlatnikId())) Then
                        .KontrahentId = CInt(Dr_Aktualny_wiersz_Pozycje(StringTable.KolPlatnikId()))
                        .OdbiorcaId = dr_wiersz_glowne(StringTable.KolSymbol())
                    Else
                        .KontrahentId = dr_wiersz_glowne(StringTable.KolSymbol())
                    End If
                    If Dr_Aktualny_wiersz_Pozycje(StringTable.KolCesja()) Then
                        .CesjaPlatnosciNaOdbiorce = True
                    End If

                    .Uwagi = PodstawZmienne(UwagiSzablon)
                    ' Set without the below-zero check that based-on mode applies.
                    .KategoriaId = Kategoria
                    Select Case Status
                        Case 0
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusWystawiony
                        Case 1
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusOdlozony
                        Case 2
                            .StatusDokumentu = InsERT.SubiektDokumentStatusEnum.StatusWykonany
                    End Select

                    For Each dr_Wiersz_Pozycje As DataRow In dt_Pozycje.Rows
                        Dim sup_Aktualna_pozycja As InsERT.SuPozycja

                        ' Rows whose type equals TypTowar are added by goods id. Any other type
                        ' becomes a one-off service whose name is cut to 50 characters.
                        If dr_Wiersz_Pozycje(StringTable.KolTyp()) = StringTable.TypTowar() Then
                            sup_Aktualna_pozycja = .Pozycje.Dodaj(CInt(dr_Wiersz_Pozycje(StringTable.KolTowarId())))
                        Else
                            sup_Aktualna_pozycja = .Pozycje.DodajUslugeJednorazowa()
                            sup_Aktualna_pozycja.UslJednNazwa = TruncateText(dr_Wiersz_Pozycje(StringTable.KolNazwa()).ToString(), 50)
                        End If

                        With sup_Aktualna_pozycja
                            ' Placeholders in the description are substituted first, then the text
                            ' is cut to 183 characters.
                            .Opis = TruncateText(CStr(PodstawZmienne(dr_Wiersz_Pozycje(StringTable.KolOpis()).ToString())), 183)
                            .IloscJm = dr_Wiersz_Pozycje(StringTable.KolIlosc())
                            .Jm = dr_Wiersz_Pozycje(StringTable.KolJm())
                            If Wspolne.Konfiguracja(StringTable.UstCenyNaDokumencie()) = 1 Then
                                ' The price goes into the gross or net field by the same setting
                                ' used at the top of the document, so a stored price is read as
                                ' gross in gross mode and as net otherwise.
                                .CenaBruttoPrzedRabatem = dr_Wiersz_Pozycje(StringTable.KolCena()).ToString()
                            Else
                                .CenaNettoPrzedRabatem = dr_Wiersz_Pozycje(StringTable.KolCena()).ToString()
                            End If

                            .RabatProcent = dr_Wiersz_Pozycje(StringTable.KolRabat())
                            .VatId = dr_Wiersz_Pozycje(StringTable.KolVat())
                        End With
                    Next

                    ' A currency other than the default is set after the positions, and the rate
                    ' is fetched from the document's parameters.
                    If Waluta <> StringTable.WalutaDomyslna() Then
                        .WalutaSymbol = Waluta
                        .PobierzKursWalutyWgParametrow()
                    End If

                    ' Przelicz runs before the payment split so KwotaDoZaplaty includes every
                    ' position and the currency rate.
                    .Przelicz()

                    ' Here KredytId is assigned even when it is -1, unlike the guarded assignment
                    ' in based-on mode.
                    If FormaPlatnosci = 0 Then
                        .PlatnoscKredytKwota = .KwotaDoZaplaty
                        .PlatnoscKredytId = KredytId
                    End If

                    If FormaPlatnosci = 1 Then
                        .PlatnoscPrzelewKwota = .KwotaDoZaplaty
                    End If

                    If FormaPlatnosci = 2 Then
                        .PlatnoscGotowkaKwota = .KwotaDoZaplaty
                        .PlatnoscKredytKwota = 0
                        .PlatnoscPrzelewKwota = 0
                    End If
                End With
                cdn_sueWynikowy.Zapisz()
            Catch ex As Exception
                ' The log names the cycle and the contractor, and includes the stack trace.
                WriteLog(StringTable.MsgBladDokumentu() & Nazwa & StringTable.MsgBladKontrahent() & dr_wiersz_glowne(StringTable.KolNazwa()) & StringTable.MsgSeparator() & ex.Message.Trim() & StringTable.MsgNowaLinia() & ex.StackTrace)
                If ba_Postep IsNot Nothing Then
                    CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgBlad() & ex.Message.Trim())
                End If
                Dodano = False
            End Try

            ' In template mode the history source is the contractor's name.
            Dim GatewayHistorii As New Historia()
            GatewayHistorii.Nazwa = Nazwa
            GatewayHistorii.MagazynId = MagazynId
            GatewayHistorii.Zrodlo = dr_wiersz_glowne(StringTable.KolNazwa())
            GatewayHistorii.NumerDokumentu = cdn_sueWynikowy.NumerPelny
            GatewayHistorii.TypDokumentu = TypDokumentu
            GatewayHistorii.Kwota = cdn_sueWynikowy.KwotaDoZaplaty
            GatewayHistorii.Waluta = cdn_sueWynikowy.WalutaSymbol
            GatewayHistorii.Sukces = Dodano
            GatewayHistorii.Zapisz()


            If as_lcDodanych IsNot Nothing Then
                CallByName(as_lcDodanych, StringTable.PropValue(), CallType.Let, CallByName(as_lcDodanych, StringTable.PropValue(), CallType.Get) + 1)
            End If

            Try
                If ZapisujPdf And Dodano Then
                    If ba_Postep IsNot Nothing Then
                        CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgDrukowanie() & cdn_sueWynikowy.NumerPelny)
                    End If

                    Dim Nazwa_Pliku = CleanText(cdn_sueWynikowy.NumerPelny) & StringTable.RozszerzeniePdf()

                    If IO.File.Exists(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku) Then
                        IO.File.Delete(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku)
                    End If

                    cdn_sueWynikowy.DrukujDoPliku(KatalogPdf & StringTable.SeparatorSciezki() & Nazwa_Pliku, InsERT.TypPlikuEnum.PlikPdf)
                End If
            Catch ex As Exception
                WriteLog(StringTable.MsgBladDruku() & Nazwa & StringTable.MsgBladDrukuDokument() & cdn_sueWynikowy.NumerPelny & StringTable.MsgSeparator() & ex.Message.Trim() & StringTable.MsgNowaLinia() & ex.StackTrace)

            End Try

            ' This applies the same one-document rule in test mode. Exit For still reaches the
            ' final progress text; this document is closed first.
            If Not Wspolne.늳닜.t() And i >= 1 Then
                cdn_sueWynikowy.Zamknij()
                Exit For
            End If
            i += 1

            ' Same per-row close and release as in based-on mode, with GC.Collect every 30 values
            ' of i.
            Try
                cdn_sueWynikowy.Zamknij()
                cdn_sueWynikowy = Nothing
                If i Mod 30 = 0 Then
                    GC.Collect()
                End If

            Catch ex As Exception
                WriteLog(StringTable.MsgBlad() & ex.Message)
            End Try
        Next

        If ba_Postep IsNot Nothing Then
            CallByName(ba_Postep, StringTable.PropText(), CallType.Let, StringTable.MsgZakonczono())
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copy mode: a new document for each document listed in DokumentyJson. The based-on steps
    ''' make it, since they take the listed documents first.
    ''' </summary>
    Public Function WykonajKopie(Optional ByRef as_Liczba_Dodanych_Dokumentow As Object = Nothing, Optional ByRef ba_Postep As Object = Nothing) As Object
        Return WykonajNaPodstawie(as_Liczba_Dodanych_Dokumentow, ba_Postep)
    End Function

    ''' <summary>
    ''' Replaces the month, previous month, year and week tokens with values from the current clock
    ''' and returns the text boxed as Object. Text without tokens comes back unchanged.
    ''' </summary>
    Public Shared Function PodstawZmienne(ByVal as_PathName As String) As Object
        as_PathName = as_PathName.Replace(StringTable.ZmiennaMiesiac(), DateTime.Now.ToString(StringTable.FormatMiesiac()))
        as_PathName = as_PathName.Replace(StringTable.ZmiennaPoprzedniMiesiac(), DateTime.Now.AddMonths(-1).ToString(StringTable.FormatMiesiac()))
        as_PathName = as_PathName.Replace(StringTable.ZmiennaRok(), DateTime.Now.ToString(StringTable.FormatRok()))
        ' Week numbers treat Monday as the first day of the week and use the system's rule for the
        ' first week of the year.
        as_PathName = as_PathName.Replace(StringTable.ZmiennaTydzien(), CStr(DatePart(DateInterval.WeekOfYear, DateTime.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.System)))
        Return as_PathName
    End Function

    ''' <summary>
    ''' Maps three codes to negative day offsets of -2, -28 and -8. Any other value, including
    ''' Nothing, gives 0.
    ''' </summary>
    Public Function ZwrocPrzesuniecie(ByVal as_Kod As Object) As Object

        Select Case as_Kod
            Case StringTable.KodDwaDni()
                Return -2
            Case StringTable.KodCzteryTygodnie()
                Return -28
            Case StringTable.KodOsiemDni()
                Return -8
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Returns the contractor rows for a template run. A positive characteristic or group filter
    ''' runs a SQL query built from StringTable pieces; otherwise KontrahenciJson is deserialized.
    ''' Rows need KolId, KolNazwa and KolSymbol for WykonajZSzablonu.
    ''' </summary>
    Public Function PobierzKontrahentow() As Object
        Dim dt As New DataTable
        If FiltrCechaId > 0 Or FiltrGrupaId > 0 Then
            Dim conString As String = Polaczenia.ConnectionString()
            Dim SelectCommand As String = StringTable.Pusty()

            ' Missing server, database or account settings, or a failed Wspolne.PolaczenieSql
            ' check, gives an empty table, so the run creates no documents.
            If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
                Return dt
            End If

            Try
                Dim baza_Text = StringTable.Pusty()
                Dim Grupa_Text = StringTable.Pusty()
                Dim User_Text = StringTable.Pusty()

                ' The group condition is appended after the WHERE piece. A characteristic filter
                ' adds both its condition and a join placed between the select and WHERE pieces.
                If FiltrGrupaId > 0 Then
                    Grupa_Text = StringTable.SqlWarunekGrupa() & FiltrGrupaId
                End If
                If FiltrCechaId > 0 Then
                    baza_Text = StringTable.SqlWarunekCecha() & FiltrCechaId
                    User_Text = StringTable.SqlJoinCechy()
                End If

                SelectCommand = StringTable.SqlKontrahenciSelect() & User_Text & StringTable.SqlKontrahenciWhere() & Grupa_Text & baza_Text & StringTable.SqlKontrahenciKoniec()


            Catch ex As Exception
                WriteLog(StringTable.MsgBladZapytania())
            End Try


            ' SQL and other errors are logged, and the table comes back empty or partly filled
            ' instead of throwing.
            Try
                Using con As New SqlConnection(conString)
                With con
                    .CreateCommand.CommandText = SelectCommand
                    .Open()

                    Using adapter As New SqlDataAdapter(SelectCommand, con)
                        adapter.Fill(dt)
                    End Using

                    .Close()
                End With
                End Using

            Catch myerror As SqlException
                WriteLog(StringTable.MsgBladSql() & myerror.ToString)
            Catch myerror As Exception
                WriteLog(StringTable.MsgBladOgolny() & myerror.ToString)
            End Try
        Else
            ' Without a filter the table is exactly the stored JSON, so its columns depend on what
            ' was saved.
            dt = JsonConvert.DeserializeObject(Of DataTable)(KontrahenciJson)
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Builds the position table for template runs, either from the positions of the source
    ''' document or from PozycjeJson. When AktualizujCeny is set, it then overwrites the price of
    ''' every goods row from the goods catalog.
    ''' </summary>
    Public Function PobierzPozycje() As Object
        Dim dt As New DataTable
        If PobierajZDokumentu And DokumentZrodlowy.Length > 0 Then
            ' The column order must match the order of values in Rows.Add below, since those rows
            ' are added by position.
            dt.Columns.Add(StringTable.KolTyp())
            dt.Columns.Add(StringTable.KolNazwa())

            dt.Columns.Add(StringTable.KolSymbol())
            dt.Columns.Add(StringTable.KolOpis())
            dt.Columns.Add(StringTable.KolIlosc())
            dt.Columns.Add(StringTable.KolJm())
            dt.Columns.Add(StringTable.KolCena())
            dt.Columns.Add(StringTable.KolVat())
            dt.Columns.Add(StringTable.KolRabat())
            dt.Columns.Add(StringTable.KolTowarId())

            ' The warehouse is set before loading the source document, as in the run methods.
            CallByName(Wspolne.Sfera.Podmiot, StringTable.PropMagazynId(), CallType.Let, MagazynId)

            Dim sueZrodlowy As InsERT.SuDokument = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropSubiekt(), CallType.Get), StringTable.MetodaWczytaj(), CallType.Get, DokumentZrodlowy.ToString())
            For Each spo_Pozycja As InsERT.SuPozycja In sueZrodlowy.Pozycje
                ' One-off services get the service type and service name; goods get the goods type
                ' and goods name. The price is gross or net by the pricing setting.
                dt.Rows.Add(If(spo_Pozycja.UslugaJednorazowa, StringTable.TypUsluga(), StringTable.TypTowar()), If(spo_Pozycja.UslugaJednorazowa, spo_Pozycja.UslJednNazwa, spo_Pozycja.TowarNazwa), spo_Pozycja.TowarSymbol, spo_Pozycja.Opis, spo_Pozycja.Ilosc, spo_Pozycja.Jm, If(Wspolne.Konfiguracja(StringTable.UstCenyNaDokumencie()) = 1, spo_Pozycja.CenaBruttoPrzedRabatem, spo_Pozycja.CenaNettoPrzedRabatem), spo_Pozycja.VatId, spo_Pozycja.RabatProcent, spo_Pozycja.TowarId)
            Next

        Else
            dt = JsonConvert.DeserializeObject(Of DataTable)(PozycjeJson)
        End If

        ' Service rows keep their stored price; only rows whose type equals TypTowar are
        ' refreshed.
        If AktualizujCeny Then
            For Each r As Object In dt.Rows
                If r(StringTable.KolTyp()) = StringTable.TypTowar() Then
                    Dim Towar As InsERT.Towar
                    ' Goods are loaded by the KolSymbol value, so a row whose symbol no longer
                    ' exists fails here.
                    Towar = CType(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropTowary(), CallType.Get), InsERT.Towary).Wczytaj(r(StringTable.KolSymbol()))
                    Dim NewPrice = Towar.CenaKartotekowa
                    ' With PoziomCeny above 0, the price comes from that level of Towar.Ceny as
                    ' gross or net by the pricing setting; otherwise CenaKartotekowa is used.
                    If PoziomCeny > 0 Then
                        Dim Ceny As InsERT.TwCeny = Towar.Ceny
                        If Wspolne.Konfiguracja(StringTable.UstCenyNaDokumencie()) = 1 Then
                            NewPrice = CallByName(Ceny(PoziomCeny), StringTable.PropCenaDlaBrutto(), CallType.Get)
                        Else
                            NewPrice = CallByName(Ceny(PoziomCeny), StringTable.PropCenaDlaNetto(), CallType.Get)
                        End If
                    End If

                    r(StringTable.KolCena()) = NewPrice
                End If
            Next
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Returns the first contractor row matching an id or a symbol. It returns Nothing when no row
    ''' matches, when the SQL settings are missing, or when the query fails.
    ''' </summary>
    Public Function PobierzKontrahenta(ByVal as_IdentyfikatorGZeGrupy_src_text As Object) As DataRow
        Dim conString As String = Polaczenia.ConnectionString()
        Dim Pobierz_Naglowki_KOMENDA As String = StringTable.Pusty()
        Dim ConSqlDoCDN As SqlConnection
        Dim dt As New DataTable

        If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
            Return dt.AsEnumerable().ElementAtOrDefault(0)
        End If

        Try
            ' Only a boxed Integer takes the id path; any other type, such as a Long or a numeric
            ' string, is treated as a symbol.
            If as_IdentyfikatorGZeGrupy_src_text.GetType() = GetType(Integer) Then
                Pobierz_Naglowki_KOMENDA = StringTable.SqlKontrahentPoId() & as_IdentyfikatorGZeGrupy_src_text
            Else
                ' Single quotes in the symbol are doubled so the text stays inside the quoted SQL
                ' literal.
                Pobierz_Naglowki_KOMENDA = StringTable.SqlKontrahentPoSymbolu() & CStr(as_IdentyfikatorGZeGrupy_src_text).Replace("'", "''") & StringTable.SqlKoniecApostrof()
            End If


        Catch ex As Exception
            WriteLog(StringTable.MsgBladZapytania())
        End Try

        Try
            ConSqlDoCDN = New SqlConnection(conString)
            With ConSqlDoCDN
                .CreateCommand.CommandText = Pobierz_Naglowki_KOMENDA
                .Open()

                Using adapter As New SqlDataAdapter(Pobierz_Naglowki_KOMENDA, ConSqlDoCDN)
                    adapter.Fill(dt)
                End Using

                .Close()
            End With

        Catch myerror As SqlException
            WriteLog(StringTable.MsgBladSql() & myerror.ToString)
        Catch myerror As Exception
            WriteLog(StringTable.MsgBladOgolny() & myerror.ToString)
        Finally
            ' The connection is disposed in Finally, so it is released on success and after a
            ' logged error.
            If ConSqlDoCDN IsNot Nothing Then ConSqlDoCDN.Dispose()
        End Try
        ' ElementAtOrDefault gives Nothing for an empty table rather than throwing.
        Return dt.AsEnumerable().ElementAtOrDefault(0)
    End Function


    ''' <summary>
    ''' Inserts the cycle as a new row through a parameterized command. It returns False on a
    ''' SqlException and True otherwise; other exception types are not caught here.
    ''' </summary>
    Public Function Dodaj() As Object
        Dim Pobierz_Naglowki_KOMENDA As String = StringTable.SqlDodaj()
        Using fsm As SqlConnection = New SqlConnection(Polaczenia.ConnectionString())
            Using cmd As SqlCommand = New SqlCommand()
                With cmd
                    .Connection = fsm
                    .CommandType = CommandType.Text
                    .CommandText = Pobierz_Naglowki_KOMENDA
                    With .Parameters
                        .AddWithValue(StringTable.ParNazwa(), Nazwa)
                        .AddWithValue(StringTable.ParTryb(), Tryb)
                        .AddWithValue(StringTable.ParPobierajZDokumentu(), PobierajZDokumentu)
                        .AddWithValue(StringTable.ParDokumentZrodlowy(), DokumentZrodlowy)
                        .AddWithValue(StringTable.ParMagazynId(), MagazynId)
                        .AddWithValue(StringTable.ParTypDokumentu(), TypDokumentu)
                        .AddWithValue(StringTable.ParFormaPlatnosci(), FormaPlatnosci)
                        .AddWithValue(StringTable.ParKredytId(), KredytId)
                        .AddWithValue(StringTable.ParStatus(), Status)
                        .AddWithValue(StringTable.ParKategoria(), Kategoria)
                        .AddWithValue(StringTable.ParUwagi(), UwagiSzablon)
                        .AddWithValue(StringTable.ParInterwal(), Interwal)
                        .AddWithValue(StringTable.ParJednostkaInterwalu(), JednostkaInterwalu)
                        .AddWithValue(StringTable.ParDataStartu(), DataStartu)
                        ' The comparison treats the default Date as unset and sends DBNull, so no
                        ' end date is stored as NULL.
                        .AddWithValue(StringTable.ParDataKonca(), If(DataKonca = Nothing, DBNull.Value, DirectCast(DataKonca, Object)))
                        .AddWithValue(StringTable.ParKoniecMiesiaca(), KoniecMiesiaca)
                        .AddWithValue(StringTable.ParKontrahenciJson(), KontrahenciJson)
                        .AddWithValue(StringTable.ParFiltrCechaId(), FiltrCechaId)
                        .AddWithValue(StringTable.ParFiltrGrupaId(), FiltrGrupaId)
                        .AddWithValue(StringTable.ParPozycjeJson(), PozycjeJson)
                        .AddWithValue(StringTable.ParWaluta(), Waluta)
                        .AddWithValue(StringTable.ParFiltrPodgrupaId(), FiltrPodgrupaId)
                        .AddWithValue(StringTable.ParFiltrTekst(), FiltrTekst)
                        .AddWithValue(StringTable.ParFiltrPodgrupy(), FiltrPodgrupy)
                        .AddWithValue(StringTable.ParFiltrNieaktywne(), FiltrNieaktywne)
                        ' With both flags True, a start date of today or later is stored
                        ' unchanged; an earlier one is advanced by the interval until it falls
                        ' after today.
                        .AddWithValue(StringTable.ParNastepnaData(), NastepnaData(DataStartu, True, True))
                        .AddWithValue(StringTable.ParAktualizujCeny(), AktualizujCeny)
                        .AddWithValue(StringTable.ParPoziomCeny(), PoziomCeny)
                        .AddWithValue(StringTable.ParZapisujPdf(), ZapisujPdf)
                        .AddWithValue(StringTable.ParKatalogPdf(), KatalogPdf)
                        .AddWithValue(StringTable.ParAktywny(), Aktywny)
                        .AddWithValue(StringTable.ParWstrzymany(), Wstrzymany)
                    End With
                End With
                Try
                    fsm.Open()
                    cmd.ExecuteNonQuery()


                Catch ex As SqlException
                    WriteLog(ex.Message)
                    Return False

                End Try
            End Using
        End Using

        Return True

    End Function

    ''' <summary>
    ''' Fills the fields from the row with this id. When no row matches, the fields keep their
    ''' values and False is returned.
    ''' </summary>
    Public Function Wczytaj(ByVal as_editingId As Integer) As Object
        ' Reads one cycle row by id and copies every column into the fields, supplying defaults
        ' where several columns are NULL. It returns False on a SqlException.
        Dim Pobierz_Naglowki_KOMENDA As String = StringTable.SqlWczytaj()
        Dim fsm As SqlConnection = New SqlConnection(Polaczenia.ConnectionString())
        Try
            Dim cmd As SqlCommand = New SqlCommand()
            Try
                With cmd
                    Dim sdr As SqlDataReader
                    .Connection = fsm
                    .CommandType = CommandType.Text
                    .CommandText = Pobierz_Naglowki_KOMENDA
                    .Parameters.AddWithValue(StringTable.ParId(), as_editingId)
                    Try
                        fsm.Open()

                        sdr = cmd.ExecuteReader()
                        ' Return inside the Try blocks still runs the Finally blocks, so the
                        ' command and connection are disposed on every exit.
                        If Not sdr.HasRows Then Return False
                        Do While sdr.Read
                            If sdr.HasRows Then

                                Nazwa = sdr(StringTable.PoleNazwa())
                                Tryb = sdr(StringTable.PoleTryb())
                                PobierajZDokumentu = sdr(StringTable.PolePobierajZDokumentu())
                                DokumentZrodlowy = sdr(StringTable.PoleDokumentZrodlowy())
                                MagazynId = sdr(StringTable.PoleMagazynId())
                                TypDokumentu = sdr(StringTable.PoleTypDokumentu())
                                FormaPlatnosci = sdr(StringTable.PoleFormaPlatnosci())
                                KredytId = sdr(StringTable.PoleKredytId())
                                ' NULL defaults: Status 0, Kategoria 1, empty notes, filter text
                                ' empty and the filter flags False.
                                Status = IIf(IsDBNull(sdr(StringTable.PoleStatus())), 0, sdr(StringTable.PoleStatus()))
                                Kategoria = IIf(IsDBNull(sdr(StringTable.PoleKategoria())), 1, sdr(StringTable.PoleKategoria()))
                                UwagiSzablon = IIf(IsDBNull(sdr(StringTable.PoleUwagi())), StringTable.Pusty(), sdr(StringTable.PoleUwagi()))
                                Interwal = sdr(StringTable.PoleInterwal())
                                JednostkaInterwalu = sdr(StringTable.PoleJednostkaInterwalu())
                                DataStartu = sdr(StringTable.PoleDataStartu())
                                DataKonca = If(IsDBNull(sdr(StringTable.PoleDataKonca())), Nothing, sdr(StringTable.PoleDataKonca()))
                                KoniecMiesiaca = sdr(StringTable.PoleKoniecMiesiaca())
                                KontrahenciJson = sdr(StringTable.PoleKontrahenciJson())
                                FiltrCechaId = sdr(StringTable.PoleFiltrCechaId())
                                FiltrGrupaId = sdr(StringTable.PoleFiltrGrupaId())
                                PozycjeJson = sdr(StringTable.PolePozycjeJson())
                                ' Any occurrence of StaraNazwaKolumnyCena in the stored JSON is
                                ' renamed to KolCena, so the deserialized table has the price
                                ' column that WykonajZSzablonu and PobierzPozycje read.
                                PozycjeJson = PozycjeJson.Replace(StringTable.StaraNazwaKolumnyCena(), StringTable.KolCena())
                                Waluta = sdr(StringTable.PoleWaluta())
                                FiltrPodgrupaId = sdr(StringTable.PoleFiltrPodgrupaId())
                                FiltrTekst = If(IsDBNull(sdr(StringTable.PoleFiltrTekst())), StringTable.Pusty(), sdr(StringTable.PoleFiltrTekst()))
                                FiltrNieaktywne = If(IsDBNull(sdr(StringTable.PoleFiltrNieaktywne())), False, sdr(StringTable.PoleFiltrNieaktywne()))
                                FiltrPodgrupy = If(IsDBNull(sdr(StringTable.PoleFiltrPodgrupy())), False, sdr(StringTable.PoleFiltrPodgrupy()))
                                DataUtworzenia = sdr(StringTable.PoleDataUtworzenia())
                                Aktywny = sdr(StringTable.PoleAktywny())
                                ' A NULL becomes 0, which converts to False for AktualizujCeny and
                                ' stays 0 for PoziomCeny.
                                AktualizujCeny = IIf(IsDBNull(sdr(StringTable.PoleAktualizujCeny())), 0, sdr(StringTable.PoleAktualizujCeny()))
                                PoziomCeny = IIf(IsDBNull(sdr(StringTable.PolePoziomCeny())), 0, sdr(StringTable.PolePoziomCeny()))
                                ZapisujPdf = sdr(StringTable.PoleZapisujPdf())
                                KatalogPdf = sdr(StringTable.PoleKatalogPdf())
                                Wstrzymany = sdr(StringTable.PoleWstrzymany())

                            Else
                                Return False
                            End If

                        Loop

                    Catch ex As SqlException
                        WriteLog(ex.Message)
                        Return False
                    End Try
                End With
            Finally
                If cmd IsNot Nothing Then DirectCast(cmd, IDisposable).Dispose()
            End Try
        Finally
            If fsm IsNot Nothing Then DirectCast(fsm, IDisposable).Dispose()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Updates the row with the given id using the same parameter set as Dodaj, except that Tryb
    ''' and MagazynId are not passed. It returns False on a SqlException.
    ''' </summary>
    Public Function Aktualizuj(ByVal as_Id As Integer) As Object
        Dim Pobierz_Naglowki_KOMENDA As String = StringTable.SqlAktualizuj()
        Using fsm As SqlConnection = New SqlConnection(Polaczenia.ConnectionString())
            Using cmd As SqlCommand = New SqlCommand()
                With cmd
                    .Connection = fsm
                    .CommandType = CommandType.Text
                    .CommandText = Pobierz_Naglowki_KOMENDA
                    With .Parameters
                        .AddWithValue(StringTable.ParId(), as_Id)
                        .AddWithValue(StringTable.ParNazwa(), Nazwa)
                        .AddWithValue(StringTable.ParPobierajZDokumentu(), PobierajZDokumentu)
                        .AddWithValue(StringTable.ParDokumentZrodlowy(), DokumentZrodlowy)
                        .AddWithValue(StringTable.ParTypDokumentu(), TypDokumentu)
                        .AddWithValue(StringTable.ParFormaPlatnosci(), FormaPlatnosci)
                        .AddWithValue(StringTable.ParKredytId(), KredytId)
                        .AddWithValue(StringTable.ParStatus(), Status)
                        .AddWithValue(StringTable.ParKategoria(), Kategoria)
                        .AddWithValue(StringTable.ParUwagi(), UwagiSzablon)
                        .AddWithValue(StringTable.ParInterwal(), Interwal)
                        .AddWithValue(StringTable.ParJednostkaInterwalu(), JednostkaInterwalu)
                        .AddWithValue(StringTable.ParDataStartu(), DataStartu)
                        .AddWithValue(StringTable.ParDataKonca(), If(DataKonca = Nothing, DBNull.Value, DirectCast(DataKonca, Object)))
                        .AddWithValue(StringTable.ParKoniecMiesiaca(), KoniecMiesiaca)
                        .AddWithValue(StringTable.ParKontrahenciJson(), KontrahenciJson)
                        .AddWithValue(StringTable.ParFiltrCechaId(), FiltrCechaId)
                        .AddWithValue(StringTable.ParFiltrGrupaId(), FiltrGrupaId)
                        .AddWithValue(StringTable.ParPozycjeJson(), PozycjeJson)
                        .AddWithValue(StringTable.ParWaluta(), Waluta)
                        .AddWithValue(StringTable.ParFiltrPodgrupaId(), FiltrPodgrupaId)
                        .AddWithValue(StringTable.ParFiltrTekst(), FiltrTekst)
                        .AddWithValue(StringTable.ParFiltrPodgrupy(), FiltrPodgrupy)
                        .AddWithValue(StringTable.ParFiltrNieaktywne(), FiltrNieaktywne)
                        .AddWithValue(StringTable.ParNastepnaData(), NastepnaData(DataStartu, True, True))
                        .AddWithValue(StringTable.ParAktualizujCeny(), AktualizujCeny)
                        .AddWithValue(StringTable.ParPoziomCeny(), PoziomCeny)
                        .AddWithValue(StringTable.ParZapisujPdf(), ZapisujPdf)
                        .AddWithValue(StringTable.ParKatalogPdf(), KatalogPdf)
                        .AddWithValue(StringTable.ParAktywny(), Aktywny)
                        .AddWithValue(StringTable.ParWstrzymany(), Wstrzymany)
                    End With
                    Try
                        fsm.Open()
                        cmd.ExecuteNonQuery()

                    Catch ex As SqlException

                        WriteLog(ex.Message)
                        Return False
                    End Try
                End With
            End Using
        End Using

        Return True

    End Function


    ''' <summary>
    ''' Deletes the cycle row with the given id. An id of 0 or less returns False without opening a
    ''' connection.
    ''' </summary>
    Public Shared Function Usun(ByVal as_id As Integer) As Object
        Dim Pobierz_Naglowki_KOMENDA As String

        If (as_id <= 0) Then Return False

        Pobierz_Naglowki_KOMENDA = StringTable.SqlUsun()
        Using fsm As SqlConnection = New SqlConnection(Polaczenia.ConnectionString())
            Using cmd As SqlCommand = New SqlCommand()
                With cmd
                    .Connection = fsm
                    .CommandType = CommandType.Text
                    .CommandText = Pobierz_Naglowki_KOMENDA
                    .Parameters.AddWithValue(StringTable.ParId(), as_id)
                    Try
                        fsm.Open()
                        cmd.ExecuteNonQuery()

                    Catch ex As SqlException
                        WriteLog(ex.Message)
                        Return False

                    End Try
                End With
            End Using
        End Using

        Return True

    End Function

    ''' <summary>
    ''' Moves a date forward by Interwal units of JednostkaInterwalu, can snap it to the end of its
    ''' month, and with ba_CDN keeps stepping until the result is after today.
    ''' </summary>
    Public Function NastepnaData(ByVal as_PoczatkowaData As Date, Optional ByVal ba_CDN As Boolean = True, Optional ByVal bs_okresowo_aktualna As Boolean = False) As Object
        Dim Planowana_data As Date = Nothing

        ' With this flag, a date of today or later is returned as is, without adding an interval.
        If bs_okresowo_aktualna Then
            If as_PoczatkowaData >= Date.Today Then
                Return as_PoczatkowaData
            End If
        End If

        Select Case JednostkaInterwalu
            Case 0
                Planowana_data = as_PoczatkowaData.AddDays(Interwal)
            Case 1
                Planowana_data = as_PoczatkowaData.AddDays(Interwal * 7)
            Case 2
                Planowana_data = as_PoczatkowaData.AddMonths(Interwal)
            Case 3
                Planowana_data = as_PoczatkowaData.AddYears(Interwal)
        End Select

        If KoniecMiesiaca Then
            ' Snapping uses the month's real length; for example, a result on day 10 of a 30-day
            ' month becomes day 30.
            Planowana_data = New DateTime(Planowana_data.Year, Planowana_data.Month, DateTime.DaysInMonth(Planowana_data.Year, Planowana_data.Month)) ' Pobiera ostatni dzień miesiąca.
        End If

        ' The recursive call leaves the third flag False, so each step adds a full interval.
        ' Example: a start 10 days before today with Interwal 7 in days gives 3 days before today,
        ' then 4 days after today.
        If ba_CDN Then
            If Planowana_data <= Date.Today Then
                Planowana_data = NastepnaData(Planowana_data, True)
            End If
        End If

        Return Planowana_data
    End Function

    ''' <summary>
    ''' Returns False when any stored cycle's interval is shorter than the given number of days,
    ''' True when all reach it or there are none, and Nothing on missing setup or a SqlException.
    ''' </summary>
    Public Shared Function SprawdzMinimalnyInterwal(ByVal as_MinimalnaLiczbaDni As Integer) As Object
        ' PrzygotujBaze runs first so the schema scripts have been applied before the interval
        ' query.
        PrzygotujBaze()

        If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
            Return Nothing
        End If

        Dim Pobierz_Naglowki_KOMENDA As String = StringTable.SqlInterwaly()
        Using fsm As SqlConnection = New SqlConnection(Polaczenia.ConnectionString())
            Using cmd As SqlCommand = New SqlCommand()
                With cmd
                    Dim sdr As SqlDataReader
                    .Connection = fsm
                    .CommandType = CommandType.Text
                    .CommandText = Pobierz_Naglowki_KOMENDA
                    Try
                        fsm.Open()

                        sdr = cmd.ExecuteReader()

                        Do While sdr.Read
                            Dim days As Integer = 0
                            ' Months count as 30 days and years as 365. For example, Interwal 2 in
                            ' weeks is 14 days, so a minimum of 20 gives False. An unknown unit
                            ' counts as 0 days.
                            Select Case sdr(StringTable.PoleJednostkaInterwalu())
                                Case 0
                                    days = sdr(StringTable.PoleInterwal())
                                Case 1
                                    days = sdr(StringTable.PoleInterwal()) * 7
                                Case 2
                                    days = sdr(StringTable.PoleInterwal()) * 30
                                Case 3
                                    days = sdr(StringTable.PoleInterwal()) * 365
                            End Select

                            ' The first short interval ends the check; the remaining rows are not
                            ' read.
                            If days < as_MinimalnaLiczbaDni Then
                                Return False
                            End If

                        Loop
                    Catch ex As SqlException
                        WriteLog(ex.Message)
                        Return Nothing

                    End Try
                End With
            End Using
        End Using
        Return True
    End Function


    ''' <summary>
    ''' Returns the cycle list for display: an optional group filter, a warehouse filter when
    ''' bs_UserID is 0 or more, and type and name text filters. Intervals become readable text, the
    ''' active flag becomes yes or no, and every column is read-only.
    ''' </summary>
    Public Shared Function PobierzListe(Optional ByVal as_Grupa_ID As Integer = 0, Optional ByVal bs_UserID As Integer = -1, Optional ByVal User_txt As String = Nothing, Optional ByVal Grupa_txt As String = Nothing) As DataTable
        PrzygotujBaze()


        Dim conString As String = Polaczenia.ConnectionString()
        Dim SelectCommand As String = StringTable.Pusty()
        Dim dt As New DataTable

        If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
            Return dt
        End If

        Dim TekstDouser_ID = StringTable.Pusty()
        Dim TekstDouser_User = StringTable.Pusty()
        Dim TekstDouser_Grupa = StringTable.Pusty()
        Dim TekstDouser_Grupa_ID = StringTable.Pusty()

        ' Text filters have their single quotes doubled so they stay inside the quoted literals.
        If as_Grupa_ID <> 0 And as_Grupa_ID > 0 Then
            TekstDouser_Grupa_ID = StringTable.SqlListaWarunekGrupa() & as_Grupa_ID
        End If

        If bs_UserID > -1 Then
            TekstDouser_User = StringTable.SqlListaWarunekMagazyn() & bs_UserID
        End If

        If Not User_txt = Nothing And Not User_txt = StringTable.Pusty() Then
            TekstDouser_Grupa = StringTable.SqlListaWarunekTypPoczatek() & User_txt.Replace("'", "''") & StringTable.SqlListaWarunekTypKoniec()
        End If

        If Not Grupa_txt = Nothing And Not Grupa_txt = StringTable.Pusty() Then
            TekstDouser_ID = StringTable.SqlListaWarunekNazwaPoczatek() & Grupa_txt.Replace("'", "''") & StringTable.SqlListaWarunekNazwaKoniec()
        End If

        Try
            ' The pieces are concatenated in a fixed order between the list select and its closing
            ' piece.
            SelectCommand = StringTable.SqlListaSelect() & TekstDouser_Grupa_ID & TekstDouser_Grupa & TekstDouser_User & TekstDouser_Grupa & TekstDouser_ID & StringTable.SqlListaKoniec()
        Catch ex As Exception
            WriteLog(StringTable.MsgBladZapytania())
        End Try

        Try
            Using con As New SqlConnection(conString)
            With con
                .CreateCommand.CommandText = SelectCommand
                .Open()

                Using adapter As New SqlDataAdapter(SelectCommand, con)
                    adapter.Fill(dt)
                End Using

                .Close()
            End With
            End Using

            ' Only eight columns are kept, in this order, and then renamed by position to the
            ' display names.
            Dim DV = New DataView(dt)
            Dim NowaTabela = New DataTable

            If DV.Count > 0 Then
                NowaTabela = DV.ToTable(False, StringTable.PoleId(), StringTable.PoleNazwa(), StringTable.PoleInterwalTekst(), StringTable.PoleTypDokumentu(), StringTable.PoleNastepnaData(), StringTable.PoleDataUtworzenia(), StringTable.PoleStan(), StringTable.PoleTryb())

                NowaTabela.Columns(0).ColumnName = StringTable.KolId()
                NowaTabela.Columns(1).ColumnName = StringTable.KolNazwaCyklu()
                NowaTabela.Columns(2).ColumnName = StringTable.KolInterwal()
                NowaTabela.Columns(3).ColumnName = StringTable.KolTyp()

                NowaTabela.Columns(4).ColumnName = StringTable.KolNastepnaData()
                NowaTabela.Columns(5).ColumnName = StringTable.KolDataUtworzenia()

                NowaTabela.Columns(6).ColumnName = StringTable.KolAktywny()
                NowaTabela.Columns(7).ColumnName = StringTable.KolTryb()

                For Each r As DataRow In NowaTabela.Rows
                    ' The interval column holds count and unit code separated by a colon. For
                    ' example, 3:1 becomes the prefix, 3, a space and the weeks text; an unknown
                    ' unit code leaves only the count.
                    Dim Separated() As String = r(StringTable.KolInterwal()).ToString().Split(":"c)

                    Dim iLoscHtml As String = StringTable.Pusty()

                    iLoscHtml = StringTable.PrefiksInterwalu() & Separated(0) & StringTable.TekstSpacja()


                    Select Case Separated(1)
                        Case StringTable.KodZero()
                            iLoscHtml = iLoscHtml & StringTable.JednostkaDni()
                        Case StringTable.KodJeden()
                            iLoscHtml = iLoscHtml & StringTable.JednostkaTygodnie()
                        Case StringTable.KodDwa()
                            iLoscHtml = iLoscHtml & StringTable.JednostkaMiesiace()
                        Case StringTable.KodTrzy()
                            iLoscHtml = iLoscHtml & StringTable.JednostkaLata()

                    End Select

                    r(StringTable.KolInterwal()) = iLoscHtml

                    ' Rows whose active column equals KodJeden read TekstTak; everything else
                    ' reads TekstNie.
                    If r(StringTable.KolAktywny()) = StringTable.KodJeden() Then
                        r(StringTable.KolAktywny()) = StringTable.TekstTak()
                    Else
                        r(StringTable.KolAktywny()) = StringTable.TekstNie()
                    End If
                Next
                NowaTabela.Columns(0).ReadOnly = True
                NowaTabela.Columns(1).ReadOnly = True
                NowaTabela.Columns(2).ReadOnly = True
                NowaTabela.Columns(3).ReadOnly = True
                NowaTabela.Columns(4).ReadOnly = True
                NowaTabela.Columns(5).ReadOnly = True
                NowaTabela.Columns(6).ReadOnly = True
                NowaTabela.Columns(7).ReadOnly = True
            End If

            ' With no rows, the result is a new DataTable that has no columns.
            Return NowaTabela
        Catch myerror As SqlException
            WriteLog(StringTable.MsgBladSql() & myerror.ToString)
        Catch myerror As Exception
            WriteLog(StringTable.MsgBladOgolny() & myerror.ToString)
        End Try




        ' Reached only after a logged exception; it returns the raw query table, which may be
        ' empty or partly filled.
        Return dt
    End Function

    ''' <summary>
    ''' Deletes a generated document by its number, but only when Historia.Dokument confirms it and
    ''' the document reports it can be removed. After deletion, the history entry is passed
    ''' DBNull.Value. Any exception is logged and gives False.
    ''' </summary>
    Public Shared Function UsunDokument(ByVal as_tekst As String) As Object
        If Wspolne.Sfera.Polacz(False) = False Then
            Return False
        End If

        Try
            If Not Historia.Dokument(as_tekst) = True Then
                Return False
            End If

            Dim sue_Do_Usuniecia As InsERT.SuDokument
            sue_Do_Usuniecia = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.PropSubiekt(), CallType.Get), StringTable.MetodaWczytaj(), CallType.Get, as_tekst.ToString())
            If Not sue_Do_Usuniecia.MoznaUsunac Then
                Return False
            End If
            sue_Do_Usuniecia.Usun(False)
            Historia.Dokument(as_tekst, DBNull.Value)

        Catch ex As Exception
            WriteLog(StringTable.MsgBladUsuwania() & ex.Message)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Returns contractor rows with a TOP limit taken from the first argument. Conditions are added
    ''' for search text, inactive contractors, subgroups, subgroup id, group and characteristic. On
    ''' missing setup or any error it returns an empty or partly filled table.
    ''' </summary>
    Public Shared Function PobierzDokumentyZrodlowe(ByVal as_IloscEkranowDoPobrania As Integer, Optional ByVal as_OffsetEkranu As Integer = 0, Optional ByVal as_Grupa_ID As Integer = 0, Optional ByVal as_Sub_Grupa_ID As Integer = 0, Optional ByVal Szukany_Text As String = "", Optional ByVal bsj_szukaj_sugrup As Boolean = False, Optional ByVal bs_Szukaj_aktywne_i_nieaktywnej As Boolean = False) As Object
        Dim dt As New DataTable
        Dim TekstDouser_ID As String = StringTable.Pusty()
        Dim TekstDouser_User As String = StringTable.Pusty()
        Dim TekstDouser_Grupa As String = StringTable.Pusty()
        Dim TekstDouser_Warunki As String = StringTable.Pusty()
        Dim TekstDouser_Grupa_ID As String = StringTable.Pusty()
        Dim TekstDouser_antyaktywowane As String = StringTable.Pusty()

        ' The search text is trimmed and its single quotes are doubled before it is placed between
        ' the search pieces.
        If Szukany_Text.Length > 0 Then
            TekstDouser_Warunki = StringTable.SqlKontrSzukajPoczatek() & Szukany_Text.Trim().Replace("'", "''") & StringTable.SqlKontrSzukajKoniec()
        End If

        If bs_Szukaj_aktywne_i_nieaktywnej Then
            TekstDouser_antyaktywowane = StringTable.SqlKontrNieaktywni()
        End If

        If bsj_szukaj_sugrup Then
            TekstDouser_Grupa_ID = StringTable.SqlKontrPodgrupy()
        End If


        If as_Sub_Grupa_ID > 0 Then
            TekstDouser_Grupa = StringTable.SqlKontrPodgrupaPoczatek() & as_Sub_Grupa_ID & StringTable.SqlKontrPodgrupaKoniec()
        End If

        ' A positive second argument adds the SqlKontrGrupa condition. A positive third argument
        ' appends the characteristic condition and sets the join placed before the TOP piece.
        If as_OffsetEkranu > 0 Then
            TekstDouser_ID = StringTable.SqlKontrGrupa() & as_OffsetEkranu
        End If

        If as_Grupa_ID > 0 Then
            TekstDouser_ID = TekstDouser_ID & StringTable.SqlKontrCecha() & as_Grupa_ID
            TekstDouser_User = StringTable.SqlKontrJoinCechy()
        End If

        ' The settings check runs after the condition pieces are built, so nothing is queried
        ' without a server, database and account.
        If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
            Return dt
        End If

        Try

            Dim conString As String = Polaczenia.ConnectionString()
            Dim SelectCommand As String = StringTable.SqlKontrSelect() & TekstDouser_User & StringTable.SqlKontrTop() & as_IloscEkranowDoPobrania & StringTable.SqlKontrFrom() & TekstDouser_ID & TekstDouser_Grupa & TekstDouser_Warunki & TekstDouser_Grupa_ID & TekstDouser_antyaktywowane & StringTable.SqlKontrKoniec()

            Dim myConnection As SqlConnection
            myConnection = New SqlConnection(conString)
            Using myConnection

            myConnection.Open()
            Using adapter As New SqlDataAdapter(SelectCommand, myConnection)
                adapter.Fill(dt)
            End Using
            myConnection.Close()
            End Using
        Catch ex As Exception
            WriteLog(StringTable.MsgBladKontrahentow())
            WriteLog(ex.Message)
            Return dt
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs four schema scripts in order on one connection. It returns False only when the SQL
    ''' settings are missing; after a failure in any step, the remaining steps are skipped, a
    ''' message box is shown, and it still returns True.
    ''' </summary>
    Public Shared Function PrzygotujBaze() As Object
        If Wspolne.Konfiguracja(StringTable.UstSerwer()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstBaza()).Length = 0 Or Wspolne.Konfiguracja(StringTable.UstKonto()).Length = 0 Or Not Wspolne.PolaczenieSql() Then
            Return False
        End If

        Try
            Dim conString As String = Polaczenia.ConnectionString()
            Dim dt As New DataTable
            Dim myConnection As SqlConnection
            myConnection = New SqlConnection(conString)
            Using myConnection
            Dim myCommand = myConnection.CreateCommand()
            myConnection.Open()

            myCommand.CommandText = StringTable.SqlSchematKrok1()
            myCommand.ExecuteNonQuery()
            myCommand.CommandText = StringTable.SqlSchematKrok2()
            myCommand.ExecuteNonQuery()
            myCommand.CommandText = StringTable.SqlSchematKrok3()
            myCommand.ExecuteNonQuery()
            myCommand.CommandText = StringTable.SqlSchematKrok4()
            myCommand.ExecuteNonQuery()

            myConnection.Close()
            End Using

        Catch ex As Exception
            ' Errors here are shown to the user in a critical message box rather than written to
            ' the log.
            MsgBox(StringTable.MsgBladBazy() & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return True
    End Function

End Class
End Namespace
