Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS
Imports R = SmartPOS.My.Resources.Resources

''' <summary>
''' Central sync / cloud (jobs.md section 9) through the program's own forms and modules. The other
''' location of the info messages is a second database ("JCPoslovnica") on the same SQL Server
''' stand-in, used by the program switched to it (its MT setting and connection), as the program at
''' that location would be. ThorFIN, the statistics service, the update server and the central
''' master-data service run as stand-ins (stubs/, started by Usluga on a free port); the CENT jobs
''' stop before their Windows-only parts (tools started by a C:\ path, Jet OLEDB). Own numbers:
''' MT 9401-9409.
''' </summary>
<Collection("Program")>
Public Class CentralTests
    Private ReadOnly db As ProgramDb
    Private Const Poslovnica As String = "JCPoslovnica"

    Public Sub New(db As ProgramDb)
        Me.db = db
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "BrKase", "1")
    End Sub

    Private Shared ReadOnly Property Forme As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Calls a form's own event handler the way its control's event does (a button's Click: Mono
    ''' refuses PerformClick for a while after a modal form on top has closed).
    ''' </summary>
    Private Shared Sub Klik(f As Object, handler As String)
        f.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, {f, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The message form loads on its Activated event, which a window manager raises; Xvfb has none
    ''' here, so the event is raised as it would be. Always True (a Cim condition).
    ''' </summary>
    Private Shared Function Aktiviran(f As frmInfoPoruke_NovaPoruka) As Boolean
        Klik(f, "frmInfoPoruke_NovaPoruka_Activated")
        Return True
    End Function

    ''' <summary>The message screens as the program first opens them (new default instances).</summary>
    Private Shared Sub NoviEkrani()
        Forme.frmInfoPoruke = Nothing
        Forme.frmInfoPoruke_NovaPoruka = Nothing
    End Sub

    Private Sub MTRed(mt As Integer, naziv As String)
        If CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=@p0", mt)) = 0 Then db.Exec("INSERT INTO MT (MT, NazivMT, VanjskiID, Aktivan) VALUES (@p0, @p1, @p0, 1)", mt, naziv)
    End Sub

    ''' <summary>A direct link (UdaljeneKonekcije) from this database to location mt's database.</summary>
    Private Sub Veza(mt As Integer, port As Integer, baza As String)
        db.Exec("INSERT INTO UdaljeneKonekcije (Server, Baza, KorisnickoIme, Lozinka, Port, MT) VALUES ('127.0.0.1', @p0, 'sa', 'test', @p1, @p2)", baza, port, mt)
    End Sub

    ''' <summary>
    ''' Runs akcija with the program at another location: its database and MT setting, connected
    ''' and upgraded as the fixture connects; then back to this location (database SmartPOS, MT 1).
    ''' </summary>
    Private Sub NaLokaciji(baza As String, mt As Integer, akcija As Action)
        Dim postavke = Global.SmartPOS.My.MySettings.Default
        Dim ova = postavke.sql_db
        Try
            postavke.sql_db = modRegistracija.Encrypt(baza)
            SaveSetting(modPCKasa.myEXEname, "Param", "MT", CStr(mt))
            db.Connect()
            akcija()
        Finally
            postavke.sql_db = ova
            SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
            db.Connect()
        End Try
    End Sub

    Private Shared Function SlobodanPort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    <Fact>
    Public Sub Info_message_is_written_sent_flagged_read_and_printed()
        NoviEkrani()
        ' The other location's database, made by the program, with its MTs and its link back here.
        NaLokaciji(Poslovnica, 9401, Sub()
                                         MTRed(1, "JC Centar")
                                         MTRed(9401, "JC Poslovnica")
                                         Veza(1, db.Port, "SmartPOS")
                                     End Sub)
        MTRed(1, "JC Centar")
        MTRed(9401, "JC Poslovnica")
        Veza(9401, db.Port, Poslovnica)
        Try
            ' Written here (MT 1) to MT 9401 and sent through the direct link.
            Using d As New Dialogs(DialogResult.Yes),
                  n As New Cim(Of frmInfoPoruke_NovaPoruka)(AddressOf Aktiviran,
                    Sub(f)
                        Dim red = f.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("MT").Value) = 9401)
                        f.dgv.ClearSelection()
                        red.Selected = True
                        Klik(f, "dgv_Click")
                        f.txtNaslov.Text = "JC Inventura"
                        f.txtPoruka.Text = "Inventura je u petak u 8 sati."
                        Klik(f, "btnSpremi_Click")
                    End Sub)
                Forme.frmInfoPoruke.Show()
                Klik(Forme.frmInfoPoruke, "btnNoviUnos_Click")
                Assert.True(n.Odradjeno)
                Forme.frmInfoPoruke.rbNeposlanePoruke.Checked = True
                Klik(Forme.frmInfoPoruke, "btnSend_Click")
                Forme.frmInfoPoruke.Close()
            End Using
            Dim id = CLng(db.Exec("SELECT ID FROM IPoruke WHERE MTSalje=1 AND MTPrima=9401 AND PredmetPoruke='JC Inventura'"))
            Assert.Equal(Date.Now.Year Mod 100 & "0000109401000001", CStr(id))
            Assert.Equal(2, CInt(db.Exec("SELECT SmartCommStatus FROM IPoruke WHERE ID=@p0", id)))

            ' At MT 9401 the main menu flashes for the new message; it is read there and printed.
            modPCKasa.myUserName = "JC Voditelj"
            NaLokaciji(Poslovnica, 9401,
                Sub()
                    Assert.Equal("Inventura je u petak u 8 sati.", db.Exec("SELECT Poruka FROM IPoruke WHERE ID=@p0", id))
                    Dim izbornik As New frmIzbornik
                    izbornik.Show()
                    Klik(izbornik, "Timer2_Tick")
                    Assert.True(izbornik.btnPodaci1.Visible)
                    Using d As New Dialogs(DialogResult.Yes),
                          n As New Cim(Of frmInfoPoruke_NovaPoruka)(AddressOf Aktiviran,
                            Sub(f)
                                Klik(f, "btnIspis_Click")
                                Klik(f, "btnProcitano_Click")
                            End Sub)
                        Forme.frmInfoPoruke.Show()
                        Forme.frmInfoPoruke.rbPrimljenePoruke.Checked = True
                        Dim red = Forme.frmInfoPoruke.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("ID").Value) = id)
                        Forme.frmInfoPoruke.dgv.ClearSelection()
                        red.Selected = True
                        Klik(Forme.frmInfoPoruke, "dgv_DoubleClick")
                        Assert.True(n.Odradjeno)
                        Forme.frmInfoPoruke.Close()
                    End Using
                    Assert.Equal(3, CInt(db.Exec("SELECT SmartCommStatus FROM IPoruke WHERE ID=@p0", id)))
                    Klik(izbornik, "Timer2_Tick")
                    Assert.False(izbornik.btnPodaci1.Visible)
                    izbornik.Close()
                End Sub)

            ' The sender's copy is flagged read by the reader.
            Assert.Equal(3, CInt(db.Exec("SELECT SmartCommStatus FROM IPoruke WHERE ID=@p0", id)))
            Assert.Equal("JC Voditelj", db.Exec("SELECT Procitao FROM IPoruke WHERE ID=@p0", id))
            Dim ispis = Directory.GetFiles(db.Spool, "*", SearchOption.AllDirectories).Select(Function(s) File.ReadAllText(s)).LastOrDefault(Function(s) s.Contains("Inventura je u petak"))
            Assert.NotNull(ispis)
            Assert.Contains("Broj: " & id, ispis)
            Assert.Contains("JC Inventura", ispis)
        Finally
            If Forme.frmInfoPoruke.Visible Then Forme.frmInfoPoruke.Close()
            modPCKasa.myUserName = Nothing
            db.Exec("DELETE FROM UdaljeneKonekcije WHERE MT=9401")
        End Try
    End Sub

    <Fact>
    Public Sub Info_message_needs_a_recipient_and_stays_unsent_where_no_link_answers()
        NoviEkrani()
        MTRed(1, "JC Centar")
        MTRed(9402, "JC Bez veze")
        MTRed(9403, "JC Zatvorena")
        Veza(9403, SlobodanPort(), "JCZatvorena")
        Try
            Using d As New Dialogs(DialogResult.Yes)
                ' No location ticked: nothing is written.
                Using n As New Cim(Of frmInfoPoruke_NovaPoruka)(AddressOf Aktiviran,
                        Sub(f)
                            f.txtNaslov.Text = "JC Bez primatelja"
                            Klik(f, "btnSpremi_Click")
                            f.Close()
                        End Sub)
                    Forme.frmInfoPoruke.Show()
                    Klik(Forme.frmInfoPoruke, "btnNoviUnos_Click")
                End Using
                Assert.Contains(d.Messages, Function(m) m.Contains("Nema odredišta poruke"))
                Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM IPoruke WHERE PredmetPoruke='JC Bez primatelja'")))

                ' One to a location without a link, one to a location whose server does not answer.
                For Each mt In {9402, 9403}
                    Using n As New Cim(Of frmInfoPoruke_NovaPoruka)(AddressOf Aktiviran,
                            Sub(f)
                                Dim red = f.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("MT").Value) = mt)
                                f.dgv.ClearSelection()
                                red.Selected = True
                                Klik(f, "dgv_Click")
                                f.txtNaslov.Text = "JC Za " & mt
                                Klik(f, "btnSpremi_Click")
                            End Sub)
                        Klik(Forme.frmInfoPoruke, "btnNoviUnos_Click")
                    End Using
                Next
                d.Messages.Clear()
                Forme.frmInfoPoruke.rbNeposlanePoruke.Checked = True
                Klik(Forme.frmInfoPoruke, "btnSend_Click")
                Forme.frmInfoPoruke.Close()
                Assert.Contains(d.Messages, Function(m) m.Contains("JC Bez veze") AndAlso m.Contains("NEMA POSTAVLJENE PARAMETRE"))
                Assert.Contains(d.Messages, Function(m) m.Contains("JC Zatvorena") AndAlso m.StartsWith(R.NE_MOGU_SE_SPOJITI_NA_MT))
            End Using
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM IPoruke WHERE PredmetPoruke LIKE 'JC Za 940%' AND SmartCommStatus<>0")))
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM IPoruke WHERE PredmetPoruke LIKE 'JC Za 940%'")))
        Finally
            If Forme.frmInfoPoruke.Visible Then Forme.frmInfoPoruke.Close()
            db.Exec("DELETE FROM UdaljeneKonekcije WHERE MT=9403")
        End Try
    End Sub

    ''' <summary>
    ''' The master-data update asks the head office's service (SmartServisWeb, stand-in on the central
    ''' database JCCentrala of the SQL stand-in) for each table. The program's binding is
    ''' wsHttpBinding with message security and user name credentials; Mono's WCF client can't build
    ''' its channel (a secure-conversation session channel), so nothing reaches the service and the
    ''' update ends at its error, local data unchanged.
    ''' </summary>
    <Fact>
    Public Sub Master_data_update_stops_where_Monos_WCF_client_cannot_build_the_message_security_channel()
        Using c As New SqlClient.SqlConnection("Data Source=127.0.0.1," & db.Port & ";Initial Catalog=JCCentrala;User ID=sa;Password=test")
            c.Open()
            For Each jmj In {"JC kom", "JC kg"}
                Using cmd As New SqlClient.SqlCommand("INSERT INTO JMJ (NazivJMJ) VALUES (@n)", c)
                    cmd.Parameters.AddWithValue("@n", jmj)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        db.Exec("INSERT INTO UdaljeneKonekcije (Server, Baza, KorisnickoIme, Lozinka, Port, Centrala, IDDB) VALUES ('127.0.0.1', 'JCCentrala', 'sa', 'test', @p0, 1, 'JCCENTRALA')", db.Port)
        Try
            Using servis As New Usluga("SmartServisWeb", "--sql", "127.0.0.1," & db.Port, "--password", "test"),
                  p As New Postavka("SmartServisWeb", "127.0.0.1:" & servis.Port),
                  d As New Dialogs(DialogResult.Yes),
                  z As New Cim(Of frmAzurirajMaticnePodatke)(Function(f) f.btnZatvori.Enabled, Sub(f) Klik(f, "btnZatvori_Click"))
                Klik(New frmOstaleFunkcije, "btnAzurirajMaticnePodatke_Click")
                ' Mono's channel constructor leaves an ambient transaction behind when it throws; every
                ' connection opened on this thread afterwards would join it and hold its locks.
                Assert.NotNull(Transactions.Transaction.Current)
                Transactions.Transaction.Current = Nothing
                Assert.True(z.Odradjeno)
                Assert.Contains(d.Messages, Function(m) m.StartsWith("GREŠKA PRI AŽURIRANJU MATIČNIH PODATAKA !") AndAlso m.EndsWith("channel type IRequestSessionChannel is not supported."))
            End Using
            Assert.Equal("GREŠKA PRI AŽURIRANJU MATIČNIH PODATAKA !", Forme.frmAzurirajMaticnePodatke.lblStatus.Text)
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM JMJ WHERE NazivJMJ LIKE 'JC k%'")))
            Assert.False(File.Exists(Path.Combine(db.Spool, "SmartServisWeb.txt")))
        Finally
            db.Exec("DELETE FROM UdaljeneKonekcije WHERE Baza='JCCentrala'")
        End Try
    End Sub

    <Fact>
    Public Sub Master_data_update_needs_exactly_one_central_link_to_another_database()
        Dim upit = Sub(odgovor As String)
                       Using d As New Dialogs(DialogResult.Yes),
                             z As New Cim(Of frmAzurirajMaticnePodatke)(Function(f) True, Sub(f) f.Close())
                           Klik(New frmOstaleFunkcije, "btnAzurirajMaticnePodatke_Click")
                           Assert.False(z.Odradjeno)
                           Assert.Equal(odgovor, d.Messages.Single())
                       End Using
                   End Sub
        Try
            ' No central link.
            upit(R.NE_POSTOJI_DEFINIRANA_KONEKCIJ)
            ' The only central link is this database itself.
            db.Exec("INSERT INTO UdaljeneKonekcije (Server, Baza, Port, Centrala, IDDB) SELECT '127.0.0.1', 'JCSama', 0, 1, IDDB FROM Config")
            upit(R.NE_POSTOJI_DEFINIRANA_KONEKCIJ)
            ' Two central links.
            db.Exec("INSERT INTO UdaljeneKonekcije (Server, Baza, Port, Centrala, IDDB) VALUES ('127.0.0.1', 'JCDruga', 0, 1, 'JCDRUGA')")
            upit(R.U_TABLICI_UdaljeneKonekcije_PO & vbCrLf & vbCrLf & R.ZOVITE_SERVIS0 & vbCrLf & vbCrLf & R.NE_MOGU_AŽURIRATI_KALKULACIJU_)
        Finally
            db.Exec("DELETE FROM UdaljeneKonekcije WHERE Baza IN ('JCSama', 'JCDruga')")
        End Try
    End Sub

    ''' <summary>
    ''' MT 9404 with its CENT codes (MT and till VanjskiID) and a CENT exchange folder (PathCent)
    ''' holding the files of one export; the folder is returned. Undone by CentKraj.
    ''' </summary>
    Private Function Cent() As String
        Dim mapa = Path.Combine(db.DataDir, "cent")
        For Each dbf In {"SVA_PM\OstDat\PRENPROB.DBF", "SVA_PM\OstDat\PRENPOKA.DBF", "SVA_PM\OstDat\PRENTIPG.DBF", "PM_9404\Obroci\PRENOBRO.DBF", "PM_9404\Obroci\PRENCJEN.DBF"}
            Dim p = Path.Combine(mapa, dbf.Replace("\"c, Path.DirectorySeparatorChar))
            Directory.CreateDirectory(Path.GetDirectoryName(p))
            File.WriteAllText(p, "")
        Next
        MTRed(9404, "JC CENT")
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=9404")) = 0 Then db.Exec("INSERT INTO Kase (MT, BrKase, NazivKase, VanjskiID) VALUES (9404, 1, 'JC CENT', 1)")
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "9404")
        SaveSetting(modPCKasa.myEXEname, "Param", "PathCent", mapa)
        radnaMapa = Environment.CurrentDirectory
        Environment.CurrentDirectory = db.DataDir
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("hr-HR")
        Return mapa
    End Function

    Private radnaMapa As String
    Private ReadOnly kultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Private Sub CentKraj()
        Environment.CurrentDirectory = radnaMapa
        Threading.Thread.CurrentThread.CurrentCulture = kultura
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
        DeleteSetting(modPCKasa.myEXEname, "Param", "PathCent")
    End Sub

    Private Shared Sub MisGore(c As Control)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    ''' <summary>
    ''' The CENT import copies each exported file to C:\Smart\Cript and decrypts it there with the
    ''' CENT tool UNSCR.EXE before the Jet dBase provider reads it; without the tool nothing is imported.
    ''' </summary>
    <Fact>
    Public Sub Import_from_CENT_stops_without_the_CENT_decryption_tool()
        Cent()
        Dim odjela = CInt(db.Exec("SELECT COUNT(*) FROM Odjeli"))
        Try
            Using d As New Dialogs(DialogResult.Yes)
                Dim f As New frmExportImportCent
                f.Show()
                MisGore(f.btnImportCent)
                f.Close()
                Assert.Equal(5, d.Messages.Where(Function(m) m = "NEDOSTAJE APLIKACIJA ZA DEKRIPTIRANJE !").Count())
            End Using
            Assert.Equal(odjela, CInt(db.Exec("SELECT COUNT(*) FROM Odjeli")))
        Finally
            CentKraj()
        End Try
    End Sub

    ''' <summary>The CENT export writes dBase files through Jet and encrypts them with the CENT tool SCR.EXE.</summary>
    <Fact>
    Public Sub Export_to_CENT_stops_without_the_CENT_encryption_tool()
        Dim mapa = Cent()
        Try
            ' The other-functions menu the export returns to reads the fiscal printer setting.
            Using d As New Dialogs(DialogResult.Yes), p As New Postavka("FiskalniPrinter", "0")
                Dim f As New frmExportPrometCent
                f.Show()
                f.txtOd.Text = "01.12." & Date.Today.Year
                f.txtDo.Text = "31.12." & Date.Today.Year
                MisGore(f.btnPotvrdi)
                Assert.Equal({R.JESTE_LI_SIGURNI0, R.NEDOSTAJE_APLIKACIJA_ZA_KRIPTI, R.IZVOZ_PODATAKA_NIJE_USPJEŠNO_O}, d.Messages.ToArray())
                Forme.frmOstaleFunkcije = Nothing
            End Using
            Assert.False(Directory.Exists(Path.Combine(mapa, "PM_9404", "Promet")))
        Finally
            CentKraj()
        End Try
    End Sub

    ''' <summary>The background timer's tick, as cls_timer raises it every 10 seconds.</summary>
    Private Shared Sub TimerTick()
        GetType(cls_timer).GetMethod("OnTimedEvent", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {Nothing, Nothing})
    End Sub

    ''' <summary>
    ''' With statistics on (the licence's answer) the background timer sends the items of unsent
    ''' receipts to the statistics service and marks the receipts sent on its answer; receipts from
    ''' before May 2017 are only marked, once.
    ''' </summary>
    <Fact>
    Public Sub Timer_sends_the_receipts_items_to_the_statistics_service_and_marks_them_sent()
        MTRed(9406, "JC Statistika")
        db.Exec("UPDATE MT SET MTFiskalnaOznaka='JCSTAT' WHERE MT=9406")
        db.Exec("INSERT INTO MPRGlava (ID, MT, Kasa, BrRacuna, Datum, Statistika) VALUES (94060001, 9406, 7, 1, '2017-04-30', 0)")
        db.Exec("INSERT INTO JMJ (NazivJMJ) VALUES ('kom')")
        db.Exec("INSERT INTO JMJ (NazivJMJ) VALUES ('kg')")
        Using k As New Blagajna(db, 9406), stat As New Usluga("StatistikaService")
            k.Postavi("StatistikaServer", "127.0.0.1:" & stat.Port)
            For Each s In {Tuple.Create(9461, "JC Kruh", 2D, 1.2D, "kom"), Tuple.Create(9462, "JC Sir", 0.5D, 8D, "kg")}
                k.Narudzba(s.Item1, s.Item2, s.Item3, s.Item4)
                db.Exec("UPDATE Artikli SET JMJ=(SELECT MAX(IDJMJ) FROM JMJ WHERE NazivJMJ=@p1) WHERE Naziv=@p0", s.Item2, s.Item5)
                Using d As New Dialogs(DialogResult.Yes)
                    mod_naplata.naplati_sve(Blagajna.Gotovina, s.Item1)
                End Using
            Next
            ' The till's Z report settles the day's receipts (RacuniG into MPRGlava).
            Using d As New Dialogs(DialogResult.Yes)
                modPCKasa.Z_Obračun(True)
            End Using
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM MPRGlava WHERE MT=9406 AND Statistika=0 AND Datum>'2020-01-01'")))
            modPCKasa.timeout_provjere_nefiskaliziranih_racuna = 3600
            modRegistracija._statistika_aktivna = 1
            Try
                TimerTick()
            Finally
                modRegistracija._statistika_aktivna = 0
                modPCKasa.timeout_provjere_nefiskaliziranih_racuna = 0
            End Try
        End Using
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM MPRGlava WHERE MT=9406 AND Statistika=0")))
        Dim stavke = File.ReadAllLines(Path.Combine(db.Spool, "Statistika.txt")).Where(Function(l) l.Contains(";JCSTAT;")).ToArray()
        Assert.Equal(2, stavke.Length)
        Assert.Contains(stavke, Function(l) l.EndsWith(";JC Kruh;kom;2;1.2;2.4;0"))
        Assert.Contains(stavke, Function(l) l.EndsWith(";JC Sir;kg;0.5;8;4;0.5"))
    End Sub

    ''' <summary>
    ''' With updates allowed (the licence's answer) the background timer asks the update server for
    ''' the version file at most every 30 minutes, and downloads Ionic.Zip.dll and the program's zip
    ''' into the program's folder only when the version there is newer.
    ''' </summary>
    <Fact>
    Public Sub Timer_downloads_a_newer_program_version_from_the_update_server()
        Dim info = Global.SmartPOS.My.MyProject.Application.Info
        Dim mapa = Path.Combine(db.DataDir, "updates")
        Directory.CreateDirectory(mapa)
        Dim verzija = Path.Combine(mapa, info.AssemblyName.ToUpper & info.Version.Major & "_ver.txt")
        File.WriteAllText(verzija, info.Version.ToString())
        File.WriteAllText(Path.Combine(mapa, "Ionic.Zip.dll"), "JC Ionic")
        File.WriteAllText(Path.Combine(mapa, info.AssemblyName & info.Version.Major & ".zip"), "JC nova verzija")
        ' Named as the program names them (the test runner's base folder has no closing slash).
        Dim zip = AppDomain.CurrentDomain.BaseDirectory & info.AssemblyName & ".zip"
        Dim ionic = AppDomain.CurrentDomain.BaseDirectory & "Ionic.Zip.dll"
        Dim imaIonic = File.Exists(ionic)
        Dim log = Path.Combine(db.Spool, "UpdateServer.txt")
        Dim prije = Function(min As Integer) Format(Now.AddMinutes(-min), "yyyy-MM-dd HH:mm:ss")
        Using upd As New Usluga("UpdateServer", "--dir", mapa), p As New Postavka("UpdateServer", "127.0.0.1:" & upd.Port)
            modRegistracija._ima_pravo_na_upgrade = True
            Try
                ' Looked for 10 minutes ago: not asked again.
                SaveSetting(modPCKasa.myEXEname, "Param", "LastUPD", prije(10))
                TimerTick()
                Assert.False(File.Exists(log))
                ' The same version: nothing downloaded.
                SaveSetting(modPCKasa.myEXEname, "Param", "LastUPD", prije(120))
                TimerTick()
                Assert.InRange(CDate(GetSetting(modPCKasa.myEXEname, "Param", "LastUPD", "")), Now.AddMinutes(-1), Now)
                Assert.False(File.Exists(zip))
                ' A newer revision: both files come.
                Dim v = info.Version
                File.WriteAllText(verzija, New Version(v.Major, v.Minor, v.Build, v.Revision + 1).ToString())
                SaveSetting(modPCKasa.myEXEname, "Param", "LastUPD", prije(120))
                TimerTick()
                ' The downloads run while the program's window thread goes on.
                For i = 1 To 100
                    If File.Exists(zip) AndAlso File.ReadAllLines(log).Length >= 4 Then Exit For
                    Application.DoEvents()
                    Threading.Thread.Sleep(100)
                Next
                Threading.Thread.Sleep(300)
                Assert.Equal("JC nova verzija", File.ReadAllText(zip))
                If Not imaIonic Then Assert.Equal("JC Ionic", File.ReadAllText(ionic))
                Dim trazeno = File.ReadAllLines(log)
                Assert.Equal(2, trazeno.Where(Function(l) l.StartsWith("GET " & Path.GetFileName(verzija) & " 200")).Count())
                Assert.Contains("GET " & info.AssemblyName & info.Version.Major & ".zip 200 15", trazeno)
            Finally
                modRegistracija._ima_pravo_na_upgrade = False
                File.Delete(zip)
                If Not imaIonic Then File.Delete(ionic)
            End Try
        End Using
    End Sub

    ''' <summary>IN2 (Drzava 1 with a fiscal till and option 230): each receipt goes to the local IN2 service.</summary>
    <Fact>
    Public Sub IN2_receipt_stays_unsent_while_the_IN2_service_does_not_answer()
        SaveSetting(modPCKasa.myEXEname, "Param", "Drzava", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "FiskalnaBlagajna", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "9408")
        modNarudzbe.myMT = 9408
        modNarudzbe.myKasa = 1
        Try
            read_opt(1, 230)
            db.Exec("UPDATE app_opcije SET Opcija='1' WHERE Aplikacija=1 AND MT=9408 AND BrOpcije=230")
            db.Exec("INSERT INTO MPRGlava (ID, MT, Kasa, BrRacuna, Datum, SmartSRVStatus) VALUES (94080001, 9408, 1, 1, @p0, 0)", Date.Today)
            IN2_Racun(94080001)
            Assert.Equal(0, CInt(db.Exec("SELECT SmartSRVStatus FROM MPRGlava WHERE ID=94080001")))
        Finally
            DeleteSetting(modPCKasa.myEXEname, "Param", "Drzava")
            DeleteSetting(modPCKasa.myEXEname, "Param", "FiskalnaBlagajna")
            SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
            modNarudzbe.myMT = 0
            modNarudzbe.myKasa = 0
        End Try
    End Sub

    ''' <summary>IN2: a resend of pending receipts that failed while IN2 was down does not stop the next one.</summary>
    <Fact>
    Public Sub IN2_pending_receipt_is_sent_on_the_next_resend_after_one_failed()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        SaveSetting(modPCKasa.myEXEname, "Param", "Drzava", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "FiskalnaBlagajna", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "9407")
        SaveSetting(modPCKasa.myEXEname, "Param", "IN2", "http://127.0.0.1:" & port & "/POSNETWS")
        modNarudzbe.myMT = 9407
        modNarudzbe.myKasa = 1
        Try
            read_opt(1, 230)
            db.Exec("UPDATE app_opcije SET Opcija='1' WHERE Aplikacija=1 AND MT=9407 AND BrOpcije=230")
            db.Exec("INSERT INTO MPRGlava (ID, MT, Kasa, BrRacuna, Datum, SmartSRVStatus) VALUES (94070001, 9407, 1, 1, @p0, 0)", Date.Today)
            db.Exec("INSERT INTO MprStavke (ID, BrStavke, IDArtikla, Kolicina, Iznos, NazivArtikla, MPC) VALUES (94070001, 1, 1, 2, 3, 'JC Kava', 1.5)")
            Assert.ThrowsAny(Of Exception)(Sub() IN2_Posalji_NeposlaneRN())
            Dim mapa = Path.Combine(db.DataDir, "in2-9407")
            Directory.CreateDirectory(mapa)
            Using in2s As New Usluga("IN2Service", "--dir", mapa)
                SaveSetting(modPCKasa.myEXEname, "Param", "IN2", "http://127.0.0.1:" & in2s.Port & "/POSNETWS")
                IN2_Posalji_NeposlaneRN()
            End Using
            Assert.Equal(1, CInt(db.Exec("SELECT SmartSRVStatus FROM MPRGlava WHERE ID=94070001")))
        Finally
            DeleteSetting(modPCKasa.myEXEname, "Param", "Drzava")
            DeleteSetting(modPCKasa.myEXEname, "Param", "FiskalnaBlagajna")
            DeleteSetting(modPCKasa.myEXEname, "Param", "IN2")
            SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
            modNarudzbe.myMT = 0
            modNarudzbe.myKasa = 0
        End Try
    End Sub

    ''' <summary>
    ''' Closing the day (ThorFIN on) posts the day's cash turnover of the MT to ThorFIN; the stand-in
    ''' keeps the posting and answers OK, and the day is marked posted.
    ''' </summary>
    <Fact>
    Public Sub Day_close_posts_the_days_cash_turnover_to_ThorFIN()
        MTRed(9409, "JC Thor")
        db.Exec("UPDATE MT SET MTFiskalnaOznaka='JCTHOR', VanjskiID='94' WHERE MT=9409")
        Using k As New Blagajna(db, 9409), thor As New Usluga("ThorFIN")
            k.Postavi("ThorFIN", "1")
            k.Postavi("ThorFIN_Server", "127.0.0.1")
            k.Postavi("ThorFIN_ServerPort", CStr(thor.Port))
            For Each s In {Tuple.Create(9491, "JC Kava", 2D, 1.5D), Tuple.Create(9492, "JC Sok", 1D, 3.2D)}
                k.Narudzba(s.Item1, s.Item2, s.Item3, s.Item4)
                Using d As New Dialogs(DialogResult.Yes)
                    mod_naplata.naplati_sve(Blagajna.Gotovina, s.Item1)
                End Using
            Next
            Using d As New Dialogs(DialogResult.Yes),
                  zd As New Cim(Of frmZatvaranjeDana)(Function(f) True, Sub(f)
                                                                          f.btnZatvori.PerformClick()
                                                                          If Not f.IsDisposed Then f.Close()
                                                                      End Sub)
                Forme.frmOstaleFunkcije.Show()
                Forme.frmOstaleFunkcije.btnObracunBlagajne.PerformClick()
                Application.DoEvents()
                Console.WriteLine(String.Join(" | ", d.Messages))
                Assert.Contains("Fiskalni dan uredno zatvoren", d.Messages)
            End Using
            Dim poslano = File.ReadAllLines(Path.Combine(db.Spool, "ThorFIN.txt"))
            Assert.Equal("B_01JCTHOR    -1        " & Format(Date.Today, "dd-MM-yyyy") & "94 000000000006,20 -> OK 1 6.20", poslano.Single())
            Assert.Equal(1, CInt(db.Exec("SELECT thorfin_blagajna_poslano FROM Z WHERE MT=9409 AND Z=(SELECT MAX(Z) FROM Z WHERE MT=9409)")))
        End Using
    End Sub

    ''' <summary>
    ''' The head office's article list still carrying the 13 % rate is refused on a till
    ''' of another country (Drzava 1), and the till's own articles stay as they were.
    ''' </summary>
    <Fact>
    Public Sub Articles_refused_for_the_old_tax_rate_leave_the_tills_articles_in_place()
        db.Exec("INSERT INTO Artikli (Naziv,NazivKasa,Sifra,Vrsta,Aktivan) VALUES ('I36G6 Kava','I36G6 Kava','I36G61',0,1)")
        Dim centrala As New DataTable("Artikli")
        centrala.Columns.Add("porez", GetType(Integer))
        centrala.Columns.Add("vrsta", GetType(Integer))
        centrala.Rows.Add(CInt(db.Exec("Select ID from poreziPDV where Stopa=13")), 0)
        Using p As New Postavka("Drzava", "1"), d As New Dialogs()
            GetType(mod_import_from_cloud).GetMethod("import_tbl", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {centrala, "Artikli", True})
            Assert.Contains("U centralnoj bazi nisu promijenjene porezne stope !!!", d.Messages)
        End Using
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Artikli WHERE Sifra='I36G61'")))
    End Sub

    ''' <summary>A statistics run that failed on a receipt does not stop the runs after it.</summary>
    <Fact>
    Public Sub Statistics_run_after_a_failed_run_still_sends_the_receipts()
        MTRed(1373, "I36G8 Statistika")
        db.Exec("UPDATE MT SET MTFiskalnaOznaka='I36G8' WHERE MT=1373")
        db.Exec("INSERT INTO JMJ (NazivJMJ) VALUES ('kom')")
        ' An article saved without a code: its receipt can't be put into an item.
        db.Exec("INSERT INTO Artikli (Naziv,Sifra,JMJ) VALUES ('I36G8 Kruh',NULL,(SELECT MAX(IDJMJ) FROM JMJ WHERE NazivJMJ='kom'))")
        db.Exec("INSERT INTO MPRGlava (ID,MT,Kasa,BrRacuna,Datum,Statistika) VALUES (13730001,1373,7,1,'2026-01-02',0)")
        db.Exec("INSERT INTO MprStavke (ID,BrStavke,IDArtikla,Kolicina,MPC) SELECT 13730001,1,MAX(ID),2,1.5 FROM Artikli WHERE Naziv='I36G8 Kruh'")
        Using stat As New Usluga("StatistikaService")
            SaveSetting(modPCKasa.myEXEname, "Param", "StatistikaServer", "127.0.0.1:" & stat.Port)
            modRegistracija._statistika_aktivna = 1
            Try
                ' The run ends in an error, which the timer's tick (cls_timer) swallows.
                Try
                    mod_gg_statistika.Spremi_Statistiku(True)
                Catch ex As InvalidCastException
                End Try
                Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM MPRGlava WHERE MT=1373 AND Statistika=0")))
                ' The article gets its code; the next run sends the receipt.
                db.Exec("UPDATE Artikli SET Sifra='I36G8K' WHERE Naziv='I36G8 Kruh'")
                mod_gg_statistika.Spremi_Statistiku(True)
            Finally
                modRegistracija._statistika_aktivna = 0
                DeleteSetting(modPCKasa.myEXEname, "Param", "StatistikaServer")
            End Try
        End Using
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM MPRGlava WHERE MT=1373 AND Statistika=0")))
    End Sub
End Class

''' <summary>
''' Starts a service stand-in (stubs/ime) on a free loopback port, as ProgramDb starts the SQL
''' Server stand-in, with the given extra arguments; ends it on Dispose.
''' </summary>
Public Class Usluga
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly server As Process

    Public Sub New(ime As String, ParamArray args() As String)
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim exe = Directory.GetFiles(Path.Combine(ProgramDb.RepoRoot, "stubs", ime, "bin"), ime & ".exe", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ --port " & Port & String.Concat(args.Select(Function(a) " """ & a & """")))
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        server = Process.Start(psi)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Dispose()
        AddHandler server.OutputDataReceived, Sub(s, e) Console.WriteLine("[" & ime & "] " & e.Data)
        server.BeginOutputReadLine()
        For i = 1 To 200
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                    Return
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException(ime & " stand-in did not start on port " & Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not server.HasExited Then server.Kill()
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' Runs akcija once on the first visible form of type T for which uvjet holds (a modal form the
''' code opens), while the test waits in it.
''' </summary>
Public Class Cim(Of T As Form)
    Implements IDisposable

    Public Odradjeno As Boolean
    Private ReadOnly tm As New Timer With {.Interval = 100}

    Public Sub New(uvjet As Func(Of T, Boolean), akcija As Action(Of T))
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso uvjet(x))
                                If f Is Nothing Then Return
                                tm.Stop()
                                Odradjeno = True
                                akcija(f)
                            End Sub
        tm.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tm.Stop()
        tm.Dispose()
    End Sub
End Class
