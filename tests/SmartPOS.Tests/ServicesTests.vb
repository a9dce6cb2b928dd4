Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Outside services (issue 19): IN2, the MOL fuel card, the Gantner wristbands, the lunch orders'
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
    Private Sub Opcija(mt As Integer, br As Integer, vrijednost As String)
        read_opt(1, br)
        db.Exec("UPDATE app_opcije SET Opcija=@p0 WHERE Aplikacija=1 AND MT=@p1 AND Kasa=@p2 AND BrOpcije=@p3", vrijednost, mt, Blagajna.Kasa, br)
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
End Class
