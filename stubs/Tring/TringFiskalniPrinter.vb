' Stand-in for the Tring fiscal printer driver (Tring.Fiscal.Driver.dll), which sends receipts and
' reports to a Tring fiscal server and its printer. No printer can be had here, so this class is
' the device: each command it is sent is written as a readable document to the spool folder
' (environment variable SMARTPOS_SPOOL, default <temp>/SmartPOS-spool), one file per document,
' and every fiscal document is kept in a journal file there. Receipt numbers count up from the
' journal, and totals, change, cash in the drawer and report sums are computed from what was sent.

Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Global.Tring.Fiscal.Driver

    Public Class TringFiskalniPrinter

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private Shared ReadOnly Utf8 As New UTF8Encoding(False)
        Private _host As String = ""
        Private _port As Integer
        Private _folder As String
        Private _spreman As Boolean

        ''' <summary>One journal line: kind (R receipt, RR refund, U cash entry, Z daily report).</summary>
        Private Class Zapis
            Public Vrsta As String
            Public Broj As Integer
            Public Datum As Date
            Public Iznos As Decimal
            Public Gotovina As Decimal
            Public Dokument As String
        End Class

        ''' <summary>
        ''' Neither indeks nor lozinka is checked, and host and port serve only to name the journal
        ''' and document files; nothing is contacted, so this returns True whenever the spool folder
        ''' can be created, where a driver that sends to a fiscal server would first have to reach
        ''' it.
        ''' </summary>
        Public Function Inicijalizacija(host As String, port As Integer, indeks As Integer, lozinka As String) As Boolean
            _host = host
            _port = port
            Try
                Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
                If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
                Directory.CreateDirectory(folder)
                _folder = folder
                _spreman = True
            Catch ex As Exception
                _spreman = False
            End Try
            Return _spreman
        End Function

        Public Function StampatiFiskalniRacun(racun As Racun) As KasaOdgovor
            Return IspisiRacun(racun, False)
        End Function

        Public Function StampatiReklamiraniRacun(racun As Racun) As KasaOdgovor
            Return IspisiRacun(racun, True)
        End Function

        Public Function StampatiDuplikatFiskalnogRacuna(brojRacuna As String) As KasaOdgovor
            If Not _spreman Then Return KasaOdgovor.Greska("Printer nije inicijaliziran")
            Dim broj As Integer
            If Not Integer.TryParse(Trim(brojRacuna), broj) Then Return KasaOdgovor.Greska("Neispravan broj racuna: " & brojRacuna)
            Dim izvorni = Journal().FindLast(Function(z) z.Vrsta = "R" AndAlso z.Broj = broj)
            If izvorni Is Nothing Then Return KasaOdgovor.Greska("Racun " & broj & " ne postoji")

            Dim sb As New StringBuilder
            sb.AppendLine("Komanda: StampatiDuplikatFiskalnogRacuna " & broj)
            sb.AppendLine("DUPLIKAT")
            Dim put = Path.Combine(_folder, izvorni.Dokument)
            If File.Exists(put) Then sb.Append(File.ReadAllText(put))
            Pisi("Duplikat", sb.ToString)

            Dim o As New KasaOdgovor With {.VrstaOdgovora = VrsteOdgovora.ODGOVOR_OK}
            o.Dodaj("BrojFiskalnogRacuna", broj)
            o.Dodaj("IznosRacuna", izvorni.Iznos)
            Return o
        End Function

        Public Function StampatiDnevniIzvjestaj() As KasaOdgovor
            Return Izvjestaj(True)
        End Function

        Public Function StampatiPresjekStanja() As KasaOdgovor
            Return Izvjestaj(False)
        End Function

        Public Function StampatiPeriodicniIzvjestaj(odDatuma As Date, doDatuma As Date) As KasaOdgovor
            If Not _spreman Then Return KasaOdgovor.Greska("Printer nije inicijaliziran")
            If doDatuma.Date < odDatuma.Date Then Return KasaOdgovor.Greska("Pogresan period")
            Dim zapisi = Journal().FindAll(Function(z) z.Datum.Date >= odDatuma.Date AndAlso z.Datum.Date <= doDatuma.Date)
            Dim naslov = "PERIODICNI IZVJESTAJ " & odDatuma.ToString("dd.MM.yyyy", Inv) & " - " & doDatuma.ToString("dd.MM.yyyy", Inv)
            Dim o = Zbroj("StampatiPeriodicniIzvjestaj", naslov, zapisi)
            o.Dodaj("BrojDnevnihIzvjestaja", zapisi.FindAll(Function(z) z.Vrsta = "Z").Count)
            Return o
        End Function

        Public Function UnosNovca(vrsta As VrstePlacanja, iznos As Double) As KasaOdgovor
            If Not _spreman Then Return KasaOdgovor.Greska("Printer nije inicijaliziran")
            Dim d = Math.Round(CDec(iznos), 2)
            If d = 0D Then Return KasaOdgovor.Greska("Iznos je 0")
            Dim gotovina = GotovinaUKasi()
            If gotovina + d < 0D Then Return KasaOdgovor.Greska("Nema dovoljno gotovine u kasi")

            Dim sb As New StringBuilder
            sb.AppendLine("Komanda: UnosNovca " & vrsta.ToString)
            sb.AppendLine(If(d > 0D, "UPLATA U KASU", "ISPLATA IZ KASE") & " " & Fmt(Math.Abs(d)))
            sb.AppendLine("GOTOVINA U KASI " & Fmt(gotovina + d))
            Dim sada = Date.Now
            Dim dok = Pisi("UnosNovca", sb.ToString)
            Upisi(New Zapis With {.Vrsta = "U", .Broj = 0, .Datum = sada, .Iznos = d, .Gotovina = d, .Dokument = dok})

            Dim o As New KasaOdgovor With {.VrstaOdgovora = VrsteOdgovora.ODGOVOR_OK}
            o.Dodaj("Iznos", d)
            o.Dodaj("GotovinaUKasi", gotovina + d)
            Return o
        End Function

        Private Function IspisiRacun(r As Racun, reklamirani As Boolean) As KasaOdgovor
            If Not _spreman Then Return KasaOdgovor.Greska("Printer nije inicijaliziran")
            If r Is Nothing OrElse r.Stavke.Count = 0 Then Return KasaOdgovor.Greska("Racun nema stavki")
            Dim journalZapisi = Journal()

            ' A refund is sent with negated quantities and payments; the device prints it with
            ' positive amounts and takes it off the day's turnover.
            Dim ukupno As Decimal = 0D
            For Each s In r.Stavke
                If s.Artikal Is Nothing Then Return KasaOdgovor.Greska("Stavka bez artikla")
                ukupno += s.Iznos
            Next
            If reklamirani Then ukupno = Math.Abs(ukupno)
            If ukupno <= 0D Then Return KasaOdgovor.Greska("Iznos racuna mora biti veci od 0")

            Dim izvorni As Integer = 0
            If reklamirani Then
                Integer.TryParse(Trim(r.BrojRacuna), izvorni)
                Dim broj = izvorni
                If Not journalZapisi.Exists(Function(z) z.Vrsta = "R" AndAlso z.Broj = broj) Then
                    Return KasaOdgovor.Greska("Originalni racun " & r.BrojRacuna & " ne postoji")
                End If
            End If

            Dim placanja As New List(Of KeyValuePair(Of VrstePlacanja, Decimal))
            For Each p In r.Placanja
                placanja.Add(New KeyValuePair(Of VrstePlacanja, Decimal)(p.Key, Math.Round(If(reklamirani, Math.Abs(p.Value), p.Value), 2)))
            Next
            If placanja.Count = 0 Then placanja.Add(New KeyValuePair(Of VrstePlacanja, Decimal)(VrstePlacanja.Gotovinsko, ukupno))
            Dim placeno As Decimal = 0D, gotovina As Decimal = 0D
            For Each p In placanja
                placeno += p.Value
                If JeGotovina(p.Key) Then gotovina += p.Value
            Next
            If placeno < ukupno Then Return KasaOdgovor.Greska("Placeno " & Fmt(placeno) & " je manje od iznosa racuna " & Fmt(ukupno))
            Dim povrat = placeno - ukupno
            If povrat > gotovina Then Return KasaOdgovor.Greska("Povrat je veci od gotovinskog placanja")
            gotovina -= povrat

            Dim vrsta = If(reklamirani, "RR", "R")
            Dim novi = 1
            For Each z In journalZapisi
                If z.Vrsta = vrsta AndAlso z.Broj >= novi Then novi = z.Broj + 1
            Next
            Dim sada = Date.Now

            Dim sb As New StringBuilder
            sb.AppendLine("Komanda: " & If(reklamirani, "StampatiReklamiraniRacun", "StampatiFiskalniRacun"))
            sb.AppendLine(If(reklamirani, "REKLAMIRANI RACUN br. ", "FISKALNI RACUN br. ") & novi & "   " & sada.ToString("dd.MM.yyyy HH:mm:ss", Inv))
            If reklamirani Then sb.AppendLine("Za racun br. " & izvorni)
            sb.AppendLine("BrojRacuna: " & r.BrojRacuna)
            If r.Napomena <> "" Then sb.AppendLine("Napomena: " & r.Napomena)
            If r.Kupac IsNot Nothing Then
                With r.Kupac
                    sb.AppendLine("Kupac: " & .Naziv & ", " & .Adresa & ", " & .PostanskiBroj & " " & .Grad & ", PDV " & .PDVbroj & ", ID " & .IDbroj)
                End With
            End If
            Dim pdv As Decimal = 0D
            For Each s In r.Stavke
                Dim a = s.Artikal
                Dim iznosStavke = If(reklamirani, Math.Abs(s.Iznos), s.Iznos)
                sb.AppendLine(String.Format(Inv, "{0} {1} {2} {3:0.000} x {4:0.00}{5} = {6:0.00} [{7}]", a.Sifra, a.Naziv, a.JM,
                              If(reklamirani, Math.Abs(s.Kolicina), s.Kolicina), a.Cijena,
                              If(s.Rabat <> 0D, String.Format(Inv, " -{0:0.00}%", s.Rabat), ""), iznosStavke, a.Stopa))
                Dim posto = StopaPosto(a.Stopa)
                pdv += Math.Round(iznosStavke * posto / (100D + posto), 2, MidpointRounding.AwayFromZero)
            Next
            sb.AppendLine("UKUPNO " & Fmt(ukupno))
            sb.AppendLine("PDV " & Fmt(pdv))
            For Each p In placanja
                sb.AppendLine(p.Key.ToString & " " & Fmt(p.Value))
            Next
            If povrat > 0D Then sb.AppendLine("Povrat " & Fmt(povrat))
            Dim dok = Pisi(If(reklamirani, "ReklamiraniRacun", "FiskalniRacun"), sb.ToString)

            Dim predznak = If(reklamirani, -1D, 1D)
            Upisi(New Zapis With {.Vrsta = vrsta, .Broj = novi, .Datum = sada, .Iznos = predznak * ukupno, .Gotovina = predznak * gotovina, .Dokument = dok})

            Dim o As New KasaOdgovor With {.VrstaOdgovora = VrsteOdgovora.ODGOVOR_OK}
            o.Dodaj("BrojFiskalnogRacuna", novi)
            o.Dodaj("DatumFiskalnogRacuna", sada.ToString("d.M.yy", Inv))
            o.Dodaj("VrijemeFiskalnogRacuna", sada.ToString("H:mm", Inv))
            o.Dodaj("IznosRacuna", ukupno)
            o.Dodaj("Povrat", povrat)
            Return o
        End Function

        Private Function Izvjestaj(dnevni As Boolean) As KasaOdgovor
            If Not _spreman Then Return KasaOdgovor.Greska("Printer nije inicijaliziran")
            Dim zapisi = Journal()
            Dim zadnjiZ = zapisi.FindLastIndex(Function(z) z.Vrsta = "Z")
            Dim brojZ = If(zadnjiZ >= 0, zapisi(zadnjiZ).Broj, 0) + 1
            Dim odZadnjeg = zapisi.GetRange(zadnjiZ + 1, zapisi.Count - zadnjiZ - 1)
            Dim o As KasaOdgovor
            If dnevni Then
                o = Zbroj("StampatiDnevniIzvjestaj", "DNEVNI IZVJESTAJ br. " & brojZ, odZadnjeg)
                Dim ukupno = odZadnjeg.Where(Function(z) z.Vrsta = "R" OrElse z.Vrsta = "RR").Sum(Function(z) z.Iznos)
                Upisi(New Zapis With {.Vrsta = "Z", .Broj = brojZ, .Datum = Date.Now, .Iznos = ukupno, .Gotovina = 0D, .Dokument = _zadnjiDokument})
                o.Dodaj("BrojDnevnogIzvjestaja", brojZ)
            Else
                o = Zbroj("StampatiPresjekStanja", "PRESJEK STANJA", odZadnjeg)
            End If
            Return o
        End Function

        ''' <summary>Writes a report of the receipts, refunds and cash entries given and answers with their sums.</summary>
        Private Function Zbroj(komanda As String, naslov As String, zapisi As List(Of Zapis)) As KasaOdgovor
            Dim racuni = zapisi.FindAll(Function(z) z.Vrsta = "R")
            Dim reklamirani = zapisi.FindAll(Function(z) z.Vrsta = "RR")
            Dim promet = racuni.Sum(Function(z) z.Iznos)
            Dim povrati = -reklamirani.Sum(Function(z) z.Iznos)
            Dim gotovina = zapisi.Where(Function(z) z.Vrsta <> "Z").Sum(Function(z) z.Gotovina)

            Dim sb As New StringBuilder
            sb.AppendLine("Komanda: " & komanda)
            sb.AppendLine(naslov & "   " & Date.Now.ToString("dd.MM.yyyy HH:mm:ss", Inv))
            sb.AppendLine("Broj racuna " & racuni.Count & (If(racuni.Count > 0, " (" & racuni.First.Broj & " - " & racuni.Last.Broj & ")", "")))
            sb.AppendLine("Promet " & Fmt(promet))
            sb.AppendLine("Broj reklamiranih racuna " & reklamirani.Count)
            sb.AppendLine("Reklamirano " & Fmt(povrati))
            sb.AppendLine("Ukupno " & Fmt(promet - povrati))
            sb.AppendLine("Gotovina u kasi " & Fmt(gotovina))
            Pisi(komanda.Replace("Stampati", ""), sb.ToString)

            Dim o As New KasaOdgovor With {.VrstaOdgovora = VrsteOdgovora.ODGOVOR_OK}
            o.Dodaj("BrojRacuna", racuni.Count)
            o.Dodaj("Promet", promet)
            o.Dodaj("BrojReklamiranihRacuna", reklamirani.Count)
            o.Dodaj("Reklamirano", povrati)
            o.Dodaj("Ukupno", promet - povrati)
            o.Dodaj("GotovinaUKasi", gotovina)
            Return o
        End Function

        Private Function GotovinaUKasi() As Decimal
            Dim zapisi = Journal()
            Dim zadnjiZ = zapisi.FindLastIndex(Function(z) z.Vrsta = "Z")
            Dim g As Decimal = 0D
            For i = zadnjiZ + 1 To zapisi.Count - 1
                g += zapisi(i).Gotovina
            Next
            Return g
        End Function

        Private Shared Function JeGotovina(v As VrstePlacanja) As Boolean
            Return v = VrstePlacanja.Gotovinsko OrElse v = VrstePlacanja.PLACANJE_GOTOVINA
        End Function

        Private Shared Function StopaPosto(s As VrstePoreskihStopa) As Decimal
            Select Case s
                Case VrstePoreskihStopa.RedovniPDV_23Posto : Return 23D
            End Select
            Return 0D
        End Function

        Private Shared Function Fmt(d As Decimal) As String
            Return d.ToString("0.00", Inv)
        End Function

        Private ReadOnly Property JournalPut As String
            Get
                Return Path.Combine(_folder, "Tring-" & BezZnakova(_host) & "-" & _port & "-journal.txt")
            End Get
        End Property

        Private Shared Function BezZnakova(s As String) As String
            For Each c In Path.GetInvalidFileNameChars()
                s = s.Replace(c, "_"c)
            Next
            Return s
        End Function

        Private Function Journal() As List(Of Zapis)
            Dim l As New List(Of Zapis)
            If Not File.Exists(JournalPut) Then Return l
            For Each linija In File.ReadAllLines(JournalPut, Utf8)
                Dim d = linija.Split(ControlChars.Tab)
                If d.Length < 6 Then Continue For
                l.Add(New Zapis With {.Vrsta = d(0), .Broj = Integer.Parse(d(1), Inv),
                      .Datum = Date.ParseExact(d(2), "yyyy-MM-dd HH:mm:ss", Inv),
                      .Iznos = Decimal.Parse(d(3), Inv), .Gotovina = Decimal.Parse(d(4), Inv), .Dokument = d(5)})
            Next
            Return l
        End Function

        Private Sub Upisi(z As Zapis)
            File.AppendAllText(JournalPut, String.Join(ControlChars.Tab, z.Vrsta, z.Broj.ToString(Inv), z.Datum.ToString("yyyy-MM-dd HH:mm:ss", Inv),
                               z.Iznos.ToString(Inv), z.Gotovina.ToString(Inv), z.Dokument) & Environment.NewLine, Utf8)
        End Sub

        Private _zadnjiDokument As String = ""

        ''' <summary>Writes one document to a new file in the spool folder and returns its file name.</summary>
        Private Function Pisi(vrsta As String, tekst As String) As String
            Dim osnova = "Tring-" & BezZnakova(_host) & "-" & _port & "-" & Date.Now.ToString("yyyyMMdd-HHmmss-fff", Inv) & "-" & vrsta
            Dim datoteka = osnova & ".txt"
            Dim n = 1
            While File.Exists(Path.Combine(_folder, datoteka))
                n += 1
                datoteka = osnova & "-" & n & ".txt"
            End While
            File.WriteAllText(Path.Combine(_folder, datoteka), tekst, Utf8)
            _zadnjiDokument = datoteka
            Return datoteka
        End Function

    End Class

End Namespace
