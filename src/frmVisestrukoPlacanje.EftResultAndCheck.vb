' Adds a card-terminal (EFT) payment to the multi-payment grid and checks whether the payments
' entered settle the bill. DodajEFT rebuilds the grid's DataTable from the current rows plus one
' row parsed from the terminal reply, then rebinds dgv1, recalculates the remainder and calls
' Provjera. Provjera compares the sum of Iznos with nudIznosRacuna. It rejects an overpayment, or
' closes the form with mbCancel False once the sum matches, or in cash mode after filling the cash
' row with the difference. Rebinding raises dgv1_DataBindingComplete, which rewrites the amount on
' the row whose ID equals myIDMultiPlus.
Imports System.Data
Imports SmartPOS.modPCKasa
Imports System.Data.DataRow


Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

#Region "VARIJABLE"
    ''' <summary>
    ''' Cash-mode flag: Provjera takes the cash-difference path only when it is True, and DodajEFT
    ''' clears it after adding a card payment.
    ''' </summary>
    Private mNaplatiGotovina As Boolean
    ''' <summary>
    ''' Comma-separated payment-type IDs that a loyalty card may use, compared against the ID of the
    ''' first grid row in Provjera.
    ''' </summary>
    Private myDopustenaPlacanja As String
    ''' <summary>
    ''' Payment-type ID whose grid row gets myMultiPlusBon as its amount each time dgv1 finishes
    ''' data binding.
    ''' </summary>
    Private myIDMultiPlus As Long
    Private myMultiPlusBon As Decimal

#End Region
    
#Region "SUB"

    ''' <summary>
    ''' Expects fields separated by Chr(28): 0 terminal card name, 1 card number, 2 amount, 3
    ''' confirmation number, 4 approval number, 5 instalments, 6 delay. A reply with fewer than
    ''' seven fields makes the indexing throw, and the Catch shows that as an error message.
    ''' </summary>
    Private Sub DodajEFT(EFTRes As String)
        Dim tblVrstaPlac As DataTable = Nothing
        Dim tblTemp As DataTable = New DataTable
        Dim aEFTRes() As String

        ' An empty or "0" reply means there is nothing to add, so the grid is left untouched.
        If EFTRes = "" Or EFTRes = "0" Then Exit Sub

        aEFTRes = Split(EFTRes, Chr(28))
        Try
            'dohvatiti podatke iz vrsta placanja, treba ID, naziv, popust, vrsta
            tblVrstaPlac = SelectResult("Select ID, Naziv, Popust, Vrsta, NazivEFT from VrstePlacanja where NazivEFT = '" & Replace(aEFTRes(0), "'", "''") & "'", False, Nothing)
            ' An unknown card name adds no row. An empty name gets its own message, separate from
            ' the "not registered" message.
            If tblVrstaPlac.Rows.Count = 0 Then
                If Len(aEFTRes(0)) = 0 Then
                    moj_msgbox(My.Resources.KARTICA_NEMA_IDENTIFIKATOR_PRE, My.Resources.EFT_NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Else
                    moj_msgbox(My.Resources.KARTICA & aEFTRes(0) & My.Resources._NIJE_ZAVEDENA_U_SUSTAV, My.Resources.EFT_NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                End If
                Exit Sub
            End If

            'create or add datacolumn to table
            Dim yID As New DataColumn("ID", GetType(Int64))
            Dim yNaziv As New DataColumn("Naziv", GetType(String))
            Dim yPopust As New DataColumn("Popust", GetType(Decimal))
            Dim yIznos As New DataColumn("Iznos", GetType(Decimal))
            Dim yVrsta As New DataColumn("Vrsta", GetType(Integer))

            Dim yBrojKartice As New DataColumn("BrojKartice", GetType(String))
            Dim yBrojPotvrde As New DataColumn("BrojPotvrde", GetType(String))
            Dim yBrojOdobrenja As New DataColumn("BrojOdobrenja", GetType(String))
            Dim yBrojRata As New DataColumn("BrojRata", GetType(String))
            Dim yOdgoda As New DataColumn("Odgoda1", GetType(String))
            Dim yNazivEFT As New DataColumn("NazivEFT", GetType(String))
            Dim yCodSifra As New DataColumn("Sifra", GetType(String))
            Dim yObaveznaIdentifikacija As New DataColumn("ObaveznaIdentifikacija", GetType(Boolean))

            'add column to table
            tblTemp.Columns.Add(yID)
            tblTemp.Columns.Add(yNaziv)
            tblTemp.Columns.Add(yPopust)
            tblTemp.Columns.Add(yIznos)
            tblTemp.Columns.Add(yVrsta)
            tblTemp.Columns.Add(yBrojKartice)
            tblTemp.Columns.Add(yBrojPotvrde)
            tblTemp.Columns.Add(yBrojOdobrenja)
            tblTemp.Columns.Add(yBrojRata)
            tblTemp.Columns.Add(yOdgoda)
            tblTemp.Columns.Add(yNazivEFT)
            tblTemp.Columns.Add(yCodSifra)
            tblTemp.Columns.Add(yObaveznaIdentifikacija)

            'dodati podatke već unesenih
            For x As Integer = 0 To dgv1.RowCount - 1
                Dim drNew As DataRow = tblTemp.NewRow
                drNew("ID") = dgv1.Rows(x).Cells("ID").Value
                drNew("Naziv") = dgv1.Rows(x).Cells("Naziv").Value
                drNew("Popust") = dgv1.Rows(x).Cells("Popust").Value
                ' A cell holding Nothing becomes 0. In the string columns below it is stored as
                ' "0".
                drNew("Iznos") = IIf(IsNothing(dgv1.Rows(x).Cells("Iznos").Value), 0, dgv1.Rows(x).Cells("Iznos").Value)
                drNew("Vrsta") = dgv1.Rows(x).Cells("Vrsta").Value
                drNew("BrojKartice") = IIf(IsNothing(dgv1.Rows(x).Cells("BrojKartice").Value), 0, dgv1.Rows(x).Cells("BrojKartice").Value)
                drNew("BrojPotvrde") = IIf(IsNothing(dgv1.Rows(x).Cells("BrojPotvrde").Value), 0, dgv1.Rows(x).Cells("BrojPotvrde").Value)
                drNew("BrojOdobrenja") = IIf(IsNothing(dgv1.Rows(x).Cells("BrojOdobrenja").Value), 0, dgv1.Rows(x).Cells("BrojOdobrenja").Value)
                drNew("BrojRata") = IIf(IsNothing(dgv1.Rows(x).Cells("BrojRata").Value), 0, dgv1.Rows(x).Cells("BrojRata").Value)
                drNew("Odgoda1") = IIf(IsNothing(dgv1.Rows(x).Cells("Odgoda1").Value), 0, dgv1.Rows(x).Cells("Odgoda1").Value)
                drNew("NazivEFT") = dgv1.Rows(x).Cells("NazivEFT").Value
                drNew("Sifra") = dgv1.Rows(x).Cells("Sifra").Value
                drNew("ObaveznaIdentifikacija") = dgv1.Rows(x).Cells("ObaveznaIdentifikacija").Value
                tblTemp.Rows.Add(drNew)
            Next

            'dodati iznos od EFT
            Dim dr As DataRow = tblTemp.NewRow 'pripremiti record
            dr("ID") = tblVrstaPlac.Rows(0)("ID")
            dr("Naziv") = tblVrstaPlac.Rows(0)("Naziv")
            dr("Popust") = tblVrstaPlac.Rows(0)("Popust")
            ' The amount arrives as text and is converted by the Decimal column, so a non-numeric
            ' amount throws and ends in the Catch.
            dr("Iznos") = IIf(IsNothing(aEFTRes(2)), 0, aEFTRes(2)) 'iznos
            dr("Vrsta") = tblVrstaPlac.Rows(0)("Vrsta")
            dr("BrojKartice") = IIf(IsNothing(aEFTRes(1)), 0, aEFTRes(1))
            dr("BrojPotvrde") = IIf(IsNothing(aEFTRes(3)), 0, aEFTRes(3))
            dr("BrojOdobrenja") = IIf(IsNothing(aEFTRes(4)), 0, aEFTRes(4))
            dr("BrojRata") = IIf(IsNothing(aEFTRes(5)), 0, aEFTRes(5))
            dr("Odgoda1") = IIf(IsNothing(aEFTRes(6)), 0, aEFTRes(6))
            dr("NazivEFT") = tblVrstaPlac.Rows(0)("NazivEFT")
            dr("Sifra") = ""
            ' 0 assigned to the Boolean column is stored as False.
            dr("ObaveznaIdentifikacija") = 0

            tblTemp.Rows.Add(dr) ' dodati record
            ' podesiti vrijednosti u kontrolama
            nudPrimljeniIznos.Value = IIf(IsNothing(aEFTRes(2)), 0, aEFTRes(2))

            'popunjavanje grida
            dgv1.DataSource = tblTemp
            EnableKontrole()
            ' Scrolls so the newly added last row is visible. Grids with one row need no
            ' scrolling.
            If dgv1.RowCount > 1 Then dgv1.FirstDisplayedScrollingRowIndex = dgv1.RowCount - 1
            ' Lets pending UI messages run so the rebound grid is up to date before the remainder
            ' is recalculated.
            My.Application.DoEvents()
            IzracunajPreostaliIznos() 'izračun preostalog iznosa
            dgv1.ClearSelection() 'makni sve selektirane redove u gridu
            ' Card payments must not take the cash-difference path in Provjera, which would
            ' rewrite the cash row.
            mNaplatiGotovina = False
            nudPreostaliIznos.Focus()
            nudPreostaliIznos.Select(0, 20)
            ' 999 means no particular row, so an overpayment only shows the message and no row is
            ' zeroed.
            Provjera(999)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_DODAVANJU_EFT_PLAĆA & vbNewLine & ex.Message, My.Resources.EFT_PLAĆANJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' mgridindex is the grid row to zero when the total exceeds the bill, and 999 means none.
    ''' Closing the form is the success path. Every other outcome leaves it open.
    ''' </summary>
    Private Sub Provjera(Optional ByVal mgridindex As Integer = 999)
        Dim nSumaIznosa As Decimal = 0D
        Dim nRazlika As Decimal

        For i As Integer = 0 To dgv1.RowCount - 1
            nSumaIznosa += dgv1.Rows(i).Cells("Iznos").Value
        Next

        ' A bill amount of 0 disables the overpayment check. With bill 100 and rows 60 and 50, the
        ' sum of 110 is rejected.
        If nSumaIznosa > nudIznosRacuna.Value And nudIznosRacuna.Value > 0 Then
            moj_msgbox(My.Resources.UNIJELI_STE_PREVELIKI_IZNOS, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' After zeroing the offending row the sum is recomputed, so the remaining amount
            ' reflects only the rows still kept.
            If mgridindex <> 999 Then
                dgv1.Rows(mgridindex).Cells("Iznos").Value = 0
                nudPrimljeniIznos.Value = 0D
                nSumaIznosa = 0
                For i As Integer = 0 To dgv1.RowCount - 1
                    nSumaIznosa += dgv1.Rows(i).Cells("Iznos").Value
                Next
                nudPreostaliIznos.Value = nudIznosRacuna.Value - nSumaIznosa
            End If
        Else
            If mNaplatiGotovina = False Then
                ' Needs an exact match: with bill 100.00, rows 60 and 40 close the form, while 60
                ' alone leaves it open.
                If nSumaIznosa = nudIznosRacuna.Value Then
                    ' In working mode "0" the whole-bill discount is passed back to frmKasa before
                    ' closing.
                    If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                        frmKasa.nudPopustCijeliRacun.Value = nudPopustCijeliRacun.Value
                    End If
                    mbCancel = False
                    Me.Close()
                End If
            End If

            If mNaplatiGotovina = True Then
                nRazlika = 0D
                ' nRazlika is what cash must still cover. With bill 100 and non-cash rows of 60,
                ' it is 40.
                nRazlika = nudIznosRacuna.Value - nSumaIznosa
                If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
                    'provjeri ovlast prije nočište loyality bodova
                    Dim xOvlast As Boolean = False
                    ' The permission check runs only when the loyalty button carries a Tag, and
                    ' only the first grid row's ID is tested against the allowed list.
                    If frmRacunSplit_1024.btnLoyality.Tag <> "" Then
                        Dim xdOvlasti() As String = Split(myDopustenaPlacanja, ",")
                        For i As Integer = 0 To xdOvlasti.Length - 1
                            If dgv1.Rows(0).Cells("ID").Value = xdOvlasti(i) Then
                                xOvlast = True
                                Exit For
                            End If
                        Next
                        If xOvlast = False Then
                            moj_msgbox(My.Resources.KARTICA_NEMA_OVLASTI_ZA_OVU_VR, My.Resources.NAPLATA_LOYALITY_KARTICOM, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If
                If lblTrgovina.Text = "1" Then
                    ' Change is shown only when the remaining field exceeds the cash difference.
                    ' With remaining 50 and difference 40, the change form shows "10.00".
                    If nudPreostaliIznos.Value - nRazlika > 0D And nRazlika <> 0D Then
                        frmIzvrat.lblPovrat.Text = Format((nudPreostaliIznos.Value - nRazlika), "#,##0.00")
                        frmIzvrat.ShowDialog()
                    End If
                End If

                ' The Vrsta 0 payment type supplies the cash row's ID, name and discount. If no
                ' such type exists, an error is shown and the form stays open.
                Dim tbl As DataTable = SelectResult("Select * from VrstePlacanja where Vrsta = 0", False, Nothing)
                If tbl.Rows.Count > 0 Then

                    ' Only the first row with Vrsta 0 is overwritten with the rounded difference.
                    ' If no row has Vrsta 0, the grid is unchanged but the form still closes.
                    For x As Integer = 0 To dgv1.Rows.Count - 1
                        If dgv1.Rows(x).Cells("Vrsta").Value = 0 Then
                            dgv1.Rows(x).Cells("ID").Value = tbl.Rows(0)("ID")
                            dgv1.Rows(x).Cells("Naziv").Value = tbl.Rows(0)("Naziv")
                            dgv1.Rows(x).Cells("Popust").Value = tbl.Rows(0)("Popust")
                            dgv1.Rows(x).Cells("Iznos").Value = Math.Round(nRazlika, 2)
                            dgv1.Rows(x).Cells("Vrsta").Value = 0
                            dgv1.Rows(x).Cells("BrojKartice").Value = 0
                            dgv1.Rows(x).Cells("BrojPotvrde").Value = 0
                            dgv1.Rows(x).Cells("BrojOdobrenja").Value = 0
                            dgv1.Rows(x).Cells("BrojRata").Value = 0
                            dgv1.Rows(x).Cells("Odgoda1").Value = 0
                            dgv1.Rows(x).Cells("NazivEFT").Value = ""
                            dgv1.Rows(x).Cells("Sifra").Value = ""
                            dgv1.Rows(x).Cells("ObaveznaIdentifikacija").Value = False
                            ' ID keeps the payment-type ID read from tbl above.
                            dgv1.Rows(x).Cells("ID").Value = tbl.Rows(0)("ID")
                            ' Marks the rewritten cash row as chosen in the Odabir column.
                            dgv1.Rows(x).Cells("Odabir").Value = True  'default selected
                            Exit For
                        End If
                    Next

                    If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                        frmKasa.nudPopustCijeliRacun.Value = nudPopustCijeliRacun.Value
                    End If
                    mbCancel = False
                    Me.Close()
                Else
                    moj_msgbox(My.Resources.U_MATIČNIM_PODACIMA_NE_POSTOJI, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If
    End Sub

    Private Sub dgv1_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgv1.DataBindingComplete
        'postavi iznos za ID multiplusa
        For r As Integer = 0 To dgv1.RowCount - 1
            If myIDMultiPlus = dgv1.Rows(r).Cells("ID").Value Then
                dgv1.Rows(r).Cells("Iznos").Value = myMultiPlusBon
            End If
        Next
    End Sub

    Private Sub dgv1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgv1.KeyDown
        ' Enter finalises the payment: VisestrukoBIH runs only for a fiscal register that is not
        ' switched, with printer setting "3", and every other case runs VisestrukoHR.
        If e.KeyCode = Keys.Enter Then
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    VisestrukoBIH()
                Else
                    VisestrukoHR()
                End If
            Else
                VisestrukoHR()
            End If
        End If
    End Sub
#End Region
End Class
