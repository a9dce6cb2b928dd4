' Drives the restaurant till's card keys and bill screen against a separately started card-service
' process, and then checks both the program's database rows and the text files the service keeps.
' The constructor sets the till's Funk7–Funk11 key columns to codes 42, 36, 37, 38 and 25, makes
' sure internal till 81 and payment type 886 exist, starts CardService.exe under mono on a free
' loopback port with a new data folder, waits until it accepts TCP connections and writes the
' prepaid parameters that point to it. Each test logs an operator in, writes its cards with
' Kartica, puts orders on its own table and presses keys through Tipka, while Dialogs answers
' message boxes and Kad callbacks handle specific dialog forms. Stanje and Transakcije read the
' service's files back afterwards, and Dispose disposes the answered dialogs, resets the
' parameters and kills the service.
Imports System.IO
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Loyalty and prepaid cards at the restaurant till (Kasa88: MT 88, till 8) against the card
''' service's stand-in (stubs/CardService, started on a free port with its own data folder, the
''' cards written into its kartice.txt): FK 42 loyalty card, FK 36 top-up, FK 37 pay by prepaid
''' card, FK 38 balance, storno in Moji računi, and the bill screen's loyalty keys. Own numbers:
''' operators 88 5x, tables 850-869, internal till 81, cards "JTLOY...".
''' </summary>
<Collection("Program")>
Public Class LoyaltyTests
    Implements IDisposable

    ''' <summary>
    ''' Written both as a Kase row with InternaBlagajna 1 and as the BrKaseInt parameter; the top-up
    ''' test expects its pay-in to be booked under "BLAG81".
    ''' </summary>
    Private Const Interna As Integer = 81
    ''' <summary>
    ''' Payment type inserted as Vrsta 6 named "JTLOY Prepaid"; the prepaid tests sum RacuniP rows
    ''' with this IDPlacanja, and the printed receipt shows its name.
    ''' </summary>
    Private Const PrepaidPlacanje As Integer = 886
    Private ReadOnly db As ProgramDb
    Private ReadOnly k As Kasa88
    Private ReadOnly servis As Process
    Private ReadOnly podaci As String
    ''' <summary>The dialogs the tests answered: the program closes them without disposing them, so they are disposed while the forms that own them still live.</summary>
    Private Shared ReadOnly Dijalozi As New List(Of Form)

    Public Sub New(db As ProgramDb)
        Me.db = db
        k = New Kasa88(db)
        ' Tipka looks keys up by these codes through Kasa88.FunkTipka, so a test pressing code 36
        ' clicks the button in the Funk8 position.
        db.Exec("UPDATE Kase SET Funk7='42',Funk8='36',Funk9='37',Funk10='38',Funk11='25' WHERE MT=@p0 AND BrKase=@p1", Kasa88.MT, Kasa88.Kasa)
        ' The constructor runs for every test, so the internal till and the payment type are
        ' inserted only if they are absent.
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=@p0 AND BrKase=@p1", Kasa88.MT, Interna)) = 0 Then db.Exec("INSERT INTO Kase (MT,BrKase,InternaBlagajna,Aktivno) VALUES (@p0,@p1,1,1)", Kasa88.MT, Interna)
        If CInt(db.Exec("SELECT COUNT(*) FROM VrstePlacanja WHERE ID=@p0", PrepaidPlacanje)) = 0 Then
            db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,NazivEFT,ObaveznaIdentifikacija) VALUES (@p0,'JTLOY Prepaid',6,1,0,'',0)", PrepaidPlacanje)
        End If

        ' The card service's stand-in, as the other stand-ins: a free port, a data folder of its own.
        podaci = Path.Combine(db.DataDir, "kartice-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(podaci)
        Dim port = SlobodanPort()
        ' The newest CardService.exe under bin in any subfolder is used; First() throws if none
        ' has been built.
        Dim exe = Directory.GetFiles(Path.Combine(ProgramDb.RepoRoot, "stubs", "CardService", "bin"), "CardService.exe", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ --port " & port & " --data """ & podaci & """ --user jtloy --pass tajna")
        psi.UseShellExecute = False
        ' Standard output is redirected and echoed with a "[card]" prefix, so the service's log
        ' shows up in the test output.
        psi.RedirectStandardOutput = True
        servis = Process.Start(psi)
        AddHandler servis.OutputDataReceived, Sub(s, e) Console.WriteLine("[card] " & e.Data)
        servis.BeginOutputReadLine()
        ' If the runner exits without calling Dispose, the service process is still killed.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) Zaustavi()
        ' Polls about ten seconds at most (100 tries, 100 ms apart); a successful connect means
        ' the service is listening. If it never connects, the loop just ends and the tests fail
        ' later on their first card call.
        For i = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' Each entry is split at its first '=' only, so the value keeps everything after it.
        ' PrepaidURLuser and PrepaidURLpass match the --user and --pass arguments given to the
        ' service.
        For Each s In {"Drzava=0", "Prepaid=1", "BrKaseInt=" & Interna, "PrepaidURL=http://127.0.0.1:" & port & "/ServiceLoyCard.svc", "PrepaidTerminalID=JTLOY1", "PrepaidURLuser=jtloy", "PrepaidURLpass=tajna"}
            SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Substring(s.IndexOf("="c) + 1))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dijalozi is shared by all instances, so it is emptied here after its forms are disposed.
        For Each dijalog In Dijalozi
            If Not dijalog.IsDisposed Then dijalog.Dispose()
        Next
        Dijalozi.Clear()
        k.Dispose()
        ' Split("="c)(1) gives an empty string for "PrepaidURL=". LoyalityUvijekCijena2 is set
        ' back to 1 because the bill-screen loyalty test sets it to 0; Prepaid and BrKaseInt are
        ' written again by the next constructor.
        For Each s In {"Prepaid=0", "BrKaseInt=0", "PrepaidURL=", "LoyalityUvijekCijena2=1"}
            SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Split("="c)(1))
        Next
        Zaustavi()
    End Sub

    ''' <summary>
    ''' Both Dispose and the ProcessExit handler call this, so the process may already have exited
    ''' or been killed; any exception from HasExited or Kill is swallowed.
    ''' </summary>
    Private Sub Zaustavi()
        Try
            If Not servis.HasExited Then servis.Kill()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A shortcut to the program's My.Forms default instances, so F.frmKasaUgo_1024 is the same
    ''' form object the program itself shows and fills.
    ''' </summary>
    Private Shared ReadOnly Property F As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Port 0 makes the system pick a free loopback port, which is read back and released for the
    ''' service to bind. The card-error test also uses it to get a port that nothing listens on.
    ''' </summary>
    Private Shared Function SlobodanPort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>A card entered into the card service (a line of its kartice.txt).</summary>
    Private Sub Kartica(uid As String, ParamArray polja() As String)
        ' One line per card: CardUID and CardStatus=1 first, then the given fields joined with
        ' ';', ending with LF. Zapisi reads the same format back.
        File.AppendAllText(Path.Combine(podaci, "kartice.txt"), "CardUID=" & uid & ";CardStatus=1;" & String.Join(";", polja) & vbLf)
    End Sub

    ''' <summary>A field of what the card service keeps: a card (kartice.txt) or its transactions (transakcije.txt).</summary>
    Private Function Zapisi(datoteka As String) As List(Of Dictionary(Of String, String))
        ' A missing file gives an empty list and blank lines are skipped. Each line is split on
        ' ';', parts without '=' are dropped, and the key is what comes before the first '='; for
        ' example "CardAmount=55.00" becomes key CardAmount with value 55.00. A key repeated
        ' within one line makes ToDictionary throw.
        Dim p = Path.Combine(podaci, datoteka)
        If Not File.Exists(p) Then Return New List(Of Dictionary(Of String, String))
        Return File.ReadAllLines(p).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Split(";"c).Where(Function(x) x.Contains("=")).ToDictionary(Function(x) x.Substring(0, x.IndexOf("="c)), Function(x) x.Substring(x.IndexOf("="c) + 1))).ToList()
    End Function

    Private Function Stanje(uid As String) As Decimal
        ' Exactly one card line must carry the number, otherwise Single throws. The amount is
        ' parsed with the invariant culture because the service writes a '.' decimal point.
        Return Decimal.Parse(Zapisi("kartice.txt").Single(Function(x) x("CardUID") = uid)("CardAmount"), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function Transakcije(uid As String) As List(Of Dictionary(Of String, String))
        ' Keeps file order, so Last() in the storno test is the newest transaction. A line without
        ' CardUID would throw on lookup.
        Return Zapisi("transakcije.txt").Where(Function(x) x("CardUID") = uid).ToList()
    End Function

    ''' <summary>Answers the card entry dialog (frmLoyalityInput) with the card number typed on its keypad and Enter.</summary>
    Private Shared Function Ocitaj(broj As String) As Kad(Of frmLoyalityInput)
        ' The callback registers the dialog for disposal, types the number into txtInput and sends
        ' Enter as if from the keypad. Tests wrap the key press that opens the dialog in a Using
        ' of the returned Kad.
        Return New Kad(Of frmLoyalityInput)(Sub(f)
                                                 Dijalozi.Add(f)
                                                 f.txtInput.Text = broj
                                                 Kasa88.Tipka(f.txtInput, Keys.Enter)
                                             End Sub)
    End Function

    Private Sub StolSDvaArtikla(stol As Integer)
        ' 2 × 3,00 + 1 × 5,00 = 11,00; this is the bill whose 5 % loyalty discount leaves 10,45,
        ' and whose 10 % prepaid discount exceeds a 5,00 balance.
        Dim kava = k.ArtiklUgo("JTLOY Kava " & stol, 3D), kolac = k.ArtiklUgo("JTLOY Kolac " & stol, 5D)
        k.Narudzba(stol, kava, "JTLOY Kava " & stol, 2, 3D)
        k.Narudzba(stol, kolac, "JTLOY Kolac " & stol, 1, 5D)
    End Sub

    ''' <summary>17,20 in three lines (3 × 2,40 + 6,50 + 2 × 1,75): 15 % off each line, rounded line by line, leaves 14,61; off the whole, 14,62.</summary>
    Private Sub StolSTriArtikla(stol As Integer)
        Dim sok = k.ArtiklUgo("JTLOY Sok " & stol, 2.4D), jelo = k.ArtiklUgo("JTLOY Jelo " & stol, 6.5D), voda = k.ArtiklUgo("JTLOY Voda " & stol, 1.75D)
        k.Narudzba(stol, sok, "JTLOY Sok " & stol, 3, 2.4D)
        k.Narudzba(stol, jelo, "JTLOY Jelo " & stol, 1, 6.5D)
        k.Narudzba(stol, voda, "JTLOY Voda " & stol, 2, 1.75D)
    End Sub

    Private Shared Sub Tipka(kod As Integer)
        ' Clicks the till form's button that carries the given code, then pumps messages once so
        ' the key's handlers have run before the test asserts anything.
        Kasa88.Klik(Kasa88.FunkTipka(F.frmKasaUgo_1024, kod))
        Application.DoEvents()
    End Sub

    Private Function Racun(stol As Integer) As Long
        ' The newest bill on the table at this MT, so after a storno the same query returns the
        ' storno's bill.
        Return CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=@p0 AND Stol=@p1", Kasa88.MT, stol))
    End Function

    ''' <summary>The card calls' log files, in the folder the program makes for them (C:\smart\ita_log\ in the current folder under Mono).</summary>
    Private Shared Function Logovi(dio As String) As String()
        ' An absent folder gives an empty array, so Assert.NotEmpty fails cleanly instead of
        ' throwing. Files are matched by a substring of their names.
        If Not Directory.Exists("C:\smart\ita_log\") Then Return {}
        Return Directory.GetFiles("C:\smart\ita_log\").Where(Function(x) x.Contains(dio)).ToArray()
    End Function

    <Fact>
    Public Sub L1_loyalty_card_read_on_its_key_takes_its_discount_off_the_cash_payment()
        k.Prijava("8851", 226)
        Kartica("JTLOY1001", "CardUserFullName=Ana Horvat", "CardLoyaltyDiscount=5", "CardLoyaltyEnabled=1")
        StolSDvaArtikla(851)
        ' Dialogs answers Yes to the program's confirmations and collects every message text in
        ' d.Messages. JTLOY1091 is never written to kartice.txt, so the service refuses it.
        Using d As New Dialogs(DialogResult.Yes)
            Kasa88.Stol(851)
            ' A card the card service refuses: no receipt, and the table keeps its lines.
            Using c = Ocitaj("JTLOY1091")
                Tipka(42)
            End Using
            ' After the refused card, pressing code 7 must create no bill and leave both order
            ' lines on the table.
            Tipka(7)
            Assert.Contains("Transakcija karticom nije potvrđena - nije moguće kreirati račun !", d.Messages)
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=88 AND Stol=851")))
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=851")))
            Kasa88.Stol(851)
            Using c = Ocitaj("JTLOY1001")
                Tipka(42)
            End Using
            ' The label shows the accepted card, which the next press of code 7 then applies.
            Assert.Equal("JTLOY1001", F.frmKasaUgo_1024.lbl_loyalty_card.Text)
            Tipka(7)
        End Using
        Dim id = Racun(851)
        ' 11,00 less the card's 5 % is 10,45, paid as IDPlacanja 0.
        Assert.Equal(10.45D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0 AND IDPlacanja=0", id)))
        Assert.Equal(5D, CDec(db.Exec("SELECT MAX(Popust) FROM RacuniS WHERE ID=@p0", id)))
        Assert.Equal("JTLOY1001", CStr(db.Exec("SELECT Loyalty FROM RacuniG WHERE ID=@p0", id)))
        ' The card service authorised the bill of 11,00 and was given the receipt's number and its discounted amount.
        Dim t = Transakcije("JTLOY1001").Single()
        Assert.Equal("OUT", t("TransType"))
        ' The service writes amounts with '.' and two decimals: the original 11.00 and the
        ' confirmed 10.45 after the discount.
        Assert.Equal("11.00", t("OrigBillAmount"))
        Assert.Equal("P", t("Status"))
        Assert.Equal("10.45", t("PotvrdaOrigBillAmount"))
        Assert.Equal(CStr(db.Exec("SELECT BrRacuna FROM RacuniG WHERE ID=@p0", id)), t("OrigBillNumber"))
        ' The log file names carry the kind of call, request or answer, and the card number.
        Assert.NotEmpty(Logovi("_kupnja_req_JTLOY1001"))
        Assert.NotEmpty(Logovi("_potvrda_ans_JTLOY1001"))
    End Sub

    <Fact>
    Public Sub L1_loyalty_card_read_with_the_readers_second_prefix_is_taken_without_it()
        k.Prijava("8863", 226)
        Kartica("JTLOY1063", "CardUserFullName=Iva Kos", "CardLoyaltyDiscount=5", "CardLoyaltyEnabled=1")
        StolSDvaArtikla(863)
        ' With MSRPrefix2 set to ';' for the block, the number read as ";JTLOY1063" must reach the
        ' label without its leading ';'.
        Using p As New Postavka("MSRPrefix2", ";"), d As New Dialogs(DialogResult.Yes)
            Kasa88.Stol(863)
            Using c = Ocitaj(";JTLOY1063")
                Tipka(42)
            End Using
            Assert.Equal("JTLOY1063", F.frmKasaUgo_1024.lbl_loyalty_card.Text)
        End Using
    End Sub

    <Fact>
    Public Sub L2_prepaid_top_up_books_a_pay_in_and_the_card_service_credits_the_card()
        k.Prijava("8852", 226)
        Kartica("JTLOY1002", "CardUserFullName=Marko Marić", "CardAmount=5.00")
        StolSDvaArtikla(852)
        Opcija(246, "1")
        Dim poruke As New List(Of String)
        Using d As New Dialogs(DialogResult.Yes),
              u As New Kad(Of frmPrepaidUplata)(Sub(f)
                                                    Dijalozi.Add(f)
                                                    ' OK with no amount is refused; then 50 on the keypad.
                                                    TablesTests.Klik(f.btnOK)
                                                    ' After the first OK, the text of the program's
                                                    ' frmPoruka default instance is captured; it must be
                                                    ' the "choose an amount" message.
                                                    poruke.Add(Global.SmartPOS.My.MyProject.Forms.frmPoruka.lblPoruka.Text)
                                                    TablesTests.Klik(f.btn5)
                                                    TablesTests.Klik(f.btn0)
                                                    TablesTests.Klik(f.btnOK)
                                                End Sub)
            Kasa88.Stol(852)
            Using c = Ocitaj("JTLOY1002")
                Tipka(36)
            End Using
            ' Odradjeno shows the top-up dialog appeared and the callback ran; exactly one message
            ' box was answered Yes.
            Assert.True(u.Odradjeno)
            Assert.Single(d.Messages)
        End Using
        Assert.Equal({Global.SmartPOS.My.Resources.Resources.ODABERITE_VRIJEDNOST_UPLATE}, poruke)
        ' The pay-in row is found by the card number; the assertions below check that 50 was
        ' booked under "BLAG81".
        Dim uplata = CLng(db.Exec("SELECT MAX(ID) FROM UplateIsplate WHERE IDKartice='JTLOY1002'"))
        Assert.Equal(50D, CDec(db.Exec("SELECT IznosUplata FROM UplateIsplate WHERE ID=@p0", uplata)))
        Assert.Equal("BLAG" & Interna, CStr(db.Exec("SELECT Kasa FROM UplateIsplate WHERE ID=@p0", uplata)))
        ' 5,00 before the top-up plus 50 paid in gives 55.
        Assert.Equal(55D, Stanje("JTLOY1002"))
        Dim t = Transakcije("JTLOY1002").Single()
        Assert.Equal("IN", t("TransType"))
        Assert.Equal("P", t("Status"))
        ' For a top-up the service's bill number is the pay-in row's ID, not a receipt number.
        Assert.Equal(uplata.ToString, t("OrigBillNumber"))
    End Sub

    <Fact>
    Public Sub L2_prepaid_top_up_closed_with_the_window_close_box_books_nothing()
        k.Prijava("8864", 226)
        Kartica("JTLOY1064", "CardUserFullName=Ana Marić", "CardAmount=5.00")
        StolSDvaArtikla(864)
        Opcija(246, "1")
        Using d As New Dialogs(DialogResult.Yes),
              u As New Kad(Of frmPrepaidUplata)(Sub(f)
                                                    Dijalozi.Add(f)
                                                    ' 50 on the keypad, then the window is closed without OK.
                                                    TablesTests.Klik(f.btn5)
                                                    TablesTests.Klik(f.btn0)
                                                    f.Close()
                                                End Sub)
            Kasa88.Stol(864)
            Using c = Ocitaj("JTLOY1064")
                Tipka(36)
            End Using
            Assert.True(u.Odradjeno)
        End Using
        ' Closing the dialog without OK leaves no pay-in row, an unchanged 5,00 balance and no
        ' transaction at the service.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM UplateIsplate WHERE IDKartice='JTLOY1064'")))
        Assert.Equal(5D, Stanje("JTLOY1064"))
        Assert.Empty(Transakcije("JTLOY1064"))
    End Sub

    <Fact>
    Public Sub L3_bill_paid_by_prepaid_card_gets_the_cards_discount_and_is_taken_off_its_balance()
        k.Prijava("8853", 226)
        Kartica("JTLOY1003", "CardUserFullName=Iva Kovač", "CardAmount=20.00", "CardPrepaidDiscount=15")
        StolSTriArtikla(853)
        Using d As New Dialogs(DialogResult.Yes)
            Kasa88.Stol(853)
            Using c = Ocitaj("JTLOY1003")
                Tipka(37)
            End Using
        End Using
        Dim id = Racun(853)
        ' The card is charged 14,61 and the payment, the receipt and the confirmation say the same.
        Assert.Equal(14.61D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0 AND IDPlacanja=@p1", id, PrepaidPlacanje)))
        Assert.Equal("JTLOY1003", CStr(db.Exec("SELECT PrepaidKartica FROM RacuniG WHERE ID=@p0", id)))
        ' Paying by card closes the table: no order lines are left.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=853")))
        ' 20,00 − 14,61 = 5,39 left on the card.
        Assert.Equal(5.39D, Stanje("JTLOY1003"))
        Dim t = Transakcije("JTLOY1003").Single()
        Assert.Equal("14.61", t("cardPaymentAmount"))
        Assert.Equal("14.61", t("PotvrdaOrigBillAmount"))
        Assert.Equal("P", t("Status"))
        Assert.Equal(CStr(db.Exec("SELECT BrRacuna FROM RacuniG WHERE ID=@p0", id)), t("OrigBillNumber"))
        ' Ispis finds the printed receipt by one of its article names; amounts on it use a decimal
        ' comma.
        Dim ispis = k.Ispis("JTLOY Jelo 853")
        Assert.Contains("Ukupno: kn      14,61", ispis)
        Assert.Contains("JTLOY Prepaid                      14,61", ispis)
    End Sub

    <Fact>
    Public Sub L4_balance_key_shows_the_cards_state_holder_balance_and_discount()
        k.Prijava("8854", 226)
        Kartica("JTLOY1004", "CardUserFullName=Petra Babić", "CardAmount=37.50", "CardPrepaidDiscount=10")
        StolSDvaArtikla(854)
        Dim vidljivo As New List(Of String)
        ' Dialogs here has no answer given; the assertion below expects no message box at all.
        Using d As New Dialogs(),
              s As New Kad(Of frmPrepaidStanje)(Sub(f)
                                                    Dijalozi.Add(f)
                                                    vidljivo.AddRange({f.lblPoruka.Text, f.lblIme.Text, f.lblSaldo.Text, f.lblPrepaidPopust.Text})
                                                    Kasa88.Klik(f.btnOK)
                                                End Sub)
            Kasa88.Stol(854)
            Using c = Ocitaj("JTLOY1004")
                Tipka(38)
            End Using
            Assert.True(s.Odradjeno)
            Assert.Empty(d.Messages)
        End Using
        ' The state message, the holder's name, the balance 37.50 formatted as "37,50 kn", and the
        ' discount 10 shown with four decimals as "10,0000 %".
        Assert.Equal({Global.SmartPOS.My.Resources.Resources.KARTICA_JE_AKTIVNA, "Petra Babić", "37,50 kn", "10,0000 %"}, vidljivo)
        Assert.NotEmpty(Logovi("_stanje_req_JTLOY1004"))
    End Sub

    <Fact>
    Public Sub L5_prepaid_receipt_is_cancelled_with_its_own_card_only_and_the_card_is_credited()
        k.Prijava("8855", 226, 233, 234)
        Kartica("JTLOY1005", "CardUserFullName=Luka Perić", "CardAmount=20.00", "CardPrepaidDiscount=15")
        StolSTriArtikla(855)
        Dim id As Long
        Using d As New Dialogs(DialogResult.Yes)
            Kasa88.Stol(855)
            Using c = Ocitaj("JTLOY1005")
                Tipka(37)
            End Using
            id = Racun(855)
            Assert.Equal(5.39D, Stanje("JTLOY1005"))
            ' Cleared so that d.Messages(0) below is the storno's message and not one from the
            ' sale.
            d.Messages.Clear()
            ' Moji računi from the till's key: the receipt chosen and cancelled, first with another card.
            Kasa88.Stol(855)
            ' Code 25, mapped to Funk11, opens Moji računi for the table.
            Tipka(25)
            Dim m = F.frmMojiRacuni_1024
            Assert.True(m.Visible)
            ' The sale's row is picked by its ID, and only that row is selected before Storno is
            ' pressed.
            Dim red = m.dgvGlave.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(r.Cells("ID").Value) = id)
            m.dgvGlave.ClearSelection()
            red.Selected = True
            ' JTLOY1006 is not the card the receipt was paid with, so the storno must not happen.
            Using c = Ocitaj("JTLOY1006")
                Kasa88.Klik(m.btnStorno)
            End Using
            ' Still one bill on the table shows no storno bill was made.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=88 AND Stol=855")))
            m.dgvGlave.ClearSelection()
            m.dgvGlave.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(r.Cells("ID").Value) = id).Selected = True
            Using c = Ocitaj("JTLOY1005")
                Kasa88.Klik(m.btnStorno)
            End Using
            ' The first message after clearing is the wrong-card error: GREŠKA3, a blank line,
            ' then the card mismatch text.
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.GREŠKA3 & vbCrLf & vbCrLf & Global.SmartPOS.My.Resources.Resources.S_TOM_KARTICOM_NIJE_IZDAN_RAČU, d.Messages(0))
        End Using
        ' The storno is a new bill on the same table, with a payment of −14,61.
        Dim storno = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=855"))
        Assert.NotEqual(id, storno)
        Assert.Equal(-14.61D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", storno)))
        ' The storno gives back what the card was charged: the card holds what it held before the sale.
        Assert.Equal(20D, Stanje("JTLOY1005"))
        ' The storno's transaction is written after the sale's; it keeps TransType "OUT" and
        ' carries a negative amount.
        Dim t = Transakcije("JTLOY1005").Last()
        Assert.Equal("OUT", t("TransType"))
        Assert.Equal("-14.61", t("cardPaymentAmount"))
        Assert.Equal("P", t("Status"))
        Assert.Equal(CStr(db.Exec("SELECT BrRacuna FROM RacuniG WHERE ID=@p0", storno)), t("OrigBillNumber"))
    End Sub

    <Fact>
    Public Sub L6_loyalty_card_on_the_bill_screen_gives_a_free_item_and_redeems_points_off_the_bill()
        k.Prijava("8856", 226, 228)
        ' Prepaid is switched off for this test only; the next constructor writes Prepaid=1 again.
        SaveSetting(modPCKasa.myEXEname, "Param", "Prepaid", "0")
        StolSDvaArtikla(856)
        Dim kava = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv='JTLOY Kava 856'"))
        ' A card of the till's own loyalty list (LoyalityUvijekCijena2 0): valid, active, all articles at its 0 % discount, collecting points.
        SaveSetting(modPCKasa.myEXEname, "Param", "LoyalityUvijekCijena2", "0")
        ' The card is valid for a year, collects points, covers all articles with a 0 % discount,
        ' and its DopustenaPlacanja list is '0'. The card payment refused later is checked against
        ' that list.
        db.Exec("INSERT INTO LoyalityCard (Kartica,Aktivan,NazivKorisnika,VrijediDo,Napomena,AdresaKorisnika,PTT,Grad,EmailKorisnika,SkupljaBodove,SviArtikli,Popust,iznospopusta,Cjenik,BrojCjenika,DopustenaPlacanja) " &
                "VALUES ('JTLOY2006',1,'JTLOY Mia Jurić',@p0,'','Ilica 1','10000','Zagreb','mia@example.com',1,'1',1,0,0,1,'0')", Date.Today.AddYears(1))
        ' The points rule runs from yesterday to 30 days ahead. The outcomes checked below match
        ' 10 points per kuna when redeeming (40 points = 4,00) and one point per kuna paid when
        ' earning (4,00 gives 4).
        db.Exec("INSERT INTO LoyalityPostavkeBodovi (Kartica,VrijediOd,VrijediDo,BodUlaz,MinPotrosnja,BodIzlaz) VALUES ('JTLOY2006',@p0,@p1,1,10,10)", Date.Today.AddDays(-1), Date.Today.AddDays(30))
        ' The card starts with 200 points at this MT.
        db.Exec("INSERT INTO LoyalityBodovi (Kartica,MT,UkupnoBodova) VALUES ('JTLOY2006',@p0,200)", Kasa88.MT)
        ' Every second coffee bought with the card is free.
        db.Exec("INSERT INTO CjenikLoyality (LoyalityKartica,MT,IDArtikla,Odjel,Gratis,nGratis) VALUES ('JTLOY2006',@p0,@p1,0,1,2)", Kasa88.MT, kava)
        Dim ponudjeno As String = Nothing
        Using d As New Dialogs(DialogResult.Yes),
              b As New Kad(Of frmLoyalityBodovi)(Sub(f)
                                                     Dijalozi.Add(f)
                                                     ' The offer is read before typing: the points in
                                                     ' txtNum and the first line of the card label, split
                                                     ' on either line break character.
                                                     ponudjeno = f.txtNum.Text & " " & f.lblLoyalityKartica.Text.Split(Chr(10), Chr(13))(0)
                                                     ' 40 points of the card's 200, typed on the keypad.
                                                     Kasa88.Klik(f.btnBackspace)
                                                     Kasa88.Klik(f.btn4)
                                                     Kasa88.Klik(f.btn0)
                                                     Kasa88.Klik(f.btnOK)
                                                 End Sub)
            Kasa88.Stol(856)
            Kasa88.Klik(F.frmKasaUgo_1024.btnRacun)
            Application.DoEvents()
            Dim r = F.frmRacunSplit_1024
            ' All of the table's lines are moved onto the bill before the card is read.
            Kasa88.Klik(r.btnSveDodaj)
            ' A card the list does not know is refused; then the customer's card.
            Using c = Ocitaj("JTLOY2999")
                Kasa88.Klik(r.btnLoyality)
            End Using
            ' An unknown card is reported in the program's frmPoruka, not through a message box.
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.KARTICA_NE_POSTOJI, F.frmPoruka.lblPoruka.Text)
            Using c = Ocitaj("JTLOY2006")
                Kasa88.Klik(r.btnLoyality)
            End Using
            Assert.True(b.Odradjeno)
            Assert.Equal("JTLOY Mia Jurić", r.lblLoyalityKorisnik.Text)
            ' The second coffee is a free line of its own; 40 points (4,00) come off the 8,00 left.
            Assert.Equal(3, r.dgvZaNaplatu.RowCount)
            Assert.Equal("40", r.lblBodovi.Text)
            Assert.Equal("50", r.lblBodoviPopust.Text)
            Assert.Equal("4,00", r.lblIznos.Text)
            ' Exactly one question was asked: whether to use the loyalty points.
            Assert.Equal({Global.SmartPOS.My.Resources.Resources.ŽELITE_LI_ISKORISTITI_LOYALITY & vbCrLf & vbCrLf & Global.SmartPOS.My.Resources.Resources.JESTE_LI_SIGURNI0}, d.Messages)
            ' Paid on the several-payments form (the receipt text keyboard answered empty): the card
            ' payment (881) is not among the card's payments and is refused, then cash is taken.
            Using p As New Kad(Of frmVisestrukoPlacanje)(Sub(f)
                                                             Dijalozi.Add(f)
                                                             f.dgv1.ClearSelection()
                                                             ' The card payment row is selected and clicked first
                                                             ' so that the program checks it against the card's
                                                             ' allowed payments; the selection is then cleared
                                                             ' before confirming.
                                                             f.dgv1.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = Kasa88.Kartica).Selected = True
                                                             Kasa88.Klik(f.dgv1)
                                                             f.dgv1.ClearSelection()
                                                             Kasa88.Klik(f.btnPotvrda)
                                                         End Sub),
                  t As New Kad(Of frmTipkovnica)(Sub(f)
                                                     Dijalozi.Add(f)
                                                     Kasa88.Klik(f.Button2)
                                                 End Sub)
                Kasa88.Klik(r.btnSvaPlacanja)
                Application.DoEvents()
                Assert.True(p.Odradjeno)
            End Using
            ' The refusal of the card payment is the last message shown.
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.KARTICA_NEMA_OVLASTI_ZA_OVU_VR, d.Messages.Last())
        End Using
        ' The points form offered what pays all of the 8,00 (10 points a kuna).
        Assert.Equal("80 JTLOY Mia Jurić", ponudjeno)
        ' The receipt: the three lines, the free coffee at 100 %, the points' 50 % off the bill, 4,00 paid in cash.
        Dim id = Racun(856)
        Assert.Equal("JTLOY2006", CStr(db.Exec("SELECT Loyalty FROM RacuniG WHERE ID=@p0", id)))
        ' The points appear on the bill header as a 50 % discount, and the free coffee is the
        ' third line at 100 %.
        Assert.Equal(50D, CDec(db.Exec("SELECT Popust FROM RacuniG WHERE ID=@p0", id)))
        Assert.Equal(3, CInt(db.Exec("SELECT COUNT(*) FROM RacuniS WHERE ID=@p0", id)))
        Assert.Equal(100D, CDec(db.Exec("SELECT Popust FROM RacuniS WHERE ID=@p0 AND IDArtikla=@p1 AND BrStavke=3", id, kava)))
        Assert.Equal(4D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0 AND IDPlacanja=0", id)))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=856")))
        ' The card: 200 - 40 redeemed + 4 earned on the 4,00 paid; the redemption and the free coffee kept.
        Assert.Equal(164, CInt(db.Exec("SELECT UkupnoBodova FROM LoyalityBodovi WHERE Kartica='JTLOY2006' AND MT=88")))
        Assert.Equal(40, CInt(db.Exec("SELECT SUM(IskoristenoBodova) FROM LoyalityIskoristeniBodovi WHERE Kartica='JTLOY2006'")))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM LoyalityGratis WHERE Kartica='JTLOY2006' AND IDArtikla=@p0", kava)))
        Dim ispis = k.Ispis("JTLOY Kolac 856")
        Assert.Contains("-100,00%", ispis)
        Assert.Contains("Gotovina                            4,00", ispis)
    End Sub

    <Fact>
    Public Sub L7_receipt_carries_the_loyalty_bonus_2D_barcode()
        k.Prijava("8857", 226)
        StolSDvaArtikla(857)
        ' The company OIB is saved so that the Finally block can restore it for the other tests.
        Dim oib = modPCKasa.mOIBKorisnika
        ' The company's OIB, as the login reads it, goes into the barcode.
        modPCKasa.mOIBKorisnika = "88000000034"
        SaveSetting(modPCKasa.myEXEname, "Param", "LoyaltyBonus", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "RacuniRAWIspis", "0")
        ' The receipt printer JTILL is an installed (Windows) printer, taken up as at start.
        Dim printeri = If(Environment.GetEnvironmentVariable("SMARTPOS_PRINTERS"), "")
        ' JTILL is appended to SMARTPOS_PRINTERS only if it is missing, then InitPrintera reads
        ' the printers again as at program start.
        If Not printeri.Contains("JTILL") Then Environment.SetEnvironmentVariable("SMARTPOS_PRINTERS", printeri & ";JTILL")
        modPCKasa.InitPrintera()
        Try
            Using d As New Dialogs(DialogResult.Yes)
                Kasa88.Stol(857)
                Tipka(7)
            End Using
        Finally
            modPCKasa.mOIBKorisnika = oib
            SaveSetting(modPCKasa.myEXEname, "Param", "LoyaltyBonus", "0")
            ' RacuniRAWIspis is deleted rather than written back, while LoyaltyBonus is set back
            ' to 0.
            DeleteSetting(modPCKasa.myEXEname, "Param", "RacuniRAWIspis")
        End Try
        Dim ispis = k.Ispis("JTLOY Kolac 857")
        Assert.NotNull(ispis)
        Assert.Contains("Loyalty bonus", ispis)
        ' "PICTURE " marks where the barcode image was printed, and 11,00 is the bill's total.
        Assert.Contains("PICTURE ", ispis)
        Assert.Contains("11,00", ispis)
    End Sub

    <Fact>
    Public Sub L8_guest_type_chosen_on_the_bill_screen_prices_the_bill_from_its_price_list()
        k.Prijava("8862", 226)
        SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "1")
        ' The fixed codes are deleted first so the insert below cannot duplicate rows left by an
        ' earlier run.
        db.Exec("DELETE FROM TipGosta WHERE Sifra IN ('5','6')")
        db.Exec("INSERT INTO TipGosta (Sifra,Naziv,Tip_cijene,Pov_cijene,Unos_ukup,Def_iznos,Potr_kart,Dop_tip_pl,Zab_tip_pl) VALUES ('5','JTLOY Gost hotela',3,0,'N',0,'0','',''), ('6','JTLOY Zaposlenik',4,0,'N',0,'0','0','')")
        StolSDvaArtikla(862)
        ' Only the hotel guest type (Tip_cijene 3) is expected to price from MPC3: 2 × 2,50 + 4,00
        ' = 9,00 instead of 11,00.
        db.Exec("UPDATE Cjenik SET MPC3=2.5 WHERE MT=@p0 AND IDArtikla=(SELECT MAX(ID) FROM Artikli WHERE Naziv='JTLOY Kava 862')", Kasa88.MT)
        db.Exec("UPDATE Cjenik SET MPC3=4 WHERE MT=@p0 AND IDArtikla=(SELECT MAX(ID) FROM Artikli WHERE Naziv='JTLOY Kolac 862')", Kasa88.MT)
        Dim tipovi As New List(Of String)
        Try
            Using d As New Dialogs(DialogResult.Yes),
                  t As New Kad(Of frmCentTipGosta)(Sub(f)
                                                       Dijalozi.Add(f)
                                                       ' Every type name shown in the grid is collected
                                                       ' before type 5 is chosen; the check after the test
                                                       ' keeps only the JTLOY ones, in grid order.
                                                       tipovi.AddRange(f.dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(x) CStr(x.Cells("Naziv").Value)))
                                                       f.dgv.ClearSelection()
                                                       f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("Sifra").Value) = "5").Selected = True
                                                       Kasa88.Klik(f.btnOdaberi)
                                                   End Sub)
                Kasa88.Stol(862)
                Kasa88.Klik(F.frmKasaUgo_1024.btnRacun)
                Application.DoEvents()
                Dim r = F.frmRacunSplit_1024
                Kasa88.Klik(r.btnSveDodaj)
                Kasa88.Klik(r.btnCentTipGosta)
                Assert.True(t.Odradjeno)
                Assert.Equal("JTLOY Gost hotela", r.btnCentTipGosta.Text)
                Assert.Equal("9,00", r.lblIznos.Text)
                Kasa88.Klik(r.btnPlacanje1)
                Application.DoEvents()
                ' Paying must raise no message containing "TIP" or "Greška".
                Assert.Empty(d.Messages.Where(Function(x) x.Contains("TIP") Or x.Contains("Greška")))
            End Using
        Finally
            ' Cent is switched off even if the test fails, so the other tests see the normal bill
            ' screen.
            SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "0")
        End Try
        Assert.Equal({"JTLOY Gost hotela", "JTLOY Zaposlenik"}, tipovi.Where(Function(x) x.StartsWith("JTLOY")).ToArray())
        Dim id = Racun(862)
        Assert.Equal(9D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", id)))
        ' The stored line price is the MPC3 price, 2,50, not the ordinary 3,00.
        Assert.Equal(2.5D, CDec(db.Exec("SELECT MPC FROM RacuniS WHERE ID=@p0 AND NazivArtikla='JTLOY Kava 862'", id)))
    End Sub

    <Fact>
    Public Sub L8_guest_type_with_a_price_reduction_charges_and_stores_the_reduced_bill()
        k.Prijava("8865", 226)
        SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "1")
        db.Exec("DELETE FROM TipGosta WHERE Sifra='7'")
        ' Type 7 has Tip_cijene 1 and Pov_cijene −10; its bill of 11,00 must come out as 9,90.
        db.Exec("INSERT INTO TipGosta (Sifra,Naziv,Tip_cijene,Pov_cijene,Unos_ukup,Def_iznos,Potr_kart,Dop_tip_pl,Zab_tip_pl) VALUES ('7','JTLOY Stalni gost',1,-10,'N',0,'0','','')")
        StolSDvaArtikla(865)
        Try
            Using d As New Dialogs(DialogResult.Yes),
                  t As New Kad(Of frmCentTipGosta)(Sub(f)
                                                       Dijalozi.Add(f)
                                                       f.dgv.ClearSelection()
                                                       f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("Sifra").Value) = "7").Selected = True
                                                       Kasa88.Klik(f.btnOdaberi)
                                                   End Sub)
                Kasa88.Stol(865)
                Kasa88.Klik(F.frmKasaUgo_1024.btnRacun)
                Application.DoEvents()
                Dim r = F.frmRacunSplit_1024
                Kasa88.Klik(r.btnSveDodaj)
                Kasa88.Klik(r.btnCentTipGosta)
                Assert.True(t.Odradjeno)
                ' 2 × 3,00 + 5,00 less 10 %.
                Assert.Equal("9,90", r.lblIznos.Text)
                Kasa88.Klik(r.btnPlacanje1)
                Application.DoEvents()
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "0")
        End Try
        Dim id = Racun(865)
        ' The reduction is stored as a 10 % line discount, and 9,90 is what is paid.
        Assert.Equal(10D, CDec(db.Exec("SELECT MAX(Popust) FROM RacuniS WHERE ID=@p0", id)))
        Assert.Equal(9.9D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", id)))
    End Sub

    ''' <summary>An option of this till (app_opcije), as the options screen stores it.</summary>
    Private Sub Opcija(broj As Integer, vrijednost As String)
        ' The option is read through mod_app_options before its stored value for this till is
        ' overwritten.
        mod_app_options.read_opt(1, broj, False)
        db.Exec("UPDATE app_opcije SET Opcija=@p0 WHERE Aplikacija=1 AND MT=@p1 AND Kasa=@p2 AND BrOpcije=@p3", vrijednost, Kasa88.MT, Kasa88.Kasa, broj)
    End Sub

    ' ---- the rules and error paths the card jobs rest on ----

    <Fact>
    Public Sub Card_errors_too_little_money_cancelled_unknown_card_and_no_answer_book_nothing()
        k.Prijava("8859", 226)
        Kartica("JTLOY1009", "CardUserFullName=Ivo Ivić", "CardAmount=5.00", "CardPrepaidDiscount=10")
        StolSDvaArtikla(859)
        Dim saldo As String = Nothing
        Using d As New Dialogs(DialogResult.Yes)
            Kasa88.Stol(859)
            ' Too little money: the "no funds" form; its cancel takes the discount back and books nothing.
            Using c = Ocitaj("JTLOY1009"), n As New Kad(Of frm_prepaid_nema_sredstava)(Sub(f)
                                                                                          Dijalozi.Add(f)
                                                                                          saldo = f.lblSaldo.Text
                                                                                          Kasa88.Klik(f.btnKraj)
                                                                                      End Sub)
                Tipka(37)
            End Using
            Assert.Equal("(Saldo kartice: 5,00)", saldo)
            ' Cancelling takes the discount back off the order lines, and both lines stay on the
            ' table.
            Assert.Equal(0D, CDec(db.Exec("SELECT MAX(Popust) FROM Narudzbe WHERE MT=88 AND Stol=859")))
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=859")))
            ' A card the service does not know.
            Using c = Ocitaj("JTLOY9999")
                Tipka(36)
            End Using
            ' The service does not answer.
            SaveSetting(modPCKasa.myEXEname, "Param", "PrepaidURL", "http://127.0.0.1:" & SlobodanPort() & "/ServiceLoyCard.svc")
            Using c = Ocitaj("JTLOY1009")
                Tipka(36)
            End Using
            ' Exactly these two messages, in this order: the unknown card, then the failed check.
            ' The no-funds case raised its own form instead of a message.
            Assert.Equal({Global.SmartPOS.My.Resources.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_D, Global.SmartPOS.My.Resources.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA}, d.Messages)
        End Using
        ' None of the three failures changed the card's balance, wrote a transaction or made a
        ' bill.
        Assert.Equal(5D, Stanje("JTLOY1009"))
        Assert.Empty(Transakcije("JTLOY1009"))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=88 AND Stol=859")))
    End Sub

    <Fact>
    Public Sub Card_keys_read_no_card_without_a_proper_internal_till()
        k.Prijava("8858", 226)
        StolSDvaArtikla(858)
        Using d As New Dialogs()
            Kasa88.Stol(858)
            ' The internal till number names an ordinary till.
            SaveSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", CStr(Kasa88.Kasa))
            Tipka(36)
            Tipka(42)
            ' No internal till number at all (prepaid off: only this check remains).
            SaveSetting(modPCKasa.myEXEname, "Param", "Prepaid", "0")
            SaveSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", "0")
            Tipka(42)
            Dim r = Global.SmartPOS.My.Resources.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT & vbNewLine & Global.SmartPOS.My.Resources.Resources.TRENUTNI_BROJ_INTERNE_KASE & Kasa88.Kasa
            ' The first two messages come from the till-number check on 36 and 42, and the third
            ' from 42 after BrKaseInt is set to 0.
            Assert.Equal({r, r, Global.SmartPOS.My.Resources.Resources.POSTAVITE_BROJ_INTERNE_KASE}, d.Messages)
        End Using
        ' None of the three presses opened the card entry dialog, and no card was put on the till.
        Assert.False(Application.OpenForms.OfType(Of frmLoyalityInput)().Any())
        Assert.Equal("", F.frmKasaUgo_1024.lbl_loyalty_card.Text)
    End Sub
End Class

