' Turns a table's open order lines into one bill charged to a hotel room or reservation, then
' prints it. The routine first runs checks that write nothing: the version check, the payment
' type, who owns the table, the operator, and on fiscal tills any negative quantities. It then
' works out the total, applying the amount-band discount from MTPopusti and the payment-type
' discount from VrstePlacanja. Inside one transaction on the shared modPCKasa connection it looks
' up the room through the configured hotel program. It writes the header, payment, item, menu,
' norm and tax rows, then removes the billed quantities from Narudzbe. Printing happens only after
' the commit succeeds. The routine reads and changes shared module state (myID, mTransaction, the
' loyalty discount flag), so callers see those changes afterwards.
Imports System.Data.SqlClient

Partial Module mod_naplata
    ''' <summary>
    ''' Most optional parameters use -1 to mean "use the till's own value or do not filter". mt,
    ''' kasa and operater fall back to myMT, myKasa and myID. podstol and BrojNarudzbe are left out
    ''' of the WHERE clauses when they are -1. popust_glave is a percentage taken off each line
    ''' after its own discount. mPorez2 = "2" switches the VAT id to the article's Porez2 column.
    ''' mTablePrepaid being non-Nothing skips both automatic discounts.
    ''' </summary>
    Private Sub prebaci_na_sobu(ByVal IDplacanja As Integer, ByVal stol As Integer, Optional ByVal mRepkaKartica As String = "", Optional ByVal mR1Gotovinski As Boolean = False, Optional ByVal mReklamacija As Boolean = False, Optional ByVal mTablePrepaid As DataTable = Nothing, Optional ByVal BrojPrepaidKartice As String = "", Optional ByVal podstol As Integer = -1, Optional ByVal mt As Integer = -1, Optional ByVal kasa As Integer = -1, Optional ByVal operater As Integer = -1, Optional ByVal LoyaltyCard As String = "", Optional ByVal mPorez2 As String = "1", Optional ByVal BrojNarudzbe As Integer = -1, Optional ByVal Kupac_ID As Long = 0, Optional ByVal Use_New_Connection As Boolean = False, Optional ByVal popust_glave As Decimal = 0, Optional ByVal visestruko_placanje As Boolean = False)

        Dim iznos As Decimal = 0
        Dim BrojRacunaReklamacije As Integer = -1
        Dim TableRepka As DataTable = Nothing
        ' Keeps the original payment id apart from the parameter. It later picks the number of
        ' printed copies and decides whether prepaid values go into racuni_popusti.
        Dim mIDPlacanja As Integer = IDplacanja

        Dim mBrojRacuna As Long
        Dim ZBO_ID As Long
        Dim Id_PrimaM As Long
        Dim mIDRacuna As Long


        ' The version check comes first, so when another till version is detected the application
        ' exits before anything is read or written.
        If modPCKasa.PostojiNovaVerzija Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE & vbCrLf & vbCrLf & My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 & vbCrLf & vbCrLf & My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If


        Try

            ' VB's And does not short-circuit, so vrsta_placanja is called even for IDplacanja =
            ' -1. Only a known id that maps to -1 is rejected.
            If IDplacanja <> -1 And vrsta_placanja(IDplacanja) = -1 Then
                Throw New Exception("Nije pronađeno plaćanje !")
            End If

            ''*****************************************************************************
            If DozvolaOK(361, myID, False) Then
                'Ako je kasiraju sobarice onda je VAŽNO da se naplaćuju gosti pod istim operaterom koji je otvorio sobu!!!
                Dim Table_Prijavljeni_Operater As DataTable = Nothing
                ' Finds the operator on the table's lowest-ID order line, using the MT from
                ' settings. The BrojNarudzbe filter sits outside the IN subquery, so it narrows
                ' the outer select. If that lowest line has a different order number, no row comes
                ' back and the ownership check is skipped.
                Table_Prijavljeni_Operater = modPCKasa.SelectResult(" Select Operater from Narudzbe where ID in (Select isnull(MIN(ID),-1) as ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & IIf(kasa = -1, myKasa, kasa) & " and Stol=" & stol & ")" & " " & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)
                ' With no order lines, or no matching row, the ownership rule does not apply and
                ' billing continues.
                If Table_Prijavljeni_Operater.Rows.Count > 0 Then
                    If Table_Prijavljeni_Operater.Rows(0)("Operater") <> myID Then
                        Throw New Exception(My.Resources.NEMATE_OVLASTI_NAPLATITI_NA_TU)
                    End If
                End If

            End If
            ''/*****************************************************************************

            If myID = 0 And operater = -1 Then
                ' A zero operator id is refused only when no explicit operator was passed. A
                ' passed operator replaces myID on the next lines.
                Throw New Exception("Pogrešno prijavljen operater !  (id=0)")
            End If

            If operater <> -1 Then
                ' This assigns the shared myID, so every later use, including the Operater and
                ' Konobar columns of H_Glava and any code run after this routine, sees the passed
                ' operator.
                myID = operater
            ElseIf operater = -1 Then
                operater = myID
            End If


            ' The negative-quantity and complaint checks run only on fiscal tills that are not
            ' marked as moved (KasaPrebacena).
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
                Dim mNar As DataTable
                ' Sums za_naplatu per article across the whole table, with no podstol filter. A
                ' return line that cancels a sale therefore blocks billing only if the article's
                ' net total is below zero.
                mNar = modPCKasa.SelectResult("Select IDArtikla,Naziv,sum(za_naplatu) as Kolicina from Narudzbe where MT=" & IIf(mt = -1, myMT, mt) & " and Kasa=" & IIf(kasa = -1, myKasa, kasa) & " and Stol=" & stol & " " & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe) & " group by IDArtikla,naziv", Use_New_Connection, Nothing)
                If mNar.Rows.Count > 0 Then
                    For n As Integer = 0 To mNar.Rows.Count - 1
                        If mNar.Rows(n)("Kolicina") < 0 Then
                            Throw New Exception(My.Resources.ARTIKL & mNar.Rows(n)("Naziv") & My.Resources._IMA_NEGATIVNU_KOLIČINU & vbCrLf & My.Resources.NISTE_U_MOGUĆNOSTI_ISPISATI_RA & vbCrLf & My.Resources.ZOVITE_VODITELJA)
                        End If
                    Next
                End If

                If mReklamacija Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                        ' Only when printer setting "4" is used does a complaint need the number
                        ' of the original bill, entered on the numeric keypad form.
                        BrojRacunaReklamacije = CInt(frmKolicina.Num(False, My.Resources.UNESITE_BROJ_RAČUNA, False, -1D, False, False, False, -1L, -1D, True))
                        ' A -1 result from the keypad counts as bad input and aborts the whole
                        ' bill.
                        If BrojRacunaReklamacije = -1 Then
                            Throw New Exception(My.Resources.KRIVI_UNOS)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every failure in the checks ends here. Nothing has been written and no transaction
            ' is open, so exiting is enough.
            moj_msgbox(ex.Message, "Uuuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try


        Dim reklamacija_params As String = ""
        Dim mTransaktivna As Boolean = False

        ' From here on mt and kasa always hold concrete values. The checks above substituted them
        ' inline instead.
        If mt = -1 Then
            mt = myMT
        End If
        If kasa = -1 Then
            kasa = myKasa
        End If
        If operater = -1 Then
            operater = myID
        End If

        Try
            ' Sums each line's amount to pay with three steps, each rounded to two places: gross,
            ' minus the line discount, minus popust_glave percent of the result. Example:
            ' za_naplatu 3, cijena 4.50, popust 10, popust_glave 5 gives 13.50 - 1.35 = 12.15,
            ' then 12.15 - round(0.6075) = 11.54. The decimal comma is swapped for a dot so SQL
            ' reads the percentage. isnull yields 0 when no lines match.
            TableRepka = modPCKasa.SelectResult("Select isnull(sum(round((za_naplatu * cijena), 2) - round(za_naplatu*cijena*popust/100,2) - round((round(za_naplatu*cijena,2) - round(za_naplatu*cijena*popust/100,2)) * " & popust_glave.ToString.Replace(",", ".") & "/100,2)),0) as Izn from Narudzbe " & " where mt=" & mt & " and kasa = " & kasa & " and stol=" & stol & IIf(podstol = -1, "", " and podstol =" & podstol) & " " & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)


            ' A failure here only shows the message and exits; no transaction exists yet.
            iznos = TableRepka.Rows(0)("izn")

        Catch ex As Exception
            moj_msgbox(ex.Message, "Uuuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try


        Dim mDatum_racuna As Date = DatumZBO()
        ' The year of the bill date, the MT and the till number from settings give the ZBO id
        ' stored on the header.
        ZBO_ID = ZBO(Year(mDatum_racuna), CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "1")))

        Dim mTableStavkeNormativi As DataTable = Nothing
        Dim mTableStavkeMenu As DataTable = Nothing
        Dim mResetBrojaRacuna As Boolean

        ' The setting string ("0" or "1") is converted to Boolean by VB's implicit numeric-string
        ' conversion.
        mResetBrojaRacuna = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        ' The command is built with whatever mTransaction holds now. It gets the real transaction
        ' once BeginTransaction has run, before its first execute.
        Dim CMDUpis As New SqlCommand("", myConnection, mTransaction)

        Dim mBrStavke As Integer = 0
        Dim mVrijednostTecaja As Decimal = 1
        Dim NazivValute As String = ""
        Dim mKupac As Long = 0
        Dim mTableStavke As DataTable = Nothing
        Dim Stol_Kupac As String = ""
        Dim mDatum_Dostave As Date = Date.Now
        Dim Popust As Decimal = 0
        Dim mBrojR1 As Integer = 0
        Dim Kupac As String = ""
        Dim IDPoziva As String = ""

        ' When table names are in use, the StoloviNaziv row decides the text written to
        ' H_Glava.NazivStola through the Kupac variable.
        If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Then

            Dim TableStoloviNaziv As DataTable
            TableStoloviNaziv = modPCKasa.SelectResult("Select Naziv,KupacID,OperID,AdresarDostava,IDPoziva from StoloviNaziv where MT=" & mt & " and Kasa=" & kasa & " and Stol=" & stol, Use_New_Connection, Nothing)
            If TableStoloviNaziv.Rows.Count > 0 Then
                ' With no customer id and no delivery address ("0,0"), the free-text table name is
                ' used, cut to 40 characters.
                If (TableStoloviNaziv.Rows(0)("KupacID") = -1 And TableStoloviNaziv.Rows(0)("AdresarDostava") = "0,0") Then

                    Kupac = Mid(TableStoloviNaziv.Rows(0)("Naziv"), 1, 40)

                ElseIf TableStoloviNaziv.Rows(0)("KupacID") <> -1 And TableStoloviNaziv.Rows(0)("AdresarDostava") = "0,0" Then

                    ' With a customer id and no delivery address, the id is stored behind a marker
                    ' character.
                    Kupac = "ß" & TableStoloviNaziv.Rows(0)("KupacID")

                ElseIf TableStoloviNaziv.Rows(0)("KupacID") = -1 And TableStoloviNaziv.Rows(0)("AdresarDostava") <> "0,0" Then
                    ' With a delivery address and no customer id, the address is stored behind a
                    ' different marker together with the call id. If both are set, Kupac stays
                    ' empty.
                    Kupac = "¤" & TableStoloviNaziv.Rows(0)("AdresarDostava")
                    IDPoziva = TableStoloviNaziv.Rows(0)("IDPoziva")
                End If
            End If

        End If


        Try


            ' Both automatic discounts (amount bands and payment type) are skipped when a prepaid
            ' table is passed in.
            If IsNothing(mTablePrepaid) Then
                Dim Prva_Vrijednost As Decimal = 0
                Dim Iznos_popusta As Decimal = 0
                Dim MinIznos As Decimal = 0
                Dim MaxIznos As Decimal = 0
                Dim Vrijednost_popusta As Decimal = 0
                Dim isKopliSaVisakom_Postivsobom As Boolean = 0
                Dim TableMTPopusti As DataTable = Nothing
                Dim CMDUpisTemp As New SqlCommand("", myConnection, mTransaction)

                ' Reads every active amount band for the MT in settings. Each row has MinIznos,
                ' MaxIznos and a Popust percentage.
                TableMTPopusti = modPCKasa.SelectResult("Select * from MTPopusti where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Aktivno = 1", Use_New_Connection, Nothing)

                If TableMTPopusti.Rows.Count > 0 Then
                    Prva_Vrijednost = iznos
                    ' Every band whose inclusive range contains the total overwrites the
                    ' percentage, so the last match in the returned order wins. Example: bands
                    ' 0–100 at 5% and 50–200 at 10% returned in that order with a total of 80 give
                    ' 10%.
                    For sd As Integer = 0 To TableMTPopusti.Rows.Count - 1
                        MinIznos = TableMTPopusti.Rows(sd)("MinIznos")
                        MaxIznos = TableMTPopusti.Rows(sd)("MaxIznos")

                        If Prva_Vrijednost >= MinIznos And Prva_Vrijednost <= MaxIznos Then
                            Vrijednost_popusta = TableMTPopusti.Rows(sd)("Popust")
                            isKopliSaVisakom_Postivsobom = True
                        End If
                    Next
                    If isKopliSaVisakom_Postivsobom Then
                        ' This UPDATE runs before the bill transaction below is started. A later
                        ' rollback of the bill therefore leaves the new Popust on the table's
                        ' lines. Only lines with ArtikliBON = 0 get the band discount, but the
                        ' total re-read below sums every line being billed.
                        CMDUpisTemp.CommandText = "UPDATE Narudzbe SET Popust=" & Replace(Vrijednost_popusta, ",", ".") & " Where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & IIf(podstol = -1, "", " and Narudzbe.podstol =" & podstol) & IIf(BrojNarudzbe = -1, "", " and Narudzbe.BrojNarudzbe = " & BrojNarudzbe) & " and Narudzbe.ArtikliBON=0"
                        CMDUpisTemp.ExecuteNonQuery()
                        Dim TableTempPopust As DataTable
                        TableTempPopust = modPCKasa.SelectResult("Select isnull(sum(round((za_naplatu * cijena), 2) - round(za_naplatu*cijena*popust/100,2) - round((round(za_naplatu*cijena,2) - round(za_naplatu*cijena*popust/100,2)) * " & popust_glave.ToString.Replace(",", ".") & "/100,2)),0) as Izn from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol=" & stol & IIf(podstol = -1, "", " and podstol =" & podstol) & " " & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)
                        ' The total is re-read after the UPDATE and rounded to two decimals
                        ' through a formatted-string round trip. Any failure in this block is
                        ' swallowed, leaving the total as it was.
                        iznos = Format(TableTempPopust.Rows(0)("Izn"), "#,##0.00")
                    End If
                End If
            End If

        Catch exkop As Exception

        End Try

        ' The payment-type discount applies only on non-fiscal tills.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0" Then
            Try
                If IsNothing(mTablePrepaid) Then
                    Dim TablePlacanje As DataTable = Nothing
                    Dim CMDPlacanje As New SqlCommand("", myConnection, mTransaction)
                    Dim Prva_Vrijednost As Decimal = 0
                    Dim popust_novi As Decimal = 0

                    ' The VrstePlacanja row for the payment also supplies the Popust later stored
                    ' on the header and passed to the tax calculation.
                    TablePlacanje = modPCKasa.SelectResult("Select Popust from VrstePlacanja where ID=" & IDplacanja, Use_New_Connection, Nothing)

                    If TablePlacanje.Rows.Count = 0 Then
                        moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ' This exit happens before any transaction, but after any band discount
                        ' has been written to the order lines.
                        Exit Sub
                    End If


                    If TablePlacanje.Rows.Count > 0 Then
                        ' Only percentages in the range (0, 100] are applied; zero, negative or
                        ' larger values leave the total unchanged.
                        If TablePlacanje.Rows(0)("Popust") > 0 And TablePlacanje.Rows(0)("Popust") <= 100 Then

                            Popust = TablePlacanje.Rows(0)("Popust")

                            Prva_Vrijednost = iznos

                            ' Example: a total of 11.54 with a 10% payment discount gives 11.54 -
                            ' 1.154 = 10.386, which is stored as 10.39.
                            popust_novi = Prva_Vrijednost - (Prva_Vrijednost * Popust) / 100


                            iznos = Format(popust_novi, "#,##0.00")

                        End If
                    End If

                End If

            Catch exx3 As Exception
            End Try
        End If


        Dim mTableCustomerTipka As DataTable = Nothing
        Dim mTableStavkeSpojeno As DataTable = Nothing
        Dim Artikli As String = ""
        Dim PDV_id As Integer = 0
        Dim Art_Serijski As String = ""
        Dim NormativNeto As Decimal = 0
        Dim NormativBruto As Decimal = 0
        Dim NormativTRG As Decimal = 0
        Dim Popust_minusi As Decimal = 0
        Dim Cijena_Naplaceno As Decimal = 0
        Dim mVrstaStola As String = ""
        Dim ZavrsenaKartica As Boolean = False
        Dim hotel_IDRezervacije As Integer = 0
        Dim hotel_IDSobe As Integer = 0
        Dim hotel_NazivSobe As String = ""
        Dim hotel_BrojGosta As Integer = 0
        Dim hotel_ImeGosta As String = ""
        Dim hotel_IDTag As String = ""
        Dim TableArtikli As DataTable


        ' The transaction lives on the shared connection and in the shared mTransaction field.
        ' Every exit from here must roll back or commit and then clear the field, as the branches
        ' below do.
        modPCKasa.mTransaction = modPCKasa.myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        CMDUpis.Transaction = modPCKasa.mTransaction

        ' The snapshot of lines to bill decides the item order. Lines are numbered 1..n in the
        ' order this query returns them, and zero-quantity lines are included.
        TableRepka = modPCKasa.SelectResult("select * from narudzbe where mt=" & mt & " and kasa = " & kasa & " and stol=" & stol & IIf(podstol = -1, "", " and podstol =" & podstol) & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe), Use_New_Connection, Nothing)

        Try

            'provjera broja računa
            Dim mBroj As Long = modPCKasa.Zadnji_Z(Year(mDatum_racuna)) + 1
            Dim mGodina As Integer = Year(mDatum_racuna)

            ' The tablockx hint asks SQL Server for an exclusive lock on H_Glava while the highest
            ' bill number for this MT, till and year is read.
            TableArtikli = modPCKasa.SelectResult("SELECT MAX(BrRacuna) AS Broj FROM H_Glava with (tablockx) WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & kasa & ") and (Godina=" & mGodina & ")", Use_New_Connection, Nothing)


            ' With no bills yet for that year, MAX returns NULL and numbering starts at 1.
            If IsDBNull(TableArtikli.Rows(0)("Broj")) Then
                mBrojRacuna = 1
            Else
                mBrojRacuna = TableArtikli.Rows(0)("Broj") + 1
            End If

            ' Builds a numeric bill id by joining fixed-width parts: MT (3), last two year digits
            ' (2), till (3), Z number (3) and bill number (7). Example: MT 7, till 2, Z 15, bill
            ' 431 gives 007, yy, 002, 015, 0000431. Right() cuts longer MT or till values to their
            ' last three digits. A Z number of 1000 or more adds a digit.
            mIDRacuna = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(mGodina, 3, 2).ToString.PadLeft(2, "0") & Right(kasa, 3).ToString.PadLeft(3, "0") & mBroj.ToString.PadLeft(3, "0") & Right(mBrojRacuna, 7).ToString.PadLeft(7, "0")


            ' The exchange rate and currency name come from the newest Tecaj row. With no row the
            ' rate stays 1 and the name empty.
            If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                Dim TableTecaj As DataTable
                TableTecaj = modPCKasa.SelectResult("Select Tecaj, NazivValute from Tecaj order by DatumOrg desc", Use_New_Connection, Nothing)

                If TableTecaj.Rows.Count > 0 Then
                    NazivValute = TableTecaj.Rows(0)("NazivValute")
                    mVrijednostTecaja = TableTecaj.Rows(0)("Tecaj")
                Else
                    NazivValute = ""
                    mVrijednostTecaja = 1
                End If
            End If

            Dim BrojOsobaTemp As Integer = 0
            Dim Protel_Room As String = ""
            Dim BrojKase As Integer = 0
            Dim mBrojkartice As String = ""
            Dim mTableAktivneSobe As DataTable = Nothing

            ' Any Hotel setting other than "0" requires a room or reservation. Each
            ' HotelskiProgram branch rolls back and clears mTransaction before exiting when none
            ' is found. Nothing has been inserted yet at that point.
            If GetSetting(myEXEname, "Param", "Hotel", "0") <> "0" Then

                If GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "0" Then
                    ' Programs "0" and "2" call ImportAktivneSobe with their own argument and then
                    ' let the user choose the reservation. Program "3" skips the import.
                    ImportAktivneSobe(0)

                    mTableAktivneSobe = frmAktivneSobe_1024.FindIDRezervacije(Nothing)
                    If mTableAktivneSobe.Rows.Count = 0 Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If

                ElseIf GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "1" Then

                    ' Program "1" asks for a card number on the on-screen keyboard and checks it
                    ' through the room-check call. A Nothing result from the keyboard cancels
                    ' billing.
                    mBrojkartice = frmTipkovnica.ABC(False, False, False, False, False, "")
                    If IsNothing(mBrojkartice) Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If
                    Dim protel_id As String = ""
                    BrojKase = GetSetting(myEXEname, "Param", "BrKase", "0")

                    Dim mTableProtel As DataTable
                    mTableProtel = Nothing

                    ' An empty ProtelPort setting makes Convert.ToInt32 throw. The outer handler
                    ' then rolls the transaction back.
                    mTableProtel = modProtel.ProtelCheckRoom(mBrojkartice, GetSetting(myEXEname, "Param", "ProtelIP", ""), Convert.ToInt32(GetSetting(myEXEname, "Param", "ProtelPort", "")), mBrojRacuna, BrojKase)


                    ' Both a Nothing result and an empty table from the room check cancel billing.
                    If IsNothing(mTableProtel) Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If

                    If mTableProtel.Rows.Count = 0 Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If

                    mTableAktivneSobe = frmAktivneSobe_1024.FindIDRezervacije(mTableProtel)
                    If mTableAktivneSobe.Rows.Count = 0 Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If

                ElseIf GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "2" Then

                    ImportAktivneSobe(2)

                    mTableAktivneSobe = frmAktivneSobe_1024.FindIDRezervacije(Nothing)
                    If mTableAktivneSobe.Rows.Count = 0 Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If
                ElseIf GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "3" Then
                    mTableAktivneSobe = frmAktivneSobe_1024.FindIDRezervacije(Nothing)
                    If mTableAktivneSobe.Rows.Count = 0 Then
                        modPCKasa.mTransaction.Rollback()
                        modPCKasa.mTransaction = Nothing
                        Exit Sub
                    End If
                End If

                ' Other HotelskiProgram values leave the table Nothing. The hotel fields then keep
                ' 0 and empty strings, and the bill is treated as not tied to a reservation
                ' further down.
                If Not IsNothing(mTableAktivneSobe) Then
                    hotel_IDRezervacije = mTableAktivneSobe.Rows(0)("IDRezervacije")
                    hotel_IDSobe = mTableAktivneSobe.Rows(0)("IDSobe")
                    hotel_NazivSobe = mTableAktivneSobe.Rows(0)("NazivSobe")
                    hotel_BrojGosta = mTableAktivneSobe.Rows(0)("BrojGosta")
                    hotel_ImeGosta = mTableAktivneSobe.Rows(0)("ImeGosta")
                    hotel_IDTag = mTableAktivneSobe.Rows(0)("IDTag")
                End If
            End If


            Dim TableBrojOsoba As DataTable

            ' Reads the open guest count for the table. It is left at 0 when no unfinished row
            ' exists for the current year and Z.
            TableBrojOsoba = modPCKasa.SelectResult("select isnull(broj_osoba,0) broj_osoba from broj_osoba" & " WHERE year(prva_narudzba) = " & ZBO_Datum(myMT).Year & " and z=" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & " and MT=" & mt & " and BrKase=" & kasa & " and Stol = " & stol & " and zavrseno=0", Use_New_Connection, Nothing)


            Dim BrojOsoba As Integer = 0

            If TableBrojOsoba.Rows.Count > 0 Then
                BrojOsoba = TableBrojOsoba.Rows(0)("broj_osoba")
            End If


            ' The header date joins the receipt date from DatumZBO with the current clock time.
            ' The trailing SELECT on SCOPE_IDENTITY returns the new identity in the same batch,
            ' and that identity keys every child row written below.
            CMDUpis.CommandText = "INSERT INTO H_Glava (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO," & _
                                  " Konobar,IDRezervacije,IDSobe,NazivSobe,IDMPRGlave,Loyalty,IDOrg,BezPoreza,Sank,BrojGosta,Tecaj,DrugaValuta," & _
                                  "NazivStola,USusPDV,LoyalityRucnoID,PDV2Dostava) VALUES (" & mGodina & "," & myMT & "," & kasa & "," & mBroj & "," & mBrojRacuna & "," & "'" & Format(mDatum_racuna, "yyyy-MM-dd ") & Format(Date.Now, "HH:mm:ss") & "'" & ",'" & Format(Date.Now, "HH:mm:ss") & "'," & stol & ",'" & Format(Date.Now.Date, "yyyy-MM-dd") & "'," & modPCKasa.myID & "," & mKupac & "," & mBrojR1 & "," & Replace(Popust, ",", ".") & "," & ZBO_ID & "," & myID & "," & hotel_IDRezervacije & "," & hotel_IDSobe & ",@NazivSobe,0,@Loyalty," & mIDRacuna & ",0," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & "," & hotel_BrojGosta & "," & Replace(mVrijednostTecaja, ",", ".") & ",@DrugaValuta,@NazivStola," & IIf(mSUSPDV = 0, 0, 1) & ",0,0); " & _
                                  "SELECT ID FROM H_Glava WHERE (ID = SCOPE_IDENTITY())"
            ' The same command object is reused for every statement, so its parameters are cleared
            ' before each one. Only the current statement's values are then sent.
            CMDUpis.Parameters.Clear()
            CMDUpis.Parameters.AddWithValue("@NazivSobe", hotel_NazivSobe)
            CMDUpis.Parameters.AddWithValue("@Loyalty", If(LoyaltyCard, ""))
            CMDUpis.Parameters.AddWithValue("@DrugaValuta", NazivValute)
            CMDUpis.Parameters.AddWithValue("@NazivStola", Kupac)

            ' ExecuteScalar returns the ID selected by the second statement of the batch.
            Id_PrimaM = CMDUpis.ExecuteScalar

            ' A single payment row carries the whole discounted total. Adding 0 to iznos turns it
            ' into a number, and the decimal comma is replaced with a dot for SQL.
            CMDUpis.CommandText = "INSERT INTO H_Placanja (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES (" & Id_PrimaM & "," & IDplacanja & "," & Replace(0 + iznos, ",", ".") & ",0,@Sifra)"
            CMDUpis.Parameters.Clear()
            CMDUpis.Parameters.AddWithValue("@Sifra", If(mRepkaKartica, ""))
            CMDUpis.ExecuteNonQuery()

            ' BrStavke is r + 1 for every child table (H_Stavke, H_Menu, H_Norm, H_Porezi), which
            ' ties each line's detail rows to its item.
            For r As Integer = 0 To TableRepka.Rows.Count - 1

                ' Each snapshot line is read again by order number and line number. Rows(0)
                ' expects the line to still exist.
                TableArtikli = modPCKasa.SelectResult("Select *  from Narudzbe " & " WHERE(Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " And Narudzbe.BrojNarudzbe = " & TableRepka.Rows(r)("BrojNarudzbe") & " And Narudzbe.BrStavke = " & TableRepka.Rows(r)("BrStavke") & ")", Use_New_Connection, Nothing)

                ' Kind 4 lines are menus; their components come from NarudzbeMenu for the same
                ' order and line.
                If TableArtikli.Rows(0)("Vrsta") = 4 Then
                    mTableStavkeMenu = modPCKasa.SelectResult("Select * from NarudzbeMenu where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol & " And BrojNarudzbe = " & TableRepka.Rows(r)("BrojNarudzbe") & " And BrStavkeNarudzbe = " & TableRepka.Rows(r)("BrStavke"), Use_New_Connection, Nothing)
                Else
                    mTableStavkeMenu = Nothing
                End If

                Dim PP As Integer = 9
                Dim KalkulativnaCijena As Decimal = 0
                Dim NormativArtID As Long = 0
                Dim NormativKolicina As Decimal = 0
                Dim mNaziv2 As String = ""
                Dim AmbalazaTRG As Decimal = 0
                Dim mArtID As Long = 0
                Dim Cijena_za_naplatu As Decimal = 0
                Dim Naziv_za_naplatu As String = ""
                Dim Orginalna_Cijena As Decimal = 0
                Dim Vrsta As Integer = 0
                Dim TableNormativi As DataTable
                Dim TableZadnjaMpcTRG As DataTable

                ' For kind 22 lines the first ingredient of the article's norm is looked up
                ' together with its latest price record up to the end of today. Example: price 12
                ' and NormativNeto 0.5 give a calculated price of 24. A zero normative gives 0
                ' instead of dividing.
                If TableArtikli.Rows(0)("Vrsta") = 22 Then
                    mArtID = TableArtikli.Rows(0)("IDArtikla")
                    Cijena_za_naplatu = TableArtikli.Rows(0)("za_naplatu")
                    Naziv_za_naplatu = TableArtikli.Rows(0)("Naziv")
                    Orginalna_Cijena = TableArtikli.Rows(0)("Cijena")

                    TableNormativi = Nothing
                    TableNormativi = modPCKasa.DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), TableArtikli.Rows(0)("IDArtikla"))
                    If TableNormativi.Rows.Count > 0 Then

                        TableZadnjaMpcTRG = Nothing
                        TableZadnjaMpcTRG = modPCKasa.ZadnjaMpcTRG(GetSetting(myEXEname, "Param", "MT", "0"), CDate(Format(Date.Now, "yyyy-MM-dd 23:59:59")), TableNormativi.Rows(0)("IDSastojka"), Nothing)

                        If TableZadnjaMpcTRG.Rows.Count > 0 Then
                            PP = TableZadnjaMpcTRG.Rows(0)("Vrsta")

                            If TableNormativi.Rows(0)("NormativNeto") = 0 Then
                                KalkulativnaCijena = 0
                            Else
                                KalkulativnaCijena = Orginalna_Cijena / TableNormativi.Rows(0)("NormativNeto")
                            End If

                            NormativArtID = TableNormativi.Rows(0)("IDSastojka")
                            NormativKolicina = TableNormativi.Rows(0)("NormativNeto") * TableArtikli.Rows(0)("za_naplatu")

                            mNaziv2 = TableZadnjaMpcTRG.Rows(0)("Naziv")
                            AmbalazaTRG = TableZadnjaMpcTRG.Rows(0)("Ambalaza")

                        End If
                    End If

                End If

                ' Vrsta is overwritten with the line's gantner_id column.
                Vrsta = TableArtikli.Rows(0)("gantner_id")

                ' The item amount is qty × price minus the line discount, with no rounding and no
                ' popust_glave. Example: 3 × 4.50 with 10% gives 13.50 - 1.35 = 12.15. Apostrophes
                ' are replaced by spaces in the name and doubled in the Opis texts, so neither
                ' breaks the SQL literal.
                CMDUpis.CommandText = "INSERT INTO H_Stavke (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,ImeGosta,IDTag" & _
                    ",VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5) VALUES (" & Id_PrimaM & "," & r + 1 & "," & TableArtikli.Rows(0)("IDArtikla") & "," & _
                    TableArtikli.Rows(0)("Vrsta") & "," & Replace(0 + TableArtikli.Rows(0)("za_naplatu"), ",", ".") & ",0," & Replace(TableArtikli.Rows(0)("Cijena"), ",", ".") & _
                    "," & Replace(TableArtikli.Rows(0)("Popust"), ",", ".") & "," & Replace(TableArtikli.Rows(0)("Ambalaza"), ",", ".") & ",'" & Replace(TableArtikli.Rows(0)("Naziv"), "'", " ") & "'," & _
                    Replace(0 + TableArtikli.Rows(0)("za_naplatu") * TableArtikli.Rows(0)("Cijena") - (0 + TableArtikli.Rows(0)("za_naplatu") * TableArtikli.Rows(0)("Cijena") * _
                    TableArtikli.Rows(0)("Popust") / 100), ",", ".") & ",@ImeGosta,@IDTag," & TableArtikli.Rows(0)("VrstaCijene") & ",@NazivAkcije," & TableArtikli.Rows(0)("ID_HH") & ",'" & Replace(TableArtikli.Rows(0)("Opis1"), "'", "''") & "','" & _
                    Replace(TableArtikli.Rows(0)("Opis2"), "'", "''") & "','" & Replace(TableArtikli.Rows(0)("Opis3"), "'", "''") & "','" & Replace(TableArtikli.Rows(0)("Opis4"), "'", "''") & _
                    "','" & Replace(TableArtikli.Rows(0)("Opis5"), "'", "''") & "')"
                CMDUpis.Parameters.Clear()
                CMDUpis.Parameters.AddWithValue("@ImeGosta", hotel_ImeGosta)
                CMDUpis.Parameters.AddWithValue("@IDTag", hotel_IDTag)
                ' Joining with "" turns a DBNull action name into an empty string.
                CMDUpis.Parameters.AddWithValue("@NazivAkcije", "" & TableArtikli.Rows(0)("NazivAkcije"))

                CMDUpis.ExecuteNonQuery()

                'INSERT MENU STAVKE STOLOVI
                If Not IsNothing(mTableStavkeMenu) Then

                    ' Each menu component becomes an H_Menu row under the same item number as its
                    ' menu line.
                    For d As Integer = 0 To mTableStavkeMenu.Rows.Count - 1

                        CMDUpis.CommandText = "INSERT INTO H_Menu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" & Id_PrimaM & "," & r + 1 & "," & mTableStavkeMenu.Rows(d)("BrStavkeMenu") & "," & mTableStavkeMenu.Rows(d)("Grupa") & "," & mTableStavkeMenu.Rows(d)("IDMenu") & "," & mTableStavkeMenu.Rows(d)("IDArtikla") & "," & Replace(mTableStavkeMenu.Rows(d)("Kolicina"), ",", ".") & "," & _
                            mTableStavkeMenu.Rows(d)("PDVID") & "," & mTableStavkeMenu.Rows(d)("PPID") & ")"
                        CMDUpis.ExecuteNonQuery()
                    Next

                End If

                'upis normativa ukoliko je tako podešeno
                If GetSetting(myEXEname, "Param", "RacuniBezNormativa", "0") = "0" Then

                    ' Norm rows are written unless RacuniBezNormativa is "1". Kind 22 lines get
                    ' none; menus expand through their components.
                    If TableArtikli.Rows(0)("Vrsta") <> 22 Then
                        If TableArtikli.Rows(0)("Vrsta") <> 4 Then
                            ' For ordinary articles each norm ingredient gets a row holding the
                            ' billed quantity and the net normative. NC is always written as 0.
                            mTableStavkeNormativi = modPCKasa.DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), TableArtikli.Rows(0)("IDArtikla"))
                            For st As Integer = 0 To mTableStavkeNormativi.Rows.Count - 1

                                CMDUpis.CommandText = "INSERT Into H_Norm (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & Id_PrimaM & "," & r + 1 & "," & Replace(IIf(IsNothing(mTableStavkeMenu), 0 + TableArtikli.Rows(0)("za_naplatu"), TableArtikli.Rows(0)("za_naplatu")), ",", ".") & "," & TableArtikli.Rows(0)("IDArtikla") & "," & mTableStavkeNormativi.Rows(st)("IDSastojka") & "," & Replace(0 + mTableStavkeNormativi.Rows(st)("NormativNeto"), ",", ".") & ",0)"
                                CMDUpis.ExecuteNonQuery()
                            Next
                        Else
                            ' For each menu component this query prefers a norm defined for the
                            ' MT. It falls back to the MT = -1 default only when no NormG row
                            ' exists for that MT and article. When neither exists, isnull gives
                            ' ingredient 0 and normative 0.
                            mTableStavkeNormativi = SelectResult(" select mnu.IDArtikla,  mnu.kolicina, isnull(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,isnull(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,isnull(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto from NarudzbeMenu mnu left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=mnu.mt  left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=mnu.mt and idartikla=mnu.idartikla) where mnu.IDMenu = " & TableArtikli.Rows(0)("IDArtikla") & " and mnu.MT=" & myMT & " and mnu.Kasa=" & kasa & " and mnu.Stol=" & stol & " and mnu.BrojNarudzbe=" & TableRepka.Rows(r)("BrojNarudzbe") & " and mnu.BrStavkeNarudzbe=" & TableArtikli.Rows(0)("BrStavke") & " order by mnu.IDArtikla", False, Nothing)

                            For st As Integer = 0 To mTableStavkeNormativi.Rows.Count - 1

                                ' The component quantity is scaled by the billed menu quantity.
                                ' Example: component quantity 2 on a menu billed 3 times gives 6.
                                CMDUpis.CommandText = "INSERT Into H_Norm (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & Id_PrimaM & "," & r + 1 & "," & Replace(mTableStavkeNormativi.Rows(st)("kolicina") * TableArtikli.Rows(0)("za_naplatu"), ",", ".") & "," & TableArtikli.Rows(0)("IDArtikla") & "," & mTableStavkeNormativi.Rows(st)("IDSastojka") & "," & Replace(0 + mTableStavkeNormativi.Rows(st)("NormativNeto"), ",", ".") & ",0)"
                                CMDUpis.ExecuteNonQuery()
                            Next
                        End If

                    End If
                End If

                Dim idPorezaStavke As Integer = 0

                ' mPorez2 = "2" takes the article's alternative tax id from Artikli; otherwise the
                ' line's own PDV id is used.
                If mPorez2 = "2" Then
                    Dim TableProduct As DataTable = modPCKasa.SelectResult("Select Porez2 from Artikli where ID=" & TableArtikli.Rows(0)("IDArtikla"), Use_New_Connection, Nothing)
                    idPorezaStavke = TableProduct.Rows(0)("Porez2")
                Else
                    idPorezaStavke = TableArtikli.Rows(0)("PDV")
                End If

                ' Works out base, VAT and the second tax (PP) for the line from its quantity,
                ' price, packaging, both rates, the line discount and the payment discount. The
                ' mSUSPDV flag is passed as a Boolean.
                Dim tPorez As DataTable = modPCKasa.mIzracunajFinParametre(TableArtikli.Rows(0)("za_naplatu"), TableArtikli.Rows(0)("Cijena"), TableArtikli.Rows(0)("Ambalaza"), _
                    StopaPoreza(idPorezaStavke), StopaPP(TableArtikli.Rows(0)("PP")), TableArtikli.Rows(0)("Popust"), Popust, IIf(mSUSPDV <> 0, True, False), False, True)

                'Stavka Porezi
                If TableArtikli.Rows(0)("PP") = 0 Then
                    ' When the line has no PP, only a VAT row (VrstaPoreza 0) is written, and only
                    ' when mSUSPDV is non-zero.
                    If mSUSPDV <> 0 Then

                        CMDUpis.CommandText = "INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & Id_PrimaM & _
                            "," & r + 1 & ",0," & idPorezaStavke & "," & Replace(tPorez.Rows(0)("Osnovica"), ",", ".") & "," & Replace(StopaPoreza(idPorezaStavke), ",", ".") & "," & Replace(tPorez.Rows(0)("IznosPDV"), ",", ".") & ")"
                        CMDUpis.ExecuteNonQuery()

                    End If
                Else
                    ' When the line has a PP, the VAT row still depends on mSUSPDV, but a PP row
                    ' (VrstaPoreza 1) is written in both branches below. Both rows use the same
                    ' Osnovica.
                    If mSUSPDV <> 0 Then

                        CMDUpis.CommandText = "INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & Id_PrimaM & _
                            "," & r + 1 & ",0," & idPorezaStavke & "," & Replace(tPorez.Rows(0)("Osnovica"), ",", ".") & "," & Replace(StopaPoreza(idPorezaStavke), ",", ".") & "," & Replace(tPorez.Rows(0)("IznosPDV"), ",", ".") & ")"
                        CMDUpis.ExecuteNonQuery()

                    End If

                    If mSUSPDV <> 0 Then

                        CMDUpis.CommandText = "INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & Id_PrimaM & "," & r + 1 & ",1," & TableArtikli.Rows(0)("PP") & "," & Replace(tPorez.Rows(0)("Osnovica"), ",", ".") & "," & Replace(StopaPP(TableArtikli.Rows(0)("PP")), ",", ".") & "," & Replace(tPorez.Rows(0)("IznosPP"), ",", ".") & ")"
                        CMDUpis.ExecuteNonQuery()
                    Else
                        CMDUpis.CommandText = "INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & Id_PrimaM & "," & r + 1 & ",1," & TableArtikli.Rows(0)("PP") & "," & Replace(tPorez.Rows(0)("Osnovica"), ",", ".") & "," & Replace(StopaPP(TableArtikli.Rows(0)("PP")), ",", ".") & "," & Replace(tPorez.Rows(0)("IznosPP"), ",", ".") & ")"
                        CMDUpis.ExecuteNonQuery()
                    End If

                End If

            Next


            ' A bill with no reservation is listed in racuni_nenaplaceni under the composite bill
            ' id instead of the header identity.
            If hotel_IDRezervacije = 0 Then

                If Not IsNothing(mTableCustomerTipka) Then

                    ' Prepaid discount and card balances are stored only when the payment id was
                    ' -1; otherwise 0 is written for them.
                    CMDUpis.CommandText = "Insert into racuni_popusti (id_racuna, ime_tvrtke, ime_osobe, prepaid_popust, loyalty_popust, poseban_popust, poseban_popust_naziv, poseban_popust_period, id_partnera, SaldoOld, SaldoNew, CardMonthSum, CardMonthBeforeSum) " & " values (" & mIDRacuna & ",'" & "" & mTableCustomerTipka.Rows(0)("imeTvrtke") & "','" & "" & mTableCustomerTipka.Rows(0)("ImeOsobe") & "'," & Replace(IIf(mIDPlacanja = -1, mTableCustomerTipka.Rows(0)("PopustPrepaid"), 0), ",", ".") & "," & Replace(mTableCustomerTipka.Rows(0)("PopustLoyality"), ",", ".") & "," & Replace(mTableCustomerTipka.Rows(0)("PopustSpecial"), ",", ".") & ",'" & Replace("" & mTableCustomerTipka.Rows(0)("SpecPopustText"), ",", ".") & "', " & _
                        "'(" & Format(mTableCustomerTipka.Rows(0)("SpecPopustOd"), "dd.MM.yyyy") & " - " & Format(mTableCustomerTipka.Rows(0)("SpecPopustDo"), "dd.MM.yyyy") & ")','" & "" & mTableCustomerTipka.Rows(0)("idPartnera") & "'," & Replace(IIf(mIDPlacanja = -1, mTableCustomerTipka.Rows(0)("SaldoOld"), 0), ",", ".") & "," & Replace(IIf(mIDPlacanja = -1, mTableCustomerTipka.Rows(0)("SaldoNow"), 0), ",", ".") & "," & Replace(mTableCustomerTipka.Rows(0)("CardMonthSumFuture"), ",", ".") & "," & Replace(mTableCustomerTipka.Rows(0)("CardMonthBeforeSum"), ",", ".") & ")"
                    CMDUpis.ExecuteNonQuery()
                End If

                CMDUpis.CommandText = "insert into racuni_nenaplaceni(id_racuna) values (" & mIDRacuna & ")"
                CMDUpis.ExecuteNonQuery()

            End If

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' Kitchen rows for the table that have no bill yet get this bill's id. This update
                ' ignores podstol and BrojNarudzbe.
                CMDUpis.CommandText = " UPDATE NarudzbeCook SET IDRacuna = " & mIDRacuna & " where IDRacuna = 0  and NarudzbeCook.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and NarudzbeCook.Kasa=" & kasa & " and NarudzbeCook.Stol = " & stol
                CMDUpis.ExecuteNonQuery()
            End If

            'Brisanje repke

            CMDUpis.CommandText = "Delete from Narudzbe WHERE za_naplatu=kolicina" & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol & IIf(podstol = -1, "", " and podstol=" & podstol) & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe)
            ' Fully billed lines (za_naplatu equal to kolicina) are removed, within the same
            ' podstol and order filters used for billing.
            CMDUpis.ExecuteNonQuery()

            ' Partly billed lines keep the rest. Example: kolicina 5 with za_naplatu 2 leaves
            ' kolicina 3.
            CMDUpis.CommandText = "UPDATE Narudzbe set kolicina=kolicina-za_naplatu WHERE za_naplatu < kolicina and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol & IIf(podstol = -1, "", " and podstol=" & podstol) & IIf(BrojNarudzbe = -1, "", " and BrojNarudzbe = " & BrojNarudzbe)
            CMDUpis.ExecuteNonQuery()

            ' Guest-partner links are removed only when no order line at all remains on the table,
            ' in any podstol or order.
            CMDUpis.CommandText = "if not exists(select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol & ") Delete from GostiPartneri " & " WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol
            CMDUpis.ExecuteNonQuery()
            Try
                ' The table name is cleared under the same "table empty" condition; a failure here
                ' is ignored.
                CMDUpis.CommandText = "if not exists(select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol & ") Delete from StoloviNaziv WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & kasa & " and Stol = " & stol
                CMDUpis.ExecuteNonQuery()
            Catch exstol As Exception
            End Try


            ' The bill is committed before the Gantner call. If that call throws, its message is
            ' shown and the committed bill is still printed.
            modPCKasa.mTransaction.Commit()

            ' Clearing the shared field after commit keeps later code from seeing a finished
            ' transaction.
            modPCKasa.mTransaction = Nothing


            ' The integration call runs after the commit and has its own handler. Its failure only
            ' shows a message and never reaches the rollback below.
            If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                'gantner integracija

                Try
                    mod_Gantner.sredi_gantner_narudzbe(Id_PrimaM)
                Catch exgantner As Exception
                    moj_msgbox(exgantner.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try

            End If

            ' Printing is allowed only when this flag is set, which happens only after a
            ' successful commit.
            mTransaktivna = True

        Catch exit_transaction5 As Exception

            ' The rollback sits in its own Try because mTransaction can already be Nothing or
            ' finished, and that failure must not hide the original error message.
            Try
                modPCKasa.mTransaction.Rollback()
                modPCKasa.mTransaction = Nothing
            Catch exc_transac_rollback As Exception
            End Try

            moj_msgbox(exit_transaction5.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub

        End Try


        ' Reaching here without the flag cannot follow a normal path, since every failure above
        ' already exits.
        If mTransaktivna = False Then Exit Sub

        LoyaltyCard = ""
        ' Resets the shared special-discount switch so it does not carry over to the next bill.
        mod_gg_loyalty._ukljuciti_poseban_popust = 0

        Dim mBrojPrimjeraka As Integer = 1

        'ispis u kasi

        Select Case vrsta_placanja(mIDPlacanja)
            ' Payment classes 2 and 4 use the consumption copy count, 3 the transfer count and 1
            ' the credit-card count. Any other class, including -1, uses the default bill count.
            Case 2, 4
                mBrojPrimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1")
            Case 3
                mBrojPrimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaVirmana", "1")
            Case 1
                mBrojPrimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaKredKartica", "1")
            Case Else
                mBrojPrimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaRacuna", "1")
        End Select

        ' The setting string is converted to an integer; a count of 0 prints nothing.
        For p As Integer = 1 To mBrojPrimjeraka
            ' Printing reads the bill back by its header identity. StolNaRacunu = "1" adds the
            ' table to the print.
            IspisRacunaHotel(Id_PrimaM, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", False, False, False, False, False, False)
        Next

        poruka_radim(True, "", "")
        ' Runs only on the success path, after all copies have been sent to print.
        ProvjeriVerziju(True, False, False)

    End Sub

End Module
