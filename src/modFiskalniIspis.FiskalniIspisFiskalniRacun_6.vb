' Prints receipts on a Tring fiscal device and records the device's answers in the database.
' FiskalniIspisFiskalniRacun_6 loads a receipt's lines, buyer and payments from RacuniG/RacuniS,
' or from MprGlava/MprStavke when the first set has none. It builds a driver Racun and prints it
' as a new receipt, a duplicate or a refund, then stores the returned fiscal number or logs a
' copy. ProvjeraFiskalnogOdgovora_5 instead runs an external printer program, reads its reply from
' output.txt beside it and stamps RacuniG with a sequence-based IDOrg, which refund printing later
' looks up through StornoVezaID. Both write through the shared myConnection and mTransaction, so
' they join whatever transaction the caller has open.
Imports Tring.Fiscal.Driver
Imports System.IO
Imports System.Data.SqlClient

Partial Module modFiskalniIspis

    ''' <summary>
    ''' Returns False when the printer program reported an error or anything throws, and True
    ''' otherwise. For a normal receipt it also writes the program's last document number into
    ''' RacuniG. In refund mode (mStorno True) no ERR check acts and nothing is written, so it
    ''' returns True unless an exception occurs.
    ''' </summary>
    Private Function ProvjeraFiskalnogOdgovora_5(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean

        Try

            Dim raz As String = ""
            ' Bound to the shared connection and transaction, so the UPDATE below commits or rolls
            ' back together with the caller's work.
            Dim MyComm As SqlCommand = New SqlCommand("", myConnection, mTransaction)

            ' Path of the external printer program; its reply file output.txt is looked for in the
            ' same folder.
            Dim mPutanja As String = GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "")

            ' A reply left from the previous run is checked first. For a normal receipt, ERR on
            ' its first line means that run failed, so the file is deleted and False returned
            ' before the program is started again.
            If File.Exists(Path.GetDirectoryName(Path.GetFullPath(mPutanja)) + "\output.txt") Then
                Dim protok As StreamReader = New StreamReader(Path.GetDirectoryName(Path.GetFullPath(mPutanja)) + "\output.txt", System.Text.Encoding.Default)

                Dim s As String
                Using (protok)
                    ' Only the first line is read. An empty file leaves s as Nothing, so
                    ' s.Contains throws, and the Catch reports the error and returns False.
                    s = protok.ReadLine()

                    If mStorno = False Then
                        If s.Contains("ERR") Then
                            ' The reader is closed before Kill because the file cannot be deleted
                            ' while it is still open.
                            protok.Close()
                            Kill(Path.GetDirectoryName(Path.GetFullPath(mPutanja)) + "\output.txt")
                            Return False
                        End If
                    End If

                End Using
            End If

            ' LASTID asks the program for the number of its last document; the answer is read from
            ' the first line of output.txt.
            Dim variable As String = "LASTID"

            ' Shell waits for the program to exit, so output.txt below holds its reply.
            Shell(mPutanja & " " & variable, AppWinStyle.MinimizedFocus, True)

            If File.Exists(Path.GetDirectoryName(Path.GetFullPath(mPutanja)) + "\output.txt") Then
                Dim protok As StreamReader = New StreamReader(Path.GetDirectoryName(Path.GetFullPath(mPutanja)) + "\output.txt", System.Text.Encoding.Default)

                Dim s As String
                Using (protok)
                    s = protok.ReadLine()

                    If mStorno = False Then
                        ' Any first line without ERR counts as success, and its last seven
                        ' characters are taken as the device counter.
                        If s.Contains("ERR") = False Then

                            ' get sequential document ID
                            Dim mDatum As Date = DatumZBO()
                            ' The new ID is built from fixed-width digit groups: three from MT,
                            ' two from the year, three from BrKase, three from Zadnji_Z plus one,
                            ' and seven from the reply. Right keeps at most three characters of
                            ' each setting, and PadLeft fills from the left with zeros.
                            Dim mMT As String = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0")
                            Dim mGodina As String = Mid(Year(mDatum), 3, 2).ToString.PadLeft(2, "0")
                            Dim mBrKase As String = Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0")
                            Dim mZadnjiZ As String = (Zadnji_Z(Year(mDatum)) + 1).ToString.PadLeft(3, "0")
                            Dim mCounter As String = Right(s, 7).ToString.PadLeft(7, "0")
                            ' E.g. MT "12", year digits "24", BrKase "5", Zadnji_Z returning 41
                            ' and a reply ending 0001234 give "012"+"24"+"005"+"042"+"0001234".
                            ' CLng drops the leading zero, so noviID is 12240050420001234.
                            ' Eighteen digits fit in a Long; a non-numeric reply tail makes CLng
                            ' throw into the Catch.
                            Dim noviID As Long = CLng(mMT + mGodina + mBrKase + mZadnjiZ + mCounter)

                            ' IDOrg stored here is the value that FiskalniIspisFiskalniRacun_6
                            ' matches against StornoVezaID when it prints a refund of this
                            ' receipt.
                            raz = " UPDATE RacuniG SET BrRacuna = @BrRacuna, IDOrg=" & noviID & " where ID = " & IDRacuna
                            MyComm.CommandText = raz
                            ' BrRacuna receives the whole first line of the reply, not only the
                            ' seven-character tail used in IDOrg.
                            MyComm.Parameters.AddWithValue("@BrRacuna", s)
                            MyComm.ExecuteNonQuery()

                        Else
                            ' An ERR reply on the fresh run returns False and leaves output.txt in
                            ' place, so the next non-refund call finds it in the pre-check,
                            ' deletes it and returns False without starting the program.
                            Return False
                        End If
                    End If

                End Using
            End If

            ' Reached after a successful update, in refund mode, or when no output.txt appeared
            ' after the program ran.
            Return True

        Catch ex As Exception
            moj_msgbox("GREŠKA PRI PROVJERI ODGOVORA" & vbCrLf & ex.Message, "FISKALNI RAČUN", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints receipt IDRacuna and returns True only when the device answers with a
    ''' BrojFiskalnogRacuna and the matching database write succeeds. mkopija selects a duplicate of
    ''' an already fiscalised receipt, and a receipt with a non-zero StornoVezaID is printed as a
    ''' refund of the receipt it points to. Every other outcome returns False, including the Return
    ''' Nothing paths, since Nothing converts to False for a Boolean.
    ''' </summary>
    Function FiskalniIspisFiskalniRacun_6(ByVal IDRacuna As Long, Optional ByVal mkopija As Boolean = False) As Boolean

        Dim stornoOrg As Boolean = False
        Dim stornoBrTrans As Integer = 0

        Dim t As System.Data.DataTable = Nothing
        Dim MOL As Boolean = False

        ' UNION ALL looks in both receipt tables for a non-cancelled header with this ID; only the
        ' first row returned is used.
        t = SelectResult("Select StornoVezaID from RacuniG where Storno=0 and id=" & IDRacuna & " union all Select StornoVezaID from MprGlava where Storno=0 and id=" & IDRacuna, False, Nothing)

        If t.Rows.Count > 0 Then
            ' A non-zero StornoVezaID marks this receipt as a refund. The link is matched against
            ' IDOrg of a RacuniG original, or else against the ID of an MprGlava original.
            If t.Rows(0)("StornoVezaID") <> 0 Then
                Dim mTMPID As Long = t.Rows(0)("StornoVezaID")
                t = SelectResult("Select MOL_BrojTransakcije from RacuniG where IDOrg=" & mTMPID, False, Nothing)

                If t.Rows.Count = 0 Then
                    t = SelectResult("Select MOL_BrojTransakcije from MprGlava where ID=" & mTMPID, False, Nothing)
                End If

                If t.Rows.Count = 0 Then
                    moj_msgbox("Greška - originalni račun nije pronađen !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return Nothing
                Else
                    stornoOrg = True
                    ' The original's fiscal transaction number becomes the document number sent
                    ' with the refund print.
                    stornoBrTrans = t.Rows(0)("MOL_BrojTransakcije")
                End If

            End If

        End If

        LogOut("Ispis TRING - Enter " & stornoOrg.ToString & ", " & mkopija.ToString & " / ")

        ' statusServera and pr are module-level state: the driver is initialised once and reused
        ' while statusServera stays True, and a failed initialisation ends the print with False.
        If Not statusServera Then
            statusServera = pr.Inicijalizacija("localhost", 8085, 0, "0")
        End If

        If Not statusServera Then
            Return Nothing
        End If

        LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / Status: " & statusServera)

        Dim mRacun As Tring.Fiscal.Driver.Racun = New Tring.Fiscal.Driver.Racun()
        Dim mKasaOdgovor As Tring.Fiscal.Driver.KasaOdgovor = New Tring.Fiscal.Driver.KasaOdgovor()

        Dim t1 As System.Data.DataTable

        Try

            If statusServera Then

                t1 = Nothing
                ' Lines are grouped per article, price and discount with their quantities summed,
                ' so repeated scans of one article print as a single line, and lines that net to
                ' zero are dropped. Names are cut to 32 characters and rows are sorted by name.
                ' Header fields repeat on every row and are read from row 0.
                t1 = SelectResult(" Select x.BrRacuna,MOL_BrojTransakcije FiskalniBr, x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez, x.jmj  from (Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, MOL_BrojTransakcije, RacuniG.Operater, RacuniS.IDArtikla,  sum(RacuniS.Kolicina) as Kolicina, Racunis.MPC, CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust,  substring(Artikli.Naziv,1,32) as Naziv, max(jmj.NazivJMJ) jmj,  Artikli.Porez from RacuniS  inner join RacuniG on RacuniS.ID = RacuniG.ID inner join Artikli on RacuniS.IDArtikla = Artikli.ID  inner join jmj on artikli.jmj=jmj.idjmj  where RacuniS.ID = " & IDRacuna & " group by RacuniG.BrRacuna, RacuniG.MOL_BrojTransakcije,  RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla,Racunis.MPC, RacuniS.Popust,  Artikli.Naziv,  Artikli.Porez) as x where x.Kolicina <> 0 order by Naziv", False, Nothing)

                If t1.Rows.Count = 0 Then
                    t1 = SelectResult(" Select x.BrRacuna,MOL_BrojTransakcije FiskalniBr, x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez, x.jmj  from (Select MprGlava.BrRacuna, MprGlava.Kupac, MprGlava.BrojR1, MOL_BrojTransakcije, MprGlava.Operater, MprStavke.IDArtikla,  sum(MprStavke.Kolicina) as Kolicina, MprStavke.MPC, CONVERT(DECIMAL(18,2),MprStavke.Popust) as Popust,  substring(Artikli.Naziv,1,32) as Naziv, max(jmj.NazivJMJ) jmj,  Artikli.Porez from MprStavke  inner join MprGlava on MprStavke.ID = MprGlava.ID inner join Artikli on MprStavke.IDArtikla = Artikli.ID  inner join jmj on artikli.jmj=jmj.idjmj  where MprStavke.ID = " & IDRacuna & " group by MprGlava.BrRacuna, MprGlava.MOL_BrojTransakcije,  MprGlava.Kupac, MprGlava.BrojR1, MprGlava.Operater, MprStavke.IDArtikla,MprStavke.MPC, MprStavke.Popust,  Artikli.Naziv,  Artikli.Porez) as x where x.Kolicina <> 0 order by Naziv", False, Nothing)
                    ' MOL records that the receipt lives in MprGlava, which decides below where
                    ' the fiscal number or the copy record is written.
                    MOL = True
                End If

                If t1.Rows.Count = 0 Then
                    LogOut("Ispis TRING - Nije pronađen račun ID : " & IDRacuna)
                    Return Nothing
                End If

                LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / Count: " & t1.Rows.Count)

                ' A new receipt sends the placeholder number "1", a duplicate sends the fiscal
                ' number stored at its first print, and a refund sends the original's number found
                ' above.
                If stornoOrg = False Then
                    If mkopija = True Then
                        mRacun.BrojRacuna = t1.Rows(0)("FiskalniBr")
                    Else
                        mRacun.BrojRacuna = "1"
                    End If
                Else
                    mRacun.BrojRacuna = stornoBrTrans
                End If

                mRacun.Napomena = "POS račun: " & myMT & "-" & myKasa & "-" & t1.Rows(0)("BrRacuna")

                LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / BrRac: " & mRacun.BrojRacuna)

                ' A non-zero Kupac adds buyer data. With BrojR1 set it is read from Adresar
                ' (company name), otherwise from AdresarEvidencijski. Rows("0") has the string "0"
                ' converted to index 0, and a missing buyer row throws into the outer Catch.
                If t1.Rows(0)("kupac") <> 0 Then

                    LogOut("Ispis TRING (Kupac)")

                    Dim mKupac As Kupac = New Kupac()

                    If t1.Rows(0)("BrojR1") <> 0 Then
                        Dim sqlstr As String = "select * from Adresar where id=" & t1.Rows(0)("Kupac")

                        Dim TP As DataTable = SelectResult(sqlstr, False, Nothing)

                        mKupac.Naziv = TP.Rows("0")("NazivTvrtke")
                        mKupac.PostanskiBroj = TP.Rows("0")("ptt")
                        mKupac.Grad = TP.Rows("0")("grad")
                        mKupac.Adresa = TP.Rows("0")("adresa")
                        ' PB fills both the VAT number and the ID number of the buyer.
                        mKupac.PDVbroj = TP.Rows("0")("PB")
                        mKupac.IDbroj = TP.Rows("0")("PB")
                    Else
                        Dim sqlstr As String = "select * from AdresarEvidencijski where id=" & t1.Rows(0)("Kupac")

                        Dim TP As DataTable = SelectResult(sqlstr, False, Nothing)

                        mKupac.Naziv = TP.Rows("0")("Naziv")
                        mKupac.PostanskiBroj = TP.Rows("0")("ptt")
                        mKupac.Grad = TP.Rows("0")("grad")
                        mKupac.Adresa = TP.Rows("0")("adresa")
                        mKupac.PDVbroj = TP.Rows("0")("PB")
                        mKupac.IDbroj = TP.Rows("0")("PB")

                    End If

                    mRacun.Kupac = mKupac

                End If

                For i As Integer = 0 To t1.Rows.Count - 1

                    Dim stavka = New RacunStavka()
                    Dim mArtikal As Artikal = New Artikal()

                    mArtikal.Sifra = t1.Rows(i)("idArtikla")
                    mArtikal.Naziv = t1.Rows(i)("naziv")
                    ' The unit of measure is cut to its first three characters.
                    mArtikal.JM = Mid(t1.Rows(i)("jmj"), 1, 3)

                    ' Every line is sent with this same tax rate value, whatever the article's
                    ' Porez.
                    mArtikal.Stopa = VrstePoreskihStopa.RedovniPDV_23Posto

                    mArtikal.Cijena = t1.Rows(i)("mpc")

                    stavka.artikal = mArtikal

                    ' For a refund, both the quantities here and the payment amounts below are
                    ' negated, so e.g. 2 pieces paid with 10.00 in cash become -2 and -10.00.
                    stavka.Kolicina = IIf(stornoOrg = True, -t1.Rows(i)("kolicina"), t1.Rows(i)("kolicina"))
                    ' Popust was already rounded to two decimals by the CONVERT in the query.
                    stavka.Rabat = t1.Rows(i)("popust")

                    LogOut("Ispis TRING (Stavka računa)- " & mArtikal.Naziv & "  /   " & stavka.Kolicina & "  / " & mArtikal.Cijena)

                    mRacun.DodajStavkuRacuna(stavka)
                Next

                Dim t2 As System.Data.DataTable

                t2 = Nothing
                ' Payments are summed per Vrsta, so two card payments arrive as one row.
                t2 = SelectResult("select vrsteplacanja.Vrsta , sum(Iznos) iznos" _
                                  & " from RacuniP inner join VrstePlacanja on racunip.IDPlacanja = VrstePlacanja.ID" _
                                  & " where racuniP.id=" & IDRacuna & " group by vrsta ", False, Nothing)

                'Ge	0	Gotovina
                'Ka	1	Kartica
                'Ce	2	Ček
                'Kr	3	Kredit
                '		4	Devizna valuta
                'Ve	5	Virmansko plaćanje
                'Va	6	Vaučer
                'Os	7	Ostalo

                'Gotovinsko	Novčanice i kovani novac 
                'Ček	Čekovi 
                'NoviVrednosnicniPapir	Novi vrijednosni papiri. 
                'StariVrednosnicniPapir	Stari vrijednosni papiri. 
                'Virman	Prijenos sa računa na račun. 
                'Kartice	Plaćanje karticama. 
                'Bilateralno	Bilateralni klirinz. 
                'Kompenzacija	Kompenzacijsko plaćanje. 
                'Izjednacenje	Izjednačenje. 
                'Procesiranje	Procesiranje robe. 
                'OstaliOblici	Ostali oblici plaćanje. 
                'Obveznice	Obveznice. 
                'Akcije	Akcije. 
                'Zapisi	Fiskalni zapisi

                For i As Integer = 0 To t2.Rows.Count - 1
                    ' Only Vrsta 0, 1, 3 and 7 map to a driver payment type, with 3 sent as
                    ' Virman; rows of any other Vrsta add no payment.
                    Select Case t2.Rows(i)("Vrsta")
                        Case 0
                            mRacun.DodajVrstuPlacanja(Tring.Fiscal.Driver.VrstePlacanja.Gotovinsko, IIf(stornoOrg = True, -t2.Rows(i)("Iznos"), t2.Rows(i)("Iznos")))
                        Case 1
                            mRacun.DodajVrstuPlacanja(Tring.Fiscal.Driver.VrstePlacanja.Kartice, IIf(stornoOrg = True, -t2.Rows(i)("Iznos"), t2.Rows(i)("Iznos")))
                        Case 3
                            mRacun.DodajVrstuPlacanja(Tring.Fiscal.Driver.VrstePlacanja.Virman, IIf(stornoOrg = True, -t2.Rows(i)("Iznos"), t2.Rows(i)("Iznos")))
                        Case 7
                            mRacun.DodajVrstuPlacanja(Tring.Fiscal.Driver.VrstePlacanja.OstaliOblici, IIf(stornoOrg = True, -t2.Rows(i)("Iznos"), t2.Rows(i)("Iznos")))
                    End Select

                Next

                ' Duplicate printing passes only the stored number, so the lines and payments
                ' built above are not sent in that case.
                If stornoOrg = False Then
                    If mkopija = True Then
                        mKasaOdgovor = pr.StampatiDuplikatFiskalnogRacuna(mRacun.BrojRacuna)
                    Else
                        mKasaOdgovor = pr.StampatiFiskalniRacun(mRacun)
                    End If
                Else
                    mKasaOdgovor = pr.StampatiReklamiraniRacun(mRacun)
                End If

                ' On GRESKA each answer pair is logged, and the function falls through to Return
                ' False.
                If mKasaOdgovor.VrstaOdgovora = VrsteOdgovora.GRESKA Then

                    For i As Integer = 0 To mKasaOdgovor.BrojOdgovora() - 1
                        System.Diagnostics.Debug.WriteLine(String.Format("{0}:{1}", mKasaOdgovor.Odgovori(i).Naziv, mKasaOdgovor.Odgovori(i).Vrijednost.ToString()))
                        LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / Err: " & String.Format("{0}:{1}", mKasaOdgovor.Odgovori(i).Naziv, mKasaOdgovor.Odgovori(i).Vrijednost.ToString()))
                    Next
                Else

                    ' -1 marks that no BrojFiskalnogRacuna entry was found; the scan stops at the
                    ' first one.
                    Dim tmpBrRacuna As Integer = -1

                    Try

                        For i As Integer = 0 To mKasaOdgovor.BrojOdgovora() - 1
                            LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / OdgOK: " & mKasaOdgovor.OdgovorCom(i).Naziv & " : " & mKasaOdgovor.OdgovorCom(i).Vrijednost)
                            System.Diagnostics.Debug.Print(mKasaOdgovor.OdgovorCom(i).Naziv & " : " & mKasaOdgovor.OdgovorCom(i).Vrijednost)

                            If mKasaOdgovor.OdgovorCom(i).Naziv = "BrojFiskalnogRacuna" Then
                                System.Diagnostics.Debug.Print(mKasaOdgovor.OdgovorCom(i).Vrijednost)
                                tmpBrRacuna = mKasaOdgovor.OdgovorCom(i).Vrijednost
                                Exit For
                            End If

                        Next

                        If Not tmpBrRacuna = -1 Then

                            'NAPISATI BROJ
                            Dim myCo As SqlCommand = New SqlCommand("", myConnection, mTransaction)

                            ' A first print stores the fiscal number on the header, so a later
                            ' duplicate or refund can reuse it.
                            If mkopija = False Then
                                If MOL = True Then
                                    myCo.CommandText = "update MprGlava set MOL_BrojTransakcije=" & tmpBrRacuna & " where ID=" & IDRacuna
                                Else
                                    myCo.CommandText = "update RacuniG set MOL_BrojTransakcije=" & tmpBrRacuna & " where ID=" & IDRacuna
                                End If
                            Else
                                ' A copy adds a row to Mpr_kopije with the fiscal day from
                                ' DatumZBO. For MprGlava the row is keyed by the receipt ID; for
                                ' RacuniG it is keyed by IDOrg, the value
                                ' ProvjeraFiskalnogOdgovora_5 writes.
                                If MOL = True Then
                                    myCo.CommandText = "insert into Mpr_kopije (id,fiskalni_dan,datum,operater) values (" & IDRacuna & ",@fiskalni_dan,getdate()," & myID & ")"
                                Else
                                    Dim myri As DataTable = SelectResult("select IDOrg from RacuniG where id=" & IDRacuna, False, Nothing)

                                    myCo.CommandText = "insert into Mpr_kopije (id,fiskalni_dan,datum,operater) values (" & myri.Rows(0)("idOrg") & ",@fiskalni_dan,getdate()," & myID & ")"
                                End If
                                myCo.Parameters.AddWithValue("@fiskalni_dan", DatumZBO())
                            End If

                            myCo.ExecuteNonQuery()

                            ' Only this path returns True; an exception in the write is caught by
                            ' the empty Catch and ends in Return False.
                            Return True
                        End If

                    Catch ex As Exception

                    End Try

                End If

                Return False
            Else
                Return False
            End If

        Catch ex As Exception

            ' Errors from loading data or from the driver are logged and shown, after which the
            ' function ends without a Return and so yields False.
            LogOut("Ispis TRING - " & stornoOrg.ToString & ", " & mkopija.ToString & " / Ex: " & ex.Message)
            moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function

End Module
