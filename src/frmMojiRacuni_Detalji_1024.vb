' Shows one bill's line items, its payments across every active payment method, and its buyer and
' delivery details, and lets the operator spread the paid amount over different methods. Load
' sizes and colours the form, then Prikaz fills both grids and the totals from nudIDRacuna. Clicks
' on the payment grid go through PromjenaPlacanja, which edits only the IznosP cells and
' lblIznosP. On OK, if any IznosP differs from its StariIznos, PromjenaPlacanjaGotovo first has
' Storno write a negated copy of the bill, then writes a new copy carrying the edited payments.
' Storno and PromjenaPlacanjaGotovo share mTransaction and myConnection, and StornoUspjesno passes
' Storno's result to its caller.
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing ' printer
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OracleClient

Public Class frmMojiRacuni_Detalji_1024
    ''' <summary>
    ''' Storno sets this to False before it opens its transaction and to True only after that
    ''' transaction commits. PromjenaPlacanjaGotovo stops without writing the new bill while it is
    ''' False.
    ''' </summary>
    Private StornoUspjesno As Boolean = False

    ''' <summary>
    ''' Every branch ends the same way: it copies chkFunk to frmMojiRacuni_1024, shows that form and
    ''' closes this one. Only the branch where payment amounts were edited and the totals match
    ''' writes to the database.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Dim mDT As DataTable

        ' Only the first payment row of the bill is examined, so a bill split over several methods
        ' is judged by whichever row the query returns first.
        mDT = SelectResult(" Select VrstePlacanja.Vrsta from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja where RacuniP.ID =" & nudIDRacuna.Value, False, Nothing)

        ' Payment kinds 2 to 5 block the change here. PromjenaPlacanja also refuses kind 6, so a
        ' kind 6 bill cannot be edited in the grid, but could still reach the save path.
        If mDT.Rows(0).Item("Vrsta") = 2 Or mDT.Rows(0).Item("Vrsta") = 3 Or mDT.Rows(0).Item("Vrsta") = 4 Or mDT.Rows(0).Item("Vrsta") = 5 Then
            moj_msgbox("NE MOŽETE MIJENJATI VRSTU PLAĆANJA ZA OVAJ RAČUN" & vbNewLine & vbNewLine & "RAČUNE KOJI SU NAPLAĆENI GOTOVINOM ILI KARTICOM MOŽETE MIJENJATI",
                       "PROMJENA VRSTE PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            frmMojiRacuni_1024.chkFunk.Checked = chkFunk.Checked
            frmMojiRacuni_1024.Show()
            Me.Close()
        Else
            ' Both labels hold text formatted with "#,##0.00", so the check compares values
            ' rounded to two decimals. Amounts that differ only beyond the second decimal count as
            ' equal.
            If lblIznosS.Text <> lblIznosP.Text Then
                moj_msgbox("Iznos plaćanja ne odgovara zbroju stavki na računu !" & vbNewLine & "Ispravite podatke", "Provjera iznosa",
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                frmMojiRacuni_1024.chkFunk.Checked = chkFunk.Checked
                frmMojiRacuni_1024.Show()
                Me.Close()
            Else
                Dim I As Integer
                Dim Iznos, StariIznos As Decimal
                Dim mPromjena As Boolean = False

                ' StariIznos holds the amount loaded by Prikaz, so this loop finds whether any
                ' method was edited. DBNull counts as 0 on both sides, so a method with no payment
                ' that was set to 0 still counts as unchanged. The loop stops at the first
                ' difference.
                For I = 0 To dgvPlacanja.Rows.Count - 1
                    If IsDBNull(dgvPlacanja.Rows(I).Cells("IznosP").Value) Then
                        Iznos = 0
                    Else
                        Iznos = dgvPlacanja.Rows(I).Cells("IznosP").Value
                    End If
                    If IsDBNull(dgvPlacanja.Rows(I).Cells("StariIznos").Value) Then
                        StariIznos = 0
                    Else
                        StariIznos = dgvPlacanja.Rows(I).Cells("StariIznos").Value
                    End If

                    If Iznos <> StariIznos Then
                        mPromjena = True
                        Exit For
                    End If
                Next

                ' The reversal and the new bill are written only when something changed. Pressing
                ' OK with unchanged amounts just returns to the list.
                If mPromjena = True Then PromjenaPlacanjaGotovo()

                frmMojiRacuni_1024.chkFunk.Checked = chkFunk.Checked
                frmMojiRacuni_1024.Show()
                Me.Close()
            End If
        End If

    End Sub

#Region "Load"

    ''' <summary>
    ''' Order matters. Rezolucija sizes the form, the settings adjust columns and colours, and
    ''' Prikaz runs last so the grids fill a form that is already laid out.
    ''' </summary>
    Private Sub frmMojiRacuni_Detalji_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Rezolucija()

        ' The Promjena column is hidden only when FiskalnaBlagajna is "1" and KasaPrebacena is
        ' False. In every other combination it stays visible.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            dgvPlacanja.Columns("Promjena").Visible = False
        End If
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Recolouring reaches only the form's direct labels, buttons and check boxes, plus
            ' every control one level inside a GroupBox. Controls nested in panels keep their
            ' colours.
            For Each c In Me.Controls
                If TypeOf (c) Is Label Or TypeOf (c) Is Button Or TypeOf (c) Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                Else
                    If TypeOf (c) Is GroupBox Then
                        Dim o
                        For Each o In c.controls
                            o.forecolor = Color.MidnightBlue
                        Next o
                    End If
                End If
            Next c
            btnOK.UseVisualStyleBackColor = True
            GroupBox1.BackColor = Color.LightSteelBlue
            GroupBox2.BackColor = Color.LightSteelBlue
        End If

        Prikaz()

    End Sub

    ''' <summary>
    ''' The form is widened and centred only when RezolucijaW is at least 1366. For example, a
    ''' working area 1920 wide gives Left = (1920 - 1366) / 2 = 277. Top is centred using whatever
    ''' height the form already has.
    ''' </summary>
    Public Sub Rezolucija()

        'nacin prikaza 1024x768
        If RezolucijaW >= 1366 Then
            Me.Width = 1366
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Else
            Exit Sub
        End If

    End Sub

#End Region

#Region "Prikaz"

    ''' <summary>
    ''' Reads everything from the bill ID in nudIDRacuna. It runs on Load and again at the end of
    ''' PromjenaPlacanjaGotovo, which leaves nudIDRacuna unchanged, so the refresh reloads the same
    ''' bill.
    ''' </summary>
    Public Sub Prikaz()

        Dim I As Integer
        Dim Iznos As Decimal = 0
        Dim mSQL As String

        Try
            ' Each line's amount is quantity times price, less the line discount percent, then
            ' less the header discount percent, rounded to two decimals. For example, 2 x 10.00
            ' with a 10% line discount gives 18.00, and a 5% header discount then gives 17.10.
            mSQL = " Select RacuniS.BrStavke as RB, RacuniS.NazivArtikla as Naziv, RacuniS.Kolicina as Kol, RacuniS.MPC, round(((sum(RacuniS.Kolicina*RacuniS.MPC)-SUM(RacuniS.Kolicina * RacuniS.MPC * RacuniS.Popust/100))- ((sum(RacuniS.Kolicina*RacuniS.MPC)-SUM(RacuniS.Kolicina * RacuniS.MPC * RacuniS.Popust/100))* RacuniG.Popust/100)),2) as Iznos from RacuniS inner join RacuniG on RacuniS.ID=RacuniG.ID where RacuniG.ID=" & nudIDRacuna.Value & " group by RacuniS.BrStavke, RacuniS.NazivArtikla, RacuniS.Kolicina,RacuniS.MPC, RacuniG.Popust ORDER BY BrStavke"
            dgvStavke.DataSource = SelectResult(mSQL, False, Nothing)

            ' The left join starts from the active payment methods, so every active method gets a
            ' row even if this bill has no payment for it; its amount is then DBNull. The amount
            ' is selected twice so StariIznos keeps the loaded value while the editable copy
            ' changes.
            mSQL = "select VrstePlacanja.ID, VrstePlacanja.Naziv, VrstePlacanja.Vrsta, X.Iznos, X.Iznos as StariIznos from VrstePlacanja left Join (Select RacuniP.IDPlacanja, RacuniP.ID, RacuniP.Iznos from RacuniP where RacuniP.ID=" & nudIDRacuna.Value & ") X on VrstePlacanja.ID=X.IDPlacanja where VrstePlacanja.Aktivno=1"
            dgvPlacanja.DataSource = SelectResult(mSQL, False, Nothing)

            ' Clearing the current cells leaves neither grid with an active cell after the data
            ' source is replaced.
            dgvStavke.CurrentCell = Nothing
            dgvPlacanja.CurrentCell = Nothing

            'grandtotal
            For I = 0 To dgvStavke.Rows.Count - 1
                ' This sums the already rounded per-line amounts, so lblIznosS can differ by cents
                ' from rounding the whole bill once.
                Iznos += dgvStavke.Rows(I).Cells("Iznos").Value
            Next
            lblIznosS.Text = Format(Iznos, "#,##0.00")

            Iznos = 0
            For I = 0 To dgvPlacanja.Rows.Count - 1
                ' Methods without a payment contribute 0 through the IIf, so lblIznosP is the
                ' total actually paid.
                Iznos += IIf(IsDBNull(dgvPlacanja.Rows(I).Cells("IznosP").Value), 0, dgvPlacanja.Rows(I).Cells("IznosP").Value)
            Next
            lblIznosP.Text = Format(Iznos, "#,##0.00")

            Dim mDTKupac As DataTable = Nothing
            Dim mDTKupacADR As DataTable = Nothing
            Try
                ' The buyer panel starts hidden and is shown only when an address row is found.
                ' Any error in this block leaves it hidden without stopping the rest of the
                ' display.
                pnlKupac.Visible = False

                mDTKupac = SelectResult("Select Kupac,BrojR1,MT from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
                If mDTKupac.Rows.Count > 0 Then
                    ' A non-zero Kupac with a non-zero BrojR1 is looked up in Adresar. A non-zero
                    ' Kupac with BrojR1 = 0 is looked up in AdresarEvidencijski, also filtered by
                    ' the bill's MT. When Kupac is 0, no lookup runs.
                    If mDTKupac.Rows(0).Item("Kupac") <> 0 And mDTKupac.Rows(0).Item("BrojR1") <> 0 Then

                        mDTKupacADR = SelectResult("Select Adresar.NazivTvrtke as Naziv,Adresar.Adresa, CONVERT(nvarchar,Adresar.PTT) + ' ' + Adresar.Grad as Grad,Adresar.PB as OIB  from Adresar where Adresar.ID=" & mDTKupac.Rows(0).Item("Kupac"), False, Nothing)
                        If mDTKupacADR.Rows.Count > 0 Then
                            pnlKupac.Visible = True
                            lblNaziv.Text = mDTKupacADR.Rows(0).Item("Naziv")
                            lblAdresa.Text = mDTKupacADR.Rows(0).Item("Adresa")
                            lblGrad.Text = mDTKupacADR.Rows(0).Item("Grad")
                            lblOIB.Text = mDTKupacADR.Rows(0).Item("OIB")
                            ' DoEvents lets the freshly set labels repaint before the delivery
                            ' queries run.
                            My.Application.DoEvents()
                        End If
                    ElseIf mDTKupac.Rows(0).Item("Kupac") <> 0 And mDTKupac.Rows(0).Item("BrojR1") = 0 Then

                        mDTKupacADR = SelectResult("Select AdresarEvidencijski.Naziv as Naziv,AdresarEvidencijski.Adresa, CONVERT(nvarchar,AdresarEvidencijski.PTT) + ' ' + AdresarEvidencijski.Grad as Grad,AdresarEvidencijski.PB as OIB  from AdresarEvidencijski where AdresarEvidencijski.ID=" & mDTKupac.Rows(0).Item("Kupac") & " and AdresarEvidencijski.MT=" & mDTKupac.Rows(0).Item("MT"), False, Nothing)
                        If mDTKupacADR.Rows.Count > 0 Then
                            pnlKupac.Visible = True
                            lblNaziv.Text = mDTKupacADR.Rows(0).Item("Naziv")
                            lblAdresa.Text = mDTKupacADR.Rows(0).Item("Adresa")
                            lblGrad.Text = mDTKupacADR.Rows(0).Item("Grad")
                            lblOIB.Text = mDTKupacADR.Rows(0).Item("OIB")
                            My.Application.DoEvents()
                        End If
                    End If
                End If

            Catch ex As Exception
                pnlKupac.Visible = False
                My.Application.DoEvents()
            End Try

            Dim mDTStol As DataTable

            Try
                ' The outer join and isnull turn a missing courier into an empty name, so a bill
                ' without a courier still returns its row.
                mDTStol = SelectResult(" SELECT RacuniG.NazivStola,isnull(Dostavljaci.Ime,'') as Ime FROM RacuniG left join Dostavljaci on RacuniG.Dostavljac=Dostavljaci.ID where RacuniG.ID =" & nudIDRacuna.Value, False, Nothing)
                If mDTStol.Rows.Count > 0 Then
                    pnlDostava.Visible = True
                    'Dostavljac
                    If Len(mDTStol.Rows(0).Item("Ime")) > 0 Then
                        lblDostavljac.Text = "Dostavljač: " & mDTStol.Rows(0).Item("Ime")
                    Else
                        lblDostavljac.Text = ""
                    End If

                    'Dostava
                    If Strings.Left(mDTStol.Rows(0).Item("NazivStola"), 1) = "¤" Then
                        Dim mPodaci0 As Object()
                        ReDim mPodaci0(0 To 1)
                        mPodaci0 = Split(Mid(mDTStol.Rows(0).Item("NazivStola"), 2), ",")

                        Dim mDTStol2 As DataTable = Nothing
                        Dim mIDDostava As Long = Long.Parse(CStr(mPodaci0(0)).Trim(), Globalization.CultureInfo.InvariantCulture)
                        Dim mID2Dostava As Long = Long.Parse(CStr(mPodaci0(1)).Trim(), Globalization.CultureInfo.InvariantCulture)
                        ' The address is matched on both keys and also on this register's MT and
                        ' BrKase settings, so delivery addresses stored under another location or
                        ' register are not found.
                        mDTStol2 = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & mIDDostava.ToString(Globalization.CultureInfo.InvariantCulture) & " and AdresarDostavaDodatno.ID2=" & mID2Dostava.ToString(Globalization.CultureInfo.InvariantCulture), False, Nothing)
                        If mDTStol2.Rows.Count > 0 Then
                            lblNazivDostava.Text = "Tel: " & mDTStol2.Rows(0).Item("BrojTelefona") & ", " & mDTStol2.Rows(0).Item("Naziv")
                            lblAdresaGradDostava.Text = mDTStol2.Rows(0).Item("Adresa") & ", " & mDTStol2.Rows(0).Item("Grad")
                            lblNapomena1.Text = mDTStol2.Rows(0).Item("Napomena1")
                            lblNapomena2.Text = mDTStol2.Rows(0).Item("Napomena2")
                        End If
                    Else
                        lblNazivDostava.Text = mDTStol.Rows(0).Item("NazivStola").ToString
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
            ' An error in either grid query or in the totals ends up here. The buyer and delivery
            ' blocks have their own handlers.
            moj_msgbox(ex.Message, "Prikaz", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

#End Region

#Region "promjena placanja"
    ''' <summary>
    ''' A click in the column at index 4 asks for a new amount for the clicked method. A click in
    ''' any other column, when PromjenaPlacanjaUkIznos is "1", moves the whole original total onto
    ''' the selected method. With that setting off, other columns do nothing.
    ''' </summary>
    Private Sub dgvPlacanja_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlacanja.CellClick
        If e.ColumnIndex = 4 Then
            PromjenaPlacanja(False)
        ElseIf GetSetting(myEXEname, "Param", "PromjenaPlacanjaUkIznos", "0") = "1" Then
            PromjenaPlacanja(True)
        End If

    End Sub
    ''' <summary>
    ''' Content clicks are ignored so that only CellClick drives the payment edits.
    ''' </summary>
    Private Sub dgvPlacanja_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlacanja.CellContentClick
        Exit Sub
    End Sub

    ''' <summary>
    ''' CijeliIznos picks the mode: False prompts for one method's amount, True puts the full
    ''' original total on the selected method. Both modes change only the grid and lblIznosP.
    ''' Nothing is written until OK.
    ''' </summary>
    Private Sub PromjenaPlacanja(ByVal CijeliIznos As Boolean)

        ' When Drzava is "1", payment amounts cannot be edited at all.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
            'BIH:
            Exit Sub
        End If

        Try
            Dim mDT As DataTable

            mDT = SelectResult(" Select VrstePlacanja.Vrsta from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja where RacuniP.ID =" & nudIDRacuna.Value, False, Nothing)

            ' Two checks must both pass: the bill's current payment kind and the target row's kind
            ' must each be outside 2 to 6.
            If mDT.Rows(0).Item("Vrsta") = 2 Or mDT.Rows(0).Item("Vrsta") = 3 Or mDT.Rows(0).Item("Vrsta") = 4 Or mDT.Rows(0).Item("Vrsta") = 5 Or mDT.Rows(0).Item("Vrsta") = 6 Then
                moj_msgbox("NE MOŽETE MIJENJATI VRSTU PLAĆANJA ZA OVAJ RAČUN" & vbNewLine & vbNewLine & "RAČUNE KOJI SU NAPLAĆENI GOTOVINOM ILI KARTICOM MOŽETE MIJENJATI",
                          "PROMJENA VRSTE PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            End If

            If dgvPlacanja.SelectedRows(0).Cells("Vrsta").Value = 2 Or dgvPlacanja.SelectedRows(0).Cells("Vrsta").Value = 3 Or dgvPlacanja.SelectedRows(0).Cells("Vrsta").Value = 4 Or dgvPlacanja.SelectedRows(0).Cells("Vrsta").Value = 5 Or dgvPlacanja.SelectedRows(0).Cells("Vrsta").Value = 6 Then
                moj_msgbox("NE MOŽETE MIJENJATI NA OVU VRSTU PLAĆANJA",
                          "PROMJENA VRSTE PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            Else
                Dim Iznos As Decimal = 0
                Dim mPromjena As Decimal = 0
                Dim I As Integer

                If Not CijeliIznos Then
                    ' An empty amount is set to 0 first, so the input dialog receives a number as
                    ' its starting value.
                    If IsDBNull(dgvPlacanja.SelectedRows(0).Cells("IznosP").Value) Then dgvPlacanja.SelectedRows(0).Cells("IznosP").Value = 0
                    Iznos = frmKolicina.Num(True, "PROMJENA IZNOSA", False, dgvPlacanja.SelectedRows(0).Cells("IznosP").Value, False, True, False, -1, -1D, False)
                    dgvPlacanja.SelectedRows(0).Cells("IznosP").Value = Iznos

                    dgvStavke.CurrentCell = Nothing
                    dgvPlacanja.CurrentCell = Nothing
                    Iznos = 0
                    ' The total is recomputed from all rows rather than adjusted by the
                    ' difference, so repeated edits cannot drift.
                    For I = 0 To dgvPlacanja.Rows.Count - 1
                        Iznos += IIf(IsDBNull(dgvPlacanja.Rows(I).Cells("IznosP").Value), 0, dgvPlacanja.Rows(I).Cells("IznosP").Value)
                    Next
                    lblIznosP.Text = Format(Iznos, "#,##0.00")

                Else
                    ' Every amount is zeroed, then the StariIznos values are summed and placed on
                    ' the selected row. For example, 30.00 in cash and 20.00 by card become 50.00
                    ' on the chosen method and 0 on all others.
                    For I = 0 To dgvPlacanja.Rows.Count - 1
                        dgvPlacanja.Rows(I).Cells("IznosP").Value = 0
                    Next
                    Iznos = 0
                    For I = 0 To dgvPlacanja.Rows.Count - 1
                        Iznos += IIf(IsDBNull(dgvPlacanja.Rows(I).Cells("StariIznos").Value), 0, dgvPlacanja.Rows(I).Cells("StariIznos").Value)
                    Next

                    dgvPlacanja.SelectedRows(0).Cells("IznosP").Value = Iznos
                    lblIznosP.Text = Format(Iznos, "#,##0.00")

                    dgvStavke.CurrentCell = Nothing
                    dgvPlacanja.CurrentCell = Nothing

                End If
            End If

        Catch ex As Exception
            moj_msgbox(ex.Message, "Promjena plaćanja", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Runs only from btnOK_Click after a change was detected. It reads the original operator, has
    ''' Storno reverse the bill, and then in a new transaction inserts a copy of the header, items,
    ''' edited payments, taxes, norms, menus and idents under a new number. After commit it
    ''' fiscalises, prints and refreshes.
    ''' </summary>
    Private Sub PromjenaPlacanjaGotovo()

        ' The command is bound to whatever mTransaction holds now. It is rebound to the new
        ' transaction further down, before its first use.
        Dim mCmd As New SqlCommand("", myConnection, mTransaction)
        Dim mSQL, mZKI As String

        Dim mID, mIDRacuna, mIDRacunaP As Long
        Dim mDT As DataTable
        Dim mBrojRacuna As Long = 0
        Dim mZBO As Long
        Dim mBrojRR As Long = 0
        Dim mBrStavke As Integer
        Dim mVrijeme As DateTime
        Dim mKasa As Long
        Dim mDatumZBO As DateTime
        ' The stored setting is read here, but the value is overwritten with False below. The
        ' first condition of the numbering fallback therefore holds whenever the count restarts at
        ' 1.
        Dim mResetirajBrojRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        Dim mOperater As Integer

        mDatumZBO = DatumZBO()
        mZBO = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        mZKI = ""
        mVrijeme = Date.Now

        mResetirajBrojRacuna = False

        mDT = SelectResult("Select Operater from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
        If mDT.Rows.Count > 0 Then
            ' The operator is read before the reversal so the new bill carries the original
            ' operator, not the current user.
            mOperater = mDT.Rows(0).Item("Operater")
        End If
        ' Storno commits its own transaction before this method opens one. A failure further down
        ' rolls back only the new bill, and the reversal stays in the database.
        Call Storno(nudIDRacuna.Value, True)
        If StornoUspjesno = False Then Exit Sub

        mTransaction = myConnection.BeginTransaction
        mCmd.Transaction = mTransaction

        Try
            ' The next number is the highest BrRacuna for this MT, register and year plus one, or
            ' 1 when there is none.
            mSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(mDatumZBO) & ")"
            mDT = SelectResult(mSQL, False, Nothing)
            If IsDBNull(mDT.Rows(0).Item("Broj")) Then
                mBrojRacuna = 1
            Else
                mBrojRacuna = mDT.Rows(0).Item("Broj") + 1
            End If

            ' VB's And binds tighter than Or, so this reads (1 And no reset) Or (1 And fiscalised)
            ' Or (1 And Drzava "2"). In any of these cases, numbering continues from MprGlava. For
            ' example, no bills in RacuniG and a maximum of 41 in MprGlava gives 42.
            If mBrojRacuna = 1 And mResetirajBrojRacuna = False Or mBrojRacuna = 1 And myFiskalizirano = True Or mBrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                mSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(mDatumZBO) & ")"
                mDT = SelectResult(mSQL, False, Nothing)
                mDT = SelectResult(mSQL, False, Nothing)
                If IsDBNull(mDT.Rows(0).Item("Broj")) Then
                    mBrojRacuna = 1
                Else
                    mBrojRacuna = mDT.Rows(0).Item("Broj") + 1
                End If
            End If

            ' Builds an 18-digit number from these parts: MT (3 digits), the last two digits of
            ' the year (2), the register (3), last Z plus one (3) and the bill number (7). For
            ' example, MT 5, register 2, Z 7 and bill 42 give 005 YY 002 007 0000042, where YY is
            ' the two-digit year.
            mKasa = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") & Strings.Mid(Year(mDatumZBO), 3, 2).PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") & (Zadnji_Z(Year(mDatumZBO)) + 1).ToString.PadLeft(3, "0") & Strings.Right(mBrojRacuna, 7).PadLeft(7, "0")
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If myFiskalizirano = True Then
                    ' The ZKI is computed only for Drzava "0" on a fiscalised register, from the
                    ' time, the bill number, the location mark, the register and the paid total.
                    ' An empty result rolls back the new bill and stops, while the earlier
                    ' reversal remains.
                    mZKI = ZKI(mVrijeme, mBrojRacuna, FiskMTOznaka(GetSetting(myEXEname, "Param", "MT", "0")), GetSetting(myEXEname, "Param", "BrKase", "0"), CDec(Format(CDec(lblIznosP.Text), "#,##0.00")))
                    If mZKI = "" Then
                        mTransaction.Rollback()
                        moj_msgbox("ZKI NIJE GENERIRAN!" & vbNewLine & vbNewLine & "NIJE MOGUĆE ISPISATI RAČUN !", "PAŽNJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Return
                    End If
                End If
            End If

            ' The original header row supplies the copied fields for the insert below. Z uses the
            ' same last-Z-plus-one as the composite number, and Datum joins the DatumZBO date with
            ' the current time.
            mDT = SelectResult("Select * from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
            ' The header is copied from the original with these differences: BrojR1 is forced to
            ' 0, and both Operater and Konobar get the original operator. IDOrg holds the new
            ' 18-digit number, and StornoVezaID carries the original's IDOrg. Dostava and
            ' Dostavljac are read from the original row.
            mSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2,PDV2Dostava,Dostava,Dostavljac) VALUES (" & Year(mDatumZBO) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & Zadnji_Z(Year(mDatumZBO)) + 1 & "," & mBrojRacuna & ",'" & Format(mDatumZBO, "yyyy-MM-dd ") & Format(mVrijeme, "HH:mm:ss") & "','" & Format(mVrijeme, "HH:mm:ss") & "'," & mDT.Rows(0).Item("Stol") & ",'" & Format(mVrijeme, "yyyy-MM-dd") & "'," &
                                         mOperater & "," & mDT.Rows(0).Item("Kupac") & ",0," & Replace(mDT.Rows(0).Item("Popust"), ",", ".") & "," &
                                         mZBO & "," &
                                         mOperater & ",'" & Replace(mDT.Rows(0).Item("Loyalty") & "", "'", "''") & "','" &
                                         Replace(mDT.Rows(0).Item("Tekst") & "", "'", "''") & "'," & mKasa & "," &
                                         IIf(mDT.Rows(0).Item("BezPoreza") = True, 1, 0) & "," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & mZKI & "','" & Replace(mDT.Rows(0).Item("ParagonBrRacun") & "", "'", "''") & "'," & mDT.Rows(0).Item("IDOrg") & ",'" & Replace(mDT.Rows(0).Item("NazivStola") & "", "'", "''") & "'," & IIf(mDT.Rows(0).Item("USusPDV") = True, 1, 0) & ",'" & Replace(mDT.Rows(0).Item("IDPoziva") & "", "'", "''") & "'," & mDT.Rows(0).Item("LoyalityRucnoID") & "," &
                                         mDT.Rows(0).Item("PDVOslID") & "," & IIf(mDT.Rows(0).Item("Orderman") = True, 1, 0) & ",'" & Replace(mDT.Rows(0).Item("Kupac2") & "", "'", "''") & "'," & IIf(mDT.Rows(0).Item("PDV2Dostava") = True, 1, 0) & ",(SELECT Dostava FROM RacuniG WHERE ID=" & nudIDRacuna.Value & "),(SELECT Dostavljac FROM RacuniG WHERE ID=" & nudIDRacuna.Value & ")); " & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

            mCmd.CommandText = mSQL
            ' The batch appends a SELECT on SCOPE_IDENTITY, so ExecuteScalar returns the new
            ' header's ID. Every child row below is keyed to that ID.
            mIDRacuna = mCmd.ExecuteScalar

            ' The source rows are read through SelectResult, outside mCmd. Only the inserts run on
            ' the transaction.
            mDT = SelectResult("Select * from RacuniS where ID=" & nudIDRacuna.Value, False, Nothing)
            For mBrStavke = 0 To mDT.Rows.Count - 1
                ' Line numbers are copied as stored, as the tax, norm, menu and ident rows below
                ' copy BrStavke. Replacing "," with "." turns the culture's decimal comma into an
                ' SQL decimal point.
                mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos,PDVStopa,PPStopa,IDOper,MalaPorcija) VALUES (" & mIDRacuna & "," & mDT.Rows(mBrStavke).Item("BrStavke") & "," & mDT.Rows(mBrStavke).Item("IDArtikla") & "," & mDT.Rows(mBrStavke).Item("Vrsta") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("Kolicina"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("NC"), ",", ".") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("MPC"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("Popust"), ",", ".") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("Ambalaza"), ",", ".") & ",'" & Replace(mDT.Rows(mBrStavke).Item("NazivArtikla"), "'", " ") & "'," & Replace(0 + mDT.Rows(mBrStavke).Item("Iznos"), ",", ".") & "," & mDT.Rows(mBrStavke).Item("VrstaCijene") & ",'" & Replace(mDT.Rows(mBrStavke).Item("NazivAkcije") & "", "'", "''") & "'," & Replace(mDT.Rows(mBrStavke).Item("UkIznos"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("PDVStopa"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("PPStopa"), ",", ".") & "," & mDT.Rows(mBrStavke).Item("IDOper") & "," & IIf(mDT.Rows(mBrStavke).Item("MalaPorcija") = True, 1, 0) & ")"
                mCmd.CommandText = mSQL
                mCmd.ExecuteNonQuery()
            Next

            Dim mIznos As Decimal
            ' Payments come from the edited grid, not from the stored RacuniP rows. Only positive
            ' amounts are written, so methods left at 0 or empty get no row, and each row is
            ' stamped with the current time.
            For mBrStavke = 0 To dgvPlacanja.Rows.Count - 1
                mIznos = 0
                If IsDBNull(dgvPlacanja.Rows(mBrStavke).Cells("IznosP").Value) Then
                    mIznos = 0
                Else
                    mIznos = dgvPlacanja.Rows(mBrStavke).Cells("IznosP").Value
                End If

                If mIznos > 0 Then
                    mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (" & mIDRacuna & "," & dgvPlacanja.Rows(mBrStavke).Cells("ID").Value & "," & Replace(mIznos, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                    mCmd.CommandText = mSQL
                    mCmd.ExecuteNonQuery()
                End If
            Next

            ' Tax rows are copied with their original signs and values, as are the norm, menu and
            ' ident rows that follow.
            mDT = SelectResult("Select * from RacuniPorezi where ID=" & nudIDRacuna.Value, False, Nothing)
            For mBrStavke = 0 To mDT.Rows.Count - 1
                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & mIDRacuna & "," & mDT.Rows(mBrStavke).Item("BrStavke") & "," & mDT.Rows(mBrStavke).Item("VrstaPoreza") & "," & mDT.Rows(mBrStavke).Item("PorezID") & "," & Replace(mDT.Rows(mBrStavke).Item("Osnovica"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("Stopa"), ",", ".") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("IznosPoreza"), ",", ".") & "," & IIf(mDT.Rows(mBrStavke).Item("Neoporezivo") = True, 1, 0) & ",'" & Replace(mDT.Rows(mBrStavke).Item("NeoporNapomena") & "", "'", "''") & "')"
                mCmd.CommandText = mSQL
                mCmd.ExecuteNonQuery()
            Next

            mDT = SelectResult("Select * from RacuniN where ID=" & nudIDRacuna.Value, False, Nothing)
            For mBrStavke = 0 To mDT.Rows.Count - 1
                mSQL = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & mIDRacuna & "," & mDT.Rows(mBrStavke).Item("BrStavke") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("Kolicina"), ",", ".") & "," & mDT.Rows(mBrStavke).Item("IDArtikla") & "," & mDT.Rows(mBrStavke).Item("IDSastojka") & "," & Replace(0 + mDT.Rows(mBrStavke).Item("Normativ"), ",", ".") & "," & Replace(mDT.Rows(mBrStavke).Item("NC"), ",", ".") & ")"
                mCmd.CommandText = mSQL
                mCmd.ExecuteNonQuery()
            Next

            mDT = SelectResult("Select * from RacuniMenu where ID=" & nudIDRacuna.Value, False, Nothing)
            For mBrStavke = 0 To mDT.Rows.Count - 1
                mSQL = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" & mIDRacuna & "," & mDT.Rows(mBrStavke).Item("BrStavke") & "," & mDT.Rows(mBrStavke).Item("RBMenu") & "," & mDT.Rows(mBrStavke).Item("MenuGrupa") & "," & mDT.Rows(mBrStavke).Item("IDMenu") & "," & mDT.Rows(mBrStavke).Item("IDArtikla") & "," & Replace(mDT.Rows(mBrStavke).Item("Kolicina"), ",", ".") & "," & mDT.Rows(mBrStavke).Item("PDVID") & "," & mDT.Rows(mBrStavke).Item("PPID") & ")"
                mCmd.CommandText = mSQL
                mCmd.ExecuteNonQuery()
            Next

            mDT = SelectResult("Select * from RacuniIdent where ID=" & nudIDRacuna.Value, False, Nothing)
            For mBrStavke = 0 To mDT.Rows.Count - 1
                mSQL = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " &
                       "VALUES (" & mIDRacuna & "," & mDT.Rows(mBrStavke).Item("BrStavke") & "," & mDT.Rows(mBrStavke).Item("IDArtikla") & "," & mDT.Rows(mBrStavke).Item("IDGrupe") & ",'" & Replace(mDT.Rows(mBrStavke).Item("NazivGrupe"), "'", "''") & "'," &
                              mDT.Rows(mBrStavke).Item("IdentID") & ",'" & Replace(mDT.Rows(mBrStavke).Item("NazivIdent"), "'", "''") & "')"
                mCmd.CommandText = mSQL
                mCmd.ExecuteNonQuery()
            Next

            ' mTransaction is cleared right after commit, so the catch below cannot try to roll
            ' back a transaction that was already committed.
            mTransaction.Commit()
            mTransaction = Nothing

            ' Fiscalisation runs only after commit and only on a fiscalised register. Drzava "0"
            ' passes the ZKI and the composite number, and Drzava "2" uses the other routine. Any
            ' other Drzava value skips it.
            If myFiskalizirano = True Then
                myParagonBlok = False
                myParagonBlokRacun = ""
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    Call FiscalRacun(mIDRacuna, mZKI, False, False, mKasa.ToString)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Call FiscalRacunSLO(mIDRacuna, False)
                End If
            End If

            ' When PitajZaIspisKodPromjenePlacanjaIStorna is "1", printing is offered with a
            ' Yes/No question. Otherwise the new bill is always printed, using its own Dostava and
            ' BezPoreza values.
            If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                If moj_msgbox("ŽELITE LI ISPIS ?", "Ispis - Promjena plaćanja", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then

                    mDT = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacuna, False, Nothing)

                    Call IspisRačuna(mIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", mDT.Rows(0).Item("Dostava"), mDT.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
            Else

                mDT = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacuna, False, Nothing)

                Call IspisRačuna(mIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", mDT.Rows(0).Item("Dostava"), mDT.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
            End If

            ' nudIDRacuna still holds the original bill's ID, so the refresh shows the original
            ' bill, not the one just created.
            Call Prikaz()

        Catch ex As Exception
            ' The rollback runs only while a transaction is still open. Errors raised after the
            ' commit, during fiscalisation or printing, leave the new bill in place.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a reversal of bill mIDRacuna. It marks the original row with the reversed amount,
    ''' link and reason. It then copies the header and all child rows under a new number, with
    ''' quantities and amounts negated. After commit it optionally fiscalises and then prints.
    ''' SlanjeUPU gates the ZKI and fiscalisation.
    ''' </summary>
    Private Sub Storno(ByVal mIDRacuna As Long, Optional ByVal SlanjeUPU As Boolean = True)

        Dim mDT As DataTable, mDT2 As DataTable
        Dim mCmd As New SqlCommand("", myConnection, mTransaction)
        Dim mSQL, mZKI As String
        Dim mID, mIDStorno, mIDSast, mIDRacunaP As Long
        Dim mBrojRacuna As Long = 0
        Dim mGodina As Integer
        Dim mZBO As Long
        Dim mBrojZ As Long
        Dim mBrojRR As Long = 0
        Dim mBrStavke As Integer
        Dim mVrijeme As DateTime
        Dim mDatumZBO As DateTime
        Dim mKasa As Long
        Dim mResetirajBrojRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")

        mDatumZBO = DatumZBO()
        ' Last Z plus one is taken once and reused for both the header's Z and the composite
        ' number, so the two always agree.
        mBrojZ = Zadnji_Z(Year(mDatumZBO)) + 1
        mGodina = Year(mDatumZBO)
        mZBO = ZBO(Year(mDatumZBO), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "1"))
        mZKI = ""
        mVrijeme = Date.Now

        mDT2 = SelectResult("Select IDSastojka,Sum(Kolicina*Normativ)as Kolicina from RacuniN where ID=" & mIDRacuna & " group by IDSastojka", False, Nothing)

        ' The flag is reset before anything is written, so any early return or exception leaves
        ' the caller seeing False.
        StornoUspjesno = False
        mTransaction = myConnection.BeginTransaction
        mCmd.Transaction = mTransaction

        Try
            mSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
            mDT = SelectResult(mSQL, False, Nothing)
            If IsDBNull(mDT.Rows(0).Item("Broj")) Then
                mBrojRacuna = 1
            Else
                mBrojRacuna = mDT.Rows(0).Item("Broj") + 1
            End If

            ' Same numbering rule as in PromjenaPlacanjaGotovo, with the MprGlava fallback when
            ' RacuniG has no bill for this MT, register and year. Here the reset setting keeps its
            ' stored value.
            If mBrojRacuna = 1 And mResetirajBrojRacuna = False Or mBrojRacuna = 1 And myFiskalizirano = True Or mBrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                mSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
                mDT = SelectResult(mSQL, False, Nothing)
                If IsDBNull(mDT.Rows(0).Item("Broj")) Then
                    mBrojRacuna = 1
                Else
                    mBrojRacuna = mDT.Rows(0).Item("Broj") + 1
                End If
            End If

            mKasa = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") & Strings.Mid(Year(mDatumZBO), 3, 2).PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") & mBrojZ.ToString.PadLeft(3, "0") & Strings.Right(mBrojRacuna, 7).PadLeft(7, "0")

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If SlanjeUPU = True Then
                    If myFiskalizirano = True Then
                        ' The signed total is the displayed paid total made negative. For example,
                        ' 125.50 is passed as -125.50. With SlanjeUPU False, no ZKI is produced
                        ' and the header stores an empty string.
                        mZKI = ZKI(mVrijeme, mBrojRacuna, FiskMTOznaka(GetSetting(myEXEname, "Param", "MT", "0")), GetSetting(myEXEname, "Param", "BrKase", "0"), CDec(Format(CDec(CDbl(lblIznosP.Text) * -1), "#,##0.00")))
                        If mZKI = "" Then
                            mTransaction.Rollback()
                            moj_msgbox("ZKI NIJE GENERIRAN!" & vbNewLine & vbNewLine & "NIJE MOGUĆE ISPISATI RAČUN !", "PAŽNJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Return
                        End If
                    End If
                Else
                    mZKI = ""
                End If
            End If

            ' The original row records the displayed paid total as the reversed amount, the new
            ' composite number as its link, and a fixed reason text.
            mSQL = "Update Racunig set Storno=" & Replace(0 + lblIznosP.Text, ",", ".") & ",StornoVezaID=" & mKasa & ", RazlogStorna='PROMJENA VRSTE PLAĆANJA' where ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            mSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO,Konobar,IDOrg,Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,ZKI,ParagonBrRacun,StornoVezaID,BezPoreza,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2,IDOperStorno) " &
                 " SELECT " & mGodina & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & mBrojZ & "," & mBrojRacuna & ",'" & Format(mDatumZBO, "yyyy-MM-dd ") &
                 Format(mVrijeme, "HH:mm:ss") & "','" & Format(mVrijeme, "HH:mm:ss") &
                 "',Stol,'" & Format(mVrijeme, "yyyy-MM-dd") &
                 "'," & IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", myID, "Operater") &
                 ",Kupac,BrojR1,Popust," & mZBO &
                 "," & IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", myID, "Operater") & "," & mKasa &
                 ",Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,'" & mZKI & "',ParagonBrRacun,IDOrg,BezPoreza,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2," & myID &
                " from RacuniG " &
                " WHERE ID=" & mIDRacuna & ";" & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

            ' The header is an INSERT...SELECT from the original row. When
            ' StornoTeretiIzdavateljaRacuna is "0", Operater and Konobar get the current user
            ' myID; otherwise the original Operater column is used for both. IDOrg gets the new
            ' composite number, StornoVezaID gets the original's IDOrg, and IDOperStorno is always
            ' myID.
            mCmd.CommandText = mSQL
            ' SCOPE_IDENTITY returns the new reversal header's ID, which keys every copied child
            ' row below.
            mIDStorno = mCmd.ExecuteScalar

            ' Quantity and amount are negated while the unit price, discount and UkIznos are
            ' copied as they are. For example, a line of 2 x 10.00 = 20.00 becomes -2 and -20.00.
            mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH,UkIznos ) " & _
                "SELECT " & mIDStorno & ",BrStavke,IDArtikla,Vrsta,-Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,-Iznos,VrstaCijene,NazivAkcije,ID_HH,UkIznos" & _
                " from RacuniS" & _
                " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            ' The tax base and tax amount are negated and the rate is kept, so summing the
            ' original and the reversal gives zero tax.
            mSQL = "INSERT INTO RacuniPorezi(ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza)" & _
                " Select " & mIDStorno & ",BrStavke,VrstaPoreza,PorezID,-Osnovica,Stopa,-IznosPoreza" & _
                " From RacuniPorezi" & _
                " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            ' Only Kolicina is negated. Normativ stays positive, so each ingredient's quantity,
            ' Kolicina times Normativ, changes sign.
            mSQL = "INSERT INTO RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC)" & _
                " Select " & mIDStorno & ",BrStavke,-Kolicina,IDArtikla,IDSastojka,Normativ,NC" & _
                " From RacuniN" & _
                " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            mSQL = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID)" & _
              " Select " & mIDStorno & ",BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,-Kolicina,PDVID,PPID" & _
              " From RacuniMenu" & _
              " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            ' Payments are negated but keep the original Datum and card details, so each reversal
            ' payment mirrors the original one exactly.
            mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda)" &
              " Select " & mIDStorno & ",IDPlacanja,-Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda" & _
              " From RacuniP" & _
              " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            ' Ident rows carry no amounts and are copied without change.
            mSQL = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent)" &
              " Select " & mIDStorno & ",BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent" & _
              " From RacuniIdent" & _
              " WHERE ID=" & mIDRacuna
            mCmd.CommandText = mSQL
            mCmd.ExecuteNonQuery()

            mTransaction.Commit()
            mTransaction = Nothing
            ' This is the only place the flag becomes True, and only after the commit. A later
            ' failure in fiscalisation or printing leaves it True, so the new bill is still
            ' written.
            StornoUspjesno = True

            ' PromjenaPlacanjaGotovo calls this with SlanjeUPU True, so the reversal is fiscalised
            ' whenever the register is fiscalised.
            If SlanjeUPU = True Then
                If myFiskalizirano = True Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        Call FiscalRacun(mIDStorno, mZKI, False, False, mKasa.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Call FiscalRacunSLO(mIDStorno, False)
                    End If
                End If
            End If

            If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then

                If moj_msgbox("ŽELITE LI ISPIS ?", "Ispis - Storno", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then

                    ' Dostava and BezPoreza are read from the original bill. The reversal copied
                    ' both columns from it, so the values are the same.
                    mDT = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacuna, False, Nothing)

                    Call IspisRačuna(mIDStorno, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", mDT.Rows(0).Item("Dostava"), mDT.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)

                End If
            Else

                mDT = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacuna, False, Nothing)

                Call IspisRačuna(mIDStorno, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", mDT.Rows(0).Item("Dostava"), mDT.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)

            End If

        Catch ex As Exception
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

#End Region


End Class
