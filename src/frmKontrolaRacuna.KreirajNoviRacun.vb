' Turns a retail transaction into fiscal bill records, or refreshes an existing bill, inside one
' SQL Server transaction on the shared connection. KreirajNoviRacun picks one of four paths from
' the combination of Zakljuceni and SlanjeUPU. Two paths copy a source record into a new RacuniG
' header, with its items, payments, tax and norm rows, under a freshly numbered bill. The source
' is MPRGlava and its MPR tables in one path, and an existing RacuniG record with its Racuni
' tables in the other. The other two paths keep the source ID: they align its single payment with
' the item total, reset status flags and rebuild its tax rows. Every write goes through one
' SqlCommand bound to mTransaction, which is committed before any fiscal call or printing.
Imports System.Data.SqlClient

Partial Public Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the chosen path finishes, and also when a refresh path finds more than one
    ''' payment row. Returns False when a check stops it or an exception is caught. The four
    ''' Zakljuceni/SlanjeUPU combinations cover every input, so exactly one path runs. mIDRacuna is
    ''' the source ID: an MPRGlava ID when Zakljuceni is True, a RacuniG ID otherwise.
    ''' </summary>
    Private Function KreirajNoviRacun(mIDRacuna As Long, Zakljuceni As Boolean, SlanjeUPU As Boolean, IspisRacuna As Boolean) As Boolean
        ' Created with whatever mTransaction holds on entry. Each path then rebinds it to the
        ' transaction it begins, so all of that path's inserts, updates and deletes commit or roll
        ' back together.
        Dim mCom As New SqlCommand("", myConnection, mTransaction)
        ' Default result, so each early Exit Function after a failed check returns False.
        KreirajNoviRacun = False
        Dim mOperater As Integer
        Dim mMaxbrojRacuna As Long
        Dim mIDRacunaNovi As Long
        Dim mKupac As Long = 0
        Dim mZiro As Long = 0
        Dim NovaZKI As String = ""
        Dim mIznos As Decimal = 0
        Dim mIznosPlacanja As Decimal = 0
        Dim mBezPoreza As Boolean = False

        Dim dt As DataTable
        Dim mSQL As String = ""
        Dim mStOznakaRacuna As Long
        Dim datumvrijemepromjene As DateTime

        ' The stored setting is a string; VB converts "0" to False and "1" to True here. It only
        ' matters when the RacuniG number for the year comes out as 1.
        Dim ResetBrRac As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        ' Date taken from DatumZBO once. Its year selects the numbering range, the Z value and the
        ' label digits, and its date part goes into the header's Datum column.
        Dim myDatum As DateTime = DatumZBO()
        ' Computed once for every path, but written only into the ZBO column of a new RacuniG
        ' header.
        Dim mBrZBO As Long = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        ' Clock time captured on entry and passed to ZKI. The code is therefore generated with
        ' this moment, not with the later times written into the header.
        Dim mDatumSata As Date = Now

        ' First path: creates a new bill from an MPRGlava record. It copies the items, payments
        ' and norms and computes tax rows, all under the new RacuniG ID.
        If Zakljuceni = True And SlanjeUPU = True Then

            mBezPoreza = False

            ' Read before the transaction starts. If no row is found, mOperater stays 0, and the
            ' later dt.Rows(0) reads for the same ID throw inside the Try.
            dt = SelectResult("Select Operater from MPRGlava where ID=" & mIDRacuna, False, Nothing)
            If dt.Rows.Count > 0 Then
                mOperater = dt.Rows(0)("Operater")
            End If


            ' From here on every write uses this transaction. Each early exit below rolls it back
            ' and clears mTransaction, so the shared field is never left holding a finished
            ' transaction.
            mTransaction = myConnection.BeginTransaction
            mCom.Transaction = mTransaction
            Try

                ' The next bill number is one past the highest BrRacuna in RacuniG for this MT,
                ' BrKase and year. For example, a highest value of 41 gives 42.
                mSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myDatum) & ")"
                dt = SelectResult(mSQL, False, Nothing)

                ' MAX over no rows returns one row holding NULL, so an empty year starts at 1.
                If IsDBNull(dt.Rows(0).Item("Broj")) Then
                    mMaxbrojRacuna = 1
                Else
                    mMaxbrojRacuna = dt.Rows(0).Item("Broj") + 1
                End If
                ' VB evaluates And before Or, so this reads (number is 1 and no reset) or (number
                ' is 1 and fiscalised). Example: RacuniG is empty for the year, ResetBrRac is True
                ' and myFiskalizirano is False, so the number stays 1. If either flag is the other
                ' way round, MprGlava decides the number.
                If mMaxbrojRacuna = 1 And ResetBrRac = False Or mMaxbrojRacuna = 1 And myFiskalizirano Then
                    ' Applies the same MAX+1 rule to MprGlava, so numbering continues from there
                    ' while RacuniG has none for the year. A NULL result here still gives 1.
                    mSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myDatum) & ")"
                    dt = SelectResult(mSQL, False, Nothing)
                    dt = SelectResult(mSQL, False, Nothing)

                    If IsDBNull(dt.Rows(0).Item("Broj")) Then
                        mMaxbrojRacuna = 1
                    Else
                        mMaxbrojRacuna = dt.Rows(0).Item("Broj") + 1
                    End If
                End If

                ' Guard: the source needs at least one MPRPlacanja row whose IDPlacanja matches a
                ' VrstePlacanja row, and the grouping lists each method once. Passing this guard
                ' also guarantees that dt.Rows(0) exists in the payment copy further down.
                dt = SelectResult("Select MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta from MPRPlacanja " & _
                                  "inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRPlacanja.ID = " & mIDRacuna & " group by MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta", False, Nothing)
                ' Rolls back the transaction, which has no writes yet, and leaves with the default
                ' False.
                If dt.Rows.Count = 0 Then
                    moj_msgbox("U tablici MPRPlacanja nema vrste plaćanja !", "GREŠKA PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Function
                End If

                ' Item total after both discounts: quantity times MPC, less the item's percent
                ' Popust, less the header's percent Popust. Example: 2 × 10.00 with discounts of
                ' 10 and 5 gives 2 × 10 × 0.90 × 0.95 = 17.10. A record without items gives NULL,
                ' which becomes 0.
                dt = SelectResult("Select SUM(MPRStavke.Kolicina * MPRStavke.MPC *(1-MPRStavke.Popust/100) * (1-MPRGlava.Popust/100)) as Iznos from MPRStavke " & _
                     "inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & mIDRacuna, False, Nothing)


                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznos = dt.Rows(0)("Iznos")
                    Else
                        mIznos = 0
                    End If
                End If

                ' Sum of the stored payments. It is compared with mIznos below to decide how the
                ' payments are carried over.
                dt = SelectResult("Select SUM(MPRPlacanja.Iznos) as Iznos from MPRPlacanja where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznosPlacanja = dt.Rows(0)("Iznos")
                    Else
                        mIznosPlacanja = 0
                    End If
                End If


                ' A Long label built by joining zero-padded text parts. The parts are: the last
                ' three digits of MT, the year's third and fourth digits, the last three of
                ' BrKase, the next Z value, and the last seven digits of the bill number. Example:
                ' MT 12, BrKase 1, Z+1 = 5 and number 42 give "012" & YY & "001" & "005" &
                ' "0000042", and the leading zero drops on conversion to Long. The label is stored
                ' as IDOrg and passed to FiscalRacun.
                mStOznakaRacuna = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & _
                  Mid(Year(myDatum), 3, 2).ToString.PadLeft(2, "0") & _
                  Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & _
                 (Zadnji_Z(Year(myDatum)) + 1).ToString.PadLeft(3, "0") & Strings.Right(mMaxbrojRacuna, 7).ToString.PadLeft(7, "0")

                ' A ZKI is generated only when the Drzava setting is "0" and myFiskalizirano is
                ' set; otherwise NovaZKI stays empty and is written as ''. The amount is passed as
                ' text with two decimals and the current culture's group separator.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If myFiskalizirano = True Then
                        'Generiranje ZKI -a za svako fiskalno plačanje
                        NovaZKI = ZKI(mDatumSata, mMaxbrojRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(mIznos), "#,##0.00"))
                        ' An empty result aborts the path before any row is written, so no bill is
                        ' stored without its code.
                        If NovaZKI = "" Then
                            moj_msgbox("ZKI NIJE GENERIRAN!" & vbCrLf & vbCrLf & "NIJE MOGUĆE ISPISATI RAČUN !", "PAŽNJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Function
                        End If
                    End If
                End If

                ' The source header supplies Stol, Popust, the texts and the flags for the new
                ' header. An unknown ID throws at this point and lands in the Catch.
                dt = SelectResult("Select * from MPRGlava where ID=" & mIDRacuna, False, Nothing)
                mBezPoreza = dt.Rows(0)("BezPoreza")
                ' Z is one past Zadnji_Z for the year. Datum joins myDatum's date with the current
                ' time, and Sat holds the current time alone. Values are concatenated into the SQL
                ' text, so every number and flag must come out as a valid SQL literal.
                mSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) VALUES (" & _
                        Year(myDatum) & "," & _
                        GetSetting(myEXEname, "Param", "MT", "0") & "," & _
                        GetSetting(myEXEname, "Param", "BrKase", "0") & "," & _
                        (Zadnji_Z(Year(myDatum)) + 1) & "," & _
                        mMaxbrojRacuna & ",'" & _
                        Format(myDatum, "yyyy-MM-dd ") & _
                        Format(Date.Now, "HH:mm:ss") & "','" & _
                        Format(Date.Now, "HH:mm:ss") & "'," & dt.Rows(0)("Stol") & ",'"

                ' Its date part fills DatumRacuna. This can differ from the date in Datum when
                ' myDatum is not today.
                datumvrijemepromjene = Now

                ' Kupac and BrojR1 are written as 0, and Konobar repeats Operater. Decimal commas
                ' become periods, quotes in text fields are doubled, and BezPoreza and USusPDV
                ' become 1 or 0. StornoVezaID links back to the source ID and Orderman is 0. The
                ' trailing SELECT returns the row just inserted, found through SCOPE_IDENTITY.
                mSQL = mSQL & Format(datumvrijemepromjene.Date, "yyyy-MM-dd") & "'," & _
                    mOperater & "," & _
                    mKupac & "," & _
                    mZiro & "," & _
                    Replace(dt.Rows(0)("Popust"), ",", ".") & "," & _
                    mBrZBO & "," & _
                    mOperater & ",'" & _
                    Replace("" & dt.Rows(0)("Loyalty"), "'", "''") & "','" & _
                    Replace("" & dt.Rows(0)("Tekst"), "'", "''") & "'," & _
                    mStOznakaRacuna & "," & _
                    IIf(dt.Rows(0)("BezPoreza"), 1, 0) & "," & _
                    GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & _
                    NovaZKI & "','" & _
                    Replace("" & dt.Rows(0)("ParagonBrRacun"), "'", "''") & "'," & _
                    mIDRacuna & ",'" & _
                    Replace("" & dt.Rows(0)("NazivStola"), "'", "''") & "'," & _
                    IIf(dt.Rows(0)("USusPDV"), 1, 0) & ",'" & _
                    Replace("" & dt.Rows(0)("IDPoziva"), "'", "''") & "'," & _
                    dt.Rows(0)("LoyalityRucnoID") & "," & _
                    dt.Rows(0)("PDVOslID") & ",0); " & _
                    "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
                mCom.CommandText = mSQL
                ' ExecuteScalar returns the new header's identity. Every child row below is keyed
                ' by it, so the header insert must run first.
                mIDRacunaNovi = mCom.ExecuteScalar


                ' Copies every source item under the new ID. The 0 + prefix turns each value into
                ' a number before Replace swaps a comma decimal separator for a period; for
                ' example, 1,5 becomes 1.5.
                dt = SelectResult("Select * from MPRStavke where ID=" & mIDRacuna, False, Nothing)
                For mCnt As Integer = 0 To dt.Rows.Count - 1
                    ' Items keep the source BrStavke, as the tax and norm rows below do, so they
                    ' still match these items. Apostrophes in NazivArtikla become spaces rather
                    ' than being doubled.
                    mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,Opis1,Opis2,Opis3,Opis4,Opis5) VALUES (" & _
                        mIDRacunaNovi & "," & _
                        dt.Rows(mCnt)("BrStavke") & "," & _
                        dt.Rows(mCnt)("IDArtikla") & "," & _
                        dt.Rows(mCnt)("Vrsta") & "," & _
                        Replace(0 + dt.Rows(mCnt)("Kolicina"), ",", ".") & "," & _
                        Replace(dt.Rows(mCnt)("NC"), ",", ".") & "," & _
                        Replace(0 + dt.Rows(mCnt)("MPC"), ",", ".") & "," & _
                        Replace(dt.Rows(mCnt)("Popust"), ",", ".") & "," & _
                        Replace(0 + dt.Rows(mCnt)("Ambalaza"), ",", ".") & ",'" & _
                        Replace(dt.Rows(mCnt)("NazivArtikla"), "'", " ") & "'," & _
                        Replace(0 + dt.Rows(mCnt)("Iznos"), ",", ".") & "," & _
                        dt.Rows(mCnt)("VrstaCijene") & ",'" & _
                        Replace("" & dt.Rows(mCnt)("NazivAkcije"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis1"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis2"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis3"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis4"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis5"), "'", "''") & "')"
                    mCom.CommandText = mSQL
                    ' Each item is a separate statement. If one fails, the exception reaches the
                    ' Catch, and the rollback also removes the header inserted above.
                    mCom.ExecuteNonQuery()
                Next

                ' Payments are carried over in one of three ways, chosen by the row count and by
                ' whether the stored payments add up to mIznos.
                dt = SelectResult("Select * from MPRPlacanja where ID=" & mIDRacuna, False, Nothing)
                ' One payment: it is copied with its IDPlacanja, but the amount is always mIznos,
                ' so a 17.00 payment on a 17.10 total is written as 17.10. Datum is the current
                ' time, not the source payment's time.
                If dt.Rows.Count = 1 Then
                    mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & "," & dt.Rows(0)("IDPlacanja") & "," & _
                     Replace(mIznos, ",", ".") & ",'" & _
                     Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("Sifra"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojKartice"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojPotvrde"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojOdobrenja"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojRata"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("Odgoda"), "'", "''") & "'" & _
                     ")"

                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                Else
                    ' Several payments that do not add up to the total collapse into one row with
                    ' IDPlacanja 0 and amount mIznos. The card and approval fields come from the
                    ' first source row only. Example: 10.00 + 7.00 against 17.10 gives a single
                    ' 17.10 row.
                    If mIznos <> mIznosPlacanja Then
                        mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & ",0," & _
                          Replace(mIznos, ",", ".") & ",'" & _
                          Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("Sifra"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojKartice"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojPotvrde"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojOdobrenja"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojRata"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("Odgoda"), "'", "''") & "'" & _
                          ")"

                        mCom.CommandText = mSQL
                        mCom.ExecuteNonQuery()
                    Else
                        ' Several payments that match the total exactly are copied one for one
                        ' with their own amounts, e.g. 10.00 + 7.10 against 17.10.
                        For mCnt As Integer = 0 To dt.Rows.Count - 1
                            mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & "," & dt.Rows(mCnt)("IDPlacanja") & "," & Replace(dt.Rows(mCnt)("Iznos"), ",", ".") & ",'" & _
                            Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("Sifra"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojKartice"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojPotvrde"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojOdobrenja"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojRata"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("Odgoda"), "'", "''") & "'" & _
                            ")"

                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()
                        Next
                    End If
                End If


                Dim mTablica As DataTable = Nothing

                ' Each item joined with its article's VAT id (Porez) and PP id, in BrStavke order.
                ' Because of the inner join, an item whose article is missing from Artikli gets no
                ' tax rows.
                mTablica = SelectResult(" Select MPRStavke.BrStavke,MPRStavke.Kolicina,MPRStavke.MPC as Cijena, MPRStavke.Popust,MPRStavke.Ambalaza,Artikli.Porez as PDV,Artikli.PP from Artikli inner join MPRStavke on MPRStavke.IDArtikla = Artikli.ID where MPRStavke.ID= " & mIDRacuna & " order by MPRStavke.Brstavke", False, Nothing)

                Dim ttmpOsn As Decimal
                Dim ttmpSt As Integer
                Dim t_tmp As DataTable

                For FF As Integer = 0 To mTablica.Rows.Count - 1

                    ttmpOsn = 0
                    ttmpSt = 0
                    ' The article's VAT id. StopaPoreza turns it into the rate, while the id
                    ' itself goes into PorezID.
                    ttmpSt = mTablica.Rows(FF).Item("PDV")

                    ' Returns a table whose first row supplies Osnovica, IznosPDV and IznosPP for
                    ' the inserts below. It receives quantity, price, packaging, both rates, the
                    ' item discount, a zero, whether mSUSPDV is nonzero, mBezPoreza and True.
                    t_tmp = mIzracunajFinParametre(mTablica.Rows(FF).Item("Kolicina"), mTablica.Rows(FF).Item("Cijena"), mTablica.Rows(FF).Item("Ambalaza"), StopaPoreza(ttmpSt), StopaPP(mTablica.Rows(FF).Item("PP")), mTablica.Rows(FF).Item("Popust"), 0, IIf(mSUSPDV <> 0, True, False), mBezPoreza, True)

                    ' An article without PP (PP = 0) gets at most a VAT row. That row is written
                    ' only when mSUSPDV is nonzero and the header is not BezPoreza.
                    If mTablica.Rows(FF).Item("PP") = 0 Then
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()
                            End If
                        End If
                    Else
                        ' An article with PP gets the same VAT row under the same two conditions,
                        ' written as VrstaPoreza 0 with the VAT id.
                        If mBezPoreza = False Then
                            If mSUSPDV <> 0 Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                        ' Every PP article then gets one VrstaPoreza 1 row with the PP id, the PP
                        ' rate and IznosPP. All three branches below insert the same values, so
                        ' neither mSUSPDV nor mBezPoreza suppresses it. Example: with mSUSPDV 0, a
                        ' PP article gets only this row.
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                   mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                   mTablica.Rows(FF).Item("PP") & "," & _
                                   Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                   Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                   Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                   ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()
                            Else

                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                  mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                  mTablica.Rows(FF).Item("PP") & "," & _
                                  Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                  Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                  Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                  ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        Else
                            mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                               mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                               mTablica.Rows(FF).Item("PP") & "," & _
                               Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                               Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                               Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                               ")"
                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()
                        End If

                    End If

                Next


                ' Norm rows from MPRNorm are copied with their own BrStavke, so they stay matched
                ' to the copied items.
                dt = SelectResult("Select * from MPRNorm where ID=" & mIDRacuna, False, Nothing)
                For mCnt3 As Integer = 0 To dt.Rows.Count - 1
                    mSQL = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & mIDRacunaNovi & "," & dt.Rows(mCnt3)("BrStavke") & "," & Replace(0 + dt.Rows(mCnt3)("Kolicina"), ",", ".") & "," & dt.Rows(mCnt3)("IDArtikla") & "," & dt.Rows(mCnt3)("IDSastojka") & "," & Replace(0 + dt.Rows(mCnt3)("Normativ"), ",", ".") & "," & Replace(dt.Rows(mCnt3)("NC"), ",", ".") & ")"
                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                Next
                ' Commit makes the new bill permanent. Everything after this point runs outside
                ' any transaction.
                mTransaction.Commit()
                mTransaction = Nothing

                ' Fiscalisation runs only when myFiskalizirano is set. Drzava "0" sends the new ID
                ' together with the ZKI and the label, "2" calls FiscalRacunSLO, and any other
                ' value sends nothing. myParagonBlok and myParagonBlokRacun are cleared first in
                ' all three cases.
                If myFiskalizirano Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        FiscalRacun(mIDRacunaNovi, NovaZKI, False, False, mStOznakaRacuna.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        FiscalRacunSLO(mIDRacunaNovi, False)
                    End If
                End If

                ' Printing reads Dostava and BezPoreza back from the committed header.
                ' StolNaRacunu "1", the default, sets the second argument to True.
                If IspisRacuna = True Then
                    dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacunaNovi, False, Nothing)
                    IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
                ' Reached only after commit, fiscalisation and printing have all returned without
                ' throwing.
                KreirajNoviRacun = True
            Catch ex As Exception
                ' Rolls back what this call wrote before its commit (none after it) and returns False.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                KreirajNoviRacun = False
            End Try
        ElseIf Zakljuceni = False And SlanjeUPU = True Then

            ' Second path: the same copy as the first, but the source is an existing RacuniG
            ' record with its RacuniS, RacuniP and RacuniN rows. The new header's StornoVezaID
            ' points back at that record.
            mBezPoreza = False

            ' Operater is taken from the source RacuniG header. If no row is found, it stays 0.
            dt = SelectResult("Select Operater from RacuniG where ID=" & mIDRacuna, False, Nothing)
            If dt.Rows.Count > 0 Then
                mOperater = dt.Rows(0)("Operater")
            End If


            ' Transaction handling is the same as in the first path: every write below goes
            ' through mCom under this transaction.
            mTransaction = myConnection.BeginTransaction
            mCom.Transaction = mTransaction
            Try

                ' Numbering follows the first path's rules: MAX+1 in RacuniG for MT, BrKase and
                ' year, with the same MprGlava fallback when the result is 1.
                mSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myDatum) & ")"
                dt = SelectResult(mSQL, False, Nothing)

                If IsDBNull(dt.Rows(0).Item("Broj")) Then
                    mMaxbrojRacuna = 1
                Else
                    mMaxbrojRacuna = dt.Rows(0).Item("Broj") + 1
                End If
                If mMaxbrojRacuna = 1 And ResetBrRac = False Or mMaxbrojRacuna = 1 And myFiskalizirano Then
                    mSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(myDatum) & ")"
                    dt = SelectResult(mSQL, False, Nothing)
                    dt = SelectResult(mSQL, False, Nothing)

                    If IsDBNull(dt.Rows(0).Item("Broj")) Then
                        mMaxbrojRacuna = 1
                    Else
                        mMaxbrojRacuna = dt.Rows(0).Item("Broj") + 1
                    End If
                End If

                ' The guard now checks RacuniP against VrstePlacanja. Without a match, the path
                ' rolls back and returns False.
                dt = SelectResult("Select RacuniP.IDPlacanja,VrstePlacanja.Vrsta from RacuniP " & _
                                  "inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniP.ID = " & mIDRacuna & " group by RacuniP.IDPlacanja,VrstePlacanja.Vrsta", False, Nothing)
                If dt.Rows.Count = 0 Then
                    moj_msgbox("U tablici RacuniP nema vrste plaćanja !", "GREŠKA PLAĆANJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Function
                End If

                ' Total after item and header discounts, computed from the source RacuniS lines
                ' with the same formula as for MPRStavke.
                dt = SelectResult("Select SUM(RacuniS.Kolicina * RacuniS.MPC *(1-RacuniS.Popust/100) * (1-RacuniG.Popust/100)) as Iznos from RacuniS " & _
                     "inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & mIDRacuna, False, Nothing)


                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznos = dt.Rows(0)("Iznos")
                    Else
                        mIznos = 0
                    End If
                End If

                dt = SelectResult("Select SUM(RacuniP.Iznos) as Iznos from RacuniP where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznosPlacanja = dt.Rows(0)("Iznos")
                    Else
                        mIznosPlacanja = 0
                    End If
                End If


                ' Same label layout as in the first path, built from the new bill number.
                mStOznakaRacuna = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & _
                  Mid(Year(myDatum), 3, 2).ToString.PadLeft(2, "0") & _
                  Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & _
                 (Zadnji_Z(Year(myDatum)) + 1).ToString.PadLeft(3, "0") & Strings.Right(mMaxbrojRacuna, 7).ToString.PadLeft(7, "0")

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If myFiskalizirano = True Then
                        'Generiranje ZKI -a za svako fiskalno plačanje
                        NovaZKI = ZKI(mDatumSata, mMaxbrojRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(mIznos), "#,##0.00"))
                        If NovaZKI = "" Then
                            moj_msgbox("ZKI NIJE GENERIRAN!" & vbCrLf & vbCrLf & "NIJE MOGUĆE ISPISATI RAČUN !", "PAŽNJA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Function
                        End If
                    End If
                End If

                ' Header values are copied from the source RacuniG row. mBezPoreza also comes from
                ' this row and drives the tax rows below.
                dt = SelectResult("Select * from RacuniG where ID=" & mIDRacuna, False, Nothing)
                mBezPoreza = dt.Rows(0)("BezPoreza")
                mSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) VALUES (" & _
                        Year(myDatum) & "," & _
                        GetSetting(myEXEname, "Param", "MT", "0") & "," & _
                        GetSetting(myEXEname, "Param", "BrKase", "0") & "," & _
                        (Zadnji_Z(Year(myDatum)) + 1) & "," & _
                        mMaxbrojRacuna & ",'" & _
                        Format(myDatum, "yyyy-MM-dd ") & _
                        Format(Date.Now, "HH:mm:ss") & "','" & _
                        Format(Date.Now, "HH:mm:ss") & "'," & dt.Rows(0)("Stol") & ",'"

                datumvrijemepromjene = Now

                mSQL = mSQL & Format(datumvrijemepromjene.Date, "yyyy-MM-dd") & "'," & _
                    mOperater & "," & _
                    mKupac & "," & _
                    mZiro & "," & _
                    Replace(dt.Rows(0)("Popust"), ",", ".") & "," & _
                    mBrZBO & "," & _
                    mOperater & ",'" & _
                    Replace("" & dt.Rows(0)("Loyalty"), "'", "''") & "','" & _
                    Replace("" & dt.Rows(0)("Tekst"), "'", "''") & "'," & _
                    mStOznakaRacuna & "," & _
                    IIf(dt.Rows(0)("BezPoreza"), 1, 0) & "," & _
                    GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & _
                    NovaZKI & "','" & _
                    Replace("" & dt.Rows(0)("ParagonBrRacun"), "'", "''") & "'," & _
                    mIDRacuna & ",'" & _
                    Replace("" & dt.Rows(0)("NazivStola"), "'", "''") & "'," & _
                    IIf(dt.Rows(0)("USusPDV"), 1, 0) & ",'" & _
                    Replace("" & dt.Rows(0)("IDPoziva"), "'", "''") & "'," & _
                    dt.Rows(0)("LoyalityRucnoID") & "," & _
                    dt.Rows(0)("PDVOslID") & ",0); " & _
                    "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
                mCom.CommandText = mSQL
                ' Identity of the new RacuniG row. The source ID appears only as StornoVezaID.
                mIDRacunaNovi = mCom.ExecuteScalar


                ' Items are copied from RacuniS with the same numeric and text conversions as in
                ' the first path.
                dt = SelectResult("Select * from RacuniS where ID=" & mIDRacuna, False, Nothing)
                For mCnt As Integer = 0 To dt.Rows.Count - 1
                    mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,Opis1,Opis2,Opis3,Opis4,Opis5) VALUES (" & _
                        mIDRacunaNovi & "," & _
                        dt.Rows(mCnt)("BrStavke") & "," & _
                        dt.Rows(mCnt)("IDArtikla") & "," & _
                        dt.Rows(mCnt)("Vrsta") & "," & _
                        Replace(0 + dt.Rows(mCnt)("Kolicina"), ",", ".") & "," & _
                        Replace(dt.Rows(mCnt)("NC"), ",", ".") & "," & _
                        Replace(0 + dt.Rows(mCnt)("MPC"), ",", ".") & "," & _
                        Replace(dt.Rows(mCnt)("Popust"), ",", ".") & "," & _
                        Replace(0 + dt.Rows(mCnt)("Ambalaza"), ",", ".") & ",'" & _
                        Replace(dt.Rows(mCnt)("NazivArtikla"), "'", " ") & "'," & _
                        Replace(0 + dt.Rows(mCnt)("Iznos"), ",", ".") & "," & _
                        dt.Rows(mCnt)("VrstaCijene") & ",'" & _
                        Replace("" & dt.Rows(mCnt)("NazivAkcije"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis1"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis2"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis3"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis4"), "'", "''") & "','" & _
                        Replace(dt.Rows(mCnt)("Opis5"), "'", "''") & "')"
                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                Next

                ' Payments follow the same three cases as before. A single row gets mIznos, rows
                ' that do not add up collapse to IDPlacanja 0, and rows that match are copied as
                ' they are.
                dt = SelectResult("Select * from RacuniP where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count = 1 Then
                    mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & "," & dt.Rows(0)("IDPlacanja") & "," & _
                     Replace(mIznos, ",", ".") & ",'" & _
                     Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("Sifra"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojKartice"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojPotvrde"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojOdobrenja"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("BrojRata"), "'", "''") & "'" & _
                     ",'" & Replace("" & dt.Rows(0)("Odgoda"), "'", "''") & "'" & _
                     ")"

                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                Else
                    If mIznos <> mIznosPlacanja Then
                        mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & ",0," & _
                          Replace(mIznos, ",", ".") & ",'" & _
                          Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("Sifra"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojKartice"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojPotvrde"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojOdobrenja"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("BrojRata"), "'", "''") & "'" & _
                          ",'" & Replace("" & dt.Rows(0)("Odgoda"), "'", "''") & "'" & _
                          ")"

                        mCom.CommandText = mSQL
                        mCom.ExecuteNonQuery()
                    Else
                        For mCnt As Integer = 0 To dt.Rows.Count - 1
                            mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & mIDRacunaNovi & "," & dt.Rows(mCnt)("IDPlacanja") & "," & Replace(dt.Rows(mCnt)("Iznos"), ",", ".") & ",'" & _
                            Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("Sifra"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojKartice"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojPotvrde"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojOdobrenja"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("BrojRata"), "'", "''") & "'" & _
                            ",'" & Replace("" & dt.Rows(mCnt)("Odgoda"), "'", "''") & "'" & _
                            ")"

                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()
                        Next
                    End If
                End If


                Dim mTablica As DataTable = Nothing

                ' Tax rows are computed afresh from the source items and their articles' tax ids,
                ' not copied from the source RacuniPorezi.
                mTablica = SelectResult(" Select RacuniS.BrStavke,RacuniS.Kolicina,RacuniS.MPC as Cijena, RacuniS.Popust,RacuniS.Ambalaza,Artikli.Porez as PDV,Artikli.PP from Artikli inner join RacuniS on RacuniS.IDArtikla = Artikli.ID where RacuniS.ID= " & mIDRacuna & " order by RacuniS.Brstavke", False, Nothing)

                Dim ttmpOsn As Decimal
                Dim ttmpSt As Integer
                Dim t_tmp As DataTable

                For FF As Integer = 0 To mTablica.Rows.Count - 1

                    ttmpOsn = 0
                    ttmpSt = 0
                    ttmpSt = mTablica.Rows(FF).Item("PDV")

                    t_tmp = mIzracunajFinParametre(mTablica.Rows(FF).Item("Kolicina"), mTablica.Rows(FF).Item("Cijena"), mTablica.Rows(FF).Item("Ambalaza"), StopaPoreza(ttmpSt), StopaPP(mTablica.Rows(FF).Item("PP")), mTablica.Rows(FF).Item("Popust"), 0, IIf(mSUSPDV <> 0, True, False), mBezPoreza, True)

                    If mTablica.Rows(FF).Item("PP") = 0 Then
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                    Else
                        If mBezPoreza = False Then
                            If mSUSPDV <> 0 Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                   mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                   mTablica.Rows(FF).Item("PP") & "," & _
                                   Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                   Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                   Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                   ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()
                            Else

                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                                  mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                  mTablica.Rows(FF).Item("PP") & "," & _
                                  Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                  Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                  Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                  ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        Else
                            mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacunaNovi & "," & _
                               mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                               mTablica.Rows(FF).Item("PP") & "," & _
                               Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                               Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                               Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                               ")"
                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()

                        End If

                    End If

                Next


                ' Norm rows are copied from the source RacuniN under the new ID.
                dt = SelectResult("Select * from RacuniN where ID=" & mIDRacuna, False, Nothing)
                For mCnt3 As Integer = 0 To dt.Rows.Count - 1
                    mSQL = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & mIDRacunaNovi & "," & dt.Rows(mCnt3)("BrStavke") & "," & Replace(0 + dt.Rows(mCnt3)("Kolicina"), ",", ".") & "," & dt.Rows(mCnt3)("IDArtikla") & "," & dt.Rows(mCnt3)("IDSastojka") & "," & Replace(0 + dt.Rows(mCnt3)("Normativ"), ",", ".") & "," & Replace(dt.Rows(mCnt3)("NC"), ",", ".") & ")"
                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                Next
                ' After this commit, the copy stands even if fiscalisation or printing throws.
                mTransaction.Commit()
                mTransaction = Nothing

                ' Same fiscalisation as in the first path, keyed by the new ID.
                If myFiskalizirano Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        FiscalRacun(mIDRacunaNovi, NovaZKI, False, False, mStOznakaRacuna.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        FiscalRacunSLO(mIDRacunaNovi, False)
                    End If
                End If

                If IspisRacuna = True Then
                    dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacunaNovi, False, Nothing)
                    IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
                ' True here means the new bill was committed, fiscalised as configured and printed
                ' if requested.
                KreirajNoviRacun = True
            Catch ex As Exception
                ' A failure before Commit undoes every row of the new bill. After Commit,
                ' mTransaction is already Nothing, so nothing is rolled back.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                KreirajNoviRacun = False
            End Try
        ElseIf Zakljuceni = False And SlanjeUPU = False Then

            ' Third path: no new bill is created. The existing RacuniG record keeps its ID, its
            ' payment is aligned with the item total, and its RacuniPorezi rows are rebuilt.
            mBezPoreza = False

            ' Unlike the copy paths, this path skips the payment-type guard and the numbering
            ' steps and goes straight to the totals.
            mTransaction = myConnection.BeginTransaction
            mCom.Transaction = mTransaction
            Try

                ' mBezPoreza comes from the header being refreshed and decides whether the VAT
                ' rows below are written.
                dt = SelectResult("Select * from RacuniG where ID=" & mIDRacuna, False, Nothing)
                mBezPoreza = dt.Rows(0)("BezPoreza")
                dt = SelectResult("Select SUM(RacuniS.Kolicina * RacuniS.MPC *(1-RacuniS.Popust/100) * (1-RacuniG.Popust/100)) as Iznos from RacuniS " & _
                    "inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznos = dt.Rows(0)("Iznos")
                    Else
                        mIznos = 0
                    End If
                End If

                dt = SelectResult("Select SUM(RacuniP.Iznos) as Iznos from RacuniP where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznosPlacanja = dt.Rows(0)("Iznos")
                    Else
                        mIznosPlacanja = 0
                    End If
                End If

                ' A bill paid by more than one method is left as it is: the path rolls back and
                ' returns True without changing anything.
                dt = SelectResult("Select IDPlacanja from RacuniP where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 1 Then
                    KreirajNoviRacun = True
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Function
                End If
                ' With one payment row, or none, whose sum differs from mIznos, the amount is set
                ' to mIznos; for example, 17.00 becomes 17.10. The Update matches by bill ID, so a
                ' missing payment row simply means nothing changes.
                If mIznosPlacanja <> mIznos Then
                    mSQL = "Update RacuniP set Iznos=" & Replace(mIznos, ",", ".") & " where ID=" & mIDRacuna
                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                End If
                ' SmartSRVStatus goes back to 0 every time the refresh runs.
                mSQL = "Update RacuniG SET SmartSRVStatus=0 where ID=" & mIDRacuna
                mCom.CommandText = mSQL
                mCom.ExecuteNonQuery()

                ' The old tax rows are deleted first, so the inserts below replace them rather
                ' than add duplicates.
                mSQL = "DELETE FROM RacuniPorezi where ID=" & mIDRacuna
                mCom.CommandText = mSQL
                mCom.ExecuteNonQuery()

                Dim mTablica As DataTable = Nothing
                ' Same item-and-article join as in the copy paths, read from RacuniS for this ID.
                mTablica = SelectResult(" Select RacuniS.BrStavke,RacuniS.Kolicina,RacuniS.MPC as Cijena, RacuniS.Popust,RacuniS.Ambalaza,Artikli.Porez as PDV,Artikli.PP from Artikli inner join RacuniS " & _
                                            "on RacuniS.IDArtikla = Artikli.ID where RacuniS.ID= " & mIDRacuna & " order by RacuniS.Brstavke", False, Nothing)

                Dim ttmpOsn As Decimal
                Dim ttmpSt As Integer
                Dim t_tmp As DataTable

                For FF As Integer = 0 To mTablica.Rows.Count - 1

                    ttmpOsn = 0
                    ttmpSt = 0
                    ttmpSt = mTablica.Rows(FF).Item("PDV")

                    t_tmp = mIzracunajFinParametre(mTablica.Rows(FF).Item("Kolicina"), mTablica.Rows(FF).Item("Cijena"), mTablica.Rows(FF).Item("Ambalaza"), StopaPoreza(ttmpSt), StopaPP(mTablica.Rows(FF).Item("PP")), mTablica.Rows(FF).Item("Popust"), 0, IIf(mSUSPDV <> 0, True, False), mBezPoreza, True)

                    If mTablica.Rows(FF).Item("PP") = 0 Then
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                ' Tax rows are keyed by the existing ID. The VAT and PP rules are
                                ' the same as in the copy paths.
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                    Else

                        If mBezPoreza = False Then
                            If mSUSPDV <> 0 Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If

                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                   mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                   mTablica.Rows(FF).Item("PP") & "," & _
                                   Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                   Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                   Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                   ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()
                            Else

                                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                  mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                  mTablica.Rows(FF).Item("PP") & "," & _
                                  Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                  Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                  Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                  ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        Else
                            mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                               mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                               mTablica.Rows(FF).Item("PP") & "," & _
                               Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                               Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                               Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                               ")"
                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()

                        End If

                    End If

                Next

                ' Commits the payment change, the status reset and the rebuilt tax rows together.
                mTransaction.Commit()
                mTransaction = Nothing

                ' Printing uses the existing ID and passes True as the fourth argument, unlike the
                ' copy paths.
                If IspisRacuna = True Then
                    dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & mIDRacuna, False, Nothing)
                    IspisRačuna(mIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, True, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
                ' True also reports success here, just as it does for a bill with several payments
                ' that was left unchanged.
                KreirajNoviRacun = True
            Catch ex As Exception
                ' Undoes the payment update, status change and tax rebuild if any of them failed
                ' before Commit.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                KreirajNoviRacun = False
            End Try
        ElseIf Zakljuceni = True And SlanjeUPU = False Then

            ' Fourth path: the same refresh as the third, applied to an MPRGlava record with its
            ' MPRPlacanja and MPRPorezi rows.
            mBezPoreza = False

            mTransaction = myConnection.BeginTransaction
            mCom.Transaction = mTransaction
            Try

                ' mBezPoreza comes from the MPRGlava row; an unknown ID throws here and the Catch
                ' returns False.
                dt = SelectResult("Select * from MPRGlava where ID=" & mIDRacuna, False, Nothing)

                mBezPoreza = dt.Rows(0)("BezPoreza")
                ' Item total from MPRStavke, with the same discount formula used in the other
                ' paths.
                dt = SelectResult("Select SUM(MPRStavke.Kolicina * MPRStavke.MPC *(1-MPRStavke.Popust/100) * (1-MPRGlava.Popust/100)) as Iznos from MPRStavke " & _
                    "inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznos = dt.Rows(0)("Iznos")
                    Else
                        mIznos = 0
                    End If
                End If

                dt = SelectResult("Select SUM(MPRPlacanja.Iznos) as Iznos from MPRPlacanja where ID=" & mIDRacuna, False, Nothing)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                        mIznosPlacanja = dt.Rows(0)("Iznos")
                    Else
                        mIznosPlacanja = 0
                    End If
                End If

                ' More than one MPRPlacanja row: the path rolls back and returns True with nothing
                ' changed.
                dt = SelectResult("Select IDPlacanja from MPRPlacanja where ID=" & mIDRacuna, False, Nothing)

                If dt.Rows.Count > 1 Then
                    KreirajNoviRacun = True
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Function
                End If
                ' A single mismatched payment is overwritten with the item total, just as in the
                ' RacuniP refresh.
                If mIznosPlacanja <> mIznos Then
                    mSQL = "Update MPRPlacanja set Iznos=" & Replace(mIznos, ",", ".") & " where ID=" & mIDRacuna
                    mCom.CommandText = mSQL
                    mCom.ExecuteNonQuery()
                End If
                ' Sets SmartCommStatus to 1 as well as SmartSRVStatus to 0. The RacuniG refresh
                ' resets only SmartSRVStatus.
                mSQL = "Update MPRGlava SET SmartCommStatus=1,SmartSRVStatus=0 where ID=" & mIDRacuna
                mCom.CommandText = mSQL
                mCom.ExecuteNonQuery()

                ' Clears the old MPRPorezi rows so the loop below rebuilds them from scratch.
                mSQL = "DELETE FROM MPRPorezi where ID=" & mIDRacuna
                mCom.CommandText = mSQL
                mCom.ExecuteNonQuery()

                Dim mTablica As DataTable = Nothing
                ' Item lines come from MPRStavke joined with Artikli for their VAT and PP ids, in
                ' BrStavke order.
                mTablica = SelectResult(" Select MPRStavke.BrStavke,MPRStavke.Kolicina,MPRStavke.MPC as Cijena, MPRStavke.Popust,MPRStavke.Ambalaza,Artikli.Porez as PDV,Artikli.PP from Artikli inner join MPRStavke " & _
                                            "on MPRStavke.IDArtikla = Artikli.ID where MPRStavke.ID= " & mIDRacuna & " order by MPRStavke.Brstavke", False, Nothing)

                Dim ttmpOsn As Decimal
                Dim ttmpSt As Integer
                Dim t_tmp As DataTable

                For FF As Integer = 0 To mTablica.Rows.Count - 1

                    ttmpOsn = 0
                    ttmpSt = 0
                    ttmpSt = mTablica.Rows(FF).Item("PDV")

                    t_tmp = mIzracunajFinParametre(mTablica.Rows(FF).Item("Kolicina"), mTablica.Rows(FF).Item("Cijena"), mTablica.Rows(FF).Item("Ambalaza"), StopaPoreza(ttmpSt), StopaPP(mTablica.Rows(FF).Item("PP")), mTablica.Rows(FF).Item("Popust"), 0, IIf(mSUSPDV <> 0, True, False), mBezPoreza, True)

                    If mTablica.Rows(FF).Item("PP") = 0 Then
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                ' Rows go to MPRPorezi under the MPRGlava ID, following the same
                                ' VAT and PP rules as RacuniPorezi.
                                mSQL = "INSERT INTO MPRPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                    Else

                        If mBezPoreza = False Then
                            If mSUSPDV <> 0 Then
                                mSQL = "INSERT INTO MPRPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                       mTablica.Rows(FF).Item("BrStavke") & ",0," & _
                                       ttmpSt & "," & _
                                       Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                       Replace(StopaPoreza(ttmpSt), ",", ".") & "," & _
                                       Replace(t_tmp.Rows(0)("IznosPDV"), ",", ".") & _
                                       ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        End If
                        If mSUSPDV <> 0 Then
                            If mBezPoreza = False Then
                                mSQL = "INSERT INTO MPRPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                                   mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                                   mTablica.Rows(FF).Item("PP") & "," & _
                                   Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                                   Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                                   Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                                   ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()
                            Else
                                mSQL = "INSERT INTO MPRPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                               mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                               mTablica.Rows(FF).Item("PP") & "," & _
                               Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                               Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                               Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                               ")"
                                mCom.CommandText = mSQL
                                mCom.ExecuteNonQuery()

                            End If
                        Else
                            mSQL = "INSERT INTO MPRPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & mIDRacuna & "," & _
                               mTablica.Rows(FF).Item("BrStavke") & ",1," & _
                               mTablica.Rows(FF).Item("PP") & "," & _
                               Replace(t_tmp.Rows(0)("Osnovica"), ",", ".") & "," & _
                               Replace(StopaPP(mTablica.Rows(FF).Item("PP")), ",", ".") & "," & _
                               Replace(t_tmp.Rows(0)("IznosPP"), ",", ".") & _
                               ")"
                            mCom.CommandText = mSQL
                            mCom.ExecuteNonQuery()
                        End If

                    End If

                Next

                ' Commits the payment change, both status flags and the rebuilt MPRPorezi rows
                ' together.
                mTransaction.Commit()
                mTransaction = Nothing

                ' Reads Dostava and BezPoreza from MPRGlava and passes True as both the fourth and
                ' sixth printing arguments.
                If IspisRacuna = True Then
                    dt = SelectResult("Select Dostava, BezPoreza from MPRGlava where ID=" & mIDRacuna, False, Nothing)
                    IspisRačuna(mIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, True, False, True, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If

                ' Reached only when the commit and any requested printing completed without an
                ' exception.
                KreirajNoviRacun = True
            Catch ex As Exception
                ' Rolls back only if the failure came before Commit, then reports the message and
                ' returns False.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                KreirajNoviRacun = False
            End Try
        End If

    End Function

End Class
