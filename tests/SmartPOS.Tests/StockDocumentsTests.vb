' Drives the stock-document screens end to end against a shared test database, as a user would:
' each test seeds its own articles and documents, opens forms through the menus, clicks buttons,
' then reads tables and printer spool files to check what was written. Modal number pads, message
' boxes and department pickers cannot be clicked from the test thread, so timer-driven helpers
' fill and close them while the dialog's message loop runs. The Keypad and Odgovori classes at the
' end are two of these helpers. Culture, connection and setting changes are wrapped in disposables
' so that the next test starts from the usual state.
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Stock documents (jobs.md section 7): receipts, write-offs, counts and stock lists entered
''' through the forms as frmRobno and frmIzbornik open them. Own numbers 6200-6299.
''' </summary>
<Collection("Program")>
Public Class StockDocumentsTests
    Private ReadOnly db As ProgramDb

    ''' <summary>
    ''' The program's default form instances; the menus open these same objects, so the test reaches
    ''' the form a button has just shown.
    ''' </summary>
    Private Shared ReadOnly Property Forme As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one; the shared
    ''' database keeps what earlier tests wrote.
    ''' </summary>
    Public Sub New(db As ProgramDb)
        Me.db = db
        ' Seeds operator 6200 and its department and tax rows only once per database; without this
        ' guard a repeat run would insert duplicates, and the fixed department ID 6200 would
        ' collide.
        If CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=6200")) = 0 Then
            db.Exec("INSERT INTO MTOper (MT, IDOper) VALUES (1, 6200)")
            ' One option row per listed value; the array makes it easy to grant more options to
            ' the operator later.
            For Each o In {218}
                db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6200, @p0)", o)
            Next
            ' Department 6200 is the one every Artikl gets, and the one whose button or radio the
            ' department screens are answered with, so its name appears on the stock list.
            db.Exec("INSERT INTO Odjeli (ID, Naziv, StraniNaziv, Sort) VALUES (6200, 'JM Skladište', '', 0)")
            db.Exec("INSERT INTO PoreziPDV (Naziv, Stopa, Kategorija, NazivRacun, Aktivno) VALUES ('JM PDV 25 S', 25, '', 'PDV 25%', 1)")
        End If
        ' Interaction.SaveSetting writes the registry value Param/MT under the executable's name,
        ' where the program reads its location at start.
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
        ' Logs in as the seeded non-admin operator 6200, so the forms check rights against the
        ' option granted above.
        modPCKasa.myID = 6200
        modPCKasa.myUserAdmin = False
        modPCKasa.myUserName = "jm"
    End Sub

    ''' <summary>An article of the test's own (Vrsta 3: bar goods, 9: shop goods) with a barcode.</summary>
    Private Function Artikl(naziv As String, vrsta As Integer, ean As String) As Long
        ' The name doubles as till name and code (Sifra); tax 1, unit 1 and department 6200 are
        ' fixed for all test articles.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES (@p0, @p0, @p0, @p1, 6200, 1, 1, 0, 1)", naziv, vrsta)
        ' The ID is read back by name; when a name is reused by another test, MAX picks the row
        ' just inserted.
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv))
        ' Marks the barcode as the main one, which is the code the EAN lookups in the tests type
        ' in.
        db.Exec("INSERT INTO EAN (IDArtikla, EAN, GlavniEAN) VALUES (@p0, @p1, 1)", id, ean)
        Return id
    End Function

    <Fact>
    Public Sub Goods_receipt_lines_are_saved_under_one_header_and_deleted()
        Dim art = Artikl("JM Pivo 0,5", 3, "3850000062001")
        ' Each Using setting or answerer is undone at End Using, so a failing assert still
        ' restores them.
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            Dim robno As New frmRobno
            robno.Show()
            ' Opens the default frmPrimka in goods-receipt mode; the next line takes that default
            ' instance.
            robno.btnPrimka.PerformClick()
            Dim f = Forme.frmPrimka
            Assert.True(f.Visible)
            f.nudDobavljac.Value = 6201
            f.txtDokument.Text = "OTP 6201"
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 24
            ' The first saved line creates the header and fills nudIDPrimke; the second line goes
            ' under the same header.
            f.btnSpremiStavku.PerformClick()
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 6
            f.btnSpremiStavku.PerformClick()

            Dim id = CLng(f.nudIDPrimke.Value)
            Assert.Equal(f.nudBroj.Value, CDec(db.Exec("SELECT BrojPrimke FROM PrimkeG WHERE ID=@p0", id)))
            Assert.Equal(6201L, CLng(db.Exec("SELECT PartnerID FROM PrimkeG WHERE ID=@p0", id)))
            Assert.Equal("OTP 6201", db.Exec("SELECT Otpremnica FROM PrimkeG WHERE ID=@p0", id))
            Assert.Equal("U", db.Exec("SELECT VrstaSkladista FROM PrimkeG WHERE ID=@p0", id))
            ' 24 + 6 = 30 across both lines of the header.
            Assert.Equal(30D, CDec(db.Exec("SELECT SUM(Kolicina) FROM PrimkeS WHERE IDGlave=@p0", id)))
            Assert.Equal(2, f.DataGridView1.RowCount)
            ' The line counter points past the two saved lines: 2 + 1 = 3.
            Assert.Equal(3D, f.nudRB.Value)

            ' The first line is deleted and the second moves up to number 1.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("RB")
            ' Invokes the grid's cell-content handler for column 0, row 0; the Yes answerer
            ' confirms the delete prompt.
            MasterDataTests.Klik(f, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(0, 0))
            ' The surviving line of 6 is renumbered from 2 to 1, so line numbers stay contiguous.
            Assert.Equal(6D, CDec(db.Exec("SELECT Kolicina FROM PrimkeS WHERE IDGlave=@p0 AND BrStavke=1", id)))
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM PrimkeS WHERE IDGlave=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Write_off_needs_no_supplier_and_its_last_line_takes_the_header_along()
        Dim art = Artikl("JM Limun", 3, "3850000062002")
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            Dim robno As New frmRobno
            robno.Show()
            robno.btnOtpis.PerformClick()
            Dim f = Forme.frmPrimka
            ' In write-off mode the supplier field is hidden, yet the line below still saves.
            Assert.False(f.nudDobavljac.Visible)
            f.txtDokument.Text = "JM lom"
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 2
            f.btnSpremiStavku.PerformClick()
            ' For a write-off the same nudIDPrimke field holds the OtpisG header ID, and
            ' txtDokument lands in Napomena.
            Dim id = CLng(f.nudIDPrimke.Value)
            Assert.Equal("JM lom", db.Exec("SELECT Napomena FROM OtpisG WHERE ID=@p0", id))
            Assert.Equal(2D, CDec(db.Exec("SELECT Kolicina FROM OtpisS WHERE IDGlave=@p0", id)))

            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("RB")
            MasterDataTests.Klik(f, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(0, 0))
            ' Deleting the only line removes the header row as well, and the form clears its
            ' header ID to 0.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM OtpisG WHERE ID=@p0", id)))
            Assert.Equal(0D, f.nudIDPrimke.Value)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Receipt_without_a_supplier_is_refused()
        Dim art = Artikl("JM Sok", 3, "3850000062003")
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            Dim robno As New frmRobno
            robno.Show()
            ' Opens the form in the mode behind btnPovrat; no supplier is set, so nudDobavljac
            ' keeps its starting value.
            robno.btnPovrat.PerformClick()
            Dim f = Forme.frmPrimka
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 1
            f.btnSpremiStavku.PerformClick()
            ' No header is created: the ID stays 0 and no PovratS line exists for the article.
            Assert.Equal(0D, f.nudIDPrimke.Value)
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM PovratS WHERE IDArtikla=@p0", art)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Counted_barcodes_go_on_the_count_list_with_the_typed_quantity()
        Dim art = Artikl("JM Čokolada", 9, "3850000062004")
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmInventura
            f.Show()
            Dim lista = f.nudBrListe.Value
            f.txtEAN.Text = "4"
            ' "4" followed by the multiply key sets the quantity for the next scanned code, as on
            ' a till.
            MasterDataTests.Klik(f, "txtEAN_KeyDown", New KeyEventArgs(Keys.Multiply))
            f.txtEAN.Text = "3850000062004"
            ' Enter looks up the barcode and writes a row to the current list with quantity 4 and
            ' the article's name.
            MasterDataTests.Klik(f, "txtEAN_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(4D, CDec(db.Exec("SELECT Kolicina FROM TMP_InventuraSKase WHERE IDArtikla=@p0 AND BrListe=@p1", art, lista)))
            Assert.Equal("JM Čokolada", db.Exec("SELECT Naziv FROM TMP_InventuraSKase WHERE IDArtikla=@p0", art))

            ' An unknown barcode writes nothing.
            f.txtEAN.Text = "3850000069999"
            MasterDataTests.Klik(f, "txtEAN_KeyDown", New KeyEventArgs(Keys.Enter))
            ' The unknown code added no row, so the list still holds only the one written above.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM TMP_InventuraSKase WHERE BrListe=@p0 AND MT=1 AND Kasa=1", lista)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Stock_list_shows_what_a_receipt_brought_in()
        Dim art = Artikl("JM Vino 0,75", 3, "3850000062005")
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            Dim robno As New frmRobno
            robno.Show()
            robno.btnPrimka.PerformClick()
            Dim f = Forme.frmPrimka
            f.nudDobavljac.Value = 6201
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 18
            f.btnSpremiStavku.PerformClick()
            ' After btnOdustani the test carries on from Forme.frmRobno, the default instance, not
            ' the local robno; the recipes test asserts that this instance is visible at that
            ' point.
            f.btnOdustani.PerformClick()

            ' Articles with turnover, as the login sets it without a Config row.
            modPCKasa.mStanjeArtikala = 1
            Forme.frmRobno.btnStanjeZaliha.PerformClick()
            Dim z = Forme.frmStanjeZaliha
            ' The form opens with rbUgo already checked, as the assert shows.
            Assert.True(z.rbUgo.Checked)
            z.btnPrikaz.PerformClick()
            ' First throws when no row carries the name, which fails the test with the receipt
            ' missing from the list.
            Dim red = z.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("NazivArtikla").Value) = "JM Vino 0,75")
            Assert.Equal(18D, CDec(red.Cells("Zaliha").Value))
            ' The department name comes from the Odjeli row seeded in the constructor.
            Assert.Equal("JM Skladište", red.Cells("NazivOdjela").Value)
            z.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Recipes_are_applied_again_to_goods_already_sold()
        ' Vrsta 0 for the produced article and 2 for the ingredient; only these values are used
        ' here.
        Dim koktel = Artikl("JM Mojito", 0, "3850000062006")
        Dim rum = Artikl("JM Bijeli rum", 2, "3850000062007")
        ' A bill of today at 10:00 with 3 cocktails, written before any recipe exists.
        db.Exec("INSERT INTO RacuniG (ID, MT, Kasa, Datum, BrRacuna) VALUES (6200001, 1, 1, @p0, 6201)", Date.Today.AddHours(10))
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC) VALUES (6200001, 1, @p0, 3, 6)", koktel)
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            ' The recipe is entered after the sale, so the sold line has no ingredients yet.
            Dim robno As New frmRobno
            robno.Show()
            ' Button3 opens frmNormativi, where the rum is entered as a 0.04 ingredient of the
            ' cocktail.
            robno.Button3.PerformClick()
            Dim n = Forme.frmNormativi
            n.nudArtikl.Value = koktel
            n.nudSastojak.Value = rum
            n.nudKolicina.Value = 0.04D
            n.btnSpremiStavku.PerformClick()
            n.btnOdustani.PerformClick()

            ' Closing the recipe screen shows the default frmRobno again, which the next click
            ' uses.
            Assert.True(Forme.frmRobno.Visible)
            Forme.frmRobno.btnAzuriranjeNormativaZaProdanuRobu.PerformClick()
            Dim f = Forme.frmAzuriranjeNormativa
            f.txtEAN.Text = "3850000062006"
            ' Enter resolves the barcode to the article ID, as the assert that follows shows.
            MasterDataTests.Klik(f, "txtEAN_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(CDec(koktel), f.nudIDArtikla.Value)
            f.btnPrikazi.PerformClick()
            ' One sold line of the cocktail matches.
            Assert.Equal(1, f.DataGridView1.RowCount)
            f.btnOdaberiSve.PerformClick()
            ' Runs the update for the selected lines, writing ingredient rows to RacuniN for the
            ' bill line.
            f.btnPokreni.PerformClick()
            Assert.Equal(rum, CLng(db.Exec("SELECT IDSastojka FROM RacuniN WHERE ID=6200001 AND BrStavke=1")))
            Assert.Equal(0.04D, CDec(db.Exec("SELECT Normativ FROM RacuniN WHERE ID=6200001 AND BrStavke=1")))
            ' RacuniN keeps the sold quantity 3 beside the ratio 0.04, not their product 0.12.
            Assert.Equal(3D, CDec(db.Exec("SELECT Kolicina FROM RacuniN WHERE ID=6200001 AND BrStavke=1")))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Opening_stock_of_a_year_takes_the_closing_balance_of_the_year_before()
        Dim art = Artikl("JM Tonic", 3, "3850000062008")
        ' The number pad is answered with 2061, which becomes the Godina of the opening-stock
        ' headers.
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes), k As New Keypad("2061")
            Dim robno As New frmRobno
            robno.Show()
            robno.btnPrimka.PerformClick()
            Dim f = Forme.frmPrimka
            f.nudDobavljac.Value = 6201
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 40
            f.btnSpremiStavku.PerformClick()
            f.btnOdustani.PerformClick()

            ' Calls the click handler directly by name, the same way the grid and key handlers are
            ' reached in the other tests.
            MasterDataTests.Klik(Forme.frmRobno, "btnKreirajPocetnoStanje_Click")
            ' Opening stock is inventory number 0 of the year; the query throws on a null ID when
            ' the header was not made.
            Dim ps = CLng(db.Exec("SELECT ID FROM InventuraG WHERE MT=1 AND Godina=2061 AND BrInventure=0 AND VrstaSkladista='U'"))
            Assert.Equal(1, CInt(db.Exec("SELECT Zakljuceno FROM InventuraG WHERE ID=@p0", ps)))
            ' The quantity after the count equals the 40 received, the balance carried into the
            ' new year.
            Assert.Equal(40D, CDec(db.Exec("SELECT KolicinaPoslije FROM InventuraS WHERE ID=@p0 AND IDArtikla=@p1", ps, art)))
            ' A second header of kind 'T' is also created for the same year and number.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM InventuraG WHERE MT=1 AND Godina=2061 AND BrInventure=0 AND VrstaSkladista='T'")))
            Forme.frmRobno.Close()
        End Using
    End Sub

    ''' <summary>The Croatian culture of the program's users (dates typed as dd.MM.yyyy) for the test's time.</summary>
    Private Shared Function Kultura() As IDisposable
        ' Keeps the thread's current culture so the returned Pospremi can put it back on Dispose.
        Dim stara = Threading.Thread.CurrentThread.CurrentCulture
        ' hr-HR parses and prints a comma as the decimal sign, as in "2,5", "14,00" and "6,000"
        ' below.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("hr-HR")
        Return New Pospremi(Sub() Threading.Thread.CurrentThread.CurrentCulture = stara)
    End Function

    <Fact>
    Public Sub Bar_stock_count_is_entered_by_department_posted_and_printed()
        ' Creates the unit 'jmBOC' once per database and reuses it on later runs.
        If CInt(db.Exec("SELECT COUNT(*) FROM JMJ WHERE NazivJMJ='jmBOC'")) = 0 Then db.Exec("INSERT INTO JMJ (NazivJMJ) VALUES ('jmBOC')")
        Dim jmj = CInt(db.Exec("SELECT MAX(IDJMJ) FROM JMJ WHERE NazivJMJ='jmBOC'"))
        Dim gin = Artikl("JM Gin 0,7", 3, "3850000062011")
        Dim tonic = Artikl("JM Tonic 0,25", 3, "3850000062012")
        ' Both bar articles are switched to that unit before the count screen loads them.
        db.Exec("UPDATE Artikli SET JMJ=@p0 WHERE ID IN (@p1, @p2)", jmj, gin, tonic)
        ' Odgovori answers the first message box Yes and every later one No; the pad entries go to
        ' gin, tonic and tonic in this order.
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("POSPrinter", "JM SANK"), p3 As New Postavka("BrKase", "62"),
              d As New Odgovori(DialogResult.Yes, DialogResult.No), k As New Keypad("2,5", "+1", "12"), c = Kultura()
            ' Makes till 62 with its printer exist and be loaded before the menu opens.
            Sank()
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            MasterDataTests.Klik(menu, "btnInventuraSanka_Click")
            Dim f = Forme.frmStanjeSankaUnos
            Assert.True(f.Visible)
            ' Picks the visible department button whose Tag is "6200" among the controls that
            ' Kasa88.Svi(f) returns.
            Kasa88.Klik(Kasa88.Svi(f).OfType(Of CButtonLib.CButton)().First(Function(b) b.Name.StartsWith("cbtnOdjel") AndAlso b.Visible AndAlso CStr(b.Tag) = "6200"))
            ' Finds the grid row by article ID; First throws when the department did not list the
            ' article.
            Dim red = Function(id As Long) f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = id)
            ' A touch on the article's row: mouse down and up on it, then the grid's click.
            Dim unos = Sub(id As Long)
                           ' Aims the touch at the row's centre so the grid's hit test lands on
                           ' that row.
                           Dim r = f.dgv.GetRowDisplayRectangle(red(id).Index, True)
                           Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
                           Dim t = GetType(Control)
                           Dim fl = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                           ' OnMouseDown, OnMouseUp and OnClick are protected members of Control,
                           ' so they are invoked through reflection in the order a real tap raises
                           ' them.
                           t.GetMethod("OnMouseDown", fl).Invoke(f.dgv, {m})
                           t.GetMethod("OnMouseUp", fl).Invoke(f.dgv, {m})
                           t.GetMethod("OnClick", fl).Invoke(f.dgv, {EventArgs.Empty})
                       End Sub
            ' Gin takes the first pad entry, 2,5.
            unos(gin)
            ' "+1" adds to a count the article does not have yet: refused.
            unos(tonic)
            ' The first tonic touch got "+1", which was refused because no count existed yet; this
            ' second touch takes 12.
            unos(tonic)
            Dim dok = CLng(f.nudIDDok.Value)
            Assert.Equal(2.5D, CDec(db.Exec("SELECT Popis FROM InventuraSankSKaseS WHERE ID=@p0 AND IDArtikla=@p1", dok, gin)))
            Assert.Equal(12D, CDec(db.Exec("SELECT Popis FROM InventuraSankSKaseS WHERE ID=@p0 AND IDArtikla=@p1", dok, tonic)))
            Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM InventuraSankSKaseS WHERE ID=@p0", dok)))
            ' The grid cell shows the same 12 as the saved line, so the screen was refreshed after
            ' the write.
            Assert.Equal(12D, CDec(red(tonic).Cells("Popis").Value))

            ' Closing posts the count: the header is marked closed, the form clears its document
            ' ID and a slip goes to the printer.
            Kasa88.Klik(f.btnZakljuci)
            Assert.True(CBool(db.Exec("SELECT Zakljuceno FROM InventuraSankSKaseG WHERE ID=@p0", dok)))
            Assert.Equal(0D, f.nudIDDok.Value)
            ' Reads every spool file and keeps the last one in the listing whose text holds the
            ' gin's name.
            Dim ispis = IO.Directory.GetFiles(db.Spool, "*", IO.SearchOption.AllDirectories).Select(Function(x) IO.File.ReadAllText(x)).LastOrDefault(Function(x) x.Contains("JM Gin 0,7"))
            Assert.NotNull(ispis)
            Assert.Contains("JM Tonic 0,25", ispis)
            ' The tonic's counted quantity appears on the printed slip.
            Assert.Contains("12", ispis)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Purchase_prices_of_sold_goods_are_updated_from_the_receipts()
        Dim kava = Artikl("JM Kava 250g", 9, "3850000062021")
        Dim caj = Artikl("JM Čaj 20 vr.", 9, "3850000062022")
        ' Yesterday at 09:00; the receipts are dated here so that the date range below takes them
        ' in.
        Dim jucer = Date.Today.AddDays(-1).AddHours(9)
        ' Two posted goods receipts of the shop: coffee 8 at 3.00 and 12 at 3.50, tea 40 at 0.20 (a whole price before broken ones).
        db.Exec("INSERT INTO PrimkeG (MT,Godina,BrojPrimke,Datum,DatumZaklj,Zakljuceno,VrstaSkladista,PartnerID,Storno) VALUES (1,@p0,6221,@p1,@p1,1,'T',6201,0)", jucer.Year, jucer)
        ' The header ID is found by its unique receipt number, since the table assigns it.
        Dim p1 = CLng(db.Exec("SELECT MAX(ID) FROM PrimkeG WHERE BrojPrimke=6221"))
        db.Exec("INSERT INTO PrimkeG (MT,Godina,BrojPrimke,Datum,DatumZaklj,Zakljuceno,VrstaSkladista,PartnerID,Storno) VALUES (1,@p0,6222,@p1,@p1,1,'T',6201,0)", jucer.Year, jucer.AddHours(1))
        Dim p2 = CLng(db.Exec("SELECT MAX(ID) FROM PrimkeG WHERE BrojPrimke=6222"))
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) VALUES (@p0,1,@p1,8,3)", p1, kava)
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) VALUES (@p0,2,@p1,40,0.2)", p1, caj)
        ' Weighted average for coffee: (8 × 3.00 + 12 × 3.50) / 20 = (24 + 42) / 20 = 3.30.
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) VALUES (@p0,1,@p1,12,3.5)", p2, kava)
        ' A receipt of today sold both without a purchase price.
        db.Exec("INSERT INTO RacuniG (ID, MT, Kasa, Datum, BrRacuna) VALUES (6200021, 1, 1, @p0, 6221)", Date.Today.AddHours(8))
        ' Purchase price 0 on the sold lines is what the update replaces.
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC, Vrsta, NC) VALUES (6200021, 1, @p0, 2, 9, 9, 0)", kava)
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC, Vrsta, NC) VALUES (6200021, 2, @p0, 1, 3, 9, 0)", caj)
        ' An inter-warehouse issue of today (to location 2), without a purchase price: the procedure's last steps.
        db.Exec("INSERT INTO MedjusklG (ID,Godina,RbMedjuskl,Datum,DatumZaklj,Otpremno,Dopremno,Ulaz,Zakljuceno,VrstaSkladista) VALUES (6200021,@p0,6221,@p1,@p1,1,2,0,1,'T')", Date.Today.Year, Date.Today.AddHours(10))
        db.Exec("INSERT INTO MedjusklS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) VALUES (6200021,1,@p0,3,0)", kava)
        ' Opens a day for location 1 only when none is open, so tests sharing the database don't
        ' stack open days.
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes), c = Kultura()
            Dim robno As New frmRobno
            robno.Show()
            robno.btnAzuriranjeNC.PerformClick()
            Dim f = Forme.frmAzurirajNC
            Assert.True(f.Visible)
            ' The range starts yesterday so that both receipts fall inside it.
            f.dtpOd.Value = Date.Today.AddDays(-1)
            ' Weighted average purchase price, as the login sets it without a Config row.
            modPCKasa.mVrstaNC = 1
            f.btnAzuriraj.PerformClick()
            ' Coffee gets the weighted 3.30 traced above, rounded to two places.
            Assert.Equal(3.3D, Math.Round(CDec(db.Exec("SELECT NC FROM RacuniS WHERE ID=6200021 AND BrStavke=1")), 2))
            ' Tea had only one receipt at 0.20, so its average is 0.20.
            Assert.Equal(0.2D, Math.Round(CDec(db.Exec("SELECT NC FROM RacuniS WHERE ID=6200021 AND BrStavke=2")), 2))
            ' The inter-warehouse line of coffee gets the same 3.30 as the sale.
            Assert.Equal(3.3D, Math.Round(CDec(db.Exec("SELECT NC FROM MedjusklS WHERE IDGlave=6200021")), 2))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Purchase_prices_are_updated_from_the_receipts_in_the_English_language_too()
        Dim sok = Artikl("JM Sok naranča", 9, "3850000062061")
        ' As the trade articles form (frmArtikliTrg) enters it.
        db.Exec("UPDATE Artikli SET Uskladjenje=0 WHERE ID=@p0", sok)
        ' A year before 2014, which the form recalculates article by article (AzurirajNC).
        Dim god = 2013
        ' Two posted goods receipts of the shop on the 14th and 15th of January: 8 at 3.00 and 12 at 3.50.
        db.Exec("INSERT INTO PrimkeG (MT,Godina,BrojPrimke,Datum,DatumZaklj,Zakljuceno,VrstaSkladista,PartnerID,Storno) VALUES (1,@p0,6261,@p1,@p1,1,'T',6201,0)", god, New Date(god, 1, 14, 9, 0, 0))
        ' INSERT…SELECT takes the newest header with this number as the line's parent in one
        ' statement.
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) SELECT MAX(ID),1,@p0,8,3 FROM PrimkeG WHERE BrojPrimke=6261", sok)
        db.Exec("INSERT INTO PrimkeG (MT,Godina,BrojPrimke,Datum,DatumZaklj,Zakljuceno,VrstaSkladista,PartnerID,Storno) VALUES (1,@p0,6262,@p1,@p1,1,'T',6201,0)", god, New Date(god, 1, 15, 9, 0, 0))
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) SELECT MAX(ID),1,@p0,12,3.5 FROM PrimkeG WHERE BrojPrimke=6262", sok)
        ' A receipt of the 20th sold 2 without a purchase price.
        db.Exec("INSERT INTO RacuniG (ID, MT, Kasa, Datum, BrRacuna) VALUES (6200061, 1, 1, @p0, 6261)", New Date(god, 1, 20, 8, 0, 0))
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC, Vrsta, NC) VALUES (6200061, 1, @p0, 2, 9, 9, 0)", sok)
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        ' The culture the program's start sets for the English language (frmSplashScreen).
        Dim stara = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is set before the Using, and Pospremi puts the old one back at End Using.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes), c As New Pospremi(Sub() Threading.Thread.CurrentThread.CurrentCulture = stara)
            Dim robno As New frmRobno
            robno.Show()
            robno.btnAzuriranjeNC.PerformClick()
            Dim f = Forme.frmAzurirajNC
            ' January 13 to December 31 of 2013 covers the receipts of the 14th and 15th and the
            ' sale of the 20th.
            f.dtpOd.Value = New Date(god, 1, 13)
            f.dtpDo.Value = New Date(god, 12, 31)
            modPCKasa.mVrstaNC = 1
            f.btnAzuriraj.PerformClick()
            ' (8 × 3.00 + 12 × 3.50) / 20 = 3.30 under en-US as well, so the result does not
            ' depend on the decimal sign.
            Assert.Equal(3.3D, Math.Round(CDec(db.Exec("SELECT NC FROM RacuniS WHERE ID=6200061")), 2))
            f.Close()
        End Using
    End Sub

    ''' <summary>The bar's till 62 with its receipt printer, taken up as at login (BrKase 62 set by the caller).</summary>
    Private Sub Sank()
        ' Adds the printer and till 62 only once; later calls just reload the tills.
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=1 AND BrKase=62")) = 0 Then
            ' Printer row named 'JM SANK', the name the POSPrinter setting of the calling tests
            ' selects.
            db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init) VALUES ('JM SANK',40,'27,69,1','27,69,0','29,86,66,0','27,112,0,25,250',3,'27,64')")
            ' The till takes its printer's ID by a sub-select on the name, so the two rows stay
            ' linked whatever ID the table assigns.
            db.Exec("INSERT INTO Kase (MT,BrKase,POSPrinterID,Aktivno,NazivKase,Hea1,Tra1) SELECT 1,62,MAX(IDPrintera),1,'JM Šank','JM Bar d.o.o.','' FROM POSPrinteri WHERE NazivPrintera='JM SANK'")
        End If
        ' Loads the tills of location 1 as the login does, which picks up till 62 and its printer.
        modPCKasa.InitKase(1)
    End Sub

    <Fact>
    Public Sub Goods_order_for_head_office_is_entered_by_department_closed_and_printed()
        Dim sok = Artikl("JM Sok jabuka 1L", 9, "3850000062031")
        Dim voda = Artikl("JM Voda 1,5L", 9, "3850000062032")
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        ' The department screen (frmOdjeliDokumenti) answered with the shop's department each time it opens.
        Dim odjeli As New Timer With {.Interval = 100}
        ' Every 100 ms the timer looks for a visible department screen and clicks the radio tagged
        ' "6200"; when none is open the tick does nothing.
        AddHandler odjeli.Tick, Sub()
                                    Dim o = Application.OpenForms.OfType(Of frmOdjeliDokumenti)().FirstOrDefault(Function(x) x.Visible)
                                    If o Is Nothing Then Return
                                    Kasa88.Svi(o).OfType(Of RadioButton)().First(Function(r) CStr(r.Tag) = "6200").PerformClick()
                                End Sub
        ' Runs on the UI thread, so it still fires while the department screen blocks in its own
        ' modal loop.
        odjeli.Start()
        ' Selects only the article's row, then raises the grid's Click, which reads the selected
        ' row.
        Dim unos = Sub(f As frmNarucivanje, id As Long)
                       f.dgvArtikli.ClearSelection()
                       f.dgvArtikli.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = id).Selected = True
                       ' Control.OnClick is protected, hence the reflection call.
                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvArtikli, {EventArgs.Empty})
                   End Sub
        Dim dok As Long = 0
        ' -1 until the handler runs, so an assert of 0 also proves that the handler ran.
        Dim prije As Integer = -1
        ' The handler passed to Kad runs against the order form; its pad entries 24 and 6 go to
        ' the two picks made after the order is created.
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("POSPrinter", "JM SANK"), p3 As New Postavka("BrKase", "62"),
              d As New Dialogs(DialogResult.Yes), k As New Keypad("24", "6"), c = Kultura(),
              n As New Kad(Of frmNarucivanje)(Sub(f)
                                                  ' An article picked before the order is created is not written.
                                                  f.rbTRGArtikli.Checked = True
                                                  ' A pick before btnKreiraj; because 24 still ends on
                                                  ' the juice line, this pick consumed no pad entry.
                                                  unos(f, sok)
                                                  prije = CInt(db.Exec("SELECT COUNT(*) FROM NarucivanjeS WHERE IDArtikla=@p0", sok))
                                                  f.btnKreiraj.PerformClick()
                                                  ' The newest open order of location 1 is the one
                                                  ' btnKreiraj just made.
                                                  dok = CLng(db.Exec("SELECT MAX(ID) FROM NarucivanjeG WHERE MT=1 AND Zakljuceno=0"))
                                                  f.rbTRGArtikli.Checked = True
                                                  unos(f, sok)
                                                  unos(f, voda)
                                                  ' Closes the order, which prints it; the spool is
                                                  ' checked after the Using.
                                                  f.btnZakljuci.PerformClick()
                                                  f.btnOdustani.PerformClick()
                                              End Sub)
            Sank()
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            MasterDataTests.Klik(menu, "btnDokZaCentralu_Click")
            ' Opens the order form; the handler above does the work while it is shown, and
            ' n.Odradjeno confirms it ran.
            Forme.frmDokumentiZaCentralu.btnNarucivanje.PerformClick()
            Assert.True(n.Odradjeno)
            Forme.frmDokumentiZaCentralu.Close()
        End Using
        ' Stopped after the Using so that it cannot answer department screens of later tests.
        odjeli.Stop()
        ' Nothing had been written for the juice before the order existed.
        Assert.Equal(0, prije)
        Assert.True(CBool(db.Exec("SELECT Zakljuceno FROM NarucivanjeG WHERE ID=@p0", dok)))
        ' The juice line holds 24, so the earlier pick left no second entry on it.
        Assert.Equal(24D, CDec(db.Exec("SELECT Kolicina FROM NarucivanjeS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, sok)))
        Assert.Equal(6D, CDec(db.Exec("SELECT Kolicina FROM NarucivanjeS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, voda)))
        Dim ispis = IO.Directory.GetFiles(db.Spool, "*", IO.SearchOption.AllDirectories).Select(Function(x) IO.File.ReadAllText(x)).LastOrDefault(Function(x) x.Contains("JM Voda 1,5L"))
        Assert.NotNull(ispis)
        Assert.Contains("JM Sok jabuka 1L", ispis)
    End Sub

    ''' <summary>Answers the department screen (frmOdjeliDokumenti) with the test's own department each time it opens.</summary>
    Private Shared Function Odjel() As IDisposable
        ' The same polling answerer as in the order test, but disposable, so Using stops it at the
        ' end.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim o = Application.OpenForms.OfType(Of frmOdjeliDokumenti)().FirstOrDefault(Function(x) x.Visible)
                               If o Is Nothing Then Return
                               Kasa88.Svi(o).OfType(Of RadioButton)().First(Function(r) CStr(r.Tag) = "6200").PerformClick()
                           End Sub
        t.Start()
        ' Stop and Dispose run at End Using, even when an assert inside fails.
        Return New Pospremi(Sub()
                                t.Stop()
                                t.Dispose()
                            End Sub)
    End Function

    <Fact>
    Public Sub Return_to_head_office_is_entered_with_a_non_conforming_quantity_closed_and_printed()
        Dim ulje = Artikl("JM Ulje 1L", 9, "3850000062061")
        Dim brasno = Artikl("JM Brasno 1kg", 9, "3850000062062")
        ' Their retail prices at the till, and the posted calculation that set them (the closing checks it).
        Dim jucer = Date.Today.AddDays(-1)
        ' A closed calculation of yesterday valid for a year; the return's closing checks its
        ' prices against it.
        db.Exec("INSERT INTO KalkulacijeG (ID,MT,Godina,Broj,Datum,VrijediOd,VrijediDo,Dobavljac,Zakljuceno,Storno,DeviznaKalk,SmartCommStatus,DatumZaklj,RealDatumZaklj) VALUES (6200061,1,@p0,61,@p1,@p1,@p2,0,1,0,0,2,@p1,@p1)", jucer.Year, jucer, jucer.AddYears(1))
        ' Anonymous rows keep each article's line number and retail price together in the loop.
        For Each a In {New With {.ID = ulje, .RB = 1, .MPC = 12D}, New With {.ID = brasno, .RB = 2, .MPC = 1.5D}}
            db.Exec("INSERT INTO KalkulacijeS (ID,RB,IDArtikla,NC,MPC,PDV_ID,PDV_P) VALUES (6200061,@p0,@p1,1,@p2,1,25)", a.RB, a.ID, a.MPC)
            ' The till price list is for till 62, the till the tests set through BrKase.
            db.Exec("INSERT INTO Cjenik (MT,Kasa,IDArtikla,MPC1,Aktivan,OtvorenaCijena) VALUES (1,62,@p0,@p1,1,0)", a.ID, a.MPC)
        Next
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        ' Selects one cell in the article's row, so the form knows which column, full quantity or
        ' non-conforming, is entered.
        Dim unos = Sub(f As frmPovrat, id As Long, stupac As String)
                       f.dgvPovrat.ClearSelection()
                       ' First throws when the department did not load the article.
                       f.dgvPovrat.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = id).Cells(stupac).Selected = True
                       MasterDataTests.Klik(f, "dgvPovrat_Click")
                   End Sub
        Dim poruka As String = Nothing
        ' The pad entries 5, 8, 2, 3 are used in the order of the four picks in the handler.
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("POSPrinter", "JM SANK"), p3 As New Postavka("BrKase", "62"),
              d As New Dialogs(DialogResult.Yes), k As New Keypad("5", "8", "2", "3"), c = Kultura(), o = Odjel(),
              n As New Kad(Of frmPovrat)(Sub(f)
                                             ' Trade articles are chosen before the return is
                                             ' created, as in the order test.
                                             f.rbTRGArtikli.PerformClick()
                                             f.btnKreiraj.PerformClick()
                                             ' 5 bottles of oil back, of which 8 non-conforming (more than all: refused), then 2; 3 bags of flour.
                                             unos(f, ulje, "KolicinaUK")
                                             unos(f, ulje, "Nesukladno")
                                             ' The refusal text of the 8 is taken before the next
                                             ' pick, while frmPoruka still shows it.
                                             poruka = Forme.frmPoruka.lblPoruka.Text
                                             unos(f, ulje, "Nesukladno")
                                             unos(f, brasno, "KolicinaUK")
                                             f.btnPotvrdi.PerformClick()
                                             f.btnOdustani.PerformClick()
                                         End Sub)
            Sank()
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            MasterDataTests.Klik(menu, "btnDokZaCentralu_Click")
            Forme.frmDokumentiZaCentralu.btnPovrat.PerformClick()
            Assert.True(n.Odradjeno)
            Forme.frmDokumentiZaCentralu.Close()
        End Using
        ' The captured text equals the program's resource message for a non-conforming quantity
        ' above the quantity returned.
        Assert.Equal(Global.SmartPOS.My.Resources.NESUKLADNO_NE_SMIJE_BITI_VEĆE_, poruka)
        Dim dok = CLng(db.Exec("SELECT MAX(ID) FROM PovratG WHERE MT=1 AND VrstaSkladista='T'"))
        Assert.True(CBool(db.Exec("SELECT Zakljuceno FROM PovratG WHERE ID=@p0", dok)))
        ' Closing sets status 1 on the header.
        Assert.Equal(1, CInt(db.Exec("SELECT SmartCommStatus FROM PovratG WHERE ID=@p0", dok)))
        Assert.Equal(5D, CDec(db.Exec("SELECT Kolicina FROM PovratS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, ulje)))
        Assert.Equal(2D, CDec(db.Exec("SELECT KolicinaNesukladno FROM PovratS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, ulje)))
        ' The line's retail price 12 matches the till price and the calculation.
        Assert.Equal(12D, CDec(db.Exec("SELECT MPC FROM PovratS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, ulje)))
        Assert.Equal(3D, CDec(db.Exec("SELECT Kolicina FROM PovratS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, brasno)))
        Assert.Equal(0D, CDec(db.Exec("SELECT KolicinaNesukladno FROM PovratS WHERE IDGlave=@p0 AND IDArtikla=@p1", dok, brasno)))
        Dim ispis = IO.Directory.GetFiles(db.Spool, "*", IO.SearchOption.AllDirectories).Select(Function(x) IO.File.ReadAllText(x)).LastOrDefault(Function(x) x.Contains("JM Ulje 1L"))
        Assert.NotNull(ispis)
        Assert.Contains("JM Brasno 1kg", ispis)
    End Sub

    <Fact>
    Public Sub Return_and_write_off_with_an_article_without_a_retail_price_are_not_closed()
        ' An article with no calculation and no price at the till; the documents are of outlet 627,
        ' so the other tests' returns and write-offs of outlet 1 don't take them up.
        Dim sir = Artikl("JM Sir 500g", 9, "3850000062071")
        ' An open day for location 627 alone, so closing finds one there.
        db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,627,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        ' The return is left open (Zakljuceno 0) for ZakljuciPovrat to try.
        db.Exec("INSERT INTO PovratG (MT,Godina,BrojPovrata,Datum,Zakljuceno,VrstaSkladista) VALUES (627,@p0,6271,@p1,0,'T')", Date.Today.Year, Date.Today)
        Dim povrat = CLng(db.Exec("SELECT MAX(ID) FROM PovratG WHERE BrojPovrata=6271"))
        db.Exec("INSERT INTO PovratS (IDGlave,IDArtikla,BrStavke,Kolicina,MPC) VALUES (@p0,@p1,1,2,4)", povrat, sir)
        db.Exec("INSERT INTO OtpisG (MT,Godina,BrojOtpisa,Datum,Zakljuceno,VrstaSkladista) VALUES (627,@p0,6271,@p1,0,'T')", Date.Today.Year, Date.Today)
        Dim otpis = CLng(db.Exec("SELECT MAX(ID) FROM OtpisG WHERE BrojOtpisa=6271"))
        db.Exec("INSERT INTO OtpisS (IDGlave,IDArtikla,BrStavke,Kolicina,MPC) VALUES (@p0,@p1,1,1,4)", otpis, sir)
        ' Each closing lists the article on the missing-calculation screen and reports that nothing was closed.
        Using d As New Dialogs(), l As New Kad(Of frmArtikliBezKalkulacije)(Sub(f) f.Close())
            ' With no calculation and no till price for the article, closing returns False after
            ' showing frmArtikliBezKalkulacije, which the handler closes.
            Assert.False(modPCKasa.ZakljuciPovrat(povrat, False, True, False))
            Assert.True(l.Odradjeno)
        End Using
        Using d As New Dialogs(), l As New Kad(Of frmArtikliBezKalkulacije)(Sub(f) f.Close())
            Assert.False(modPCKasa.ZakljuciOtpis(otpis, False, True))
            Assert.True(l.Odradjeno)
        End Using
        ' Both headers are still open after the refused closings.
        Assert.Equal(0, CInt(db.Exec("SELECT Zakljuceno FROM PovratG WHERE ID=@p0", povrat)))
        Assert.Equal(0, CInt(db.Exec("SELECT Zakljuceno FROM OtpisG WHERE ID=@p0", otpis)))
        ' Their lines moved to an article priced here, but with no retail price of their own (NULL),
        ' as they can come from head office: both are closed, with no value to correct.
        Dim mlijeko = Artikl("JM Mlijeko 1L", 9, "3850000062072")
        ' A closed calculation of yesterday for location 627 prices the milk at 1.20.
        db.Exec("INSERT INTO KalkulacijeG (MT, Godina, Broj, Zakljuceno, Storno, SmartCommStatus, RealDatumZaklj, VrijediOd) VALUES (627, @p0, 6272, 1, 0, 2, @p1, @p1)", Date.Today.Year, Date.Today.AddDays(-1))
        db.Exec("INSERT INTO KalkulacijeS (ID, IDArtikla, NC, MPC) SELECT MAX(ID), @p0, 1, 1.2 FROM KalkulacijeG WHERE MT=627", mlijeko)
        ' The line price is set to NULL while the article now has a calculation.
        db.Exec("UPDATE PovratS SET IDArtikla=@p0, MPC=NULL WHERE IDGlave=@p1", mlijeko, povrat)
        db.Exec("UPDATE OtpisS SET IDArtikla=@p0, MPC=NULL WHERE IDGlave=@p1", mlijeko, otpis)
        Using d As New Dialogs()
            Assert.True(modPCKasa.ZakljuciPovrat(povrat, False, True, False))
            Assert.True(modPCKasa.ZakljuciOtpis(otpis, False, True))
            ' Both closings succeed without any message box.
            Assert.Empty(d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub Return_slip_prints_the_line_and_totals_of_an_article_without_a_unit_coefficient()
        ' An article whose secondary-unit coefficient is empty (NULL), as the head office's data can give it.
        Dim kava = Artikl("JM Kava 250g", 9, "3850000062091")
        ' NULL coefficient, which the slip still has to handle.
        db.Exec("UPDATE Artikli SET KoefJMJDodatno=NULL WHERE ID=@p0", kava)
        db.Exec("INSERT INTO PovratG (MT,Godina,BrojPovrata,Datum,Zakljuceno,VrstaSkladista,Napomena) VALUES (1,@p0,6291,@p1,1,'T','JM 6291')", Date.Today.Year, Date.Today)
        Dim dok = CLng(db.Exec("SELECT MAX(ID) FROM PovratG WHERE BrojPovrata=6291"))
        db.Exec("INSERT INTO PovratS (IDGlave,IDArtikla,BrStavke,Kolicina,KolicinaNesukladno,MPC) VALUES (@p0,@p1,1,4,1,3.5)", dok, kava)
        Using p1 As New Postavka("POSPrinter", "JM SANK"), p2 As New Postavka("BrKase", "62"), d As New Dialogs(DialogResult.Yes), c = Kultura()
            Sank()
            ' Prints the closed return straight to till 62's printer spool.
            modPOSIspisi.IspisPovrata(dok)
        End Using
        ' The newest spool file holding the coffee's name is taken as this test's slip.
        Dim ispis = IO.Directory.GetFiles(db.Spool, "*", IO.SearchOption.AllDirectories).Select(Function(x) IO.File.ReadAllText(x)).LastOrDefault(Function(x) x.Contains("JM Kava 250g"))
        Assert.NotNull(ispis)
        ' 4 x 3,50 returned, 1 of them non-conforming.
        Assert.Contains(Global.SmartPOS.My.Resources.UKUPNI_IZNOS0 & "14,00".PadLeft(10), ispis)
    End Sub

    <Fact>
    Public Sub Stock_count_for_head_office_is_entered_by_department_corrected_and_printed()
        Dim sol = Artikl("JM Sol 1kg", 9, "3850000062071")
        Dim secer = Artikl("JM Secer 1kg", 9, "3850000062072")
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        ' Same selection-and-click pattern as in the order test, on the count form's article grid.
        Dim unos = Sub(f As frmInventuraUGO, id As Long)
                       f.dgvArtikli.ClearSelection()
                       f.dgvArtikli.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = id).Selected = True
                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvArtikli, {EventArgs.Empty})
                   End Sub
        Dim lista As String = Nothing
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("POSPrinter", "JM SANK"), p3 As New Postavka("BrKase", "62"),
              d As New Dialogs(DialogResult.Yes), k As New Keypad("7", "20", "6"), c = Kultura(), o = Odjel(),
              n As New Kad(Of frmInventuraUGO)(Sub(f)
                                                   f.rbTRGArtikli.Checked = True
                                                   ' The list label is read inside the handler, while
                                                   ' the form is open.
                                                   lista = f.lblBrojDok.Text
                                                   ' 7 of salt (a miscount), 20 of sugar, salt counted again: 6.
                                                   unos(f, sol)
                                                   unos(f, secer)
                                                   unos(f, sol)
                                                   f.btnIspis.PerformClick()
                                                   f.btnOdustani.PerformClick()
                                               End Sub)
            Sank()
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            MasterDataTests.Klik(menu, "btnDokZaCentralu_Click")
            Forme.frmDokumentiZaCentralu.btnInventura.PerformClick()
            Assert.True(n.Odradjeno)
            Forme.frmDokumentiZaCentralu.Close()
        End Using
        Assert.StartsWith("Lista: ", lista)
        ' Counting the salt again replaced the 7 with 6 instead of adding a second row.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM TMP_InventuraSKase WHERE MT=1 AND Kasa=62 AND IDArtikla=@p0", sol)))
        Assert.Equal(6D, CDec(db.Exec("SELECT Kolicina FROM TMP_InventuraSKase WHERE MT=1 AND Kasa=62 AND Trg=1 AND InfokomStatus=0 AND IDArtikla=@p0", sol)))
        Assert.Equal(20D, CDec(db.Exec("SELECT Kolicina FROM TMP_InventuraSKase WHERE MT=1 AND Kasa=62 AND Trg=1 AND InfokomStatus=0 AND IDArtikla=@p0", secer)))
        Dim ispis = IO.Directory.GetFiles(db.Spool, "*", IO.SearchOption.AllDirectories).Select(Function(x) IO.File.ReadAllText(x)).LastOrDefault(Function(x) x.Contains("JM Sol 1kg"))
        Assert.NotNull(ispis)
        Assert.Contains("JM Secer 1kg", ispis)
        ' The quantity prints with three decimals and a comma under hr-HR.
        Assert.Contains("6,000", ispis)
    End Sub

    ''' <summary>
    ''' Runs akcija with the program connected to the head office's database (a second database of the
    ''' SQL stand-in, made and upgraded by the program as it connects); then back to the shop's.
    ''' </summary>
    Private Sub UCentrali(akcija As Action)
        ' The connection setting is swapped and restored; the Finally reconnects to the shop's
        ' database even when the action throws.
        Dim postavke = Global.SmartPOS.My.MySettings.Default
        Dim ova = postavke.sql_db
        Try
            ' The setting stores the database name encrypted, so the head office's name is passed
            ' through Encrypt before connecting.
            postavke.sql_db = modRegistracija.Encrypt(BazaCentrale)
            db.Connect()
            akcija()
        Finally
            postavke.sql_db = ova
            db.Connect()
        End Try
    End Sub

    ''' <summary>
    ''' Name of the second database that UCentrali switches to.
    ''' </summary>
    Private Const BazaCentrale As String = "JMCentrala"

    <Fact>
    Public Sub Incoming_calculation_and_price_list_are_activated_here_and_at_head_office_and_one_from_an_unknown_supplier_is_refused()
        Dim sir = Artikl("JM Sir gauda", 9, "3850000062041")
        Dim jogurt = Artikl("JM Jogurt 1L", 9, "3850000062042")
        ' The head office as a known supplier; its ID is the one on the first calculation.
        db.Exec("INSERT INTO Adresar (NazivTvrtke, PB, Dobavljac) VALUES ('JM Centrala d.o.o.', '62000000041', 1)")
        Dim centrala = CLng(db.Exec("SELECT MAX(ID) FROM Adresar WHERE PB='62000000041'"))
        ' The shop's own location, as frmMT enters it.
        If CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=1")) = 0 Then db.Exec("INSERT INTO MT (MT, NazivMT, Adresa, Centrala, KreiranjeDok) VALUES (1, 'JM Trgovina', 'Ilica 1', 0, 0)")
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        ' Two calculations of this year as the head office made and sent them (unposted): one from the head
        ' office, one from a supplier this shop does not know; the head office keeps both under the same IDs.
        Dim dan = Date.Today.AddDays(-1)
        ' The second calculation's supplier ID 6299999 is not in Adresar, so it should be refused.
        Dim kalkulacije = {New With {.ID = 6200041L, .Dob = centrala, .MPC = 12.5D}, New With {.ID = 6200042L, .Dob = 6299999L, .MPC = 13D}}
        Dim upisi = Sub()
                        For Each k In kalkulacije
                            ' Broj is the ID less 6200000, so 41 and 42; the calculations are
                            ' unposted with status 0.
                            db.Exec("INSERT INTO KalkulacijeG (ID,MT,Godina,Broj,Datum,VrijediOd,VrijediDo,Dobavljac,Zakljuceno,Storno,DeviznaKalk,SmartCommStatus,DatumOrg) VALUES (@p0,1,@p1,@p2,@p3,@p3,@p4,@p5,0,0,0,0,@p3)", k.ID, dan.Year, k.ID - 6200000, dan, dan.AddYears(1), k.Dob)
                            db.Exec("INSERT INTO KalkulacijeS (ID,RB,IDArtikla,NC,MPC,PDV_ID,PDV_P) VALUES (@p0,1,@p1,6,@p2,1,25)", k.ID, sir, k.MPC)
                        Next
                        ' And a price list for this till, valid from yesterday: yoghurt at 1,80.
                        db.Exec("INSERT INTO CjenikPriprema (MT,Kasa,IDArtikla,MPC1,UserKreiranja,DatumKreiranja,DatumOd) VALUES (1,1,@p0,1.8,'jm',@p1,@p1)", jogurt, dan)
                    End Sub
        ' Written first at the head office, then here, so both databases hold the same IDs.
        UCentrali(upisi)
        upisi()
        ' The shop's link to the head office's database.
        db.Exec("INSERT INTO UdaljeneKonekcije (Server, Baza, KorisnickoIme, Lozinka, Port, Centrala, IDDB) VALUES ('127.0.0.1', @p0, 'sa', 'test', @p1, 1, 'JMCENTRALA')", BazaCentrale, db.Port)
        ' Row of the incoming-data grid whose ID cell matches.
        Dim red = Function(f As frmPristigliPodaci, id As Long) f.dgvPristigliPodaci.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("ID").Value) = id)
        Dim aktiviraj = Sub(f As frmPristigliPodaci, id As Long)
                            f.dgvPristigliPodaci.ClearSelection()
                            red(f, id).Selected = True
                            ' Column 6 is the grid's activate column; the handler reads the
                            ' selected row.
                            MasterDataTests.Klik(f, "dgvPristigliPodaci_CellContentClick", New DataGridViewCellEventArgs(6, red(f, id).Index))
                        End Sub
        ' -1 until the handler runs and records the row count.
        Dim redova As Integer = -1
        Try
            ' The till's location and number, as frmSplashScreen takes them up.
            modNarudzbe.myMT = 1
            modNarudzbe.myKasa = 1
            ' Cim waits until the grid shows at least two rows and no busy panel is open before
            ' running the handler.
            Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes), c = Kultura(),
                  k As New Cim(Of frmPristigliPodaci)(Function(f) f.dgvPristigliPodaci.RowCount >= 2 AndAlso Not Application.OpenForms.OfType(Of pnl_radim)().Any(),
                    Sub(f)
                                                          redova = f.dgvPristigliPodaci.RowCount
                                                          ' The unknown supplier's calculation is tried first,
                                                          ' which produces the refusal message.
                                                          aktiviraj(f, 6200042)
                                                          aktiviraj(f, 6200041)
                                                          ' The price list's row carries the till's number as its ID.
                                                          aktiviraj(f, 1)
                                                          f.Close()
                                                      End Sub)
                ' Opens the incoming-data screen from the main menu; the Cim handler drives it.
                MasterDataTests.Klik(Forme.frmIzbornik, "btnPodaci1_Click")
                Assert.True(k.Odradjeno)
                Assert.True(redova >= 2)
                ' The refusal starts with the resource text; the rest of the message can vary.
                Assert.Contains(d.Messages, Function(m) m.StartsWith(Global.SmartPOS.My.Resources.DOKUMENT_NIJE_MOGUĆE_AKTIVIRAT))
                Assert.Contains(Global.SmartPOS.My.Resources.KALKULACIJA_USPJEŠNO_ZAKLJUČEN0, d.Messages)
            End Using
        Finally
            ' Removes the link so that later tests don't try the head office's database.
            db.Exec("DELETE FROM UdaljeneKonekcije WHERE Baza=@p0", BazaCentrale)
        End Try
        ' Only the head office's calculation was closed here; the unknown supplier's one stays
        ' open.
        Assert.True(CBool(db.Exec("SELECT Zakljuceno FROM KalkulacijeG WHERE ID=6200041")))
        Assert.False(CBool(db.Exec("SELECT Zakljuceno FROM KalkulacijeG WHERE ID=6200042")))
        ' The price list moved into the till prices and emptied the preparation table.
        Assert.Equal(1.8D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1 AND Kasa=1 AND IDArtikla=@p0", jogurt)))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM CjenikPriprema WHERE MT=1 AND Kasa=1")))
        ' At the head office: the posted one activated (closed for SmartComm, its price in the price list), the other
        ' untouched; the price list activated there too.
        UCentrali(Sub()
                      ' At the head office the activated calculation has status 2 and a real
                      ' closing date, and its 12,50 is in the price list.
                      Assert.Equal(2, CInt(db.Exec("SELECT SmartCommStatus FROM KalkulacijeG WHERE ID=6200041")))
                      Assert.NotNull(db.Exec("SELECT RealDatumZaklj FROM KalkulacijeG WHERE ID=6200041"))
                      Assert.Equal(12.5D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1 AND Kasa=1 AND IDArtikla=@p0", sir)))
                      Assert.Equal(0, CInt(db.Exec("SELECT SmartCommStatus FROM KalkulacijeG WHERE ID=6200042")))
                      Assert.Equal(1.8D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1 AND Kasa=1 AND IDArtikla=@p0", jogurt)))
                      Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM CjenikPriprema WHERE MT=1 AND Kasa=1")))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Recipe_whose_ledger_entry_fails_stays_open()
        ' A recipe from head office whose produced article came without a retail price, so its ledger value can't be summed.
        Dim pita = Artikl("JM Pita od jabuka", 9, "3850000062061")
        If CInt(db.Exec("SELECT COUNT(*) FROM Z WHERE MT=1 AND Otvoreno=1")) = 0 Then
            db.Exec("INSERT INTO Z (Datum,MT,Otvoreno,Z,Godina,DatumOtvaranja) VALUES (@p0,1,1,1,@p1,@p0)", Date.Today, Date.Today.Year)
        End If
        db.Exec("INSERT INTO ProizvodnjaG (ID,MT,Godina,Datum,BrojProizvodnje,Zakljuceno,Storno) VALUES (6200061,1,@p0,@p1,61,0,0)", Date.Today.Year, Date.Today)
        ' The produced article's line has no retail price, so its ledger value can't be summed.
        db.Exec("INSERT INTO ProizvodnjaS (IDGlave,IDArtikla,Kolicina,MPC,BrStavke) VALUES (6200061,@p0,4,NULL,1)", pita)
        Using d As New Dialogs(DialogResult.OK)
            ' Closing returns False and shows one message, answered OK.
            Assert.False(modPCKasa.ZakljuciSastavnicu(6200061, False, True, 1))
            Assert.Single(d.Messages)
        End Using
        ' The header stays open after the failed ledger entry.
        Assert.Equal(0, CInt(db.Exec("SELECT Zakljuceno FROM ProizvodnjaG WHERE ID=6200061")))
    End Sub

    <Fact>
    Public Sub Inventory_book_keeps_a_later_stock_count_as_the_balance_when_an_earlier_receipt_is_posted_again()
        Dim godina = Date.Today.Year
        Using d As New Dialogs(DialogResult.Yes)
            ' A receipt worth 100,00, a stock count of 80,00 and a write-off of 5,00, in this order.
            Assert.True(modPCKasa.SrediKP(6290, godina, Date.Today, 1, 2, 6290001, 100D, 0D))
            Assert.True(modPCKasa.SrediKP(6290, godina, Date.Today, 1, 1, 6290002, 80D, 0D))
            Assert.True(modPCKasa.SrediKP(6290, godina, Date.Today, 1, 3, 6290003, 0D, 5D))
            ' The receipt posted again at 150,00 changes the balances up to the count only.
            Assert.True(modPCKasa.SrediKP(6290, godina, Date.Today, 1, 2, 6290001, 150D, 0D))
            Assert.Empty(d.Messages)
        End Using
        ' The receipt's balance is its new 150.
        Assert.Equal(150D, CDec(db.Exec("SELECT Saldo FROM KnjigaPopisa WHERE MT=6290 AND VrstaDok=2")))
        ' The count sets the balance to 80 whatever came before, so the change to the receipt
        ' stops there.
        Assert.Equal(80D, CDec(db.Exec("SELECT Saldo FROM KnjigaPopisa WHERE MT=6290 AND VrstaDok=1")))
        ' The write-off after the count: 80 − 5 = 75, unchanged by the receipt's 150.
        Assert.Equal(75D, CDec(db.Exec("SELECT Saldo FROM KnjigaPopisa WHERE MT=6290 AND VrstaDok=3")))
    End Sub

    <Fact>
    Public Sub Stock_card_lists_an_articles_receipt_and_write_off_with_the_running_balance()
        Dim art = Artikl("JM Rakija 0,7", 3, "3850000062051")
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes), c = Kultura()
            ' Articles with turnover, as in the stock-list test.
            modPCKasa.mStanjeArtikala = 1
            Dim robno As New frmRobno
            robno.Show()
            robno.btnPrimka.PerformClick()
            Dim f = Forme.frmPrimka
            f.nudDobavljac.Value = 6201
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 12
            f.btnSpremiStavku.PerformClick()
            f.btnOdustani.PerformClick()
            Forme.frmRobno.btnOtpis.PerformClick()
            ' btnOtpis opens frmPrimka again, so the default instance is taken anew.
            f = Forme.frmPrimka
            f.txtDokument.Text = "JM razbijeno"
            f.nudIDArtikla.Value = art
            f.nudKolicina.Value = 2
            f.btnSpremiStavku.PerformClick()
            f.btnOdustani.PerformClick()

            Forme.frmRobno.btnSkladisnaKartica.PerformClick()
            Dim k = Forme.frmSkladisnaKartica
            Assert.True(k.Visible)
            ' Without an article nothing is listed.
            k.btnPrikazi.PerformClick()
            ' With no article chosen the grid gets no data source.
            Assert.Null(k.dgvKartica.DataSource)
            k.nudIDArtikla.Value = art
            ' Typing the ID fills the article name label.
            Assert.Equal("JM Rakija 0,7", k.lblNazivArtikla.Text)
            k.btnPrikazi.PerformClick()
            Dim redovi = k.dgvKartica.Rows.Cast(Of DataGridViewRow)().ToList()
            Assert.Equal(2, redovi.Count)
            Assert.Equal("PRIMKA", CStr(redovi(0).Cells("Dokument").Value))
            Assert.Equal(12D, CDec(redovi(0).Cells("Ulaz").Value))
            Assert.Equal("OTPIS", CStr(redovi(1).Cells("Dokument").Value))
            ' Running balance: 12 received − 2 written off = 10.
            Assert.Equal(10D, CDec(redovi(1).Cells("Stanje").Value))
            k.Close()
        End Using
    End Sub
End Class

''' <summary>
''' Answers the program's number pad (frmKolicina.Num, NumDatum) with the given entries in turn,
''' as the user types them and presses OK.
''' </summary>
Friend Class Keypad
    Implements IDisposable
    ''' <summary>
    ''' Entries left to type; each pad that opens takes the next one.
    ''' </summary>
    Private ReadOnly entries As Queue(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps firing while a modal pad runs its own
    ''' loop.
    ''' </summary>
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray entries() As String)
        Me.entries = New Queue(Of String)(entries)
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    ''' <summary>
    ''' Each tick types one entry into every visible modal pad and confirms it with ok; when the
    ''' queue is empty, pads stay open for the user.
    ''' </summary>
    Private Sub Tick(sender As Object, e As EventArgs)
        ' ToList takes a snapshot, because ok can close the pad and change OpenForms while the
        ' loop runs.
        For Each f In Application.OpenForms.OfType(Of frmKolicina)().ToList()
            If f.Visible AndAlso f.Modal AndAlso entries.Count > 0 Then
                f.txtNum.Text = entries.Dequeue()
                f.ok()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class

''' <summary>Answers the program's message boxes with the given answers in turn (the last one for the rest), recording their texts.</summary>
Friend Class Odgovori
    Implements IDisposable
    ''' <summary>
    ''' Texts of all answered message boxes, in the order they were closed.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of DialogResult)
    Private last As DialogResult
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray answers() As DialogResult)
        Me.answers = New Queue(Of DialogResult)(answers)
        ' At least one answer must be given, since Last throws on an empty array.
        last = answers.Last()
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Matches the message box by its type's name, since the type is not public.
            If f.GetType().Name = "MessageBoxForm" Then
                ' The private text field is read by reflection; when it is missing, the caption is
                ' recorded instead.
                Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text))
                ' Answers from the queue first; once it is empty, every further box gets the last
                ' answer.
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), last)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops answering; boxes that open later stay up.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
