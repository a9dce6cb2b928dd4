' Re-issues the receipt selected in dgvGlave to a customer chosen in a dialog. The header, lines,
' payments, taxes, norms, menu entries and idents are copied from the MPR tables into new Racuni
' rows, all inside one transaction on the shared myConnection and mTransaction. After the commit,
' Storno is called for the original, and when myFiskalizirano is set the new receipt is
' fiscalised. The new receipt is then printed and Prikaz runs. The steps must stay in this order:
' checks and numbering, then inserts, then commit, then Storno, then fiscalisation and printing.
Imports DevExpress.XtraBars

Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.XtraMessageBox
Imports SmartPOS.frmMojiRacuniZaklj_1024

Partial Public Class frmMojiRacuniZaklj_1024
    Inherits Form


    ''' <summary>
    ''' Works on SelectedRows(0) of dgvGlave with no count check, so a row must be selected before
    ''' this runs.
    ''' </summary>
    Private Sub R1_NoviKupac()

        ' Totals of zero or below are refused before anything is read or written. For example,
        ' Iznos -15.00 shows the message and ends the method.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
            Exit Sub
        End If


        ' Built with whatever mTransaction holds at this point. It is rebound to the new
        ' transaction right after BeginTransaction, before any write.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        Dim INSql As String = ""
        Dim myRes As DataTable
        ' The setting string is converted to Boolean: "0" becomes False and a nonzero number such
        ' as "1" becomes True.
        Dim ResetBrojaRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")

        Dim myZBO As Date = DatumZBO()
        Dim Operater As Integer
        ' Stored unchanged in the ZBO column of the new header.
        Dim myIDZBO As Long = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        Dim NoviRac As Long = 0
        Dim NewIDRacMT As Long = 0
        Dim NewIDRac As Long = 0
        Dim NoviIDOtv As Long
        ' Assigning Nothing to a Long gives 0. IDKup_Asp stays 0 and is written into BrojR1.
        Dim myIDR1 As Long = Nothing
        Dim IDKupca As Long = Nothing
        Dim IDKup_Asp As Long = Nothing
        Dim flg As Boolean = False
        Dim ZKI As String = ""
        Dim Dat As Date = Now
        Dim Iznos As Decimal

        Dim i As Integer

        myIDR1 = dgvGlave.SelectedRows(0).Cells("ID").Value

        Iznos = dgvGlave.SelectedRows(0).Cells("Iznos").Value
        IDKup_Asp = 0
        ' A result of 0 ends the method here, before any transaction is opened, so nothing needs
        ' rolling back.
        IDKupca = frmFindKupac.FindKupac(False, False)
        If IDKupca = 0 Then Exit Sub

        ' The original header's Operater is reused as both Operater and Konobar on the new header.
        ' It stays 0 if no header row is found.
        myRes = SelectResult("Select Operater from MPRGlava where ID=" & myIDR1)
        If myRes.Rows.Count > 0 Then
            Operater = myRes.Rows(0).Item("Operater")
        End If

        ' Opened only after the customer is chosen. Every early exit below rolls it back and sets
        ' mTransaction to Nothing, so the shared field never keeps a finished transaction.
        mTransaction = myConnection.BeginTransaction()
        cmd.Transaction = mTransaction

        Try

            ' Next receipt number is the RacuniG maximum for this MT, cash register and year, plus
            ' one. A NULL maximum (no receipts yet) gives 1. A maximum of 41 gives 42.
            INSql = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myZBO) & ")"
            myRes = SelectResult(INSql)
            If IsDBNull(myRes.Rows(0).Item("Broj")) Then
                NewIDRacMT = 1
            Else
                NewIDRacMT = myRes.Rows(0).Item("Broj") + 1
            End If

            ' And binds tighter than Or. The test reads: the number is 1, and reset is off, or
            ' myFiskalizirano is True, or Drzava is "2". Only then is the MprGlava maximum used
            ' instead. For example, an empty RacuniG and an MprGlava maximum of 120 give 121.
            If NewIDRacMT = 1 And ResetBrojaRacuna = False _
                Or NewIDRacMT = 1 And myFiskalizirano = True _
                Or NewIDRacMT = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                INSql = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myZBO) & ")"
                myRes = SelectResult(INSql)
                myRes = SelectResult(INSql)
                If IsDBNull(myRes.Rows(0).Item("Broj")) Then
                    NewIDRacMT = 1
                Else
                    NewIDRacMT = myRes.Rows(0).Item("Broj") + 1
                End If
            End If

            ' Lists the distinct payment types of the original receipt. No rows at all rolls back
            ' and ends the method.
            myRes = SelectResult("Select MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta from MPRPlacanja inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRPlacanja.ID = " & myIDR1 & " group by MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta")
            If myRes.Rows.Count = 0 Then
                mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.U_tablici_MPRPlacanja_nema_vrs, My.Resources.GREŠKA_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Checked row by row, so the first payment with Vrsta 3, or with Vrsta 2, 4 or 5,
            ' decides the message and the rollback. Any other Vrsta lets the copy go ahead.
            For i = 0 To myRes.Rows.Count - 1
                If myRes.Rows(i)("Vrsta") = 3 Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    moj_msgbox(My.Resources.RAČUN_JE_NAPLAĆEN_NA_VIRMAN + vbCrLf + vbCrLf + My.Resources.UKOLIKO_ŽELITE_MIJENJATI_PARTN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If myRes.Rows(i)("Vrsta") = 2 Or myRes.Rows(i)("Vrsta") = 4 Or myRes.Rows(i)("Vrsta") = 5 Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA + vbCrLf + vbCrLf + My.Resources.REPREZENTACIJA + vbCrLf + My.Resources.HOTEL + vbCrLf + My.Resources.PANSIONSKA_PREHRANA + vbCrLf + vbCrLf + My.Resources.NE_MOŽETE_ISPISATI_R_1_RAČUN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If

            Next


            ' Concatenated digits, converted to Long: the last 3 of MT padded to 3, the last two
            ' year digits, the last 3 of BrKase padded to 3, Zadnji_Z+1 padded to 3, and the
            ' receipt number padded to 7. MT 5, register 2, Z 7 and number 42 give "005", the year
            ' digits, "002", "007" and "0000042". Eighteen digits fit in a Long. The result is
            ' written to IDOrg and passed to FiscalRacun.
            NewIDRac = (Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") _
                 & Mid(Year(myZBO), 3, 2).ToString.PadLeft(2, "0") _
                 & Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") _
                 & (Zadnji_Z(Year(myZBO)) + 1).ToString.PadLeft(3, "0") _
                 & Microsoft.VisualBasic.Right(NewIDRacMT, 7).ToString.PadLeft(7, "0"))

            ' ZKI is computed only when Drzava is "0" and myFiskalizirano is True. An empty result
            ' rolls back. In every other case ZKI stays "" and is stored empty. Format followed by
            ' CType rounds the amount to two decimals first.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If myFiskalizirano = True Then
                    ZKI = modFiskal.ZKI(Dat, NewIDRacMT, modPCKasa.FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), CType(Format(Convert.ToDecimal(Iznos), "#,##0.00"), Decimal))
                    If ZKI = "" Then
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN + vbCrLf + vbCrLf + My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            End If

            ' Source header. Rows(0) is read without a count check, so the original header row
            ' must exist.
            myRes = SelectResult("Select * from MPRGlava where ID=" & myIDR1)

            ' One batch inserts the header and returns its identity through SCOPE_IDENTITY, which
            ' ExecuteScalar reads as NoviIDOtv. Datum joins the ZBO date with the current time,
            ' and DatumRacuna is today. Decimal commas become dots and quotes in text are doubled.
            ' StornoVezaID points back to the original receipt. Z gets the same Zadnji_Z+1 used in
            ' NewIDRac.
            INSql = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) VALUES (" _
                     & Year(myZBO) & "," _
                     & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                     & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                     & Zadnji_Z(Year(myZBO)) + 1 & "," _
                     & NewIDRacMT & ",'" _
                     & Format(myZBO, "yyyy-MM-dd ") & Format(Dat, "HH:mm:ss") & "','" _
                     & Format(Dat, "HH:mm:ss") & "'," _
                     & myRes.Rows(0).Item("Stol") & ",'" _
                     & Format(Dat, "yyyy-MM-dd") & "'," _
                     & Operater & "," _
                     & IDKupca & "," _
                     & IDKup_Asp & "," _
                     & Replace(myRes.Rows(0).Item("Popust"), ",", ".") & "," _
                     & myIDZBO & "," _
                     & Operater & ",'" _
                     & Replace(myRes.Rows(0).Item("Loyalty") & "", "'", "''") & "','" _
                     & Replace(myRes.Rows(0).Item("Tekst") & "", "'", "''") & "'," _
                     & NewIDRac & "," _
                     & IIf(myRes.Rows(0).Item("BezPoreza"), 1, 0) & "," _
                     & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" _
                     & ZKI & "','" _
                     & Replace(myRes.Rows(0).Item("ParagonBrRacun") & "", "'", "''") & "'," _
                     & myIDR1 & ",'" _
                     & Replace(myRes.Rows(0).Item("NazivStola") & "", "'", "''") & "'," _
                     & IIf(myRes.Rows(0).Item("USusPDV"), 1, 0) & ",'" _
                     & Replace(myRes.Rows(0).Item("IDPoziva") & "", "'", "''") & "'," _
                     & myRes.Rows(0).Item("LoyalityRucnoID") & "," _
                     & myRes.Rows(0).Item("PDVOslID") & "," _
                     & IIf(myRes.Rows(0).Item("Orderman"), 1, 0) & "); " _
                     & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"


            cmd.CommandText = INSql
            NoviIDOtv = cmd.ExecuteScalar()

            ' Every line of the original is copied under the new header ID with its BrStavke kept.
            ' In NazivArtikla quotes become spaces rather than doubled quotes.
            myRes = SelectResult("Select * from MPRStavke where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos) VALUES (" _
                     & NoviIDOtv & "," _
                     & myRes.Rows(i).Item("BrStavke") & "," _
                     & myRes.Rows(i).Item("IDArtikla") & "," _
                     & myRes.Rows(i).Item("Vrsta") & "," _
                     & Replace(0 + myRes.Rows(i).Item("Kolicina"), ",", ".") & "," _
                     & Replace(myRes.Rows(i).Item("NC"), ",", ".") & "," _
                     & Replace(0 + myRes.Rows(i).Item("MPC"), ",", ".") & "," _
                     & Replace(myRes.Rows(i).Item("Popust"), ",", ".") & "," _
                     & Replace(0 + myRes.Rows(i).Item("Ambalaza"), ",", ".") & ",'" _
                     & Replace(myRes.Rows(i).Item("NazivArtikla"), "'", " ") & "'," _
                     & Replace(0 + myRes.Rows(i).Item("Iznos"), ",", ".") & "," _
                     & myRes.Rows(i).Item("VrstaCijene") & ",'" _
                     & Replace(myRes.Rows(i).Item("NazivAkcije") & "", "'", "''") & "'," _
                     & Replace(myRes.Rows(i).Item("UkIznos"), ",", ".") & ")"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Payments are copied with Datum set to the current time, not the original payment
            ' time.
            myRes = SelectResult("Select * from MPRPlacanja where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" _
                     & NoviIDOtv & "," _
                     & myRes.Rows(i).Item("IDPlacanja") & "," _
                     & Replace(0 + myRes.Rows(i).Item("Iznos"), ",", ".") & ",'" _
                     & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("Sifra") & "", "'", "''") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("BrojKartice") & "", "'", "''") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("BrojPotvrde") & "", "'", "''") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("BrojOdobrenja") & "", "'", "''") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("BrojRata") & "", "'", "''") & "'" & "," _
                     & "'" & Replace(myRes.Rows(i).Item("Odgoda") & "", "'", "''") & "')"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Tax rows keep BrStavke, so they still match the copied lines under the new ID.
            myRes = SelectResult("Select * from MPRPorezi where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" _
                     & NoviIDOtv & "," _
                     & myRes.Rows(i).Item("BrStavke") & "," _
                     & myRes.Rows(i).Item("VrstaPoreza") & "," _
                     & myRes.Rows(i).Item("PorezID") & "," _
                     & Replace(myRes.Rows(i).Item("Osnovica"), ",", ".") & "," _
                     & Replace(myRes.Rows(i).Item("Stopa"), ",", ".") & "," _
                     & Replace(0 + myRes.Rows(i).Item("IznosPoreza"), ",", ".") & "," _
                     & IIf(myRes.Rows(i).Item("Neoporezivo"), 1, 0) & ",'" _
                     & Replace(myRes.Rows(i).Item("NeoporNapomena") & "", "'", "''") & "')"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Norm rows are copied per line in the same way, with decimal commas turned into dots.
            myRes = SelectResult("Select * from MPRNorm where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" _
                     & NoviIDOtv & "," _
                     & myRes.Rows(i).Item("BrStavke") & "," _
                     & Replace(0 + myRes.Rows(i).Item("Kolicina"), ",", ".") & "," _
                     & myRes.Rows(i).Item("IDArtikla") & "," _
                     & myRes.Rows(i).Item("IDSastojka") & "," _
                     & Replace(0 + myRes.Rows(i).Item("Normativ"), ",", ".") & "," _
                     & Replace(myRes.Rows(i).Item("NC"), ",", ".") & ")"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Menu rows are copied unchanged apart from the new ID and the dot decimal in
            ' Kolicina.
            myRes = SelectResult("Select * from MPRMenu where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" _
                         & NoviIDOtv & "," _
                         & myRes.Rows(i).Item("BrStavke") & "," _
                         & myRes.Rows(i).Item("RBMenu") & "," _
                         & myRes.Rows(i).Item("MenuGrupa") & "," _
                         & myRes.Rows(i).Item("IDMenu") & "," _
                         & myRes.Rows(i).Item("IDArtikla") & "," _
                         & Replace(myRes.Rows(i).Item("Kolicina"), ",", ".") & "," _
                         & myRes.Rows(i).Item("PDVID") & "," _
                         & myRes.Rows(i).Item("PPID") & ")"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Ident rows are the last copy made before the commit. Quotes in both names are
            ' doubled.
            myRes = SelectResult("Select * from MPRIdent where ID=" & myIDR1)

            For i = 0 To myRes.Rows.Count - 1
                INSql = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) VALUES (" _
                     & NoviIDOtv & "," _
                     & myRes.Rows(i).Item("BrStavke") & "," _
                     & myRes.Rows(i).Item("IDArtikla") & "," _
                     & myRes.Rows(i).Item("IDGrupe") & ",'" _
                     & Replace(myRes.Rows(i).Item("NazivGrupe"), "'", "''") & "'," _
                     & myRes.Rows(i).Item("IdentID") & ",'" _
                     & Replace(myRes.Rows(i).Item("NazivIdent"), "'", "''") & "')"
                cmd.CommandText = INSql
                cmd.ExecuteNonQuery()
            Next

            ' Everything after this runs outside the transaction. If Storno, fiscalisation or
            ' printing throws, the catch finds mTransaction as Nothing and the new receipt stays
            ' stored.
            mTransaction.Commit()
            mTransaction = Nothing
            ' The settled receipt is cancelled only once its replacement is stored.
            Storno(myIDR1, Iznos, False, "", , True)

            ' The paragon fields are cleared before fiscalising. Drzava "0" uses FiscalRacun with
            ' the ZKI, "2" uses FiscalRacunSLO, and any other value fiscalises nothing.
            If myFiskalizirano = True Then
                myParagonBlok = False
                myParagonBlokRacun = ""
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    FiscalRacun(NoviIDOtv, ZKI, False, False, NewIDRac.ToString)

                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then

                    modFiscalSLO.FiscalRacunSLO(NoviIDOtv, False)

                End If

            End If

            ' With this setting at "1" the user is asked before printing. Otherwise the receipt
            ' prints without asking.
            If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS, My.Resources.Ispis_R1_račun, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
                    ' The join gives one row per payment and only Rows(0) is read, so with several
                    ' payments the first row's Vrsta picks the print route. Vrsta 3 uses
                    ' IspisRačuna even when A4 printing is on.
                    myRes = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & NoviIDOtv)
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If myRes.Rows(0).Item("Vrsta") = 3 Then
                            IspisRačuna(NoviIDOtv, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myRes.Rows(0).Item("Dostava"), myRes.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        Else
                            IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), NoviIDOtv, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                        End If
                    Else
                        IspisRačuna(NoviIDOtv, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myRes.Rows(0).Item("Dostava"), myRes.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    End If
                End If
            Else
                ' Same choice as the asked path, made without a question: the A4 setting, then the
                ' first payment's Vrsta.
                myRes = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & NoviIDOtv)
                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                    If myRes.Rows(0).Item("Vrsta") = 3 Then
                        IspisRačuna(NoviIDOtv, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myRes.Rows(0).Item("Dostava"), myRes.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    Else
                        IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), NoviIDOtv, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                    End If
                Else
                    IspisRačuna(NoviIDOtv, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myRes.Rows(0).Item("Dostava"), myRes.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
            End If

            ' Runs only on the success path. Early exits and exceptions leave the grid
            ' unrefreshed.
            Prikaz()

        Catch ex As Exception
            ' Only a transaction still open is rolled back. Once the commit has run, nothing here
            ' undoes the copied rows.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
