' Settles the receipt currently open on the cash-register form in two stages. The first stage runs
' inside one SQL transaction: it records the selected payment rows in RacuniP, gives a
' transfer-paid receipt the next R1 number, rewrites per-line tax amounts and saves the
' whole-receipt discount. The second stage runs after the commit. Depending on registry settings,
' it hands the receipt to a fiscal printer, or it computes the ZKI, fiscalises and prints the
' configured number of copies. Finally it clears the form for the next sale.
' PostaviParametrePlacanja binds the card fields that the card-payment INSERTs share.
Imports System.Math
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid.Views.Grid
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Views.Card
Imports System.ServiceModel
Imports DevExpress.XtraEditors.Repository

Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Nothing table means the payment was abandoned. Otherwise each row describes one payment
    ''' method, with Odabir, Vrsta, ID, Iznos, Sifra and card fields, and is written against the
    ''' receipt in nudIDRacuna.
    ''' </summary>
    Private Sub Naplata(ByVal mTablePlacanja As DataTable)
        If IsNothing(mTablePlacanja) Then
            ' The Tag of btnBezPoreza is the tax-free toggle state. When it is "1", VratiPorezTRG
            ' runs before the toggle is switched off and its colour cleared.
            If btnBezPoreza.Tag = "1" Then
                VratiPorezTRG()
            End If
            btnBezPoreza.Tag = "0"
            btnBezPoreza.BackColor = Color.Transparent

        Else
            Dim PlacanjeTable As DataTable = Nothing
            Dim PTable As DataTable
            Dim DodatniRedak As Integer
            Dim RateTable As DataTable
            Dim strSQL As String = ""
            Dim myComm As SqlCommand = New SqlCommand(strSQL, myConnection, mTransaction)
            Dim VirmanizacijaPotrebna As Boolean = False
            Dim PlacanjeEvidentirano As Boolean = False
            PrijaviOdjaviDjelatnika(myID, True, False, DateTime.MinValue)
            PTable = SelectResult("Select RacuniS.BrStavke,RacuniS.Kolicina,RacuniS.UkIznos,RacuniS.Ambalaza,RacuniS.Popust,Artikli.Porez from RacuniS inner join Artikli on Artikli.ID = RacuniS.IDArtikla where RacuniS.ID=" & nudIDRacuna.Value & " order by BrStavke", False, Nothing)
            ''INSERT u RacuniP iz tablice placanje
            mTransaction = myConnection.BeginTransaction()
            myComm.Transaction = mTransaction
            Try

                For RedniBroj As Integer = 0 To mTablePlacanja.Rows.Count - 1
                    ' Only rows with Odabir = True are stored. Each one becomes one or more
                    ' RacuniP rows and sets PlacanjeEvidentirano.
                    If mTablePlacanja.Rows(RedniBroj)("Odabir") = True Then
                        PlacanjeEvidentirano = True
                        If mTablePlacanja.Rows(RedniBroj)("Vrsta") = 3 Then '' virman
                            VirmanizacijaPotrebna = True
                            Try
                                ' The next R1 number is the year's and MT's highest BrojR1 in
                                ' RacuniG plus one. MprGlava is consulted only when RacuniG has
                                ' none, and 1 is used when neither has one. Example: RacuniG gives
                                ' NULL and MprGlava gives 41, so DodatniRedak becomes 42.
                                PlacanjeTable = SelectResult("SELECT MAX(BrojR1) as ZadnjiR1 from RacuniG WHERE Godina=" & Year(dtpDatum.Value) & " AND MT=" & nudMT.Value, False, Nothing)
                                If IsDBNull(PlacanjeTable.Rows(0)("ZadnjiR1")) Then
                                    PlacanjeTable = SelectResult("SELECT MAX(BrojR1) as ZadnjiR1 from MprGlava WHERE Godina=" & Year(dtpDatum.Value) & " AND MT=" & nudMT.Value, False, Nothing)
                                    If IsDBNull(PlacanjeTable.Rows(0)("ZadnjiR1")) Then
                                        DodatniRedak = 1
                                    Else
                                        DodatniRedak = PlacanjeTable.Rows(0)("ZadnjiR1") + 1
                                    End If
                                Else
                                    DodatniRedak = PlacanjeTable.Rows(0)("ZadnjiR1") + 1
                                End If
                                PlacanjeTable = Nothing
                            Catch ex As Exception
                                ' These inner handlers roll back and return themselves, so the
                                ' outer catch and its message are never reached for these
                                ' failures.
                                mTransaction.Rollback()
                                mTransaction = Nothing
                                moj_msgbox("Greška kod pronalaska zadnjeg virmanskog računa !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Return
                            End Try
                            Try
                                ' The R1 number and the chosen partner are stamped on the receipt
                                ' header inside the same transaction as the payment row.
                                strSQL = "UPDATE RacuniG set BrojR1=" & DodatniRedak & ", Kupac=" & nudIDPartnera.Value & " WHERE ID=" & nudIDRacuna.Value
                                myComm.CommandText = strSQL
                                myComm.ExecuteNonQuery()
                                ' The amount is converted to Decimal, and any comma in its text is
                                ' replaced by a dot to form an SQL decimal literal. For example,
                                ' 125,50 is written as 125.50.
                                strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos) VALUES (" & nudIDRacuna.Value & "," & mTablePlacanja.Rows(RedniBroj)("ID") & "," & Replace(Convert.ToDecimal(mTablePlacanja.Rows(RedniBroj)("Iznos")), ",", ".") & ")"
                                myComm.CommandText = strSQL
                                myComm.ExecuteNonQuery()
                            Catch ex As Exception
                                mTransaction.Rollback()
                                mTransaction = Nothing
                                moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_VIRMANSKO, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Return
                            End Try
                        ElseIf mTablePlacanja.Rows(RedniBroj)("BrojPotvrde") <> 0 And mTablePlacanja.Rows(RedniBroj)("BrojRata") = "00" Then
                            ' A card payment with a non-zero BrojPotvrde and BrojRata "00" is a
                            ' single charge. It gets one row with an empty Datum, and its card
                            ' fields are bound as parameters.
                            strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & nudIDRacuna.Value & "," & mTablePlacanja.Rows(RedniBroj)("ID") & "," & Replace(mTablePlacanja.Rows(RedniBroj)("Iznos"), ",", ".") & ",'',@Sifra,@BrojKartice,@BrojPotvrde,@BrojOdobrenja,@BrojRata,@Odgoda)"
                            myComm.CommandText = strSQL
                            PostaviParametrePlacanja(myComm, mTablePlacanja.Rows(RedniBroj), "" & mTablePlacanja.Rows(RedniBroj)("BrojRata"))
                            myComm.ExecuteNonQuery()
                        ElseIf mTablePlacanja.Rows(RedniBroj)("BrojPotvrde") <> 0 And mTablePlacanja.Rows(RedniBroj)("BrojRata") <> "00" Then
                            ' For an instalment charge, Rate splits the amount. When it returns
                            ' Nothing, the payment is stored as one row, as in the "00" case.
                            RateTable = Rate(mTablePlacanja.Rows(RedniBroj)("Iznos"), mTablePlacanja.Rows(RedniBroj)("BrojRata"))
                            If IsNothing(RateTable) Then
                                strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & nudIDRacuna.Value & "," & mTablePlacanja.Rows(RedniBroj)("ID") & "," & Replace(mTablePlacanja.Rows(RedniBroj)("Iznos"), ",", ".") & ",'',@Sifra,@BrojKartice,@BrojPotvrde,@BrojOdobrenja,@BrojRata,@Odgoda)"
                                myComm.CommandText = strSQL
                                PostaviParametrePlacanja(myComm, mTablePlacanja.Rows(RedniBroj), "" & mTablePlacanja.Rows(RedniBroj)("BrojRata"))
                                myComm.ExecuteNonQuery()
                            Else
                                For Ratalica As Integer = 0 To RateTable.Rows.Count - 1
                                    ' Each instalment gets its own row, carrying its IznosRate and
                                    ' its due date formatted as yyyy-MM-dd.
                                    strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & nudIDRacuna.Value & "," & mTablePlacanja.Rows(RedniBroj)("ID") & "," & Replace(RateTable.Rows(Ratalica)("IznosRate"), ",", ".") & ",'" & Format(RateTable.Rows(Ratalica)("DatumDospijeca"), "yyyy-MM-dd") & "',@Sifra,@BrojKartice,@BrojPotvrde,@BrojOdobrenja,@BrojRata,@Odgoda)"
                                    myComm.CommandText = strSQL
                                    ' BrojRata becomes "index/total" from the text value. With
                                    ' BrojRata "03", the rows are labelled "1/03", "2/03" and
                                    ' "3/03".
                                    PostaviParametrePlacanja(myComm, mTablePlacanja.Rows(RedniBroj), Ratalica + 1 & "/" & mTablePlacanja.Rows(RedniBroj)("BrojRata"))
                                    myComm.ExecuteNonQuery()
                                Next
                            End If
                        Else
                            ''ostali nacini placanja
                            strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES (" & nudIDRacuna.Value & "," & mTablePlacanja.Rows(RedniBroj)("ID") & "," & Replace(mTablePlacanja.Rows(RedniBroj)("Iznos"), ",", ".") & ",'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "',@Sifra)"
                            myComm.CommandText = strSQL
                            ' The command is shared across loop iterations, so card parameters
                            ' from an earlier row must be cleared before @Sifra is added again.
                            myComm.Parameters.Clear()
                            myComm.Parameters.AddWithValue("@Sifra", "" & mTablePlacanja.Rows(RedniBroj)("Sifra"))
                            myComm.ExecuteNonQuery()
                        End If
                    End If
                Next
                ' When nothing was selected, a zero row with IDPlacanja 0 is inserted so the
                ' receipt still has a RacuniP entry. The tax and discount updates are then
                ' skipped.
                If Not PlacanjeEvidentirano Then ''ako nema evidentiranog plačanja stavka 
                    strSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES (" & nudIDRacuna.Value & ",0,0,'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "','')"
                    myComm.CommandText = strSQL
                    myComm.ExecuteNonQuery()
                Else
                    Dim PorezRacuna As DataTable
                    PorezRacuna = Nothing
                    For I = 0 To PTable.Rows.Count - 1
                        ' Tax is recomputed for every line using the receipt-wide discount, the
                        ' mSUSPDV flag and the tax-free toggle. Only the first row of the result
                        ' is used, and its Osnovica and IznosPDV overwrite the RacuniPorezi row
                        ' with the same BrStavke.
                        PorezRacuna = mIzracunajFinParametre(PTable.Rows(I)("Kolicina"), PTable.Rows(I)("UkIznos"), PTable.Rows(I)("Ambalaza"), StopaPoreza(PTable.Rows(I)("Porez")), 0, PTable.Rows(I)("Popust"), nudPopustCijeliRacun.Value, IIf(mSUSPDV <> False, True, False), IIf(btnBezPoreza.Tag <> "0", True, False), True)
                        strSQL = "UPDATE RacuniPorezi SET Osnovica=" & Replace(PorezRacuna.Rows(0)("Osnovica"), ",", ".") & ", IznosPoreza=" & Replace(PorezRacuna.Rows(0)("IznosPDV"), ",", ".") & " where ID=" & nudIDRacuna.Value & " and BrStavke=" & PTable.Rows(I)("BrStavke")
                        myComm.CommandText = strSQL
                        myComm.ExecuteNonQuery()
                    Next
                    ' The whole-receipt discount is stored only in this branch, so it is part of
                    ' the same commit as the payments.
                    strSQL = "UPDATE RacuniG SET Popust=" & Replace(nudPopustCijeliRacun.Value, ",", ".") & " WHERE ID=" & nudIDRacuna.Value
                    myComm.CommandText = strSQL
                    myComm.ExecuteNonQuery()
                End If
                ' This is the commit point. The payment, R1, tax and discount writes all become
                ' permanent here, and nothing later in the method rolls them back.
                mTransaction.Commit()
                mTransaction = Nothing
                ' Every row is examined, selected or not. In tax-free mode, a row whose Vrsta is
                ' outside 2–5 asks for a buyer when the receipt's Kupac is still 0. Once a buyer
                ' is stored, Kupac is no longer 0, so later rows do not ask again.
                For REDX = 0 To mTablePlacanja.Rows.Count - 1
                    If mTablePlacanja.Rows(REDX)("Vrsta") <> 2 And mTablePlacanja.Rows(REDX)("Vrsta") <> 3 And mTablePlacanja.Rows(REDX)("Vrsta") <> 4 And mTablePlacanja.Rows(REDX)("Vrsta") <> 5 Then
                        If btnBezPoreza.Tag <> "0" Then
                            Dim mIDKupac As Int64 = 0
                            Dim Blank As DataTable = Nothing
                            Blank = SelectResult("Select Kupac from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
                            If Blank.Rows.Count > 0 Then
                                If Blank.Rows(0)("Kupac") = 0 Then
                                    mIDKupac = frmFindKupac.FindKupac(False, False)
                                    If mIDKupac <> 0 Then
                                        strSQL = "UPDATE RacuniG SET Kupac=" & mIDKupac & " where ID=" & nudIDRacuna.Value
                                        myComm.CommandText = strSQL
                                        myComm.ExecuteNonQuery()
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next REDX
            Catch ex As Exception
                ' Anything failing before the commit undoes all payment, tax and discount writes,
                ' and the method leaves before fiscalisation and printing.
                If Not IsNothing(mTransaction) Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                End If
                moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PLAĆANJA_ & vbNewLine & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return
            End Try
            ' Failures from here on leave the committed payment in place. The catch resets only
            ' the discount field and reports the error, so the receipt ID stays on the form.
            Try
                ' With a fiscal cash register configured, FiskalniPrinter picks the print routine.
                ' A value with no branch, such as "4", prints nothing here, yet the form is still
                ' reset afterwards.
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = 0 Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                        FiskalniIspisFiskalniRacun_0(nudIDRacuna.Value, False)
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                        FiskalniIspisFiskalniRacun_1(nudIDRacuna.Value, False)
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                        FiskalniIspisFiskalniRacun_2(nudIDRacuna.Value, False)

                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                        FiskalniIspisFiskalniRacun_3(nudIDRacuna.Value, False, False)
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                        FiskalniIspisFiskalniRacun_5(nudIDRacuna.Value, False)
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                        FiskalniIspisFiskalniRacun_6(nudIDRacuna.Value, False)
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                        FiskalniIspisFiskalniRacun_7(nudIDRacuna.Value, False)
                    End If
                Else
                    Dim stZKI As String = ""
                    ' The timestamp is taken once, so the ZKI is computed from a single fixed
                    ' moment.
                    Dim datumvrijemeVrste = DateTime.Now
                    Dim dtVrsta As DataTable = Nothing
                    dtVrsta = SelectResult(" select VrstePlacanja.Vrsta, RacuniP.IDPlacanja from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & nudIDRacuna.Value & " group by VrstePlacanja.Vrsta, RacuniP.IDPlacanja", False, Nothing)
                    If dtVrsta.Rows.Count > 0 Then
                        ' Fiscalisation runs for Vrsta 0 or 1, or when VrstaPlacanjaSeFiskalizira
                        ' accepts the payment ID.
                        If dtVrsta.Rows(0)("Vrsta") = 0 Or dtVrsta.Rows(0)("Vrsta") = 1 Or VrstaPlacanjaSeFiskalizira(dtVrsta.Rows(0)("IDPlacanja")) Then
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                                If myFiskalizirano Then
                                    Dim DtV As DataTable = Nothing
                                    DtV = SelectResult("select RacuniG.BrRacuna, SUM(Iznos) as Iznos from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID where RacuniG.ID = " & nudIDRacuna.Value & " group by RacuniG.BrRacuna", False, Nothing)
                                    ' The ZKI is built from the timestamp, the receipt number, the
                                    ' MT label, the register number and the receipt's total
                                    ' payment. The total is formatted as #,##0.00, so 1234.5
                                    ' becomes 1,234.50 in the current culture.
                                    stZKI = ZKI(datumvrijemeVrste, DtV.Rows(0)("BrRacuna"), FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(DtV.Rows(0)("Iznos")), "#,##0.00"))
                                    If stZKI = "" Then
                                        moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            If myFiskalizirano Then
                                ' The pending paragon number is copied onto the receipt, then
                                ' cleared so the next receipt does not inherit it.
                                strSQL = "UPDATE RacuniG SET ParagonBrRacun=@ParagonBrRacun WHERE ID=" & nudIDRacuna.Value
                                myComm.CommandText = strSQL
                                myComm.Parameters.Clear()
                                myComm.Parameters.AddWithValue("@ParagonBrRacun", "" & myParagonBlokRacun)
                                myComm.ExecuteNonQuery()
                                myParagonBlok = False
                                myParagonBlokRacun = ""
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                                    Dim IDotdeljenjeSQL As DataTable = Nothing
                                    IDotdeljenjeSQL = SelectResult("select IDorg from RacuniG where id=" & nudIDRacuna.Value, False, Nothing)
                                    ' Drzava "0" calls FiscalRacun with the computed ZKI and the
                                    ' receipt's IDorg. Drzava "2" calls FiscalRacunSLO instead.
                                    FiscalRacun(nudIDRacuna.Value, stZKI, False, False, IDotdeljenjeSQL.Rows(0)("idOrg"))
                                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    FiscalRacunSLO(nudIDRacuna.Value, False)
                                End If
                            End If
                            ' The ZKI is written only after the fiscal call. A failure here is
                            ' shown but does not stop printing or the form reset.
                            Try
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                                    If myFiskalizirano Then
                                        strSQL = "UPDATE RacuniG SET ZKI='" & stZKI & "' where ID=" & nudIDRacuna.Value
                                        myComm.CommandText = strSQL
                                        myComm.ExecuteNonQuery()
                                    End If
                                End If
                            Catch ex As Exception
                                moj_msgbox(My.Resources.GREŠKA_PRI_UPISU_ZKI_U_RAČUN_I & nudIDRacuna.Value, My.Resources.AŽURIRANJE_ZKI, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            End Try
                        End If
                    End If
                    ' The copy count defaults to 1 when no payment method is found. Otherwise a
                    ' registry setting chosen by the first payment's Vrsta is implicitly converted
                    ' from its string value to Integer.
                    Dim BrojPRimjeraka As Integer = 1
                    If dtVrsta.Rows.Count > 0 Then
                        If dtVrsta.Rows(0)("Vrsta") = 2 Or dtVrsta.Rows(0)("Vrsta") = 4 Then
                            BrojPRimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1")
                        ElseIf dtVrsta.Rows(0)("Vrsta") = 3 Then 'virmansko
                            BrojPRimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaVirmana", "1")
                        ElseIf dtVrsta.Rows(0)("Vrsta") = 1 Then 'kartice
                            BrojPRimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaKredKartica", "1")
                        Else
                            BrojPRimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaRacuna", "1")
                        End If
                    End If
                    Dim IDGorivo As DataTable = Nothing
                    Dim IDOpasnaTvar As DataTable = Nothing
                    IDGorivo = SelectResult(" Select RacuniS.IDArtikla from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID inner join Artikli_Dodatno on Artikli_Dodatno.IDArtikla = RacuniS.IDArtikla where RacuniG.ID = " & nudIDRacuna.Value & " and (Artikli_Dodatno.PlaviDizel = 1 or Artikli_Dodatno.LozUlje = 1)", False, Nothing)
                    IDOpasnaTvar = SelectResult(" Select RacuniS.IDArtikla from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID inner join Artikli_Dodatno on Artikli_Dodatno.IDArtikla = RacuniS.IDArtikla where RacuniG.ID = " & nudIDRacuna.Value & " and (Artikli_Dodatno.OpasnaTvar = 1)", False, Nothing)
                    ' Receipts containing fuel articles (PlaviDizel or LozUlje) or hazardous
                    ' articles, and not paid by transfer, open the R1 record form instead of
                    ' printing. Fuel takes precedence, so a receipt with both opens with
                    ' OpasnaTvar = False.
                    If (IDGorivo.Rows.Count > 0 Or IDOpasnaTvar.Rows.Count > 0) And VirmanizacijaPotrebna = False Then
                        If IDGorivo.Rows.Count > 0 Then
                            frmAdresarR1Evidencijski.OpasnaTvar = False
                        ElseIf IDOpasnaTvar.Rows.Count > 0 Then
                            frmAdresarR1Evidencijski.OpasnaTvar = True
                        End If
                        frmAdresarR1Evidencijski.nudIDRacuna.Value = 0
                        ' Show is non-modal, so the method continues straight to the form reset
                        ' without printing anything.
                        frmAdresarR1Evidencijski.Show()
                    Else
                        ' With IspisKompletnogRacuna "0", only the receipt tail is sent to the POS
                        ' printer. The drawer-open escape sequence comes first when
                        ' OtvaranjeLadiceNakonIspisa is "1", which is its default.
                        If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
                            Dim StrPrinter As String = ""
                            If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                                StrPrinter = ESC2String(myPrinter.ESCLadica)
                            End If
                            StrPrinter &= IspisKrajaRačuna(nudIDRacuna.Value, False, False, False, 0, False)
                            Dim dtA As DataTable = Nothing
                            dtA = SelectResult("Select ZKI,JIR from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
                            If myFiskalizirano Then
                                ' The ZKI and JIR lines are appended only for fiscalised registers
                                ' and only when the header row was found.
                                If dtA.Rows.Count > 0 Then StrPrinter &= ZKI_JIR(dtA.Rows(0)("ZKI"), dtA.Rows(0)("JIR"))
                            End If
                            StrPrinter &= Trailer(False, False, "", False, 0)
                            StrPrinter &= KrajIspisa()
                            POSIspis(StrPrinter, False, "")
                            ' Outside transfer payments, the POS tail counts as the first copy.
                            ' With BrojPRimjeraka = 3, the tail prints followed by two full
                            ' receipts, whereas a transfer payment prints three full receipts.
                            If VirmanizacijaPotrebna = False Then
                                For I = 1 To BrojPRimjeraka - 1
                                    IspisRačuna(nudIDRacuna.Value, False, False, False, False, False, True, False, "", False, IIf(btnBezPoreza.Tag = "1", True, False), False, False, False, False, Nothing, False, False)
                                Next
                            Else
                                For I = 1 To BrojPRimjeraka
                                    IspisRačuna(nudIDRacuna.Value, False, False, False, False, False, True, False, "", False, IIf(btnBezPoreza.Tag = "1", True, False), False, False, False, False, Nothing, False, False)
                                Next
                            End If
                        Else
                            ' In complete-print mode, IspisRacunaA4 "1" selects A4 output. Each
                            ' path prints BrojPRimjeraka copies whether or not the payment was a
                            ' transfer.
                            If VirmanizacijaPotrebna = False Then
                                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then

                                    For I = 1 To BrojPRimjeraka
                                        IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), nudIDRacuna.Value, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                                    Next
                                Else
                                    For I = 1 To BrojPRimjeraka
                                        IspisRačuna(nudIDRacuna.Value, False, False, False, False, False, True, False, "", False, IIf(btnBezPoreza.Tag = "1", True, False), False, False, False, False, Nothing, False, False)
                                    Next
                                End If
                            Else
                                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                                    For I = 1 To BrojPRimjeraka
                                        IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), nudIDRacuna.Value, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                                    Next
                                Else
                                    For I = 1 To BrojPRimjeraka
                                        IspisRačuna(nudIDRacuna.Value, False, False, False, False, False, True, False, "", False, IIf(btnBezPoreza.Tag = "1", True, False), False, False, False, False, Nothing, False, False)
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
                ' The form is cleared for the next sale. This reset runs after the fiscal-printer
                ' path, the R1 form path and the normal print path.
                nudIDRacuna.Value = 0
                NovaStavka()
                BrisiPartnera()
                nudPopustCijeliRacun.Value = 0
                btnBezPoreza.Tag = "0"
                btnBezPoreza.BackColor = Color.Transparent
            Catch ex As Exception
                ' Only the discount is cleared on failure. The receipt ID, items and tax-free
                ' toggle stay as they were.
                nudPopustCijeliRacun.Value = 0
                moj_msgbox(My.Resources.Greška5 & vbNewLine & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Binds the six card parameters used by the card-payment INSERTs. BrojRata is passed
    ''' separately so the instalment loop can supply labels such as "2/06" instead of the row's own
    ''' value.
    ''' </summary>
    Private Sub PostaviParametrePlacanja(ByVal myComm As SqlCommand, ByVal Red As DataRow, ByVal BrojRata As String)
        ' Clearing is required because the same command is reused per row. Adding names that are
        ' already present would give the command duplicate parameters.
        myComm.Parameters.Clear()
        ' Prefixing with "" turns DBNull column values into empty strings through VB's string
        ' concatenation, so no NULL is sent.
        myComm.Parameters.AddWithValue("@Sifra", "" & Red("Sifra"))
        myComm.Parameters.AddWithValue("@BrojKartice", "" & Red("BrojKartice"))
        myComm.Parameters.AddWithValue("@BrojPotvrde", "" & Red("BrojPotvrde"))
        myComm.Parameters.AddWithValue("@BrojOdobrenja", "" & Red("BrojOdobrenja"))
        myComm.Parameters.AddWithValue("@BrojRata", BrojRata)
        ' The @Odgoda parameter is filled from the row's Odgoda1 column.
        myComm.Parameters.AddWithValue("@Odgoda", "" & Red("Odgoda1"))
    End Sub
End Class
