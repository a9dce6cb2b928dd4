' Storno cancels a receipt by writing a new receipt into RacuniG and its child tables that mirrors
' the original with quantities and amounts negated. ZakljuceniRacuni chooses the source tables:
' the RacuniG family for open receipts, or the MPR family (MPRGlava, MPRStavke and the rest) for
' closed ones. If the payment type passes MOL_Kartica, the card reversal runs first, before any
' database write, and a failed reversal ends the call. Numbering, the original's Storno mark and
' every insert share the module-level mTransaction on myConnection and are committed together.
' Only after the commit come the steps that act on the committed cancellation: snac_gantner sale
' deletion, fiscal sending, prepaid confirmation, printing and MOL bookkeeping.
Imports System.Data.SqlClient
Imports System.ServiceModel

Partial Module modPCKasa

    Sub Storno(ByVal mIDRacuna As Long, ByVal Iznos As Decimal, Optional ByVal SlanjeUPU As Boolean = False, Optional ByVal RazlogStorna As String = "", Optional ByVal mTablePrepaid As DataTable = Nothing, Optional ByVal ZakljuceniRacuni As Boolean = False)
        Dim mBrRacuna As Long
        Dim NoviIDRacuna As Long
        Dim StornoVezaID As Long
        ' Only the year of this date is used to pick the Z number, the ZBO value and the year that
        ' receipt numbers are counted within. Its full date also becomes the date part of Datum on
        ' the new head row.
        Dim mDatumRacuna As Date = DatumZBO()
        Dim mGodina As Integer
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        Dim BrojZ As Long
        Dim sSQL As String = ""
        ' The setting string is converted implicitly to Boolean, so "0" gives False and "1" gives
        ' True.
        Dim mResetBrojaRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        ' The cancellation is filed under the Z that follows the last one for the year.
        BrojZ = Zadnji_Z(Year(mDatumRacuna)) + 1
        mGodina = Year(mDatumRacuna)
        Dim mZBO As Long = ZBO(Year(mDatumRacuna), CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "1")))
        Dim ZKI As String = "", mTimeSlanje As Date
        mTimeSlanje = Date.Now
        Dim TableVrstaPlacanja As DataTable = Nothing
        TableVrstaPlacanja = SelectResult("Select IDPlacanja from " & If(ZakljuceniRacuni, "MPRPlacanja", "RacuniP") & " where ID=" & mIDRacuna)
        ' Only the first payment row's IDPlacanja is used, even when the receipt was paid in
        ' several ways. With no payment row, Rows(0) throws here, before the Try, so the exception
        ' reaches the caller.
        Dim IDPlacanja As Integer = TableVrstaPlacanja.Rows(0)("IDPlacanja")
        Dim MOLauthTransaction As MolDLL.WebReference.TransactionResponse = Nothing
        Dim BrojTransakcijeMOL As Integer = 0
        Dim MOLtransakcija As Boolean = False

        ' The card reversal runs outside any transaction; if Storniraj_MOL_Karticom returns False
        ' the sub exits and nothing has been written to the database.
        If MOL_Kartica(IDPlacanja) Then
            Dim MOL_TableRacuniGlava As DataTable = Nothing
            If ZakljuceniRacuni Then
                MOL_TableRacuniGlava = SelectResult("SELECT * FROM MPRGlava WHERE ID =" & mIDRacuna)
            Else
                MOL_TableRacuniGlava = SelectResult("SELECT * FROM RacuniG WHERE ID =" & mIDRacuna)
            End If
            Dim MOL_BrRN As Integer = MOL_TableRacuniGlava.Rows(0)("BrRacuna")
            Dim MOLKasa As Integer = MOL_TableRacuniGlava.Rows(0)("Kasa")
            ' The card transaction number saved on the original head row identifies the sale to
            ' reverse.
            Dim MOL_BrojTransakcije As Integer = MOL_TableRacuniGlava.Rows(0)("MOL_BrojTransakcije")
            Dim tableRacuni As DataTable = Nothing
            If ZakljuceniRacuni Then
                tableRacuni = SelectResult("SELECT SUM(UkIznos*Kolicina) as suma FROM MPRStavke WHERE ID = " & mIDRacuna)
            Else
                tableRacuni = SelectResult("SELECT SUM(UkIznos*Kolicina) as suma FROM RacuniS WHERE ID = " & mIDRacuna)
            End If
            ' This is set ahead of the reversal call, from the original receipt's unit prices
            ' (UkIznos) times quantities, as the sale's amount was.
            MOL_Iznos_transakcije = Convert.ToDouble(tableRacuni.Rows(0)("suma"))
            If Not Storniraj_MOL_Karticom(MOL_BrRN, MOLKasa, MOL_BrojTransakcije, MOLauthTransaction) Then
                Exit Sub
            End If

            BrojTransakcijeMOL = MOLauthTransaction.AuthorizationDocInfo.authorTransactionId
            MOLtransakcija = True

        End If
        ' Whatever the caller passed is replaced by the fiscalization flag of the first payment
        ' type. That flag gates ZKI generation here and fiscal sending after the commit.
        SlanjeUPU = VrstaPlacanjaSeFiskalizira(IDPlacanja)
        Dim Tablestavke As DataTable
        If ZakljuceniRacuni Then
            Tablestavke = SelectResult("Select IDSastojka,Sum(Kolicina*Normativ) as Kolicina from MPRNorm where ID=" & mIDRacuna & " group by IDSastojka")
        Else
            Tablestavke = SelectResult("Select IDSastojka,Sum(Kolicina*Normativ) as Kolicina from RacuniN where ID=" & mIDRacuna & " group by IDSastojka")
        End If
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        cmd.Transaction = mTransaction
        Try
            ' The next number is the maximum for this MT, register and year plus one. For example,
            ' a maximum of 41 gives 42; with no rows MAX returns NULL and numbering starts at 1.
            sSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
            Dim TableZadnjiID As DataTable = SelectResult(sSQL)
            If IsDBNull(TableZadnjiID.Rows(0)("Broj")) Then
                mBrRacuna = 1
            Else
                mBrRacuna = TableZadnjiID.Rows(0)("Broj") + 1
            End If
            ' Only when the open table gives 1 does numbering continue from the closed MprGlava
            ' receipts, unless ResetBrojaRacuna is on, the register is not fiscalized and Drzava
            ' is not "2". Example: RacuniG has no rows for the year and MprGlava's maximum is 120,
            ' so this receipt gets 121.
            If (mBrRacuna = 1 And Not mResetBrojaRacuna) Or (mBrRacuna = 1 And myFiskalizirano) Or (mBrRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                sSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & mGodina & ")"
                TableZadnjiID = SelectResult(sSQL)
                If IsDBNull(TableZadnjiID.Rows(0)("Broj")) Then
                    mBrRacuna = 1
                Else
                    mBrRacuna = TableZadnjiID.Rows(0)("Broj") + 1
                End If
            End If

            ' StornoVezaID is built from digits: 3 for MT, then the year's third and fourth
            ' digits, 3 for the register, 3 for the Z number and 7 for the receipt number, and the
            ' string is converted to Long. Right truncates MT, register and receipt number to
            ' their widths, and PadLeft only widens them. Example: MT "5", register "2", Z 17 and
            ' receipt 42 give 005, then the two year digits, then 002, 017 and 0000042. The same
            ' value links the original, the new head row and the MOL record.
            StornoVezaID = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, CChar("0")) & Mid(CStr(mGodina), 3, 2).ToString.PadLeft(2, CChar("0")) & Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, CChar("0")) & BrojZ.ToString.PadLeft(3, CChar("0")) & Right(CStr(mBrRacuna), 7).ToString.PadLeft(7, CChar("0"))

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If SlanjeUPU Then
                    If myFiskalizirano Then
                        ' The ZKI is computed over the negated amount, formatted with two
                        ' decimals, so an Iznos of 12.5 is signed as -12.50.
                        ZKI = modFiskal.ZKI(mTimeSlanje, mBrRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Iznos * (-1), "#,##0.00"))
                        ' An empty ZKI rolls back and aborts before anything is committed, so no
                        ' unsigned cancellation is stored.
                        If ZKI = "" Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            moj_msgbox(My.Resources.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                Else
                    ZKI = ""
                End If
            End If

            Dim mIznosStorno As Decimal = 0
            Dim mPlaceno As Decimal = 0
            If ZakljuceniRacuni Then
                ' The original's net value, taking both discounts into account. Example: 2 × 10.00
                ' with a 10% item discount and a 5% head discount gives 2 × 10 × 0.9 × 0.95 =
                ' 17.10.
                TableZadnjiID = SelectResult("Select SUM(MPRStavke.Kolicina * MPRStavke.MPC *(1-MPRStavke.Popust/100) * (1-MPRGlava.Popust/100)) as Iznos from MPRStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & mIDRacuna)
            Else
                TableZadnjiID = SelectResult("Select SUM(RacuniS.Kolicina * RacuniS.MPC *(1-RacuniS.Popust/100) * (1-RacuniG.Popust/100)) as Iznos from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & mIDRacuna)
            End If

            If TableZadnjiID.Rows.Count > 0 Then
                If Not IsDBNull(TableZadnjiID.Rows(0)("Iznos")) Then
                    mIznosStorno = TableZadnjiID.Rows(0)("Iznos")
                Else
                    mIznosStorno = 0
                End If
            End If
            If ZakljuceniRacuni Then
                ' mPlaceno is the total paid on the original; the prepaid confirmation sends it
                ' negated.
                TableZadnjiID = SelectResult("Select SUM(MPRPlacanja.Iznos) as Iznos from MPRPlacanja where ID=" & mIDRacuna)
            Else
                TableZadnjiID = SelectResult("Select SUM(RacuniP.Iznos) as Iznos from RacuniP where ID=" & mIDRacuna)
            End If

            If TableZadnjiID.Rows.Count > 0 Then
                If Not IsDBNull(TableZadnjiID.Rows(0)("Iznos")) Then
                    mPlaceno = TableZadnjiID.Rows(0)("Iznos")
                Else
                    mPlaceno = 0
                End If
            End If
            'POZIV STORNO ID, RAZLOG STORNA
            If ZakljuceniRacuni Then
                ' Replace turns a comma decimal separator from the current culture into the dot
                ' SQL needs, so 17,10 is written as 17.10.
                sSQL = "Update MPRGlava set Storno=" & Replace(mIznosStorno, ",", ".") & ",StornoVezaID=" & StornoVezaID & ", RazlogStorna=@RazlogStorna where ID=" & mIDRacuna
            Else
                sSQL = "Update Racunig set Storno=" & Replace(mIznosStorno, ",", ".") & ",StornoVezaID=" & StornoVezaID & ", RazlogStorna=@RazlogStorna where ID=" & mIDRacuna
            End If
            cmd.CommandText = sSQL
            ' A Nothing reason is stored as an empty string.
            cmd.Parameters.AddWithValue("@RazlogStorna", If(RazlogStorna, ""))
            cmd.ExecuteNonQuery()
            ' The parameter is cleared so that the later commands, which reuse cmd, do not carry
            ' it.
            cmd.Parameters.Clear()

            ' The new head row is copied from the original with a new year, MT, register, Z,
            ' number, ZBO and ZKI. Datum takes its date from mDatumRacuna and its time from the
            ' clock, while DatumRacuna takes the clock's date. With StornoTeretiIzdavateljaRacuna
            ' "0", Operater becomes myID when DozvolaOK(226, myID) passes and otherwise keeps the
            ' original's column, and Konobar becomes myID; any other value keeps the original's
            ' Operater in both. IDOrg takes the original's ID for closed receipts and its IDOrg
            ' for open ones. A nonzero PrepaidStatus becomes 3.
            sSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO,Konobar,IDOrg,Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,BezPoreza,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2,IDOperStorno,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub) " & _
                " SELECT " & mGodina & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & BrojZ & "," & mBrRacuna & ",'" & Format(mDatumRacuna, "yyyy-MM-dd ") & Format(mTimeSlanje, "HH:mm:ss") & "','" & Format(mTimeSlanje, "HH:mm:ss") & "',Stol,'" & Format(mTimeSlanje, "yyyy-MM-dd") & "'," & IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", IIf(DozvolaOK(226, myID), myID, "Operater"), "Operater") & ",Kupac,BrojR1,Popust," & mZBO & "," & IIf(GetSetting(myEXEname, "Param", "StornoTeretiIzdavateljaRacuna", "0") = "0", myID, "Operater") & "," & StornoVezaID & ",Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,'" & ZKI & "',ParagonBrRacun," & IIf(ZakljuceniRacuni, "ID ", "IDOrg ") & ",NazivStola,BezPoreza,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman,Kupac2," & myID & ", case when PrepaidStatus=0 then 0 else 3 end,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub from " & IIf(Not ZakljuceniRacuni, "RacuniG ", "MprGlava ") & " WHERE ID=" & mIDRacuna & ";" & _
                "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
            cmd.CommandText = sSQL
            ' The trailing SELECT on SCOPE_IDENTITY returns the identity just generated, which
            ' keys every child insert below.
            NoviIDRacuna = cmd.ExecuteScalar()

            ' Kolicina and Iznos are negated while MPC and UkIznos are copied unchanged, so a sum
            ' of UkIznos times Kolicina for this receipt comes out negative.
            sSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH,UkIznos ) " & _
                "SELECT " & NoviIDRacuna & ",BrStavke,IDArtikla,Vrsta,-Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,-Iznos,VrstaCijene,NazivAkcije,ID_HH,UkIznos from  " & IIf(Not ZakljuceniRacuni, "RacuniS ", "MprStavke ") & "WHERE ID=" & mIDRacuna
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
            ' Tax base and tax amount are negated; the rate is kept.
            sSQL = "INSERT INTO RacuniPorezi(ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " &
            "Select " & NoviIDRacuna & ",BrStavke,VrstaPoreza,PorezID,-Osnovica,Stopa,-IznosPoreza,Neoporezivo,NeoporNapomena " &
            "From  " & IIf(Not ZakljuceniRacuni, "RacuniPorezi ", "MprPorezi ") & " WHERE ID=" & mIDRacuna
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "INSERT INTO RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                "Select " & NoviIDRacuna & ",BrStavke,-Kolicina,IDArtikla,IDSastojka,Normativ,NC " & _
                "From  " & IIf(Not ZakljuceniRacuni, "RacuniN ", "MprNorm ") & " WHERE ID=" & mIDRacuna
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " & _
                "Select " & NoviIDRacuna & ",BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,-Kolicina,PDVID,PPID " & _
                "From  " & IIf(Not ZakljuceniRacuni, "RacuniMenu ", "MprMenu ") & " WHERE ID=" & mIDRacuna
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Payments are copied with Iznos negated and their original card and date fields
            ' unchanged.
            sSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) " & _
                "Select " & NoviIDRacuna & ",IDPlacanja,-Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda " & _
                "From  " & IIf(Not ZakljuceniRacuni, "RacuniP ", "MprPlacanja ") & " WHERE ID=" & mIDRacuna

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Identifier rows have no quantity or amount, so they are copied as they are.
            sSQL = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & _
                "Select " & NoviIDRacuna & ",BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent " & _
                "From  " & IIf(Not ZakljuceniRacuni, "RacuniIdent ", "MprIdent ") & " WHERE ID=" & mIDRacuna

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
            ' After the commit mTransaction is Nothing, so a later exception is only reported by
            ' the Catch and the cancellation stays stored.
            mTransaction.Commit()
            mTransaction = Nothing
            ' For each snac_gantner row of the original receipt, the medium's sales are fetched,
            ' and those whose ProductId matches the service mapped from ID_Artikla are deleted.
            If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                Dim mGantnerTable As DataTable
                mGantnerTable = SelectResult("select * from racuni_gantner where id_racuna=" & mIDRacuna)
                Dim mBinding = New BasicHttpBinding(BasicHttpSecurityMode.None)
                Dim mEndpointAddress = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
                Dim _snacClientGantner = New SmartPOS.SmartNET_web_service.SNACFacadeServiceClient(mBinding, mEndpointAddress)
                _snacClientGantner.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
                Try
                    For i = 0 To mGantnerTable.Rows.Count - 1
                        Dim result = _snacClientGantner.MediumInfo(mGantnerTable.Rows(i).Item("gantner_medij"))
                        If result.Items.Count > 0 Then
                            For j = 0 To result.Items.Count - 1
                                If result.Items(j).ProductId = mod_Gantner.gantner_find_gantner_id_usluge(mGantnerTable.Rows(i).Item("ID_Artikla")) Then
                                    Dim resultBrisanje = _snacClientGantner.SaleDelete(result.Items(j).SaleId)
                                End If
                            Next
                        End If
                    Next
                Finally
                    ' The client is closed even if a call throws; that exception then reaches the
                    ' outer Catch and is shown as a message.
                    frmKasaUgo_1024.gantner_zatvori_klijent(_snacClientGantner)
                End Try
            End If

            'ispis
            If SlanjeUPU Then
                If myFiskalizirano Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        ' Croatian-style fiscalization (Drzava "0") sends the new receipt with its
                        ' ZKI and StornoVezaID; Drzava "2" uses the SLO module instead.
                        modFiskal.FiscalRacun(NoviIDRacuna, ZKI, False, False, StornoVezaID.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        modFiscalSLO.FiscalRacunSLO(NoviIDRacuna, False)
                    End If
                End If
            End If
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                ' A prepaid confirmation is sent only when a non-empty prepaid table was passed,
                ' and it uses that table's first row.
                If Not IsNothing(mTablePrepaid) Then
                    If mTablePrepaid.Rows.Count > 0 Then
                        Try
                            Dim mTableVrsta As DataTable = Nothing
                            If ZakljuceniRacuni Then
                                mTableVrsta = SelectResult("Select max(VrstePlacanja.Vrsta) Vrsta, SUM(Iznos) as Izn from MPRPlacanja inner join VrstePlacanja on MPRPlacanja.idplacanja=VrstePlacanja.id where MPRPlacanja.ID = " & mIDRacuna)
                            Else
                                mTableVrsta = SelectResult("Select max(VrstePlacanja.Vrsta) Vrsta, SUM(Iznos) as Izn from RacuniP inner join VrstePlacanja on RacuniP.idplacanja=VrstePlacanja.id where RacuniP.ID = " & mIDRacuna)
                            End If
                            ' Both the amount argument and the last argument are the negated
                            ' payment total, but the amount argument is 0 unless the highest
                            ' payment Vrsta is 6.
                            Dim mTableRezultatPotvrde As DataTable = mod_gg_loyalty.prepaid_potvrda(mTablePrepaid.Rows(0)("BrojKartice"), mTablePrepaid.Rows(0)("AuthCode"), "1", myUserName, IIf(mTableVrsta.Rows(0)("Vrsta") = 6, -mPlaceno, 0), ZKI, "", CStr(mBrRacuna), mTablePrepaid.Rows(0)("PopustPrepaid"), mTablePrepaid.Rows(0)("PopustLoyality"), mTablePrepaid.Rows(0)("PopustSpecial"), -mPlaceno)
                            ' A result other than OK and any exception are ignored here, so
                            ' printing still goes ahead.
                            If mTableRezultatPotvrde.Rows(0).Item("rez") <> "OK" Then
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
                If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                    ' On Yes, the print data is read from the original's tables (mIDRacuna), while
                    ' the no-question branch below reads from the new receipt.
                    If moj_msgbox(My.Resources.Resources.ŽELITE_LI_ISPIS, My.Resources.Resources.Ispis_Storno, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                        If ZakljuceniRacuni Then
                            TableVrstaPlacanja = SelectResult("Select MPRGlava.Dostava, MPRGlava.BezPoreza, VrstePlacanja.Vrsta from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.ID = " & mIDRacuna)
                        Else
                            TableVrstaPlacanja = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & mIDRacuna)
                        End If

                        If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                            ' Even with A4 printing enabled, payment Vrsta 3 goes to the regular
                            ' receipt printout. Only the first joined payment row decides.
                            If TableVrstaPlacanja.Rows(0)("Vrsta") = 3 Then
                                modPOSIspisi.IspisRačuna(NoviIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", TableVrstaPlacanja.Rows(0)("Dostava"), TableVrstaPlacanja.Rows(0)("BezPoreza"))
                            Else
                                modPOSIspisi.IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), NoviIDRacuna, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
                            End If
                        Else
                            modPOSIspisi.IspisRačuna(NoviIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", TableVrstaPlacanja.Rows(0)("Dostava"), TableVrstaPlacanja.Rows(0)("BezPoreza"))
                        End If
                    End If
                Else
                    ' Read from the cancellation just written, which carries the original's
                    ' delivery, tax and payment types whichever tables the original is in.
                    TableVrstaPlacanja = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & NoviIDRacuna)
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If TableVrstaPlacanja.Rows(0)("Vrsta") = 3 Then
                            modPOSIspisi.IspisRačuna(NoviIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", TableVrstaPlacanja.Rows(0)("Dostava"), TableVrstaPlacanja.Rows(0)("BezPoreza"))
                        Else
                            modPOSIspisi.IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), NoviIDRacuna, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
                        End If
                    Else
                        ' Only this printout receives mTablePrepaid.
                        modPOSIspisi.IspisRačuna(NoviIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", TableVrstaPlacanja.Rows(0)("Dostava"), TableVrstaPlacanja.Rows(0)("BezPoreza"), False, False, False, False, mTablePrepaid)
                    End If
                End If
            Else
                ' When Drzava is not "0", a fiscal printout is made only for a fiscal register
                ' that is not KasaPrebacena and whose printer type is "6".
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                        modFiskalniIspis.FiskalniIspisFiskalniRacun_6(NoviIDRacuna)
                    End If
                End If
            End If

            If MOLtransakcija Then

                ' The card reversal's transaction number is recorded against StornoVezaID, which
                ' links it to this cancellation.
                Zapisi_Br_Transakcije_u_RacuniG(BrojTransakcijeMOL, StornoVezaID)

                ' If the new receipt number cannot be sent to the MOL service, the pair is handed
                ' to Spremi_Neuspjesno_Poslan_MOL_Br_RN.
                If Posalji_Br_RN_u_MOL_servis(BrojTransakcijeMOL, mBrRacuna) = False Then
                    Spremi_Neuspjesno_Poslan_MOL_Br_RN(BrojTransakcijeMOL, mBrRacuna)
                End If

                IspisSlipaZaMOL_Karticu(MOLauthTransaction, "STORNO/REFUND")


            End If

        Catch exc As Exception
            ' The rollback runs only if the failure came before the commit; once committed,
            ' mTransaction is Nothing.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(exc.Message, My.Resources.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


End Module
