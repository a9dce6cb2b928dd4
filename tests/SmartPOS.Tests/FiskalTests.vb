' Runs the till's payment, fiscalisation and fiscal-printer code end to end against the shared
' ProgramDb database and a local tax service process, then checks what that code left behind. The
' checks cover the rows in RacuniG, RacuniP, RacuniS, RacuniPorezi and MprGlava, the printouts and
' the XML requests the service logged. Each test books an order through k, pays it through
' mod_naplata or the my-receipts screen, and wraps every step that may open a message box in a
' Dialogs scope, whose answer ends the modal loop. Modal forms the code opens are driven by timers
' (Kada, Kad) that act once the form is up. Tests that change program globals or Config set them
' back themselves, and the Collection attribute keeps them from running in parallel with the other
' tests of that collection.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Printing and fiscalisation: a receipt paid at the till is fiscalised with the tax service
''' stand-in (FiskalService) and printed with its ZKI and JIR; a receipt paid while the service is
''' down, or before the register was fiscalised, is sent later by the resend job; copies and storno
''' from my receipts; the fiscalisation screen's connection test. Own numbers: MT 77, till 7,
''' operator 7701, payment types 771-775, tables 770-783 and 789, articles named "JC ...".
''' </summary>
<Collection("Program")>
Public Class FiskalTests
    Implements IDisposable

    Private ReadOnly db As ProgramDb
    ''' <summary>
    ''' xUnit builds a new FiskalTests for each test, so every test gets a fresh k for MT 77, which
    ''' Dispose releases when the test ends.
    ''' </summary>
    Private ReadOnly k As Blagajna

    ''' <summary>
    ''' xUnit passes in the collection's ProgramDb instance, the same one for each test.
    ''' </summary>
    Public Sub New(db As ProgramDb)
        Me.db = db
        k = New Blagajna(db, 77)
    End Sub

    ''' <summary>
    ''' Runs after each test, pass or fail, so k never outlives the test that made it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        k.Dispose()
    End Sub

    ''' <summary>A touch button press: mouse down and up in its middle.</summary>
    Friend Shared Sub Klik(c As Control)
        ' The point is the control's middle. Math.Max(1, ...) keeps it at least 1 for a control 0
        ' or 1 pixel wide: a width of 1 gives 1 \ 2 = 0, which becomes 1.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, Math.Max(1, c.Width \ 2), Math.Max(1, c.Height \ 2), 0)
        ' OnMouseDown and OnMouseUp are Protected, so they are reached through reflection. Raising
        ' them runs MouseDown/MouseUp handlers, which PerformClick would skip because it raises
        ' only Click. Down must come before up.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub Receipt_paid_at_the_till_is_fiscalised_and_printed_with_ZKI_and_JIR()
        ' The register must already count as fiscalised here. With myFiskalizirano False a receipt
        ' is booked without a ZKI, as the test at 395 shows.
        Assert.True(modPCKasa.myFiskalizirano)
        ' 2 × 1.80 = 3.60. This is the total looked for in the printout below, written with a
        ' decimal comma.
        k.Narudzba(771, "JC Kava", 2, 1.8D)
        ' The default OK answer closes any message box, and Assert.Empty then requires that a
        ' successful payment opened none at all.
        Using d As New Dialogs()
            mod_naplata.naplati_sve(Blagajna.Gotovina, 771)
            Console.WriteLine(String.Join(" | ", d.Messages))
            Assert.Empty(d.Messages)
        End Using
        ' Rows(0) throws if no receipt was booked for table 771, so a missing receipt fails here
        ' rather than on the field checks.
        Dim r = modPCKasa.SelectResult("SELECT ID, ZKI, JIR FROM RacuniG WHERE MT=" & k.MT & " AND Stol=771", False, Nothing).Rows(0)
        ' The ZKI must be 32 lower-case hex characters, and the JIR 36 characters of hex digits
        ' and dashes, the shape the service hands back.
        Assert.Matches("^[0-9a-f]{32}$", CStr(r("ZKI")))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(r("JIR")))
        ' The printout is found by the JIR, then must carry the ZKI and the 3,60 total.
        Dim ispis = k.Ispis(CStr(r("JIR")))
        Assert.Contains(CStr(r("ZKI")), ispis)
        Assert.Contains("3,60", ispis)
    End Sub

    <Fact>
    Public Sub Receipt_paid_while_the_tax_service_is_down_is_sent_by_the_resend_job()
        k.Narudzba(772, "JC Sok", 1, 2.5D)
        ' Kills the service process, so the payment cannot reach it. Whatever error boxes come up
        ' are answered OK and only written to the console.
        k.Servis.Stop()
        Using d As New Dialogs()
            mod_naplata.naplati_sve(Blagajna.Gotovina, 772)
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' The receipt is still booked while the service is down. Its ZKI is made locally and
        ' checked below, while its JIR stays an empty string until the resend.
        Dim id = CLng(db.Exec("SELECT ID FROM RacuniG WHERE MT=@p0 AND Stol=772", k.MT))
        Dim zki = CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id))
        Assert.Matches("^[0-9a-f]{32}$", zki)
        Assert.Equal("", CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id)))
        ' With no JIR yet, the printout is looked up by its ZKI instead.
        Assert.Contains(zki, k.Ispis(zki))

        ' The background check (cls_timer) finds it as the oldest unsent receipt.
        Assert.Equal(Date.Today, modPCKasa.ImaNeposlanihRacunaUPU().Date)

        ' Starts the service again on the same Port, so the URL the program already holds still
        ' reaches it.
        k.Servis.Start()
        Using d As New Dialogs()
            ' Show, then DoEvents, lets the form's load code run and count the unsent receipts
            ' before lblPoruka is read.
            Dim f As New frmNeposlaniFiskalniRacuni()
            f.Show()
            Application.DoEvents()
            Assert.Contains("1", f.lblPoruka.Text)
            ' btnOK is pressed with Klik, as a touch would, rather than with PerformClick.
            Klik(f.btnOK)
            Assert.Equal("1", f.lblPoslano.Text)
            f.Close()
        End Using
        ' After the resend the receipt has a JIR, but it keeps the ZKI it was signed with at
        ' payment.
        Assert.Matches("^[0-9a-f-]{36}$", CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id)))
        Assert.Equal(zki, CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id)))
        ' The last logged request must carry NakDost set to true.
        Assert.Contains("<tns:NakDost>true</tns:NakDost>", ZadnjiZahtjev())
        ' Once nothing is left unsent, the check returns 1 January 2000 rather than a receipt's
        ' date.
        Assert.Equal(DateSerial(2000, 1, 1), modPCKasa.ImaNeposlanihRacunaUPU())
    End Sub

    <Fact>
    Public Sub Receipt_paid_in_two_payment_lines_is_sent_once_by_the_resend_job()
        ' 1 × 4.00, later split below into 1.50 + 2.50 on the same receipt ID, so the payment
        ' lines still sum to the order.
        k.Narudzba(780, "JC Tost 780", 1, 4D)
        k.Servis.Stop()
        Using d As New Dialogs()
            mod_naplata.naplati_sve(Blagajna.Gotovina, 780)
        End Using
        Dim id = CLng(db.Exec("SELECT ID FROM RacuniG WHERE MT=@p0 AND Stol=780", k.MT))
        Dim zki = CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id))
        ' Paid in two cash amounts, as the payment screen stores a split payment.
        db.Exec("UPDATE RacuniP SET Iznos=1.5 WHERE ID=@p0", id)
        ' The second cash line reuses the receipt's ID: 1.5 + 2.5 = 4.0.
        db.Exec("INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (@p0,@p1,2.5,@p2)", id, Blagajna.Gotovina, Now)
        k.Servis.Start()
        Using d As New Dialogs()
            Dim f As New frmNeposlaniFiskalniRacuni()
            f.Show()
            Application.DoEvents()
            Klik(f.btnOK)
            f.Close()
        End Using
        ' Counts the logged request files that contain this receipt's ZKI. Exactly one means the
        ' two payment lines did not cause two sends.
        Assert.Equal(1, Directory.GetFiles(k.Servis.Log, "*-zahtjev.xml").Count(Function(x) File.ReadAllText(x).Contains(zki)))
    End Sub

    <Fact>
    Public Sub Receipt_paid_in_two_payment_lines_goes_to_the_fiscal_printer_with_each_item_once()
        ' 2 × 3.00 = 6.00, which is split just below into 2 + 4.
        Dim id = Plati(781, "JC Tost 781", 2, 3D)
        ' Paid in two cash amounts, as the payment screen stores a split payment.
        db.Exec("UPDATE RacuniP SET Iznos=2 WHERE ID=@p0", id)
        ' The second cash line makes 2 + 4 = 6, the same total in two RacuniP rows.
        db.Exec("INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (@p0,@p1,4,@p2)", id, Blagajna.Gotovina, Now)
        ' The fiscal printer of type 1: the command file goes to its SALJI folder.
        Dim mapa = Path.Combine(db.DataDir, "fp781")
        ' The command file is written into SALJI under the printer folder, so that folder must
        ' exist beforehand.
        Directory.CreateDirectory(Path.Combine(mapa, "SALJI"))
        ' IOSA gets a per-test value, and the command file name and printer folder point at this
        ' test's own folder under DataDir.
        k.Postavi("IOSA", "JC781")
        k.Postavi("FiskalnaDatSend", "racun.inp")
        k.Postavi("PathFiskalniPrinter", mapa)
        Using d As New Dialogs()
            Assert.True(modFiskalniIspis.FiskalniIspisFiskalniRacun_1(id, False))
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' Only lines starting with "S," are item lines. There must be one of them, despite the two
        ' payment lines.
        Dim stavke = File.ReadAllLines(Path.Combine(mapa, "SALJI", "racun.inp")).Where(Function(l) l.StartsWith("S,")).ToArray()
        Console.WriteLine(String.Join(" | ", stavke))
        Assert.Single(stavke)
        ' The price (3.0000) and quantity (2.0000) are written with four decimals and a decimal
        ' point.
        Assert.Contains(";JC Tost 781;3.0000;2.0000;", stavke(0))
    End Sub

    <Fact>
    Public Sub R1_receipt_to_a_company_with_no_address_goes_to_the_fiscal_printer()
        ' Paid in cash first, then turned into an R1 receipt to a company by setting Kupac and
        ' BrojR1 on it.
        Dim id = Plati(782, "JC Tost 782", 1, 3D)
        ' A company in the address book entered without an address (Adresa stays NULL).
        db.Exec("INSERT INTO Adresar (NazivTvrtke,MB,PB,PTT,Grad,Drzava,Tel1,Fax,Kupac,Aktivan) VALUES ('JC Tvrtka 782','','','10000','Zagreb','HR','','',1,1)")
        ' MAX(ID) picks the company row just inserted, even if an earlier run left one with the
        ' same name.
        db.Exec("UPDATE RacuniG SET Kupac=(SELECT MAX(ID) FROM Adresar WHERE NazivTvrtke='JC Tvrtka 782'), BrojR1=1 WHERE ID=@p0", id)
        ' The fiscal printer of type 7: the command file goes to its SALJI folder and its program sends it.
        Dim mapa = Path.Combine(db.DataDir, "fp782")
        Directory.CreateDirectory(Path.Combine(mapa, "SALJI"))
        k.Postavi("IOSA", "JC782")
        k.Postavi("FiskalnaDatSend", "racun.inp")
        k.Postavi("PathFiskalniPrinter", mapa)
        ' /bin/true exits at once with status 0, so the send step ends without a real printer.
        k.Postavi("FiskalniPrinterProgram", "/bin/true")
        Using d As New Dialogs()
            Assert.True(modFiskalniIspis.FiskalniIspisFiskalniRacun_7(id, False))
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' The customer part of the command file holds the company name and "10000 Zagreb HR",
        ' built from PTT, Grad and Drzava. The empty field after it stands for the NULL address.
        Assert.Contains("55,1,______,_,__;1234567890123;JC Tvrtka 782;10000 Zagreb HR;;", File.ReadAllText(Path.Combine(mapa, "SALJI", "racun.inp")))
    End Sub

    <Fact>
    Public Sub Receipt_is_not_sent_to_the_fiscal_printer_of_type_5_when_its_program_answers_an_error()
        ' 1 × 3.00, paid in cash before the printer is set up.
        Dim id = Plati(783, "JC Tost 783", 1, 3D)
        ' The fiscal printer of type 5: its program answers each command in output.txt beside it,
        ' a moment later, here that the printer does not answer.
        Dim mapa = Path.Combine(db.DataDir, "fp783")
        Directory.CreateDirectory(Path.Combine(mapa, "SALJI"))
        Dim program = Path.Combine(mapa, "fp5.sh")
        ' The script waits a second, then writes ERR 1 into output.txt in its own folder, found
        ' through dirname $0. It does this whatever arguments it gets.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "sleep 1 && echo ERR 1 > ""$(dirname ""$0"")/output.txt""" & vbLf)
        ' The script must be executable for the printer code to run it as a program.
        Diagnostics.Process.Start("chmod", "+x """ & program & """").WaitForExit()
        k.Postavi("IOSA", "JC783")
        k.Postavi("FiskalnaDatSend", "racun.inp")
        k.Postavi("PathFiskalniPrinter", mapa)
        k.Postavi("FiskalniPrinterProgram", program)
        ' The company's registration number, as the company data screen stores it.
        db.Exec("UPDATE Config SET MB='0777777'")
        ' Config.MB goes back to NULL even if an assertion fails, so later tests see the value
        ' they expect.
        Try
            Using d As New Dialogs()
                ' The error answer makes the call return False, with one message box holding
                ' exactly this text.
                Assert.False(modFiskalniIspis.FiskalniIspisFiskalniRacun_5(id, False))
                Assert.Equal({"Nema komunikacije s printerom !"}, d.Messages)
            End Using
        Finally
            db.Exec("UPDATE Config SET MB=NULL")
        End Try
        ' The item file was never written, so the refusal came before the items were sent.
        Assert.False(File.Exists(Path.Combine(mapa, "SALJI", "stavkeRO.txt")))
        ' No wait panel (pnl_radim) may stay open after the failure.
        Assert.Empty(Application.OpenForms.OfType(Of pnl_radim)())
    End Sub

    <Fact>
    Public Sub Receipt_printed_on_the_fiscal_printer_of_type_5_is_numbered_as_its_program_answers()
        ' 1 × 3.00 in cash. BrRacuna is then expected to become 789, the number the script
        ' answers.
        Dim id = Plati(789, "JC Tost 789", 1, 3D)
        ' The type 5 program answers LASTID, the number of the last fiscal document, a moment later.
        Dim mapa = Path.Combine(db.DataDir, "fp789")
        Directory.CreateDirectory(Path.Combine(mapa, "SALJI"))
        Dim program = Path.Combine(mapa, "fp5.sh")
        ' The script answers only when its first argument is LASTID. Any other command gets no
        ' output.txt written.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "[ ""$1"" = LASTID ] && sleep 1 && echo 789 > ""$(dirname ""$0"")/output.txt""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & program & """").WaitForExit()
        k.Postavi("IOSA", "JC789")
        k.Postavi("FiskalnaDatSend", "racun.inp")
        k.Postavi("PathFiskalniPrinter", mapa)
        k.Postavi("FiskalniPrinterProgram", program)
        db.Exec("UPDATE Config SET MB='0777777'")
        Try
            Using d As New Dialogs()
                Assert.True(modFiskalniIspis.FiskalniIspisFiskalniRacun_5(id, False))
                Assert.Empty(d.Messages)
            End Using
        Finally
            db.Exec("UPDATE Config SET MB=NULL")
        End Try
        ' The receipt's number is taken from the program's LASTID answer.
        Assert.Equal(789, CInt(db.Exec("SELECT BrRacuna FROM RacuniG WHERE ID=@p0", id)))
        ' Its answer to LASTID is an error: the receipt keeps no fiscal number, and the till says so.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "[ ""$1"" = LASTID ] && echo ERR 7 > ""$(dirname ""$0"")/output.txt""" & vbLf)
        ' The script now answers ERR 7 at once, without the earlier sleep.
        db.Exec("UPDATE Config SET MB='0777777'")
        Try
            Using d As New Dialogs()
                ' The call still returns True. The failure shows up as a message on frmPoruka, not
                ' in a message box.
                Assert.True(modFiskalniIspis.FiskalniIspisFiskalniRacun_5(id, False))
            End Using
        Finally
            db.Exec("UPDATE Config SET MB=NULL")
        End Try
        ' frmPoruka is a program form, not a MessageBoxForm, so Dialogs leaves it open. The test
        ' reads its text and must close it itself.
        Assert.Equal("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA", F.frmPoruka.lblPoruka.Text)
        F.frmPoruka.Close()
        ' The item file it was sent: its header, then each item on a line of its own.
        Assert.Equal({"""PRODNAME"",""VAT"",""PRICESIGN"",""UNITPRICE"",""QTY"",""ROADTAX"",""DISCSIGN"",""DISCOUNT""", "JC Tost 789,A,+,3.0000,1.0000,0.00,-,0.00,"}, File.ReadAllLines(Path.Combine(mapa, "SALJI", "stavkeRO.txt")))
        ' And its payment file: the header, then each payment on a line of its own.
        Assert.Equal({"""DESCR1"",""DESCR2"",""PAYTYPE"",""AMOUNTSIGN"",""AMOUNT""", "Gotovinsko plaćanje,JC Gotovina,P,+,3.0000,"}, File.ReadAllLines(Path.Combine(mapa, "SALJI", "nacin_placanjaRO.txt")))
        ' Paid in part by card: the card payment's amount has its sign before it, as the cash one.
        db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,SlanjeUPU,DatumLast,UserLast) VALUES (776,'JC Kartice 776',1,1,0,1,@p0,'jc')", Now)
        ' Splits the 3.00 into 2 cash plus 1 by card, payment type 776 inserted just above.
        db.Exec("UPDATE RacuniP SET Iznos=2 WHERE ID=@p0", id)
        db.Exec("INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (@p0,776,1,@p1)", id, Now)
        ' Removes the ERR 7 answer left from the previous call, so this call reads only what the
        ' script writes now.
        File.Delete(Path.Combine(mapa, "output.txt"))
        db.Exec("UPDATE Config SET MB='0777777'")
        Try
            Using d As New Dialogs()
                ' LASTID still answers ERR 7, so frmPoruka opens again and is closed after the
                ' Using.
                Assert.True(modFiskalniIspis.FiskalniIspisFiskalniRacun_5(id, False))
            End Using
        Finally
            db.Exec("UPDATE Config SET MB=NULL")
        End Try
        F.frmPoruka.Close()
        ' The card line carries PAYTYPE N and a + sign before its amount, as the cash line does.
        Assert.Contains("Plaćanje karticom,Kartica: JC Kartice 776,N,+,1.0000,", File.ReadAllLines(Path.Combine(mapa, "SALJI", "nacin_placanjaRO.txt")))
    End Sub

    <Fact>
    Public Sub Tring_fiscal_printer_prints_the_periodic_and_interim_reports_and_says_so()
        Using d As New Dialogs()
            ' Prints the periodic report for today's date range and then the interim report, both
            ' through the type 6 printer code, with no message box expected.
            Assert.True(modFiskalniIspis.FiskalniIspisPeriodicniObracunPoDatumu_6(Date.Today, Date.Today))
            Assert.True(modFiskalniIspis.FiskalniIspisObracun_6("2"))
            Assert.Empty(d.Messages)
        End Using
        ' Exactly one periodic report file may appear in the spool folder.
        Assert.Single(Directory.GetFiles(db.Spool, "Tring-*-PeriodicniIzvjestaj.txt"))
    End Sub

    <Fact>
    Public Sub Without_a_usable_certificate_the_receipt_is_refused_and_the_order_stays_on_the_table()
        ' A wrong certificate password means the ZKI cannot be signed. This test does not set the
        ' password back.
        modPCKasa.myCertPwd = "kriva-lozinka"
        k.Narudzba(776, "JC Kava", 1, 1.8D)
        ' Yes answers whatever the payment code asks after the ZKI error. The message's text is
        ' checked inside the scope.
        Using d As New Dialogs(DialogResult.Yes)
            mod_naplata.naplati_sve(Blagajna.Gotovina, 776)
            Assert.Contains(d.Messages, Function(m) m.StartsWith("ZKI nije generiran"))
        End Using
        ' No receipt is booked for table 776, and its order line is still in Narudzbe, so the
        ' table is not cleared.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=@p0 AND Stol=776", k.MT)))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=@p0 AND Stol=776", k.MT)))
    End Sub

    <Fact>
    Public Sub Receipt_issued_before_the_register_was_fiscalised_gets_its_ZKI_and_is_sent_from_the_resend_screen()
        ' Marks the register as not fiscalised, so the receipt paid next is booked with an empty
        ' ZKI.
        modPCKasa.myFiskalizirano = False
        Dim id = Plati(775, "JC Sendvič", 1, 4D)
        Assert.Equal("", CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id)))
        ' Runs the program's fiscalisation check before the resend screen is opened, after which
        ' the resend gives the receipt both a ZKI and a JIR.
        modFiskal.ProvjeriSveZaFiskalizaciju()
        Using d As New Dialogs()
            Dim f As New frmNeposlaniFiskalniRacuni()
            f.Show()
            Application.DoEvents()
            Klik(f.btnOK)
            f.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        Assert.Matches("^[0-9a-f]{32}$", CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id)))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id)))
    End Sub

    <Fact>
    Public Sub Copy_of_a_receipt_of_the_day_is_printed_from_my_receipts()
        ' 1 × 2.00. The JIR is read right away, so the copy can be found by it afterwards.
        Dim id = Plati(773, "JC Čaj", 1, 2D)
        Dim jir = CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id))
        Using d As New Dialogs()
            ' btnKopija is a plain button, so PerformClick is enough here, unlike the touch
            ' buttons.
            MojiRacuni(id).btnKopija.PerformClick()
            ' F.frmMojiRacuni_1024 is the default instance that MojiRacuni opens again later, so
            ' it is closed before the next use.
            F.frmMojiRacuni_1024.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' Both the first print and the copy carry the JIR. The copy is the second one found and
        ' must show 2,00.
        Dim ispisi = k.Ispisi(jir)
        Assert.Equal(2, ispisi.Length)
        Assert.Contains("2,00", ispisi(1))
    End Sub

    <Fact>
    Public Sub Receipt_of_the_day_is_cancelled_with_a_fiscalised_storno_receipt()
        ' 2 × 1.50 = 3.00, the amount the storno must reverse.
        Dim id = Plati(774, "JC Voda", 2, 1.5D)
        Using d As New Dialogs(DialogResult.Yes)
            ' Yes confirms the cancellation when the screen asks for it.
            MojiRacuni(id).btnStorno.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' The storno is the other receipt on table 774, so it is told apart from the original by
        ' its ID.
        Dim storno = modPCKasa.SelectResult("SELECT ID, ZKI, JIR FROM RacuniG WHERE MT=" & k.MT & " AND Stol=774 AND ID<>" & id, False, Nothing).Rows(0)
        Assert.Equal(-3D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", storno("ID"))))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(storno("JIR")))
        ' The storno printout is found by its heading and must show the negative total.
        Assert.Contains("-3,00", k.Ispis("S T O R N O"))
        ' The request sent for the storno carries a total of -3.00 with a decimal point.
        Assert.Contains("<tns:IznosUkupno>-3.00</tns:IznosUkupno>", ZadnjiZahtjev())
    End Sub

    <Fact>
    Public Sub Fiscalisation_screen_tests_the_connection_to_the_tax_service()
        ' The same test button is clicked twice: once with the service up and once after Stop.
        ' Each result must show its own picture and hide the other.
        Using d As New Dialogs()
            F.frmFiskalizacija.Show()
            F.frmFiskalizacija.rbTestDEMO.Checked = True
            F.frmFiskalizacija.btnTestiraj.PerformClick()
            Assert.True(F.frmFiskalizacija.picOK_Echo.Visible)
            k.Servis.Stop()
            F.frmFiskalizacija.btnTestiraj.PerformClick()
            Assert.True(F.frmFiskalizacija.picNOK_Echo.Visible)
            Assert.False(F.frmFiskalizacija.picOK_Echo.Visible)
            F.frmFiskalizacija.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Premises_are_registered_with_the_tax_service_and_the_register_fiscalised()
        ' The production step done: the register's own certificate and its password.
        Dim pfx = Path.Combine(db.DataDir, "C:", "Smart", "Cert", Blagajna.OIB & ".pfx")
        ' Writes the certificate twice. One copy is a folder tree under DataDir; the other is a
        ' single file whose name holds the backslashes as they are. The program finds one of them
        ' however its Windows-style path is resolved.
        FiskalService.MakeCertificate(Blagajna.OIB, "jc-produkcija", pfx, Path.Combine(db.DataDir, "C:\Smart\Cert\" & Blagajna.OIB & ".pfx"))
        ' The password is stored encrypted with modRegistracija.Encrypt, in the row for this MT
        ' and till.
        db.Exec("UPDATE Fiskalizacija SET CertPwd=@p0 WHERE MT=@p1 AND BrKase=@p2", modRegistracija.Encrypt("jc-produkcija"), k.MT, Blagajna.Kasa)
        ' The connection file beside the program, which the premises form looks for.
        Dim tom = Path.Combine(Application.StartupPath, "SmartPOS.tom")
        ' Remembers whether the test itself made the connection file beside the program, so the
        ' Finally deletes only a file it created.
        Dim novi = Not File.Exists(tom)
        If novi Then File.WriteAllText(tom, "127.0.0.1@SmartPOS@sa@test")
        File.WriteAllText(Path.Combine(db.DataDir, "SmartPOS.tom"), "127.0.0.1@SmartPOS@sa@test")
        ' Starts at -1, so the assertion at the end fails if the premises form's callback never
        ' ran.
        Dim mt As Decimal = -1
        ' The second Kad is created inside the first callback. It is declared out here so it can
        ' be checked and disposed after the Using.
        Dim naziv As Kad(Of frmMTPrijava) = Nothing
        Dim adresa As String = ""
        Try
            ' Three handlers at once. Dialogs answers Yes. p fills in the premises form without a
            ' name and submits it. s presses Fiskaliziraj on the fiscalisation form and closes it.
            Using d As New Dialogs(DialogResult.Yes),
                  p As New Kad(Of frmMTPrijava)(Sub(f)
                                                    ' The premises number the form proposes is kept, so
                                                    ' it can be compared with k.MT at the end.
                                                    mt = f.nudID.Value
                                                    f.txtAdresa.Text = "Ilica"
                                                    f.txtKucniBroj.Text = "77"
                                                    f.nudPTT.Value = 10000
                                                    f.txtGrad.Text = "Zagreb"
                                                    f.txtOpcina.Text = "Zagreb"
                                                    f.txtDrzava.Text = "Hrvatska"
                                                    ' The name left blank: the dialog asks for it, keeping what was entered.
                                                    f.btnPrijaviMT.PerformClick()
                                                    ' Waits for the premises form to come up again after
                                                    ' the blank-name submit. It records the address
                                                    ' still in it, to prove the entries were kept, then
                                                    ' adds the name and submits.
                                                    naziv = New Kad(Of frmMTPrijava)(Sub(g)
                                                                                         adresa = g.txtAdresa.Text
                                                                                         g.txtNaziv.Text = "JC Caffe Bar"
                                                                                         g.btnPrijaviMT.PerformClick()
                                                                                     End Sub)
                                                End Sub),
                  s As New Kad(Of frmFiskalizacija)(Sub(f)
                                                        f.btnFiskaliziraj.PerformClick()
                                                        f.Close()
                                                    End Sub)
                ' The whole flow starts from the back-office menu, as a user would start it.
                F.frmOstaleFunkcije.Show()
                F.frmOstaleFunkcije.btnFiskalizacija.PerformClick()
                Console.WriteLine(String.Join(" | ", d.Messages))
                Assert.True(p.Odradjeno)
                Assert.True(naziv.Odradjeno, "the dialog was not there again to fill the name in")
            End Using
        Finally
            ' Disposed here even on failure, since it was created only if the first callback ran.
            If naziv IsNot Nothing Then naziv.Dispose()
            If novi Then File.Delete(tom)
            ' Dialogs closed, not disposed: disposed here, not by the finalizer after the display is gone.
            F.frmMTPrijava.Dispose()
            F.frmFiskalizacija.Dispose()
        End Try
        ' Checks the premises number the form showed, the address the reopened form still held,
        ' and the MT written to the program's registry settings.
        Assert.Equal(CDec(k.MT), mt)
        Assert.Equal("Ilica", adresa)
        Assert.Equal(CStr(k.MT), GetSetting(modPCKasa.myEXEname, "Param", "MT", ""))
        Assert.Equal("Ilica", CStr(db.Exec("SELECT Adresa FROM MT WHERE MT=@p0", k.MT)))
        Dim zahtjev = ZadnjiZahtjev()
        ' The last logged request is the premises registration, and it carries the street entered.
        Assert.Contains("PoslovniProstorZahtjev", zahtjev)
        Assert.Contains("<tns:Ulica>Ilica</tns:Ulica>", zahtjev)
        ' Once everything is done, the till's Fiskalizacija row is marked fiscalised.
        Assert.True(CBool(db.Exec("SELECT Fiskalizirano FROM Fiskalizacija WHERE MT=@p0 AND BrKase=@p1", k.MT, Blagajna.Kasa)))
    End Sub

    <Fact>
    Public Sub Cash_receipt_of_the_day_is_changed_to_a_fiscalised_bank_transfer_invoice()
        ' 8.00 + 2 × 2.50 + 4.00 = 17.00, across three items on table 777. This is the amount the
        ' transfer invoice must carry.
        k.Narudzba(777, "JC Pizza", 1, 8D)
        k.Narudzba(777, "JC Pivo 777", 2, 2.5D)
        Dim id = Plati(777, "JC Salata", 1, 4D)
        db.Exec("INSERT INTO Adresar (NazivTvrtke,PB,Adresa,Grad,Kupac,Aktivan) VALUES ('JC Firma d.o.o.','77000000025','Vukovarska 7','Zagreb',1,1)")
        Dim kupac = CLng(db.Exec("SELECT MAX(ID) FROM Adresar WHERE NazivTvrtke='JC Firma d.o.o.'"))
        ' Sleeps 1.1 s, so the customer is chosen more than a second after the change began. It
        ' then selects the customer's row and calls the Public click handler directly. First
        ' throws if the customer is not listed.
        Dim odaberi = Sub(f As frmFindKupac)
                          Threading.Thread.Sleep(1100)
                          f.dgvKupci.ClearSelection()
                          f.dgvKupci.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = kupac).Selected = True
                          f.btnOdaberi_Click(f.btnOdaberi, EventArgs.Empty)
                      End Sub
        ' No transfer payment type yet: the change stops with its message and the receipt stands.
        Using d As New Dialogs(DialogResult.Yes), p As New Kad(Of frmFindKupac)(odaberi)
            ' First try: there is no transfer payment type yet, so the change stops with the
            ' resource message and the receipt stays the only one on the table.
            MojiRacuni(id).btnVirman.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Assert.Contains(Global.SmartPOS.My.Resources.Nepostojeće_plaćanje, d.Messages)
        End Using
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=@p0 AND Stol=777", k.MT)))

        ' Adds payment type 772 of kind 3, which the next tries can use.
        db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,SlanjeUPU,DatumLast,UserLast) VALUES (772,'JC Virman',3,1,0,1,@p0,'jc')", Now)
        ' Without a usable certificate: refused with its message, the receipt stands uncancelled.
        Dim lozinka = modPCKasa.myCertPwd
        ' The real password is saved first and put back after the failed try, so the third try can
        ' sign its ZKI.
        modPCKasa.myCertPwd = "kriva-lozinka"
        Using d As New Dialogs(DialogResult.Yes), p As New Kad(Of frmFindKupac)(odaberi)
            MojiRacuni(id).btnVirman.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Assert.Contains(d.Messages, Function(m) m.StartsWith("ZKI nije generiran"))
        End Using
        modPCKasa.myCertPwd = lozinka
        ' The refused try leaves the original uncancelled (Storno 0) and adds no receipt.
        Assert.Equal(0D, CDec(db.Exec("SELECT Storno FROM RacuniG WHERE ID=@p0", id)))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=@p0 AND Stol=777", k.MT)))
        ' Third try with a usable certificate. Odradjeno shows that the customer form was driven.
        Using d As New Dialogs(DialogResult.Yes), p As New Kad(Of frmFindKupac)(odaberi)
            MojiRacuni(id).btnVirman.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
            Assert.True(p.Odradjeno)
        End Using
        ' The new invoice is found by the chosen customer's ID.
        Dim r = modPCKasa.SelectResult("SELECT ID, JIR, BrojR1 FROM RacuniG WHERE MT=" & k.MT & " AND Kupac=" & kupac, False, Nothing).Rows(0)
        ' The whole 17.00 is on payment type 772. The three item lines and the tax rows are
        ' carried over.
        Assert.Equal(17D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0 AND IDPlacanja=772", r("ID"))))
        Assert.Equal(3, CInt(db.Exec("SELECT COUNT(*) FROM RacuniS WHERE ID=@p0", r("ID"))))
        Assert.Equal(CInt(db.Exec("SELECT COUNT(*) FROM RacuniPorezi WHERE ID=@p0", id)), CInt(db.Exec("SELECT COUNT(*) FROM RacuniPorezi WHERE ID=@p0", r("ID"))))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(r("JIR")))
        ' The storno's negative payment lines sum to -17.00, the original's total.
        Assert.Equal(-17D, CDec(db.Exec("SELECT SUM(RacuniP.Iznos) FROM RacuniP INNER JOIN RacuniG ON RacuniG.ID=RacuniP.ID WHERE RacuniG.MT=@p0 AND RacuniG.Stol=777 AND RacuniP.Iznos<0", k.MT)))
        Dim ispis = k.Ispis("JC Firma d.o.o.")
        Assert.Contains("17,00", ispis)
        Assert.Contains("JC Pizza", ispis)
        ' The customer chosen a second after the change began: the invoice is fiscalised with the time its ZKI was signed with.
        Dim rz = modPCKasa.SelectResult("SELECT ZKI, DatumRacuna, Sat, BrRacuna FROM RacuniG WHERE ID=" & r("ID"), False, Nothing).Rows(0)
        ' Rebuilds the ZKI from the stored date, time, number, premises mark, till and 17.00.
        ' Matching the stored ZKI proves the stored time is the one it was signed with.
        Assert.Equal(modFiskal.ZKI(CDate(Format(rz("DatumRacuna"), "yyyy-MM-dd") & " " & rz("Sat")), rz("BrRacuna"), modPCKasa.FiskMTOznaka(k.MT), Blagajna.Kasa, 17D), CStr(rz("ZKI")))
    End Sub

    <Fact>
    Public Sub P10_cash_receipt_of_the_day_is_changed_to_card_on_its_details_with_a_storno_and_a_fiscalised_new_one()
        ' 2 × 0.20 + 0.40 = 0.80, kept under 1,00 on purpose, as the later comment says.
        k.Narudzba(779, "JC Tost", 2, 0.2D)
        Dim id = Plati(779, "JC Limunada", 1, 0.4D)
        db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,SlanjeUPU,DatumLast,UserLast) VALUES (773,'JC Kartice',1,1,0,1,@p0,'jc')", Now)
        ' A click on a payment puts the receipt's whole amount on it.
        k.Postavi("PromjenaPlacanjaUkIznos", "1")
        ' Invokes a DataGridView's Protected cell event method by name, with the given column and
        ' row, as a user's click on that cell would.
        Dim klik = Sub(g As DataGridView, dogadjaj As String, stupac As Integer, red As Integer) GetType(DataGridView).GetMethod(dogadjaj, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(stupac, red)})
        Using d As New Dialogs(DialogResult.Yes)
            Dim m = MojiRacuni(id)
            ' A click on the odabir column of the current row opens the receipt's details.
            klik(m.dgvGlave, "OnCellContentClick", m.dgvGlave.Columns("odabir").Index, m.dgvGlave.CurrentRow.Index)
            Dim p = F.frmMojiRacuni_Detalji_1024.dgvPlacanja
            ' The card row is selected, then clicked on its NazivP cell. The setting made above
            ' puts the whole 0.80 on the card.
            Dim kartica = p.Rows.Cast(Of DataGridViewRow)().First(Function(x) CInt(x.Cells("ID").Value) = 773)
            kartica.Selected = True
            klik(p, "OnCellClick", p.Columns("NazivP").Index, kartica.Index)
            F.frmMojiRacuni_Detalji_1024.btnOK.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' The storno's negative lines sum to -0.80.
        Assert.Equal(-0.8D, CDec(db.Exec("SELECT SUM(RacuniP.Iznos) FROM RacuniP INNER JOIN RacuniG ON RacuniG.ID=RacuniP.ID WHERE RacuniG.MT=@p0 AND RacuniG.Stol=779 AND RacuniP.Iznos<0", k.MT)))
        ' The new receipt is the one with a card payment line on table 779. It carries 0.80, two
        ' tax rows and a JIR.
        Dim r = modPCKasa.SelectResult("SELECT RacuniG.ID, JIR FROM RacuniG INNER JOIN RacuniP ON RacuniP.ID=RacuniG.ID WHERE MT=" & k.MT & " AND Stol=779 AND IDPlacanja=773", False, Nothing).Rows(0)
        Assert.Equal(0.8D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", r("ID"))))
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM RacuniPorezi WHERE ID=@p0", r("ID"))))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(r("JIR")))
        ' The original (under 1,00) is marked cancelled with its amount: its details no longer open.
        Assert.Equal(0.8D, CDec(db.Exec("SELECT Storno FROM RacuniG WHERE ID=@p0", id)))
        ' Opening the cancelled receipt's details is refused with a message, and no details form
        ' is left open.
        Using d As New Dialogs()
            Dim m = MojiRacuni(id)
            klik(m.dgvGlave, "OnCellContentClick", m.dgvGlave.Columns("odabir").Index, m.dgvGlave.CurrentRow.Index)
            Assert.Contains("Odabrani račun je storniran", d.Messages)
            Assert.False(Application.OpenForms.OfType(Of frmMojiRacuni_Detalji_1024)().Any())
            m.Close()
        End Using
        ' Three receipts on table 779: the original, its storno and the new card one.
        Assert.Equal(3, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=@p0 AND Stol=779", k.MT)))
        ' The new receipt is fiscalised with the time its ZKI was signed with, whatever the storno before it took.
        Dim rz = modPCKasa.SelectResult("SELECT ZKI, DatumRacuna, Sat, BrRacuna FROM RacuniG WHERE ID=" & r("ID"), False, Nothing).Rows(0)
        ' The same ZKI check as at 565, with 0.80.
        Assert.Equal(modFiskal.ZKI(CDate(Format(rz("DatumRacuna"), "yyyy-MM-dd") & " " & rz("Sat")), rz("BrRacuna"), modPCKasa.FiskMTOznaka(k.MT), Blagajna.Kasa, 0.8D), CStr(rz("ZKI")))
    End Sub

    <Fact>
    Public Sub Storno_of_a_receipt_of_a_settled_day_is_booked_and_printed()
        ' 2 × 1.50 = 3.00. Table 781 is also used by an earlier test, so later queries take the
        ' MAX ID.
        Plati(781, "JC Pita", 2, 1.5D)
        Using d As New Dialogs(DialogResult.Yes)
            ' Settles the day (Z_Obračun), with Yes answering its questions, so the receipt is
            ' then looked up in MprGlava.
            modPCKasa.Z_Obračun(True)
        End Using
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM MprGlava WHERE MT=@p0 AND Stol=781", k.MT))
        Using d As New Dialogs(DialogResult.Yes)
            ' Cancels 3.00 of the settled receipt. Assert.Empty requires that this opens no
            ' message box.
            modPCKasa.Storno(id, 3D, False, "", Nothing, True)
            Console.WriteLine(String.Join(" | ", d.Messages))
            Assert.Empty(d.Messages)
        End Using
        ' The newest receipt on table 781 is the storno: its payments sum to -3.00, and the
        ' settled receipt now links to it through StornoVezaID.
        Dim storno = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=@p0 AND Stol=781", k.MT))
        Assert.Equal(-3D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", storno)))
        Assert.NotEqual(0L, CLng(db.Exec("SELECT StornoVezaID FROM MprGlava WHERE ID=@p0", id)))
        ' The cancellation is printed with its own ZKI and the negative amount.
        Dim ispis = k.Ispis(CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", storno)))
        Assert.NotNull(ispis)
        Assert.Contains("-3,00", ispis)
    End Sub

    <Fact>
    Public Sub Receipt_control_leaves_a_wrong_receipt_paid_two_ways_and_the_till_goes_on_selling()
        ' Two payment types of kinds 3 and 4, both with SlanjeUPU 0, used for the split below.
        db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,SlanjeUPU,DatumLast,UserLast) VALUES (774,'JC Virman 774',3,1,0,0,@p0,'jc')", Now)
        db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,SlanjeUPU,DatumLast,UserLast) VALUES (775,'JC Cek 775',4,1,0,0,@p0,'jc')", Now)
        Dim id = Plati(782, "JC Salata", 1, 4.8D)
        ' Paid 2,00 by transfer and 3,00 by cheque: the payments don't match the line (4,80).
        db.Exec("UPDATE RacuniP SET IDPlacanja=774, Iznos=2 WHERE ID=@p0", id)
        ' 2.00 + 3.00 = 5.00, while the line totals 4.80, so the control lists this receipt.
        db.Exec("INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (@p0,775,3,@p1)", id, Now)
        ' Gives operator 7701 an OIB before the control runs.
        db.Exec("UPDATE Operateri SET OIB='77000000033' WHERE KratkaSifra=7701")
        Using d As New Dialogs(DialogResult.Yes),
              p = Kada(Of frmKontrolaRacuna)(Function(f) f.dgv.DataSource IsNot Nothing,
                                              Sub(f)
                                                  ' Runs only once the grid has a DataSource, since
                                                  ' the form fills its list during Load behind a wait
                                                  ' panel. First throws if the receipt is not listed.
                                                  Dim red = f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = id)
                                                  red.Selected = True
                                                  ' Raises the grid's Protected OnClick, so the form
                                                  ' reacts to the row just selected.
                                                  GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgv, {EventArgs.Empty})
                                                  Klik(f.btnOK)
                                                  f.Close()
                                              End Sub)
            F.frmOstaleFunkcije.Show()
            F.frmOstaleFunkcije.btnKontrolaRacuna.PerformClick()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' The closed default instance is disposed, so the next F.frmKontrolaRacuna access builds a
        ' new one.
        F.frmKontrolaRacuna.Dispose()
        ' The receipt is cancelled; split payments are not rewritten, and the next sale is booked.
        Assert.Equal(-5D, CDec(db.Exec("SELECT SUM(RacuniP.Iznos) FROM RacuniP INNER JOIN RacuniG ON RacuniG.ID=RacuniP.ID WHERE RacuniG.MT=@p0 AND RacuniG.Stol=782 AND RacuniP.Iznos<0", k.MT)))
        ' After the control, a new sale on another table is still booked with its 2.00.
        Dim sljedeci = Plati(783, "JC Desert 783", 1, 2D)
        Assert.Equal(2D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", sljedeci)))
    End Sub

    <Fact>
    Public Sub Receipt_control_cancels_a_wrong_receipt_and_issues_a_fiscalised_new_one()
        ' 2 × 3.00 + 1 × 1.20 = 7.20, the line total. The payment is then set to 7, so the two
        ' disagree.
        k.Narudzba(778, "JC Juha", 2, 3D)
        Dim id = Plati(778, "JC Kruh", 1, 1.2D)
        ' A receipt whose payment does not match its lines (7.20): the control finds it.
        db.Exec("UPDATE RacuniP SET Iznos=7 WHERE ID=@p0", id)
        db.Exec("UPDATE Operateri SET OIB='77000000033' WHERE KratkaSifra=7701")
        ' Starts at -1, so an unrun callback shows up in the assertion below.
        Dim nadjeno As Integer = -1
        ' The form lists the receipts in its Load, behind a wait panel: the test acts once the list is there.
        Using d As New Dialogs(DialogResult.Yes),
              p = Kada(Of frmKontrolaRacuna)(Function(f) f.dgv.DataSource IsNot Nothing,
                                              Sub(f)
                                                  nadjeno = f.dgv.RowCount
                                                  ' FirstOrDefault lets the form close even when the
                                                  ' receipt is missing, so the test fails on the count
                                                  ' instead of waiting on an open form.
                                                  Dim red = f.dgv.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(x) CLng(x.Cells("ID").Value) = id)
                                                  If red IsNot Nothing Then
                                                      red.Selected = True
                                                      GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgv, {EventArgs.Empty})
                                                      Klik(f.btnOK)
                                                  End If
                                                  f.Close()
                                              End Sub)
            F.frmOstaleFunkcije.Show()
            F.frmOstaleFunkcije.btnKontrolaRacuna.PerformClick()
            Console.WriteLine(String.Join(" | ", d.Messages))
            ' The control may show questions, but no message starting with GREŠKA.
            Assert.DoesNotContain(d.Messages, Function(m) m.StartsWith("GREŠKA"))
        End Using
        F.frmKontrolaRacuna.Dispose()
        ' The control lists exactly one wrong receipt.
        Assert.Equal(1, nadjeno)
        ' The wrong receipt cancelled by its storno (-7.00), then issued anew with its lines' 7.20.
        Assert.Equal(-7D, CDec(db.Exec("SELECT SUM(RacuniP.Iznos) FROM RacuniP INNER JOIN RacuniG ON RacuniG.ID=RacuniP.ID WHERE RacuniG.MT=@p0 AND RacuniG.Stol=778 AND RacuniP.Iznos<0", k.MT)))
        ' The newest receipt on table 778 is the new one. It is paid 7.20, has a JIR, and its
        ' printout shows the total and an item.
        Dim novi = modPCKasa.SelectResult("SELECT ID, JIR FROM RacuniG WHERE MT=" & k.MT & " AND Stol=778 ORDER BY ID DESC", False, Nothing).Rows(0)
        Assert.Equal(7.2D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", novi("ID"))))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(novi("JIR")))
        Dim ispis = k.Ispis(CStr(novi("JIR")))
        Assert.Contains("7,20", ispis)
        Assert.Contains("JC Juha", ispis)
    End Sub

    <Fact>
    Public Sub R1_invoice_is_issued_for_a_receipt_of_the_day_to_the_company_chosen()
        ' 2 × 9.00 + 2 × 3.50 = 25.00, the amount the R1 invoice must keep.
        k.Narudzba(770, "JC Ručak", 2, 9D)
        Dim id = Plati(770, "JC Desert", 2, 3.5D)
        ' The customer is in AdresarEvidencijski. Its PB must then appear on the printout.
        db.Exec("INSERT INTO AdresarEvidencijski (MB,PB,Naziv,Adresa,PTT,Grad,MT,UserOrg,DatumOrg,Aktivno) VALUES ('','77000000041','JC Obrt Jure','Savska 17','10000','Zagreb',@p0,'jc',@p1,1)", k.MT, Now)
        Dim kupac = CLng(db.Exec("SELECT MAX(ID) FROM AdresarEvidencijski WHERE Naziv='JC Obrt Jure'"))
        Using d As New Dialogs(DialogResult.Yes),
              p As New Kad(Of frmFindKupac)(Sub(f)
                                                f.dgvKupci.ClearSelection()
                                                f.dgvKupci.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = kupac).Selected = True
                                                f.btnOdaberi_Click(f.btnOdaberi, EventArgs.Empty)
                                            End Sub)
            MojiRacuni(id).btnR1.PerformClick()
            F.frmMojiRacuni_1024.Close()
            Console.WriteLine(String.Join(" | ", d.Messages))
            Assert.True(p.Odradjeno)
        End Using
        ' The R1 invoice is the newest receipt on table 770 with this customer.
        Dim r1 = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=@p0 AND Stol=770 AND Kupac=@p1", k.MT, kupac))
        Assert.Equal(25D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", r1)))
        Dim ispis = k.Ispis("JC Obrt Jure")
        Assert.Contains("77000000041", ispis)
        Assert.Contains("25,00", ispis)
        ' Another company for the R1: cancelled and issued anew, not while the ZKI can't be made.
        db.Exec("INSERT INTO AdresarEvidencijski (MB,PB,Naziv,Adresa,PTT,Grad,MT,UserOrg,DatumOrg,Aktivno) VALUES ('','77000000058','JC Obrt Ante','Savska 18','10000','Zagreb',@p0,'jc',@p1,1)", k.MT, Now)
        Dim drugi = CLng(db.Exec("SELECT MAX(ID) FROM AdresarEvidencijski WHERE Naziv='JC Obrt Ante'"))
        ' The real password is saved before the loop. The last pass restores it and leaves it set
        ' for the rest of the test.
        Dim lozinka = modPCKasa.myCertPwd
        ' First pass, wrong password: the re-issue is refused and r1 stays uncancelled. Second
        ' pass, real password: r1 is cancelled and issued anew to the second company.
        For Each cert In {"kriva-lozinka", lozinka}
            modPCKasa.myCertPwd = cert
            Using d As New Dialogs(DialogResult.Yes),
                  p As New Kad(Of frmFindKupac)(Sub(f)
                                                    ' Sleeps 1.1 s, so the company is chosen more than a
                                                    ' second after the re-issue began, which the ZKI
                                                    ' check at the end relies on.
                                                    Threading.Thread.Sleep(1100)
                                                    f.dgvKupci.ClearSelection()
                                                    f.dgvKupci.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = drugi).Selected = True
                                                    f.btnOdaberi_Click(f.btnOdaberi, EventArgs.Empty)
                                                End Sub)
                MojiRacuni(r1).btnR1.PerformClick()
                F.frmMojiRacuni_1024.Close()
                Console.WriteLine(String.Join(" | ", d.Messages))
                If cert <> lozinka Then Assert.Contains(d.Messages, Function(m) m.StartsWith("ZKI nije generiran"))
            End Using
            If cert <> lozinka Then Assert.Equal(0D, CDec(db.Exec("SELECT Storno FROM RacuniG WHERE ID=@p0", r1)))
        Next
        ' r1 is cancelled for its full 25.00, and the new receipt to the second company carries
        ' 25.00.
        Assert.Equal(25D, CDec(db.Exec("SELECT Storno FROM RacuniG WHERE ID=@p0", r1)))
        Assert.Equal(25D, CDec(db.Exec("SELECT SUM(RacuniP.Iznos) FROM RacuniP INNER JOIN RacuniG ON RacuniG.ID=RacuniP.ID WHERE RacuniG.MT=@p0 AND RacuniG.Stol=770 AND RacuniG.Kupac=@p1", k.MT, drugi)))
        ' The company chosen a second after the re-issue began: the receipt is fiscalised with the time its ZKI was signed with.
        Dim rz = modPCKasa.SelectResult("SELECT ZKI, DatumRacuna, Sat, BrRacuna FROM RacuniG WHERE ID=" & db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=@p0 AND Stol=770 AND Kupac=@p1", k.MT, drugi), False, Nothing).Rows(0)
        ' The same ZKI check as at 565, with 25.00.
        Assert.Equal(modFiskal.ZKI(CDate(Format(rz("DatumRacuna"), "yyyy-MM-dd") & " " & rz("Sat")), rz("BrRacuna"), modPCKasa.FiskMTOznaka(k.MT), Blagajna.Kasa, 25D), CStr(rz("ZKI")))
    End Sub

    ''' <summary>
    ''' The program's My.Forms. Each form property gives one default instance, built again on the
    ''' first access after it is disposed.
    ''' </summary>
    Private Shared ReadOnly Property F As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs akcija once on the first visible form of type T (a modal form the code opens) when uvjet holds for it.</summary>
    Friend Shared Function Kada(Of T As Form)(uvjet As Func(Of T, Boolean), akcija As Action(Of T)) As Timer
        ' A WinForms timer ticks on the test's thread, also inside a modal loop the code under
        ' test runs, so the action can act on a form that is shown modally.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso uvjet(x))
                                If f Is Nothing Then Return
                                ' Stops before the action, so a long action, or a modal it opens,
                                ' cannot make the timer run it a second time.
                                tm.Stop()
                                akcija(f)
                            End Sub
        tm.Start()
        ' The timer is returned so the caller's Using disposes it, even if no form ever matched.
        Return tm
    End Function

    ''' <summary>The last request the tax service got (each test's service numbers its files from 1 again).</summary>
    Private Function ZadnjiZahtjev() As String
        ' Ordered by last write time rather than by name, because the service numbers its files
        ' from 1 again for each test's instance.
        Return File.ReadAllText(Directory.GetFiles(k.Servis.Log, "*-zahtjev.xml").OrderBy(Function(x) File.GetLastWriteTimeUtc(x)).Last())
    End Function

    ''' <summary>Pays an order on table stol in cash (naplati_sve) and returns the receipt's ID.</summary>
    Private Function Plati(stol As Integer, naziv As String, kolicina As Decimal, cijena As Decimal) As Long
        k.Narudzba(stol, naziv, kolicina, cijena)
        ' Yes answers whatever the payment asks. The messages are only written to the console.
        Using d As New Dialogs(DialogResult.Yes)
            mod_naplata.naplati_sve(Blagajna.Gotovina, stol)
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        ' MAX(ID) takes the newest receipt, since a table number may hold receipts from earlier
        ' tests.
        Return CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=@p0 AND Stol=@p1", k.MT, stol))
    End Function

    ''' <summary>My receipts (frmMojiRacuni_1024) opened from the back-office menu, receipt id selected.</summary>
    Private Function MojiRacuni(id As Long) As frmMojiRacuni_1024
        F.frmOstaleFunkcije.Show()
        F.frmOstaleFunkcije.btnMojiRacuni.PerformClick()
        ' DoEvents lets the form load its receipt list before the grid is searched.
        Application.DoEvents()
        Dim g = F.frmMojiRacuni_1024.dgvGlave
        ' First throws if the receipt is not in the list.
        Dim red = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("ID").Value) = id)
        ' Sets both the current cell and the selection, as a user's click on the row would.
        g.CurrentCell = red.Cells("Broj")
        red.Selected = True
        Return F.frmMojiRacuni_1024
    End Function

End Class
