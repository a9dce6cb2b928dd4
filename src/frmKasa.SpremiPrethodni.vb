' Saves the pending item line of the cash-register receipt to the database and prints it. A
' version check, an article check and a stock check come first. A new receipt gets a RacuniG
' header with the next number in its sequence. The item row, an optional tax row and the article's
' identifier rows are then written in one transaction on myConnection, kept in the shared
' mTransaction. After a commit, a negative quantity can ask for a reason. The line is printed only
' after a commit, and the pending fields are cleared in every case.
Imports System.Data.SqlClient

Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early without touching the database when another version is running, no article is
    ''' chosen or ImaNaZalihi rejects the quantity.
    ''' </summary>
    Sub SpremiPrethodni()
        If PostojiNovaVerzija() = True Then
            moj_msgbox("POSTOJI RAZLIČITA VERZIJA KASE!" & vbNewLine & vbNewLine & _
                       "APLIKACIJA ĆE SE UGASITI!" & vbNewLine & vbNewLine & "MOLIM VAS POKRENITE KASU PONOVNO.", "PAŽNJA!", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)
            Application.Exit()
            Exit Sub
        End If
        If nudPR_IDArtikla.Value = 0 Then Exit Sub
        If ImaNaZalihi(Convert.ToDecimal(txtPrKolicina.Text), nudPR_IDArtikla.Value) = False Then Exit Sub
        Dim cmd As SqlCommand
        Dim SQL As String = ""
        Dim dtNezK As DataTable = Nothing
        ' Captured before the header insert overwrites nudIDRacuna, so the Catch block still knows
        ' whether a header was created here.
        Dim NoviRacun As Boolean = (nudIDRacuna.Value = 0)
        ' Taken before saving so the printed line number matches the BrStavke value inserted
        ' below, which is also the grid row count plus one.
        Dim BrStavkeIspis As Integer = dgvKasa.RowCount + 1
        Dim Spremljeno As Boolean = False


        ' The command starts with whatever mTransaction holds now; its Transaction is reassigned
        ' once a new transaction begins below.
        cmd = New SqlCommand(SQL, myConnection, mTransaction)
        Dim DatZBO As DateTime = DatumZBO()
        Dim ZBR As Long = ZBO(Year(DatumZBO), nudMT.Value, nudBrKase.Value)
        ' For the first line of a new receipt, the company header is printed before anything is
        ' saved, so it is printed even if the save later fails.
        If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
            If nudIDRacuna.Value = 0 Then
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0" Then
                    POSIspis(ZaglavljeFirme(-1, False, False, False, False), False, "")
                End If
            End If
        End If
        Try
#Region " ************* Racuni Gornji *****************"

            If nudIDRacuna.Value = 0 Then
                ' The setting string converts to Boolean, so "0" gives False and "1" gives True.
                Dim ResetBroja As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
                Dim BR As Long
                Dim LastBr As Long

                SQL = "SELECT MAX(BrRacuna) AS Broj" & _
                      " FROM RacuniG" & _
                      " WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & Year(DatZBO) & ")"

                dtNezK = SelectResult(SQL, False, Nothing)
                ' A NULL maximum means no receipt exists yet for this location, register and year,
                ' so numbering starts at 1.
                If IsDBNull(dtNezK.Rows(0).Item("Broj")) = True Then BR = 1 Else BR = dtNezK.Rows(0).Item("Broj") + 1

                ' And binds tighter than Or, so this runs only when BR is 1 and either resetting
                ' is off, the register is fiscalised, or the Drzava setting is "2"; numbering then
                ' continues from the highest number in MprGlava.
                If ResetBroja = False And BR = 1 Or (BR = 1 And myFiskalizirano = True) _
                 Or (BR = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                    SQL = "SELECT MAX(BrRacuna) AS Broj" & _
                          " FROM MprGlava" & _
                          " WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & Year(DatZBO) & ")"

                    dtNezK = SelectResult(SQL, False, Nothing)
                    dtNezK = SelectResult(SQL, False, Nothing)
                    If IsDBNull(dtNezK.Rows(0).Item("Broj")) = True Then BR = 1 Else BR = dtNezK.Rows(0).Item("Broj") + 1

                End If

                ' The transaction starts only after the read-only number lookups, so everything
                ' from the header insert to the last identifier row commits or rolls back
                ' together.
                mTransaction = myConnection.BeginTransaction()
                cmd.Transaction = mTransaction

                ' Builds an 18-digit number from zero-padded strings joined by +: 3 digits of MT,
                ' 2 of the year, 3 of the register, 3 of the next Z and 7 of BR. For MT 12,
                ' register 1, next Z 5 and BR 37 this gives "012", the year digits, "001", "005"
                ' and "0000037", and the result is stored as a Long.
                LastBr = Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") + _
                         Microsoft.VisualBasic.Strings.Mid(CStr(Year(DatZBO)), 3, 2).ToString.PadLeft(2, "0") + _
                         Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") + _
                         (Zadnji_Z(Year(DatZBO)) + 1).ToString.PadLeft(3, "0") + _
                         Microsoft.VisualBasic.Right(CStr(BR), 7).ToString.PadLeft(7, "0")


                ' Datum joins the picker's date with the current time. Kupac, BrojR1 and Popust
                ' start at 0, and USusPDV is 1 whenever mSUSPDV is nonzero. The trailing SELECT
                ' returns the new identity in the same batch.
                SQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO,IDOrg,Sank,USusPDV) " & _
                      "VALUES (" & _
                      Year(DatZBO) & "," & _
                      nudMT.Value & "," & _
                      nudBrKase.Value & "," & _
                      Zadnji_Z(Year(DatZBO)) + 1 & "," & _
                      BR & ",'" & _
                      Format(dtpDatum.Value, "yyyy-MM-dd ") & _
                      Format(Date.Now, "HH:mm:ss") & "','" & _
                      Format(Date.Now, "HH:mm:ss") & "','" & _
                      Format(Date.Now, "yyyy-MM-dd") & "'," & _
                      myID & ",0,0,0," & ZBR & "," & LastBr & "," & _
                      GetSetting(myEXEname, "Param", "SankSkladiste", 0) & "," & IIf(mSUSPDV = 0, 0, 1) & "); " & _
                      "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

                cmd.CommandText = SQL
                ' From here on, the receipt ID points at the new header, which only exists if the
                ' transaction commits.
                nudIDRacuna.Value = cmd.ExecuteScalar
            Else
                mTransaction = myConnection.BeginTransaction()
                cmd.Transaction = mTransaction
            End If

#End Region

#Region " ************* Racuni S *****************"

            ' Decimals are turned into text and commas replaced with dots so the SQL literal works
            ' under a comma-decimal culture. Iznos rounds quantity times price to 2 places, away
            ' from zero, then applies the discount without rounding again: 3 × 1.255 = 3.765 →
            ' 3.77, and at 10% that gives 3.393.
            SQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,UkIznos) " & _
                  "VALUES (" & nudIDRacuna.Value & "," & (dgvKasa.RowCount + 1) & "," & nudPR_IDArtikla.Value & "," & nudPR_Vrsta.Value & "," & _
                       Replace(Convert.ToDecimal(txtPrKolicina.Text), ",", ".") & "," & Replace(Convert.ToDecimal(nudPR_NC.Value), ",", ".") & "," & _
                       Replace(Convert.ToDecimal(lblPrMPC.Text), ",", ".") & "," & Replace(Convert.ToDecimal(lblPrPopust.Text), ",", ".") & "," & _
                       Replace(Convert.ToDecimal(nudPR_Ambalaza.Value), ",", ".") & ",'" & Replace(lblPR_Naziv.Text, "'", "''") & "'," _
                       & Replace(Math.Round(Convert.ToDecimal(txtPrKolicina.Text) * Convert.ToDecimal(lblPrMPC.Text), 2, MidpointRounding.AwayFromZero) * (1 - (Convert.ToDecimal(lblPrPopust.Text) / 100)), ",", ".") & "," & Replace(Convert.ToDecimal(lblPrMPC.Text), ",", ".") & ")"

            cmd.CommandText = SQL

            cmd.ExecuteNonQuery()
#End Region

#Region " ************* Racuni Porezi *****************"
            ' The financial parameters are computed for every line, but only their first row is
            ' used, and only when mSUSPDV is nonzero.
            Dim dt As DataTable = mIzracunajFinParametre(Convert.ToDecimal(txtPrKolicina.Text), Convert.ToDecimal(lblPrMPC.Text), nudPR_Ambalaza.Value, StopaPoreza(nudPR_IDPDV.Value), 0, Convert.ToDecimal(lblPrPopust.Text), 0, IIf(mSUSPDV <> 0, True, False), False, True)
            If mSUSPDV <> 0 Then

                SQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES " & _
                            "(" & nudIDRacuna.Value & "," & (dgvKasa.RowCount + 1) & ",0," & nudPR_IDPDV.Value & "," & Replace(dt.Rows(0).Item("Osnovica"), ",", ".") & "," & _
                            Replace(StopaPoreza(nudPR_IDPDV.Value), ",", ".") & "," & Replace(dt.Rows(0).Item("IznosPDV"), ",", ".") & ")"

                cmd.CommandText = SQL

                cmd.ExecuteNonQuery()
            End If

#End Region

#Region " ************* Racuni Identifikatori *****************"

            Dim dtIdgrupe As DataTable = Nothing

            ' Gets every identifier assigned to the article, ordered by group and identifier,
            ' along with their names.
            dtIdgrupe = SelectResult(" Select IdentifikatoriGrupe.IDGrupe, IdentifikatoriGrupe.NazivGrupe, Identifikatori.IdentID, Identifikatori.NazivIdent from IdentifikatoriGrupe inner join identifikatori on IdentifikatoriGrupe.IDGrupe = Identifikatori.IDGrupe inner join Artikli_Identifikatori on Artikli_Identifikatori.IDGrupe = IdentifikatoriGrupe.idgrupe and identifikatori.identid = Artikli_Identifikatori.IdentID where Artikli_Identifikatori.IDArtikla = " & nudPR_IDArtikla.Value & " order by IdentifikatoriGrupe.idgrupe, identifikatori.IdentID", False, Nothing)

            ' With no rows the loop does not run; otherwise each identifier and group name is
            ' stored with the line, with single quotes doubled.
            For i = 0 To dtIdgrupe.Rows.Count - 1
                SQL = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) VALUES (" & nudIDRacuna.Value & "," & _
                    (dgvKasa.RowCount + 1) & "," & nudPR_IDArtikla.Value & "," & dtIdgrupe.Rows(i).Item("IDGrupe") & ",'" & Replace(dtIdgrupe.Rows(i).Item("NazivGrupe"), "'", "''") & "'," & dtIdgrupe.Rows(i).Item("IdentID") & ",'" & Replace(dtIdgrupe.Rows(i).Item("NazivIdent"), "'", "''") & "')"

                cmd.CommandText = SQL
                cmd.ExecuteNonQuery()
            Next
#End Region

            ' Clearing mTransaction after the commit keeps the Catch block from rolling back an
            ' exception thrown later, for example by the dialog.
            mTransaction.Commit()
            mTransaction = Nothing
            Spremljeno = True

            ' With the setting enabled, a quantity whose text starts with "-" opens the note
            ' dialog for the line number equal to the grid's row count after NovaStavka. Cancel is
            ' disabled so the user cannot skip the reason.
            If GetSetting(myEXEname, "Param", "RazlogOdlaskaUMinus", "0") = "1" Then
                If Mid(txtPrKolicina.Text, 1, 1) = "-" Then
                    NovaStavka()
                    If dgvKasa.RowCount > 0 Then
                        frmNapomenaTrg.lblTekst.Text = My.Resources.RAZLOG_STAVLJANJA_STAVKE_U_MIN
                        frmNapomenaTrg.btnOdustani.Enabled = False
                        frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                        frmNapomenaTrg.nudBrStavke.Value = dgvKasa.RowCount
                        frmNapomenaTrg.chkOtvoreniOpis.Checked = False
                        Call frmNapomenaTrg.ShowDialog()

                    End If
                End If
            End If

        Catch ex As Exception

            ' For a new receipt, resetting to 0 makes the next save create a new header, because
            ' the rolled-back header no longer exists.
            If mTransaction IsNot Nothing Then
                ' This runs only when a transaction is still open, which means the failure came
                ' before the commit.
                If NoviRacun Then nudIDRacuna.Value = 0
                mTransaction.Rollback()
                mTransaction = Nothing
            End If
            moj_msgbox(My.Resources.GREŠKA_SpremiPrethodni & vbNewLine & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                       MessageBoxDefaultButton.Button1)

        End Try


        ' Printing happens only after a commit and only when the full receipt is not printed at
        ' the end and the register is not fiscal.
        If Spremljeno AndAlso GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0" Then
                POSIspis(IspisStavkeRačuna(nudIDRacuna.Value, BrStavkeIspis, False, False, "", False, False), False, "")
            End If
        End If
        ČistiPrethodni()

    End Sub

End Class
