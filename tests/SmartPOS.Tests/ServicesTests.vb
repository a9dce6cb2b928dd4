Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Outside services: IN2, the MOL fuel card, the Gantner wristbands, the lunch orders'
''' service and the adverts, each against its stand-in in stubs/, through the program's own forms
''' and keys. Own numbers: MT 9501-9509, articles 95xx.
''' </summary>
<Collection("Program")>
Public Class ServicesTests
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
    End Sub

    Private Shared ReadOnly Property Forme As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Sets the till's app option br (read_opt makes its row) to vrijednost.</summary>
    Private Sub Opcija(mt As Integer, br As Integer, vrijednost As String, Optional kasa As Integer = Blagajna.Kasa)
        read_opt(1, br)
        db.Exec("UPDATE app_opcije SET Opcija=@p0 WHERE Aplikacija=1 AND MT=@p1 AND Kasa=@p2 AND BrOpcije=@p3", vrijednost, mt, kasa, br)
    End Sub

    ''' <summary>The IN2 stand-in with the ERP's master data of these tests (two operators, two articles, prices of MT 9501 and of another MT).</summary>
    Private Function IN2(mt As Integer) As Usluga
        Dim mapa = Path.Combine(db.DataDir, "in2")
        Directory.CreateDirectory(mapa)
        File.WriteAllText(Path.Combine(mapa, "IN2.xml"),
            "<IN2><Operater Sifra=""9511"" Ime=""JS Ana"" Lozinka=""11""/><Operater Sifra=""9512"" Ime=""JS Ivo"" Lozinka=""12""/>" &
            "<Artikl Sifra=""JS9521"" Naziv=""JS Espresso"" Porez=""25""/><Artikl Sifra=""JS9522"" Naziv=""JS Voda"" Porez=""13""/>" &
            "<Cijena Sifra=""JS9521"" MT=""" & mt & """ Kasa=""7"" MPC=""1.40""/><Cijena Sifra=""JS9522"" MT=""" & mt & """ Kasa=""7"" MPC=""2.10""/>" &
            "<Cijena Sifra=""JS9521"" MT=""9599"" Kasa=""7"" MPC=""9.99""/></IN2>")
        Return New Usluga("IN2Service", "--dir", mapa)
    End Function

    ''' <summary>
    ''' C3, IN2 branch: on an IN2 till (fiscal till, option 230) "update master data" loads the
    ''' ERP's operators, articles and this till's prices into the program's database.
    ''' </summary>
    <Fact>
    Public Sub IN2_master_data_update_loads_operators_articles_and_the_tills_prices()
        Using k As New Blagajna(db, 9501), in2s = IN2(9501), d As New Dialogs(DialogResult.Yes)
            db.Exec("INSERT INTO PoreziPDV (Naziv,Stopa,Kategorija) VALUES ('JS PDV 13',13,'C')")
            k.Postavi("IN2", "http://127.0.0.1:" & in2s.Port & "/POSNETWS")
            ' Option 230 off: the central database's path, which needs a central link.
            Opcija(9501, 230, "0")
            k.Postavi("FiskalnaBlagajna", "1")
            Forme.frmOstaleFunkcije.Show()
            Forme.frmOstaleFunkcije.btnAzurirajMaticnePodatke.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Artikli WHERE Sifra LIKE 'JS95%'")))
            Opcija(9501, 230, "1")
            k.Postavi("Drzava", "1")
            Forme.frmOstaleFunkcije.btnAzurirajMaticnePodatke.PerformClick()
            Forme.frmOstaleFunkcije.Close()
            Assert.Contains("Podaci učitani !", d.Messages)
        End Using
        Assert.Equal("JS Ana", db.Exec("SELECT ImeOperatera FROM Operateri WHERE Sifra='9511'"))
        Assert.Equal("12", db.Exec("SELECT Pwd FROM Operateri WHERE Sifra='9512'"))
        Assert.Equal(13D, CDec(db.Exec("SELECT p.Stopa FROM Artikli a JOIN PoreziPDV p ON p.ID=a.Porez WHERE a.Sifra='JS9522'")))
        Assert.Equal(1.4D, CDec(db.Exec("SELECT c.MPC1 FROM Cjenik c JOIN Artikli a ON a.ID=c.IDArtikla WHERE a.Sifra='JS9521' AND c.MT=9501 AND c.Kasa=7")))
        Assert.Equal(2.1D, CDec(db.Exec("SELECT c.MPC1 FROM Cjenik c JOIN Artikli a ON a.ID=c.IDArtikla WHERE a.Sifra='JS9522' AND c.MT=9501 AND c.Kasa=7")))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Cjenik WHERE MT=9599")))
    End Sub
    ''' <summary>The background timer's tick, as cls_timer raises it every 10 seconds.</summary>
    Private Shared Sub TimerTick()
        GetType(cls_timer).GetMethod("OnTimedEvent", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {Nothing, Nothing})
    End Sub

    Private Shared Function SlobodanPort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>
    ''' C8: on an IN2 till (options 230 and 233) each paid receipt goes to IN2 and is marked sent on
    ''' its answer; one paid while IN2 was down stays unsent until the background timer sends it.
    ''' </summary>
    <Fact>
    Public Sub IN2_paid_receipts_are_sent_to_IN2_and_marked_sent()
        Using k As New Blagajna(db, 9502)
            k.Postavi("Drzava", "1")
            k.Postavi("FiskalnaBlagajna", "1")
            Opcija(9502, 230, "1")
            Opcija(9502, 233, "1")
            k.Postavi("IN2", "http://127.0.0.1:" & SlobodanPort() & "/POSNETWS")
            k.Narudzba(9531, "JS Kapucino", 2D, 1.8D)
            Using d As New Dialogs(DialogResult.Yes)
                mod_naplata.naplati_sve(Blagajna.Gotovina, 9531)
            End Using
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=9502 AND SmartSRVStatus=0")))
            Using in2s = IN2(9502)
                k.Postavi("IN2", "http://127.0.0.1:" & in2s.Port & "/POSNETWS")
                k.Narudzba(9532, "JS Sok", 1D, 2.5D)
                k.Narudzba(9532, "JS Voda", 3D, 1.2D)
                Using d As New Dialogs(DialogResult.Yes)
                    mod_naplata.naplati_sve(Blagajna.Gotovina, 9532)
                End Using
                Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=9502 AND SmartSRVStatus=0")))
                modPCKasa.timeout_provjere_nefiskaliziranih_racuna = 3600
                Try
                    TimerTick()
                Finally
                    modPCKasa.timeout_provjere_nefiskaliziranih_racuna = 0
                End Try
            End Using
        End Using
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=9502 AND SmartSRVStatus=0")))
        Dim poslano = File.ReadAllLines(Path.Combine(db.Spool, "IN2.txt")).Where(Function(l) l.StartsWith("PosaljiRN MT 9502 ")).ToArray()
        Assert.Equal(2, poslano.Length)
        Assert.EndsWith("stavki 2 ukupno 6.10", poslano(0))
        Assert.EndsWith("stavki 1 ukupno 3.60", poslano(1))
    End Sub
    ''' <summary>The text of the last spool file that contains tekst, or Nothing.</summary>
    Private Function Ispis(tekst As String) As String
        Return Directory.GetFiles(db.Spool, "*", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTimeUtc(f)).Select(Function(f) File.ReadAllText(f)).LastOrDefault(Function(s) s.Contains(tekst))
    End Function

    ''' <summary>
    ''' T30: a table paid on the bill screen's MOL key is charged on the card on the MOL terminal
    ''' (refused while the card's means don't cover it), the receipt number joined to the
    ''' transaction and the card slip printed; its storno reverses the charge; receipt numbers
    ''' that could not be sent are sent again by the login screen's MOL timer.
    ''' </summary>
    <Fact>
    Public Sub MOL_card_payment_storno_and_resend_of_receipt_numbers()
        Dim mapa = Path.Combine(db.DataDir, "mol")
        Directory.CreateDirectory(mapa)
        Dim kartica = Path.Combine(mapa, "kartica.txt")
        File.WriteAllText(kartica, "7005550000123456;10.00;JS VOZAC;27-12")
        Using k As New Kasa88(db), mol As New Usluga("MolService", "--dir", mapa),
              p As New Postavka("MolService", "http://127.0.0.1:" & mol.Port & "/MolService/Service.asmx")
            k.Prijava("9541", 226)
            db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,NazivEFT,ObaveznaIdentifikacija) VALUES (951,'JS MOL',1,1,0,'MOL',0)")
            db.Exec("DELETE FROM TipkePlacanja WHERE MT=88 AND Kasa=8 AND BrTipke=3")
            db.Exec("INSERT INTO TipkePlacanja (BrTipke,MT,Kasa,IDPlacanja,TekstTipke,PrikazSlike) VALUES (3,88,8,951,'MOL',0)")
            db.Exec("INSERT INTO JMJ (NazivJMJ) VALUES ('lit')")
            db.Exec("INSERT INTO MTPP (Stopa,PPID,MT) VALUES (0,0,88)")
            Dim ulje = k.ArtiklUgo("JS Motorno ulje", 12.5D)
            Dim tekucina = k.ArtiklUgo("JS Tekucina", 4D)
            db.Exec("UPDATE Artikli SET JMJ=(SELECT MAX(IDJMJ) FROM JMJ) WHERE ID IN (@p0,@p1)", ulje, tekucina)
            k.Narudzba(951, ulje, "JS Motorno ulje", 2, 12.5D)
            k.Narudzba(951, tekucina, "JS Tekucina", 1, 4D)
            Using d As New Dialogs(DialogResult.Yes)
                Kasa88.Stol(951)
                Kasa88.Klik(Forme.frmKasaUgo_1024.btnRacun)
                Application.DoEvents()
                Dim r = Forme.frmRacunSplit_1024
                Kasa88.Klik(r.btnSveDodaj)
                Kasa88.Klik(r.btnPlacanje3)
                Application.DoEvents()
                Assert.Contains("Nedovoljno sredstava na kartici (raspoloživo 10.00)", d.Messages)
                Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=951")))
                File.WriteAllText(kartica, "7005550000123456;100.00;JS VOZAC;27-12")
                Kasa88.Klik(r.btnPlacanje3)
                Application.DoEvents()
            End Using
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=951")))
            Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=951"))
            Dim br = CInt(db.Exec("SELECT BrRacuna FROM RacuniG WHERE ID=@p0", id))
            Assert.Equal(1001, CInt(db.Exec("SELECT MOL_BrojTransakcije FROM RacuniG WHERE ID=@p0", id)))
            Assert.Equal("7005550000123456;71.00;JS VOZAC;27-12", File.ReadAllText(kartica))
            Dim slip = Ispis("KARTICNO TERECENJE")
            Assert.Contains("7005550000123456", slip)
            Assert.Contains("JS VOZAC", slip)

            ' Storno of the receipt: the charge goes back to the card.
            Using d As New Dialogs(DialogResult.Yes)
                modPCKasa.Storno(id, -29D)
            End Using
            Assert.Equal("7005550000123456;100.00;JS VOZAC;27-12", File.ReadAllText(kartica))
            Assert.Contains("STORNO/REFUND", Ispis("KARTICNO TERECENJE"))
            ' The refund slip shows the amount given back: 2 x 12.50 + 4.00.
            Assert.Matches("IZNOS/AMOUNT \(Kn\): +29\n", Ispis("STORNO/REFUND"))

            ' Receipt numbers left unsent: the known transaction's goes, the unknown one's stays.
            db.Exec("INSERT INTO MolNeuspjesnoPoslaniBrRN (BrojTransakcije,BrojRN) VALUES (1001,@p0)", br)
            db.Exec("INSERT INTO MolNeuspjesnoPoslaniBrRN (BrojTransakcije,BrojRN) VALUES (999,5)")
            Using d As New Dialogs(), login As New frmLoginUGO
                login.GetType().GetMethod("timer_MOLcard_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(login, {login, EventArgs.Empty})
            End Using
            Assert.Equal("999", CStr(db.Exec("SELECT BrojTransakcije FROM MolNeuspjesnoPoslaniBrRN")))
            Dim mol_txt = File.ReadAllLines(Path.Combine(db.Spool, "Mol.txt"))
            Assert.Contains(mol_txt, Function(l) l.StartsWith("Transaction ecr 8 7005550000123456 29.00 ODBIJENO"))
            Assert.Contains(mol_txt, Function(l) l = "Transaction 1001 ecr 8 7005550000123456 29.00 stavki 2")
            Assert.Equal(2, mol_txt.Where(Function(l) l = "SetReceiptNumber 1001 rn " & br).Count())
            Assert.Contains(mol_txt, Function(l) l.StartsWith("TransactionReversal 1002 of 1001 7005550000123456 29.00"))
            Assert.Contains("SetReceiptNumber 999 rn 5 NEPOZNATA", mol_txt)

            ' A guest type (Cent) that may not pay on the MOL key: refused with its message, the card not charged.
            db.Exec("DELETE FROM TipGosta WHERE Sifra='6'")
            db.Exec("INSERT INTO TipGosta (Sifra,Naziv,Tip_cijene,Pov_cijene,Unos_ukup,Def_iznos,Potr_kart,Dop_tip_pl,Zab_tip_pl) VALUES ('6','JS Bez MOL-a',1,0,'N',0,'0','','951')")
            k.Narudzba(952, ulje, "JS Motorno ulje", 1, 12.5D)
            SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "1")
            Try
                Using d As New Dialogs(DialogResult.Yes), t As New Kad(Of frmCentTipGosta)(Sub(f)
                                                                                               f.dgv.ClearSelection()
                                                                                               f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("Sifra").Value) = "6").Selected = True
                                                                                               Kasa88.Klik(f.btnOdaberi)
                                                                                           End Sub)
                    Kasa88.Stol(952)
                    Kasa88.Klik(Forme.frmKasaUgo_1024.btnRacun)
                    Application.DoEvents()
                    Kasa88.Klik(Forme.frmRacunSplit_1024.btnSveDodaj)
                    Kasa88.Klik(Forme.frmRacunSplit_1024.btnCentTipGosta)
                    Kasa88.Klik(Forme.frmRacunSplit_1024.btnPlacanje3)
                    Assert.Contains(Global.SmartPOS.My.Resources.TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_, d.Messages)
                End Using
            Finally
                SaveSetting(modPCKasa.myEXEname, "Param", "Cent", "0")
            End Try
            Assert.Equal("7005550000123456;100.00;JS VOZAC;27-12", File.ReadAllText(kartica))
        End Using
    End Sub
    ''' <summary>Pays table stol on the bill screen's key 3 (a payment type with an EFT name: the multiple-payment screen), in cash there.</summary>
    Private Shared Sub PlatiVise(stol As Integer)
        ' The multiple-payment screen (amount: the whole bill), then the receipt's note on the keyboard (none).
        Using d As New Dialogs(DialogResult.Yes), n As New Kad(Of frmKolicina)(Sub(f) f.ok()), t As New Kad(Of frmTipkovnica)(Sub(f) Kasa88.Klik(f.Button2)),
              p As New Kad(Of frmVisestrukoPlacanje)(Sub(f)
                                                         f.dgv1.ClearSelection()
                                                         f.dgv1.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = 0).Selected = True
                                                         Kasa88.Klik(f.dgv1)
                                                         Kasa88.Klik(f.btnPotvrda)
                                                     End Sub)
            Kasa88.Stol(stol)
            Kasa88.Klik(Forme.frmKasaUgo_1024.btnRacun)
            Application.DoEvents()
            Kasa88.Klik(Forme.frmRacunSplit_1024.btnSveDodaj)
            Kasa88.Klik(Forme.frmRacunSplit_1024.btnPlacanje3)
            Application.DoEvents()
            Assert.True(p.Odradjeno)
        End Using
    End Sub

    ''' <summary>
    ''' T34: with lunch orders on (options 238, 239) the menus of a paid receipt are posted to the
    ''' lunch service as {"OrderItems":[...]}; a receipt without menus posts nothing.
    ''' </summary>
    <Fact>
    Public Sub Lunch_menus_of_a_paid_receipt_are_posted_to_the_lunch_service()
        Using k As New Kasa88(db), lunch As New Usluga("LunchService")
            k.Prijava("9542", 226)
            Opcija(Kasa88.MT, 238, "1", Kasa88.Kasa)
            Opcija(Kasa88.MT, 239, "http://127.0.0.1:" & lunch.Port & "/api/orders", Kasa88.Kasa)
            db.Exec("INSERT INTO VrstePlacanja (ID,Naziv,Vrsta,Aktivno,Popust,NazivEFT,ObaveznaIdentifikacija) VALUES (952,'JS Vise',1,1,0,'JS EFT',0)")
            db.Exec("DELETE FROM TipkePlacanja WHERE MT=88 AND Kasa=8 AND BrTipke=3")
            db.Exec("INSERT INTO TipkePlacanja (BrTipke,MT,Kasa,IDPlacanja,TekstTipke,PrikazSlike) VALUES (3,88,8,952,'VISE',0)")
            Dim sok = k.ArtiklUgo("JS Sok 953", 3D)
            Dim meni1 = k.ArtiklUgo("JS Meni A", 8D)
            Dim meni2 = k.ArtiklUgo("JS Meni B", 9.5D)
            db.Exec("UPDATE Artikli SET Vrsta=4 WHERE ID IN (@p0,@p1)", meni1, meni2)
            k.Narudzba(952, sok, "JS Sok 953", 1, 3D)
            PlatiVise(952)
            k.Narudzba(953, meni1, "JS Meni A", 2, 8D)
            k.Narudzba(953, meni2, "JS Meni B", 1, 9.5D)
            k.Narudzba(953, sok, "JS Sok 953", 1, 3D)
            db.Exec("UPDATE Narudzbe SET Vrsta=4 WHERE MT=88 AND Stol=953 AND IDArtikla IN (@p0,@p1)", meni1, meni2)
            PlatiVise(953)
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol IN (952,953)")))
            Dim poslano = File.ReadAllLines(Path.Combine(db.Spool, "Lunch.txt"))
            Assert.Equal({"Order 1 /api/orders " & meni1 & " x 2, " & meni2 & " x 1 amount 3"}, poslano)
        End Using
    End Sub
    ''' <summary>
    ''' Adverts: with the ad service on (settings ADCent_*), each printed receipt asks the ad service
    ''' for an ad; without one nothing is added, with the ad placed in the service's folder the
    ''' receipt prints it (downloaded once, then from the program's cache) and is marked with its campaign.
    ''' </summary>
    <Fact>
    Public Sub Advert_placed_in_the_ad_service_is_printed_on_the_receipt()
        Dim mapa = Path.Combine(db.DataDir, "ads")
        Directory.CreateDirectory(mapa)
        Using k As New Blagajna(db, 9503), ad As New Usluga("AdService", "--dir", mapa)
            k.Postavi("ADCent_Aktivno", "1")
            k.Postavi("ADCent_LicenceId", modRegistracija.Encrypt("9503"))
            k.Postavi("ADCent_URL_AD", modRegistracija.Encrypt("http://127.0.0.1:" & ad.Port & "/api/ads/requestAd"))
            k.Postavi("ADCent_URL_Image", modRegistracija.Encrypt("http://127.0.0.1:" & ad.Port & "/api/ads/download"))
            Dim racuni As New List(Of Long)
            For Each s In {Tuple.Create(9551, "JS Kroasan", 1.6D), Tuple.Create(9552, "JS Burek", 2.4D), Tuple.Create(9553, "JS Jogurt", 1.1D)}
                If s.Item1 = 9552 Then
                    Using b As New Drawing.Bitmap(48, 24)
                        Using g = Drawing.Graphics.FromImage(b)
                            g.Clear(Drawing.Color.White)
                            g.FillRectangle(Drawing.Brushes.Black, 8, 4, 32, 16)
                        End Using
                        b.Save(Path.Combine(mapa, "JS Pekara.png"), Drawing.Imaging.ImageFormat.Png)
                    End Using
                End If
                k.Narudzba(s.Item1, s.Item2, 1D, s.Item3)
                Using d As New Dialogs(DialogResult.Yes)
                    mod_naplata.naplati_sve(Blagajna.Gotovina, s.Item1)
                End Using
                racuni.Add(CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=9503 AND Stol=@p0", s.Item1)))
            Next
            ' The ad as ESC/POS bit-image lines (ESC * 33) after the trailer; none without an ad.
            Assert.DoesNotContain(ChrW(27) & "*!", k.Ispis("JS Kroasan"))
            Assert.Contains(ChrW(27) & "*!", k.Ispis("JS Burek"))
            Assert.Contains(ChrW(27) & "*!", k.Ispis("JS Jogurt"))
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM ADCentSlike WHERE CampaignName='JS Pekara'")))
            Dim trazeno = File.ReadAllLines(Path.Combine(db.Spool, "Ads.txt"))
            Assert.Equal(3, trazeno.Where(Function(l) l.StartsWith("requestAd licence 9503 ")).Count())
            Assert.Equal(1, trazeno.Where(Function(l) l.StartsWith("download ")).Count())
            Assert.Equal({0, 1, 1}, racuni.Select(Function(i) CInt("0" & CStr(db.Exec("SELECT ADCentCampaignID FROM RacuniG WHERE ID=@p0", i)))).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' T31: key 41 reads the wristband on the Gantner reader and puts its postpaid uses and their
    ''' overtime (95 min at 30 min a unit: 3) on the table; paying the table settles them in the
    ''' access system. A wristband with nothing on it says so.
    ''' </summary>
    <Fact>
    Public Sub Gantner_wristband_uses_and_overtime_are_put_on_the_table_and_settled_when_paid()
        Dim citac = Path.Combine(db.Spool, "Gantner_reader.txt")
        Using k As New Kasa88(db), g As New Usluga("Gantner", "127.0.0.1"),
              p1 As New Postavka("SNACFacadeServiceClient", "http://127.0.0.1:" & g.Port & "/SNACFacadeService"),
              p2 As New Postavka("IOWriterServiceClient", "http://127.0.0.1:" & g.Port & "/IOWriterService"),
              p3 As New Postavka("snac_gantner", "1"), ui As New BezKontekstaUI()
            k.Prijava("9543", 226)
            Dim bazen = k.ArtiklUgo("JS Bazen", 8D)
            Dim sauna = k.ArtiklUgo("JS Sauna", 12D)
            Dim dodatak = k.ArtiklUgo("JS Sauna dodatak", 2D)
            For Each a In {Tuple.Create(bazen, 9561, 0L), Tuple.Create(sauna, 9562, dodatak)}
                db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla,gantner_id,gantner_postpaid,obavezna_registracija_medija,gantner_min_kol,gantner_max_kol,gantner_id_prekoracenja,multiplikator_kolicine,OtvoreniOpis) VALUES (@p0,@p1,1,1,1,1,@p2,30,0)", a.Item1, a.Item2, a.Item3)
            Next
            ' A wristband with no uses on it.
            File.WriteAllText(citac, "JS-W0")
            Using d As New Dialogs()
                Kasa88.Stol(961)
                Kasa88.Klik(Kasa88.FunkTipka(Forme.frmKasaUgo_1024, 41))
                Application.DoEvents()
                Assert.Contains("NEMA PODATAKA !", d.Messages)
            End Using
            File.WriteAllText(citac, "JS-W1" & vbLf & "9561;JS Bazen;1;0" & vbLf & "9562;JS Sauna;1;95")
            Using d As New Dialogs(DialogResult.Yes), n As New Kad(Of frm_gantner_naplata)(Sub(f)
                                                                                                For Each r As DataGridViewRow In f.DataGridView1.Rows
                                                                                                    r.Cells("odabir").Value = True
                                                                                                Next
                                                                                                Kasa88.Klik(f.btnSpremi)
                                                                                            End Sub)
                Kasa88.Klik(Kasa88.FunkTipka(Forme.frmKasaUgo_1024, 41))
                Application.DoEvents()
                Assert.True(n.Odradjeno)
            End Using
            Assert.Equal(1D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=88 AND Stol=961 AND IDArtikla=@p0", bazen)))
            Assert.Equal(1D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=88 AND Stol=961 AND IDArtikla=@p0", sauna)))
            Assert.Equal(3D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=88 AND Stol=961 AND IDArtikla=@p0", dodatak)))
            Using d As New Dialogs(DialogResult.Yes)
                Kasa88.Stol(961)
                Kasa88.Klik(Forme.frmKasaUgo_1024.btnRacun)
                Application.DoEvents()
                Kasa88.Klik(Forme.frmRacunSplit_1024.btnSveDodaj)
                Kasa88.Klik(Forme.frmRacunSplit_1024.btnPlacanje1)
                Application.DoEvents()
            End Using
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=961")))
            Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=961"))
            Assert.Equal(26D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniS WHERE ID=@p0", id)))
            Dim log = File.ReadAllLines(Path.Combine(db.Spool, "Gantner.txt"))
            Assert.Contains("SaleSettle JS-W1 sale 1 product 9561 overtime 0", log)
            Assert.Contains("SaleSettle JS-W1 sale 2 product 9562 overtime 95", log)
        End Using
    End Sub

    ''' <summary>
    ''' A wristband article sold at the till (medium required, not postpaid) on a wristband that
    ''' already carries it: the operator agrees to overwrite, and its sale in the access system is
    ''' deleted only with the new order line; a wristband already on the table's order is refused
    ''' and keeps its sale.
    ''' </summary>
    <Fact>
    Public Sub Gantner_wristband_sale_is_overwritten_only_when_the_order_line_is_saved()
        Using k As New Kasa88(db), g As New Usluga("Gantner", "127.0.0.1"),
              p1 As New Postavka("SNACFacadeServiceClient", "http://127.0.0.1:" & g.Port & "/SNACFacadeService"),
              p2 As New Postavka("IOWriterServiceClient", "http://127.0.0.1:" & g.Port & "/IOWriterService"),
              p3 As New Postavka("snac_gantner", "1"), ui As New BezKontekstaUI()
            k.Prijava("9544")
            Dim karta = k.ArtiklUgo("JS Dnevna karta", 10D)
            db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla,gantner_id,gantner_postpaid,obavezna_registracija_medija,gantner_min_kol,gantner_max_kol,gantner_id_prekoracenja,multiplikator_kolicine,OtvoreniOpis) VALUES (@p0,9571,0,1,1,1,0,1,0)", karta)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES ('JS9571',@p0)", karta)
            ' The wristband carries the article (sale 1) and is on table 962's order already.
            File.WriteAllText(Path.Combine(db.Spool, "Gantner_reader.txt"), "JS-W2" & vbLf & "9571;JS Dnevna karta;0;0")
            k.Narudzba(962, karta, "JS Dnevna karta", 1, 10D)
            db.Exec("INSERT INTO gantner_narudzbe (IDNarudzbe,gantner_medij,postpaid) SELECT MAX(ID),'JS-W2',0 FROM Narudzbe WHERE MT=88 AND Stol=962")
            Dim log = Path.Combine(db.Spool, "Gantner.txt")
            For Each stol In {962, 963}
                Using d As New Dialogs(DialogResult.Yes)
                    Kasa88.Stol(stol)
                    Forme.frmKasaUgo_1024.txtEAN.Text = "JS9571"
                    Kasa88.Tipka(Forme.frmKasaUgo_1024.txtEAN, Keys.Enter)
                    Application.DoEvents()
                End Using
                Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=@p0", stol)))
                Dim obrisana = File.ReadAllLines(log).Contains("SaleDelete 1 JS-W2")
                Assert.True(obrisana = (stol = 963), "table " & stol & ", wristband sale deleted: " & obrisana)
            Next
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM gantner_narudzbe INNER JOIN Narudzbe ON gantner_narudzbe.IDNarudzbe=Narudzbe.ID WHERE MT=88 AND Stol=963 AND gantner_medij='JS-W2'")))
        End Using
    End Sub
End Class


''' <summary>
''' Takes the Windows Forms synchronization context off the test's thread while in use. Mono's HTTP
''' client (under WCF's synchronous calls) at times posts its completion to the context of the thread
''' that made the call; on this thread, blocked in the call, nothing runs it and the call ends in
''' WCF's 60 s TimeoutException. Mono installs the context with every new control unless AutoInstall is off.
''' </summary>
Friend Class BezKontekstaUI
    Implements IDisposable
    Private ReadOnly prije As Threading.SynchronizationContext = Threading.SynchronizationContext.Current

    Public Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WindowsFormsSynchronizationContext.AutoInstall = True
        Threading.SynchronizationContext.SetSynchronizationContext(prije)
    End Sub
End Class
