' Drives the back-office master-data forms the way a user would and checks the rows they leave in
' the database. Each test clicks buttons, sets controls and calls the forms' own event handlers,
' then reads the tables back through db.Exec. The tests share the database, the program's saved
' settings and the My.Forms default instances, so each one restores what it changes. Postavka
' swaps one setting for a Using block and Pospremi runs a cleanup on dispose. Upis types answers
' into input prompts from a timer. The constructor seeds operator 6100 and its option rows once,
' then resets the location setting and current operator before every test.
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Master data (jobs.md section 6): each job enters, changes or deletes through the form's own
''' handlers, as the back-office menu opens it, and reads the table rows back. Own numbers 6100-6199.
''' </summary>
<Collection("Program")>
Public Class MasterDataTests
    Private ReadOnly db As ProgramDb

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this runs before every test. The
    ''' COUNT check keeps the seeding from inserting duplicate rows on the second and later runs.
    ''' </summary>
    Public Sub New(db As ProgramDb)
        Me.db = db
        ' An operator of this class's own with the rights its jobs check (DozvolaOK reads MTOper/OperateriOpcije).
        If CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=6100")) = 0 Then
            ' The option rows are written only together with the MTOper row, so they too go in
            ' once per database. A later test adds options 247 and 248 under its own guard because
            ' this list is never written again.
            db.Exec("INSERT INTO MTOper (MT, IDOper) VALUES (1, 6100)")
            For Each o In {2, 3, 17, 18, 20, 21, 273, 322, 327, 332}
                db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6100, @p0)", o)
            Next
        End If
        ' The fixture's location; a job that changes it puts it back.
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
        ' Reset on every construction so a test that switched operator, as the rights test does
        ' with 6199, cannot carry that operator into the next test.
        modPCKasa.myID = 6100
        modPCKasa.myUserAdmin = False
    End Sub

    ''' <summary>Calls a form's own event handler the way its control's event does.</summary>
    Friend Shared Sub Klik(f As Object, handler As String, Optional e As EventArgs = Nothing)
        ' Looks the handler up by name among public and non-public instance methods and invokes it
        ' with the form as sender and EventArgs.Empty when no e is given. A misspelt name makes
        ' GetMethod return Nothing and the call fail. An overloaded name makes GetMethod throw an
        ' ambiguity error.
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(f, {f, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Picks the item of a bound combo whose value is the given number, as a click in its list does.</summary>
    Friend Shared Sub Odaberi(cbo As ComboBox, vrijednost As Long)
        ' Every item is cast to DataRowView, so the combo must be bound to a DataTable or
        ' DataView. The ValueMember column must also convert to Long. If nothing matches, the
        ' selection stays as it was. If several items match, the last one wins.
        For i = 0 To cbo.Items.Count - 1
            ' Setting SelectedIndex raises SelectedIndexChanged as a list click would, but not
            ' SelectionChangeCommitted. That is why a test that needs the latter calls it through
            ' Klik.
            If CLng(CType(cbo.Items(i), DataRowView)(cbo.ValueMember)) = vrijednost Then cbo.SelectedIndex = i
        Next
    End Sub

    <Fact>
    Public Sub Departments_are_entered_and_renamed()
        ' The three settings hold only inside this Using. Disposal restores each old value, or
        ' deletes the setting if it had none.
        Using p1 As New Postavka("UnosMaticnihPodataka", "1"), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0")
            ' The default instance from My.Forms, which is the same object the menu handler shows.
            ' The test can therefore reach the form the menu opened.
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            ' Index 0 of the master-data list is expected to open the departments form, which the
            ' Visible assertion confirms.
            menu.cboMaticniPodaci.SelectedIndex = 0
            Klik(menu, "btnMaticniPodaci_Click")
            Dim f = Forme.frmOdjeli
            Assert.True(f.Visible)
            ' Puts the form into new-entry mode before the number, names and sort order are typed.
            f.btnNoviUnos.PerformClick()
            f.nudOdjelID.Value = 6101
            f.txtOdjelNaziv.Text = "JM Pića"
            f.txtOdjelStraniNaziv.Text = "JM Drinks"
            f.nudSort.Value = 3
            ' The Dialogs scope built with DialogResult.Yes covers the save, so any confirmation
            ' the save asks is answered Yes.
            Using d As New Dialogs(DialogResult.Yes)
                f.btnSpremi.PerformClick()
            End Using
            ' Reading back the foreign name shows the second name field reached the row as well as
            ' the main one.
            Assert.Equal("JM Drinks", db.Exec("SELECT StraniNaziv FROM Odjeli WHERE ID=6101"))

            ' A row picked in the grid is saved as a change of that department.
            Dim row = f.dgvOdjeli.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = 6101)
            ' Moving the grid's current cell is enough for the form to load the row. The disabled
            ' number box shows it is now editing an existing department rather than a new one.
            f.dgvOdjeli.CurrentCell = row.Cells("Naziv")
            Assert.False(f.nudOdjelID.Enabled)
            f.txtOdjelNaziv.Text = "JM Sokovi"
            Using d As New Dialogs(DialogResult.Yes)
                f.btnSpremi.PerformClick()
            End Using
            Assert.Equal("JM Sokovi", db.Exec("SELECT Naziv FROM Odjeli WHERE ID=6101"))
            ' A count of 1 proves the second save updated department 6101 instead of inserting
            ' another row with the same ID.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE ID=6101")))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Units_are_entered_and_renamed()
        ' A fresh instance rather than the default one, so no state is left over from an earlier
        ' test that used the units form.
        Dim f As New frmJMJ
        f.Show()
        f.btnNoviUnos.PerformClick()
        f.txtNaziv.Text = "jmKOM"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        ' The form assigns the unit's ID itself, so the test finds it by the name it typed.
        Dim id = CInt(db.Exec("SELECT IDJMJ FROM JMJ WHERE NazivJMJ='jmKOM'"))

        Dim row = f.dgvJMJ.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        ' Selecting the row does not raise the grid's Click, so the Click handler is then called
        ' directly to load the row into the fields.
        row.Selected = True
        Klik(f, "dgvJMJ_Click")
        f.txtNaziv.Text = "jmPAK"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        ' The rename is checked by the ID found before, which shows the existing row changed
        ' rather than a new one appearing.
        Assert.Equal("jmPAK", db.Exec("SELECT NazivJMJ FROM JMJ WHERE IDJMJ=@p0", id))
        f.Close()
    End Sub

    <Fact>
    Public Sub Vat_exemptions_are_entered_and_changed()
        ' The whole test runs inside one Dialogs scope. This form has no new-entry press, and it
        ' opens ready to accept a new exemption.
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmPDVOslobodjenja
            f.Show()
            f.txtNaziv.Text = "JM Čl. 39"
            f.txtOpis.Text = "JM oslobođeno"
            f.btnSpremi.PerformClick()
            Dim id = CInt(db.Exec("SELECT ID FROM PDVOslobodjenja WHERE Naziv='JM Čl. 39'"))
            ' After the insert the form's ID field is back at 0, showing it cleared itself for the
            ' next new entry.
            Assert.Equal(0D, f.nudID.Value)

            Dim row = f.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
            row.Selected = True
            ' Loads the selected row into the fields, which the description assertion after it
            ' confirms.
            Klik(f, "dgv_Click")
            Assert.Equal("JM oslobođeno", f.txtOpis.Text)
            f.txtOpis.Text = "JM izvoz"
            f.btnSpremi.PerformClick()
            Assert.Equal("JM izvoz", db.Exec("SELECT Opis FROM PDVOslobodjenja WHERE ID=@p0", id))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Payment_types_are_entered_and_changed()
        Dim f As New frmVrstePlacanja
        f.Show()
        f.btnNoviUnos.PerformClick()
        ' Unlike units and exemptions, payment types take the ID the user types, so 6102 is the
        ' key every later query uses.
        f.nudID.Value = 6102
        f.txtNaziv.Text = "JM Ček"
        f.nudPopust.Value = 5
        f.nudIDPlacanjaVanjski.Value = 6102
        ' Index 1 of the kind list. The refusal test below relies on this same index for its
        ' clash.
        f.cboVrsta.SelectedIndex = 1
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal("JM Ček", db.Exec("SELECT Naziv FROM VrstePlacanja WHERE ID=6102"))

        Dim row = f.dgvVrstePlacanja.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = 6102)
        f.dgvVrstePlacanja.CurrentCell = row.Cells("Naziv")
        ' The disabled ID box shows the grid pick switched the form to editing, so the next save
        ' must update row 6102.
        Assert.False(f.nudID.Enabled)
        f.nudPopust.Value = 10
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        ' Only the discount changed, and reading it back as Decimal checks the update reached the
        ' stored row.
        Assert.Equal(10D, CDec(db.Exec("SELECT Popust FROM VrstePlacanja WHERE ID=6102")))
        f.Close()
    End Sub

    <Fact>
    Public Sub Operators_are_entered_and_changed()
        ' The Using without a variable keeps the setting for the body and restores it afterwards.
        Using New Postavka("NacinRada", "1")
            Dim f As New frmOperatori
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtIme.Text = "JM Ana"
            f.txtImeOper.Text = "Ana"
            f.txtPrezimeOper.Text = "Jurić"
            ' An eleven-digit OIB. The validation test below shows that a ten-digit one is
            ' refused.
            f.txtOIB.Text = "12345678903"
            f.txtKratkaSifra.Text = "6103"
            Using d As New Dialogs(DialogResult.Yes)
                f.btnSpremi.PerformClick()
            End Using
            ' The operator's ID comes from the table, so it is found by the display name typed
            ' into txtIme.
            Dim id = CInt(db.Exec("SELECT ID FROM Operateri WHERE ImeOperatera='JM Ana'"))
            ' A new operator also gets an MTOper row for location 1, the location the constructor
            ' set.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=@p0 AND MT=1", id)))

            Dim row = f.dgvOperateri.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
            row.Selected = True
            ' Loads the operator picked in the grid before its short code is changed from 6103 to
            ' 6104.
            Klik(f, "dgvOperateri_Click")
            f.txtKratkaSifra.Text = "6104"
            Using d As New Dialogs(DialogResult.Yes)
                f.btnSpremi.PerformClick()
            End Using
            ' KratkaSifra is compared as a string, so the column holds text here.
            Assert.Equal("6104", db.Exec("SELECT KratkaSifra FROM Operateri WHERE ID=@p0", id))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Vat_rates_are_entered_and_changed()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmPoreziPDV
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtNaziv.Text = "JM PDV 13"
            f.nudStopa.Value = 13
            f.txtNazivRacun.Text = "PDV 13%"
            f.btnSpremi.PerformClick()
            Dim id = CInt(db.Exec("SELECT ID FROM PoreziPDV WHERE Naziv='JM PDV 13'"))
            ' The rate is read by the ID the form assigned, found through the name just typed.
            Assert.Equal(13D, CDec(db.Exec("SELECT Stopa FROM PoreziPDV WHERE ID=@p0", id)))

            Dim row = f.dgvPorezi.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
            row.Selected = True
            Klik(f, "dgvPorezi_Click")
            f.nudStopa.Value = 5
            ' Unticking Aktivno together with the new rate checks that both fields reach the
            ' update.
            f.chkAktivno.Checked = False
            f.btnSpremi.PerformClick()
            Assert.Equal(5D, CDec(db.Exec("SELECT Stopa FROM PoreziPDV WHERE ID=@p0", id)))
            Assert.False(CBool(db.Exec("SELECT Aktivno FROM PoreziPDV WHERE ID=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Consumption_taxes_are_entered_with_the_rate_of_this_location()
        ' Called only for its seeding side effect. This test does not use the returned VAT rate
        ' ID.
        Osnova()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmPoreziPP
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtNaziv.Text = "JM PP 3"
            f.nudStopa.Value = 3
            f.btnSpremi.PerformClick()
            Dim id = CInt(db.Exec("SELECT ID FROM PoreziPP WHERE Naziv='JM PP 3'"))
            ' The rate is looked up in MTPP for location 1 and not in PoreziPP, so the form stores
            ' it per location.
            Assert.Equal(3D, CDec(db.Exec("SELECT Stopa FROM MTPP WHERE MT=1 AND PPID=@p0", id)))

            Dim row = f.dgvPorezi.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
            row.Selected = True
            Klik(f, "dgvPorezi_Click")
            ' Loading the tax back shows the rate read from MTPP for this location.
            Assert.Equal(3D, f.nudStopa.Value)
            f.nudStopa.Value = 2
            f.btnSpremi.PerformClick()
            Assert.Equal(2D, CDec(db.Exec("SELECT Stopa FROM MTPP WHERE MT=1 AND PPID=@p0", id)))
            ' The count is over every location. One row left shows the change updated location 1's
            ' rate instead of adding a row.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM MTPP WHERE PPID=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Partners_are_entered_and_changed_in_the_address_book()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmAdresar
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtPB.Text = "61000000001"
            f.txtNaziv.Text = "JM Dobavljač d.o.o."
            f.txtAdresa.Text = "Ilica 1"
            f.txtPTT.Text = "10000"
            f.txtGrad.Text = "Zagreb"
            f.btnSpremi.PerformClick()
            Dim id = CInt(db.Exec("SELECT ID FROM Adresar WHERE PB='61000000001'"))
            ' The form marks a new partner as a supplier without any box being ticked, so
            ' Dobavljac is 1.
            Assert.Equal(1, CInt(db.Exec("SELECT Dobavljac FROM Adresar WHERE ID=@p0", id)))

            Dim row = f.dgAdresar.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
            ' Cell 1 is used by position because the grid's column names are not relied on here.
            ' The click handler is then called to load the partner.
            f.dgAdresar.CurrentCell = row.Cells(1)
            Klik(f, "dgAdresar_Click")
            Assert.Equal("Ilica 1", f.txtAdresa.Text)
            f.txtAdresa.Text = "Ilica 2"
            f.chkKupac.Checked = True
            f.btnSpremi.PerformClick()
            Assert.Equal("Ilica 2", db.Exec("SELECT Adresa FROM Adresar WHERE ID=@p0", id))
            ' Ticking the customer box on an existing supplier sets Kupac, while the address
            ' change lands in the same row.
            Assert.Equal(1, CInt(db.Exec("SELECT Kupac FROM Adresar WHERE ID=@p0", id)))
            f.Close()
        End Using
    End Sub

    ''' <summary>Unit, department and VAT rate of this class's own for the article jobs.</summary>
    Private Function Osnova() As Integer
        ' Tests share the database, so the unit, department and VAT rate are inserted once. All
        ' three are guarded by the unit check alone, so they either all exist or are all added
        ' together.
        If CInt(db.Exec("SELECT COUNT(*) FROM JMJ WHERE IDJMJ=6110")) = 0 Then
            db.Exec("INSERT INTO JMJ (IDJMJ, NazivJMJ) VALUES (6110, 'jmL')")
            db.Exec("INSERT INTO Odjeli (ID, Naziv, StraniNaziv, Sort) VALUES (6110, 'JM Mliječni', '', 0)")
            db.Exec("INSERT INTO PoreziPDV (Naziv, Stopa, Kategorija, NazivRacun, Aktivno) VALUES ('JM PDV 25', 25, '', 'PDV 25%', 1)")
        End If
        ' The VAT rate's ID comes from the database, so it is found again by its name on every
        ' call. The article tests pick it in the tax combo by that ID.
        Return CInt(db.Exec("SELECT ID FROM PoreziPDV WHERE Naziv='JM PDV 25'"))
    End Function

    <Fact>
    Public Sub Retail_articles_are_entered_repriced_and_deleted()
        Dim pdv = Osnova()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmArtikliTrg
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtSifraBarcode.Text = "3850000061101"
            f.txtNazivArtikla.Text = "JM Mlijeko 1L"
            f.txtNazivKasa.Text = "JM Mlijeko"
            f.txtSifra.Text = "JM611"
            ' The unit, department and tax combos are chosen by value through Odaberi, which needs
            ' the rows seeded by Osnova.
            Odaberi(f.cboJMJ, 6110)
            Odaberi(f.cboOdjel, 6110)
            Odaberi(f.cboPorez, pdv)
            ' The goods option, which the save writes as Vrsta 9, as the assertion after the save
            ' shows.
            f.rbRoba.Checked = True
            f.nudMPC.Value = 7.5D
            f.btnSpremi.PerformClick()
            Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM611'"))
            Assert.Equal(9, CInt(db.Exec("SELECT Vrsta FROM Artikli WHERE ID=@p0", id)))
            ' The typed barcode becomes an EAN row flagged GlavniEAN 1 for the new article.
            Assert.Equal(1, CInt(db.Exec("SELECT GlavniEAN FROM EAN WHERE IDArtikla=@p0 AND EAN='3850000061101'", id)))
            ' Saving a new article also creates its single Artikli_Dodatno row.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Artikli_Dodatno WHERE IDArtikla=@p0", id)))
            ' The retail price is not kept on Artikli but in KalkulacijeS, keyed by the article
            ' ID.
            Assert.Equal(7.5D, CDec(db.Exec("SELECT MPC FROM KalkulacijeS WHERE IDArtikla=@p0", id)))

            ' Picked in the list, the article is shown and saved again with a new price.
            Dim row = f.dgArtikli.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("ID").Value) = id)
            f.dgArtikli.CurrentCell = row.Cells(1)
            Klik(f, "dgArtikli_Click")
            Assert.Equal("JM Mlijeko 1L", f.txtNazivArtikla.Text)
            f.nudMPC.Value = 8D
            f.btnSpremi.PerformClick()
            Assert.Equal(8D, CDec(db.Exec("SELECT MPC FROM KalkulacijeS WHERE IDArtikla=@p0", id)))
            ' One KalkulacijeS row after the price change shows the second save updated the price
            ' rather than adding a line.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM KalkulacijeS WHERE IDArtikla=@p0", id)))

            ' The row is looked up again before the delete, since the save may have rebuilt the
            ' grid's rows.
            row = f.dgArtikli.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("ID").Value) = id)
            f.dgArtikli.CurrentCell = row.Cells(1)
            Klik(f, "dgArtikli_Click")
            f.btnBrisi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Artikli WHERE ID=@p0", id)))
            ' Deleting the article also removes its barcode rows, so no EAN is left behind.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM EAN WHERE IDArtikla=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_retail_article_saved_without_a_barcode_gets_no_empty_barcode()
        Dim pdv = Osnova()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmArtikliTrg
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtNazivArtikla.Text = "JM Vrećica"
            f.txtNazivKasa.Text = "JM Vrećica"
            f.txtSifra.Text = "JM616"
            Odaberi(f.cboJMJ, 6110)
            Odaberi(f.cboOdjel, 6110)
            Odaberi(f.cboPorez, pdv)
            f.nudMPC.Value = 0.1D
            f.btnSpremi.PerformClick()
            Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM616'"))
            ' With the barcode box left empty, the save writes no EAN row for the article.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM EAN WHERE IDArtikla=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_retail_article_found_by_barcode_after_a_name_search_is_shown()
        Dim pdv = Osnova()
        ' The article and its barcode are written straight into the tables, so the form only has
        ' to find them.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, JMJ) VALUES ('JM Sol 1kg', 'JM Sol', 'JM617', 9, 6110, @p0, 1, 6110)", pdv)
        Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM617'"))
        db.Exec("INSERT INTO EAN (IDArtikla, EAN, GlavniEAN) VALUES (@p0, '3850000061701', 1)", id)
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmArtikliTrg
            f.Show()
            ' A name search is typed first, so the barcode lookup must still work while the list
            ' is filtered by name.
            f.txtPretraga.Text = "JM S"
            f.txtTraziSifraBarcode.Text = "3850000061701"
            ' Calls the barcode box's KeyDown handler with Enter, as pressing Enter in it does.
            Klik(f, "txtTraziSifraBarcode_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("JM Sol 1kg", f.txtNazivArtikla.Text)
            ' The article is found without any message being shown.
            Assert.Empty(d.Messages)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' My.Forms keeps one default instance per form and creates a new one when the old one was
    ''' closed and disposed. That is why later tests can read Forme.frmOstaleFunkcije again after
    ''' closing it.
    ''' </summary>
    Private Shared ReadOnly Property Forme As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    <Fact>
    Public Sub Hospitality_articles_are_entered_with_their_price_repriced_and_deleted()
        Dim pdv = Osnova()
        ' The consumption tax row is added only once per database, under its own guard.
        If CInt(db.Exec("SELECT COUNT(*) FROM PoreziPP WHERE Naziv='JM PP 0'")) = 0 Then db.Exec("INSERT INTO PoreziPP (Naziv, Kategorija, NazivRacun) VALUES ('JM PP 0', '', 'PP')")
        Using p1 As New Postavka("UnosMaticnihPodataka", "1"), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            ' Index 1 of the master-data list opens the hospitality articles form.
            menu.cboMaticniPodaci.SelectedIndex = 1
            Klik(menu, "btnMaticniPodaci_Click")
            Dim f = Forme.frmArtikli
            Assert.True(f.Visible)
            f.btnNoviUnos.PerformClick()
            f.txtNaziv.Text = "JM Kava s mlijekom"
            f.txtNazivKasa.Text = "JM Kava"
            ' In this form the barcode is a plain text box, and the save turns it into an EAN row.
            f.txtEAN.Text = "3850000061201"
            Odaberi(f.cboOdjel, 6110)
            Odaberi(f.cboPDV, pdv)
            f.rbProdajni.Checked = True
            f.nudCijena.Value = 1.2D
            f.btnSpremi.PerformClick()
            Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Naziv='JM Kava s mlijekom'"))
            ' With the sales option chosen, the article is saved with Vrsta 0, unlike the 9 of the
            ' retail form.
            Assert.Equal(0, CInt(db.Exec("SELECT Vrsta FROM Artikli WHERE ID=@p0", id)))
            Assert.Equal(6110L, CLng(db.Exec("SELECT Odjel FROM Artikli WHERE ID=@p0", id)))
            ' Hospitality prices go to Cjenik for location 1 and till 1 in MPC1, not to
            ' KalkulacijeS.
            Assert.Equal(1.2D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1 AND Kasa=1 AND IDArtikla=@p0", id)))
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM EAN WHERE IDArtikla=@p0 AND EAN='3850000061201'", id)))

            ' Picked in the list, the article is shown and saved with a new price.
            Dim row = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("IDArtikla").Value) = id)
            ' Moving the current cell is enough to load the article. The ID and the option button
            ' shown afterwards confirm it.
            f.DataGridView1.CurrentCell = row.Cells("Naziv")
            Assert.Equal(CDec(id), f.nudIDartikla.Value)
            Assert.True(f.rbProdajni.Checked)
            f.nudCijena.Value = 1.4D
            f.btnSpremi.PerformClick()
            Assert.Equal(1.4D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1 AND Kasa=1 AND IDArtikla=@p0", id)))
            ' One Cjenik row for the article across all locations and tills shows the price change
            ' was an update.
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Cjenik WHERE IDArtikla=@p0", id)))

            ' Deletes the article currently shown, which is the one just repriced.
            f.btnBrisanje.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Artikli WHERE ID=@p0", id)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Recipe_lines_are_entered_replaced_and_deleted_with_their_header()
        ' Both articles are written directly. Their department 6110 is the one Osnova seeds.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan) VALUES ('JM Koktel', 'JM Koktel', 'JM612', 0, 6110, 1, 1)")
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan) VALUES ('JM Rum', 'JM Rum', 'JM613', 2, 6110, 1, 1)")
        Dim koktel = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM612'"))
        Dim rum = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM613'"))
        Using d As New Dialogs(DialogResult.Yes)
            Dim robno As New frmRobno
            robno.Show()
            ' Button3 of the goods form opens the recipes form, which the test then reaches as its
            ' default instance.
            robno.Button3.PerformClick()
            Dim f = Forme.frmNormativi
            f.nudArtikl.Value = koktel
            f.nudSastojak.Value = rum
            f.nudKolicina.Value = 0.03D
            ' The first line for the article also creates its NormG header. The header is written
            ' with MT -1, as the lookup after the save expects.
            f.btnSpremiStavku.PerformClick()
            Dim norm = CLng(db.Exec("SELECT IDNorm FROM NormG WHERE IDArtikla=@p0 AND MT=-1", koktel))
            Assert.Equal(0.03D, CDec(db.Exec("SELECT NormativNeto FROM NormS WHERE IDNorm=@p0 AND IDSastojka=@p1", norm, rum)))

            ' The same ingredient again replaces its quantity.
            f.nudKolicina.Value = 0.05D
            f.btnSpremiStavku.PerformClick()
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM NormS WHERE IDNorm=@p0", norm)))
            ' The new quantity shows up in NormativBruto, while the first check read NormativNeto.
            Assert.Equal(0.05D, CDec(db.Exec("SELECT NormativBruto FROM NormS WHERE IDNorm=@p0", norm)))
            Assert.Equal(1, f.DataGridView1.RowCount)

            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("IDSastojka")
            ' A content click on row 0, column 0 of the recipe grid deletes that line. Because it
            ' was the only line, the header goes too.
            Klik(f, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(0, 0))
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM NormS WHERE IDNorm=@p0", norm)))
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM NormG WHERE IDNorm=@p0", norm)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Happy_hour_by_hand_keeps_the_chosen_price_level()
        ' Happy hour starts off, automatic and at price level 3. The test switches it on, by hand,
        ' at level 4, and checks all three settings.
        Using p1 As New Postavka("HappyHour", "0"), p2 As New Postavka("HappyHourAuto", "1"), p3 As New Postavka("HappyHourCijena", "3"), p4 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnHH_Click")
            Dim f = Forme.frmHappyHour
            f.chkHH.Checked = True
            f.rbRucno.Checked = True
            ' Choosing the by-hand option enables the group that holds the price levels.
            Assert.True(f.gbRucno.Enabled)
            f.rbMPC4.Checked = True
            f.btnOK.PerformClick()
            Assert.Equal("1", GetSetting(modPCKasa.myEXEname, "Param", "HappyHour"))
            Assert.Equal("0", GetSetting(modPCKasa.myEXEname, "Param", "HappyHourAuto"))
            Assert.Equal("4", GetSetting(modPCKasa.myEXEname, "Param", "HappyHourCijena"))

            ' A new instance must read the three saved settings back into its option buttons.
            Dim f2 As New frmHappyHour
            f2.Show()
            Assert.True(f2.rbRucno.Checked)
            Assert.True(f2.rbMPC4.Checked)
            f2.Close()
            ' Closes the menu's default instance so the next test that reaches it gets a fresh
            ' one.
            Forme.frmOstaleFunkcije.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Master_data_is_not_saved_without_what_each_form_requires()
        ' Three refusals share one Dialogs scope. Each is checked only by the row it must not have
        ' written.
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            ' A new department whose number the user cleared.
            Dim o As New frmOdjeli
            o.Show()
            o.btnNoviUnos.PerformClick()
            ' The number box is set to 0 after the new-entry press, and the save then writes
            ' nothing.
            o.nudOdjelID.Value = 0
            o.txtOdjelNaziv.Text = "JM Bez broja"
            o.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE Naziv='JM Bez broja'")))
            o.Close()

            ' An operator's OIB has 11 digits.
            Dim op As New frmOperatori
            op.Show()
            op.btnNoviUnos.PerformClick()
            op.txtIme.Text = "JM Bez OIB-a"
            op.txtKratkaSifra.Text = "6105"
            ' Ten digits instead of the eleven the operators test used.
            op.txtOIB.Text = "1234567890"
            op.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Operateri WHERE ImeOperatera='JM Bez OIB-a'")))
            op.Close()

            ' A VAT exemption needs its description.
            Dim x As New frmPDVOslobodjenja
            x.Show()
            x.txtNaziv.Text = "JM Bez opisa"
            ' Only the name is filled in, so the save has no description to store.
            x.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM PDVOslobodjenja WHERE Naziv='JM Bez opisa'")))
            x.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Payment_type_with_an_external_number_of_another_type_is_refused()
        ' An existing payment type holds external number 6103 under kind 1.
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Popust, Aktivno, IDPlacanjaVanjski, Vrsta) VALUES (6103, 'JM Kartica', 0, 1, 6103, 1)")
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmVrstePlacanja
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.nudID.Value = 6104
            f.txtNaziv.Text = "JM Kartica 2"
            ' The new type reuses external number 6103, with the kind set by index 1 below.
            f.nudIDPlacanjaVanjski.Value = 6103
            f.cboVrsta.SelectedIndex = 1
            f.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM VrstePlacanja WHERE ID=6104")))
            ' The refusal shows two messages, counted through the Dialogs scope.
            Assert.Equal(2, d.Messages.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Saving_and_deleting_need_the_operator_s_rights_and_an_article_with_turnover_stays()
        Dim pdv = Osnova()
        ' The article gets its Artikli_Dodatno row and a receipt line in RacuniS, so it has
        ' turnover when the delete is tried.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan) VALUES ('JM Promet', 'JM Promet', 'JM614', 0, 6110, @p0, 1)", pdv)
        Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM614'"))
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla) VALUES (@p0)", id)
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC) VALUES (6100001, 1, @p0, 1, 2)", id)
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            ' An operator without the right to enter units.
            modPCKasa.myID = 6199
            Dim j As New frmJMJ
            j.Show()
            j.btnNoviUnos.PerformClick()
            j.txtNaziv.Text = "jmBEZ"
            j.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM JMJ WHERE NazivJMJ='jmBEZ'")))
            ' Without the right, the save writes nothing and shows no message.
            Assert.Empty(d.Messages)
            j.Close()

            ' The article sold on a receipt is shown but not deleted.
            modPCKasa.myID = 6100
            Dim f As New frmArtikli
            f.Show()
            Dim row = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("IDArtikla").Value) = id)
            f.DataGridView1.CurrentCell = row.Cells("Naziv")
            f.btnBrisanje.PerformClick()
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Artikli WHERE ID=@p0", id)))
            ' The refused delete leaves the article in place and shows two messages.
            Assert.Equal(2, d.Messages.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Daily_offer_articles_are_listed_under_the_daily_offer_kind()
        Dim pdv = Osnova()
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan) VALUES ('JM Juha dana', 'JM Juha', 'JM615', 0, 6110, @p0, 1)", pdv)
        Dim id = CLng(db.Exec("SELECT ID FROM Artikli WHERE Sifra='JM615'"))
        ' The Artikli_Dodatno row marks the article with DnevnaPonuda 1.
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla, DnevnaPonuda) VALUES (@p0, 1)", id)
        Using p As New Postavka("NacinRada", "1"), d As New Dialogs(DialogResult.Yes)
            Dim f As New frmArtikli
            f.Show()
            ' Index 7 of the article-kind filter is the list the daily offer article must appear
            ' in.
            f.cboSortVrstaArtikla.SelectedIndex = 7
            ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
            ' handler is called directly to refresh the grid.
            Klik(f, "cboSortVrstaArtikla_SelectionChangeCommitted")
            Assert.Contains(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) CLng(r.Cells("IDArtikla").Value) = id)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Kitchen_messages_are_entered_changed_and_deleted()
        Using d As New Dialogs(DialogResult.Yes)
            Dim f As New frmPredefiniranePoruke
            f.Show()
            f.btnNoviUnos.PerformClick()
            f.txtPoruka.Text = "JM bez leda"
            ' The ticked box reaches the Pice column, which is checked as a Boolean.
            f.chkPice.Checked = True
            f.btnSpremi.PerformClick()
            Dim id = CLng(db.Exec("SELECT ID FROM PredefPoruke WHERE Poruka='JM bez leda'"))
            Assert.True(CBool(db.Exec("SELECT Pice FROM PredefPoruke WHERE ID=@p0", id)))

            Dim row = f.dgv1.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("ID").Value) = id)
            row.Selected = True
            ' Selection alone does not raise Click, so the handler is called to load the message
            ' before it is edited.
            Klik(f, "dgv1_Click")
            f.txtPoruka.Text = "JM s puno leda"
            f.btnSpremi.PerformClick()
            Assert.Equal("JM s puno leda", db.Exec("SELECT Poruka FROM PredefPoruke WHERE ID=@p0", id))

            ' The row is found again before the delete, since the save may have rebuilt the grid.
            row = f.dgv1.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells("ID").Value) = id)
            row.Selected = True
            Klik(f, "dgv1_Click")
            f.btnBrisi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM PredefPoruke WHERE ID=@p0", id)))
            f.Close()
        End Using
    End Sub

    ''' <summary>The program's SmartPOS.tom beside the exe (here: beside the test runner), as the installer leaves it; removed again if the test made it.</summary>
    Private Shared Function Tom() As IDisposable
        ' Application.StartupPath here is the test runner's folder, where the program looks for
        ' its SmartPOS.tom.
        Dim put = IO.Path.Combine(Application.StartupPath, "SmartPOS.tom")
        ' If the file is already there, a StringReader is returned as a do-nothing IDisposable, so
        ' disposing it leaves that file alone.
        If IO.File.Exists(put) Then Return New IO.StringReader("")
        IO.File.WriteAllText(put, "127.0.0.1@SmartPOS@sa@test")
        ' The file was created by this call, so disposing the result deletes it again.
        Return New Pospremi(Sub() IO.File.Delete(put))
    End Function

    <Fact>
    Public Sub Location_is_entered_from_the_back_office_with_the_program_started_from_another_folder()
        ' The working folder is switched to the temp folder. The file must then be found beside
        ' the exe and not by a path relative to the current folder.
        Dim mapa = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetTempPath()
        ' Tom comes first in the Using so the file exists before any form opens. The MT setting is
        ' also restored when the block ends, after the save moves it to 6161.
        Using t = Tom(), p1 As New Postavka("MT", "1"), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            ' The location form takes its number from myMT, which the ID assertion after it
            ' checks.
            modNarudzbe.myMT = 6161
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            ' Index 2 of the master-data list opens the location form.
            menu.cboMaticniPodaci.SelectedIndex = 2
            Klik(menu, "btnMaticniPodaci_Click")
            Dim f = Forme.frmMT
            Assert.True(f.Visible)
            Assert.Equal(6161D, f.nudID.Value)
            f.txtNaziv.Text = "JM Trgovina Centar"
            f.txtFiskalnaOznaka.Text = "JMC1"
            ' Without the address nothing is saved.
            f.OK.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=6161")))
            f.txtAdresa.Text = "Ilica 61"
            f.txtGrad.Text = "Zagreb"
            f.OK.PerformClick()
            Assert.Equal("JM Trgovina Centar", db.Exec("SELECT NazivMT FROM MT WHERE MT=6161"))
            Assert.Equal("Ilica 61", db.Exec("SELECT Adresa FROM MT WHERE MT=6161"))
            Assert.Equal("JMC1", db.Exec("SELECT MTFiskalnaOznaka FROM MT WHERE MT=6161"))
            ' Saving also makes 6161 the program's location setting. Postavka("MT", "1") puts the
            ' old value back when the block ends.
            Assert.Equal("6161", GetSetting(modPCKasa.myEXEname, "Param", "MT"))
            Assert.True(Forme.frmOstaleFunkcije.Visible)
            ' No message may report the SmartPOS.tom file as missing, even though the working
            ' folder is elsewhere.
            Assert.DoesNotContain(d.Messages, Function(m) m.Contains(Global.SmartPOS.My.Resources.NEDOSTAJE_SmartPOS_tom))
            ' Opened again with the optional second phone and fax left empty (NULL) in its row.
            db.Exec("UPDATE MT SET Tel2=NULL, Fax=NULL WHERE MT=6161")
            Forme.frmMT.Show()
            Assert.Equal("JMC1", Forme.frmMT.txtFiskalnaOznaka.Text)
            Forme.frmMT.Close()
            Forme.frmOstaleFunkcije.Close()
        End Using
        ' Put back only after the Using, so the shared myMT and working folder return to their
        ' earlier values for the next test.
        modNarudzbe.myMT = 0
        Environment.CurrentDirectory = mapa
    End Sub

    <Fact>
    Public Sub Till_of_the_location_is_saved_with_its_printer_and_its_header_read_back()
        ' The printer's ESC code strings are stored as comma-separated numbers and compared as
        ' text later.
        db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init) VALUES ('JM POS 61',40,'27,69,1','27,69,0','29,86,66,0','27,112,0,25,250',3,'27,64')")
        ' MAX picks the newest printer of that name, in case the name is already in the shared
        ' database.
        Dim printer = CLng(db.Exec("SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JM POS 61'"))
        Kasa(61, Sub(f, d)
            Assert.True(f.Visible)
            f.nudBrKase.Value = 61
            f.txtNazivKase.Text = "JM Kasa 61"
            f.txtHEA1.Text = "JM Trgovina d.o.o."
            f.txtTRA1.Text = "Hvala"
            ' SelectedValue is set as Integer to match the bound ID column.
            f.cboPrinter.SelectedValue = CInt(printer)
            ' The header must carry the user's OIB.
            f.btnSpremi.PerformClick()
            ' The first save has no OIB line in the header, and no till row is written.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=1 AND BrKase=61")))
            ' Kasa(61) set the user's OIB to "61" & "0000000" & "61", which is 61000000061, so
            ' this header line carries it.
            f.txtHEA2.Text = "OIB: 61000000061"
            f.nudZnakovaURedu.Value = 32
            f.nudFeed.Value = 5
            f.btnSpremi.PerformClick()
            Assert.Equal("JM Kasa 61", db.Exec("SELECT NazivKase FROM Kase WHERE MT=1 AND BrKase=61"))
            Assert.Equal(printer, CLng(db.Exec("SELECT POSPrinterID FROM Kase WHERE MT=1 AND BrKase=61")))
            ' The form's feed and characters-per-line fields are written back to the printer row,
            ' not the till row.
            Assert.Equal(5, CInt(db.Exec("SELECT Feed FROM POSPrinteri WHERE IDPrintera=@p0", printer)))
            Assert.Equal(32, CInt(db.Exec("SELECT ZnakovaUredu FROM POSPrinteri WHERE IDPrintera=@p0", printer)))
            ' The till is taken up at once: its header and printer as InitKase reads them.
            Assert.Equal("OIB: 61000000061", modPOSIspisi.Hea2)
            Assert.Equal(5, modPCKasa.myPrinter.Feed)
            Assert.Equal(32, modPCKasa.myPrinter.ZnakovaUredu)
            ' The message list must hold no message that mentions DBNull.
            Assert.Empty(d.Messages.Where(Function(m) m.Contains("DBNull")))
            Assert.True(Forme.frmOstaleFunkcije.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub Till_whose_printer_is_listed_first_is_saved_without_blanking_the_printer_codes()
        ' The till's printer takes the ID below every other printer, so the form lists it first.
        ' It has no logo code (ESCSlika NULL) and prints the header and footer.
        db.Exec("INSERT INTO POSPrinteri (IDPrintera,NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,PrintajHeader,PrintajFooter) SELECT ISNULL(MIN(IDPrintera),1)-1,'JM POS 64',40,'27,69,1','27,69,0','29,86,66,0','27,112,0,25,250',3,'27,64',NULL,1,1 FROM POSPrinteri")
        Dim printer = CLng(db.Exec("SELECT IDPrintera FROM POSPrinteri WHERE NazivPrintera='JM POS 64'"))
        ' The till row is written directly. Its Hea1 carries 64000000064, the OIB that Kasa(64)
        ' sets up.
        db.Exec("INSERT INTO Kase (MT,BrKase,POSPrinterID,Aktivno,NazivKase,Hea1) VALUES (1,64,@p0,1,'JM Kasa 64','OIB: 64000000064')", printer)
        Kasa(64, Sub(f, d)
            ' The form lists this printer first and must still select it for till 64.
            Assert.Equal(printer, CLng(f.cboPrinter.SelectedValue))
            ' The drawer and cutter codes are loaded from the printer row into the form.
            Assert.Equal("27,112,0,25,250", f.txtLadica.Text)
            Assert.Equal("29,86,66,0", f.txtNož.Text)
            f.btnSpremi.PerformClick()
            ' A save with the first-listed printer must write back the codes as loaded, not empty
            ' them.
            Assert.Equal("27,112,0,25,250", db.Exec("SELECT EscLadica FROM POSPrinteri WHERE IDPrintera=@p0", printer))
            Assert.Equal("29,86,66,0", db.Exec("SELECT EscNoz FROM POSPrinteri WHERE IDPrintera=@p0", printer))
            Assert.True(CBool(db.Exec("SELECT PrintajHeader FROM POSPrinteri WHERE IDPrintera=@p0", printer)))
            Assert.True(CBool(db.Exec("SELECT PrintajFooter FROM POSPrinteri WHERE IDPrintera=@p0", printer)))
            ' The till takes the printer up at once and has a drawer code to open.
            Assert.Equal("27,112,0,25,250", String.Join(",", modPCKasa.myPrinter.ESCLadica))
            Assert.True(Forme.frmOstaleFunkcije.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub Till_saved_on_a_database_without_printers_takes_the_first_printer_that_the_save_creates()
        ' A new database has no printer, so the form lists none.
        db.Exec("DELETE FROM POSPrinteri")
        ' Saved once as typed, then opened again and saved as loaded.
        For Each upis In {True, False}
            Kasa(65, Sub(f, d)
                If upis Then
                    f.nudBrKase.Value = 65
                    f.txtHEA1.Text = "OIB: 65000000065"
                    f.txtLadica.Text = "27,112,0,25,250"
                End If
                f.btnSpremi.PerformClick()
                ' Both passes must end with printer ID 1 for till 65, so the second save does not
                ' create another printer.
                Assert.Equal(1, CInt(db.Exec("SELECT POSPrinterID FROM Kase WHERE MT=1 AND BrKase=65")))
                ' The save creates the printer with the name "Printer - kasa".
                Assert.Equal("Printer - kasa", db.Exec("SELECT NazivPrintera FROM POSPrinteri WHERE IDPrintera=1"))
                Assert.Equal("27,112,0,25,250", db.Exec("SELECT EscLadica FROM POSPrinteri WHERE IDPrintera=1"))
                ' The created printer has header and footer printing switched on.
                Assert.True(CBool(db.Exec("SELECT PrintajHeader FROM POSPrinteri WHERE IDPrintera=1")))
                Assert.True(CBool(db.Exec("SELECT PrintajFooter FROM POSPrinteri WHERE IDPrintera=1")))
            End Sub)
        Next
    End Sub

    ''' <summary>frmMT_Kasa opened from the back-office menu for till brKase, by a user with the OIB its
    ''' header needs (brKase 0000000 brKase), every question answered Yes; the menu is closed after.</summary>
    Private Sub Kasa(brKase As Integer, posao As Action(Of frmMT_Kasa, Dialogs))
        ' The user's OIB is kept so it can be put back after the job.
        Dim oib = modPCKasa.mOIBKorisnika
        ' Builds an 11-character OIB from the till number. For till 65 that is "65" & "0000000" &
        ' "65", which is 65000000065.
        modPCKasa.mOIBKorisnika = brKase & "0000000" & brKase
        ' The till number setting decides which till the till form opens.
        Using p1 As New Postavka("BrKase", CStr(brKase)), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            ' Index 6 of the master-data list opens the till form.
            menu.cboMaticniPodaci.SelectedIndex = 6
            Klik(menu, "btnMaticniPodaci_Click")
            ' The job gets the till form's default instance and the Dialogs scope, so it can drive
            ' the form and read the messages.
            posao(Forme.frmMT_Kasa, d)
            Forme.frmOstaleFunkcije.Close()
        End Using
        modPCKasa.mOIBKorisnika = oib
    End Sub

    <Fact>
    Public Sub Payment_keys_of_the_till_are_defined_and_shown_again()
        ' Options 247 and 248 are added to operator 6100 only when missing, because the
        ' constructor's seeded list lacks them.
        For Each o In {247, 248}
            If CInt(db.Exec("SELECT COUNT(*) FROM OperateriOpcije WHERE IDOper=6100 AND IDOpcijeOper=@p0", o)) = 0 Then db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6100, @p0)", o)
        Next
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Popust, Aktivno, Vrsta) VALUES (6181, 'JM Gotovina', 0, 1, 0)")
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Popust, Aktivno, Vrsta) VALUES (6182, 'JM Kartica', 0, 1, 1)")
        ' Clears the grid's selection and then selects the row of the given payment ID, so exactly
        ' one row is selected.
        Dim odaberi = Sub(f As frmDefiniranjePlacanja_1024, id As Long)
                          f.dgvPlacanja.ClearSelection()
                          f.dgvPlacanja.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDPlacanja").Value) = id).Selected = True
                      End Sub
        Using p1 As New Postavka("BrKase", "63"), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnTipkePlacanja_Click")
            Dim f = Forme.frmDefiniranjePlacanja_1024
            Assert.True(f.Visible)
            ' The first option button stands for payment key 1.
            f.rbPlacanje1.Checked = True
            ' Without a payment type picked, nothing is saved.
            f.TextBox1.Text = "GOTOVINA"
            ' The save is tried with a key text but no payment row selected, and nothing may be
            ' written for till 63.
            f.dgvPlacanja.ClearSelection()
            f.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM TipkePlacanja WHERE MT=1 AND Kasa=63")))
            ' With 6181 picked, the save stores key 1 with the text GOTOVINA.
            odaberi(f, 6181)
            f.btnSpremi.PerformClick()
            f.rbPlacanje2.Checked = True
            odaberi(f, 6182)
            ' The text is typed after the payment is picked for key 2.
            f.TextBox1.Text = "KARTICE"
            f.btnSpremi.PerformClick()
            Assert.Equal(6181L, CLng(db.Exec("SELECT IDPlacanja FROM TipkePlacanja WHERE MT=1 AND Kasa=63 AND BrTipke=1")))
            Assert.Equal("KARTICE", db.Exec("SELECT TekstTipke FROM TipkePlacanja WHERE MT=1 AND Kasa=63 AND BrTipke=2"))
            f.Close()
            Forme.frmOstaleFunkcije.Close()

            ' A fresh instance must show both keys' texts on their option buttons. It also keeps
            ' key 2's payment ID in the button's Tag.
            Dim g As New frmDefiniranjePlacanja_1024
            g.Show()
            Assert.Equal("GOTOVINA", g.rbPlacanje1.Text)
            Assert.Equal("KARTICE", g.rbPlacanje2.Text)
            Assert.Equal(6182L, CLng(g.rbPlacanje2.Tag))
            g.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Articles_picked_for_a_vat_rate_change_get_the_new_rate_from_its_date()
        Dim pdv = Osnova()
        db.Exec("INSERT INTO PoreziPDV (Naziv, Stopa, Kategorija, NazivRacun, Aktivno) VALUES ('JM PDV 13 novi', 13, '', 'PDV 13%', 1)")
        Dim novi = CInt(db.Exec("SELECT MAX(ID) FROM PoreziPDV WHERE Naziv='JM PDV 13 novi'"))
        ' The name is used as Naziv, NazivKasa and Sifra. MAX(ID) returns the newest article of
        ' that name in the shared database.
        Dim art = Function(naziv As String) As Long
                      db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan) VALUES (@p0, @p0, @p0, 9, 6110, @p1, 1)", naziv, pdv)
                      Return CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv))
                  End Function
        Dim jaja = art("JM22 Jaja"), brasno = art("JM22 Brašno"), sol = art("JM22 Sol")
        ' The new rate takes effect from the first of January of next year, so the date is in the
        ' future.
        Dim od = New Date(Date.Today.Year + 1, 1, 1)
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnPromjenaPDVStope_Click")
            Dim f = Forme.frmPripremaPodatakaPriPromjeniStopePoreza
            Assert.True(f.Visible)
            ' Lists only department 6110, where the three test articles sit.
            Odaberi(f.cboOdjeli, 6110)
            f.btnPrikazi.PerformClick()
            ' Salt is left unticked and keeps its rate.
            For Each id In {jaja, brasno}
                ' Ticks the Odabir cell of the egg and flour rows only.
                f.dgvArtikli.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = id).Cells("Odabir").Value = True
            Next
            Odaberi(f.cboPorez, novi)
            f.dtpVrijediOd.Value = od
            ' Writes the new rate and its date into NoviPorez and NoviPorezVrijediOd of the ticked
            ' articles.
            f.btnPrebaci.PerformClick()
            Assert.Equal(novi, CInt(db.Exec("SELECT NoviPorez FROM Artikli WHERE ID=@p0", jaja)))
            Assert.Equal(novi, CInt(db.Exec("SELECT NoviPorez FROM Artikli WHERE ID=@p0", brasno)))
            Assert.Equal(od, CDate(db.Exec("SELECT NoviPorezVrijediOd FROM Artikli WHERE ID=@p0", brasno)))
            Assert.NotEqual(novi, CInt(db.Exec("SELECT NoviPorez FROM Artikli WHERE ID=@p0", sol)))
            ' The current rate in Porez stays as it was until the new one takes effect.
            Assert.Equal(pdv, CInt(db.Exec("SELECT Porez FROM Artikli WHERE ID=@p0", jaja)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Table_names_are_entered_renamed_and_deleted_for_the_till()
        Using p1 As New Postavka("BrKase", "65"), p2 As New Postavka("NacinRada", "1"), p3 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs(DialogResult.Yes)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnStoloviNazivi_Def_Click")
            Dim f = Forme.frmStoloviNaziv_DEF
            Assert.True(f.Visible)
            ' A name without its table number is not saved.
            f.txtNaziv.Text = "JM Bez stola"
            f.btnSpremi.PerformClick()
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM StoloviNaziv_DEF WHERE MT=1 AND Kasa=65")))
            ' Tables 12 and 14 are saved with their names, one per pass.
            For Each stol In {New With {.Stol = 12, .Naziv = "JM Terasa 1"}, New With {.Stol = 14, .Naziv = "JM Šank"}}
                f.nudStol.Value = stol.Stol
                f.txtNaziv.Text = stol.Naziv
                f.btnSpremi.PerformClick()
            Next
            ' The grid shows the two tables just saved for this till.
            Assert.Equal(2, f.dgvStolovi.RowCount)
            Dim odaberi = Sub(stol As Integer)
                              f.dgvStolovi.ClearSelection()
                              f.dgvStolovi.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Stol").Value) = stol).Selected = True
                              ' Calls the grid's Click handler after selecting a row, as a click
                              ' in the grid would.
                              Klik(f, "dgvStolovi_Click")
                          End Sub
            odaberi(12)
            Assert.Equal("JM Terasa 1", f.txtNaziv.Text)
            f.txtNaziv.Text = "JM Terasa A"
            f.btnSpremi.PerformClick()
            odaberi(14)
            f.btnBrisi.PerformClick()
            ' Table 12 has the new name and table 14 is gone, so only one row is left for the
            ' till.
            Assert.Equal("JM Terasa A", db.Exec("SELECT Naziv FROM StoloviNaziv_DEF WHERE MT=1 AND Kasa=65 AND Stol=12"))
            Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM StoloviNaziv_DEF WHERE MT=1 AND Kasa=65")))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Table_plan_is_designed_with_two_tables_saved_under_its_name_and_read_back()
        ' Maps the text of each visible button to its location. A repeated table number would make
        ' ToDictionary throw.
        Dim stolovi = Function(f As frmLayout) f.Controls.OfType(Of Button)().Where(Function(b) b.Visible).ToDictionary(Function(b) b.Text, Function(b) b.Location)
        ' The Dialogs scope answers OK. Upis answers the input prompts in order with 7, 7, 8 and
        ' then the plan name.
        Using p1 As New Postavka("BrKase", "66"), d As New Dialogs(DialogResult.OK), u As New Upis("7", "7", "8", "JM Terasa")
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnSmartTable_Click")
            Dim f = Forme.frmLayout
            Assert.True(f.Visible)
            ' Without a table picture no table is placed.
            f.btnDodajNaPlan.PerformClick()
            ' Without a picture, the add press shows the no-table-picture message in frmPoruka and
            ' uses up no Upis entry.
            Assert.Equal(Global.SmartPOS.My.Resources.SLIKA_STOLA_NIJE_ODABRANA, Forme.frmPoruka.lblPoruka.Text)
            Assert.Empty(stolovi(f))
            ' The table's pictures (empty and taken), as the picture screen loads them from files, saved; the
            ' designer opened again shows the first picture.
            f.btnUcitajStol.PerformClick()
            Dim s = Forme.frmUcitajStol
            ' Bitmaps are set straight into the picture boxes instead of being loaded from files.
            s.pic_prazan.Image = New Drawing.Bitmap(40, 40)
            s.pic_pun.Image = New Drawing.Bitmap(40, 40)
            s.btn_spremi.PerformClick()
            s.Button4.PerformClick()
            f.Close()
            ' The menu was closed, so Forme gives a new instance and the designer is opened again
            ' from it.
            menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnSmartTable_Click")
            f = Forme.frmLayout
            ' Table 7, table 7 again (refused: already on the plan), table 8; table 7 dragged elsewhere.
            f.btnDodajNaPlan.PerformClick()
            f.btnDodajNaPlan.PerformClick()
            Assert.Contains(Global.SmartPOS.My.Resources.Stol_broj & "7" & Global.SmartPOS.My.Resources._već_postoji_na_planu0, d.Messages)
            f.btnDodajNaPlan.PerformClick()
            ' Setting Location stands in for dragging the button with the mouse.
            f.Controls.OfType(Of Button)().First(Function(b) b.Text = "7").Location = New Drawing.Point(200, 120)
            Assert.Equal(2, stolovi(f).Count)
            ' Saved as a new plan under the name asked for.
            f.btnSpremiPrikaz.PerformClick()
            Assert.Contains(Global.SmartPOS.My.Resources.Plan_stolova_spremljen, d.Messages)
            f.Close()
        End Using
        Dim plan = CLng(db.Exec("SELECT ID FROM PlanStolovaG WHERE Naziv='JM Terasa' AND MT=1 AND BrKase=66 AND PodBrKase=1"))
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM PlanStolovaS WHERE IDGlave=@p0", plan)))
        ' Table 7 is stored at the x it was dragged to, and table 8 at the 10 where it was placed.
        Assert.Equal(200, CInt(db.Exec("SELECT PosX FROM PlanStolovaS WHERE IDGlave=@p0 AND BrojStola=7", plan)))
        Assert.Equal(10, CInt(db.Exec("SELECT PosX FROM PlanStolovaS WHERE IDGlave=@p0 AND BrojStola=8", plan)))
        ' Opened again, the plan picked from the list shows both tables where they were put.
        Using p1 As New Postavka("BrKase", "66"), d As New Dialogs(DialogResult.OK)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnSmartTable_Click")
            Dim f = Forme.frmLayout
            ' The designer shows no tables until a plan is picked.
            Assert.Empty(stolovi(f))
            ' Picking the plan in its combo through Odaberi loads that plan's tables.
            Odaberi(f.ComboBox1, plan)
            Dim procitani = stolovi(f)
            Assert.Equal(New Drawing.Point(200, 120), procitani("7"))
            Assert.Equal(New Drawing.Point(10, 10), procitani("8"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Table_picture_set_without_a_lock_picture_keeps_its_offered_picture_when_saved_again()
        ' A set with its empty, taken and offered pictures and no lock picture.
        Dim png As New IO.MemoryStream
        ' A 20 by 20 bitmap saved as PNG gives the picture bytes.
        Using b As New Drawing.Bitmap(20, 20)
            b.Save(png, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The same bytes go into the empty, taken and offered columns, and SlikaLock is left NULL.
        db.Exec("INSERT INTO PlanStolovaSlike (SlikaPrazan,SlikaPun,SlikaPonuda) VALUES (@p0,@p0,@p0)", png.ToArray())
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM PlanStolovaSlike"))
        Using d As New Dialogs(DialogResult.OK)
            Dim s = Forme.frmUcitajStol
            s.Show()
            ' Forward through the sets to this one, then saved again as it was read.
            For i = 1 To 50
                If CLng(s.Tag) = id Then Exit For
                s.Button8.PerformClick()
            Next
            Assert.Equal(id, CLng(s.Tag))
            s.btn_spremi.PerformClick()
            s.Button4.PerformClick()
        End Using
        Assert.False(IsDBNull(db.Exec("SELECT SlikaPonuda FROM PlanStolovaSlike WHERE ID=@p0", id)))
        ' The save keeps the offered picture and leaves the lock picture NULL.
        Assert.True(IsDBNull(db.Exec("SELECT SlikaLock FROM PlanStolovaSlike WHERE ID=@p0", id)))
    End Sub

    <Fact>
    Public Sub Table_picture_screen_takes_the_forward_and_back_buttons_on_a_new_set()
        Using d As New Dialogs(DialogResult.OK)
            Dim s = Forme.frmUcitajStol
            s.Show()
            ' A new set, then forward and back as the user presses them.
            s.Button9.PerformClick()
            s.Button8.PerformClick()
            s.Button7.PerformClick()
            ' The new set still has an empty Tag and no picture after both presses.
            Assert.Equal("", CStr(s.Tag))
            Assert.Null(s.pic_prazan.Image)
            s.Button4.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub Deleting_a_table_from_a_plan_keeps_the_other_tables_unsaved_moves()
        ' A plan for till 67 with two tables, written straight into the tables.
        db.Exec("INSERT INTO PlanStolovaG (Naziv,UserOrg,DatumOrg,MT,BrKase,PodBrKase,Dostava) VALUES ('JM Vrt','','2024-01-01',1,67,1,0)")
        Dim plan = CLng(db.Exec("SELECT ID FROM PlanStolovaG WHERE Naziv='JM Vrt' AND BrKase=67"))
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,BrojStola,IDSlike,PosX,PosY,Height,Width) VALUES (@p0,7,0,10,10,80,80)", plan)
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,BrojStola,IDSlike,PosX,PosY,Height,Width) VALUES (@p0,8,0,100,10,80,80)", plan)
        Using p1 As New Postavka("BrKase", "67"), d As New Dialogs(DialogResult.OK)
            Dim menu = Forme.frmOstaleFunkcije
            menu.Show()
            Klik(menu, "btnSmartTable_Click")
            Dim f = Forme.frmLayout
            Odaberi(f.ComboBox1, plan)
            ' Table 7 dragged elsewhere, not saved yet; then table 8 deleted with the Delete key.
            Dim stol = Function(t As String) f.Controls.OfType(Of Button)().First(Function(b) b.Visible AndAlso b.Text = t)
            stol("7").Location = New Drawing.Point(200, 120)
            ' OnKeyDown is protected, so it is called through reflection on table 8's button to
            ' raise KeyDown as pressing Delete would.
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(stol("8"), {New KeyEventArgs(Keys.Delete)})
            ' Only table 7 is still visible after the delete.
            Assert.Equal({"7"}, f.Controls.OfType(Of Button)().Where(Function(b) b.Visible).Select(Function(b) b.Text).ToArray())
            ' Table 7 keeps the unsaved position it was dragged to, so the delete did not reload
            ' the plan.
            Assert.Equal(New Drawing.Point(200, 120), stol("7").Location)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_new_customer_entered_from_the_customer_search_is_returned_to_the_caller()
        ' The Kad scopes hold the actions that drive the customer search form and the new-customer
        ' form during the FindKupac call.
        Using d As New Dialogs(DialogResult.Yes),
              k1 As New Kad(Of frmFindKupac)(Sub(f) f.btnNoviKupac.PerformClick()),
              k2 As New Kad(Of frmNoviKupac)(Sub(f)
                                                 f.txtOIB.Text = "61000000002"
                                                 f.txtNaziv.Text = "JM Kupac d.o.o."
                                                 f.txtGrad.Text = "Split"
                                                 f.btnOdaberi.PerformClick()
                                             End Sub)
            ' FindKupac returns the ID of the customer that was entered.
            Dim id = Forme.frmFindKupac.FindKupac(True)
            Assert.Equal("JM Kupac d.o.o.", db.Exec("SELECT NazivTvrtke FROM Adresar WHERE ID=@p0", id))
            Assert.Equal(1, CInt(db.Exec("SELECT Kupac FROM Adresar WHERE ID=@p0", id)))
            ' The OIB typed into the new-customer form is stored in the PB column.
            Assert.Equal("61000000002", db.Exec("SELECT PB FROM Adresar WHERE ID=@p0", id))
        End Using
    End Sub

    <Fact>
    Public Sub A_customer_found_by_OIB_keeps_its_country_when_saved()
        ' An existing customer with its country in Drzava and id_drzave.
        db.Exec("INSERT INTO Adresar (MB,PB,NazivTvrtke,Adresa,PTT,Grad,Kupac,Dobavljac,Aktivan,UserOrg,DatumOrg,Drzava,id_drzave) VALUES ('','61000000019','JM Kupac Ljubljana','Celovška 1','1000','Ljubljana',1,0,1,'jm',@p0,'Slovenija',5)", Now)
        Using d As New Dialogs(DialogResult.Yes),
              k1 As New Kad(Of frmFindKupac)(Sub(f) f.btnNoviKupac.PerformClick()),
              k2 As New Kad(Of frmNoviKupac)(Sub(f)
                                                 f.txtOIB.Text = "61000000019"
                                                 ' NađiPoOIBu is called directly after the OIB is
                                                 ' typed, which loads the existing customer into the
                                                 ' form.
                                                 f.NađiPoOIBu()
                                                 f.txtAdresa.Text = "Celovška 2"
                                                 f.btnOdaberi.PerformClick()
                                             End Sub)
            Forme.frmFindKupac.FindKupac(True)
        End Using
        ' After the save, the address is new but the country read from the existing row is
        ' unchanged.
        Assert.Equal("Celovška 2", db.Exec("SELECT Adresa FROM Adresar WHERE PB='61000000019'"))
        Assert.Equal("Slovenija", db.Exec("SELECT Drzava FROM Adresar WHERE PB='61000000019'"))
    End Sub

    <Fact>
    Public Sub Customer_picked_after_the_new_customer_entry_was_cancelled_is_returned()
        db.Exec("INSERT INTO Adresar (NazivTvrtke,PB,Kupac,Aktivan) VALUES ('JM Stari kupac d.o.o.','62000000003',1,1)")
        Dim stari = CLng(db.Exec("SELECT MAX(ID) FROM Adresar WHERE NazivTvrtke='JM Stari kupac d.o.o.'"))
        Using d As New Dialogs(DialogResult.Yes),
              k1 As New Kad(Of frmFindKupac)(Sub(f)
                                                 ' The new-customer form is opened and cancelled
                                                 ' through k2, and then an existing customer is
                                                 ' picked in the search grid.
                                                 f.btnNoviKupac.PerformClick()
                                                 f.dgvKupci.ClearSelection()
                                                 f.dgvKupci.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = stari).Selected = True
                                                 f.btnOdaberi.PerformClick()
                                             End Sub),
              k2 As New Kad(Of frmNoviKupac)(Sub(f) f.btnOdustani.PerformClick())
            ' FindKupac returns the picked customer's ID even though the new-customer entry was
            ' cancelled.
            Assert.Equal(stari, Forme.frmFindKupac.FindKupac(True))
        End Using
    End Sub

    <Fact>
    Public Sub Customer_picked_at_a_fiscal_register_with_a_printer_of_another_type_is_returned()
        ' The customer is in AdresarEvidencijski, not Adresar.
        db.Exec("INSERT INTO AdresarEvidencijski (MB,PB,Naziv,Adresa,PTT,Grad,MT,UserOrg,DatumOrg) VALUES ('','63000000004','JM Obrt Ana','','','Zadar',1,'jm',@p0)", Now)
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM AdresarEvidencijski WHERE Naziv='JM Obrt Ana'"))
        ' The fiscal register and printer settings set FiskalniPrinter to 2, a value other than
        ' the 0 the other tests use.
        Using p1 As New Postavka("MT", "1"), p2 As New Postavka("FiskalnaBlagajna", "1"), p3 As New Postavka("FiskalniPrinter", "2"), d As New Dialogs(DialogResult.Yes),
              k1 As New Kad(Of frmFindKupac)(Sub(f)
                                                 f.dgvKupci.ClearSelection()
                                                 f.dgvKupci.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("ID").Value) = id).Selected = True
                                                 f.btnOdaberi.PerformClick()
                                             End Sub)
            ' With False, FindKupac returns the ID of the AdresarEvidencijski row picked in the
            ' grid.
            Assert.Equal(id, Forme.frmFindKupac.FindKupac(False))
        End Using
    End Sub
End Class

''' <summary>Sets one of the program's settings (GetSetting(myEXEname, "Param", key)) for a test and puts the old value back.</summary>
Friend Class Postavka
    Implements IDisposable
    ''' <summary>
    ''' The name of the setting under "Param" to restore.
    ''' </summary>
    Private ReadOnly key As String
    ''' <summary>
    ''' The value the setting had before, or Nothing when it was missing.
    ''' </summary>
    Private ReadOnly old As String

    Public Sub New(key As String, value As String)
        Me.key = key
        ' With Nothing as the default, a missing setting gives Nothing here, or "" under Mono.
        old = GetSetting(modPCKasa.myEXEname, "Param", key, Nothing)
        SaveSetting(modPCKasa.myEXEname, "Param", key, value)
    End Sub

    ''' <summary>
    ''' Both Nothing and "" count as missing, so a setting that was stored as an empty string is
    ''' deleted rather than restored.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' A setting that was not there (GetSetting gives "" for it under Mono) is taken away again.
        If String.IsNullOrEmpty(old) Then DeleteSetting(modPCKasa.myEXEname, "Param", key) Else SaveSetting(modPCKasa.myEXEname, "Param", key, old)
    End Sub
End Class

''' <summary>Runs an action of the test's own when disposed.</summary>
Friend Class Pospremi
    Implements IDisposable
    ''' <summary>
    ''' The cleanup to run once the Using block ends.
    ''' </summary>
    Private ReadOnly akcija As Action

    Public Sub New(akcija As Action)
        Me.akcija = akcija
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        akcija()
    End Sub
End Class

''' <summary>
''' Answers the program's InputBox prompts (under Mono a plain modal form with a text box and OK) with
''' the given entries in turn, as the user types each one and presses OK.
''' </summary>
Friend Class Upis
    Implements IDisposable
    ''' <summary>
    ''' The answers still to give, taken from the front one prompt at a time.
    ''' </summary>
    Private ReadOnly entries As Queue(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps firing while a modal prompt runs its
    ''' own message loop.
    ''' </summary>
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray entries() As String)
        ' The answers are queued in the order they were passed.
        Me.entries = New Queue(Of String)(entries)
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        ' The open forms are copied to a list first, because closing a prompt changes
        ' Application.OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only a plain Form, not a subclass, that is modal and visible is answered, and only
            ' while answers remain.
            If f.GetType() Is GetType(Form) AndAlso f.Modal AndAlso f.Visible AndAlso entries.Count > 0 Then
                Dim t = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                If t Is Nothing Then Continue For
                ' Each prompt takes the next queued answer into its first text box.
                t.Text = entries.Dequeue()
                ' Setting DialogResult on a modal form closes it, as pressing OK would.
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer first keeps it from answering prompts after the test.
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
