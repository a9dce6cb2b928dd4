' Bills the open Narudzbe lines of one stol, picked by MT, Kasa, Stol and optionally podstol and
' BrojNarudzbe, into a stored receipt, then fiscalises and prints it. naplati_sve checks its
' inputs first and works out the total in SQL. That total is then adjusted by range, payment-type
' or Kupac discounts. Inside one transaction it numbers the receipt, may authorise a prepaid or
' loyalty card, and writes RacuniG with its child rows. It then clears or reduces the billed lines
' and confirms the card before committing. Module state such as mTransaction, myID, MOL_BrRN and
' MOL_IDOrg is read and changed along the way.
Imports System.Data.SqlClient

Partial Module mod_naplata


    ''' <summary>
    ''' The -1 defaults fall back to module values: mt to myMT, kasa to myKasa and operater to myID,
    ''' while podstol and BrojNarudzbe at -1 add no filter. IDplacanja -1 gets past validation; with
    ''' mTablePrepaid under Drzava "0" it is replaced by the Vrsta 6 payment type. popust_glave is a
    ''' percentage taken off each line after the line's own Popust. bez_poreza suppresses
    ''' RacuniPorezi rows. mPorez2 "2" takes each article's Porez2 as its tax id and sets
    ''' pdv2Dostava. visestruko_placanje is only forwarded to prebaci_na_sobu.
    ''' </summary>
    Public Sub naplati_sve(ByVal IDplacanja As Integer _
                        , ByVal stol As Integer _
                        , Optional ByVal mRepkaKartica As String = "" _
                        , Optional ByVal mR1Gotovinski As Boolean = False _
                        , Optional ByVal mReklamacija As Boolean = False _
                        , Optional ByVal mTablePrepaid As DataTable = Nothing _
                        , Optional ByVal BrojPrepaidKartice As String = "" _
                        , Optional ByVal podstol As Integer = -1 _
                        , Optional ByVal mt As Integer = -1 _
                        , Optional ByVal kasa As Integer = -1 _
                        , Optional ByVal operater As Integer = -1 _
                        , Optional ByVal LoyaltyCard As String = "" _
                        , Optional ByVal mPorez2 As String = "1" _
                        , Optional ByVal BrojNarudzbe As Integer = -1 _
                        , Optional ByVal Kupac_ID As Long = 0 _
                        , Optional ByVal Use_New_Connection As Boolean = False _
                        , Optional ByVal popust_glave As Decimal = 0 _
                        , Optional ByVal visestruko_placanje As Boolean = False _
                        , Optional ByVal bez_poreza As Boolean = False _
                        )

        ' A payment of kind 4 is handed over whole to prebaci_na_sobu after a permission check,
        ' and nothing below runs for it. Every other argument except bez_poreza is forwarded
        ' unchanged.
        If vrsta_placanja(IDplacanja) = 4 Then
            'SOBA !

            If Not modPCKasa.DozvolaOK(231, myID, True) Then Exit Sub

            Call prebaci_na_sobu(IDplacanja, stol, mRepkaKartica, mR1Gotovinski, mReklamacija, mTablePrepaid, BrojPrepaidKartice, podstol, mt, kasa, operater, LoyaltyCard, mPorez2, BrojNarudzbe, Kupac_ID, Use_New_Connection, popust_glave, visestruko_placanje)
            Exit Sub
        End If

        ' The locals are declared up front because several separate Try blocks below fill and read
        ' the same values, such as ukIznos, rabat, R1 and the card results.
        Dim ukIznos As Decimal
        Dim brojReklamiranogRacuna As Integer
        Dim _dt As DataTable
        Dim IDplacanjaOrg As Integer

        Dim _Napomena As String
        Dim DokumentOK As Boolean

        Dim _DateZbo As DateTime
        Dim _Zbo As Long

        Dim FD As DataTable
        Dim tmnu As DataTable

        Dim ResetRacuna As Boolean
        Dim obj_comm As SqlClient.SqlCommand

        Dim kurir As Integer
        Dim ntecaj As Decimal
        Dim valuta As String
        Dim rnKupac As Long
        Dim tFiskal As DataTable
        Dim mZKI As String
        Dim mTime As DateTime
        Dim kupacAdresar As String
        Dim rabat As Decimal
        Dim brojR1 As Integer
        Dim faktura_br As Integer

        Dim naziv_stola As String
        Dim IDPoziva As String

        Dim narudzbaSQLT As String

        Dim dt_d As DataTable
        Dim DtLoyaltyBeforeTrans As DataTable
        Dim rnIDPartnera As String
        Dim rnPravniSub As Integer
        Dim rnAuthCode As String
        Dim rnPopustPrepaid As Decimal
        Dim rnPopustLoyalty As Decimal
        Dim rnPopustSpecial As Decimal
        Dim rnPopustPoint As Decimal
        Dim rnPopustAmount As Decimal
        Dim rnOIB As String
        Dim mPrepaid As Boolean

        ' ig receives the new RacuniG identity and keys the child rows. P1 is the composed numeric
        ' receipt number used for racuni_popusti, racuni_nenaplaceni, NarudzbeCook, IN2_Racun and
        ' MOL_IDOrg.
        Dim ig As Long
        Dim P1 As Long

        ukIznos = 0
        brojReklamiranogRacuna = -1
        _dt = Nothing
        ' IDplacanjaOrg keeps the caller's value, so later steps can tell a real payment type from
        ' -1 after IDplacanja has been replaced by the prepaid type.
        IDplacanjaOrg = IDplacanja
        ' Some queries below filter by mt and others by the MT setting read through GetSetting, so
        ' their row sets agree only when both hold the same value.
        If mt = -1 Then mt = myMT
        If kasa = -1 Then kasa = myKasa

        ' When PostojiNovaVerzija returns True, a message is shown and Application.Exit is
        ' requested. All billing sits in the Else branch, so nothing is written in that case.
        If PostojiNovaVerzija() Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE & vbNewLine & vbNewLine & My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 & vbNewLine & vbNewLine & My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Windows.Forms.Application.Exit()
        Else
            ' Validation phase: any exception here shows its message and leaves the sub before any
            ' total or receipt is computed.
            Try

                ' vrsta_placanja returning -1 marks an unknown payment id. An IDplacanja of -1
                ' skips this check so the prepaid path can supply a type below.
                If IDplacanja <> -1 And vrsta_placanja(IDplacanja) = -1 Then
                    Throw New Exception("Nije pronađeno plaćanje !")
                End If

                ' When DozvolaOK grants 361, only the operator recorded on the stol's lowest-ID
                ' line may bill it. isnull(MIN(ID),-1) yields -1 for an empty stol, which matches
                ' no row, so the check is skipped there.
                If DozvolaOK(361, myID, False) Then
                    Dim tt1 As DataTable
                    tt1 = Nothing
                    tt1 = SelectResult("" _
                                & " Select Operater from Narudzbe where ID in (Select isnull(MIN(ID),-1) as ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and Kasa=" & kasa _
                                & " and Stol=" & stol _
                                & ")" _
                                & " " _
                                & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe) _
                                , Use_New_Connection, Nothing)
                    If tt1.Rows.Count > 0 Then
                        If tt1.Rows(0)("Operater") <> myID Then
                            Throw New Exception(My.Resources.NEMATE_OVLASTI_NAPLATITI_NA_TU)
                        End If
                    End If
                End If

                ' A global myID of 0 is refused unless the caller passes an operater explicitly.
                If myID = 0 And operater = -1 Then
                    Throw New Exception("Pogrešno prijavljen operater !  (id=0)")
                End If

                ' An explicit operater overwrites the global myID, which stays changed after this
                ' call returns. Otherwise operater copies myID, so from here on both hold the same
                ' value.
                If operater <> -1 Then
                    myID = operater
                ElseIf operater = -1 Then
                    operater = myID
                End If


                ' Fiscal-printer setups refuse to bill while any article's summed za_naplatu on
                ' the stol is negative. For example, lines of 2 and -3 for one article sum to -1
                ' and stop the sale.
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                    Dim KolicineArtikala As DataTable
                    KolicineArtikala = SelectResult("Select IDArtikla,Naziv,sum(za_naplatu) as Kolicina from Narudzbe where MT=" & mt _
                                    & " and Kasa=" & kasa _
                                    & " and Stol=" & stol _
                                    & " " _
                                    & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe) _
                                    & " group by IDArtikla,naziv", Use_New_Connection, Nothing)
                    If KolicineArtikala.Rows.Count > 0 Then
                        For i As Integer = 0 To KolicineArtikala.Rows.Count - 1
                            If KolicineArtikala.Rows(i)("Kolicina") < 0 Then
                                Throw New Exception(My.Resources.ARTIKL & KolicineArtikala.Rows(i)("Naziv") & My.Resources._IMA_NEGATIVNU_KOLIČINU & vbNewLine & My.Resources.NISTE_U_MOGUĆNOSTI_ISPISATI_RA & vbNewLine & My.Resources.ZOVITE_VODITELJA)
                            End If
                        Next
                    End If

                    ' For a reklamacija on FiskalniPrinter "4", brojReklamiranogRacuna is asked
                    ' for through frmKolicina.Num. A result of -1 aborts; otherwise the number is
                    ' handed to FiskalniIspisFiskalniRacun_4 at the end.
                    If mReklamacija Then
                        If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                            brojReklamiranogRacuna = CInt(frmKolicina.Num(False, My.Resources.UNESITE_BROJ_RAČUNA, False, -1, False, False, False, -1, -1, True))
                            If brojReklamiranogRacuna = -1 Then
                                Throw New Exception(My.Resources.KRIVI_UNOS)
                            End If
                        End If
                    End If
                End If

                ' Under Drzava "0" or "2" without myFiskalizirano, the user must confirm before
                ' going on unless NijePotrebnoFiskalizirati returns True. Answering No ends the
                ' sub.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Or GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    If Not myFiskalizirano Then
                        If Not NijePotrebnoFiskalizirati() Then If moj_msgbox(My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA1 & vbNewLine & vbNewLine & My.Resources.ŽELITE_LI_NASTAVITI1, My.Resources.VAŽNO, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
                    End If
                End If


                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If Not IsNothing(mTablePrepaid) Then
                        ' Only a call without a payment type gets the first VrstePlacanja row with
                        ' Vrsta 6. IDplacanjaOrg stays -1, which later makes the card carry the
                        ' amount and lets its prepaid discount and balances through.
                        If IDplacanjaOrg = -1 Then
                            Dim vrPlacanja As DataTable
                            vrPlacanja = Nothing

                            vrPlacanja = SelectResult("Select ID,Naziv from VrstePlacanja where Vrsta=6", Use_New_Connection, Nothing)
                            If vrPlacanja.Rows.Count > 0 Then
                                IDplacanja = vrPlacanja.Rows(0)("ID")
                            Else
                                Throw New Exception(My.Resources.VRSTA_PLAĆANJA_PREPAID_CARD_NI & vbNewLine & vbNewLine & My.Resources.OBAVEZNO_JAVITI_U_UPRAVU0)
                            End If

                            'prikazuje na pole iu POSDisplayu
                            Dim StanjePOS As String = ukIznos
                            ' Sends the prepaid payment's Naziv, padded to 20 characters, to
                            ' PosDisp.
                            PosDisp("", StanjePOS, "", "", vrPlacanja.Rows(0)("Naziv").ToString.PadRight(20, " "c), False)

                        End If
                    End If
                End If

            Catch ex As Exception
                moj_msgbox(ex.Message, "Uuuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try

            _Napomena = ""
            DokumentOK = False

            ' These repeat the defaulting done above. By this point operater already equals myID
            ' because of the operator step.
            If mt = -1 Then mt = myMT
            If kasa = -1 Then kasa = myKasa
            If operater = -1 Then operater = myID

            Try
                ' Each line's amount is round(qty*price,2), less its rounded Popust share, less
                ' the popust_glave share of that net, also rounded. Example: za_naplatu 2, cijena
                ' 10.555, Popust 10 and popust_glave 5 give 21.11 - 2.11 = 19.00, then 19.00 -
                ' 0.95 = 18.05. A comma in popust_glave's text is turned into a period so SQL
                ' reads it as a decimal. isnull makes an empty selection total 0.
                _dt = SelectResult("Select isnull(sum(round( (za_naplatu * cijena), 2) - round( Cast( za_naplatu*cijena*popust as decimal )/100,2) - round((round( za_naplatu*cijena,2) - round(cast( za_naplatu*cijena*popust as decimal )/100,2)) * " + popust_glave.ToString.Replace(",", ".") + "/100,2)),0) as Izn from Narudzbe " _
                                & " where mt=" & mt _
                                & " and kasa = " & kasa _
                                & " and stol=" & stol _
                                & IIf(podstol = -1, "", " and podstol =" & podstol) _
                                & " " _
                                & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)

                ukIznos = CDec(_dt.Rows(0)("izn"))

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    ' Under Drzava "0", a receipt with mR1Gotovinski above 4999 asks for
                    ' confirmation, and any other receipt above 104999 does. Because of the
                    ' ElseIf, an mR1Gotovinski receipt above both limits gets only the first
                    ' question. Answering No ends the sub with nothing written.
                    If mR1Gotovinski And ukIznos > 4999 Then
                        If moj_msgbox("Maksimalni gotovinski račun prema pravnim osobama " & vbLf & " je 5.000,00 kn. " & vbLf & vbLf & "Želite li svejedno izdati takav račun ?", "OPREZ !!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                    ElseIf ukIznos > 104999 Then
                        If moj_msgbox("Prema Zakonu o spriječavanju pranja novca i financiranja terorizma" & vbLf & "gotovinski računi iznad 105.000,00 kn podliježu " & vbLf & "posebnim provjerama." & vbLf & vbLf & "Želite li svejedno izdati takav račun ?", "OPREZ !!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                    End If
                End If

            Catch ex As Exception
                moj_msgbox(ex.Message, "Uuuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try


            ' The year of _DateZbo, not the clock, drives godina, the next Z number and the
            ' numbering queries below. _Zbo is stored in RacuniG.ZBO.
            _DateZbo = DatumZBO()
            _Zbo = ZBO(Year(_DateZbo), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "1"))

            FD = Nothing
            tmnu = Nothing

            ' The "0"/"1" setting converts to Boolean. When True, a fresh RacuniG sequence may
            ' restart at 1 instead of continuing from MprGlava (see the numbering step).
            ResetRacuna = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")

            ' This command is created before the receipt transaction exists. Its Transaction is
            ' reassigned right after BeginTransaction, and every receipt write goes through it.
            obj_comm = New SqlClient.SqlCommand("", myConnection, mTransaction)

            kurir = 0
            ntecaj = 1
            valuta = ""
            rnKupac = 0
            tFiskal = Nothing

            ' With mDostava set, frmFindDostavljaci_1024 supplies the Dostavljac value. Otherwise
            ' Dostavljac is written as 0.
            If mDostava Then kurir = CInt(frmFindDostavljaci_1024.FindDostavljaci())

            mZKI = ""
            ' One timestamp serves the ZKI, the time part of Datum, Sat and DatumRacuna, so these
            ' cannot drift apart by seconds.
            mTime = Date.Now
            kupacAdresar = ""
            rabat = 0
            brojR1 = 0
            faktura_br = 0

            PrijaviOdjaviDjelatnika(myID, True, False, Nothing)

            naziv_stola = ""
            IDPoziva = ""

            ' NazivStola encodes the stol's StoloviNaziv row. With KupacID -1 and AdresarDostava
            ' "0,0" it is Naziv cut to 40 characters. With only KupacID set it is "ß" plus
            ' KupacID, so 17 gives "ß17". With only AdresarDostava set it is "¤" plus that value,
            ' and IDPoziva is also read. With both set, or no row, it stays empty.
            If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Then
                Dim ta As DataTable
                ta = SelectResult("Select Naziv,KupacID,OperID,AdresarDostava,IDPoziva from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol=" & stol, Use_New_Connection, Nothing)
                If ta.Rows.Count > 0 Then
                    If ta.Rows(0)("KupacID") = -1 And ta.Rows(0)("AdresarDostava") = "0,0" Then
                        naziv_stola = Mid(ta.Rows(0)("Naziv"), 1, 40)
                    ElseIf ta.Rows(0)("KupacID") <> -1 And ta.Rows(0)("AdresarDostava") = "0,0" Then
                        naziv_stola = "ß" & ta.Rows(0)("KupacID")
                    ElseIf ta.Rows(0)("KupacID") = -1 And ta.Rows(0)("AdresarDostava") <> "0,0" Then
                        naziv_stola = "¤" & ta.Rows(0)("AdresarDostava")
                        IDPoziva = ta.Rows(0)("IDPoziva")
                    End If
                End If
            End If


            ' Range discounts come from MTPopusti. The empty Catch means any failure here keeps
            ' the earlier total and billing continues.
            Try

                If IsNothing(mTablePrepaid) Then

                    Dim popustPDV As Decimal = 0
                    Dim popustPPMP As Decimal = 0
                    Dim MinIznos As Decimal = 0
                    Dim MaxIznos As Decimal = 0
                    Dim PostojiP As Boolean = False

                    Dim tPopusti As DataTable = Nothing
                    ' This command carries mTransaction as it stands before the receipt
                    ' transaction is begun. The Popust UPDATE below is therefore not undone when
                    ' that later transaction rolls back.
                    Dim obj As New SqlClient.SqlCommand("", myConnection, mTransaction)
                    tPopusti = SelectResult("Select * from MTPopusti where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Aktivno = 1", Use_New_Connection, Nothing)
                    If tPopusti.Rows.Count > 0 Then
                        popustPDV = ukIznos
                        For i As Integer = 0 To tPopusti.Rows.Count - 1
                            MinIznos = tPopusti.Rows(i)("MinIznos")
                            MaxIznos = tPopusti.Rows(i)("MaxIznos")

                            ' Both bounds are inclusive, so a total of exactly 100 lies inside
                            ' both 0-100 and 100-500.
                            If popustPDV >= MinIznos And popustPDV <= MaxIznos Then
                                popustPPMP = tPopusti.Rows(i)("Popust")
                                PostojiP = True
                            End If
                        Next

                        If PostojiP Then
                            ' Ranges are checked against the total. When several active ranges
                            ' contain it, the last matching row wins. The recomputed total takes
                            ' the header discount as above and is rounded to 2 decimals by the format.
                            narudzbaSQLT = "UPDATE Narudzbe SET Popust=" & Replace(popustPPMP, ",", ".") _
                                                    & " Where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                                    & " and Narudzbe.Kasa=" & kasa _
                                                    & " and Narudzbe.Stol = " & stol _
                                                    & IIf(podstol = -1, "", " and Narudzbe.podstol =" & podstol) _
                                                    & IIf(BrojNarudzbe = -1, "", " and Narudzbe.BrojNarudzbe = " & BrojNarudzbe) _
                                                    & " and Narudzbe.ArtikliBON=0"

                            ' This overwrites, rather than adds to, the Popust of every
                            ' ArtikliBON=0 line on the stol. A line's own earlier discount is
                            ' replaced by the range percentage.
                            obj.CommandText = narudzbaSQLT
                            obj.ExecuteNonQuery()

                            ' Same formula as the first total, now reading the updated Popust
                            ' values.
                            Dim tIznos As DataTable = SelectResult("Select isnull(sum(round( (za_naplatu * cijena), 2) - round( Cast( za_naplatu*cijena*popust as decimal )/100,2) - round((round( za_naplatu*cijena,2) - round(cast( za_naplatu*cijena*popust as decimal )/100,2)) * " + popust_glave.ToString.Replace(",", ".") + "/100,2)),0) as Izn from Narudzbe" _
                                  & " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                  & " and Kasa=" & kasa _
                                  & " and Stol=" & stol _
                                  & IIf(podstol = -1, "", " and podstol =" & podstol) _
                                  & " " _
                                  & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)
                            ukIznos = CDec(Format(tIznos.Rows(0)("Izn"), "#,##0.00"))
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try


            ' The payment-type discount applies when FiskalnaBlagajna is "0" and no prepaid table
            ' was given. A failed lookup is swallowed, while an unknown payment id ends the sub
            ' with a message.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0" Then
                Try
                    If IsNothing(mTablePrepaid) Then
                        Dim tPlacanje As DataTable = Nothing
                        Dim objPlacanje As New SqlClient.SqlCommand("", myConnection, mTransaction)
                        Dim iznosPrije As Decimal = 0
                        Dim iznosPoslije As Decimal = 0
                        tPlacanje = SelectResult("Select Popust from VrstePlacanja where ID=" & IDplacanja, Use_New_Connection, Nothing)
                        If tPlacanje.Rows.Count = 0 Then
                            moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                        If tPlacanje.Rows.Count > 0 Then
                            ' Only a Popust greater than 0 and at most 100 applies: ukIznos 80.00
                            ' with Popust 10 becomes 72.00. rabat keeps the percentage for
                            ' RacuniG.Popust and the tax step.
                            If tPlacanje.Rows(0)("Popust") > 0 And tPlacanje.Rows(0)("Popust") <= 100 Then
                                rabat = tPlacanje.Rows(0)("Popust")
                                iznosPrije = ukIznos
                                iznosPoslije = iznosPrije - (iznosPrije * rabat) / 100
                                ukIznos = CDec(Format(iznosPoslije, "#,##0.00"))
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If


            ' Any article flagged ObavezanKupac among the stol's lines makes the user pick an
            ' entry through frmFindAdresar2. The result is stored in RacuniG.Kupac2; a failed
            ' query leaves it empty.
            Dim ArtikliObavezanKupac As DataTable = Nothing
            Try
                ArtikliObavezanKupac = SelectResult(" Select Narudzbe.IDArtikla from Narudzbe inner Join Artikli on Artikli.ID=Narudzbe.IDArtikla where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and Narudzbe.Kasa=" & kasa _
                                & " and Narudzbe.Stol=" & stol _
                                & " " _
                                & IIf(BrojNarudzbe = -1, "", " and Narudzbe.BrojNarudzbe = " & BrojNarudzbe) _
                                & " and Artikli.ObavezanKupac=1" _
                                & " group by Narudzbe.IDArtikla", Use_New_Connection, Nothing)
                If ArtikliObavezanKupac.Rows.Count > 0 Then
                    kupacAdresar = frmFindAdresar2.FindAdresar2()
                Else
                    kupacAdresar = ""
                End If

            Catch ex As Exception
                kupacAdresar = ""
            End Try

            dt_d = Nothing
            DtLoyaltyBeforeTrans = Nothing
            rnIDPartnera = ""
            rnPravniSub = 0
            rnAuthCode = ""
            rnPopustPrepaid = 0
            rnPopustLoyalty = 0
            rnPopustSpecial = 0
            rnPopustPoint = 0
            rnPopustAmount = 0
            rnOIB = ""
            mPrepaid = False


            Try
                ' zBroj is the Z after Zadnji_Z for the _DateZbo year. It becomes RacuniG.Z and a
                ' padded field of P1.
                Dim zBroj As Long = Zadnji_Z(Year(_DateZbo)) + 1
                Dim godina As Integer = Year(_DateZbo)

                ' Everything written through obj_comm from here to Commit forms one ReadCommitted
                ' transaction. Each exit path below rolls it back and sets mTransaction to
                ' Nothing.
                mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)

                obj_comm.Transaction = mTransaction

                _dt = SelectResult("select * from narudzbe where mt=" & mt _
                                & " and kasa = " & kasa _
                                & " and stol=" & stol _
                                & IIf(podstol = -1, "", " and podstol =" & podstol) _
                                & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)

                ' A stol with no matching lines throws into the outer Catch, which rolls back.
                If _dt.Rows.Count = 0 Then Throw New Exception("Uuuups (_dt=0)")

                Dim _dt_dgl As DataTable
                Dim R1 As Long

                ' The next number is MAX(BrRacuna)+1 per MT setting, kasa and godina. The tablockx
                ' hint asks SQL Server for an exclusive table lock for this read.
                narudzbaSQLT = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG with (tablockx) WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                               & ") AND (Kasa = " & kasa _
                               & ") and (Godina=" & godina _
                               & ")"
                _dt_dgl = SelectResult(narudzbaSQLT, Use_New_Connection, Nothing)

                ' DBNull means no RacuniG row yet for that MT, kasa and godina, so numbering
                ' starts at 1.
                If IsDBNull(_dt_dgl.Rows(0)("Broj")) Then
                    R1 = 1
                Else
                    R1 = _dt_dgl.Rows(0)("Broj") + 1
                End If

                ' A fresh RacuniG sequence continues from MprGlava unless ResetRacuna is on, the
                ' till is not fiscalised and Drzava is not "2". Example: no RacuniG rows this
                ' godina and an MprGlava maximum of 57 give R1 = 58; with the reset allowed it
                ' stays 1.
                If (R1 = 1 And Not ResetRacuna) Or (R1 = 1 And myFiskalizirano) Or (R1 = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                    narudzbaSQLT = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava with (tablockx)  WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                               & ") AND (Kasa = " & kasa _
                               & ") and (Godina=" & godina _
                               & ")"
                    _dt_dgl = SelectResult(narudzbaSQLT, Use_New_Connection, Nothing)

                    If IsDBNull(_dt_dgl.Rows(0)("Broj")) Then
                        R1 = 1
                    Else
                        R1 = _dt_dgl.Rows(0)("Broj") + 1
                    End If
                End If


                ' P1 joins digit fields: the last 3 of the MT setting, the last 2 of godina, the
                ' last 3 of kasa, zBroj padded to 3 and the last 7 of R1. Example: MT 5, kasa 2,
                ' zBroj 14 and R1 358 give 005, the two godina digits, 002, 014 and 0000358.
                ' PadLeft never truncates, so a zBroj above 999 lengthens the number. At 18 digits
                ' the value still fits a Long.
                P1 = CLng(Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0"c) _
                    & Mid(CStr(godina), 3, 2).PadLeft(2, "0"c) _
                    & Right(kasa, 3).PadLeft(3, "0"c) _
                    & zBroj.ToString.PadLeft(3, "0"c) _
                    & (Right(R1, 7)).ToString.PadLeft(7, "0"c))
                ' MOL_BrRN is set before the commit, so it holds R1 even when the transaction is
                ' later rolled back.
                MOL_BrRN = R1


                ' With KoristiDruguValutu on, the newest Tecaj row by DatumOrg supplies the rate
                ' and NazivValute stored on the receipt. With no rows the rate stays 1 and the
                ' name stays empty.
                If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                    Dim tblValuta As DataTable
                    tblValuta = SelectResult("Select Tecaj, NazivValute from Tecaj order by DatumOrg desc", Use_New_Connection, Nothing)
                    If tblValuta.Rows.Count > 0 Then
                        valuta = tblValuta.Rows(0)("NazivValute")
                        ntecaj = tblValuta.Rows(0)("Tecaj")
                    Else
                        valuta = ""
                        ntecaj = 1
                    End If
                End If

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    ' The ZKI is built from the same mTime, R1 and 2-decimal total that are
                    ' stored. An empty ZKI rolls back and ends the sub. The same mZKI is later
                    ' passed to the card calls and to FiscalRacun.
                    If myFiskalizirano And VrstaPlacanjaSeFiskalizira(IDplacanja) Then
                        'FISKALIZACIJA RACUN PRODAJA
                        mZKI = modFiskal.ZKI(mTime, R1, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), kasa, CDec(Format(ukIznos, "#,##0.00")))
                        If mZKI = "" Then
                            mTransaction.Rollback()
                            mTransaction = Nothing

                            moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If



                ' mBtn becomes RacuniG.PrepaidStatus: 2 for a prepaid card with a number, 0
                ' otherwise.
                Dim mBtn As Integer = 0


                'Odobrenje za prepaid karticu-------------------------------------------------------------
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" _
                    And GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then

                    '--------Prepaid karticna------------'
                    If Not IsNothing(mTablePrepaid) And BrojPrepaidKartice <> "" Or LoyaltyCard <> "" Then
                        ' The enclosing test groups as (prepaid table and card number) Or
                        ' LoyaltyCard, since And binds tighter than Or. Without the first group,
                        ' the LoyaltyCard number is copied into BrojPrepaidKartice. The card calls
                        ' and the RacuniG PrepaidKartica column then use it.
                        If Not IsNothing(mTablePrepaid) And BrojPrepaidKartice <> "" Then
                            'prepaid
                            mBtn = 2
                            mPrepaid = True
                        Else
                            mBtn = 0
                            mPrepaid = False
                            BrojPrepaidKartice = LoyaltyCard
                        End If

                        Try
                            ' poruka_radim shows a busy message, and DoEvents lets it paint before
                            ' the card call blocks.
                            poruka_radim(False, My.Resources.SLANJE_PODATAKA_NA_LOYALTY_SER, "")
                            My.Application.DoEvents()
                            ' The card is charged ukIznos only when no payment type was given
                            ' (IDplacanjaOrg -1). Otherwise 0 is sent and the card only supplies
                            ' discounts and identity data. The full ukIznos goes as the last
                            ' argument either way.
                            dt_d = prepaid_transakcija(BrojPrepaidKartice, 1, myName, CDec(IIf(IDplacanjaOrg = -1, ukIznos, 0)), mZKI, "-", False, ukIznos)
                            ' With no result, the transaction is rolled back and Popust is set to
                            ' 0 on lines with VrstaCijene 1 to 5 and ID_HH 0. mTransaction is
                            ' Nothing by then, so that UPDATE runs outside any transaction and
                            ' stays.
                            If IsNothing(dt_d) Then
                                mTransaction.Rollback()
                                mTransaction = Nothing

                                Dim cn_sql As New SqlClient.SqlCommand("", myConnection, mTransaction)
                                narudzbaSQLT = "UPDATE Narudzbe SET Popust=0 Where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                                        & " and Narudzbe.Kasa=" & kasa _
                                                        & " and Narudzbe.Stol = " & stol _
                                                        & " and VrstaCijene <=5 and VrstaCijene <>0 and ID_HH=0"
                                cn_sql.CommandText = narudzbaSQLT
                                cn_sql.ExecuteNonQuery()


                                poruka_radim(True, "", "")
                                moj_msgbox(My.Resources.GREŠKA_PRI_NAPLATI_NA_PREPAID_, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If

                            ' These fields end up in RacuniG.PrepaidIDPartnera, PrepaidPravniSub
                            ' and PrepaidAuthCode. rnAuthCode is also what the confirmation step
                            ' needs.
                            rnIDPartnera = dt_d.Rows(0)("IDPartnera")
                            rnPravniSub = dt_d.Rows(0)("PravniSub")
                            rnAuthCode = dt_d.Rows(0)("AuthCode")


                            rnPopustPrepaid = dt_d.Rows(0)("PopustPrepaid")
                            rnPopustLoyalty = dt_d.Rows(0)("PopustLoyality")
                            rnPopustSpecial = dt_d.Rows(0)("PopustSpecial")
                            rnPopustPoint = dt_d.Rows(0)("PopustPoint")
                            rnPopustAmount = dt_d.Rows(0)("PopustAmount")

                            ' Concatenating with "" turns a DBNull OIB into an empty string, which
                            ' skips the Adresar lookup.
                            rnOIB = "" & dt_d.Rows(0)("OIB")

                            ' With a real payment type the prepaid discount is dropped before
                            ' primjeni_popust_loyalty runs and again afterwards. The confirmation
                            ' call therefore also sends 0.
                            If IDplacanjaOrg <> -1 Then
                                rnPopustPrepaid = 0
                            End If

                            ' Lines are re-read one by one when RacuniS is written, so whatever
                            ' this call changes in the stol's Narudzbe rows is what the receipt
                            ' stores.
                            Call primjeni_popust_loyalty(rnPopustLoyalty, rnPopustPrepaid, rnPopustSpecial, mt, kasa, stol, ukIznos)

                            If rnOIB <> "" Then
                                ' The OIB is matched against Adresar.PB with quotes doubled. A
                                ' match supplies rnKupac, so no Kupac prompt follows.
                                Dim rnO As DataTable = SelectResult("select ID from Adresar where PB='" & Replace(rnOIB.Trim, "'", "''") & "'", Use_New_Connection, Nothing)
                                If rnO.Rows.Count > 0 Then rnKupac = CLng(rnO.Rows(0)("id"))
                            End If

                            If IDplacanjaOrg <> -1 Then
                                rnPopustPrepaid = 0
                            End If
                        Catch ex As Exception
                            mTransaction.Rollback()
                            mTransaction = Nothing

                            poruka_radim(True, "", "")
                            moj_msgbox(My.Resources.GREŠKA_PRI_NAPLATI_NA_PREPAID_, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End Try

                    End If

                End If

                Dim rnNaknadno_fakturiranje As Integer = 0
                Dim rnUserFakture As String = ""
                Dim Loyalty As Integer = 0
                Dim lojalty_card As String = ""
                Dim OperaterJB As Long = 0

                ' With mR1Gotovinski, a Kupac is required. When the card gave none, frmFindKupac
                ' asks, and a result of 0 rolls back and ends the sub.
                If rnOIB = "" And rnKupac = 0 And mR1Gotovinski Then
                    rnKupac = frmFindKupac.FindKupac(False, False)
                    If rnKupac = 0 Then
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        Exit Sub
                    End If
                Else
                    'ako je virmansko ili kartica potrebno iznaci rnKupac 
                    If Kupac_ID > 0 And vrsta_placanja(IDplacanja) = 3 Then
                        rnKupac = Kupac_ID
                        brojR1 = daj_slijedeci_broj_R1()

                        Dim naknadno_fakturiranje_dt As DataTable
                        ' Rows(0) assumes the payment id exists. This query and the two below pass
                        ' False instead of Use_New_Connection.
                        naknadno_fakturiranje_dt = SelectResult("Select naknadno_fakturiranje from vrsteplacanja where id =" & IDplacanja, False, Nothing)

                        If naknadno_fakturiranje_dt.Rows(0)("naknadno_fakturiranje") = False Then
                            faktura_br = daj_slijedeci_broj_fakture()
                            rnNaknadno_fakturiranje = 1
                            rnUserFakture = myUserName
                        End If


                    ElseIf rnOIB = "" And rnKupac = 0 And vrsta_placanja(IDplacanja) = 3 Then
                        rnKupac = frmFindKupac.FindKupac(True, False)
                        If rnKupac = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If

                        brojR1 = daj_slijedeci_broj_R1()

                        Dim naknadno_fakturiranje_dt As DataTable
                        naknadno_fakturiranje_dt = SelectResult("Select naknadno_fakturiranje from vrsteplacanja where id =" & IDplacanja, False, Nothing)

                        If naknadno_fakturiranje_dt.Rows(0)("naknadno_fakturiranje") = False Then
                            faktura_br = daj_slijedeci_broj_fakture()
                            rnNaknadno_fakturiranje = 1
                            rnUserFakture = myUserName
                        End If

                        Dim rabat_kupca_dt As DataTable
                        rabat_kupca_dt = SelectResult("select rabat from adresar where id=" & rnKupac, False, Nothing)

                        ' The Adresar rabat applies only when no header discount was passed, so
                        ' the SQL total above did not already include a popust_glave. Example:
                        ' ukIznos 100 with rabat 15 becomes 85, and popust_glave becomes 15 for
                        ' the tax step.
                        If popust_glave = 0 Then
                            popust_glave = rabat_kupca_dt.Rows(0)("rabat")
                            ukIznos = ukIznos * (1 - (popust_glave / 100))
                        End If

                    End If
                End If

                ' RacuniG.Popust and the tax calculation use the header discount (popust_glave, which
                ' may now hold the customer's rabat) or else the payment-type discount taken off
                ' ukIznos above, so that the receipt's lines and taxes add up to what was paid.
                If popust_glave <> 0 Then rabat = popust_glave


                Dim broj_osoba_dt As DataTable
                Dim broj_osoba As Integer

                ' broj_osoba comes from the open row (zavrseno=0) of the current Z for myMT's date
                ' and this stol, or 0 if there is none. broj_osoba_zavrsi runs after commit.
                Dim datum_za_bo As DateTime = ZBO_Datum(myMT)
                Dim broj_osoba_dt_select As String = "select isnull(broj_osoba,0) broj_osoba from broj_osoba " _
                              & "WHERE year(prva_narudzba) = " & datum_za_bo.Year _
                              & " and z=" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) _
                              & " and MT=" & mt _
                              & " and BrKase=" & kasa _
                              & " and Stol = " & stol _
                              & " and zavrseno=0"

                broj_osoba_dt = SelectResult(broj_osoba_dt_select, Use_New_Connection, Nothing)

                broj_osoba = 0
                If broj_osoba_dt.Rows.Count > 0 Then
                    broj_osoba = broj_osoba_dt.Rows(0)("broj_osoba")
                End If

                ' Datum joins _DateZbo's date with mTime's time, while DatumRacuna is mTime's own
                ' date. Operater and Konobar receive myID and operater, which are equal after the
                ' operator step. Decimals have commas turned into periods, text has quotes
                ' doubled, and DatumFakture is an empty string when no faktura was issued. The
                ' trailing SELECT returns the new identity through SCOPE_IDENTITY.
                narudzbaSQLT = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO,Konobar,IDOrg,Dostava,Dostavljac,Tecaj,DrugaValuta,TipGosta,Sank,ZKI,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,Orderman,Kupac2,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub,PrepaidAuthCode,pdv2Dostava, Fakturirano, BrojFakture, UserFakture, DatumFakture, Loyalty, broj_osoba, BezPoreza) " _
                                & "VALUES (" & godina & "," & myMT & "," & kasa & "," & zBroj & "," & R1 & ",'" & Format(_DateZbo, "yyyy-MM-dd ") & Format(mTime, "HH:mm:ss") & "','" & Format(mTime, "HH:mm:ss") & "'," & stol & ",'" & Format(mTime, "yyyy-MM-dd") & "'," & myID & "," & rnKupac & "," & brojR1 & "," & Replace(rabat, ",", ".") & "," & _Zbo & "," & operater _
                                & "," & P1 & "," & IIf(mDostava, 1, 0) & "," & IIf(mDostava, kurir, 0) & "," & Replace(ntecaj, ",", ".") & ",'" & Replace("" & valuta, "'", "''") & "','1'," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & Replace("" & mZKI, "'", "''") & "','" & Replace("" & myParagonBlokRacun, "'", "''") & "','" & Replace(naziv_stola, "'", "''") & "'," & IIf(mSUSPDV = 0, 0, 1) & ",'" & Replace("" & IDPoziva, "'", "''") & "',0,'" & Replace(kupacAdresar, "'", "''") & "'," & mBtn & ",'" & Replace(BrojPrepaidKartice, "'", "''") & "','" & Replace(rnIDPartnera, "'", "''") & "'," & rnPravniSub & ",'" & Replace(rnAuthCode, "'", "''") & "'," & IIf(mPorez2 = "2", 1, 0) & "," & rnNaknadno_fakturiranje & "," & faktura_br & ",'" & Replace("" & rnUserFakture, "'", "''") & "','" & IIf(rnNaknadno_fakturiranje = 1, Format(Date.Now, "yyyy-MM-dd HH:mm:ss"), "") & "','" & Replace(LoyaltyCard, "'", "''") & "'," & broj_osoba & "," & IIf(bez_poreza, 1, 0) & "); " _
                                & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

                obj_comm.CommandText = narudzbaSQLT
                ' ig keys every RacuniP, RacuniS, RacuniMenu, RacuniN, RacuniPorezi and
                ' racuni_gantner row written below.
                ig = CLng(obj_comm.ExecuteScalar)

                ' One RacuniP row carries the whole ukIznos under IDplacanja, with mRepkaKartica
                ' in Sifra. Its Datum is read from the clock here, not from mTime.
                narudzbaSQLT = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES (" & ig & "," & IDplacanja & "," _
                    & Replace(0 + ukIznos, ",", ".") & ",'" _
                    & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(mRepkaKartica, "'", "''") & "')"

                obj_comm.CommandText = narudzbaSQLT
                obj_comm.ExecuteNonQuery()

                Dim DT_Racun As DataTable

                ' Receipt items are numbered i + 1 in _dt's row order, not by each line's own
                ' BrStavke. RacuniS, RacuniMenu, RacuniN and RacuniPorezi share that item number.
                For i As Integer = 0 To _dt.Rows.Count - 1

                    ' Each line is re-read by BrojNarudzbe and BrStavke, so any change made to it
                    ' after _dt was filled is what gets written. Rows(0) assumes the line still
                    ' exists.
                    DT_Racun = SelectResult("Select *  from Narudzbe  WHERE Narudzbe.MT=" & mt _
                                    & " and Narudzbe.Kasa=" & kasa _
                                    & " and Narudzbe.Stol = " & stol _
                                    & " And Narudzbe.BrojNarudzbe = " & _dt.Rows(i)("BrojNarudzbe") _
                                    & " And Narudzbe.BrStavke = " & _dt.Rows(i)("BrStavke"), Use_New_Connection, Nothing)

                    ' Vrsta 4 lines load their NarudzbeMenu rows into tmnu. A Nothing tmnu later
                    ' means no RacuniMenu rows and plain za_naplatu quantities in RacuniN.
                    If DT_Racun.Rows(0)("Vrsta") = 4 Then
                        'menu
                        tmnu = SelectResult("Select * from NarudzbeMenu where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                    & " and Kasa=" & kasa _
                                    & " and Stol = " & stol _
                                    & " And BrojNarudzbe = " & _dt.Rows(i)("BrojNarudzbe") _
                                    & " And BrStavkeNarudzbe = " & _dt.Rows(i)("BrStavke"), Use_New_Connection, Nothing)
                    Else
                        tmnu = Nothing
                    End If

                    ' These values are used by Vrsta 22 lines. When DajNorm or ZadnjaMpcTRG return
                    ' no rows, the values set here are written as they stand.
                    Dim TIPART As Integer = 9
                    Dim NCdisp As Decimal = 0
                    Dim IDSKL As Long = 0
                    Dim DISPmkol As Decimal = 0
                    Dim NAZSAST As String = ""
                    Dim AMBsast As Decimal = 0
                    Dim DISPart As Long = 0
                    Dim DISPKol As Decimal = 0
                    Dim DISPnaz As String = ""
                    Dim DISPmpcR As Decimal = 0
                    Dim idgantner As Integer = 0


                    ' A Vrsta 22 line is written as the IDSastojka of its first normative row,
                    ' priced by ZadnjaMpcTRG up to the end of today. Example: Cijena 12,
                    ' za_naplatu 2 and NormativNeto 0.5 give NCdisp 24 and DISPmkol 1, so the
                    ' value stays 24 = 2 x 12.
                    If DT_Racun.Rows(0)("Vrsta") = 22 Then

                        DISPart = DT_Racun.Rows(0)("IDArtikla")
                        DISPKol = DT_Racun.Rows(0)("za_naplatu")
                        DISPnaz = DT_Racun.Rows(0)("Naziv")
                        DISPmpcR = DT_Racun.Rows(0)("Cijena")

                        Dim dtNorm As DataTable
                        dtNorm = Nothing
                        dtNorm = DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), DT_Racun.Rows(0)("IDArtikla"))

                        If dtNorm.Rows.Count > 0 Then
                            Dim dtSast As DataTable
                            dtSast = Nothing
                            dtSast = ZadnjaMpcTRG(GetSetting(myEXEname, "Param", "MT", "0"), Format(Date.Now, "yyyy-MM-dd 23:59:59"), dtNorm.Rows(0)("IDSastojka"), Nothing)

                            If dtSast.Rows.Count > 0 Then
                                TIPART = dtSast.Rows(0)("Vrsta")

                                ' A NormativNeto of 0 gives NCdisp 0 instead of a division by
                                ' zero.
                                If dtNorm.Rows(0)("NormativNeto") = 0 Then
                                    NCdisp = 0
                                Else
                                    NCdisp = DISPmpcR / dtNorm.Rows(0)("NormativNeto")
                                End If

                                IDSKL = dtNorm.Rows(0)("IDSastojka")
                                DISPmkol = dtNorm.Rows(0)("NormativNeto") * DT_Racun.Rows(0)("za_naplatu")
                                NAZSAST = dtSast.Rows(0)("Naziv")
                                AMBsast = dtSast.Rows(0)("Ambalaza")

                            End If
                        End If
                    End If

                    'dodan gantner
                    idgantner = DT_Racun.Rows(0)("gantner_id")

                    ' With snac_gantner on, the line's gantner_narudzbe rows are copied into
                    ' racuni_gantner under ig and then deleted, both inside the transaction.
                    If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then

                        narudzbaSQLT = "INSERT INTO racuni_gantner (id_racuna, id_artikla, id_narudzbe, gantner_medij, postpaid) " _
                            & "select " & ig & "," & DT_Racun.Rows(0)("IDArtikla") _
                            & ",idnarudzbe,gantner_medij,postpaid FROM gantner_narudzbe where IDNarudzbe=" & DT_Racun.Rows(0)("ID")

                        obj_comm.CommandText = narudzbaSQLT
                        obj_comm.ExecuteNonQuery()

                        narudzbaSQLT = "DELETE from gantner_narudzbe where idnarudzbe=" & DT_Racun.Rows(0)("ID")

                        obj_comm.CommandText = narudzbaSQLT
                        obj_comm.ExecuteNonQuery()

                    End If

                    If DT_Racun.Rows(0)("Vrsta") = 22 Then
                        ' IDArtikla, Vrsta, Kolicina and MPC hold the IDSastojka values, while the
                        ' sold article's id, quantity, name and price go to the *22 columns, and
                        ' NC is 0. Apostrophes in NazivArtikla become spaces here but are doubled
                        ' in the other text columns.
                        narudzbaSQLT = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1, Opis2, Opis3, Opis4, Opis5,UkIznos,IDOper,MalaPorcija,IDArtikla22,Kolicina22,Naziv22,MPC22,gantner_id) " _
                            & "VALUES (" & ig & "," & i + 1 & "," & IDSKL & "," & TIPART & "," _
                            & Replace(0 + DISPmkol, ",", ".") & ",0," _
                            & Replace(0 + NCdisp, ",", ".") & "," _
                            & Replace(DT_Racun.Rows(0)("Popust"), ",", ".") & "," _
                            & Replace(0 + AMBsast, ",", ".") & ",'" _
                            & Replace(NAZSAST, "'", " ") & "'," _
                            & Replace((0 + DISPmkol * NCdisp) - ((DISPmkol * NCdisp * DT_Racun.Rows(0)("Popust")) / 100), ",", ".") & "," _
                            & DT_Racun.Rows(0)("VrstaCijene") & ",'" _
                            & Replace("" & DT_Racun.Rows(0)("NazivAkcije"), "'", "''") & "'," _
                            & DT_Racun.Rows(0)("ID_HH") & ", " _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe1") & "," _
                            & DT_Racun.Rows(0)("OpcijaID1") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe2") & "," _
                            & DT_Racun.Rows(0)("OpcijaID2") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe3") & "," _
                            & DT_Racun.Rows(0)("OpcijaID3") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe4") & "," _
                            & DT_Racun.Rows(0)("OpcijaID4") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe5") & "," _
                            & DT_Racun.Rows(0)("OpcijaID5") & ",'" _
                            & Replace(DT_Racun.Rows(0)("Opis1"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis2"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis3"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis4"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis5"), "'", "''") & "'," _
                            & Replace(0 + NCdisp, ",", ".") & "," _
                            & DT_Racun.Rows(0)("IDKonobar") & "," _
                            & IIf(DT_Racun.Rows(0)("MalaPorcija"), 1, 0) & "," _
                            & DISPart & "," _
                            & Replace(DISPKol, ",", ".") & ",'" _
                            & Replace(DISPnaz, "'", "''") & "'," _
                            & Replace(DISPmpcR, ",", ".") & "," _
                            & idgantner & ")"
                    Else

                        ' Iznos is quantity times price less the line Popust, unrounded: 3 x 4.20
                        ' at 10 gives 12.60 - 1.26 = 11.34. UkIznos receives the unit Cijena, and
                        ' popust_glave or rabat are not part of Iznos.
                        narudzbaSQLT = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1, Opis2, Opis3, Opis4, Opis5,UkIznos,IDOper,MalaPorcija,gantner_id) " _
                            & "VALUES (" & ig & "," & i + 1 & "," & DT_Racun.Rows(0)("IDArtikla") & "," & DT_Racun.Rows(0)("Vrsta") & "," _
                            & Replace(0 + DT_Racun.Rows(0)("za_naplatu"), ",", ".") & ",0," _
                            & Replace(0 + DT_Racun.Rows(0)("Cijena"), ",", ".") & "," _
                            & Replace(DT_Racun.Rows(0)("Popust"), ",", ".") & "," _
                            & Replace(0 + DT_Racun.Rows(0)("Ambalaza"), ",", ".") & ",'" _
                            & Replace(DT_Racun.Rows(0)("Naziv"), "'", " ") & "'," _
                            & Replace((0 + (DT_Racun.Rows(0)("za_naplatu") * DT_Racun.Rows(0)("Cijena"))) - ((DT_Racun.Rows(0)("za_naplatu") * DT_Racun.Rows(0)("Cijena") * DT_Racun.Rows(0)("Popust")) / 100), ",", ".") & "," _
                            & DT_Racun.Rows(0)("VrstaCijene") & ",'" _
                            & Replace("" & DT_Racun.Rows(0)("NazivAkcije"), "'", "''") & "'," _
                            & DT_Racun.Rows(0)("ID_HH") & ", " _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe1") & "," _
                            & DT_Racun.Rows(0)("OpcijaID1") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe2") & "," _
                            & DT_Racun.Rows(0)("OpcijaID2") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe3") & "," _
                            & DT_Racun.Rows(0)("OpcijaID3") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe4") & "," _
                            & DT_Racun.Rows(0)("OpcijaID4") & "," _
                            & DT_Racun.Rows(0)("OpcijaIDGrupe5") & "," _
                            & DT_Racun.Rows(0)("OpcijaID5") & ",'" _
                            & Replace(DT_Racun.Rows(0)("Opis1"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis2"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis3"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis4"), "'", "''") & "','" _
                            & Replace(DT_Racun.Rows(0)("Opis5"), "'", "''") & "'," _
                            & Replace(0 + DT_Racun.Rows(0)("Cijena"), ",", ".") & "," _
                            & DT_Racun.Rows(0)("IDKonobar") & "," _
                            & IIf(DT_Racun.Rows(0)("MalaPorcija"), 1, 0) & "," _
                            & idgantner & ")"
                    End If

                    obj_comm.CommandText = narudzbaSQLT
                    obj_comm.ExecuteNonQuery()

                    ' Each NarudzbeMenu row of the line becomes a RacuniMenu row under the same
                    ' item number.
                    If Not IsNothing(tmnu) Then
                        For j As Integer = 0 To tmnu.Rows.Count - 1
                            narudzbaSQLT = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " _
                            & "values(" & ig & "," & i + 1 & "," & tmnu.Rows(j)("BrStavkeMenu") & "," & tmnu.Rows(j)("Grupa") & "," & tmnu.Rows(j)("IDMenu") & "," & tmnu.Rows(j)("IDArtikla") & "," & Replace(tmnu.Rows(j)("Kolicina"), ",", ".") & "," & tmnu.Rows(j)("PDVID") & "," & tmnu.Rows(j)("PPID") & ")"
                            obj_comm.CommandText = narudzbaSQLT
                            obj_comm.ExecuteNonQuery()
                        Next
                    End If

                    ' With RacuniBezNormativa at "0", every item except Vrsta 22 writes its
                    ' normative rows to RacuniN.
                    If GetSetting(myEXEname, "Param", "RacuniBezNormativa", "0") = "0" Then

                        If DT_Racun.Rows(0)("Vrsta") <> 22 Then
                            If DT_Racun.Rows(0)("Vrsta") <> 4 Then
                                FD = DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), DT_Racun.Rows(0)("IDArtikla"))
                            Else
                                ' For a menu, each component's normative comes from NormG rows of
                                ' this MT. The MT -1 rows are used only when the component has no
                                ' NormG for this MT. ISNULL turns a component with neither into
                                ' IDSastojka 0 and NormativNeto 0.
                                FD = SelectResult("" _
                                                  & " select mnu.IDArtikla, mnu.kolicina,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,ISNULL(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " _
                                                  & "from NarudzbeMenu mnu " _
                                                  & "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=mnu.mt " _
                                                  & " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=mnu.mt and idartikla=mnu.idartikla) " _
                                                  & "where mnu.IDMenu= " & DT_Racun.Rows(0)("IDArtikla") & " and mnu.MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                                  & " and mnu.Kasa=" & kasa _
                                                  & " and mnu.Stol=" & stol _
                                                  & " and mnu.BrojNarudzbe=" & _dt.Rows(i)("BrojNarudzbe") _
                                                  & " " _
                                                  & IIf(BrojNarudzbe = -1, "", " and mnu.BrojNarudzbe = " & BrojNarudzbe) _
                                                  & " and mnu.BrStavkeNarudzbe=" & DT_Racun.Rows(0)("BrStavke") _
                                                  & " order by mnu.IDArtikla" _
                                                  , Use_New_Connection, Nothing)

                            End If

                            If Not IsNothing(FD) Then

                                For j As Integer = 0 To FD.Rows.Count - 1
                                    Dim Kolicina As Decimal = 0
                                    If Not IsNothing(tmnu) Then
                                        For k As Integer = 0 To tmnu.Rows.Count - 1
                                            ' A menu component's quantity is the first
                                            ' NarudzbeMenu row with the same article. In RacuniN
                                            ' it is multiplied by the line's za_naplatu. Plain lines
                                            ' use za_naplatu.
                                            If FD.Rows(j)("IDArtikla") = tmnu.Rows(k)("IDArtikla") Then
                                                Kolicina = tmnu.Rows(k)("Kolicina")
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' Rows whose NormativNeto is DBNull write nothing to RacuniN.
                                    If Not IsDBNull(FD.Rows(j)("NormativNeto")) Then
                                        ' Example: 2 menus whose component appears in tmnu with
                                        ' Kolicina 3 write 6, and a plain line with za_naplatu 2
                                        ' writes 2. IDArtikla is the sold article, which is the
                                        ' menu id for menus. NC is written as 0.
                                        narudzbaSQLT = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " _
                                                          & "VALUES (" & ig & "," & i + 1 & "," _
                                                          & Replace(IIf(IsNothing(tmnu), (0 + DT_Racun.Rows(0)("za_naplatu")), (Kolicina * DT_Racun.Rows(0)("za_naplatu"))), ",", ".") & "," _
                                                          & DT_Racun.Rows(0)("IDArtikla") & "," _
                                                          & FD.Rows(j)("IDSastojka") & "," _
                                                          & Replace(0 + FD.Rows(j)("NormativNeto"), ",", ".") _
                                                          & ",0)"


                                        obj_comm.CommandText = narudzbaSQLT
                                        obj_comm.ExecuteNonQuery()
                                    End If
                                Next

                            End If
                        End If


                    End If

                    ' The chosen id drives the tax rate, the Neoporezivo flag and
                    ' RacuniPorezi.PorezID.
                    Dim poreziid As Integer = 0
                    If mPorez2 = "2" Then
                        Dim tpor As DataTable
                        tpor = SelectResult("Select Porez2 from Artikli where ID=" & DT_Racun.Rows(0)("IDArtikla"), Use_New_Connection, Nothing)
                        poreziid = tpor.Rows(0)("Porez2")
                    Else
                        poreziid = DT_Racun.Rows(0)("PDV")
                    End If

                    If Not bez_poreza Then


                        Dim tmpPorNeopNaz As String = ""
                        Dim tmpPor_Neoporezivo As Boolean = False

                        ' The Neoporezivo flag and the trimmed first 100 characters of
                        ' NeoporNapomena come from PoreziPDV. A failed lookup leaves the item with
                        ' flag 0 and no note.
                        Try

                            Dim tk1 As DataTable = SelectResult("Select Neoporezivo,NeoporNapomena from PoreziPDV where ID=" & poreziid, Use_New_Connection, Nothing)
                            If tk1.Rows.Count > 0 Then
                                tmpPor_Neoporezivo = tk1.Rows(0)("Neoporezivo")
                                tmpPorNeopNaz = Trim(Mid(tk1.Rows(0)("NeoporNapomena"), 1, 100))
                            End If
                        Catch ex As Exception

                        End Try


                        Dim tx As DataTable
                        tx = Nothing
                        ' mIzracunajFinParametre returns Osnovica, IznosPDV and IznosPP from
                        ' quantity, price, Ambalaza, both rates, line Popust and rabat. Vrsta 22
                        ' items pass the NCdisp and DISPmkol values, so the figures match their
                        ' RacuniS row.
                        If DT_Racun.Rows(0)("Vrsta") = 22 Then
                            tx = mIzracunajFinParametre(DISPmkol _
                                                          , NCdisp _
                                                          , AMBsast _
                                                          , StopaPoreza(poreziid) _
                                                          , StopaPP(CInt(DT_Racun.Rows(0)("PP"))) _
                                                          , CDec(DT_Racun.Rows(0)("Popust")) _
                                                          , rabat _
                                                          , IIf(mSUSPDV = 0, False, True) _
                                                          , False _
                                                          , True)
                        Else
                            tx = mIzracunajFinParametre(CDec(DT_Racun.Rows(0)("za_naplatu")) _
                                                          , CDec(DT_Racun.Rows(0)("Cijena")) _
                                                          , CDec(DT_Racun.Rows(0)("Ambalaza")) _
                                                          , StopaPoreza(poreziid) _
                                                          , StopaPP(CInt(DT_Racun.Rows(0)("PP"))) _
                                                          , CDec(DT_Racun.Rows(0)("Popust")) _
                                                          , rabat _
                                                          , IIf(mSUSPDV = 0, False, True) _
                                                          , False _
                                                          , True)
                        End If

                        ' A VrstaPoreza 0 row is written only when mSUSPDV is nonzero, and a
                        ' VrstaPoreza 1 row only when the item's PP is nonzero. An item with PP 0
                        ' on a setup with mSUSPDV 0 therefore gets no RacuniPorezi row. When both
                        ' rows exist they share the same Osnovica.
                        If DT_Racun.Rows(0)("PP") = 0 Then
                            If mSUSPDV <> 0 Then
                                narudzbaSQLT = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " _
                                                                   & "VALUES (" & ig & "," & i + 1 & ",0," _
                                                                   & poreziid & "," _
                                                                   & Replace(tx.Rows(0)("Osnovica"), ",", ".") & "," _
                                                                   & Replace(StopaPoreza(poreziid), ",", ".") & "," _
                                                                   & Replace(tx.Rows(0)("IznosPDV"), ",", ".") & "," _
                                                                   & IIf(tmpPor_Neoporezivo, 1, 0) & ",'" _
                                                                   & Replace(tmpPorNeopNaz, "'", "''") & "')"

                                obj_comm.CommandText = narudzbaSQLT
                                obj_comm.ExecuteNonQuery()
                            End If
                        Else
                            If mSUSPDV <> 0 Then
                                narudzbaSQLT = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " _
                                                                & "VALUES (" & ig & "," & i + 1 & ",0," _
                                                                & poreziid & "," _
                                                                & Replace(tx.Rows(0)("Osnovica"), ",", ".") & "," _
                                                                & Replace(StopaPoreza(poreziid), ",", ".") & "," _
                                                                & Replace(tx.Rows(0)("IznosPDV"), ",", ".") & "," _
                                                                & IIf(tmpPor_Neoporezivo, 1, 0) & ",'" _
                                                                & Replace(tmpPorNeopNaz, "'", "''") & "')"

                                obj_comm.CommandText = narudzbaSQLT
                                obj_comm.ExecuteNonQuery()

                                narudzbaSQLT = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " _
                                            & "VALUES (" & ig & "," & i + 1 & ",1," _
                                            & DT_Racun.Rows(0)("PP") & "," _
                                            & Replace(tx.Rows(0)("Osnovica"), ",", ".") & "," _
                                            & Replace(StopaPP(CInt(DT_Racun.Rows(0)("PP"))), ",", ".") & "," _
                                            & Replace(tx.Rows(0)("IznosPP"), ",", ".") & ",0,'')"

                                obj_comm.CommandText = narudzbaSQLT
                                obj_comm.ExecuteNonQuery()
                            Else
                                narudzbaSQLT = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " _
                                            & "VALUES (" & ig & "," & i + 1 & ",1," _
                                            & DT_Racun.Rows(0)("PP") & "," _
                                            & Replace(tx.Rows(0)("Osnovica"), ",", ".") & "," _
                                            & Replace(StopaPP(CInt(DT_Racun.Rows(0)("PP"))), ",", ".") & "," _
                                            & Replace(tx.Rows(0)("IznosPP"), ",", ".") & ",0,'')"

                                obj_comm.CommandText = narudzbaSQLT
                                obj_comm.ExecuteNonQuery()
                            End If
                        End If
                    End If

                Next

                ' racuni_popusti is keyed by P1, not ig, and uses the authorisation result. The
                ' prepaid discount, SaldoOld and SaldoNew are stored only for IDplacanjaOrg -1 and
                ' as 0 otherwise. The SpecPopust period is written as text with dd.MM.yyyy dates.
                If Not IsNothing(dt_d) Then
                    obj_comm.CommandText = "Insert into racuni_popusti " _
                & "(id_racuna, ime_tvrtke, ime_osobe, prepaid_popust, loyalty_popust, poseban_popust, poseban_popust_naziv, poseban_popust_period, id_partnera, SaldoOld, SaldoNew, CardMonthSum, CardMonthBeforeSum) " _
                & " values " _
                & "(" & P1 & ",'" _
                & Replace("" & dt_d.Rows(0)("imeTvrtke"), "'", "''") & "','" _
                & Replace("" & dt_d.Rows(0)("ImeOsobe"), "'", "''") & "'," _
                & Replace(IIf(IDplacanjaOrg = -1, dt_d.Rows(0)("PopustPrepaid"), 0), ",", ".") & "," _
                & Replace(dt_d.Rows(0)("PopustLoyality"), ",", ".") & "," _
                & Replace(dt_d.Rows(0)("PopustSpecial"), ",", ".") & ",'" _
                & Replace(Replace("" & dt_d.Rows(0)("SpecPopustText"), ",", "."), "'", "''") & "', " _
                & "'(" & Format(dt_d.Rows(0)("SpecPopustOd"), "dd.MM.yyyy") & " - " & Format(dt_d.Rows(0)("SpecPopustDo"), "dd.MM.yyyy") & ")','" _
                & Replace("" & dt_d.Rows(0)("idPartnera"), "'", "''") & "'," _
                & Replace(IIf(IDplacanjaOrg = -1, dt_d.Rows(0)("SaldoOld"), 0), ",", ".") & "," _
                & Replace(IIf(IDplacanjaOrg = -1, dt_d.Rows(0)("SaldoNow"), 0), ",", ".") & "," _
                & Replace(dt_d.Rows(0)("CardMonthSumFuture"), ",", ".") & "," _
                & Replace(dt_d.Rows(0)("CardMonthBeforeSum"), ",", ".") _
                & ")"
                    obj_comm.ExecuteNonQuery()
                End If

                ' Each receipt that reaches this point gets one racuni_nenaplaceni row under P1.
                obj_comm.CommandText = "insert into racuni_nenaplaceni(id_racuna) values (" & P1 & ")"
                obj_comm.ExecuteNonQuery()

                ' NarudzbeCook rows of this stol with IDRacuna 0 are tagged with P1. podstol and
                ' BrojNarudzbe do not narrow this update.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    narudzbaSQLT = " UPDATE NarudzbeCook SET IDRacuna = " & P1 _
                                    & " where IDRacuna = 0 " _
                                    & " and NarudzbeCook.MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                                    & " and NarudzbeCook.Kasa=" & kasa _
                                    & " and NarudzbeCook.Stol = " & stol

                    obj_comm.CommandText = narudzbaSQLT
                    obj_comm.ExecuteNonQuery()
                End If

                ' Fully billed lines (za_naplatu = kolicina) are deleted and partly billed ones
                ' are reduced. Example: kolicina 5 with za_naplatu 2 keeps the row with kolicina
                ' 3. A line with za_naplatu 0 loses nothing.
                narudzbaSQLT = "Delete from Narudzbe WHERE za_naplatu=kolicina and MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and Kasa=" & kasa _
                                & " and Stol = " & stol _
                                & IIf(podstol = -1, "", " and podstol=" & podstol) _
                                & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe)
                obj_comm.CommandText = narudzbaSQLT
                obj_comm.ExecuteNonQuery()


                narudzbaSQLT = "UPDATE Narudzbe set kolicina=kolicina-za_naplatu WHERE za_naplatu < kolicina and MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                       & " and Kasa=" & kasa _
                       & " and Stol = " & stol _
                       & IIf(podstol = -1, "", " and podstol=" & podstol) _
                       & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe)

                obj_comm.CommandText = narudzbaSQLT
                obj_comm.ExecuteNonQuery()

                ' GostiPartneri for the stol is removed only when no Narudzbe line at all is left
                ' on it, whatever podstol or BrojNarudzbe the remaining lines carry.
                narudzbaSQLT = "if not exists(select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                    & " and Kasa=" & kasa _
                    & " and Stol = " & stol _
                    & ") Delete from GostiPartneri " _
                    & " WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                    & " and Kasa=" & kasa _
                    & " and Stol = " & stol
                obj_comm.CommandText = narudzbaSQLT
                obj_comm.ExecuteNonQuery()

                ' StoloviNaziv for the stol is cleared under the same condition. An exception here
                ' is caught and ignored.
                Try
                    narudzbaSQLT = "if not exists(select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                    & " and Kasa=" & kasa _
                                    & " and Stol = " & stol _
                                    & ") Delete from StoloviNaziv" _
                                    & " WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                    & " and Kasa=" & kasa _
                                    & " and Stol = " & stol
                    obj_comm.CommandText = narudzbaSQLT
                    obj_comm.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                'potvrda primake na prepaid kartici
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" _
                    And GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then

                    ' The card charge is confirmed after every row is written, so an answer other
                    ' than "OK" rolls the whole receipt back. This path needs a non-empty
                    ' rnAuthCode. The authorisation result is kept in DtLoyaltyBeforeTrans for
                    ' printing, while dt_d becomes the confirmation result.
                    If Not IsNothing(mTablePrepaid) And BrojPrepaidKartice <> "" And rnAuthCode <> "" Then
                        DtLoyaltyBeforeTrans = dt_d
                        dt_d = prepaid_potvrda(BrojPrepaidKartice, rnAuthCode, "1", myName, CDec(IIf(IDplacanjaOrg = -1, ukIznos, 0)), mZKI, "", R1.ToString, rnPopustPrepaid, rnPopustLoyalty, rnPopustSpecial, ukIznos)

                        If dt_d.Rows(0)("rez") <> "OK" Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            moj_msgbox("Transakcija karticom nije potvrđena - nije moguće kreirati račun !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If


                    ElseIf LoyaltyCard <> "" Then

                        ' A LoyaltyCard is confirmed even with an empty rnAuthCode.
                        ' DtLoyaltyBeforeTrans stays Nothing on this path.
                        dt_d = prepaid_potvrda(LoyaltyCard, rnAuthCode, "1", myName, CDec(IIf(IDplacanjaOrg = -1, ukIznos, 0)), mZKI, "", R1.ToString, rnPopustPrepaid, rnPopustLoyalty, rnPopustSpecial, ukIznos)

                        If dt_d.Rows(0)("rez") <> "OK" Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            moj_msgbox("Transakcija karticom nije potvrđena - nije moguće kreirati račun !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    End If
                End If

                ' After Commit, DokumentOK turns later failures non-fatal: the Catch still shows
                ' the error, but fiscalisation and printing go on.
                mTransaction.Commit()
                mTransaction = Nothing

                DokumentOK = True

                ' sredi_gantner_narudzbe and broj_osoba_zavrsi run after commit, so a failure in
                ' them does not undo the receipt.
                If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                    Call sredi_gantner_narudzbe(ig)
                End If

                broj_osoba_zavrsi(GetSetting(myEXEname, "Param", "MT", "0"), kasa, stol)


            Catch ex As Exception

                ' Rollback is guarded because mTransaction may already be Nothing or finished
                ' here. The second error is ignored.
                Try
                    mTransaction.Rollback()
                    mTransaction = Nothing
                Catch ex1 As Exception

                End Try

                moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                If Not DokumentOK Then Exit Sub
            End Try

            If Not DokumentOK Then Exit Sub

            ' Fiscalisation runs after commit and clears myParagonBlok and myParagonBlokRacun
            ' first. With read_opt 212 under Drzava "0", a call lasting over 5 seconds (say 7)
            ' stamps _privremeno_iskljucena_fiskalizacija. FiscalRacun is then not called here for
            ' roughly the next 15 minutes. Drzava "2" uses FiscalRacunSLO instead.
            If myFiskalizirano And VrstaPlacanjaSeFiskalizira(IDplacanja) Then
                myParagonBlok = False
                myParagonBlokRacun = ""

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If read_opt(1, 212, False) = "1" Then
                        Dim pocetakFiskalizacije As DateTime = Date.Now
                        If DateDiff(DateInterval.Minute, _privremeno_iskljucena_fiskalizacija, Date.Now()) > 15 Then
                            FiscalRacun(ig, mZKI, False, False, P1.ToString)
                        End If

                        If DateDiff(DateInterval.Second, pocetakFiskalizacije, Date.Now()) > 5 Then
                            _privremeno_iskljucena_fiskalizacija = Date.Now()
                        End If
                    Else
                        FiscalRacun(ig, mZKI, False, False, P1.ToString)
                    End If

                Else
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        FiscalRacunSLO(ig, False)
                    End If

                End If
            End If

            ' The note prompt comes after commit, and mTransaction is Nothing by now, so the
            ' UPDATE runs outside any transaction. A Nothing result from
            ' frmNapomenaTrg.DodatniOpis leaves Napomena untouched.
            If GetSetting(myEXEname, "Param", "NapomenaNaRacunu", "0") = "1" Then
                Dim obj As New SqlClient.SqlCommand("", myConnection, mTransaction)
                Dim tx2 As DataTable = Nothing
                tx2 = frmNapomenaTrg.DodatniOpis(True, True, My.Resources.NAPOMENA)
                If Not IsNothing(tx2) Then
                    narudzbaSQLT = "UPDATE RacuniG SET Napomena='" & Replace("" & tx2.Rows(0)("Opis1"), "'", "''") & "' where ID=" & ig
                    obj.CommandText = narudzbaSQLT
                    obj.ExecuteNonQuery()
                End If
            End If

            LoyaltyCard = ""

            ' _ukljuciti_poseban_popust is reset to 0 once a receipt has been stored.
            _ukljuciti_poseban_popust = 0

            ' MOL_IDOrg exposes P1 to other modules, next to MOL_BrRN set during numbering.
            MOL_IDOrg = P1

            ' read_opt 233 passes P1 to IN2_Racun. Option 238 records ig and P1 against
            ' BrojNarudzbe when one was given, and passes ig to
            ' Lunch_Posalji_Podatke_O_Prodanom_Menu.
            If read_opt(1, 233, False) = "1" Then
                Call IN2_Racun(P1)
            End If

            If read_opt(1, 238, False) <> "0" And BrojNarudzbe > 0 Then
                Lunch_Zapisi_Racun_ID(BrojNarudzbe, ig, P1)
            End If

            If read_opt(1, 238, False) <> "0" Then
                Lunch_Posalji_Podatke_O_Prodanom_Menu(ig, Use_New_Connection)
            End If

            Dim bp As Integer = 1
            ' The copy count follows vrsta_placanja(IDplacanjaOrg), the caller's id, not the
            ' substituted prepaid type. Kinds 2 and 4 use PrimjerakaKonzumacije, 3 uses
            ' PrimjerakaVirmana, 1 uses BrojPrimjerakaKredKartica, and anything else uses
            ' BrojPrimjerakaRacuna. A setting of 0 prints no copy.
            Select Case vrsta_placanja(IDplacanjaOrg)
                Case 2, 4
                    bp = GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1")
                Case 3
                    bp = GetSetting(myEXEname, "Param", "PrimjerakaVirmana", "1")
                Case 1
                    bp = GetSetting(myEXEname, "Param", "BrojPrimjerakaKredKartica", "1")
                Case Else
                    bp = GetSetting(myEXEname, "Param", "BrojPrimjerakaRacuna", "1")
            End Select

            ' Fiscal printers print once through the routine chosen by FiskalniPrinter "0" to "7",
            ' ignoring bp, and any other value prints nothing. Only routines 3 and 4 get
            ' mReklamacija, and only 4 gets brojReklamiranogRacuna.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    FiskalniIspisFiskalniRacun_0(ig, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    FiskalniIspisFiskalniRacun_1(ig, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    FiskalniIspisFiskalniRacun_2(ig, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    FiskalniIspisFiskalniRacun_3(ig, False, mReklamacija)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                    FiskalniIspisFiskalniRacun_4(ig, False, mReklamacija, brojReklamiranogRacuna)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                    FiskalniIspisFiskalniRacun_5(ig, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                    FiskalniIspisFiskalniRacun_6(ig, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                    FiskalniIspisFiskalniRacun_7(ig, False)
                End If

            Else

                ' Each copy goes to IspisRacunaA4 when that setting is "1". Otherwise it goes to
                ' IspisRačuna along with mR1Gotovinski and the card authorisation result.
                For bp1 As Integer = 1 To bp
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), ig, kasa, False, False)
                    Else
                        IspisRačuna(ig, CBool(IIf((GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1"), True, False)), False, False, False, False, True, False, "", CBool(IIf(mDostava, True, False)), False, mR1Gotovinski, False, False, False, DtLoyaltyBeforeTrans, False, False)
                    End If
                Next
            End If

            ' Closes the busy message that the card step may have left open.
            poruka_radim(True, "", "")

            ProvjeriVerziju(True, False, False)


        End If
    End Sub



End Module
