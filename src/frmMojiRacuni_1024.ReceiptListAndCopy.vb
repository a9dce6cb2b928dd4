' Lists the receipts of this register location in a grid and prints copies of a selected receipt.
' Prikaz builds one SQL query from the Me.Tag minute limit, the cboVrsta filter, the chosen waiter
' and the table-name option, binds the result to dgvGlave, then fills the turnover and cash
' labels. chkKonobar_Placanje rewrites the Operater column row by row from the grid's ID cells.
' btnKopija_Click checks permissions and the open fiscal day, then either sends the copy to a
' fiscal register or prints it on the receipt or A4 layout.
Imports System.Data.SqlClient
Imports System
Imports System.Data
Imports System.IO
Imports System.Object
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports System.Drawing.Printing
Imports Tring.Fiscal.Driver

Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds dgvGlave, lblUkPromet and lblGotovina from the database, using the MT and BrKase
    ''' settings to limit every query to this location and register.
    ''' </summary>
    Public Sub Prikaz()
        ' Any error ends the refresh with a message, leaving the grid and labels as far as they got.
        Try
            Dim where_uvjet As String = ""

            ' The option is compared as a string and read even without a Tag, because And
            ' evaluates both sides. With Tag set and an option value of 30, only receipts whose
            ' date plus time lie less than 30 minutes in the past are listed.
            If Not IsNothing(Me.Tag) And read_opt(1, 226, False) > "0" Then
                ' Ends in " and " because it is placed between "AND" and "RacuniG.Kasa=" in the
                ' queries below, so an empty string leaves valid SQL.
                where_uvjet = " datediff(""n"", RacuniG.DatumRacuna + Sat,getdate()) < " & read_opt(1, 226, False) & " and "
            End If
            Dim DT As DataTable = Nothing

            Dim where_BezPorezaVecaOdStola As String = ""
            Dim where_vrsta_storno As String = ""
            Dim where_dostava As String = ""
            Dim where_kupcu As String = ""


            ' Reset before the cboVrsta checks, because only the delivery filter changes this
            ' header.
            dgvGlave.Columns("Stol").HeaderText = "Stol/Dostava"
            Dim ID_nazivi As String = ""
            Dim join_stolovi_nazivi As String = ""
            If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                ' These two fragments wrap the whole receipt query as Nar and left join table
                ' names, so tables without a defined name get an empty nazivstola.
                ID_nazivi = "  select Nar.*, isnull(Naz.Naziv ,'') nazivstola  from ( "
                join_stolovi_nazivi = ") Nar left join (Select Stol, Naziv from StoloviNaziv_Def where StoloviNaziv_def.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and StoloviNaziv_def.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ") Naz on Nar.Stol = Naz.Stol  "
            End If

            If cboVrsta.SelectedIndex = 1 Then   'storno
                where_vrsta_storno = " and RacuniG.Storno = 0 and RacuniG.StornoVezaID <> 0 "
            ElseIf cboVrsta.SelectedIndex = 2 Then   'Vra?ano
                ' Placed after the Operateri join, this joins each receipt's item rows and groups
                ' them again, so a receipt with several matching items appears once.
                where_BezPorezaVecaOdStola = " inner join RacuniS on x.ID = RacuniS.ID WHERE RacuniS.Kolicina < 0 GROUP By X.Id, X.Broj, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera, X.IDPoziva "
                where_vrsta_storno = " and RacuniG.Storno = 0 and RacuniG.StornoVezaID = 0 "  'mora bit storno punog predracuna
            ElseIf cboVrsta.SelectedIndex = 3 Then   'Popust
                where_BezPorezaVecaOdStola = " inner join RacuniS on x.ID = RacuniS.ID WHERE RacuniS.Popust <> 0 GROUP By X.Id, X.Broj, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera, X.IDPoziva "
            ElseIf cboVrsta.SelectedIndex = 4 Then   'Dostava
                where_dostava = " and RacuniG.Dostava <> 0 "
                dgvGlave.Columns("Stol").HeaderText = "Dostava"
            ElseIf cboVrsta.SelectedIndex = 5 Then   'Kupac
                where_kupcu = " and RacuniG.Kupac <> 0 and RacuniG.BrojR1 = 0 "
            End If
            ' With table names turned on, the naziv_stola column replaces the numeric Stol column.
            If (GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1") Then
                dgvGlave.Columns("Stol").Visible = False
                dgvGlave.Columns("naziv_stola").Visible = True
            Else
                dgvGlave.Columns("Stol").Visible = True
                dgvGlave.Columns("naziv_stola").Visible = False
            End If
            If DozvolaOK(257, myID, False) Then 'sva konobarska prodaja
                If cboKonobar.SelectedValue = 0 Then
                    ' The inner query sums every payment row of a receipt into Iznos. A value of 0
                    ' in cboKonobar means all operators, so no operator condition is added.
                    DT = SelectResult(ID_nazivi & "Select X.Id, X.Broj, X.Sat, X.Stol, X.Iznos, Operateri.ImeOperatera as Operater, X.IDPoziva from " & " (Select RacuniG.ID,BrRacuna as Broj, " & " Sat, Operater," & " SUM(RacuniP.Iznos) as Iznos, Stol, IDPoziva" & " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID" & " WHERE RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND " & where_uvjet & " RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & where_vrsta_storno & where_dostava & where_kupcu & " GROUP By RacuniG.ID,RacuniG.Popust,BrRacuna,Sat,Stol,Operater,IDPoziva) X " & " Left JOIN Operateri on X.Operater=Operateri.ID " & where_BezPorezaVecaOdStola & join_stolovi_nazivi & " order by ID", False, Nothing)
                Else
                    DT = SelectResult(ID_nazivi & "Select X.Id, X.Broj, X.Sat, X.Stol, X.Iznos,  Operateri.ImeOperatera as Operater, X.IDPoziva from " & "(Select RacuniG.ID,BrRacuna as Broj, " & "Sat, Operater," & " SUM(RacuniP.Iznos) as Iznos, Stol, IDPoziva" & " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID" & " WHERE RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND " & where_uvjet & " RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & where_vrsta_storno & where_dostava & where_kupcu & " and RacuniG.Operater=" & cboKonobar.SelectedValue & " GROUP By RacuniG.ID,RacuniG.Popust,BrRacuna,Sat,Stol,Operater,IDPOziva) X " & " Left JOIN Operateri on X.Operater=Operateri.ID " & where_BezPorezaVecaOdStola & join_stolovi_nazivi & " order by ID", False, Nothing)
                End If
            Else 'samo ja
                ' Restricted to receipts where Konobar is the logged-in user. Only the time window
                ' applies here; the cboVrsta fragments are not part of this query.
                DT = SelectResult(ID_nazivi & "Select X.Id, X.Broj, X.Sat, X.Stol,X.Iznos, Operateri.ImeOperatera as Operater, X.IDPoziva from " & " (Select RacuniG.ID,BrRacuna as Broj, Sat, Operater, SUM(RacuniP.Iznos) as Iznos, Stol, IDPoziva from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID" & " WHERE RacuniG.Konobar=" & myID & " AND RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND " & where_uvjet & " RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " GROUP By RacuniG.ID,RacuniG.Popust,BrRacuna,Sat,Stol,Operater,IDPoziva) X " & " Left JOIN Operateri on X.Operater=Operateri.ID " & join_stolovi_nazivi & " order by ID", False, Nothing)
            End If


            dgvGlave.DataSource = DT

            'Prikaz ukupnog prometa svih konobara (ili odabranoga konobara)
            If DozvolaOK(257, myID, False) Then 'sva konobarska prodaja
                If cboKonobar.SelectedValue = 0 Then
                    ' These totals use neither the time window nor the cboVrsta filter, so they
                    ' cover all receipts of this location and register.
                    DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where id in (Select ID from RacuniG where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ")", False, Nothing)
                Else
                    DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where id in (Select ID from RacuniG where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND " & "RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Operater=" & cboKonobar.SelectedValue & ")", False, Nothing)
                End If
            Else 'samo ja
                DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where id in (Select ID from RacuniG where Konobar=" & myID & " AND RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ")", False, Nothing)
            End If


            ' SUM over no matching rows returns NULL, which is shown as zero instead.
            If Not IsDBNull(DT.Rows(0)("Uk")) Then
                lblUkPromet.Text = Format(DT.Rows(0)("Uk"), "#,##0.00")
            Else
                lblUkPromet.Text = "0,00"
            End If

            'Prikaz ukupnih gotovinskih pla?anja svih konobara (ili odabranoga konobara)
            If DozvolaOK(257, myID, False) Then 'sva konobarska prodaja
                If cboKonobar.SelectedValue = 0 Then
                    ' Same scope as the turnover total, but counting only payment rows whose
                    ' payment type has Vrsta 0.
                    DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where idplacanja in (select id from VrstePlacanja where Vrsta=0)and id in (Select ID from RacuniG where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ")", False, Nothing)
                Else
                    DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where idplacanja in (select id from VrstePlacanja where Vrsta=0)and id in (Select ID from RacuniG where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND " & "RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Operater=" & cboKonobar.SelectedValue & ")", False, Nothing)
                End If
            Else 'samo ja
                DT = SelectResult("Select sum(Iznos) as Uk from RacuniP where idplacanja in (select id from VrstePlacanja where Vrsta=0)and id in (Select ID from RacuniG where Konobar=" & myID & " AND RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ")", False, Nothing)
            End If
            If Not IsDBNull(DT.Rows(0)("Uk")) Then
                lblGotovina.Text = Format(DT.Rows(0)("Uk"), "#,##0.00")
            Else
                lblGotovina.Text = "0,00"
            End If
            DT = Nothing
            ' Scrolls so the newest receipt, last in the ID order, is visible.
            If dgvGlave.RowCount > 1 Then 'Prikaz kraja liste
                dgvGlave.FirstDisplayedScrollingRowIndex = dgvGlave.RowCount - 1
            End If

            ' Leaves no current cell after a refresh.
            dgvGlave.CurrentCell = Nothing


            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6 Then   'Market fiskal

                ' Runs one query per grid row; a row whose receipt has a MOL_BrojTransakcije of 0
                ' is painted red.
                For br As Integer = 0 To dgvGlave.RowCount - 1
                    Dim ds As DataTable

                    ds = modPCKasa.SelectResult("select MOL_BrojTransakcije from RacuniG where ID=" & dgvGlave.Rows(br).Cells("ID").Value, False, Nothing)

                    If ds.Rows(0)("MOL_BrojTransakcije") = 0 Then
                        dgvGlave.Rows(br).DefaultCellStyle.BackColor = Color.Red
                    End If
                Next
            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    ''' <summary>
    ''' Switches the Operater column between payment type names and operator names by querying each
    ''' row's receipt ID, so the cost grows with the number of rows.
    ''' </summary>
    Private Sub chkKonobar_Placanje_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKonobar_Placanje.CheckedChanged
        If chkKonobar_Placanje.Checked Then
            dgvGlave.Columns("Operater").HeaderText = My.Resources.Resources.Plaćanja0
            Dim i As Integer
            Dim DT As DataTable
            For i = 0 To dgvGlave.Rows.Count - 1
                DT = SelectResult("SELECT RacuniP.ID,RacuniP.Iznos,VrstePlacanja.Naziv from RacuniP LEFT Join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID=" & dgvGlave.Rows(i).Cells("ID").Value, False, Nothing)
                ' A receipt without payment rows keeps whatever the cell already held; two or more
                ' payment rows show the multiple-payments text instead of a name.
                If DT.Rows.Count > 0 Then
                    If DT.Rows.Count = 1 Then
                        dgvGlave.Rows(i).Cells("Operater").Value = DT.Rows(0)("Naziv")
                    Else
                        dgvGlave.Rows(i).Cells("Operater").Value = My.Resources.Resources.VIŠESTRUKO_PL
                    End If

                End If
            Next
        Else
            dgvGlave.Columns("Operater").HeaderText = "Blagajnik"
            Dim i As Integer
            Dim DT As DataTable
            For i = 0 To dgvGlave.Rows.Count - 1
                DT = SelectResult("SELECT ImeOperatera from RacuniG LEFT Join Operateri ON RacuniG.Operater=Operateri.ID where RacuniG.ID=" & dgvGlave.Rows(i).Cells("ID").Value, False, Nothing)
                ' A receipt missing from RacuniG is shown as "???".
                If DT.Rows.Count = 0 Then
                    dgvGlave.Rows(i).Cells("Operater").Value = "???"
                Else
                    dgvGlave.Rows(i).Cells("Operater").Value = DT.Rows(0)("ImeOperatera")
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Prints a copy of the selected receipt. The checks run in order: operator guard, permission,
    ''' open fiscal day, selection; any failure ends the handler before anything is sent or printed.
    ''' </summary>
    Private Sub btnKopija_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKopija.Click
        Dim datum_fiskalni As Date


        ' For operator ID 99999999 when myFiskalizirano is set, no copy is produced at all.
        If myID = 99999999 And myFiskalizirano Then
            Exit Sub
        End If


        'Provjera prava pristupa za ispis ra?una bez fiskalizacije
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then 'N?
            If Not DozvolaOK(Dozvola.KopijaFiskR, myID, True) Then Exit Sub
        Else 'NE N?
            If Not DozvolaOK(Dozvola.KopijaFiskR_O, myID, True) Then Exit Sub
        End If

        ' DatumZBO's result replaces the preset value; a result of 1 January 2000 is treated as no
        ' fiscal day being open.
        datum_fiskalni = DateSerial(2000, 1, 1)
        datum_fiskalni = DatumZBO()

        If datum_fiskalni = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            'Nastavi
        End If

        If dgvGlave.SelectedRows.Count = 0 Then
            Call Poruka(My.Resources.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
        ' On a fiscal register setup that has not been switched over, the copy goes to the
        ' register, and the handler ends after this block even when the printer type is neither 3
        ' nor 6.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then  'Fiskalna blagajna
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then  'StartCOM

                Try

                    Dim naredbaPrinteru As String
                    ' The StreamWriter appends to the send file under the SALJI folder, so earlier
                    ' commands stay in it.
                    Using datotekaSlanja As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True)

                        naredbaPrinteru = ""

                        ' The command is a fixed prefix followed by the selected receipt's Broj,
                        ' written as one CRLF-terminated line.
                        naredbaPrinteru = "D,1,______,_,__;1;1;" & dgvGlave.SelectedRows(0).Cells("Broj").Value
                        datotekaSlanja.Write(naredbaPrinteru & vbCrLf)

                        datotekaSlanja.Flush()

                        datotekaSlanja.Close()
                    End Using


                    ' Runs the configured printer program hidden with COM1, 115200 and the send
                    ' file as arguments, and waits for it to exit before continuing.
                    Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), AppWinStyle.Hide, True)

                Catch ex As Exception

                    moj_msgbox(ex.Message, My.Resources.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                End Try

            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then  'Market fiskal
                ' This register type is driven by receipt ID rather than receipt number.
                FiskalniIspisFiskalniRacun_6(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
            End If
            Exit Sub
        End If

        ' Returns one row per payment row of the receipt; only the first returned row is read
        ' below, so its payment Vrsta decides the print path.
        Dim Dtz As DataTable = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

        Dim A4_nove_cijene As Boolean = True
        ' Only an option value of exactly "0" turns off A4_nove_cijene, which is passed to both
        ' print routines.
        If read_opt(1, 219, False) = "0" Then A4_nove_cijene = False

        If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
            ' Even with A4 printing turned on, receipts whose first payment row has Vrsta 3 are
            ' printed through the receipt routine instead.
            If Dtz.Rows(0)("Vrsta") = 3 Then 'Kartica
                ' IIf turns the StolNaRacunu setting into the Boolean that controls the table on
                ' the copy; delivery and tax-free flags come from the receipt header.
                IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, A4_nove_cijene, False, False, True, False, "", Dtz.Rows(0)("Dostava"), Dtz.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

            Else
                IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), dgvGlave.SelectedRows(0).Cells("ID").Value, GetSetting(myEXEname, "Param", "BrKase", "0"), A4_nove_cijene, False)
            End If
        Else
            IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, A4_nove_cijene, False, False, True, False, "", Dtz.Rows(0)("Dostava"), Dtz.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

        End If
    End Sub
End Class
