Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Settings/admin and other jobs (A1-A9, X1-X4): e-mail recipients and the program's mail (through
''' the mail server stand-in stubs/SmtpServer), backup mailed at Z, the label scale file, the
''' internet status, the test print and the notice pop-ups, through the program's own forms. Own
''' numbers: MT 54, 55 and 57, till 7 (Blagajna of DayCloseTests), addresses @admin.example, articles "JA ...".
''' </summary>
<Collection("Program")>
Public Class AdminTests
    Implements IDisposable

    ''' <summary>
    ''' The fixture of the "Program" collection, passed in by xUnit's constructor injection and
    ''' shared by every test of the collection.
    ''' </summary>
    Private ReadOnly db As ProgramDb
    ''' <summary>
    ''' Holds the value each changed setting had before the test, or Nothing when it had none;
    ''' Dispose restores the first kind and deletes the second.
    ''' </summary>
    Private ReadOnly stari As New Dictionary(Of String, String)
    ''' <summary>
    ''' Snapshot of Application.OpenForms at construction, so Dispose closes only forms opened
    ''' afterwards.
    ''' </summary>
    Private ReadOnly formePrije As New List(Of Form)

    Public Sub New(db As ProgramDb)
        Me.db = db
        formePrije.AddRange(Application.OpenForms.Cast(Of Form)())
    End Sub

    ''' <summary>
    ''' Only the first change of a key records its old value. If a test sets InternetPingHost twice,
    ''' the value from before the test is still the one restored.
    ''' </summary>
    Private Sub Postavi(kljuc As String, vrijednost As String)
        If Not stari.ContainsKey(kljuc) Then stari(kljuc) = GetSetting(modPCKasa.myEXEname, "Param", kljuc, Nothing)
        SaveSetting(modPCKasa.myEXEname, "Param", kljuc, vrijednost)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no form of type T is open, so a missing notice fails at the .lblPoruka
    ''' access that follows.
    ''' </summary>
    Private Shared Function Otvorena(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>A click on a grid row's first cell: the row becomes current and the grid's CellClick is raised.</summary>
    Private Shared Sub KlikRed(g As DataGridView, red As DataGridViewRow)
        ' The current cell is set before the event is raised, so the handler sees the clicked row.
        ' OnCellClick is protected and is reached by reflection, with column 0 and the row's own
        ' index.
        g.CurrentCell = red.Cells(0)
        red.Selected = True
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(0, red.Index)})
    End Sub

    <Fact>
    Public Sub Second_recipient_is_added_beside_the_first_and_the_test_mail_reaches_the_picked_one()
        ' Location 55 is written as the MT setting, and the form's rows are expected under it in
        ' MT_Email.
        Postavi("MT", "55")
        Using p As New Posta(db), d As New Dialogs(DialogResult.OK)
            Dim f As New frmMTEmailAdrese
            f.Show()
            f.txtEmailAdresa.Text = "blagajna@admin.example"
            f.btnSpremi.PerformClick()
            f.txtEmailAdresa.Text = "nije adresa"
            f.btnSpremi.PerformClick()
            ' A malformed address shows the program's own notice form rather than a dialog, so
            ' d.Messages is not where it appears.
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.UNESITE_ISPRAVNU_E_MAIL_ADRESU, Otvorena(Of frmPoruka)().lblPoruka.Text)
            f.txtEmailAdresa.Text = "sef@admin.example"
            f.btnSpremi.PerformClick()
            ' Only these two addresses are counted, so rows left by other tests under MT 55 don't
            ' affect the result.
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM MT_Email WHERE MT=55 AND EmailAdresa IN ('blagajna@admin.example', 'sef@admin.example')")))
            Assert.Equal(2, f.dgv.Rows.Count)

            ' The test mail goes to the address picked from the list.
            KlikRed(f.dgv, f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("EmailAdresa").Value) = "blagajna@admin.example"))
            ' Clicking a row loads its address into the text box, which is what btnTest sends to.
            Assert.Equal("blagajna@admin.example", f.txtEmailAdresa.Text)
            f.btnTest.PerformClick()
            Dim posta = p.Cekaj("TESTIRANJE")
            Assert.Contains("To: blagajna@admin.example", posta)
            Assert.Contains("MT: 55", posta)
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.TEST_EMAIL_USPJEŠNO_POSLAN, Otvorena(Of frmPoruka)().lblPoruka.Text)

            ' A picked address is edited in place.
            KlikRed(f.dgv, f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("EmailAdresa").Value) = "sef@admin.example"))
            f.txtEmailAdresa.Text = "voditelj@admin.example"
            f.btnSpremi.PerformClick()
            ' An in-place edit raises no dialog message.
            Assert.Empty(d.Messages)

            ' An address edited to one already in the list is refused and the picked one stays.
            KlikRed(f.dgv, f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("EmailAdresa").Value) = "voditelj@admin.example"))
            f.txtEmailAdresa.Text = "blagajna@admin.example"
            f.btnSpremi.PerformClick()
            ' The duplicate raises exactly one message.
            Assert.Single(d.Messages)
        End Using
        ' Checked after the scope ends. The edit replaced a row instead of adding one, and the
        ' refused duplicate changed nothing, so the count stays at 2.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM MT_Email WHERE MT=55")))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM MT_Email WHERE MT=55 AND EmailAdresa='voditelj@admin.example'")))
    End Sub

    <Fact>
    Public Sub Z_report_mails_the_database_backup_and_the_days_turnover()
        ' The caller's Temp value, put back once the Z is done.
        Dim temp = Environment.GetEnvironmentVariable("Temp")
        Using k As New Blagajna(db, 57), p As New Posta(db)
            ' Windows' Temp folder, where Backup2mail builds the backup.
            Environment.SetEnvironmentVariable("Temp", Path.Combine(db.DataDir, "temp"))
            k.Postavi("EmailSlanjePrometa", "1")
            ' The recipient the turnover mail is checked against in the assertions below.
            db.Exec("INSERT INTO MT_Email (MT,EmailAdresa,VrstaDokumenta) VALUES (57,'promet@admin.example',1)")
            mod_app_options.read_opt(1, 213)
            ' Option 213 of application 1 for MT 57 becomes the backup recipient checked at the
            ' SmartBACKUP mail.
            db.Exec("UPDATE app_opcije SET Opcija='backup@admin.example' WHERE Aplikacija=1 AND MT=57 AND BrOpcije=213")
            ' Table 571 gets 2 × 3 plus 1 × 2.5, which is the 8,5 cash total expected in the
            ' turnover mail.
            k.Narudzba(571, "JA Pivo", 2, 3D)
            k.Narudzba(571, "JA Sok", 1, 2.5D)
            Using d As New Dialogs(DialogResult.Yes)
                ' Pays the whole table in cash, answering Yes to every question the payment asks.
                mod_naplata.naplati_sve(Blagajna.Gotovina, 571)
            End Using
            ' The Kad scope is given a handler that closes frmZatvaranjeDana, so the day-close
            ' screen does not stay open.
            Using d As New Dialogs(DialogResult.Yes), zd As New Kad(Of frmZatvaranjeDana)(Sub(f) f.Close())
                Global.SmartPOS.My.MyProject.Forms.frmOstaleFunkcije.Show()
                Global.SmartPOS.My.MyProject.Forms.frmOstaleFunkcije.btnObracunBlagajne.PerformClick()
                ' Lets queued window messages run before the Dialogs and Kad scopes are disposed.
                Application.DoEvents()
            End Using
            Environment.SetEnvironmentVariable("Temp", temp)

            Dim promet = p.Cekaj("Promet za fiskalni datum")
            Assert.Contains("To: promet@admin.example", promet)
            ' The amount is written with a decimal comma: 6 + 2.5 = 8,5.
            Assert.Contains("JC Gotovina: 8,5", promet)
            Dim backup = p.Cekaj("SmartBACKUP")
            Assert.Contains("To: backup@admin.example", backup)
            ' Single fails if the spool holds no backup zip or more than one.
            Dim prilog = Directory.GetFiles(db.Spool, "mail-*-backup_*.zip").Single()
            Using zip = Ionic.Zip.ZipFile.Read(prilog)
                ' The backup must contain the article table with the article sold today.
                Dim artikli = zip("Artikli.xml")
                Using ms As New MemoryStream()
                    artikli.Extract(ms)
                    Assert.Contains("JA Sok", Text.Encoding.UTF8.GetString(ms.ToArray()))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Z_report_of_a_fiscal_day_of_last_year_mails_that_days_turnover()
        Using k As New Blagajna(db, 54), p As New Posta(db)
            k.Postavi("EmailSlanjePrometa", "1")
            db.Exec("INSERT INTO MT_Email (MT,EmailAdresa,VrstaDokumenta) VALUES (54,'promet@admin.example',1)")
            ' The open fiscal day is New Year's Eve of last year while the clock is in this year.
            Dim silvestrovo = DateSerial(Date.Today.Year - 1, 12, 31)
            ' Moves the open Z of MT 54 to 31 December of last year. Godina is set to that year as
            ' well, so both columns agree.
            db.Exec("UPDATE Z SET Datum=@p0, Godina=@p1 WHERE MT=54 AND Otvoreno=1", silvestrovo, silvestrovo.Year)
            ' Called after the UPDATE, so whatever it reads from Z sees the moved date.
            modPCKasa.DatumZBO()
            k.Narudzba(541, "JA Pivo 541", 2, 3D)
            Using d As New Dialogs(DialogResult.Yes)
                mod_naplata.naplati_sve(Blagajna.Gotovina, 541)
                ' The Z runs inside the same Dialogs scope as the payment, so its questions are
                ' also answered Yes.
                modPCKasa.Z_Obračun(True)
            End Using
            ' The subject carries the fiscal day, for example 31.12. of last year, not today's
            ' date. This shows the turnover was taken for the open day.
            Dim promet = p.Cekaj("Promet za fiskalni datum: " & Format(silvestrovo, "dd.MM.yyyy"))
            ' One order of 2 × 3 gives 6.
            Assert.Contains("JC Gotovina: 6", promet)
        End Using
    End Sub

    <Fact>
    Public Sub Test_print_88_prints_the_receipt_on_the_receipt_printer()
        ' Till 5 of MT 58 with its 40-column receipt printer, as frmMT_Kasa and the printer screen enter them.
        Postavi("MT", "58")
        Postavi("BrKase", "5")
        Postavi("POSPrinter", "JADMIN POS")
        db.Exec("INSERT INTO MT (MT,NazivMT,PTT,Grad) VALUES (58,'JA Trgovina','10000','Zagreb')")
        ' Printer 58 prints 40 characters per line. Its control sequences are stored exactly as
        ' listed here.
        db.Exec("INSERT INTO POSPrinteri (IDPrintera,NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,PrintajHeader,PrintajFooter,ESCslip,ESCkontrolna,FeedSlipHeader,ESCSlipKrajPapira,SlipBrojRedova) " &
                "VALUES (58,'JA POS',40,'27,69,1','27,69,0','29,86,66,0','27,112,0,25,250',3,'27,64','',1,1,'','',0,'',0)")
        ' Till 5 of MT 58 uses printer 58 for both of its printer slots, and its header lines hold
        ' the shop name and address.
        db.Exec("INSERT INTO Kase (MT,BrKase,NazivKase,POSPrinterID,POSPrinterID2,Hea1,Hea2,Hea3,Hea4,Hea5,Tra1,Tra2,Tra3,Tra4,Tra5) VALUES (58,5,'JA Kasa',58,58,'JA Trgovina d.o.o.','Ilica 58','','','','Hvala','','','','')")
        Dim artikli As New List(Of Long)
        For Each naziv In {"JA Pivo 88", "JA Sok 88"}
            db.Exec("INSERT INTO Artikli (Naziv,NazivKasa,StraniNaziv,Sifra,Vrsta,Aktivan,Hrana) VALUES (@p0,@p0,@p0,@p0,0,1,'0')", naziv)
            ' Each article's ID is read back as the highest ID with that name, the one just
            ' inserted.
            artikli.Add(CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv)))
        Next
        ' Receipt 88, with two items.
        db.Exec("SET IDENTITY_INSERT RacuniG ON; INSERT INTO RacuniG (ID,MT,Kasa,Z,Datum,Godina,BrRacuna,Sat,DatumRacuna,Operater,Kupac,BrojR1,Stol,BrojFakture,StornoVezaID) VALUES (88,58,5,1,@p0,@p1,88,'12:00:00',@p0,0,0,0,885,0,0); SET IDENTITY_INSERT RacuniG OFF", Date.Today, Date.Today.Year)
        ' Line amounts follow quantity × price: 2 × 12.5 = 25 and 1 × 9 = 9.
        db.Exec("INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Vrsta) VALUES (88,1,@p0,2,25,'JA Pivo 88',12.5,0)", artikli(0))
        db.Exec("INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Vrsta) VALUES (88,2,@p0,1,9,'JA Sok 88',9,0)", artikli(1))
        Using d As New Dialogs(DialogResult.OK)
            ' The till is set up before the login form is created.
            modPCKasa.InitKase(1)
            Dim login As New frmLoginUGO
            Kasa88.Klik(login.Button1)
            Assert.Empty(d.Messages)
        End Using
        ' The printer name "JADMIN POS" appears with its space as an underscore in the spool file
        ' name. Single requires exactly one such print.
        Dim ispis = Directory.GetFiles(db.Spool, "JADMIN_POS_0*.txt").Select(Function(x) File.ReadAllText(x)).Single()
        Assert.StartsWith("DOCUMENT printer=""JADMIN POS""", ispis)
        Assert.Contains("JA Trgovina d.o.o.", ispis)
        ' The fiscal mark is built from receipt number, location and till: 88-58-5.
        Assert.Contains("Fisk.oznaka :88-58-5", ispis)
        Assert.Contains("JA Pivo 88", ispis)
        ' Amounts are formatted with "0.00" in the current culture, so 25 matches the printed
        ' "25,00" or "25.00".
        Assert.Contains((25D).ToString("0.00"), ispis)
        Assert.Contains("JA Sok 88", ispis)
        Assert.Contains((9D).ToString("0.00"), ispis)
    End Sub

    <Fact>
    Public Sub First_run_set_up_goes_from_the_settings_through_operator_location_and_till_to_the_cloud_step()
        ' Here (this class's database) no till operator exists yet: the set-up's save goes on to the first-run steps.
        Postavi("MT", "56")
        ' The mode, fiscal printer and location settings are set before frmSetup opens.
        Postavi("NacinRada", "1")
        Postavi("FiskalniPrinter", "0")
        ' Location and OIB are set for the run and restored in the Finally block.
        modNarudzbe.myMT = 56
        Dim oib = modPCKasa.mOIBKorisnika
        modPCKasa.mOIBKorisnika = "56000000056"
        Dim tom = Path.Combine(Application.StartupPath, "SmartPOS.tom")
        Dim bioTom = File.Exists(tom)
        ' SmartPOS.tom is created beside the program only when absent, and only then deleted in
        ' Finally.
        If Not bioTom Then File.WriteAllText(tom, "127.0.0.1@SmartPOS@sa@test")
        db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init) VALUES ('JA POS 56',40,'27,69,1','27,69,0','29,86,66,0','27,112,0,25,250',3,'27,64')")
        Dim printer = CLng(db.Exec("SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JA POS 56'"))
        Dim forme = Global.SmartPOS.My.MyProject.Forms
        Try
            Using d As New Dialogs(DialogResult.Yes)
                Dim setup As New frmSetup
                setup.Show()
                ' With no operators yet, saving the set-up leads on to frmOperatori, with its Next
                ' button shown.
                setup.btnSpremi.PerformClick()
                Assert.True(forme.frmOperatori.Visible)
                Assert.True(forme.frmOperatori.btnDalje.Visible)

                Dim op = forme.frmOperatori
                op.btnNoviUnos.PerformClick()
                op.txtIme.Text = "JA Vlasnik"
                op.txtImeOper.Text = "Ivan"
                op.txtPrezimeOper.Text = "Horvat"
                op.txtOIB.Text = "56000000056"
                op.txtKratkaSifra.Text = "5601"
                op.btnSpremi.PerformClick()
                op.btnNoviUnos.PerformClick()
                op.txtIme.Text = "JA Konobar"
                op.txtImeOper.Text = "Marko"
                op.txtPrezimeOper.Text = "Babić"
                op.txtOIB.Text = "56000000057"
                op.txtKratkaSifra.Text = "5602"
                op.btnSpremi.PerformClick()
                ' Both operators must be saved before moving on.
                Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Operateri WHERE ImeOperatera LIKE 'JA %'")))
                op.btnDalje.PerformClick()

                Dim mt = forme.frmMT
                Assert.True(mt.Visible)
                mt.txtNaziv.Text = "JA Caffe"
                mt.txtFiskalnaOznaka.Text = "JAC1"
                ' Without the address nothing is saved.
                mt.OK.PerformClick()
                ' The first OK, without an address, must leave MT 56 absent.
                Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=56")))
                mt.txtAdresa.Text = "Ilica 56"
                mt.txtGrad.Text = "Zagreb"
                mt.OK.PerformClick()
                ' With address and city filled in, the same OK saves the location and moves on to
                ' the till screen.
                Assert.Equal("JA Caffe", db.Exec("SELECT NazivMT FROM MT WHERE MT=56"))

                Dim kasa = forme.frmMT_Kasa
                Assert.True(kasa.Visible)
                kasa.nudBrKase.Value = 6
                kasa.txtNazivKase.Text = "JA Kasa 6"
                kasa.txtHEA1.Text = "JA Caffe d.o.o."
                kasa.txtHEA2.Text = "OIB: 56000000056"
                kasa.cboPrinter.SelectedValue = CInt(printer)
                kasa.btnSpremi.PerformClick()
                Assert.Equal("JA Kasa 6", db.Exec("SELECT NazivKase FROM Kase WHERE MT=56 AND BrKase=6"))
                ' No message about a missing SmartPOS.tom may appear, which the file created above
                ' ensures.
                Assert.DoesNotContain(d.Messages, Function(m) m.Contains(Global.SmartPOS.My.Resources.NEDOSTAJE_SmartPOS_tom))
            End Using
            ' The last step; its OK runs the database update and ends the program for a restart.
            Assert.True(forme.frm_setup_cloud.Visible)
        Finally
            ' The Finally block also runs when an assertion fails, so the shared state is reset
            ' for the next test.
            If Not bioTom Then File.Delete(tom)
            modPCKasa.mOIBKorisnika = oib
            modNarudzbe.myMT = 0
        End Try
    End Sub

    <Fact>
    Public Sub Articles_for_the_label_scale_are_written_to_its_file()
        Using k As New Kasa88(db)
            ' Only articles marked IdeNaVagu=1 go to the scale. JA Kruh, unmarked and with a
            ' 13-digit code, must not appear.
            Dim sir = k.ArtiklTrg("JA Sir", "4201", 12.5D)
            Dim salama = k.ArtiklTrg("JA Salama", "4202", 8D)
            k.ArtiklTrg("JA Kruh", "3850000884201", 2D)
            For Each id In {sir, salama}
                db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla, IdeNaVagu) VALUES (@p0, 1)", id)
            Next
            Dim f As New frmIzbornik
            Using d As New Dialogs(DialogResult.Yes)
                f.Show()
                Dim m = GetType(frmIzbornik).GetMethod("Button4_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' Button4_Click is private and is invoked by reflection with the button as sender.
                m.Invoke(f, {f.Button4, EventArgs.Empty})
                ' The scale's own transfer tool (2.bat beside the program) is the device's: not here.
                Assert.Contains(d.Messages, Function(x) x.StartsWith("Greška !"))
            End Using
            ' One fixed-width record per article: EAN, name, price 12,5000 without its comma.
            Dim dat = File.ReadAllLines(Path.Combine(db.DataDir, "mpvaga.dat"))
            ' One line per marked article.
            Assert.Equal(2, dat.Length)
            ' Both lines are joined, so the check does not depend on record order. A price of 12.5
            ' is written as 00125000.
            Assert.Contains("0002070000000100004201" & "0000000004201" & "JA Sir".PadRight(100) & "00125000", dat(0) & dat(1))
            Assert.Contains("0002070000000100004202" & "0000000004202" & "JA Salama".PadRight(100), dat(0) & dat(1))
            Assert.DoesNotContain("JA Kruh", String.Join("", dat))
        End Using
    End Sub

    <Fact>
    Public Sub Internet_status_on_the_login_shows_on_and_off_line_and_can_be_forced_offline()
        Postavi("ProvjeravajDostupnostInterneta", "1")
        Postavi("InternetPingHost", "127.0.0.1")
        Dim login As New frmLoginUGO
        ' The tick handler is called directly instead of waiting on the timer.
        Dim tik = GetType(frmLoginUGO).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)
        tik.Invoke(login, {login.Timer1, EventArgs.Empty})
        Assert.Equal(Global.SmartPOS.My.Resources.Resources.Internet_ON_LINE, login.lblInternetStatus.Text)
        ' The label's Tag records the state as "1" when online.
        Assert.Equal("1", CStr(login.lblInternetStatus.Tag))
        ' A host that can't be reached: off line.
        Postavi("InternetPingHost", "nema.invalid")
        tik.Invoke(login, {login.Timer1, EventArgs.Empty})
        Assert.Equal(Global.SmartPOS.My.Resources.Resources.Internet_OFF_LINE, login.lblInternetStatus.Text)
        ' A double-click forces the offline display and stops the clock.
        GetType(frmLoginUGO).GetMethod("lblInternetStatus_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(login, {login.lblInternetStatus, EventArgs.Empty})
        Assert.Equal("NO NETWORK", login.lblInternetStatus.Text)
        Assert.False(login.Timer1.Enabled)
        ' The login form was never shown, so it is not in OpenForms and Dispose would not close
        ' it.
        login.Dispose()
    End Sub

    <Fact>
    Public Sub Notice_and_busy_pop_ups_show_their_text_and_close()
        modPCKasa.Poruka("JA Poruka jedan")
        Assert.Equal("JA Poruka jedan", Otvorena(Of frmPoruka)().lblPoruka.Text)
        modPCKasa.Poruka("JA Poruka dva")
        Assert.Equal("JA Poruka dva", Otvorena(Of frmPoruka)().lblPoruka.Text)
        ' The second notice reuses the open frmPoruka rather than opening another one.
        Assert.Single(Application.OpenForms.OfType(Of frmPoruka)())
        modPCKasa.poruka_radim(False, "JA RADIM", "Opis posla")
        Application.DoEvents()
        ' DoEvents lets the busy panel appear before it is checked.
        Assert.NotEmpty(Application.OpenForms.OfType(Of pnl_radim)())
        modPCKasa.poruka_radim(True, "", "")
        Application.DoEvents()
        ' Only visible panels are counted, so a panel that is hidden but still open passes.
        Assert.Empty(Application.OpenForms.OfType(Of pnl_radim)().Where(Function(x) x.Visible))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied before closing, because closing forms changes OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form)().Except(formePrije).ToList()
            f.Close()
        Next
        ' Lets the close messages finish before the settings are restored.
        Application.DoEvents()
        For Each s In stari
            If s.Value IsNot Nothing Then
                SaveSetting(modPCKasa.myEXEname, "Param", s.Key, s.Value)
            ElseIf GetSetting(modPCKasa.myEXEname, "Param", s.Key, Nothing) IsNot Nothing Then
                DeleteSetting(modPCKasa.myEXEname, "Param", s.Key)
            End If
        Next
    End Sub
End Class

''' <summary>
''' The mail server stand-in (stubs/SmtpServer) on a free loopback port, its certificate trusted by
''' this user (cert-sync --user, as a machine trusts its mail server) and the program's mail
''' settings (SmtpServer, SmtpServerPort) pointed at it; put back on Dispose.
''' </summary>
Public Class Posta
    Implements IDisposable

    ''' <summary>
    ''' The SmtpServer process, killed in Dispose.
    ''' </summary>
    Private ReadOnly server As Process
    Private ReadOnly spool As String
    Private ReadOnly stari As New Dictionary(Of String, String)

    Public Sub New(db As ProgramDb)
        spool = db.Spool
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        ' Port 0 makes the system pick a free port. The listener is stopped so the server can bind
        ' that port.
        l.Stop()
        ' The most recently written SmtpServer.exe under its bin folder is used.
        Dim exe = Directory.GetFiles(Path.Combine(ProgramDb.RepoRoot, "stubs", "SmtpServer", "bin"), "SmtpServer.exe", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim cert = Path.Combine(db.DataDir, "smtp")
        server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ --port " & port & " --cert """ & cert & """") With {.UseShellExecute = False})
        ' Kills the server and restores the settings at process exit, even if Dispose was never
        ' called.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) Dispose()
        ' Tries to connect up to 300 times, 100 ms apart, for about 30 s. After the last try it
        ' goes on without an error.
        For i = 1 To 300
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' Adds the server's PEM certificate to this user's trust store, so the program's TLS
        ' connection to it validates.
        Using c = Process.Start(New ProcessStartInfo("cert-sync", "--quiet --user """ & Path.Combine(cert, "SmtpServer.pem") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to the end before waiting, so a full pipe cannot block cert-sync.
            c.StandardOutput.ReadToEnd()
            c.WaitForExit()
        End Using
        For Each kv In {New KeyValuePair(Of String, String)("SmtpServer", "127.0.0.1"), New KeyValuePair(Of String, String)("SmtpServerPort", CStr(port))}
            ' Old values are kept, with Nothing for absent ones, for Dispose.
            stari(kv.Key) = GetSetting(modPCKasa.myEXEname, "Param", kv.Key, Nothing)
            SaveSetting(modPCKasa.myEXEname, "Param", kv.Key, kv.Value)
        Next
    End Sub

    ''' <summary>The readable text (mail-*.txt) of the first received mail containing tekst; waits up to 30 s for it.</summary>
    Public Function Cekaj(tekst As String) As String
        For i = 1 To 300
            ' Reads every spool mail on each try and returns the first file containing the text.
            Dim m = Directory.GetFiles(spool, "mail-*.txt").Select(Function(f) File.ReadAllText(f)).FirstOrDefault(Function(s) s.Contains(tekst))
            If m IsNot Nothing Then Return m
            ' DoEvents keeps the program's forms running while waiting, since the mail may be sent
            ' from them.
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("No mail with """ & tekst & """ arrived")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' The process may already have exited, so any failure while killing it is ignored.
            If Not server.HasExited Then server.Kill()
        Catch
        End Try
        For Each s In stari
            If s.Value IsNot Nothing Then
                SaveSetting(modPCKasa.myEXEname, "Param", s.Key, s.Value)
            ElseIf GetSetting(modPCKasa.myEXEname, "Param", s.Key, Nothing) IsNot Nothing Then
                DeleteSetting(modPCKasa.myEXEname, "Param", s.Key)
            End If
        Next
        ' Dispose can run twice, explicitly and at process exit. Clearing makes the second run
        ' skip the restore.
        stari.Clear()
    End Sub
End Class
