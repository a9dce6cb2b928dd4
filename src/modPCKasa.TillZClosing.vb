' Closes the current register by turning its receipts into a numbered closing, called Z, and
' running the printing and follow-up steps. Z_Obračun first checks with the user and looks for
' open orders. It fills IDOrg on receipts that still have 0, then works out the next Z number and
' writes book entries. Inside a single transaction it copies every RacuniG row and its child rows
' into the Mpr tables under IDOrg, then deletes the source rows. After the commit it logs the Z,
' prints the report and runs the export, backup and day-closing steps. The shared myConnection and
' mTransaction carry all of the writes.
Imports System.Data.SqlClient

Partial Module modPCKasa

    ''' <summary>
    ''' When tihi_obracun is True, the function skips the confirmation, the open-order check, the
    ''' empty-register message, all printing, the extra copies and the final prompts. Closing,
    ''' logging, UIRE, email, prepaid, backup and the IN2 step still run. It returns False when the
    ''' user declines or orders are open, and True when the register has no receipts. Every other
    ''' path reaches End Function without a Return, so it yields the Boolean default False,
    ''' including after a successful closing.
    ''' </summary>
    Function Z_Obračun(Optional ByVal tihi_obracun As Boolean = False) As Boolean
        If Not tihi_obracun Then
            ' Button2 is the default, so pressing Enter answers No and nothing is closed.
            If moj_msgbox(My.Resources.JESTE_LI_SIGURNI_DA_ŽELITE_ZAK, My.Resources.KONAČNI_OBRAČUN, _
                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                     MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Return False
        End If

        Dim dtbUlazniStariRacuni As DataTable = Nothing
        Dim strSQLString As String = ""
        ' One command object is reused for every statement below; only CommandText changes, and
        ' its Transaction is reassigned once the closing transaction begins.
        Dim cmd As New SqlClient.SqlCommand(strSQLString, myConnection, mTransaction)
        Dim dtbRSObracun As DataTable

        Dim lIDOriginal As Long = 0
        Dim iMaxZ As Integer = 0
        Dim nnZ As Long = 0
        Dim lMaxStRacun As Long = 0
        Dim curUkPre, curUKPopust As Decimal

        Dim obracunDate As DateTime = DatumZBO()
        If Not tihi_obracun Then
            Try
                ' The open-order check runs only when ObrOtvStol is "0". Any Narudzbe row with
                ' Stol below 200 for this MT and Kasa blocks the closing. If the query throws, the
                ' empty Catch lets the closing go on.
                If GetSetting(myEXEname, "Param", "ObrOtvStol", "0") = "0" Then
                    ' Adding 0 to a GetSetting string makes VB convert it to a number, so a
                    ' non-numeric MT or BrKase setting throws a conversion error here and
                    ' everywhere else this pattern is used.
                    dtbRSObracun = SelectResult("Select * from Narudzbe where Stol < 200 and MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                                                " and Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0"))
                    If dtbRSObracun.Rows.Count > 0 Then
                        moj_msgbox(My.Resources.OBRAČUN_BLAGAJNE_NIJE_MOGUĆ_PO, My.Resources.OBRAČUN_BLAGAJNE, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        ' The False form of poruka_radim is paired with the argumentless calls later on, which run
        ' before each message box and at the end. DoEvents lets the screen update before the long
        ' database work starts.
        poruka_radim(False)
        My.Application.DoEvents()

        ' The rows in this block run before BeginTransaction below, so the rollback in the final
        ' Catch does not reach them. Any error here is swallowed and the closing continues.
        Try
            'Napunim polja ID KnjizenjeOrg za prethodno neobračunate račune
            dtbUlazniStariRacuni = SelectResult("Select  * from RacuniG where mt=" & _
                                           0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & _
                                           0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and IDOrg=0", False)

            If dtbUlazniStariRacuni.Rows.Count > 0 Then
                For i = 0 To dtbUlazniStariRacuni.Rows.Count - 1
                    ' nnZ is one more than what Zadnji_ZE returns for the row's own MT, Kasa and
                    ' Godina, so each row gets its own Z number rather than the iMaxZ + 1 used
                    ' later.
                    nnZ = Zadnji_ZE(dtbUlazniStariRacuni.Rows(i).Item("MT"), dtbUlazniStariRacuni.Rows(i).Item("Kasa"), dtbUlazniStariRacuni.Rows(i).Item("Godina")) + 1

                    ' IDOrg is built from digits: MT as 3 digits, the Godina characters three and
                    ' four, Kasa as 3 digits, nnZ as 3 digits and BrRacuna as 7 digits. Example:
                    ' MT 12, a Godina whose characters three and four are 24, Kasa 1, nnZ 5 and
                    ' BrRacuna 123 give "012"+"24"+"001"+"005"+"0000123", and CLng turns that into
                    ' 12240010050000123. Right and PadLeft keep each part at a fixed width unless
                    ' nnZ goes above 999.
                    lMaxStRacun = CLng(Right(dtbUlazniStariRacuni.Rows(i).Item("MT"), 3).ToString.PadLeft(3, "0") & _
                                       Mid(dtbUlazniStariRacuni.Rows(i).Item("Godina"), 3, 2).ToString.PadLeft(2, "0") & _
                                       dtbUlazniStariRacuni.Rows(i).Item("Kasa").ToString.PadLeft(3, "0") & _
                                       nnZ.ToString.PadLeft(3, "0") & _
                                       Right(dtbUlazniStariRacuni.Rows(i).Item("BrRacuna"), 7).ToString.PadLeft(7, "0"))

                    ' This fills IDOrg and Z only for rows that still had IDOrg = 0. The later
                    ' copies use IDOrg as the new ID, so this step has to run before them.
                    strSQLString = " UPDATE RacuniG SET IDOrg=" & lMaxStRacun & ", Z=" & nnZ & " where ID=" & dtbUlazniStariRacuni.Rows(i).Item("ID")
                    cmd.CommandText = strSQLString
                    cmd.ExecuteNonQuery()
                Next
            End If
        Catch ex As Exception

        End Try

        Try
            If Not tihi_obracun Then
                strSQLString = "SELECT count(ID) Uk FROM RacuniG  WHERE (MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & _
                                0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"

                dtbRSObracun = SelectResult(strSQLString, False)
                ' A register with no receipts hides the working panel, tells the user and returns
                ' True. Nothing is copied or deleted.
                If dtbRSObracun.Rows(0).Item("Uk") = 0 Then
                    poruka_radim()
                    moj_msgbox(My.Resources.NEMA_RAČUNA_ZA_ZAKLJUČENJE_BLA, My.Resources.ZAKLJUČENJE_BLAGAJNE, _
                               MessageBoxButtons.OK, MessageBoxIcon.Information, _
                               MessageBoxDefaultButton.Button1)
                    Return True
                End If
            End If

            'Odrediti max Z, x broj i broj racuna u knjizi popisa
            strSQLString = "SELECT MAX(Z) AS Max FROM MprGlava  WHERE MT = " & 0 + _
                GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and godina=" & Year(DatumZBO())
            dtbRSObracun = SelectResult(strSQLString, False)
            If IsDBNull(dtbRSObracun.Rows(0).Item("Max")) Then
                iMaxZ = 0
            Else
                iMaxZ = dtbRSObracun.Rows(0).Item("Max")
            End If

            ' lMaxStRacun is reused here for the highest RB in Knjigapopisa for this year and MT.
            ' NULL becomes 0.
            dtbRSObracun = SelectResult("SELECT Max(RB) as Max from Knjigapopisa where " + _
                                        "godina=" & Year(DatumZBO()) & " and MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0"), False)
            If IsDBNull(dtbRSObracun.Rows(0).Item("Max")) Then
                lMaxStRacun = 0
            Else
                lMaxStRacun = dtbRSObracun.Rows(0).Item("Max")
            End If

            'Spremiti porezne podatke iz neobracunatih dokumenata u tablice porezi KP
            strSQLString = "Select sum(Iznos) as Uk from RacuniS where id in (SELECT ID from RacuniG where " & _
                            "(MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & _
                                    0 + GetSetting(myEXEname, "Param", "BrKase", "0") & "))"
            dtbRSObracun = SelectResult(strSQLString, False)
            If IsDBNull(dtbRSObracun.Rows(0).Item("Uk")) Then
                curUkPre = 0
            Else
                curUkPre = dtbRSObracun.Rows(0).Item("Uk")
            End If

            strSQLString = "Select sum(Iznos) as Uk from RacuniS where ( Vrsta=9 or Vrsta=96 ) and id in (SELECT ID from RacuniG where " & _
                             "(MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & _
                                     0 + GetSetting(myEXEname, "Param", "BrKase", "0") & "))"
            dtbRSObracun = SelectResult(strSQLString, False)
            If IsDBNull(dtbRSObracun.Rows(0).Item("Uk")) Then
                curUKPopust = 0
            Else
                curUKPopust = dtbRSObracun.Rows(0).Item("Uk")
            End If

            ' Book entries are written only when NeStavljajUKnjiguPopisa is "0" and the register
            ' total is not zero. A negative total still passes the check.
            If GetSetting(myEXEname, "Param", "NeStavljajUKnjiguPopisa", "0") = "0" Then
                If Not curUkPre = 0 Then
                    ' The query groups Vrsta 9 or 96 lines by year, ZBO, Kasa, Z and day. CONVERT
                    ' style 104 gives the day as dd.mm.yyyy text, which CDate then parses using
                    ' the current culture. Uk is gross quantity times price, and Popust is the
                    ' line discount. PopustG applies the header percentage to the amount left
                    ' after the line discount. Example: quantity 2, MPC 10, line discount 10% and
                    ' header 5% give Uk 20, Popust 2 and PopustG 18*5/100 = 0.9.
                    strSQLString = "Select ZBO, kasa, z, CONVERT(varchar(10), RacuniG.Datum, 104) as Datum,Godina,sum(Kolicina*MPC) as Uk, sum(kolicina*MPC*RacuniS.Popust/100)as Popust, sum(((Kolicina*MPC)-(Kolicina*MPC*RacuniS.Popust/100))*RacuniG.Popust)/100 as PopustG " & _
                        "from RacuniG INNER JOIN RacuniS ON RacuniG.ID=RacuniS.ID where (RacuniS.Vrsta=9 or RacuniS.Vrsta=96) and mt=" & _
                        0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & _
                        0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " group by Godina,ZBO,kasa,z,CONVERT(varchar(10), RacuniG.Datum, 104) order by Godina,ZBO,Z"

                    dtbRSObracun = SelectResult(strSQLString, False)
                    For i = 0 To dtbRSObracun.Rows.Count - 1
                        ' The main entry gets the net amount Uk - Popust - PopustG, so 20 - 2 -
                        ' 0.9 = 17.1 in the example above. Its document number is Z*1000000 +
                        ' Kasa, so Z 7 on Kasa 3 gives 7000003. The discount entry below uses the
                        ' same number.
                        SrediKP(0 + GetSetting(myEXEname, "Param", "MT", "0"), Year(CDate(dtbRSObracun.Rows(i).Item("Datum"))), CDate(dtbRSObracun.Rows(i).Item("Datum")), dtbRSObracun.Rows(i).Item("Kasa"), _
                          TipIzvjestaja.Obracun, dtbRSObracun.Rows(i).Item("Z") * 1000000 + dtbRSObracun.Rows(i).Item("Kasa"), _
                          0, dtbRSObracun.Rows(i).Item("Uk") - dtbRSObracun.Rows(i).Item("Popust") - dtbRSObracun.Rows(i).Item("PopustG"))
                        ' The discount entry is written when line or header discounts exist. It
                        ' carries the negated sum of line and header discount.
                        If dtbRSObracun.Rows(i).Item("Popust") > 0 Or dtbRSObracun.Rows(i).Item("PopustG") > 0 Then
                            SrediKP(0 + GetSetting(myEXEname, "Param", "MT", "0"), Year(CDate(dtbRSObracun.Rows(i).Item("Datum"))), CDate(dtbRSObracun.Rows(i).Item("Datum")), dtbRSObracun.Rows(i).Item("Kasa"), _
                              TipIzvjestaja.ObracunPopust, dtbRSObracun.Rows(i).Item("Z") * 1000000 + dtbRSObracun.Rows(i).Item("Kasa"), _
                              -(dtbRSObracun.Rows(i).Item("Popust") + dtbRSObracun.Rows(i).Item("PopustG")), 0)
                        End If
                    Next
                End If
            End If

            'Umanjiti normative u skladu sa stvarnom prodajom
            strSQLString = " select IDSastojka as IDArtikla, SUM(Kolicina*Normativ) as Uk from RacuniG INNER JOIN  RacuniN on RacuniG.ID=RacuniN.ID" & _
                            " where MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " And Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & _
                            " group by IDSastojka  union all  select IDArtikla, SUM(Kolicina) as Uk from RacuniG " & _
                            " INNER JOIN  RacuniS on RacuniG.ID= RacuniS.ID " & _
                            " inner join Artikli on Artikli.ID = RacuniS.IDArtikla " & _
                            " where MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " And Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & _
                            " and ( Artikli.Vrsta = 9 or Artikli.Vrsta = 96)  group by IDArtikla  order by IDArtikla"

            dtbRSObracun = SelectResult(strSQLString, False)

            ' ZakljuciAzbarPromet runs only when Azbar is not "0" and the current user myID holds
            ' the Azbar_Promet permission. It runs before the transaction begins.
            If GetSetting(myEXEname, "Param", "Azbar", "0") <> "0" Then
                If DozvolaOK(Dozvole.Azbar_Promet, myID) Then
                    ZakljuciAzbarPromet(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
                End If
            End If

            'zatvaram promet za ovu blagajnu i sve što je stvarno prodano prebacujem u Z (promet za ovu blagajnu)

            '*** ista transaction kao i insert pri kraju obračuna !!! 
            mTransaction = myConnection.BeginTransaction
            cmd.Transaction = mTransaction

            Dim strSmartSrvStatus As String = ""
            ' SmartSRVStatus is added only when Drzava is "1" and option (1, 230) is "1". The same
            ' string is appended to both the INSERT column list and the SELECT list, so the two
            ' lists stay aligned.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
                If read_opt(1, 230) = "1" Then
                    strSmartSrvStatus = ",SmartSRVStatus"
                End If
            End If


            ' IDENTITY_INSERT lets MprGlava take RacuniG.IDOrg as its ID instead of a generated
            ' one. Every header for this MT and Kasa is stamped with the single new Z number iMaxZ
            ' + 1.
            strSQLString = "SET IDENTITY_INSERT MprGlava ON;  INSERT INTO MPRGLAVA (ID,Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,DatumRacuna,Operater,Konobar,Kupac,BrojR1,Popust,Stol,Vrstareprez,Loyalty,VrstaCijene,ZBO,Fakturirano,BrojFakture,DatumFakture,GodinaFakture,UserFakture,Napomena,Tekst,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,Smjena,KonobarZakljucen,Storno,TipGosta,Sank,StornoVezaID,ZKI,JIR,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,PDVOslID,Orderman,IDNovcanika,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub,ADCentCampaignID, MOL_BrojTransakcije, izn_racuna, broj_osoba" & strSmartSrvStatus & ")  SELECT IDOrg,Godina,MT,Kasa," & iMaxZ + 1 & _
                            ",BrRacuna,Datum,Sat,DatumRacuna,Operater,Konobar,Kupac,BrojR1,Popust,Stol,Vrstareprez,Loyalty,VrstaCijene,ZBO,Fakturirano,BrojFakture,DatumFakture,GodinaFakture,UserFakture,Napomena,Tekst,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,Smjena,KonobarZakljucen,Storno,TipGosta,Sank,StornoVezaID,ZKI,JIR,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,PDVOslID,Orderman,IDNovcanika,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub,ADCentCampaignID, MOL_BrojTransakcije, izn_racuna, broj_osoba" & strSmartSrvStatus & "  FROM RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                            " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & _
                            ";  SET IDENTITY_INSERT MprGlava OFF"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            ' Each child copy joins on RacuniG to swap the working receipt ID for IDOrg, so the
            ' copied rows point at the MprGlava headers inserted above. These copies must run
            ' before the deletes that follow.
            strSQLString = "INSERT INTO MPRPOREZI (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " & _
                      " SELECT IDOrg,Brstavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena from " & _
                      " RacuniPorezi inner join RacuniG on RacuniPorezi.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "INSERT INTO MPRPlacanja (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) " & _
                      " SELECT RacuniG.IDOrg,RacuniP.IDPlacanja,RacuniP.Iznos,RacuniP.Datum,RacuniP.Sifra,RacuniP.BrojKartice,RacuniP.BrojPotvrde,RacuniP.BrojOdobrenja,RacuniP.BrojRata,RacuniP.Odgoda from " & _
                      " RacuniP inner join RacuniG on RacuniP.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "INSERT INTO MprNorm (ID,BrStavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                      " SELECT RacuniG.IDOrg,RacuniN.BrStavke,RacuniN.Kolicina,RacuniN.IDArtikla,RacuniN.IDSastojka,RacuniN.Normativ,RacuniN.NC from " & _
                      " RacuniN inner join RacuniG on RacuniN.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "INSERT INTO MPRStavke (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,Napomena,VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,IDOper,BrStavkeVeza,MalaPorcija,IDArtikla22,Kolicina22,Naziv22,MPC22) " & _
                      " SELECT RacuniG.IDOrg,RacuniS.BrStavke,RacuniS.IDArtikla,RacuniS.Vrsta,RacuniS.Kolicina,RacuniS.NC,RacuniS.MPC, " & _
                      " RacuniS.Popust,RacuniS.Ambalaza,RacuniS.NazivArtikla,RacuniS.Iznos,RacuniS.Napomena,RacuniS.VrstaCijene,RacuniS.NazivAkcije,RacuniS.ID_HH,RacuniS.Opis1,RacuniS.Opis2,RacuniS.Opis3,RacuniS.Opis4,RacuniS.Opis5,RacuniS.UkIznos,RacuniS.PDVStopa,RacuniS.PPStopa,RacuniS.IDOper,RacuniS.BrStavkeVeza,RacuniS.MalaPorcija,IDArtikla22,Kolicina22,Naziv22,MPC22 from " & _
                      " RacuniS inner join RacuniG on RacuniS.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")

            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()


            strSQLString = "INSERT INTO MPRMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " & _
                      " SELECT RacuniG.IDOrg,RacuniMenu.BrStavke,RacuniMenu.RBMenu,RacuniMenu.MenuGrupa,RacuniMenu.IDMenu, " & _
                      " RacuniMenu.IDArtikla,RacuniMenu.Kolicina,RacuniMenu.PDVID,RacuniMenu.PPID from " & _
                      " RacuniMenu inner join RacuniG on RacuniMenu.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "INSERT INTO MPRIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & _
                      " SELECT RacuniG.IDOrg, RacuniIdent.BrStavke, RacuniIdent.IDArtikla, RacuniIdent.IDGrupe, RacuniIdent.NazivGrupe, " & _
                      " RacuniIdent.IdentID, RacuniIdent.NazivIdent from " & _
                      " RacuniIdent inner join RacuniG on RacuniIdent.ID=RacuniG.ID where RacuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                      " AND RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            ' MPRK is linked through IDRacuna instead of ID, and it is copied like the other
            ' children.
            strSQLString = "INSERT INTO MPRK (IDRacuna,IDOper,Vrijeme) " & _
                      "Select RacuniG.IDOrg,Racunik.IDOper,Racunik.Vrijeme from RacuniK inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where racunig.MT=" & _
                       0 + GetSetting(myEXEname, "Param", "MT", "0") & " and racunig.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()


            ' Child rows are deleted before RacuniG because each delete finds its rows through a
            ' subquery on RacuniG. If the headers went first, those subqueries would match nothing
            ' and the child rows would be left behind.
            strSQLString = "DELETE FROM RacuniK where IDRacuna IN " & _
                              "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                              " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()


            strSQLString = "DELETE FROM RacuniMenu where ID IN " & _
                              "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                              " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()


            strSQLString = "DELETE FROM RacuniS where ID IN " & _
                           "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                           " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "DELETE FROM RacuniP where ID IN " & _
                          "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                          " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "DELETE FROM RacuniPorezi where ID IN " & _
                          "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                          " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            strSQLString = "DELETE FROM RacuniN where ID IN " & _
                          "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                          " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()


            strSQLString = "DELETE FROM RacuniIdent where ID IN " & _
                          "(select ID from RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                          " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & ")"
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            ' The headers are deleted last, which leaves this MT and Kasa with no open receipts.
            strSQLString = "DELETE FROM RacuniG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                          " AND Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0")
            cmd.CommandText = strSQLString
            cmd.ExecuteNonQuery()

            'commit !!!!
            mTransaction.Commit()
            ' Clearing mTransaction after the commit means a later error in the final Catch rolls
            ' nothing back, so the closing stays in place even though the error message is shown.
            mTransaction = Nothing
            'Spremam Dnevni Log zadnjeg Z-a
            Call Spremi_Z_Log(Year(ZBO_Datum(0 + GetSetting(myEXEname, "Param", "MT", "0"))), 0 + GetSetting(myEXEname, "Param", "MT", "0"), _
                          0 + GetSetting(myEXEname, "Param", "BrKase", "0"), _
                          iMaxZ + 1, 0)

            If Not tihi_obracun Then
                ' The fiscal branch runs only when FiskalnaBlagajna is "1" and KasaPrebacena is
                ' False. The FiskalniPrinter code chooses the routine. Codes 0, 1, 2, 3, 4, 6 and
                ' 7 are handled, and any other value prints nothing.
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then 'Schalter SP-300
                        modFiskalniIspis.FiskalniIspisObracun_0()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then 'Elmicro FP-10
                        modFiskalniIspis.FiskalniIspisObracun_1()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then 'Sam4s GR-410F
                        modFiskalniIspis.FiskalniIspisObracun_2()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then 'Tremol
                        ' Code 3 can first print an intermediate report, called with "2" and
                        ' without a reset. The full closing report is printed whatever the answer.
                        If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS_MEĐUOBRAČUNA_N, My.Resources.PRESJEK_STANJA, _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                            modFiskalniIspis.FiskalniIspisObracun_3("2") 'Kod Tremol-a se prvo napravi međuobračun odnosno presjek stanja ali bez resetiranja
                        End If
                        modFiskalniIspis.FiskalniIspisObracun_3()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then 'Elmicro FP-F5D
                        modFiskalniIspis.FiskalniIspisObracun_4()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then 'Adonel Ena 4RF RUO
                        modFiskalniIspis.FiskalniIspisObracun_6()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then  'SUPREMA
                        modFiskalniIspis.FiskalniIspisObracun_7()
                    End If


                    ' The article report is offered only when IspisPLU is not "0" and the printer
                    ' code is 0 or 1. It defaults to No.
                    If GetSetting(myEXEname, "Param", "IspisPLU", "0") <> "0" And _
                    (GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1") Then
                        If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_IZVJEŠTAJ_S, My.Resources.OBRAČUN_BLAGAJNE, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button2) = MsgBoxResult.Yes Then
                            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                                modFiskalniIspis.FiskalniIspisArtikli_0()
                            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                                modFiskalniIspis.FiskalniIspisArtikli_1()
                            End If
                        End If
                    End If

                    ' For code 3, the thread sleeps for 30 seconds and the UI does not respond
                    ' during that time. DoEvents first lets the working panel paint, and
                    ' BrisiArtikleNakonObracuna_3 runs after the wait.
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                        poruka_radim(False)
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(30000)
                        poruka_radim()
                        modFiskalniIspis.BrisiArtikleNakonObracuna_3()
                    End If

                Else
                    ' Without fiscal printing, IspisRacunaA4 "1" chooses the A4 report and the
                    ' other path chooses ObracunKase. BezIspisaObracuna "0" is needed for either
                    ' to print.
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If GetSetting(myEXEname, "Param", "BezIspisaObracuna", "0") = "0" Then
                            IspisObracunaA4(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), _
                                                TipIzvjestaja.Obracun, DatumZBO(), DatumZBO())
                        End If

                    Else
                        If GetSetting(myEXEname, "Param", "BezIspisaObracuna", "0") = "0" Then

                            ' When PrinterObracun is set, the report goes to that printer, and
                            ' PostaviPrinterZaRacune below switches back to the receipt printer
                            ' afterwards.
                            If GetSetting(myEXEname, "Param", "PrinterObracun", "") <> "" Then PostaviPrinterZaObracun(GetSetting(myEXEname, "Param", "PrinterObracun", ""))

                            Call ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), _
                                             0 + GetSetting(myEXEname, "Param", "BrKase", "0"), _
                                            iMaxZ + 1, "01011000", "01011000", False, Year(DatumZBO), , , GetSetting(myEXEname, "Param", "PrinterObracun", ""))

                            If GetSetting(myEXEname, "Param", "PrinterObracun", "") <> "" Then PostaviPrinterZaRacune()

                        End If
                    End If

                End If
            End If

            ' With option (1, 1) set, polog rows are removed using the module values myMT and
            ' myKasa instead of the MT and BrKase settings. This runs after the commit.
            If read_opt(1, 1) = "1" Then
                cmd.CommandText = "delete from polog where mt=" & myMT & " and kasa=" & myKasa
                cmd.ExecuteNonQuery()
            End If

            'Obrišem kalkulacije koje se šalju u URE
            Try
                ' These two deletes have no WHERE clause, so they empty RacuniK and MPRK for every
                ' register. Their own Try ignores any failure.
                strSQLString = "DELETE FROM RacuniK; DELETE FROM MPRK"
                cmd.CommandText = strSQLString
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            'Popunim UIRE prometom
            NapuniRacuneUIRE()

            'Prije napravljenog backupa, ako je uključeno napravi se slanje podataka na email
            Try
                If GetSetting(myEXEname, "Param", "EmailSlanjePrometa", "0") = "1" Then
                    Email_slanje_podataka()
                End If
            Catch ex As Exception
            End Try

            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
                Z_ObračunInterneBlagajne(tihi_obracun)
            End If

            If Not tihi_obracun Then
                ' broj_kopija_obracuna counts all copies including the one already printed, so the
                ' default "1" adds none and "3" adds two. The copies are printed even when the
                ' original went to a fiscal printer or A4, and they always use the default
                ' printer. A non-numeric value makes CInt throw into the outer Catch.
                For dods As Integer = 1 To CInt(GetSetting(myEXEname, "Param", "broj_kopija_obracuna", "1")) - 1
                    Call ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), _
                                             0 + GetSetting(myEXEname, "Param", "BrKase", "0"), _
                                            iMaxZ + 1, "01011000", "01011000", False, Year(DatumZBO))
                Next
            End If

            'el backup
            Call Backup2mail()

            ' cmd1 is created without the transaction. It removes racuni_nenaplaceni rows whose
            ' id_racuna is any MprGlava ID, from any register.
            Dim cmd1 As New SqlCommand("delete from racuni_nenaplaceni where id_racuna in (select id from MprGlava)", myConnection)
            cmd1.ExecuteNonQuery()

            poruka_radim()

            If Not tihi_obracun Then
                moj_msgbox(My.Resources.OBRAČUN_UREDNO_NAPRAVLJEN, My.Resources.OBRAČUN_BLAGAJNE, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information, _
                           MessageBoxDefaultButton.Button1)
            End If

            'Međuobracun za partnera.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
                ' IN2_ZakljuciBlagajnu receives the new Z number and runs when Drzava is "1",
                ' whether or not the closing is silent.
                IN2_ZakljuciBlagajnu(iMaxZ + 1)
            End If


            If Not tihi_obracun Then
                ' This answer defaults to Yes, and frmZatvaranjeDana opens modally.
                If moj_msgbox(My.Resources.ŽELITE_LI_ZATVORITI_DAN, My.Resources.OBRAČUN_BLAGAJNE, _
                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                             MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    frmZatvaranjeDana.ShowDialog()
                End If
            End If

        Catch ex As Exception
            ' mTransaction is Nothing when the error happened before BeginTransaction or after
            ' Commit. The inner Try swallows the failed Rollback call in those cases.
            Try
                poruka_radim()
                mTransaction.Rollback()
                mTransaction = Nothing
            Catch ex1 As Exception
            End Try

            ' The working panel is closed again only if a pnl_radim form is still open, because
            ' the Try above may have failed before poruka_radim ran.
            If (Application.OpenForms().OfType(Of pnl_radim).Any) Then poruka_radim()

            If Not tihi_obracun Then
                ' In silent mode the error is not shown to anyone, and the function returns False
                ' just as it does after a successful closing.
                moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU0 & vbNewLine & My.Resources.BLAGAJNU_NIJE_MOGUĆE_ZAKLJUČIT & vbNewLine & _
                          ex.Message, My.Resources.Greška_zaključenja, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                          MessageBoxDefaultButton.Button1)
            End If
        End Try
    End Function

End Module
