' Lists the closed receipts of one register for one Z number and year, shows payment totals, and
' lets the user open a receipt in a detail form or play a call recording linked to it. Prikaz
' builds the header query from the type filter in cboVrsta, the operator in cboKonobar and
' permission 257, binds the result to dgvGlave, then runs two sum queries into lblUkPromet and
' lblGotovina. The MT and BrKase settings, lblZ and the year of lblDatumObracuna bound every
' query. The grid click handler checks several conditions on the selected receipt before passing
' its ID, date, Z and chkFunk state to frmMojiRacuniZaklj_Detalji_1024 and closing this form.
' chkKonobar_Placanje rewrites the Operater column in place, with one query per grid row.
Partial Public Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the grid and both totals; any exception along the way is shown in a message box,
    ''' leaving whatever was already assigned before the failure.
    ''' </summary>
    Public Sub Prikaz()
        Try
            Dim dt As DataTable = Nothing
            ' TJoin is appended after the outer join to Operateri, so it acts on the outer rows.
            ' TJoin1, TJoin2 and whereKupac go inside the inner WHERE. Index 0, or any index not
            ' handled below, leaves all four empty, so no extra filter is added.
            Dim TJoin, TJoin1, TJoin2, whereKupac As String
            Dim dtTMP As Data.DataTable
            TJoin = ""
            TJoin1 = ""
            TJoin2 = ""
            whereKupac = ""

            ' The header is reset on every call because the Dostava branch below renames it.
            dgvGlave.Columns("Stol").HeaderText = My.Resources.Stol_Dostava

            ' Keeps headers whose Storno is 0 and whose StornoVezaID is set.
            If cboVrsta.SelectedIndex = 1 Then '"Storno"
                TJoin2 = " and MPRGlava.Storno = 0 and MPRGlava.StornoVezaID <> 0 "
            ElseIf cboVrsta.SelectedIndex = 2 Then '"Povrat"
                ' The join to MPRStavke yields one row per item with a negative Kolicina. The
                ' GROUP BY folds these back to one row per receipt, so its column list must match
                ' the outer SELECT list.
                TJoin = " inner join MPRStavke on x.ID = MPRStavke.ID WHERE MPRStavke.Kolicina < 0 GROUP By X.Id, X.Broj, X.BrojHEX, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera, X.IDPoziva "
                TJoin2 = " and MPRGlava.Storno = 0 and MPRGlava.StornoVezaID <> 0 "
            ElseIf cboVrsta.SelectedIndex = 3 Then '"Popust"
                ' Same folding as above, but for receipts that have at least one item with a
                ' nonzero Popust.
                TJoin = " inner join MPRStavke on x.ID = MPRStavke.ID WHERE MPRStavke.Popust <> 0 GROUP By X.Id, X.Broj, X.BrojHEX, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera, X.IDPoziva "
            ElseIf cboVrsta.SelectedIndex = 4 Then 'Dostava
                TJoin1 = " and MPRGlava.Dostava <> 0 "
                dgvGlave.Columns("Stol").HeaderText = My.Resources.Dostava
            ElseIf cboVrsta.SelectedIndex = 5 Then 'Kupac
                ' Keeps receipts with a Kupac set and BrojR1 equal to 0.
                whereKupac = " and MPRGlava.Kupac <> 0 and MPRGlava.BrojR1 = 0 "
            End If


            ' The label text is parsed with the current culture; text that does not parse throws
            ' into the catch. The year filters Godina, so rows with the same Z number from other
            ' years are excluded.
            Dim datum = Convert.ToDateTime(lblDatumObracuna.Text)
            Dim godina As Integer = datum.Year

            ' With permission 257 the user sees every operator, or only the one chosen when
            ' cboKonobar is not 0. Without it, only rows whose Konobar equals myID are shown, and
            ' the cboVrsta filters are not applied in that branch.
            If DozvolaOK(257, myID, True) Then
                If cboKonobar.SelectedValue = 0 Then
                    ' The inner query sums every MPRPlacanja row of a header, so a receipt paid in
                    ' two parts shows one combined Iznos. BrojHEX shows BrRacuna as six hex
                    ' digits; for example, 255 becomes 0000FF.
                    dt = SelectResult("Select X.Id, X.Broj, X.BrojHEX, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera as Operater,x.IDPoziva from " & _
                        " (Select MPRGlava.ID,BrRacuna as Broj,CONVERT(char(6), CONVERT(VARBINARY(3),brracuna), 2) as BrojHEX, " & _
                        " Sat, Operater, SUM(MPRPlacanja.Iznos) as Iznos, Stol, IDPoziva from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID WHERE MPRGlava.MT=" & _
                        GetSetting(myEXEname, "Param", "MT", 0) & " AND " & _
                        " MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                        TJoin2 & _
                        TJoin1 & _
                        whereKupac & _
                        " and MPRGlava.Z=" & lblZ.Text & _
                        " and MPRGlava.Godina=" & godina & _
                        " GROUP By MPRGlava.ID,MPRGlava.Popust,BrRacuna,Sat,Stol,Operater,IDPoziva) X " & _
                        " Left JOIN Operateri on X.Operater=Operateri.ID " & _
                        TJoin & _
                        " order by X.ID", False, Nothing)
                Else
                    ' Same as the query above, with an added filter on the Operater chosen in
                    ' cboKonobar.
                    dt = SelectResult("Select X.Id, X.Broj, X.BrojHEX, X.Sat, X.Iznos, X.Stol, Operateri.ImeOperatera as Operater,x.IDPoziva" & _
                        " from " & _
                        "(Select MPRGlava.ID,BrRacuna as Broj,CONVERT(char(6), CONVERT(VARBINARY(3),brracuna), 2) as BrojHEX," & _
                        " Sat, Operater, SUM(MPRPlacanja.Iznos) as Iznos, Stol,IDPoziva from" & _
                        " MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID" & _
                        " WHERE MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                        " AND " & _
                        " MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                        TJoin2 & _
                        TJoin1 & _
                        whereKupac & _
                        " and MPRGlava.Operater=" & cboKonobar.SelectedValue & _
                        " and MPRGlava.Z=" & lblZ.Text & _
                        " and MPRGlava.Godina=" & godina & _
                        " GROUP By MPRGlava.ID,MPRGlava.Popust,BrRacuna,Sat,Stol,Operater,IDPoziva) X " & _
                        " Left JOIN Operateri on X.Operater=Operateri.ID " & _
                        TJoin & _
                        " order by X.ID", False, Nothing)
                End If
            Else
                ' This branch filters on MPRGlava.Konobar, while the sum queries in the other
                ' branches filter on Operater.
                dt = SelectResult("Select X.Id, X.Broj, X.BrojHEX, X.Sat, X.Iznos,X.Stol, " & _
                    " Operateri.ImeOperatera as Operater,x.IDPoziva from " & _
                    " (Select MPRGlava.ID,BrRacuna as Broj,CONVERT(char(6), CONVERT(VARBINARY(3),brracuna), 2) as BrojHEX, " & _
                    " Sat, Operater, SUM(MPRPlacanja.Iznos) as Iznos, Stol,IDPoziva from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID WHERE MPRGlava.Konobar=" & myID & _
                    " AND MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                    " AND " & _
                    " MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                    " and MPRGlava.Z=" & lblZ.Text & _
                    " and MPRGlava.Godina=" & godina & _
                    " GROUP By MPRGlava.ID,MPRGlava.Popust,BrRacuna,Sat,Stol,Operater,IDPoziva) X " & _
                    " Left JOIN Operateri on X.Operater=Operateri.ID " & _
                    " order by X.ID", False, Nothing)
            End If

            dgvGlave.DataSource = dt
            '***************************SUMA U VEL*****************
            If DozvolaOK(257, myID, True) Then
                If cboKonobar.SelectedValue = 0 Then
                    dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where id in (Select ID from MPRGlava" & _
                                        " where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
                Else
                    dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where id in (Select ID from MPRGlava" & _
                                        " where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and Operater=" & cboKonobar.SelectedValue & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
                End If
            Else
                dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where id in (Select ID from MPRGlava" & _
                                        " where Konobar=" & myID & _
                                        " AND MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
            End If
            ' SUM over no matching rows still returns one row with a NULL value, which is shown as
            ' "0,00" rather than formatted.
            If Not IsDBNull(dt.Rows(0)("Uk")) Then
                lblUkPromet.Text = Format(dt.Rows(0)("Uk"), "#,##0.00")
            Else
                lblUkPromet.Text = "0,00"
            End If

            '***************************SUMA GOTOVINE*****************
            If DozvolaOK(257, myID, True) Then
                If cboKonobar.SelectedValue = 0 Then
                    ' Only payments whose IDPlacanja points to a VrstePlacanja row with Vrsta 0
                    ' are summed.
                    dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where idplacanja in (select id from VrstePlacanja where Vrsta=0)" & _
                                        "and id in (Select ID from MPRGlava" & _
                                        " where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
                Else
                    dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where idplacanja in (select id from VrstePlacanja where Vrsta=0)" & _
                                        "and id in (Select ID from MPRGlava" & _
                                        " where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and Operater=" & cboKonobar.SelectedValue & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
                End If
            Else
                ' Non-permitted users see only their own Konobar receipts in this total, matching
                ' the grid query.
                dt = SelectResult("Select sum(Iznos) as Uk" & _
                                        " from MPRPlacanja" & _
                                        " where idplacanja in (select id from VrstePlacanja where Vrsta=0)" & _
                                        "and id in (Select ID from MPRGlava" & _
                                        " where Konobar=" & myID & _
                                        " AND MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", 0) & _
                                        " AND MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", 0) & _
                                        " and MPRGlava.Z=" & lblZ.Text & _
                                        " and MPRGlava.Godina=" & godina & ")", False, Nothing)
            End If
            ' Same NULL handling as the first total, for lblGotovina.
            If Not IsDBNull(dt.Rows(0)("Uk")) Then
                lblGotovina.Text = Format(dt.Rows(0)("Uk"), "#,##0.00")
            Else
                lblGotovina.Text = "0,00"
            End If
            dt = Nothing

            ' Rows come ordered by X.ID, so scrolling to the last row brings the highest ID into
            ' view. With zero or one row there is nothing to scroll.
            If dgvGlave.RowCount > 1 Then
                Me.dgvGlave.FirstDisplayedScrollingRowIndex = Me.dgvGlave.RowCount - 1
            End If
            ' Clearing the current cell avoids starting with a highlighted row.
            dgvGlave.CurrentCell = Nothing

            ' Rows are tagged only when FiskalnaBlagajna is "1" and FiskalniPrinter is 6. Each
            ' grid row costs one extra query, and rows whose MOL_BrojTransakcije is 0 are painted
            ' red.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6 Then
                Dim i As Integer
                For i = 0 To dgvGlave.RowCount - 1
                    dtTMP = SelectResult("select MOL_BrojTransakcije from MprGlava where ID=" & dgvGlave.Rows(i).Cells("ID").Value, False, Nothing)
                    If dtTMP.Rows(0)("MOL_BrojTransakcije") = 0 Then
                        dgvGlave.Rows(i).DefaultCellStyle.BackColor = Color.Red
                    End If
                Next
            End If

        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Handles two clickable columns: "info" leads to the detail form after a chain of checks, and
    ''' "play" loads a recording when the telephone link setting is on.
    ''' </summary>
    Private Sub dgvGlave_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGlave.CellContentClick

        ' The MT setting defaults to "1" here. When MTZatvoreno reports true, no click is
        ' processed at all.
        If MTZatvoreno(CLng(GetSetting(myEXEname, "Param", "MT", "1"))) Then
            moj_msgbox(My.Resources.OPREZ & vbNewLine & vbNewLine & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else

            ' Header cells report RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then Exit Sub
            If dgvGlave.Rows(e.RowIndex).Cells("info").ColumnIndex = e.ColumnIndex Then
                If myID = 99999999 And myFiskalizirano = True Then Exit Sub
                ' NacinRada "0" requires permission 349; any other value requires 237.
                If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then 'Mala birtija
                    If Not DozvolaOK(349, myID, True) Then Exit Sub
                Else
                    If Not DozvolaOK(237, myID, True) Then
                        Exit Sub
                    End If
                End If

                ' The initial value is overwritten at once; 2000-01-01 is the value compared below
                ' to detect that DatumZBO found no open fiscal date.
                Dim DatumK As DateTime = DateSerial(2000, 1, 1)

                DatumK = DatumZBO()

                If DatumK = DateSerial(2000, 1, 1) Then
                    moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                Dim dt As Data.DataTable = Nothing


                ' The receipt ID is read from SelectedRows(0), not from e.RowIndex.
                dt = SelectResult("Select Storno from MPRGlava where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

                ' A receipt with a nonzero Storno cannot be opened for changes.
                If dt.Rows(0)("Storno") <> 0 Then
                    moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_STORNIRAN, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Zero or negative totals are rejected, which also blocks receipts whose summed
                ' payments net to a refund.
                If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                    Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
                    Exit Sub
                End If

                ' Returns one row per payment of the receipt, with its type's Vrsta and
                ' MultiPlusCard flag.
                dt = SelectResult(" Select VrstePlacanja.Vrsta,VrstePlacanja.MultiPlusCard from MPRPlacanja" & _
                " inner join VrstePlacanja on VrstePlacanja.ID = MPRPlacanja.IDPlacanja where MPRPlacanja.ID =" & _
                dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

                If dt.Rows.Count > 0 Then

                    ' Any single payment flagged MultiPlusCard blocks the change, even if other
                    ' payments are not flagged.
                    For n As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(n)("MultiPlusCard") = True Then

                            moj_msgbox(My.Resources.NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ, My.Resources.PROMJENA_VRSTE_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Next

                    ' Only the first payment row's Vrsta is checked; values 2 to 5 block the
                    ' change.
                    If dt.Rows(0)("Vrsta") = 2 Or dt.Rows(0)("Vrsta") = 3 Or dt.Rows(0)("Vrsta") = 4 Or dt.Rows(0)("Vrsta") = 5 Then
                        moj_msgbox(My.Resources.NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ0 & vbNewLine & vbNewLine & My.Resources.RAČUNE_KOJI_SU_NAPLAĆENI_GOTOV, My.Resources.PROMJENA_VRSTE_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    ' The receipt ID, date, Z and checkbox are set on the detail form's default
                    ' instance before Show, then this form closes.
                    frmMojiRacuniZaklj_Detalji_1024.nudIDRacuna.Value = dgvGlave.SelectedRows(0).Cells("ID").Value
                    frmMojiRacuniZaklj_Detalji_1024.lblDatumObracuna.Text = lblDatumObracuna.Text
                    frmMojiRacuniZaklj_Detalji_1024.lblZ.Text = lblZ.Text
                    frmMojiRacuniZaklj_Detalji_1024.chkFunk.Checked = chkFunk.Checked
                    frmMojiRacuniZaklj_Detalji_1024.Show()
                    Me.Close()
                Else
                    ' Reached when the receipt has no MPRPlacanja rows.
                    moj_msgbox(My.Resources.ZA_ODABRANI_RAČUN_NE_POSTOJI_P, My.Resources.MOJI_RAČUNI, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If

            End If

            ' The "play" column is handled only when PovezanoSTelCentralom is "1".
            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                If dgvGlave.Rows(e.RowIndex).Cells("play").ColumnIndex = e.ColumnIndex Then
                    If dgvGlave.RowCount = 0 Then Exit Sub
                    Try
                        ' The file path is PutanjaPozivi, a backslash, the IDPoziva value and
                        ' ".WAV"; for example, folder D:\Pozivi and ID 42 give D:\Pozivi\42.WAV.
                        ' Any error here is shown with its message instead of reaching the caller.
                        If dgvGlave.SelectedRows(0).Cells("IDPoziva").Value <> "" Then
                            If GetSetting(myEXEname, "Param", "PutanjaPozivi", "") <> "" Then
                                WMP.URL = GetSetting(myEXEname, "Param", "PutanjaPozivi", "") & "\" & dgvGlave.SelectedRows(0).Cells("IDPoziva").Value & ".WAV"
                            End If
                        End If
                    Catch ex As Exception
                        moj_msgbox(My.Resources.GREŠKA_PRI_PRESLUŠAVANJU_DATOT & vbNewLine & vbNewLine & ex.Message, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches the Operater column between payment type names and operator names by overwriting
    ''' cell values row by row; a later Prikaz call rebinds the grid with operator names again.
    ''' </summary>
    Private Sub chkKonobar_Placanje_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKonobar_Placanje.CheckedChanged
        If chkKonobar_Placanje.Checked = True Then
            dgvGlave.Columns("Operater").HeaderText = My.Resources.Plaćanja

            Dim dtTMP As DataTable, i As Integer

            For i = 0 To dgvGlave.Rows.Count - 1
                ' The left join keeps payments whose IDPlacanja has no VrstePlacanja row; their
                ' Naziv is then NULL.
                dtTMP = SelectResult("SELECT MPRPlacanja.ID,MPRPlacanja.Iznos,VrstePlacanja.Naziv from MPRPlacanja LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID=" & dgvGlave.Rows(i).Cells("ID").Value, False, Nothing)
                If dtTMP.Rows.Count > 0 Then
                    ' One payment shows its type name, several show the multiple-payment text, and
                    ' a receipt with no payments keeps its current cell value.
                    If dtTMP.Rows.Count = 1 Then
                        dgvGlave.Rows(i).Cells("Operater").Value = dtTMP.Rows(0)("Naziv")
                    Else
                        dgvGlave.Rows(i).Cells("Operater").Value = My.Resources.VIŠESTRUKO_PL
                    End If
                End If
            Next
        Else
            dgvGlave.Columns("Operater").HeaderText = My.Resources.Blagajnik
            Dim dtTMP As DataTable, i As Integer

            For i = 0 To dgvGlave.Rows.Count - 1
                ' Restores operator names per row; "???" marks a receipt ID with no MPRGlava row,
                ' while a missing operator yields a NULL name through the left join.
                dtTMP = SelectResult("SELECT ImeOperatera from MPRGlava LEFT Join Operateri ON MPRGlava.Operater=Operateri.ID where MPRGlava.ID=" & dgvGlave.Rows(i).Cells("ID").Value, False, Nothing)
                If dtTMP.Rows.Count = 0 Then
                    dgvGlave.Rows(i).Cells("Operater").Value = "???"
                Else
                    dgvGlave.Rows(i).Cells("Operater").Value = dtTMP.Rows(0)("ImeOperatera")
                End If
            Next
        End If
    End Sub

End Class
