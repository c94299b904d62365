Imports System.Data.SqlClient
Imports InsERT

Namespace CalbeVik
Partial Public Class CyklGT
    ''' <summary>
    ''' Runs one schedule by dispatching on Tryb: 0 builds documents from a template for a list of
    ''' customers, 1 copies listed documents, and 2 builds documents from source documents found by
    ''' the filters. Any other Tryb returns the Boolean default False. fixedSize is not passed to
    ''' mode 2.
    ''' </summary>
    Public Function Wykonaj(ByVal fixedSize As Boolean)
        Dim result As Boolean
        Select Case Tryb
            Case 0
                result = WykonajZSzablonu(fixedSize)
            Case 1
                result = WykonajKopie(fixedSize)
            Case 2
                result = WykonajNaPodstawie()
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Makes one new document of type TypDokumentu from each source row. Each new document is
    ''' saved, reported, written to history and optionally printed to PDF. Returns False only when
    ''' the ERP connection fails. An expired schedule, an empty source list and per-document errors
    ''' all still return True. Failures here are only logged, reported and recorded in history; they
    ''' are not added to NoweNieudane.
    ''' </summary>
    Public Function WykonajNaPodstawie()
        Dim sourceDocuments As Object

        If Program.ERPSession.aCalbeVik_połacz_z_GT(False) = False Then
            Return False
        Else
            ' A DataKonca before today means the schedule has ended. The method logs and reports
            ' that, then returns True without creating anything.
            If DataKonca <> Nothing Then
                If DataKonca < Date.Today Then
                    Program.WriteLog(a.f.톖퇈() & Nazwa & a.f.톖톤())
                    MailReport.ReportLines.Add(a.f.톖퇇())
                    Return True
                End If
            End If

            ' Turns PDF saving off on this object for the rest of the run when the target folder
            ' is missing. This way each document is not tried and logged as a print failure.
            If ZapisujPdf AndAlso Not System.IO.Directory.Exists(KatalogPdf) Then ZapisujPdf = False

            ' Uses copySources when it is set. Otherwise it queries source documents with this
            ' schedule's filters: MagazynId, group, feature, subgroup, text, the subgroup flag and
            ' the inactive flag, in that order.
            sourceDocuments = If(copySources, PobierzDokumentyZrodlowe(MagazynId, FiltrGrupaId, FiltrCechaId, FiltrPodgrupaId, FiltrTekst, FiltrPodgrupy, FiltrNieaktywne))
            ' Reads a property of the source table by name, then a property of that result, to
            ' print a count with the schedule name before the loop.
            Console.WriteLine(CallByName(CallByName(sourceDocuments, a.f.톖톒(), CallType.Get), a.f.톖퇨(), CallType.Get) & a.f.톖텳() & Nazwa)
            ' Sets a property of the ERP application object to MagazynId by late binding, before
            ' any document in the loop is loaded or created.
            CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇟(), CallType.Let, MagazynId)
            Dim counter = 1

            For Each row As DataRow In CallByName(sourceDocuments, a.f.톖톒(), CallType.Get)
                Dim success As Boolean = True
                ' Loads the existing source document through the ERP documents object, using the
                ' key held in the row's a.f.톖톪() column.
                Dim sourceDocument As SuDokument = CallByName(CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇡(), CallType.Get), a.f.톖퇅(), CallType.Get, row(a.f.톖톪()).ToString)
                ' The creation method is chosen at run time by appending TypDokumentu to a fixed
                ' name. TypDokumentu must therefore complete the name of a method that exists on
                ' the documents object.
                Dim document As SuDokument = CallByName(CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇡(), CallType.Get), a.f.톖톲() & TypDokumentu, CallType.Method)
                Try
                    ''''''' dokument
                    document.NaPodstawie(sourceDocument.Identyfikator)
                    document.AutoPrzeliczanie = False
                    With document
                        ' Kategoria of -1 or less keeps the category taken over from the source
                        ' document.
                        If Kategoria > -1 Then .KategoriaId = Kategoria
                        ' A non-empty UwagiSzablon replaces the notes with the template, with its
                        ' date and week placeholders filled in. An empty template keeps the source
                        ' document's notes.
                        .Uwagi = IIf(UwagiSzablon.Length > 0, PodstawZmienne(UwagiSzablon), sourceDocument.Uwagi)

                        ' Status 0, 1 and 2 map to realised, waiting and on hold. Any other value
                        ' leaves the status the document already has.
                        Select Case Status
                            Case 0
                                .StatusDokumentu = SubiektDokumentStatusEnum.toZrealizowany
                            Case 1
                                .StatusDokumentu = SubiektDokumentStatusEnum.toOczekujacy
                            Case 2
                                .StatusDokumentu = SubiektDokumentStatusEnum.toWstrzymany
                        End Select

                        If FormaPlatnosci = 0 Then 'płatność kredytem
                            ' Puts the whole amount due on credit. The credit id is changed only
                            ' when KredytId is 0 or more, so -1 keeps the one already on the
                            ' document.
                            .PlatnoscKredytKwota = .KwotaDoZaplaty
                            If KredytId > -1 Then .PlatnoscKredytId = KredytId
                        End If

                        If FormaPlatnosci = 1 Then 'płatność przelewem
                            .PlatnoscPrzelewKwota = .KwotaDoZaplaty
                        End If

                        If FormaPlatnosci = 2 Then 'płatność gotówką
                            ' Cash takes the full amount due, and the credit and transfer parts
                            ' are zeroed so the total is not split between forms.
                            .PlatnoscGotowkaKwota = .KwotaDoZaplaty
                            .PlatnoscKredytKwota = 0
                            .PlatnoscPrzelewKwota = 0
                        End If

                        .Przelicz() 'przeliczamy wiec wszelkie inne formy planości potracimy
                    End With

                    ' Saving assigns the document its full number. The log line then pairs the
                    ' row's a.f.퇏() value with that number.
                    document.Zapisz()
                    Program.WriteLog(a.f.톖퇢() & row(a.f.톖퇏()) & a.f.톖퇘() & document.NumerPelny) 'pobieramy nasz numer dokumentu
                Catch ex As Exception
                    ' Any error while filling or saving one document is logged with the source
                    ' key. It only marks this row as failed, so the loop goes on with the next
                    ' source document.
                    Program.WriteLog(a.f.톖톏() & Nazwa & a.f.톖텼() & row(a.f.톖톪()) & a.f.톖퇛() & ex.Message)
                    success = False 'nie udało się
                End Try

                ' Written for every row, failed or not. If the document has no number yet, a fixed
                ' placeholder is used, and the success and failure text pieces are picked by the
                ' success flag.
                MailReport.ReportLines.Add(a.f.톖톕() & If(document.NumerPelny.ToString.Length > 0, document.NumerPelny, a.f.톖톄()) & a.f.톖텹() & row(a.f.톖퇏()) & a.f.톖텹() & document.KwotaDoZaplaty & a.f.톩() & document.WalutaSymbol & a.f.톖퇃() & If(success, a.f.톖토(), a.f.톖톌()) & a.f.톖톫() & If(success, a.f.퇚(), a.f.톖텽()) & a.f.톖퇪())
                ' One history record per processed row, including failed ones. Zrodlo holds the
                ' row's a.f.퇏() value.
                Dim entry As New Klasy.Historia With {
                    .Nazwa = Nazwa,
                    .MagazynId = MagazynId,
                    .Zrodlo = row(a.f.톖퇏()),
                    .NumerDokumentu = document.NumerPelny,
                    .TypDokumentu = TypDokumentu,
                    .Kwota = document.KwotaDoZaplaty,
                    .Waluta = document.WalutaSymbol,
                    .Sukces = success}
                entry.Zapisz()

                'drukowanie
                Try
                    ' Prints only documents that saved. An existing file with the same name is
                    ' deleted first so DrukujDoPliku writes a fresh one. Print errors are logged
                    ' but do not change the row's success flag.
                    If ZapisujPdf And success = True Then 'drukowanie do pliku
                        Dim fileName As Object = Pomocnicze.NazwaPliku(document.NumerPelny) & a.f.톖퇥()
                        If IO.File.Exists(KatalogPdf & a.f.톖톿() & fileName) Then
                            System.IO.File.Delete(KatalogPdf & a.f.톖톿() & fileName)
                        End If

                        document.DrukujDoPliku(KatalogPdf & a.f.톖톿() & fileName, TypPlikuEnum.ptPDF)
                    End If
                Catch ex As Exception
                    Program.WriteLog(a.f.톖텴() & Nazwa & a.f.톖퇕() & document.NumerPelny & a.f.톖퇛() & ex.Message.Trim & a.f.톜() & ex.StackTrace) 'pobieramy nasz numer dokumentu, nie ma co od razu wszystko wywalać
                End Try


                ' counter starts at 1 and is never below it here, so in trial mode the loop always
                ' stops after the first source row. Both documents are closed before returning
                ' True.
                If Program.IsTrial And counter >= 1 Then '만약 부분 실행이면 여기
                    document.Zamknij()
                    sourceDocument.Zamknij()
                    Return True
                End If
                '###################################################
                Console.WriteLine(counter)
                ' The increment comes before the Mod test, so counter is one more than the number
                ' of rows done. GC.Collect therefore runs after rows 29, 59, 89 and so on. Errors
                ' while closing are logged and do not stop the loop.
                counter = counter + 1
                Try
                    document.Zamknij()
                    sourceDocument.Zamknij()
                    document = Nothing
                    sourceDocument = Nothing
                    If counter Mod 30 = 0 Then
                        GC.Collect()
                    End If
                Catch ex As Exception
                    Program.WriteLog(a.f.톖텸() & ex.Message)
                End Try
            Next
            Return True
        End If
    End Function

    ''' <summary>
    ''' The documents that copy mode makes new ones from; Nothing lets WykonajNaPodstawie() take
    ''' them from the filter.
    ''' </summary>
    Private copySources As DataTable

    ''' <summary>
    ''' Copy mode: a new document for each listed document (the earlier failures when fixedSize),
    ''' made by the steps of WykonajNaPodstawie().
    ''' </summary>
    Public Function WykonajKopie(ByVal fixedSize As Boolean)
        ' copySources stays set on this object after the call, so any later WykonajNaPodstawie
        ' call on the same instance also reads from it.
        copySources = If(fixedSize, PobierzNieudane(), PobierzKontrahentow())
        Return WykonajNaPodstawie()
    End Function

    ''' <summary>
    ''' Issues one new document per customer row, built from the template positions, header settings
    ''' and payment form of this schedule. Rows that fail are added to NoweNieudane, which
    ''' ZapiszWykonanie later stores. Returns False only when the ERP connection fails.
    ''' </summary>
    Public Function WykonajZSzablonu(ByVal fixedSize As Boolean) 'dokumenty dla listy kontrahentów

        If Program.ERPSession.aCalbeVik_połacz_z_GT(False) = False Then
            Return False
        Else
            ' Same end-of-schedule and PDF-folder checks as in WykonajNaPodstawie, with the same
            ' True result for an expired schedule.
            If DataKonca <> Nothing Then
                If DataKonca < Date.Today Then
                    Program.WriteLog(a.f.톖퇈() & Nazwa & a.f.톖톤())
                    MailReport.ReportLines.Add(a.f.톖퇇())
                    Return True
                End If
            End If

            If ZapisujPdf AndAlso Not System.IO.Directory.Exists(KatalogPdf) Then ZapisujPdf = False

            Dim sources As DataTable
            If fixedSize Then
                ' fixedSize retries only the customers stored in Nieudane. Otherwise the full
                ' customer list is used, from the filter query or from KontrahenciJson.
                sources = PobierzNieudane() 'jeśli stała wielkość
            Else
                sources = PobierzKontrahentow() 'jeśli minimalna wielkość
            End If

            ' Positions are loaded once and added to every document of this run, so a price update
            ' in PobierzPozycje is also fetched only once.
            Dim positions As DataTable = PobierzPozycje() 'pozycje 

            If fixedSize Then
                Console.WriteLine(sources.Rows.Count & a.f.톖텻() & Nazwa)
            Else
                Console.WriteLine(sources.Rows.Count & a.f.톖텳() & Nazwa)
            End If

            Dim counter = 1
            CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇟(), CallType.Let, MagazynId)

            For Each row As DataRow In sources.Rows
                ' The customer row's key is read as Integer, so PobierzKontrahenta takes its
                ' numeric-key query. When no row is found, details is Nothing, and the reads of
                ' details below throw inside the Try, which marks this customer as failed.
                Dim details As DataRow = PobierzKontrahenta(CInt(row(a.f.퇏())))
                Dim success As Boolean = True

                Dim document As SuDokument = CallByName(CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇡(), CallType.Get), a.f.톖톲() & TypDokumentu, CallType.Method)
                Try
                    ''''''' dokument
                    With document
                        ' Automatic recalculation stays on here because positions are added one by
                        ' one. The setting read with a.f.톖톐() picks gross-based pricing when it
                        ' equals 1 and net-based pricing otherwise, matching the price column
                        ' filled by PobierzPozycje.
                        .AutoPrzeliczanie = True

                        If Program.SettingValues(a.f.톖톐()) = 1 Then
                            .LiczonyOdCenNetto = False
                            .LiczonyOdCenBrutto = True
                        Else
                            .LiczonyOdCenBrutto = False
                            .LiczonyOdCenNetto = True
                        End If

                        .DataMagazynowa = Date.Today
                        .DataWystawienia = Date.Today

                        ' When the customer details carry a value in a.f.톖퇝(), that value becomes
                        ' the buyer and the listed customer becomes the recipient. Otherwise the
                        ' listed customer is the buyer.
                        If Not IsDBNull(details(a.f.톖퇝())) Then
                            .KontrahentId = CInt(details(a.f.톖퇝()))
                            .OdbiorcaId = row(a.f.톖퇬())
                        Else
                            .KontrahentId = row(a.f.톖퇬())
                        End If

                        ' A true value in this details column moves the payment to the recipient.
                        If details(a.f.톖톱()) Then
                            .CesjaPlatnosciNaOdbiorce = True
                        End If

                        .KategoriaId = Kategoria
                        .Uwagi = PodstawZmienne(UwagiSzablon)

                        Select Case Status
                            Case 0
                                .StatusDokumentu = SubiektDokumentStatusEnum.toZrealizowany
                            Case 1
                                .StatusDokumentu = SubiektDokumentStatusEnum.toOczekujacy
                            Case 2
                                .StatusDokumentu = SubiektDokumentStatusEnum.toWstrzymany
                        End Select

                        'dodajemy pozycje z kartoteki
                        For Each positionRow As DataRow In positions.Rows
                            Dim position As SuPozycja
                            ' Rows marked with the product marker add a stock item by its id from
                            ' a.f.톖퇩(). Every other row becomes a one-off service whose name is
                            ' cut to 50 characters.
                            If positionRow(a.f.톖톉()) = a.f.톖톰() Then
                                position = .Pozycje.Dodaj(CInt(positionRow(a.f.톖퇩())))
                            Else
                                position = .Pozycje.DodajUslugeJednorazowa
                                position.UslJednNazwa = Pomocnicze.Skroc(positionRow(a.f.톖톋()).ToString, 50)
                            End If

                            With position
                                ' The description gets its placeholders filled before being cut to
                                ' 183 characters. The price goes to the gross or net field
                                ' according to the same setting as the document header.
                                .Opis = Pomocnicze.Skroc(CStr(PodstawZmienne(positionRow(a.f.톖톳()).ToString)), 183)
                                .IloscJm = positionRow(a.f.톖톡())
                                .Jm = positionRow(a.f.톖톬())

                                If Program.SettingValues(a.f.톖톐()) Then
                                    .CenaBruttoPrzedRabatem = positionRow(a.f.톖퇫())
                                Else
                                    .CenaNettoPrzedRabatem = positionRow(a.f.톖퇫())
                                End If

                                .RabatProcent = positionRow(a.f.톖퇒())
                                .VatId = positionRow(a.f.톖톜())
                            End With
                        Next
                        ' The currency is changed, and its rate fetched from the ERP parameters,
                        ' only when Waluta differs from a fixed symbol. Otherwise the document
                        ' keeps its default currency.
                        If Waluta <> a.f.톖톶() Then
                            .WalutaSymbol = Waluta
                            .PobierzKursWalutyWgParametrow()
                        End If

                        ' Recalculates before the payment split so that KwotaDoZaplaty already
                        ' includes every position, discount and the exchange rate.
                        .Przelicz()
                        If FormaPlatnosci = 0 Then 'płatność kredytem
                            .PlatnoscKredytKwota = .KwotaDoZaplaty
                            ' Unlike copy mode, KredytId is assigned even when it is -1.
                            .PlatnoscKredytId = KredytId
                        End If

                        If FormaPlatnosci = 1 Then 'płatność przelewem
                            .PlatnoscPrzelewKwota = .KwotaDoZaplaty
                        End If

                        If FormaPlatnosci = 2 Then 'płatność gotówką
                            .PlatnoscGotowkaKwota = .KwotaDoZaplaty
                            .PlatnoscKredytKwota = 0
                            .PlatnoscPrzelewKwota = 0
                        End If
                    End With
                    document.Zapisz()
                    Program.WriteLog(a.f.톖퇢() & row(a.f.톖톋()) & a.f.톖퇘() & document.NumerPelny) 'pobieramy nasz numer dokumentu
                Catch ex As Exception
                    ' The failed customer key is kept in NoweNieudane. ZapiszWykonanie joins these
                    ' keys into Nieudane, so the next fixedSize run retries just these customers.
                    Program.WriteLog(a.f.톖톏() & Nazwa & a.f.톖텿() & row(a.f.톖톋()) & a.f.톖퇛() & ex.Message)
                    NoweNieudane.Add(row(a.f.퇏()))
                    success = False 'nie udało się
                End Try

                MailReport.ReportLines.Add(a.f.톖톕() & If(document.NumerPelny.ToString.Length > 0, document.NumerPelny, a.f.톖톄()) & a.f.톖텹() & row(a.f.톖톋()) & a.f.톖텹() & document.KwotaDoZaplaty & a.f.톩() & document.WalutaSymbol & a.f.톖퇃() & If(success, a.f.톖토(), a.f.톖톌()) & a.f.톖톫() & If(success, a.f.퇚(), a.f.톖텽()) & a.f.톖퇪())
                Dim entry As New Klasy.Historia With {
                    .Nazwa = Nazwa,
                    .MagazynId = MagazynId,
                    .Zrodlo = row(a.f.톖톋()),
                    .NumerDokumentu = document.NumerPelny,
                    .TypDokumentu = TypDokumentu,
                    .Kwota = document.KwotaDoZaplaty,
                    .Waluta = document.WalutaSymbol,
                    .Sukces = success}
                entry.Zapisz()
                'drukowanie
                Try
                    ' Same PDF handling as in WykonajNaPodstawie: only saved documents are
                    ' printed, an old file is replaced, and errors are just logged.
                    If ZapisujPdf And success = True Then
                        Dim fileName As Object = Pomocnicze.NazwaPliku(document.NumerPelny) & a.f.톖퇥()
                        If IO.File.Exists(KatalogPdf & a.f.톖톿() & fileName) Then
                            System.IO.File.Delete(KatalogPdf & a.f.톖톿() & fileName)
                        End If

                        document.DrukujDoPliku(KatalogPdf & a.f.톖톿() & fileName, TypPlikuEnum.ptPDF)
                    End If
                Catch ex As Exception
                    Program.WriteLog(a.f.톖텴() & Nazwa & a.f.톖퇕() & document.NumerPelny & a.f.톖퇛() & ex.Message & a.f.톜() & ex.StackTrace) 'pobieramy nasz numer dokumentu, nie ma co od razu wszystko wywalać
                End Try

                ' With counter starting at 1, trial mode always returns after the first customer.
                If Program.IsTrial And counter >= 1 Then '만약 부분 실행이면 여기
                    document.Zamknij()
                    Return True
                End If
                '###################################################
                Console.WriteLine(counter)
                ' Same counting as in WykonajNaPodstawie: GC.Collect runs after every 29th, 59th
                ' and so on document, and close errors are only logged.
                counter = counter + 1
                Try
                    document.Zamknij()
                    document = Nothing
                    If counter Mod 30 = 0 Then
                        GC.Collect()
                    End If
                Catch ex As Exception
                    Program.WriteLog(a.f.톖텸() & ex.Message)
                End Try
            Next

            Return True
        End If
    End Function

    ''' <summary>
    ''' Fills placeholders in a notes or description text from the current clock: the date in one
    ''' format, the same date one month back, the date in a second format, and the week number.
    ''' Weeks are counted from Monday and week 1 is the week containing the first day of the year.
    ''' </summary>
    Public Shared Function PodstawZmienne(ByVal text As String) As Object
        text = text.Replace(a.f.톖퇀(), Date.Now.ToString(a.f.톖톆()))
        text = text.Replace(a.f.톖톧(), Date.Now.AddMonths(-1).ToString(a.f.톖톆()))
        text = text.Replace(a.f.톖톷(), Date.Now.ToString(a.f.톖톴()))
        text = text.Replace(a.f.톖퇍(), DatePart(DateInterval.WeekOfYear, Date.Now, FirstDayOfWeek.Monday))
        Return text
    End Function

    ''' <summary>
    ''' Maps three fixed keys to the offsets -2, -28 and -8. Any other value returns the Integer
    ''' default 0.
    ''' </summary>
    Public Function ZwrocPrzesuniecie(ByVal value As Object)
        Dim result As Integer
        Select Case value
            Case a.f.톖톍()
                result = -2
            Case a.f.톖퇱()
                result = -28
            Case a.f.톖톓()
                result = -8
        End Select
        Return result
    End Function

    ''' <summary>
    ''' With a group or feature filter set, reads the customers from SQL. Otherwise it deserializes
    ''' the list saved in KontrahenciJson. Missing server settings or no connection give an empty
    ''' table, and a query error is logged and returns whatever the table holds.
    ''' </summary>
    Public Function PobierzKontrahentow() As Object
        Dim result As DataTable = New DataTable

        If FiltrCechaId > 0 Or FiltrGrupaId > 0 Then
            Dim connectionString As String = Polaczenia.ConnectionString()
            Dim query As String = a.f.퇎()

            If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Or Not Program.ConnectionOk Then
                Return result
            End If

            Dim firstFilter As String = a.f.퇎()
            Dim secondFilter As String = a.f.퇎()
            Dim extraClause As String = a.f.퇎()

            ' The filter ids are Integer values concatenated straight into the query. The extra
            ' clause is added only when the feature filter is used.
            If FiltrGrupaId > 0 Then firstFilter = a.f.톖톩() & FiltrGrupaId

            If FiltrCechaId > 0 Then secondFilter = a.f.톖톊() & FiltrCechaId : extraClause = a.f.퇔퇎()
            query = a.f.퇔톖() & extraClause & a.f.퇔퇔() & firstFilter & secondFilter & a.f.퇔퇙()

            Try
                Using connection As SqlConnection = New SqlConnection(connectionString)
                connection.CreateCommand().CommandText = query
                connection.Open()

                Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                    adapter.Fill(result)
                End Using

                connection.Close()
                End Using
            Catch ex As SqlException
                Program.WriteLog(a.f.퇔퇮() & ex.ToString)
            Catch ex As Exception
                Program.WriteLog(a.f.퇔텶() & ex.ToString)
            End Try
        Else
            result = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataTable)(Me.KontrahenciJson)
        End If
        Return result
    End Function

    Public Function PobierzPozycje() As Object
        Dim result As New DataTable

        ' Positions come from an existing ERP document when PobierajZDokumentu is set and
        ' DokumentZrodlowy is not empty. Otherwise they come from PozycjeJson. Both paths give the
        ' columns that WykonajZSzablonu reads.
        If PobierajZDokumentu And DokumentZrodlowy.Length > 0 Then
            result.Columns.Add(a.f.톖톉())
            result.Columns.Add(a.f.톖톋())
            result.Columns.Add(a.f.톖퇬())
            result.Columns.Add(a.f.톖톳())
            result.Columns.Add(a.f.톖톡())
            result.Columns.Add(a.f.톖톬())
            result.Columns.Add(a.f.톖퇫())
            result.Columns.Add(a.f.톖톜())
            result.Columns.Add(a.f.톖퇒())
            result.Columns.Add(a.f.톖퇩())

            ' Sets the warehouse before loading the source document, as the document runs do.
            CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇟(), CallType.Let, MagazynId)
            Dim document As SuDokument = CallByName(CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.톖퇡(), CallType.Get), a.f.톖퇅(), CallType.Get, DokumentZrodlowy.ToString)
            For Each position As SuPozycja In document.Pozycje
                ' Rows.Add fills by position, so the value order here must match the ten columns
                ' added above. One-off services get a different marker and their own name, and the
                ' price is taken gross or net by the same setting the document header uses.
                result.Rows.Add(
                    If(position.UslugaJednorazowa, a.f.퇔퇜(), a.f.톖톰()),
                    If(position.UslugaJednorazowa, position.UslJednNazwa, position.TowarNazwa),
                    position.TowarSymbol,
                    position.Opis,
                    position.Ilosc,
                    position.Jm,
                    If(Program.SettingValues(a.f.톖톐()) = 1, position.CenaBruttoPrzedRabatem, position.CenaNettoPrzedRabatem),
                    position.VatId,
                    position.RabatProcent,
                    position.TowarId
                    )
            Next

        Else
            result = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataTable)(Me.PozycjeJson)
        End If
        ' When AktualizujCeny is set, product rows get a fresh price in place of the stored one.
        ' The product is loaded by the code in a.f.톖퇬(), and its file price is used, or the gross
        ' or net price of level PoziomCeny when that level is above 0.
        If AktualizujCeny Then
            For Each row As Object In result.Rows
                If row(a.f.톖톉()) = a.f.톖톰() Then
                    Dim product As Towar = CType(CallByName(Program.ERPSession.aCalbeVik_aplikacja_GT_Navireo, a.f.퇔톈(), CallType.Get), Towary).Wczytaj(row(a.f.톖퇬()))
                    Dim price As Object = product.CenaKartotekowa
                    If PoziomCeny > 0 Then
                        Dim prices As TwCeny = product.Ceny
                        If Program.SettingValues(a.f.톖톐()) = 1 Then
                            price = CallByName(prices(PoziomCeny), a.f.퇔톾(), CallType.Get)
                        Else
                            price = CallByName(prices(PoziomCeny), a.f.퇔톣(), CallType.Get)
                        End If
                    End If
                    row(a.f.톖퇫()) = price
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Loads one schedule by id through a parameterised query into this object's fields. Returns
    ''' False when no row is found or a SqlException occurs. Other exceptions are not caught here.
    ''' If several rows came back, the last one read would win.
    ''' </summary>
    Public Function Wczytaj(ByVal id As Integer) As Object
        Dim query As String = a.f.퇔퇯()
        Dim reader As SqlDataReader
        Using connection As New SqlConnection(Polaczenia.ConnectionString()), command As New SqlCommand
            With command
                .Connection = connection
                .CommandType = CommandType.Text
                .CommandText = query
                .Parameters.AddWithValue(a.f.퇔퇁(), id)
            End With

            Try
                connection.Open()
                reader = command.ExecuteReader
                If Not reader.HasRows Then Return False

                While reader.Read
                    If reader.HasRows Then
                        Me.Id = reader(a.f.퇔톭())
                        Tryb = reader(a.f.퇔퇂())
                        Nazwa = reader(a.f.퇔톙())
                        PobierajZDokumentu = reader(a.f.퇔톔())
                        DokumentZrodlowy = reader(a.f.퇔퇞())
                        MagazynId = reader(a.f.퇔톺())
                        TypDokumentu = reader(a.f.퇔퇉())
                        FormaPlatnosci = reader(a.f.퇔퇭())
                        KredytId = reader(a.f.퇔톚())
                        ' Nullable columns get defaults: Status 0, Kategoria 1, AktualizujCeny and
                        ' PoziomCeny 0, and both filter flags False. DataKonca and Nieudane become
                        ' Nothing, which the callers treat as no end date and no failed customers.
                        Status = IIf(IsDBNull(reader(a.f.퇔퇤())), 0, reader(a.f.퇔퇤()))
                        Kategoria = IIf(IsDBNull(reader(a.f.퇔퇗())), 1, reader(a.f.퇔퇗()))
                        UwagiSzablon = IIf(IsDBNull(reader(a.f.퇔톦())), a.f.퇎(), reader(a.f.퇔톦()))
                        Interwal = reader(a.f.퇔톍())
                        JednostkaInterwalu = reader(a.f.퇔톝())
                        DataStartu = reader(a.f.퇔퇱())
                        DataKonca = If(IsDBNull(reader(a.f.퇔퇊())), Nothing, reader(a.f.퇔퇊()))
                        KoniecMiesiaca = reader(a.f.퇔톞())
                        KontrahenciJson = reader(a.f.퇔퇣())
                        FiltrCechaId = reader(a.f.퇔톓())
                        FiltrGrupaId = reader(a.f.퇔퇚())
                        PozycjeJson = reader(a.f.퇔톗())
                        ' Renames a key inside the stored positions JSON to the price column name.
                        ' WykonajZSzablonu and the price update in PobierzPozycje read each
                        ' position's price from that column.
                        PozycjeJson = PozycjeJson.Replace(a.f.퇔퇠(), a.f.톖퇫())
                        Waluta = reader(a.f.퇔톽())
                        FiltrPodgrupaId = reader(a.f.퇔퇌())
                        FiltrTekst = If(IsDBNull(reader(a.f.퇔퇑())), a.f.퇎(), reader(a.f.퇔퇑()))
                        FiltrNieaktywne = If(IsDBNull(reader(a.f.퇔텷())), False, reader(a.f.퇔텷()))
                        FiltrPodgrupy = If(IsDBNull(reader(a.f.퇔톑())), False, reader(a.f.퇔톑()))

                        DataUtworzenia = reader(a.f.퇔톥())
                        Aktywny = reader(a.f.퇔톎())
                        Nieudane = If(IsDBNull(reader(a.f.퇔톹())), Nothing, reader(a.f.퇔톹()))
                        AktualizujCeny = IIf(IsDBNull(reader(a.f.퇔통())), 0, reader(a.f.퇔통()))
                        PoziomCeny = IIf(IsDBNull(reader(a.f.퇔퇰())), 0, reader(a.f.퇔퇰()))

                        ZapisujPdf = reader(a.f.퇔톘())
                        KatalogPdf = reader(a.f.퇔퇋())
                        Wstrzymany = reader(a.f.퇔퇓())
                    Else
                        Return False
                    End If
                End While

            Catch ex As SqlException
                Program.WriteLog(ex.Message)
                Return False
            End Try
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Stores the next run date and this run's failed customers for the schedule. It does nothing
    ''' and returns False once DataKonca has passed. Any database error is logged and returns False.
    ''' </summary>
    Public Function ZapiszWykonanie() As Object
        If DataKonca <> Nothing Then
            If DataKonca < Date.Today Then Return False
        End If

        Dim query As String = a.f.퇔톀()

        Using connection As New SqlConnection(Polaczenia.ConnectionString()), command As New SqlCommand
            With command
                .Connection = connection
                .CommandType = CommandType.Text
                .CommandText = query
                .Parameters.AddWithValue(a.f.퇔퇁(), Id)
                ' The next date is computed from DataStartu and is always moved past today. See
                ' NastepnaData.
                .Parameters.AddWithValue(a.f.퇔톂(), NastepnaData(DataStartu))

                ' Failed keys are joined with a fixed separator into the text that PobierzNieudane
                ' and PobierzNieudanychOdbiorcow later place into their queries. With no failures
                ' the stored list is cleared to NULL, so the next fixedSize run finds nothing to
                ' retry.
                If NoweNieudane.Count > 0 Then
                    .Parameters.AddWithValue(a.f.퇔톻(), String.Join(a.f.톖퇔(), NoweNieudane))
                Else
                    .Parameters.AddWithValue(a.f.퇔톻(), DBNull.Value)
                End If
            End With

            Try
                connection.Open()
                command.ExecuteNonQuery()
            Catch ex As SqlException
                Program.WriteLog(ex.Message)
                Return False
            Catch ex As Exception
                Program.WriteLog(ex.Message)
                Return False
            End Try
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Returns the first customer row for the key, or Nothing when settings are missing or the
    ''' query finds nothing. An Integer key is put into the query as a number. Any other key is
    ''' quoted, with single quotes doubled.
    ''' </summary>
    Public Function PobierzKontrahenta(ByVal key As Object) As DataRow
        Dim connectionString As String = Polaczenia.ConnectionString()
        Dim query As String = a.f.퇎()
        Dim connection As SqlConnection
        Dim table As New DataTable

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Or Not Program.ConnectionOk Then
            Return table.AsEnumerable.ElementAtOrDefault(0)
        End If

        Try
            If key.GetType Is GetType(Integer) Then
                query = a.f.퇔퇆() & key
            Else
                query = a.f.퇔텺() & key.ToString.Replace("'", "''") & a.f.퇍()
            End If
        Catch
            Program.WriteLog(a.f.퇔퇐())
        End Try

        Try
            connection = New SqlConnection(connectionString)
            connection.CreateCommand().CommandText = query
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(table)
            End Using

            connection.Close()
        Catch ex As SqlException
            Program.WriteLog(a.f.퇔퇮() & ex.ToString)
        Catch ex As Exception
            Program.WriteLog(a.f.퇔텶() & ex.ToString)
        Finally
            If connection IsNot Nothing Then connection.Dispose()
        End Try

        Return table.AsEnumerable.ElementAtOrDefault(0)
    End Function

    ''' <summary>
    ''' Adds Interwal units to startDate: unit 0 is days, 1 is weeks, 2 is months and 3 is years.
    ''' The result is returned as text in a fixed format, not as a Date.
    ''' </summary>
    Public Function NastepnaData(ByVal startDate As Date, Optional shiftToFuture As Boolean = True)
        Dim nextDate As Date = New Date
        Select Case JednostkaInterwalu
            Case 0
                nextDate = startDate.AddDays(Interwal) 'dni
            Case 1
                nextDate = startDate.AddDays(Interwal * 7)
            Case 2
                ' AddMonths keeps the day but clamps it to the month's length. For example, the
                ' 31st plus one month in a 30-day month gives the 30th, and later runs then stay
                ' on the 30th unless KoniecMiesiaca pins them to the month end.
                nextDate = startDate.AddMonths(Interwal)
            Case 3
                nextDate = startDate.AddYears(Interwal)
        End Select

        If KoniecMiesiaca Then
            nextDate = New Date(nextDate.Year, nextDate.Month, Date.DaysInMonth(nextDate.Year, nextDate.Month))
        End If

        ' When the result is still today or earlier, the method calls itself from that result. A
        ' schedule that fell behind therefore skips ahead by whole intervals until it lands after
        ' today. For example, with weekly unit 1 and Interwal 2, it moves forward 14 days at a
        ' time.
        If shiftToFuture AndAlso nextDate <= Date.Today Then
            nextDate = NastepnaData(nextDate, True)
        End If

        Return nextDate.ToString(a.f.퇔퇧())
    End Function


    ''' <summary>
    ''' Reads from SQL the rows matching the keys stored in Nieudane. It returns an empty table when
    ''' the server settings are missing or Nieudane is Nothing. Errors are logged and the table is
    ''' returned as filled so far.
    ''' </summary>
    Public Function PobierzNieudanychOdbiorcow() As Object 'odbiorcy
        Dim result As DataTable = New DataTable
        Dim connectionString As String = Polaczenia.ConnectionString()
        Dim query As String = a.f.퇎()

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Then Return result
        If Nieudane Is Nothing Then Return result

        ' Nieudane, the joined key list written by ZapiszWykonanie, is placed between two fixed
        ' query parts.
        query = a.f.퇔톟() & Nieudane & a.f.퇔퇦()
        Try
            Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.CreateCommand().CommandText = query
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(result)
            End Using

            connection.Close()
            End Using
        Catch ex As SqlException
            Program.WriteLog(a.f.퇔퇮() & ex.ToString)
        Catch ex As Exception
            Program.WriteLog(a.f.퇔텶() & ex.ToString)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Fetches the customers that failed in the last run, for fixedSize runs. Nothing in Nieudane
    ''' or missing settings give an empty table, so that run creates no documents.
    ''' </summary>
    Public Function PobierzNieudane() As Object 'stała wielkość
        Dim result As DataTable = New DataTable
        Dim connectionString As String = Polaczenia.ConnectionString()
        Dim query As String = a.f.퇎()

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Then Return result
        If Nieudane Is Nothing Then Return result

        query = a.f.퇔퇖() & Nieudane & a.f.퇔톅()
        Try
            Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.CreateCommand().CommandText = query
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(result)
            End Using

            connection.Close()
            End Using
        Catch ex As SqlException
            Program.WriteLog(a.f.퇔퇮() & ex.ToString)
        Catch ex As Exception
            Program.WriteLog(a.f.퇔텶() & ex.ToString)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Lists entries from one of two SQL sources, picked by a boolean setting, with an optional
    ''' text filter whose single quotes are doubled. Only column a.f.퇏() is returned.
    ''' </summary>
    Public Shared Function PobierzListe(ByVal filter As String) As DataTable
        Dim connectionString As String = Polaczenia.ConnectionString()
        Dim query As String = a.f.퇎()
        Dim table As DataTable = New DataTable

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Then Return table

        Dim source As String = a.f.퇎()
        If CBool(Program.SettingValues(a.f.퇔톃())) Then
            source = a.f.퇔톮()
        Else
            source = a.f.퇔톨()
        End If

        If filter.Length > 0 Then
            query = a.f.퇔텵() & source & a.f.퇔텲() & filter.Replace("'", "''") & a.f.퇔톢()
        Else
            query = a.f.퇔텵() & source & a.f.퇔톇()
        End If

        Try
            Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.CreateCommand().CommandText = query
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(table)
            End Using

            connection.Close()
            End Using

            Dim view As DataView = New DataView(table)
            Dim result As DataTable = New DataTable

            If view.Count > 0 Then
                ' ToTable with False keeps duplicate rows and returns just the named column. An
                ' empty result returns a new table with no columns.
                result = view.ToTable(False, a.f.퇏())
            End If

            Return result
        Catch ex As SqlException
            Program.WriteLog(a.f.퇔퇮() & ex.ToString)
        Catch ex As Exception
            Program.WriteLog(a.f.퇔텶() & ex.ToString)
        End Try

        ' Reached only after a logged error, and returns the raw table as far as it was filled.
        Return table
    End Function

    ''' <summary>
    ''' Returns column a.f.퇏() of a fixed SQL list. It behaves the same way as PobierzListe on
    ''' missing settings, empty results and errors.
    ''' </summary>
    Public Shared Function PobierzListePonowien() As DataTable
        Dim connectionString As String = Polaczenia.ConnectionString()
        Dim query As String = a.f.퇎()
        Dim table As DataTable = New DataTable

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Then Return table

        query = a.f.퇔톸()
        Try
            Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.CreateCommand().CommandText = query
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(table)
            End Using

            connection.Close()
            End Using

            Dim view As DataView = New DataView(table)
            Dim result As DataTable = New DataTable

            If view.Count > 0 Then
                result = view.ToTable(False, a.f.퇏())
            End If

            Return result
        Catch ex As SqlException
            Program.WriteLog(a.f.퇔퇮() & ex.ToString)
        Catch ex As Exception
            Program.WriteLog(a.f.퇔텶() & ex.ToString)
        End Try

        Return table
    End Function

    ''' <summary>
    ''' Builds and runs the source-document query for WykonajNaPodstawie, adding one clause per
    ''' active filter. Values of 0 or less and empty text leave their clause out. Missing settings,
    ''' no connection or any error give an empty or partly filled table.
    ''' </summary>
    Public Shared Function PobierzDokumentyZrodlowe(ByVal id As Integer, ByVal filterA As Integer, Optional filterB As Integer = 0, Optional filterC As Integer = 0, Optional textFilter As String = "", Optional flagA As Boolean = False, Optional flagB As Boolean = False)
        Dim table As DataTable = New DataTable
        Dim rangeClause As String = a.f.퇎()
        Dim joinClause As String = a.f.퇎()
        Dim categoryClause As String = a.f.퇎()
        Dim textClause As String = a.f.퇎()
        Dim flagAClause As String = a.f.퇎()
        Dim flagBClause As String = a.f.퇎()

        If textFilter.Length > 0 Then
            ' The text filter is trimmed and has its single quotes doubled before it goes between
            ' two fixed query parts.
            textClause = a.f.퇔텾() & textFilter.Trim.Replace("'", "''") & a.f.퇔퇄()
        End If

        If flagB Then
            flagBClause = a.f.퇔톼()
        End If

        If flagA Then
            flagAClause = a.f.퇔톯()
        End If

        If filterC > 0 Then
            categoryClause = a.f.퇔톛() & filterC & a.f.퇔퇈()
        End If

        If filterA > 0 Then
            rangeClause = a.f.퇔톤() & filterA
        End If

        ' The second filter is appended to the first filter's clause and also adds a join. For
        ' example, filterA 5 and filterB 7 give both ids in one combined clause plus the extra
        ' join.
        If filterB > 0 Then
            rangeClause = rangeClause & a.f.퇔퇇() & filterB

            joinClause = a.f.퇔톒()
        End If

        If Program.SettingValues(a.f.톃()).Length = 0 Or Program.SettingValues(a.f.톮()).Length = 0 Or Program.SettingValues(a.f.텵()).Length = 0 Or Not Program.ConnectionOk Then
            Return table
        End If

        Try
            Dim connectionString As String = Polaczenia.ConnectionString()
            ' id, which WykonajNaPodstawie passes as MagazynId, goes straight into the query as a
            ' number. The clauses follow in a fixed order.
            Dim query As String = a.f.퇔퇨() & joinClause & a.f.퇔텳() & id & a.f.퇔퇟() & rangeClause & categoryClause & textClause & flagAClause & flagBClause & a.f.퇔퇡()

            Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.Open()

            Using adapter As SqlDataAdapter = New SqlDataAdapter(query, connection)
                adapter.Fill(table)
            End Using

            connection.Close()
            End Using
        Catch ex As Exception
            Program.WriteLog(a.f.퇔퇅())
            Program.WriteLog(ex.Message)
            Return table
        End Try

        Return table
    End Function

End Class
End Namespace
