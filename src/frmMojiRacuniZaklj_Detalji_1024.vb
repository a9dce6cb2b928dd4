' Shows one closed receipt's items, customer and delivery details and its payments split by
' payment type, and lets the user re-enter that split across the listed types. When the split has
' changed and still matches the item total, Storno reverses the receipt by writing a negative copy
' into the Racuni tables and marking the original, and PromjenaPlacanjaGotovo then writes a fresh
' positive copy carrying the new payments. Each of the two steps opens its own transaction on the
' shared myConnection through the shared mTransaction field, and each fiscalizes and prints its
' receipt only after its commit. StornoUspjesno carries Storno's outcome to
' PromjenaPlacanjaGotovo, which stops when it is False. Each of the OK button's three branches
' hands the date, Z and check box values back to frmMojiRacuniZaklj_1024, shows it and closes this
' form.
Imports System.Data.SqlClient
Public Class frmMojiRacuniZaklj_Detalji_1024
    ''' <summary>
    ''' Set to False at the start of each Storno call and to True only right after Storno's commit,
    ''' so any rollback or exception before that point leaves it False.
    ''' </summary>
    Private StornoUspjesno As Boolean = False
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Reads the payment type of the first MPRPlacanja row stored for this receipt; only that
        ' row's Vrsta decides whether the change is refused.
        Dim dt As DataTable = SelectResult(" Select VrstePlacanja.Vrsta from MPRPlacanja inner join VrstePlacanja on VrstePlacanja.ID = MPRPlacanja.IDPlacanja where MPRPlacanja.ID =" & nudIDRacuna.Value)
        ' Vrsta values 2, 3, 4 and 5 are refused here, and the same four values are left out of
        ' the payment grid by Prikaz, so receipts of those kinds cannot be rewritten.
        If dt.Rows(0)("Vrsta") = 2 Or dt.Rows(0)("Vrsta") = 3 Or dt.Rows(0)("Vrsta") = 4 Or dt.Rows(0)("Vrsta") = 5 Then
            moj_msgbox("NE MOŽETE MIJENJATI VRSTU PLAĆANJA ZA OVAJ RAČUN" & vbNewLine & vbNewLine & "RAČUNE KOJI SU NAPLAĆENI GOTOVINOM ILI KARTICOM MOŽETE MIJENJATI", "PROMJENA VRSTE PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmMojiRacuniZaklj_1024.lblDatumObracuna.Text = lblDatumObracuna.Text
            frmMojiRacuniZaklj_1024.lblZ.Text = lblZ.Text
            frmMojiRacuniZaklj_1024.chkFunk.Checked = chkFunk.Checked
            frmMojiRacuniZaklj_1024.Show()
            Me.Close()
        Else
            ' Both labels are produced by Format with the same "#,##0.00" pattern, so equal totals
            ' give equal text; a difference of even 0.01 fails this check and no database work is
            ' done.
            If lblIznosS.Text <> lblIznosP.Text Then
                moj_msgbox(My.Resources.Iznos_plaćanja_ne_odgovara_zbr & vbNewLine & My.Resources.Ispravite_podatke, My.Resources.Provjera_iznosa, MessageBoxButtons.OK, MessageBoxIcon.Error)
                frmMojiRacuniZaklj_1024.lblDatumObracuna.Text = lblDatumObracuna.Text
                frmMojiRacuniZaklj_1024.lblZ.Text = lblZ.Text
                frmMojiRacuniZaklj_1024.chkFunk.Checked = chkFunk.Checked
                frmMojiRacuniZaklj_1024.Show()
                Me.Close()
            Else

                Dim PromjenaIznos As Boolean = False
                Dim Iznos As Decimal = 0, TrenutniIznos As Decimal = 0
                ' Scans the grid for the first row whose edited amount differs from the amount
                ' loaded from the database; when nothing changed, OK only returns to the list
                ' without touching the receipt.
                For r = 0 To dgvPlacanja.Rows.Count - 1
                    ' A blank cell counts as 0 on both sides, so a payment type with no stored row
                    ' and no entered amount is not treated as a change.
                    If IsDBNull(dgvPlacanja.Rows(r).Cells("IznosP").Value) Then
                        Iznos = 0
                    Else
                        Iznos = CDec(dgvPlacanja.Rows(r).Cells("IznosP").Value)
                    End If
                    If IsDBNull(dgvPlacanja.Rows(r).Cells("StariIznos").Value) Then
                        TrenutniIznos = 0
                    Else
                        TrenutniIznos = CDec(dgvPlacanja.Rows(r).Cells("StariIznos").Value)
                    End If
                    If Iznos <> TrenutniIznos Then
                        PromjenaIznos = True
                        Exit For
                    End If
                Next
                ' Runs the reversal and the new receipt only when an amount differs; on its own
                ' errors PromjenaPlacanjaGotovo shows a message and returns, and this branch still
                ' goes back to the list.
                If PromjenaIznos = True Then PromjenaPlacanjaGotovo()
                ' The list form is refilled with the same date, Z and check box state it had when
                ' this form was opened from it.
                frmMojiRacuniZaklj_1024.lblDatumObracuna.Text = lblDatumObracuna.Text
                frmMojiRacuniZaklj_1024.lblZ.Text = lblZ.Text
                frmMojiRacuniZaklj_1024.chkFunk.Checked = chkFunk.Checked
                frmMojiRacuniZaklj_1024.Show()

                Me.Close()
            End If
        End If
    End Sub
    Private Sub frmMojiRacuniZaklj_Detalji_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resizing runs before the grids are filled, so the centring uses the form's designed
        ' height.
        Rezolucija()
        ' With the FiskalnaBlagajna setting at "1" and KasaPrebacena False, the Promjena column is
        ' hidden, so the button column that opens the amount editor cannot be clicked.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            dgvPlacanja.Columns("Promjena").Visible = False
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Recolours top-level labels, buttons and check boxes and every direct child of each
            ' top-level GroupBox; controls nested more deeply keep their colours.
            For Each obj In Me.Controls
                If TypeOf obj Is Label Or TypeOf obj Is Button Or TypeOf obj Is CheckBox Then
                    obj.forecolor = Color.MidnightBlue
                ElseIf TypeOf obj Is GroupBox Then
                    For Each objG In obj.controls
                        objG.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
            btnOK.UseVisualStyleBackColor = True
            GroupBox1.BackColor = Color.LightSteelBlue
            GroupBox2.BackColor = Color.LightSteelBlue
        End If
        Prikaz()
    End Sub
    ''' <summary>
    ''' Screens narrower than 1366 keep the designed size; wider ones get a 1366 width centred on
    ''' the primary screen, e.g. a 1920 working area gives Left = (1920 - 1366) / 2 = 277.
    ''' </summary>
    Sub Rezolucija()
        If RezolucijaW < 1366 Then Exit Sub
        Me.Width = 1366
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
    End Sub
    ''' <summary>
    ''' Rebinds both grids from the database for the receipt in nudIDRacuna, recomputes the two
    ''' total labels and fills the customer and delivery panels; it runs on load and again after a
    ''' new receipt is written.
    ''' </summary>
    Sub Prikaz()
        Dim r As Integer
        Dim Iznos As Decimal = 0
        r = 0
        Try
            Dim txtSQL As String
            ' Each line's Iznos is the line value minus the line discount, then minus the header
            ' discount, rounded to 2 places: quantity 2 at 10.00 with 10% gives 20 - 2 = 18, and a
            ' 5% header discount gives 18 - 0.90 = 17.10.
            txtSQL = " Select MPRStavke.BrStavke as RB, MPRStavke.NazivArtikla as Naziv, MPRStavke.Kolicina as Kol, MPRStavke.MPC, round(((sum(MPRStavke.Kolicina*MPRStavke.MPC)-SUM(MPRStavke.Kolicina * MPRStavke.MPC * MPRStavke.Popust/100))- ((sum(MPRStavke.Kolicina*MPRStavke.MPC)-SUM(MPRStavke.Kolicina * MPRStavke.MPC * MPRStavke.Popust/100))* MPRGlava.Popust/100)),2) as Iznos, MPRStavke.IDArtikla from MPRStavke inner join MPRGlava on MPRStavke.ID=MPRGlava.ID where MPRGlava.ID=" & nudIDRacuna.Value & " group by MPRStavke.BrStavke, MPRStavke.NazivArtikla, MPRStavke.Kolicina,MPRStavke.MPC, MPRGlava.Popust, MPRStavke.IDArtikla ORDER BY BrStavke"
            dgvStavke.DataSource = SelectResult(txtSQL)
            ' Lists every active payment type except Vrsta 2, 3, 4 and 5, left-joined to this
            ' receipt's payments, so types the receipt did not use appear with a blank amount;
            ' StariIznos is a second copy of the stored amount that btnOK compares edits against.
            txtSQL = "select VrstePlacanja.ID, VrstePlacanja.Naziv, VrstePlacanja.Vrsta, X.Iznos, X.Iznos as StariIznos from VrstePlacanja left Join (Select MPRPlacanja.IDPlacanja, MPRPlacanja.ID, MPRPlacanja.Iznos from MPRPlacanja where MPRPlacanja.ID=" & nudIDRacuna.Value & ") X on VrstePlacanja.ID=X.IDPlacanja where VrstePlacanja.Aktivno=1 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5"
            dgvPlacanja.DataSource = SelectResult(txtSQL)
            dgvStavke.CurrentCell = Nothing
            dgvPlacanja.CurrentCell = Nothing
            For r = 0 To dgvStavke.Rows.Count - 1
                Iznos += dgvStavke.Rows(r).Cells("Iznos").Value
            Next
            ' lblIznosS is the items total that the payment total in lblIznosP must equal before
            ' OK will write anything.
            lblIznosS.Text = Format(Iznos, "#,##0.00")
            Iznos = 0
            For r = 0 To dgvPlacanja.Rows.Count - 1
                ' Blank amounts add 0, so the payment total covers only the types that carry an
                ' amount.
                Iznos += IIf(IsDBNull(dgvPlacanja.Rows(r).Cells("IznosP").Value), 0, dgvPlacanja.Rows(r).Cells("IznosP").Value)
            Next
            lblIznosP.Text = Format(Iznos, "#,##0.00")


            Dim dt As DataTable = Nothing
            Dim dt1 As DataTable = Nothing
            Try
                pnlKupac.Visible = False
                ' The panel is hidden first, so it stays hidden unless one of the lookups below
                ' finds a customer.
                dt = SelectResult("Select Kupac,BrojR1,MT from MPRGlava where ID=" & nudIDRacuna.Value)
                If dt.Rows.Count > 0 Then
                    ' A customer with a nonzero BrojR1 is read from Adresar by ID alone.
                    If dt.Rows(0)("Kupac") <> 0 And dt.Rows(0)("BrojR1") <> 0 Then
                        dt1 = SelectResult("Select Adresar.NazivTvrtke as Naziv,Adresar.Adresa, CONVERT(nvarchar,Adresar.PTT) + ' ' + Adresar.Grad as Grad,Adresar.PB as OIB  from Adresar where Adresar.ID=" & dt.Rows(0)("Kupac"))
                        If dt1.Rows.Count > 0 Then
                            pnlKupac.Visible = True
                            lblNaziv.Text = dt1.Rows(0)("Naziv")
                            lblAdresa.Text = dt1.Rows(0)("Adresa")
                            lblGrad.Text = dt1.Rows(0)("Grad")
                            lblOIB.Text = dt1.Rows(0)("OIB")
                            My.Application.DoEvents()
                        End If
                    Else
                        ' With BrojR1 equal to 0 the customer comes from AdresarEvidencijski,
                        ' matched on both ID and the receipt's MT.
                        If dt.Rows(0)("Kupac") <> 0 And dt.Rows(0)("BrojR1") = 0 Then
                            dt1 = SelectResult("Select AdresarEvidencijski.Naziv as Naziv,AdresarEvidencijski.Adresa, CONVERT(nvarchar,AdresarEvidencijski.PTT) + ' ' + AdresarEvidencijski.Grad as Grad,AdresarEvidencijski.PB as OIB  from AdresarEvidencijski where AdresarEvidencijski.ID=" & dt.Rows(0)("Kupac") & " and AdresarEvidencijski.MT=" & dt.Rows(0)("MT"))
                            If dt1.Rows.Count > 0 Then
                                pnlKupac.Visible = True
                                lblNaziv.Text = dt1.Rows(0)("Naziv")
                                lblAdresa.Text = dt1.Rows(0)("Adresa")
                                lblGrad.Text = dt1.Rows(0)("Grad")
                                lblOIB.Text = dt1.Rows(0)("OIB")
                                My.Application.DoEvents()
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any failure in the customer lookup only hides the panel; the rest of Prikaz
                ' still runs.
                pnlKupac.Visible = False
                My.Application.DoEvents()
            End Try

            Try
                dt = SelectResult(" SELECT MPRGlava.NazivStola,isnull(Dostavljaci.Ime,'') as Ime FROM MPRGlava left join Dostavljaci on MPRGlava.Dostavljac=Dostavljaci.ID where MPRGlava.ID =" & nudIDRacuna.Value)
                ' The delivery panel is shown whenever the header row exists; the text lines are
                ' filled from one of the two branches below.
                If dt.Rows.Count > 0 Then
                    pnlDostava.Visible = True
                    If Len(dt.Rows(0)("Ime")) > 0 Then lblDostavljac.Text = My.Resources.Dostavljač & dt.Rows(0)("Ime") Else lblDostavljac.Text = ""
                    ' A table name starting with "¤" holds two delivery-address keys after the
                    ' sign, e.g. "¤12,3" gives ID 12 and ID2 3, looked up for this register's MT
                    ' and BrKase settings.
                    If Strings.Left(dt.Rows(0)("NazivStola"), 1) = "¤" Then
                        Dim spl(1) As String
                        spl = Split(Mid(dt.Rows(0)("NazivStola"), 2), ",")
                        Dim dt2 As DataTable = Nothing
                        dt2 = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 " & _
                                           "from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & CLng(spl(0)) & " and AdresarDostavaDodatno.ID2=" & CLng(spl(1)))
                        If dt2.Rows.Count > 0 Then
                            lblNazivDostava.Text = "Tel: " & dt2.Rows(0)("BrojTelefona") & ", " & dt2.Rows(0)("Naziv")
                            lblAdresaGradDostava.Text = dt2.Rows(0)("Adresa") & ", " & dt2.Rows(0)("Grad")
                            lblNapomena1.Text = dt2.Rows(0)("Napomena1")
                            lblNapomena2.Text = dt2.Rows(0)("Napomena2")
                        End If
                    Else
                        ' Any other table name is shown as it stands and the address and note
                        ' lines are cleared.
                        lblNazivDostava.Text = dt.Rows(0)("NazivStola").ToString
                        lblAdresaGradDostava.Text = ""
                        lblNapomena1.Text = ""
                        lblNapomena2.Text = ""
                    End If
                Else
                    pnlDostava.Visible = False
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Errors from the grid queries or the totals show a message; errors in the delivery
            ' part are ignored by the inner Catch.
            moj_msgbox(ex.Message, "Prikaz", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvPlacanja_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlacanja.CellContentClick
        ' Only clicks in the column at index 4 open the amount editor; clicks elsewhere in the
        ' grid do nothing.
        If e.ColumnIndex = 4 Then PromjenaPlacanja()
    End Sub
    ''' <summary>
    ''' Edits the amount of the selected payment row in memory only; nothing is saved until OK finds
    ''' a changed row.
    ''' </summary>
    Private Sub PromjenaPlacanja()
        Try
            Dim iznos As Decimal = 0
            Dim iznos1 As Decimal = 0

            ' A blank amount is set to 0 first so the editor opens with a numeric starting value.
            If IsDBNull(dgvPlacanja.SelectedRows(0).Cells("IznosP").Value) Then dgvPlacanja.SelectedRows(0).Cells("IznosP").Value = 0
            ' The returned value replaces the cell; when no row is selected SelectedRows(0)
            ' raises, and the Catch below shows the message.
            iznos = frmKolicina.Num(True, My.Resources.PROMJENA_IZNOSA, False, dgvPlacanja.SelectedRows(0).Cells("IznosP").Value, False, True, False, -1L, -1D, False)

            dgvPlacanja.SelectedRows(0).Cells("IznosP").Value = iznos
            dgvStavke.CurrentCell = Nothing
            dgvPlacanja.CurrentCell = Nothing
            iznos = 0
            ' Same summation as in Prikaz, so lblIznosP follows each edit and btnOK compares it
            ' against lblIznosS.
            For r = 0 To dgvPlacanja.Rows.Count - 1
                iznos += IIf(IsDBNull(dgvPlacanja.Rows(r).Cells("IznosP").Value), 0, dgvPlacanja.Rows(r).Cells("IznosP").Value)
            Next
            lblIznosP.Text = Format(iznos, "#,##0.00")
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Promjena_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the receipt through Storno, then writes a new receipt in RacuniG and its detail
    ''' tables using the original lines, taxes, norms, menus and idents but the payment amounts from
    ''' the grid.
    ''' </summary>
    Private Sub PromjenaPlacanjaGotovo()
        Dim ID As Long, BrojRacuna As Long, DatumPrometa As Date, BrojZBO As Long, idg As Long
        Dim myQueryUpdate As New SqlClient.SqlCommand("", myConnection, mTransaction)

        Dim sqlstr As String = ""

        ' The setting text "0" or "1" is converted to a Boolean; later comparisons with 0 treat
        ' False as 0.
        Dim mResetirajBrojRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        Dim DatumPrometa1 As Date = modPCKasa.DatumZBO
        ' ZBO is computed before Storno runs, from the business date and the MT and BrKase
        ' settings.
        Dim BrojZBO1 As Long = ZBO(Year(modPCKasa.DatumZBO), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        Dim zki As String = ""
        Dim sSQLGlo As DataTable
        Dim DateNow As DateTime = DateTime.Now


        Dim KupacID As Long, OpercaID As Integer
        ' The original receipt's operator is written both as Operater and as Konobar of the new
        ' receipt.
        Dim dt As DataTable = SelectResult("Select Operater from MPRGlava where ID=" & nudIDRacuna.Value)
        If dt.Rows.Count > 0 Then
            OpercaID = dt.Rows(0)("Operater")
        End If
        ' Storno commits on its own, so the reversal stays in the database even when this method
        ' later rolls back.
        Storno(nudIDRacuna.Value, True)
        If StornoUspjesno = False Then Exit Sub



        ' The command was created before this transaction existed, so it has to be attached to the
        ' new transaction before any statement runs on it.
        mTransaction = myConnection.BeginTransaction()
        myQueryUpdate.Transaction = mTransaction
        Try

            ' Next receipt number for this MT, register and year is the stored maximum plus 1, or
            ' 1 when there is none; Storno has already committed its reversal row under the same
            ' MT, register and year, so that row is among those this maximum reads.
            sqlstr = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(DatumPrometa1) & ")"
            sSQLGlo = SelectResult(sqlstr)
            If IsDBNull(sSQLGlo.Rows(0)("Broj")) Then
                BrojRacuna = 1
            Else
                BrojRacuna = sSQLGlo.Rows(0)("Broj") + 1
            End If

            ' A result of 1 is checked again against MPRGlava when numbering is not reset, the
            ' register is fiscalized or Drzava is "2"; e.g. no RacuniG rows and an MPRGlava
            ' maximum of 57 give 58.
            If (BrojRacuna = 1 And mResetirajBrojRacuna = 0) Or (BrojRacuna = 1 And myFiskalizirano = True) Or (BrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                sqlstr = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(DatumPrometa1) & ")"
                sSQLGlo = SelectResult(sqlstr)
                sSQLGlo = SelectResult(sqlstr)
                If IsDBNull(sSQLGlo.Rows(0)("Broj")) Then
                    BrojRacuna = 1
                Else
                    BrojRacuna = sSQLGlo.Rows(0)("Broj") + 1
                End If
            End If

            ' Composite ID from 3 digits of MT, the last 2 digits of the year, 3 of BrKase, the
            ' next Z padded to 3 and the number padded to 7: MT 5, year digits 31, register 2, Z
            ' 14, number 58 give "005310020140000058", stored as 5310020140000058.
            Dim id1 As Long = CLng(Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") & Mid(Year(DatumPrometa1), 3, 2).PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") & (Zadnji_Z(Year(DatumPrometa1)) + 1).ToString.PadLeft(3, "0") & Strings.Right(BrojRacuna, 7).PadLeft(7, "0") & "")

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If myFiskalizirano = True Then
                    ' Under Drzava "0" on a fiscalized register the ZKI code is computed from the
                    ' same DateNow clock time that goes into Datum and Sat, the new number and the
                    ' new payment total.
                    zki = modFiskal.ZKI(DateNow, BrojRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(lblIznosP.Text), "#,##0.00"))
                    If zki = "" Then
                        moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Without a ZKI nothing of the new receipt is written; the reversal
                        ' already committed by Storno is not undone by this rollback.
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        Exit Sub
                    End If

                End If
            End If

            ' Reads the original header again; its values are copied into the new header below.
            dt = SelectResult("Select * from MPRGlava where ID=" & nudIDRacuna.Value)

            ' Header copied from the original MPRGlava row. BrojR1 is forced to 0, and both
            ' Operater and Konobar take the original operator. StornoVezaID points to the original
            ' ID, and the new ID comes back from SCOPE_IDENTITY in the same batch. Datum combines
            ' the business date DatumZBO with the clock time DateNow that the ZKI was made with.
            sqlstr = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, " & _
                     "Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Dostava,Dostavljac" & _
                      ") " & _
                     "VALUES (" & Year(DatumPrometa1) & "," & _
                     GetSetting(myEXEname, "Param", "MT", "0") & "," & _
                      GetSetting(myEXEname, "Param", "BrKase", "0") & "," & _
                      Zadnji_Z(Year(DatumPrometa1)) + 1 & "," & _
                      BrojRacuna & ",'" & _
                      Format(DatumPrometa1, "yyyy-MM-dd ") & Format(DateNow, "HH:mm:ss") & "','" & _
                      Format(DateNow, "HH:mm:ss") & "'," & _
                      dt.Rows(0)("Stol") & ",'" & _
                     Format(DateNow, "yyyy-MM-dd") & "'," & _
                     OpercaID & "," & dt.Rows(0)("Kupac") & ",0," & _
                     Replace(dt.Rows(0)("Popust"), ",", ".") & "," & _
                     BrojZBO1 & "," & _
                     OpercaID & ",'" & _
                     Replace(dt.Rows(0)("Loyalty").ToString, "'", "''") & "','" & _
                     Replace(dt.Rows(0)("Tekst").ToString, "'", "''") & "'," & _
                     id1 & "," & _
                     IIf(dt.Rows(0)("BezPoreza"), 1, 0) & "," & _
                     GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & _
                     zki & "','" & Replace(dt.Rows(0)("ParagonBrRacun").ToString, "'", "''") & _
                     "'," & dt.Rows(0)("ID") & ",'" & Replace(dt.Rows(0)("NazivStola").ToString, "'", "''") & "'," & _
                     IIf(dt.Rows(0)("USusPDV"), 1, 0) & ",'" & _
                     Replace(dt.Rows(0)("IDPoziva").ToString, "'", "''") & "'," & _
                     dt.Rows(0)("LoyalityRucnoID") & "," & dt.Rows(0)("PDVOslID") & "," & _
                     IIf(dt.Rows(0)("Orderman"), 1, 0) & ",(SELECT Dostava FROM MPRGlava WHERE ID=" & dt.Rows(0)("ID") & "),(SELECT Dostavljac FROM MPRGlava WHERE ID=" & dt.Rows(0)("ID") & ")); " & _
                     "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

            myQueryUpdate.CommandText = sqlstr
            ' ExecuteScalar runs the insert and the trailing SELECT as one batch and returns the
            ' new RacuniG ID used by every detail insert.
            idg = myQueryUpdate.ExecuteScalar


            ' Lines are copied with positive quantities and amounts; Replace turns a comma decimal
            ' separator into the dot that SQL literals need, e.g. 12,5 becomes 12.5.
            dt = SelectResult("Select * from MPRStavke where ID=" & nudIDRacuna.Value)
            For r = 0 To dt.Rows.Count - 1
                ' Items keep their BrStavke, as the tax, norm, menu and ident rows copied below
                ' keep the original BrStavke.
                sqlstr = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos) " & _
                    "VALUES (" & idg & "," & dt.Rows(r)("BrStavke") & "," & dt.Rows(r)("IDArtikla") & "," & dt.Rows(r)("Vrsta") & "," & Replace(0 + dt.Rows(r)("Kolicina"), ",", ".") & "," & Replace(dt.Rows(r)("NC"), ",", ".") & "," & Replace(0 + dt.Rows(r)("MPC"), ",", ".") & "," & Replace(dt.Rows(r)("Popust"), ",", ".") & "," & Replace(0 + dt.Rows(r)("Ambalaza"), ",", ".") & ",'" & Replace(dt.Rows(r)("NazivArtikla"), "'", " ") & "'," & Replace(0 + dt.Rows(r)("Iznos"), ",", ".") & "," & dt.Rows(r)("VrstaCijene") & ",'" & Replace(dt.Rows(r)("NazivAkcije").ToString, "'", "''") & "'," & _
                    Replace(dt.Rows(r)("UkIznos"), ",", ".") & ")"

                myQueryUpdate.CommandText = sqlstr
                myQueryUpdate.ExecuteNonQuery()

            Next

            Dim Iznos As Decimal
            ' Payments come from the grid, not from MPRPlacanja, so the edited amounts are what
            ' the new receipt records.
            For r = 0 To dgvPlacanja.Rows.Count - 1
                Iznos = 0
                If IsDBNull(dgvPlacanja.Rows(r).Cells("IznosP").Value) Then
                    Iznos = 0
                Else
                    Iznos = CDec(dgvPlacanja.Rows(r).Cells("IznosP").Value)
                End If
                ' Only amounts above 0 are stored, so types left blank or set to 0 get no RacuniP
                ' row; each row is stamped with the current clock time.
                If Iznos > 0 Then
                    sqlstr = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) " & _
                    "VALUES (" & idg & "," & dgvPlacanja.Rows(r).Cells("ID").Value & "," & Replace(0 + dgvPlacanja.Rows(r).Cells("IznosP").Value, ",", ".") & ",'" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "')"

                    myQueryUpdate.CommandText = sqlstr
                    myQueryUpdate.ExecuteNonQuery()
                End If
            Next

            ' Tax rows are copied unchanged from the original, keyed to the new ID and the
            ' original BrStavke.
            dt = SelectResult("Select * from MPRPorezi where ID=" & nudIDRacuna.Value)
            For s = 0 To dt.Rows.Count - 1
                sqlstr = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " & _
                    "VALUES (" & idg & "," & dt.Rows(s)("BrStavke") & "," & dt.Rows(s)("VrstaPoreza") & "," & dt.Rows(s)("PorezID") & "," & Replace(dt.Rows(s)("Osnovica"), ",", ".") & "," & Replace(dt.Rows(s)("Stopa"), ",", ".") & "," & Replace(0 + dt.Rows(s)("IznosPoreza"), ",", ".") & "," & IIf(dt.Rows(s)("Neoporezivo"), 1, 0) & ",'" & Replace(dt.Rows(s)("NeoporNapomena").ToString, "'", "''") & "')"

                myQueryUpdate.CommandText = sqlstr
                myQueryUpdate.ExecuteNonQuery()

            Next

            ' Norm rows copied unchanged; quantity and norm keep the original values.
            dt = SelectResult("Select * from MPRNorm where ID=" & nudIDRacuna.Value)
            For s = 0 To dt.Rows.Count - 1
                sqlstr = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                    "VALUES (" & idg & "," & dt.Rows(s)("BrStavke") & "," & Replace(0 + dt.Rows(s)("Kolicina"), ",", ".") & "," & dt.Rows(s)("IDArtikla") & "," & _
                    dt.Rows(s)("IDSastojka") & "," & _
                    Replace(0 + dt.Rows(s)("Normativ"), ",", ".") & _
                    "," & Replace(dt.Rows(s)("NC"), ",", ".") & ")"
                myQueryUpdate.CommandText = sqlstr
                myQueryUpdate.ExecuteNonQuery()
            Next

            ' Menu component rows copied with their original quantities.
            dt = SelectResult("Select * from MPRMenu where ID=" & nudIDRacuna.Value)
            For s = 0 To dt.Rows.Count - 1
                sqlstr = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " & _
                    "values(" & idg & "," & dt.Rows(s)("BrStavke") & "," & dt.Rows(s)("RBMenu") & "," & dt.Rows(s)("MenuGrupa") & "," & dt.Rows(s)("IDMenu") & "," & dt.Rows(s)("IDArtikla") & "," & Replace(dt.Rows(s)("Kolicina"), ",", ".") & "," & dt.Rows(s)("PDVID") & "," & dt.Rows(s)("PPID") & ")"
                myQueryUpdate.CommandText = sqlstr
                myQueryUpdate.ExecuteNonQuery()
            Next

            ' Ident rows copied; group and ident names have apostrophes doubled for the SQL
            ' literal.
            dt = SelectResult("Select * from MPRIdent where ID=" & nudIDRacuna.Value)
            For s = 0 To dt.Rows.Count - 1
                sqlstr = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & _
                    "VALUES (" & idg & "," & dt.Rows(s)("BrStavke") & "," & dt.Rows(s)("IDArtikla") & "," & dt.Rows(s)("IDGrupe") & ",'" & Replace(dt.Rows(s)("NazivGrupe"), "'", "''") & "'," & dt.Rows(s)("IdentID") & ",'" & Replace(dt.Rows(s)("NazivIdent"), "'", "''") & "')"
                myQueryUpdate.CommandText = sqlstr
                myQueryUpdate.ExecuteNonQuery()
            Next
            ' After commit mTransaction is cleared, so the Catch below skips the rollback for
            ' failures in fiscalizing or printing.
            mTransaction.Commit()
            mTransaction = Nothing

            ' Fiscalization runs only after commit: Drzava "0" sends the ZKI and composite ID,
            ' Drzava "2" uses the separate module, other values send nothing.
            If myFiskalizirano = True Then
                myParagonBlok = False
                myParagonBlokRacun = ""
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    modFiskal.FiscalRacun(idg, zki, False, False, id1.ToString)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    modFiscalSLO.FiscalRacunSLO(idg, False)
                End If
            End If

            ' Dostava and BezPoreza for printing are read from the newly written RacuniG row.
            dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & idg)

            ' Prints the new receipt with the third argument False, whereas Storno passes True for
            ' the reversal.
            IspisRačuna(idg, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

            ' Reloads the grids for the receipt in nudIDRacuna, so StariIznos takes the current
            ' stored amounts.
            Prikaz()


        Catch ex As Exception
            ' The rollback runs only while a transaction is still open; either way the error is
            ' shown and nothing is retried.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Writes a reversal of receipt mIDRacuna into the Racuni tables with quantities and amounts
    ''' negated, and marks the original in MPRGlava; with SlanjeUPU False no ZKI is made and nothing
    ''' is fiscalized.
    ''' </summary>
    Private Sub Storno(ByVal mIDRacuna As Long, Optional ByVal SlanjeUPU As Boolean = True)
        Dim BrojRacuna As Long, DatumPrometa As Date, BrojZBO As Long, idg As Long
        Dim myQueryUpdate As New SqlClient.SqlCommand("", myConnection, mTransaction)


        Dim zki As String = ""
        Dim sSQLGlo As DataTable

        Dim sqlstr As String = ""


        Dim DatumPrometa1 As Date = modPCKasa.DatumZBO
        Dim mResetirajBrojRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        ' BrojZ already holds the next Z, last Z plus 1, and is used as is both in the composite
        ' ID and as Z.
        Dim BrojZ As Long = modPCKasa.Zadnji_Z(Year(DatumPrometa1)) + 1
        Dim mGodina As Integer = Year(DatumPrometa1)
        Dim BrojZBO1 As Long = ZBO(Year(DatumPrometa1), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "1"))
        Dim DateNow As DateTime = DateTime.Now
        Dim d As DataTable = SelectResult("Select IDSastojka,Sum(Kolicina*Normativ)as Kolicina from MPRNorm where ID=" & mIDRacuna & " group by IDSastojka")

        ' Reset before the transaction, so a rollback or exception leaves PromjenaPlacanjaGotovo
        ' with False and makes it stop.
        StornoUspjesno = False
        ' The command was created with whatever mTransaction held before, so the new transaction
        ' is assigned to it explicitly.
        mTransaction = myConnection.BeginTransaction()

        myQueryUpdate.Transaction = mTransaction
        Try
            ' Same numbering rule as in PromjenaPlacanjaGotovo: maximum plus 1, with the MPRGlava
            ' fallback when the result is 1.
            sqlstr = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
            sSQLGlo = SelectResult(sqlstr)
            If IsDBNull(sSQLGlo.Rows(0)("Broj")) Then
                BrojRacuna = 1
            Else
                BrojRacuna = sSQLGlo.Rows(0)("Broj") + 1
            End If

            If (BrojRacuna = 1 And mResetirajBrojRacuna = 0) Or (BrojRacuna = 1 And myFiskalizirano = True) Or (BrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                sqlstr = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
                sSQLGlo = SelectResult(sqlstr)
                If IsDBNull(sSQLGlo.Rows(0)("Broj")) Then
                    BrojRacuna = 1
                Else
                    BrojRacuna = sSQLGlo.Rows(0)("Broj") + 1
                End If
            End If
            ' Same composite ID as for the new receipt. BrojZ already holds the last Z + 1,
            ' so it is padded here without adding 1.
            Dim Id1 As Long = CLng(Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") & Mid(mGodina, 3, 2).PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") & BrojZ.ToString.PadLeft(3, "0") & Strings.Right(BrojRacuna, 7).PadLeft(7, "0") & "")

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If SlanjeUPU = True Then
                    If myFiskalizirano = True Then
                        ' The ZKI is computed over the negated payment total, so the reversal is
                        ' reported with a negative amount.
                        zki = modFiskal.ZKI(DateNow, BrojRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(lblIznosP.Text * -1), "#,##0.00"))
                        If zki = "" Then
                            moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If
                Else
                    ' Without sending, the ZKI column of the reversal is written as an empty
                    ' string.
                    zki = ""
                End If
            End If

            ' Marks the original with the payment total, the reversal's composite ID and a fixed
            ' reason text.
            sqlstr = "Update MPRGlava set Storno=" & Replace(0 + lblIznosP.Text, ",", ".") & ",StornoVezaID=" & Id1 & ", RazlogStorna='PROMJENA VRSTE PLAĆANJA' where ID=" & mIDRacuna
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            ' Copies the original header through INSERT ... SELECT; where the IIf yields the word
            ' Operater, the SQL reads the original row's column, otherwise the current user's myID
            ' is written as a number.
            sqlstr = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater," & _
                                        "Kupac,BrojR1,Popust,ZBO,Konobar,IDOrg,Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta," & _
                                        "Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola," & _
                                        "BezPoreza,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2,IDOperStorno) " & _
                                " SELECT " & mGodina & "," & _
                                            GetSetting(myEXEname, "Param", "MT", "0") & "," & _
                                            GetSetting(myEXEname, "Param", "BrKase", "0") & "," & _
                                            BrojZ & "," & _
                                            BrojRacuna & ",'" & _
                                            Format(DatumPrometa1, "yyyy-MM-dd ") & _
                                            Format(DateNow, "HH:mm:ss") & "','" & _
                                            Format(DateNow, "HH:mm:ss") & "'," & _
                                            "Stol,'" & Format(DateNow, "yyyy-MM-dd") & "'," & _
                                             IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", myID, "Operater") & ",Kupac,BrojR1,Popust,"
            ' IDOrg gets the composite ID, StornoVezaID the original ID, and IDOperStorno the
            ' current user whatever the setting.
            sqlstr = sqlstr & BrojZBO1 & "," & _
                                 IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", myID, "Operater") & "," & _
                                 Id1 & ",Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,'" & _
                                 zki & "',ParagonBrRacun,ID,NazivStola," & _
                                 "BezPoreza,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2," & myID & " from MPRGlava " & _
                                        " WHERE ID=" & mIDRacuna & ";" & _
                             "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"


            myQueryUpdate.CommandText = sqlstr
            ' Returns the new reversal ID from SCOPE_IDENTITY in the same batch; all detail rows
            ' below are keyed to it.
            idg = myQueryUpdate.ExecuteScalar

            ''Add to RacuniS           
            sqlstr = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC," & _
                                        "Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2," & _
                                        "OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4," & _
                                        "OpcijaIDGrupe5,OpcijaID5,NazivArtikla,Iznos,VrstaCijene," & _
                                        "NazivAkcije,ID_HH,UkIznos ) " & _
             "SELECT " & idg & ",BrStavke,IDArtikla,Vrsta," & _
                                           "-Kolicina," & _
                                           "NC,MPC," & _
                                           "Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3," & _
                                           "OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla," & _
                                           "-Iznos,VrstaCijene,NazivAkcije," & _
                                           "ID_HH,UkIznos" & _
                            " from MPRStavke WHERE ID=" & mIDRacuna

            ' Items are copied with Kolicina and Iznos negated; NC, MPC, Popust and UkIznos are
            ' copied as they stand.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            ''Add to RacuniPorezi
            sqlstr = "INSERT INTO RacuniPorezi(ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza)" & _
                        " Select " & idg & ",BrStavke,VrstaPoreza,PorezID,-Osnovica,Stopa,-IznosPoreza" & _
                        " From MPRPorezi WHERE ID=" & mIDRacuna

            ' Tax base and tax amount are negated; rate and tax IDs are kept.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            'Add to RacuniN
            sqlstr = "INSERT INTO RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC)" & _
                         " Select " & idg & ",BrStavke,-Kolicina,IDArtikla," & _
                                           "IDSastojka," & _
                                           "Normativ" & _
                                           ",NC From MPRNorm WHERE ID=" & mIDRacuna

            ' Only Kolicina is negated, so Kolicina times Normativ comes out negative for each
            ' ingredient.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            ' add to RacuniMenu
            sqlstr = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID)" & _
                         " Select " & idg & ",BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,-Kolicina," & _
                         "PDVID,PPID From MPRMenu WHERE ID=" & mIDRacuna

            ' Menu component quantities are negated.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            'Add to RacuniP
            sqlstr = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda)" & _
                        " Select " & idg & ",IDPlacanja,-Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda From MPRPlacanja WHERE ID=" & mIDRacuna

            ' Payments are negated from MPRPlacanja, keeping the original date and card fields.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            sqlstr = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent)" & _
                        " Select " & idg & ",BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent From MPRIdent WHERE ID=" & mIDRacuna

            ' Ident rows are copied without change.
            myQueryUpdate.CommandText = sqlstr
            myQueryUpdate.ExecuteNonQuery()

            ' StornoUspjesno becomes True only here, after commit, so a later failure in
            ' fiscalizing or printing still lets PromjenaPlacanjaGotovo go on to write the new
            ' receipt.
            mTransaction.Commit()
            mTransaction = Nothing
            StornoUspjesno = True

            ' Fiscalization follows the same Drzava split as for the new receipt and is skipped
            ' when SlanjeUPU is False.
            If SlanjeUPU = True Then
                If myFiskalizirano = True Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        modFiskal.FiscalRacun(idg, zki, False, False, Id1.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        modFiscalSLO.FiscalRacunSLO(idg, False)
                    End If
                End If
            End If

            ' Dostava and BezPoreza for the printout come from the original MPRGlava row.
            Dim dt As DataTable = SelectResult("Select Dostava, BezPoreza from MPRGlava where ID=" & mIDRacuna)

            IspisRačuna(idg, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)


        Catch ex As Exception
            ' After commit mTransaction is Nothing, so errors from fiscalizing or printing only
            ' show a message and leave StornoUspjesno True.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
