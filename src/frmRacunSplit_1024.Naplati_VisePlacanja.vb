' Settles the selected lines of a table's order as one bill paid by one or more payment rows. The
' bill header, its payments, line items, menu components, norm rows and tax rows are all written
' inside one SQL transaction on the shared connection. Naplati_VisePlacanja first runs checks and
' operator prompts (permissions, customer, exemption, loyalty, address). It then numbers the bill,
' writes every record, trims or deletes the paid order lines and commits. After the commit it does
' fiscal sending, an optional note, loyalty bookkeeping, printing and form navigation;
' IzvrsiUpisPlacanja writes the payment rows with @p-numbered parameters on the same command,
' while grids, button Tag values, labels and module values such as mTransaction and myConnection
' carry the shared state.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    Private Sub IzvrsiUpisPlacanja(ByVal cmd As SqlCommand, ByVal mSql As String, ByVal ParamArray mVrijednosti() As String)
        cmd.CommandText = mSql
        ' The same command object is reused for every statement of the bill, so parameters left
        ' from an earlier call are removed before new ones are added; otherwise stale @p values
        ' would go out with the new text.
        cmd.Parameters.Clear()
        For p As Integer = 0 To mVrijednosti.Length - 1
            cmd.Parameters.AddWithValue("@p" & p, mVrijednosti(p))
        Next
        cmd.ExecuteNonQuery()
        ' Clearing again after execution leaves the command bare for the concatenated statements
        ' that follow on the same object, which carry no parameters of their own.
        cmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Expects payment rows with Iznos, Vrsta and ID, plus BrojPotvrde, BrojRata, BrojKartice,
    ''' BrojOdobrenja and Odgoda1. A Vrsta 2 row also needs ObaveznaIdentifikacija. mRepkaKartica is
    ''' stored as Sifra on every payment row, and the identification prompt can replace it. When a
    ''' check or prompt fails, the method returns before writing anything. Once the transaction has
    ''' begun, an exception before Commit rolls back every insert, update and delete made for this
    ''' bill.
    ''' </summary>
    Public Sub Naplati_VisePlacanja(ByVal mTablePlacanja As DataTable, Optional ByVal mRepkaKartica As String = "")

        Dim mDobioLoyaltyBodove As Boolean

        ' With a fiscal register in use and KasaPrebacena False, the bill is refused if any
        ' article on this table sums to a negative quantity. For example, lines of 2 and -3 for
        ' the same IDArtikla and Naziv give -1, so the message names that article and nothing is
        ' written. Grouping uses both IDArtikla and Naziv, so one article entered under two names
        ' is checked separately for each name.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            Dim mTablaArtikala As DataTable = SelectResult("Select IDArtikla,Naziv,sum(Kolicina) as Kolicina from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text & " group by IDArtikla,naziv", False, Nothing)
            If mTablaArtikala.Rows.Count > 0 Then
                For n As Integer = 0 To mTablaArtikala.Rows.Count - 1
                    If mTablaArtikala.Rows(n).Item("Kolicina") < 0 Then
                        moj_msgbox(My.Resources.ARTIKL & mTablaArtikala.Rows(n).Item("Naziv") & My.Resources._IMA_NEGATIVNU_KOLIČINU & vbCrLf & My.Resources.NISTE_U_MOGUĆNOSTI_ISPISATI_RA & vbCrLf & My.Resources.ZOVITE_VODITELJA, My.Resources.NEGATIVNA_KOLIČINA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Next
            End If
        End If

        Dim mTekstML As String

        mTekstML = ""

        Dim mPopustNaCollapse As Decimal = 0

        '---ukupan iznos placanja
        Dim mUkupnoIznos As Decimal = 0

        ' A missing payment table ends the call silently. The total is a plain sum of Iznos, so
        ' positive and negative rows offset each other: rows of 30 and -30 give 0, and the next
        ' check stops the bill.
        If IsNothing(mTablePlacanja) Then
            Exit Sub
        Else
            For i As Integer = 0 To mTablePlacanja.Rows.Count - 1
                mUkupnoIznos = mUkupnoIznos + mTablePlacanja.Rows(i).Item("Iznos")
            Next
        End If

        If mUkupnoIznos = 0 Then Exit Sub

        ' The ZBO date sets the bill year: mBrojZBO, the Zadnji_Z lookup, Godina and the bill
        ' number range all use Year(mDatumZBO). The header's Datum column also joins this date to
        ' the current clock time, so the stored date follows DatumZBO rather than today whenever
        ' the two differ.
        Dim mDatumZBO As Date = DatumZBO()
        Dim mBrojZBO As Long = ZBO(Year(mDatumZBO), CInt(nudMT.Value), CInt(nudBrKase.Value))

        Dim mTablePopust As DataTable = Nothing

        '---odredjuje se da li treba brojanje racuna od jedinice nakon zadnjeg Z računa
        Dim mResetBrojaRacuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")

        '---objekt command za upis u bazu
        Dim cmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)

        '---ID kupca racuna
        Dim mIDKupac As Long = 0

        '---broj R1 racuna
        Dim mBrojR1 As Long = 0

        Dim mTable As DataTable = Nothing
        Dim mTableRekapitulacijaPoreza As DataTable = Nothing

        '---ID odabranog placanja
        Dim mIDPlacanja As Long

        Dim mZadnjiZ As Long
        Dim mPrviBroj As Integer
        Dim mBrojRacuna As Long
        Dim mRedniBroj As Long
        Dim mIDRacunaNovi As Long

        Dim mPindzaRacuna As String = ""

        '---ID djelatnika dostavljaca
        Dim mNewIDDjelatnika As Integer = 0

        Dim mTecajEuraUKunu As Decimal = 1
        Dim mDrugaValuta As String = ""

        Dim mVirman As Boolean = False
        Dim mJedanakroz As Boolean = False
        Dim mHotel As Boolean = False
        Dim mKatalog As Boolean = False
        Dim mKartica As Boolean = False

        Dim mIznosGotovine As String = "0,00"

        Dim mParagonBlok As Boolean = False

        '---ID poreza stavke
        Dim mPorezId As Integer = 0

        Dim mAdresar As String = ""

        Dim mKupac2 As Boolean = False

        Dim mPolja As String

        '---provjera ovlasti za naplatu na stolovima ili kod drugog konobara
        Try
            ' When the caller holds permission 361, only the operator who entered the table's
            ' lowest-ID Narudzbe line may settle the bill. The subquery takes MIN(ID) for this MT,
            ' Kasa and Stol, and isnull turns an empty table into -1. When the lookup returns no
            ' row, the bill goes ahead. Any exception in this check is swallowed, so a failed
            ' lookup also lets the bill go ahead.
            If DozvolaOK(361, myID, False) Then
                Dim mTableOperater As DataTable = Nothing
                mTableOperater = SelectResult(" Select Operater from Narudzbe where ID in (Select isnull(MIN(ID),-1) as ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text & ")", False, Nothing)
                If mTableOperater.Rows.Count > 0 Then
                    If mTableOperater.Rows(0).Item("Operater") <> myID Then
                        Poruka(My.Resources.NEMATE_OVLASTI_NAPLATITI_NA_TU)
                        My.Application.DoEvents()
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        '---odjava djelatnika
        PrijaviOdjaviDjelatnika(myID, True, False, DateTime.MinValue)

        '---poruka na racunu
        Dim mPoruka As String = ""

        Dim mIDPozivaIzNarudzbe As String = ""

        If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Then
            Dim mTmpTable As DataTable = SelectResult("Select Naziv,KupacID,OperID,AdresarDostava,IDPoziva from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text, False, Nothing)
            If mTmpTable.Rows.Count > 0 Then
                ' With table naming on, mPoruka becomes the NazivStola text of the header. It
                ' holds the first 40 characters of Naziv when KupacID is -1 and AdresarDostava is
                ' "0,0". It holds ß followed by KupacID when only KupacID differs from -1. It
                ' holds ¤ followed by AdresarDostava when only the address differs, and that case
                ' also takes IDPoziva. When both differ, mPoruka stays empty.
                If (mTmpTable.Rows(0).Item("KupacID") = -1) And (mTmpTable.Rows(0).Item("AdresarDostava") = "0,0") Then
                    mPoruka = Mid(mTmpTable.Rows(0).Item("Naziv"), 1, 40)
                ElseIf (mTmpTable.Rows(0).Item("KupacID") <> -1) And (mTmpTable.Rows(0).Item("AdresarDostava") = "0,0") Then
                    mPoruka = "ß" & mTmpTable.Rows(0).Item("KupacID")
                ElseIf (mTmpTable.Rows(0).Item("KupacID") = -1) And (mTmpTable.Rows(0).Item("AdresarDostava") <> "0,0") Then
                    mPoruka = "¤" & mTmpTable.Rows(0).Item("AdresarDostava")
                    mIDPozivaIzNarudzbe = mTmpTable.Rows(0).Item("IDPoziva")
                End If
            End If
        End If

        '----odredjivanje vrste placanja
        For i As Integer = 0 To mTablePlacanja.Rows.Count - 1
            ' Only the first row with a nonzero Iznos and a Vrsta from 1 to 5 decides the bill
            ' type; GoTo Izlaz leaves the loop there, and later rows are not inspected by this
            ' loop. Cash rows (Vrsta 0) met before it only set mParagonBlok. For example, rows
            ' [Vrsta 0 for 50, Vrsta 1 for 30, Vrsta 2 for 20] end with mKartica True and mVirman
            ' False. mParagonBlok keeps the value set by the last row examined and later decides
            ' whether the bill is fiscalised.
            If (mTablePlacanja.Rows(i).Item("Vrsta") = 2 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                mVirman = True

                mIDPlacanja = mTablePlacanja.Rows(i).Item("ID")
                mParagonBlok = VrstaPlacanjaSeFiskalizira(mIDPlacanja)

                ' For a Vrsta 2 row that requires identification, the operator must supply an
                ' identity through frmLoyalityInput. The converted value replaces mRepkaKartica
                ' for every payment row written later. An empty result cancels the whole bill
                ' before anything is written.
                If mTablePlacanja.Rows(i).Item("ObaveznaIdentifikacija") = True Then
                    mRepkaKartica = RFIDConvert(frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, True, False))
                    If mRepkaKartica = "" Then
                        Exit Sub
                    End If
                End If

                GoTo Izlaz
            ElseIf (mTablePlacanja.Rows(i).Item("Vrsta") = 1 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                mKartica = True

                ' Card rows set mParagonBlok True outright. Vrsta 2 and 3 rows ask
                ' VrstaPlacanjaSeFiskalizira about the chosen payment ID, and Vrsta 4 and 5 rows
                ' set it False.
                mParagonBlok = True

                GoTo Izlaz

            ElseIf (mTablePlacanja.Rows(i).Item("Vrsta") = 3 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                mIDPlacanja = mTablePlacanja.Rows(i).Item("ID")

                mJedanakroz = True

                mParagonBlok = VrstaPlacanjaSeFiskalizira(mIDPlacanja)

                GoTo Izlaz
            ElseIf (mTablePlacanja.Rows(i).Item("Vrsta") = 4 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                mIDPlacanja = mTablePlacanja.Rows(i).Item("ID")

                mHotel = True

                mParagonBlok = False

                GoTo Izlaz
            ElseIf (mTablePlacanja.Rows(i).Item("Vrsta") = 5 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                mIDPlacanja = mTablePlacanja.Rows(i).Item("ID")

                mKatalog = True

                mParagonBlok = False

                GoTo Izlaz

            ElseIf (mTablePlacanja.Rows(i).Item("Vrsta") = 0 And mTablePlacanja.Rows(i).Item("Iznos") <> 0) Then
                '---gotovinsko placanje
                mParagonBlok = True
            End If
        Next

' Izlaz is reached either by a GoTo from a typed payment row or by the loop running out. In the
' second case none of mVirman, mKartica, mJedanakroz, mHotel or mKatalog is set, and mIDPlacanja
' keeps its default of zero.
Izlaz:
        '---odredjivanje druge valute
        If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            ' With a second currency enabled, the rate and currency name come from the Tecaj row
            ' with the latest DatumOrg. With no rows, the header records an empty name and a rate
            ' of 1. Both go into the header's Tecaj and DrugaValuta columns, with the rate's
            ' decimal comma turned into a dot.
            Dim mTableTecaj As DataTable = SelectResult("Select Tecaj, NazivValute from Tecaj order by DatumOrg desc", False, Nothing)
            If mTableTecaj.Rows.Count > 0 Then
                mDrugaValuta = mTableTecaj.Rows(0).Item("NazivValute")
                mTecajEuraUKunu = mTableTecaj.Rows(0).Item("Tecaj")
            Else
                mDrugaValuta = ""
                mTecajEuraUKunu = 1
            End If
        End If

        '---za dostavu se bira dostavljac
        If mDostava Then
            ' For delivery bills a deliverer is chosen before any write. The chosen ID goes into
            ' the header's Dostavljac column, and 0 is written there when mDostava is off.
            mNewIDDjelatnika = frmFindDostavljaci_1024.FindDostavljaci()
        End If

        ' A Vrsta 4 payment stops the method here, after the deliverer prompt but before any
        ' permission check or write, so an mHotel bill creates no records in this method.
        If mHotel Then
            Exit Sub
        End If

        If mKatalog = True Then
            ' mKatalog, mVirman and mJedanakroz bills each need their own permission (232, 230 and
            ' 229 respectively), and the R1 button case below needs 227. DozvolaOK is called with
            ' True, and a False result ends the method with nothing written.
            If DozvolaOK(232, myID, True) = False Then
                Exit Sub
            End If
            mKatalog = True
        Else
            mKatalog = False
        End If

        If mVirman = True Then
            If DozvolaOK(230, myID, True) = False Then
                Exit Sub
            End If
        End If

        If mJedanakroz = True Then
            If DozvolaOK(229, myID, True) = False Then
                Exit Sub
            End If

            '---broj R1 racuna
            Dim mTableR1 As DataTable = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(CInt(nudMT.Value))) & " and MT=" & nudMT.Value, False, Nothing)
            ' mBrojR1 continues the MT's yearly BrojR1 sequence for the ZBO_Datum year: the
            ' highest BrojR1 in RacuniG plus 1. It falls back to MprGlava when RacuniG has no
            ' value or its maximum is 0, and starts at 1 when neither table has one. For example,
            ' a RacuniG maximum of 0 with an MprGlava maximum of 17 gives 18. A RacuniG maximum of
            ' 9 gives 10 without looking at MprGlava.
            If IsDBNull(mTableR1.Rows(0).Item("R1")) Then
                mTableR1 = SelectResult("Select Max(BrojR1) as R1 from MprGlava where Godina=" & Year(ZBO_Datum(CInt(nudMT.Value))) & " and MT=" & nudMT.Value, False, Nothing)
                If IsDBNull(mTableR1.Rows(0).Item("R1")) Then
                    mBrojR1 = 1
                Else
                    mBrojR1 = mTableR1.Rows(0).Item("R1") + 1
                End If
            Else
                If mTableR1.Rows(0).Item("R1") = 0 Then
                    mTableR1 = SelectResult("Select Max(BrojR1) as R1 from MprGlava where Godina=" & Year(ZBO_Datum(CInt(nudMT.Value))) & " and  MT=" & nudMT.Value, False, Nothing)
                    If IsDBNull(mTableR1.Rows(0).Item("R1")) Then
                        mBrojR1 = 1
                    Else
                        mBrojR1 = mTableR1.Rows(0).Item("R1") + 1
                    End If
                Else
                    mBrojR1 = mTableR1.Rows(0).Item("R1") + 1
                End If
            End If

            ' An mJedanakroz bill requires a customer, and a result of 0 from the search form
            ' cancels the bill. DodajPopustZaVirman then runs for that customer, and the
            ' customer's Rabat from Adresar is read into mPopustNaCollapse.
            mIDKupac = frmFindKupac.FindKupac(True, False)
            If mIDKupac = 0 Then Exit Sub

            DodajPopustZaVirman(mIDKupac)

            mTableR1 = SelectResult("Select Rabat from Adresar where ID = " & mIDKupac, False, Nothing)
            If mTableR1.Rows.Count > 0 Then mPopustNaCollapse = mTableR1.Rows(0).Item("Rabat")
        Else
            ' Without mJedanakroz, the R1 button (Tag "1") asks for a customer only when no other
            ' non-cash type applies. That customer gets BrojR1 0, and mKupac2 later selects the R1
            ' print layouts.
            If (btnR1.Tag = "1") And (Not mVirman And Not mJedanakroz And Not mHotel And Not mKatalog) Then
                If DozvolaOK(227, myID, True) = False Then
                    Exit Sub
                End If

                mBrojR1 = 0
                mIDKupac = frmFindKupac.FindKupac(False, False)
                If mIDKupac = 0 Then Exit Sub
                mKupac2 = True
            End If
        End If

        Dim mIDPDVOslobodjenje As Integer = 0

        If mVirman = False And mHotel = False And mKatalog = False Then
            ' Exemption handling applies to bills that are not mVirman, mHotel or mKatalog, when
            ' btnOslobođenoPoreza.Tag is anything other than "0". A result of -1 from the search
            ' form leads to a Yes/No question; answering Yes goes on with -1 stored as PDVOslID. A
            ' result of 0 shows a message and cancels the bill.
            If btnOslobođenoPoreza.Tag <> "0" Then

                frmFindPDVOslobodjenja.lblTekstRacun.Text = ""
                mIDPDVOslobodjenje = frmFindPDVOslobodjenja.FindPDVOslobodjenja()
                If mIDPDVOslobodjenje = -1 Then
                    If moj_msgbox(My.Resources.PODACI_PDV_OSLOBOĐENJA_NISU_PO & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_ZAKLJUČITI_RAČUN_BEZ, My.Resources.NAPOMENA_OSLOBOĐENJA_PDV_A_NA_, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) = MsgBoxResult.[No] Then
                        Exit Sub
                    End If
                End If
                If mIDPDVOslobodjenje = 0 Then
                    moj_msgbox(My.Resources.ODABERITE_PORUKU_PDV_OSLOBOĐEN, My.Resources.NAPOMENA_OSLOBOĐENJA_PDV_A_NA_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' An exempt bill also needs a customer. When the R1 button has not already
                ' supplied one and the bill is not mJedanakroz, the customer is asked for here
                ' with BrojR1 0, and mKupac2 is set as for R1 bills.
                If btnR1.Tag <> "1" And Not mJedanakroz Then
                    mBrojR1 = 0
                    mIDKupac = frmFindKupac.FindKupac(False, False)
                    If mIDKupac = 0 Then Exit Sub
                    mKupac2 = True
                End If

            End If
        End If

        ' The LoyalityGameWorld setting selects one of two loyalty modes. With "0",
        ' SpremiLoyalityGratis runs for the card in btnLoyality.Tag and is skipped when Tag is
        ' empty or "XX". With "1", NaplatiLoyalityCysaVel runs, and its results -1, 1 and 100
        ' block an mVirman bill with a message. Both run before the transaction begins.
        If GetSetting(myEXEname, "Param", "LoyalityGameWorld", "0") = "0" Then
            If btnLoyality.Tag <> "" And btnLoyality.Tag <> "XX" And Not IsNothing(btnLoyality.Tag) Then
                SpremiLoyalityGratis()
            End If
        End If

        If GetSetting(myEXEname, "Param", "LoyalityGameWorld", "0") = "1" Then
            Dim mRezultatRada As Integer
            mRezultatRada = NaplatiLoyalityCysaVel()

            If mRezultatRada = -1 Or mRezultatRada = 1 Or mRezultatRada = 100 Then
                If mVirman Then
                    Poruka(My.Resources.NISTE_U_MOGUĆNOSTI_NAPLATITI_N)
                    My.Application.DoEvents()
                    Exit Sub
                End If
            End If
        End If

        '---provjera da li je definirano da treba trazit adresara
        Try
            Dim mdatatable As DataTable = Nothing

            Dim mTrebaPitatAdresaraZaStavku As Boolean = False
            ' Each line to be billed is checked for its article's ObavezanKupac flag. The first
            ' flagged article stops the scan and opens the address picker once for the whole bill,
            ' and the chosen value goes into the header's Kupac2 column. Any error here, such as
            ' an article with no Artikli row, leaves mAdresar empty instead of cancelling the
            ' bill.
            If dgvZaNaplatu.RowCount > 0 Then

                For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                    mdatatable = SelectResult("Select ObavezanKupac from Artikli where ID=" & dgvZaNaplatu.Rows(i).Cells("IDArtikla1").Value, False, Nothing)
                    If mdatatable.Rows(0).Item("ObavezanKupac") = True Then
                        mTrebaPitatAdresaraZaStavku = True
                        Exit For
                    End If
                Next

            End If
            If mTrebaPitatAdresaraZaStavku = True Then
                If mdatatable.Rows.Count > 0 Then
                    mAdresar = frmFindAdresar2.FindAdresar2()
                Else
                    mAdresar = ""
                End If
            End If
        Catch ex As Exception
            mAdresar = ""
        End Try

        'TRANSAKCIJA ZA UPISIVANJE RACUNA
        mTransaction = myConnection.BeginTransaction
        ' cmd was created earlier with the previous value of mTransaction, so it must be pointed
        ' at the new transaction. SqlClient refuses to run a command without the pending local
        ' transaction of its connection. From here on, every write goes through this transaction.
        cmd.Transaction = mTransaction

        Dim mPorukaML As String = ""

        ' mDatumRacuna is the single timestamp passed to ZKI. The header columns take their own
        ' readings of DateTime.Now, so the stored times can differ from it by the moments the
        ' inserts take.
        Dim mDatumRacuna As DateTime = Now

        Try
            ' mZadnjiZ is one past Zadnji_Z for the ZBO year; it becomes the Z column and part of
            ' mRedniBroj. mPrviBroj is that year itself and is used as Godina and in the bill
            ' number lookups.
            mZadnjiZ = Zadnji_Z(Year(mDatumZBO)) + 1
            mPrviBroj = Year(mDatumZBO)

            If Not mHotel And Not mKatalog Then

                ' When btnStavkeDetaljno.Tag is "0", the on-screen keyboard collects a free text.
                ' It is stored in the header's Tekst column with quotes doubled and is passed to
                ' the receipt print.
                If btnStavkeDetaljno.Tag = "0" Then
                    mPindzaRacuna = frmTipkovnica.ABC(False, False, False, False, False, "")
                End If

                '---BrRacuna to se zapisuje u RacuniG
                Dim mBroj As DataTable = SelectResult("SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & mPrviBroj & ")", False, Nothing)

                ' Bill numbers run separately for each MT, Kasa and Godina: the highest BrRacuna
                ' in RacuniG plus 1, or 1 when there is none yet.
                If IsDBNull(mBroj.Rows(0).Item("Broj")) Then
                    mBrojRacuna = 1
                Else
                    mBrojRacuna = mBroj.Rows(0).Item("Broj") + 1
                End If

                ' A computed 1 is replaced by the continuation of MprGlava's sequence unless
                ' ResetBrojaRacuna is on, myFiskalizirano is False and Drzava is not "2". For
                ' example, no RacuniG bills this year and an MprGlava maximum of 41 give 42. With
                ' reset on, a non-fiscalised register and another Drzava, the bill stays number 1.
                ' Numbers other than 1 never consult MprGlava.
                If (mBrojRacuna = 1 And mResetBrojaRacuna = False) Or (mBrojRacuna = 1 And myFiskalizirano) Or (mBrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                    Dim mtable2 As DataTable = SelectResult("SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & mPrviBroj & ")", False, Nothing)
                    If IsDBNull(mtable2.Rows(0).Item("Broj")) Then
                        mBrojRacuna = 1
                    Else
                        mBrojRacuna = mtable2.Rows(0).Item("Broj") + 1
                    End If
                End If

                ' For Drzava "0" on a fiscalised register with a fiscalised payment type, ZKI is
                ' computed from mDatumRacuna, the bill number, the MT's fiscal label, the register
                ' number and the total. The total is rounded to two decimals through a format and
                ' re-parse, so 1234.567 becomes 1234.57. An empty result rolls back the
                ' transaction, which holds no writes yet, and cancels the bill.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If myFiskalizirano And mParagonBlok Then
                        '---izracun ZKI
                        mPorukaML = ZKI(mDatumRacuna, mBrojRacuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), CDec(Format(Convert.ToDecimal(mUkupnoIznos), "#,##0.00")))
                        If mPorukaML = "" Then
                            moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbCrLf & vbCrLf & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If
                End If

                ' mRedniBroj packs the bill identity into one number. It joins the last three
                ' digits of the MT setting padded to three, the year's third and fourth digits,
                ' and the last three digits of BrKase padded to three. Then come mZadnjiZ padded
                ' to three and the last seven digits of the bill number padded to seven. For
                ' example, MT 5, register 2, Z 12 and bill 345 give 005, the two year digits, 002,
                ' 012 and 0000345, an 18-digit value while Z stays below 1000. It is stored as
                ' IDOrg and reused for NarudzbeCook and fiscal sending.
                mRedniBroj = CLng(Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(CStr(mPrviBroj), 3, 2).ToString.PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & mZadnjiZ.ToString.PadLeft(3, "0") & Strings.Right(CStr(mBrojRacuna), 7).ToString.PadLeft(7, "0"))

                ' In the header row, Datum joins the ZBO date to the current time, Sat holds the
                ' time alone and DatumRacuna the current calendar date. Operater and Konobar both
                ' get myID, and Popust is written as 0.
                mPolja = "INSERT INTO RacuniG " &
                    "(Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust," &
                    "ZBO, Konobar,Loyalty,Tekst,IDOrg,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,TipGosta,Sank,ZKI,ParagonBrRacun,NazivStola,USusPDV,PDVOslID,Orderman,Kupac2,PDV2Dostava) " &
                    "VALUES (" & mPrviBroj &
                    "," & nudMT.Value &
                    "," & nudBrKase.Value &
                    "," & CStr(mZadnjiZ) &
                    "," & CStr(mBrojRacuna) &
                    ",'" & Format(mDatumZBO, "yyyy-MM-dd ") &
                    Format(DateTime.Now, "HH:mm:ss") &
                    "','" & Format(DateTime.Now, "HH:mm:ss") &
                    "'," & lblStol.Text &
                    ",'"

                Dim mDatumRacunaZBO As Date = DateTime.Now

                ' Numbers are written with decimal commas replaced by dots so the SQL text uses a
                ' dot as separator. The free texts Tekst and NazivStola have single quotes
                ' doubled. USusPDV is 1 whenever mSUSPDV is nonzero. Dostava and Dostavljac carry
                ' 1 and the chosen deliverer only for delivery bills. PDV2Dostava records whether
                ' btnDostavaDrugiPorez was on, and Orderman is written as 0.
                mPolja = mPolja & Format(mDatumRacunaZBO.Date, "yyyy-MM-dd") &
                    "'," & CStr(myID) &
                    "," & CStr(mIDKupac) &
                    "," & CStr(mBrojR1) &
                    ",0," & CStr(mBrojZBO) &
                    "," & CStr(myID) &
                    ",'" & btnLoyality.Tag & "','" & Replace(mPindzaRacuna, "'", "''") & "'," & mRedniBroj &
                    "," & IIf(mDostava, 1, 0) &
                    "," & IIf(mDostava, mNewIDDjelatnika, 0) &
                    "," & btnOslobođenoPoreza.Tag & "," & Replace(CStr(mTecajEuraUKunu), ",", ".") &
                    ",'" & mDrugaValuta & "','" & btnCentTipGosta.Tag.ToString & "'," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & mPorukaML & "','" & myParagonBlokRacun & "','" & Replace(mPoruka, "'", "''") & "'," & IIf(mSUSPDV = 0, 0, 1) & "," & mIDPDVOslobodjenje & ",0,'" & mAdresar & "'," & IIf(btnDostavaDrugiPorez.Tag = "1", 1, 0) & "); " &
                    "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

                cmd.CommandText = mPolja

                ' The batch ends with a SELECT on SCOPE_IDENTITY(), so ExecuteScalar returns the
                ' identity of the header row just inserted in this batch. That ID links every
                ' RacuniP, RacuniS, RacuniMenu, RacuniN and RacuniPorezi row written below.
                mIDRacunaNovi = CLng(cmd.ExecuteScalar())

                '---upis podataka za placanje
                For i As Integer = 0 To mTablePlacanja.Rows.Count - 1
                    Dim mTableRate As DataTable
                    Dim mIznosPlacanja As Decimal = 0
                    ' Payment rows with a zero amount get no RacuniP row. For an mJedanakroz bill,
                    ' the Vrsta 3 row is written with the amount shown in lblIznos instead of its
                    ' own Iznos; all other rows keep their Iznos.
                    If mTablePlacanja.Rows(i).Item("Iznos") <> 0 Then

                        If mJedanakroz And mTablePlacanja.Rows(i).Item("Vrsta") = 3 Then
                            mIznosPlacanja = Convert.ToDecimal(lblIznos.Text)
                        Else
                            mIznosPlacanja = mTablePlacanja.Rows(i).Item("Iznos")
                        End If

                        ' A payment row with a nonzero BrojPotvrde and BrojRata "00" becomes one
                        ' RacuniP row that carries the card detail fields as parameters. BrojRata
                        ' is compared as the two-character text held in the payment table.
                        If mTablePlacanja.Rows(i).Item("BrojPotvrde") <> 0 And mTablePlacanja.Rows(i).Item("BrojRata") = "00" Then
                            mPolja = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES ("
                            mPolja = mPolja & CStr(mIDRacunaNovi) &
                               "," & mTablePlacanja.Rows(i).Item("ID") &
                               "," & Replace(CStr(mIznosPlacanja), ",", ".") & ",'" &
                               "',@p0,@p1,@p2,@p3,@p4,@p5)"
                            IzvrsiUpisPlacanja(cmd, mPolja, mRepkaKartica, mTablePlacanja.Rows(i).Item("BrojKartice") & "", mTablePlacanja.Rows(i).Item("BrojPotvrde") & "", mTablePlacanja.Rows(i).Item("BrojOdobrenja") & "", mTablePlacanja.Rows(i).Item("BrojRata") & "", mTablePlacanja.Rows(i).Item("Odgoda1") & "")
                        ElseIf mTablePlacanja.Rows(i).Item("BrojPotvrde") <> 0 And mTablePlacanja.Rows(i).Item("BrojRata") <> "00" Then
                            ' With instalments, Rate is given the amount and the BrojRata count.
                            ' If it returns Nothing, the payment is stored as a single row as
                            ' above. Otherwise each Rate row becomes a RacuniP row with its own
                            ' IznosRate and DatumDospijeca and a BrojRata text of position over
                            ' total. For example, BrojRata "03" with three Rate rows gives rows
                            ' labelled 1/03, 2/03 and 3/03.
                            mTableRate = Rate(mIznosPlacanja, CInt(mTablePlacanja.Rows(i).Item("BrojRata")))

                            If IsNothing(mTableRate) Then
                                mPolja = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES ("
                                mPolja = mPolja & CStr(mIDRacunaNovi) &
                                   "," & mTablePlacanja.Rows(i).Item("ID") &
                                   "," & Replace(CStr(mIznosPlacanja), ",", ".") & ",'" &
                                "',@p0,@p1,@p2,@p3,@p4,@p5)"
                                IzvrsiUpisPlacanja(cmd, mPolja, mRepkaKartica, mTablePlacanja.Rows(i).Item("BrojKartice") & "", mTablePlacanja.Rows(i).Item("BrojPotvrde") & "", mTablePlacanja.Rows(i).Item("BrojOdobrenja") & "", mTablePlacanja.Rows(i).Item("BrojRata") & "", mTablePlacanja.Rows(i).Item("Odgoda1") & "")
                            Else
                                For y As Integer = 0 To mTableRate.Rows.Count - 1
                                    mPolja = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES ("
                                    mPolja = mPolja & CStr(mIDRacunaNovi) &
                                 "," & mTablePlacanja.Rows(i).Item("ID") &
                                 "," & Replace(CStr(mTableRate.Rows(y).Item("IznosRate")), ",", ".") & ",'" &
                                   Format(mTableRate.Rows(y).Item("DatumDospijeca"), "yyyy-MM-dd") &
                                   "',@p0,@p1,@p2,@p3,@p4,@p5)"
                                    IzvrsiUpisPlacanja(cmd, mPolja, mRepkaKartica, mTablePlacanja.Rows(i).Item("BrojKartice") & "", mTablePlacanja.Rows(i).Item("BrojPotvrde") & "", mTablePlacanja.Rows(i).Item("BrojOdobrenja") & "", (y + 1) & "/" & mTablePlacanja.Rows(i).Item("BrojRata"), mTablePlacanja.Rows(i).Item("Odgoda1") & "")
                                Next
                            End If
                        Else
                            ' A row without BrojPotvrde is stored with only its amount, the
                            ' current time and mRepkaKartica as Sifra.
                            mPolja = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES ("
                            mPolja = mPolja & CStr(mIDRacunaNovi) &
                               "," & mTablePlacanja.Rows(i).Item("ID") &
                               "," & Replace(CStr(mIznosPlacanja), ",", ".") & ",'" &
                               Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") &
                               "',@p0)"
                            IzvrsiUpisPlacanja(cmd, mPolja, mRepkaKartica)
                        End If

                    End If
                Next

                ' Each line in dgvZaNaplatu becomes one RacuniS item, numbered from 1 in grid
                ' order (i + 1). That number is also the BrStavke key linking the item's
                ' RacuniMenu, RacuniN and RacuniPorezi rows. Price, discount, tax IDs and
                ' descriptions come from the Narudzbe row matched by MT, Kasa, Stol, N1 and RB1,
                ' while the quantity comes from the grid's Kolicina1.
                For i As Integer = 0 To dgvZaNaplatu.Rows.Count - 1
                    Dim mTableVrstaCijene As DataTable = SelectResult("Select * from Narudzbe WHERE Narudzbe.MT=" & nudMT.Value & " and Narudzbe.Kasa=" & nudBrKase.Value & " and Narudzbe.Stol = " & lblStol.Text & " And Narudzbe.BrojNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("N1").Value & "And Narudzbe.BrStavke = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value, False, Nothing)

                    '---update Naruđbe kuhinje
                    '---ažuriranje Narudžbe Cook
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then

                        ' With NarudzbeCook enabled, each NarudzbeCook row of this table with
                        ' IDRacuna 0 and a VrijemeKucanja up to this item's time is stamped with
                        ' mRedniBroj. Rows already stamped by an earlier item of the same bill are
                        ' excluded by the IDRacuna = 0 test.
                        mPolja = " UPDATE NarudzbeCook SET IDRacuna = " & mRedniBroj & " where IDRacuna = 0 and VrijemeKucanja <= '" &
                                Format(mTableVrstaCijene.Rows(0).Item("VrijemeKucanja"), "yyyy-MM-dd HH:mm:ss") &
                                "' and NarudzbeCook.MT = " & CStr(nudMT.Value) &
                                " and NarudzbeCook.Kasa=" & CStr(nudBrKase.Value) &
                                " and NarudzbeCook.Stol = " & lblStol.Text

                        cmd.CommandText = mPolja
                        cmd.ExecuteNonQuery()
                    End If

                    Dim mTableMenu As DataTable
                    ' For Vrsta 4 lines, the components in NarudzbeMenu are copied into
                    ' RacuniMenu, and the norm rows are built from those components instead of
                    ' from DajNorm.
                    If mTableVrstaCijene.Rows(0).Item("Vrsta") = 4 Then
                        mTableMenu = SelectResult("Select * from NarudzbeMenu where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol = " & lblStol.Text & " And BrojNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("N1").Value & " And BrStavkeNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value, False, Nothing)
                    Else
                        mTableMenu = Nothing
                    End If

                    Dim mIDGostaPDV As Integer = mTableVrstaCijene.Rows(0).Item("gantner_id")

                    mPorezId = 0

                    ' The item's tax ID is the article's Porez2 when btnDostavaDrugiPorez.Tag is
                    ' "1", otherwise the PDV stored on the order line. This ID drives StopaPoreza
                    ' for the item and the PoreziPDV lookup below.
                    If btnDostavaDrugiPorez.Tag = "1" Then
                        Dim mtableDostava As DataTable = SelectResult("Select Porez2 from Artikli where ID=" & mTableVrstaCijene.Rows(0).Item("IDArtikla"), False, Nothing)
                        mPorezId = mtableDostava.Rows(0).Item("Porez2")
                    Else
                        mPorezId = mTableVrstaCijene.Rows(0).Item("PDV")
                    End If

                    Dim mNeoporeziv As String = ""
                    Dim mNeoporezivo As Boolean = False

                    Try
                        ' The Neoporezivo flag and NeoporNapomena of the tax ID (trimmed, at most
                        ' 100 characters) are copied into the PDV tax row. A missing PoreziPDV row
                        ' or any error leaves the flag False and the note empty.
                        Dim mTablaTR As DataTable = SelectResult("Select Neoporezivo,NeoporNapomena from PoreziPDV where ID=" & mPorezId, False, Nothing)
                        If mTablaTR.Rows.Count > 0 Then
                            mNeoporezivo = mTablaTR.Rows(0).Item("Neoporezivo")
                            mNeoporeziv = Trim(Mid(mTablaTR.Rows(0).Item("NeoporNapomena"), 1, 100))
                        End If
                    Catch ex As Exception

                    End Try

                    ' Two item layouts follow. Any btnOslobođenoPoreza.Tag other than "1" writes
                    ' MPC as the order price. With "1", the price is worked out by
                    ' mIzracunajFinParametre, and the row also gets PDVStopa and PPStopa.
                    If btnOslobođenoPoreza.Tag <> "1" Then
                        ' Iznos is the line total after the percentage discount: quantity × price
                        ' minus quantity × price × Popust / 100. For example, 2 × 10.00 with
                        ' Popust 15 gives 20.00 − 3.00 = 17.00. UkIznos holds the unit Cijena. The
                        ' article name has its single quotes replaced by spaces, while the other
                        ' texts have them doubled.
                        mPolja = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,IDOper,MalaPorcija,gantner_id) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & mTableVrstaCijene.Rows(0).Item("Vrsta") & "," & Replace(CStr(0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value), ",", ".") & ",0," & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Cijena")), ",", ".") &
                                           "," & IIf(mTableVrstaCijene.Rows(0).Item("ID_HH") = 0, Replace(CStr(mTableVrstaCijene.Rows(0).Item("Popust")), ",", "."), Replace(CStr(mTableVrstaCijene.Rows(0).Item("Popust")), ",", ".")) & "," & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Ambalaza")), ",", ".") & ",'" &
                                           Replace(CStr(mTableVrstaCijene.Rows(0).Item("Naziv")), "'", " ") & "'," & Replace(CStr((0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * mTableVrstaCijene.Rows(0).Item("Cijena")) - (0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * mTableVrstaCijene.Rows(0).Item("Cijena") * mTableVrstaCijene.Rows(0).Item("Popust") / 100)), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("VrstaCijene") &
                                           ",'" & Replace(mTableVrstaCijene.Rows(0).Item("NazivAkcije") & "", "'", "''") & "'," & mTableVrstaCijene.Rows(0).Item("ID_HH") &
                                           ",'" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis1")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis2")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis3")), "'", "''") & "','" &
                                           Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis4")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis5")), "'", "''") & "'," & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Cijena")), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDKonobar") & "," & IIf(mTableVrstaCijene.Rows(0).Item("MalaPorcija"), 1, 0) & "," & mIDGostaPDV & ")"
                    Else
                        ' On the exempt path, mTableFinParamZero is computed with the item's
                        ' discount and the exemption flag set. Its IznosKodOsl becomes the row's
                        ' Iznos.
                        Dim mNeoporezivoNapomena As Decimal = 0
                        Dim mIznosKodOslobodjenja As Decimal = 0

                        Dim mTableFinParamZero As DataTable = mIzracunajFinParametre(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, mTableVrstaCijene.Rows(0).Item("Cijena"), mTableVrstaCijene.Rows(0).Item("Ambalaza"),
                                                     StopaPoreza(mPorezId), StopaPP(mTableVrstaCijene.Rows(0).Item("PP")),
                                                     mTableVrstaCijene.Rows(0).Item("Popust"), 0, IIf(mSUSPDV = 0, False, True), True, True)

                        ' MPC is taken back to the undiscounted price. At a 100 % discount it is
                        ' recomputed with discount 0, because dividing by 1 − 100/100 would divide
                        ' by zero. Otherwise the discounted MPC is divided by 1 − Popust/100 and
                        ' rounded half away from zero to two decimals. For example, MPC 8.50 with
                        ' Popust 15 gives 8.50 / 0.85 = 10.00.
                        If mTableVrstaCijene.Rows(0).Item("Popust") = 100 Then
                            mNeoporezivoNapomena = Round(mIzracunajFinParametre(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, mTableVrstaCijene.Rows(0).Item("Cijena"), mTableVrstaCijene.Rows(0).Item("Ambalaza"),
                                                     StopaPoreza(mPorezId), StopaPP(mTableVrstaCijene.Rows(0).Item("PP")),
                                                     0, 0, IIf(mSUSPDV = 0, False, True), True, True).Rows(0).Item("MPC"), 2, MidpointRounding.AwayFromZero)
                        Else
                            mNeoporezivoNapomena = Round(mTableFinParamZero.Rows(0).Item("MPC") / (1 - (mTableVrstaCijene.Rows(0).Item("Popust") / 100)), 2, MidpointRounding.AwayFromZero)
                        End If
                        mIznosKodOslobodjenja = mTableFinParamZero.Rows(0).Item("IznosKodOsl")

                        mPolja = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,IDOper,MalaPorcija,gantner_id) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & mTableVrstaCijene.Rows(0).Item("Vrsta") & "," & Replace(CStr(0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value), ",", ".") & ",0," & Replace(CStr(mNeoporezivoNapomena), ",", ".") &
                                           "," & IIf(mTableVrstaCijene.Rows(0).Item("ID_HH") = 0, Replace(CStr(mTableVrstaCijene.Rows(0).Item("Popust")), ",", "."), Replace(CStr(mTableVrstaCijene.Rows(0).Item("Popust")), ",", ".")) & "," & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Ambalaza")), ",", ".") & ",'" &
                                           Replace(CStr(mTableVrstaCijene.Rows(0).Item("Naziv")), "'", " ") & "'," & Replace(CStr(0 + mIznosKodOslobodjenja), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("VrstaCijene") &
                                           ",'" & Replace(mTableVrstaCijene.Rows(0).Item("NazivAkcije") & "", "'", "''") & "'," & mTableVrstaCijene.Rows(0).Item("ID_HH") &
                                           ",'" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis1")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis2")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis3")), "'", "''") & "','" &
                                           Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis4")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis5")), "'", "''") & "'," & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Cijena")), ",", ".") & "," & Replace(CStr(StopaPoreza(mPorezId)), ",", ".") & "," & Replace(CStr(StopaPP(mTableVrstaCijene.Rows(0).Item("PP"))), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDKonobar") & "," & IIf(mTableVrstaCijene.Rows(0).Item("MalaPorcija"), 1, 0) & "," & mIDGostaPDV & ")"
                    End If

                    cmd.CommandText = mPolja

                    cmd.ExecuteNonQuery()

                    If Not IsNothing(mTableMenu) Then
                        For s As Integer = 0 To mTableMenu.Rows.Count - 1
                            ' Each NarudzbeMenu component is copied under the parent item's
                            ' BrStavke. It keeps its own BrStavkeMenu, Grupa, IDMenu, article,
                            ' quantity and its PDVID and PPID values.
                            mPolja = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & mTableMenu.Rows(s).Item("BrStavkeMenu") & "," & mTableMenu.Rows(s).Item("Grupa") & "," & mTableMenu.Rows(s).Item("IDMenu") & "," & mTableMenu.Rows(s).Item("IDArtikla") & "," & Replace(CStr(mTableMenu.Rows(s).Item("Kolicina")), ",", ".") & "," & mTableMenu.Rows(s).Item("PDVID") & "," & mTableMenu.Rows(s).Item("PPID") & ")"
                            cmd.CommandText = mPolja
                            cmd.ExecuteNonQuery()
                        Next
                    End If

                    ' Norm rows are written only when RacuniBezNormativa is "0". For ordinary
                    ' items, each DajNorm row for the article and MT yields one RacuniN row with
                    ' the grid quantity and NormativNeto, and NC is written as 0.
                    If GetSetting(myEXEname, "Param", "RacuniBezNormativa", "0") = "0" Then
                        If mTableVrstaCijene.Rows(0).Item("Vrsta") <> 4 Then
                            Dim tableNorm As DataTable = DajNorm(CInt(nudMT.Value), mTableVrstaCijene.Rows(0).Item("IDArtikla"))
                            '---upis supernormativa - preko DB Trigger-a za potrebe obracuna stanja skladista
                            For m As Integer = 0 To tableNorm.Rows.Count - 1
                                mPolja = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & Replace(CStr(IIf(IsNothing(mTableMenu), 0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value)), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & tableNorm.Rows(m).Item("IDSastojka") & "," & Replace(CStr(0 + tableNorm.Rows(m).Item("NormativNeto")), ",", ".") & ",0)"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            Next
                        Else
                            ' For a menu item, the components' norms are resolved in SQL. A norm
                            ' defined for the component at this MT takes precedence. A norm with
                            ' MT = -1 is used only when the component has no NormG row at this MT
                            ' at all. A component with neither kind of norm gives IDSastojka 0 and
                            ' NormativNeto 0 through ISNULL.
                            Dim tableNarMenu As DataTable = SelectResult(" select mnu.IDArtikla, mnu.kolicina," &
                                                                            "isnull(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,isnull(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,isnull(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " &
                                                                            "from NarudzbeMenu mnu " &
                                                                            "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=mnu.mt " &
                                                                            " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=mnu.mt and idartikla=mnu.idartikla) " &
                                                                            "where mnu.IDMenu = " & mTableVrstaCijene.Rows(0).Item("IDArtikla") &
                                                                            " and mnu.MT=" & nudMT.Value & " and mnu.Kasa=" & nudBrKase.Value &
                                                                            " and mnu.Stol=" & Convert.ToInt32(lblStol.Text) &
                                                                            " and mnu.BrojNarudzbe=" & dgvZaNaplatu.Rows(i).Cells("N1").Value &
                                                                            " and mnu.BrStavkeNarudzbe=" & mTableVrstaCijene.Rows(0).Item("BrStavke") &
                                                                            " order by mnu.IDArtikla", False, Nothing)
                            For m As Integer = 0 To tableNarMenu.Rows.Count - 1
                                ' The norm row's quantity is the component quantity per menu times
                                ' the grid quantity. For example, a component with kolicina 2 on a
                                ' line of 3 menus writes 6.
                                mPolja = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & Replace(CStr(tableNarMenu.Rows(m).Item("kolicina") * dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & tableNarMenu.Rows(m).Item("IDSastojka") & "," &
                                    Replace(CStr(0 + tableNarMenu.Rows(m).Item("NormativNeto")), ",", ".") & ",0)"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            Next
                        End If
                    End If

                    ' mTableFinParametri supplies Osnovica, IznosPDV and IznosPP for the tax rows.
                    ' The exemption flag passed in is True for any Tag other than "0".
                    Dim mTableFinParametri As DataTable = mIzracunajFinParametre(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, mTableVrstaCijene.Rows(0).Item("Cijena"), mTableVrstaCijene.Rows(0).Item("Ambalaza"),
                               StopaPoreza(mPorezId), StopaPP(mTableVrstaCijene.Rows(0).Item("PP")),
                               mTableVrstaCijene.Rows(0).Item("Popust"), 0,
                               CBool(IIf(Not mSUSPDV = 0, True, False)), CBool(IIf(btnOslobođenoPoreza.Tag = "0", False, True)), True)

                    '---PP
                    If mTableVrstaCijene.Rows(0).Item("PP") = 0 Then
                        '---PDV
                        If Not mSUSPDV = 0 Then
                            ' When PP is 0, a PDV row (VrstaPoreza 0) is written only if mSUSPDV
                            ' is nonzero and btnOslobođenoPoreza.Tag is "0"; otherwise this item
                            ' gets no tax row.
                            If btnOslobođenoPoreza.Tag = "0" Then
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & CInt(0) & "," & mPorezId &
                                               "," & Replace(CStr(mTableFinParametri.Rows(0).Item("Osnovica")), ",", ".") & "," & Replace(CStr(StopaPoreza(mPorezId)), ",", ".") & "," & Replace(CStr(mTableFinParametri.Rows(0).Item("IznosPDV")), ",", ".") & "," &
                                               IIf(mNeoporezivo, 1, 0) & ",'" & Replace(mNeoporeziv, "'", "''") & "')"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    Else
                        ' When PP is set, the PDV row follows the same two conditions. A PP row
                        ' (VrstaPoreza 1, rate from StopaPP, amount IznosPP) then follows for
                        ' every combination of mSUSPDV and exemption, because all three branches
                        ' below write the same statement.
                        If btnOslobođenoPoreza.Tag = "0" Then
                            If Not mSUSPDV = 0 Then
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & CInt(0) & "," & mPorezId &
                                               "," & Replace(CStr(mTableFinParametri.Rows(0).Item("Osnovica")), ",", ".") & "," & Replace(CStr(StopaPoreza(mPorezId)), ",", ".") & "," & Replace(CStr(mTableFinParametri.Rows(0).Item("IznosPDV")), ",", ".") & "," &
                                               IIf(mNeoporezivo, 1, 0) & ",'" & Replace(mNeoporeziv, "'", "''") & "')"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            End If
                        End If

                        If Not mSUSPDV = 0 Then
                            If btnOslobođenoPoreza.Tag = "0" Then
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & 1 & "," & mTableVrstaCijene.Rows(0).Item("PP") &
                                               "," & Replace(CStr(mTableFinParametri.Rows(0).Item("Osnovica")), ",", ".") & "," & Replace(CStr(StopaPP(mTableVrstaCijene.Rows(0).Item("PP"))), ",", ".") & "," & Replace(CStr(mTableFinParametri.Rows(0).Item("IznosPP")), ",", ".") & ",0,'')"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            Else
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & 1 & "," & mTableVrstaCijene.Rows(0).Item("PP") &
                                               "," & Replace(CStr(mTableFinParametri.Rows(0).Item("Osnovica")), ",", ".") & "," & Replace(CStr(StopaPP(mTableVrstaCijene.Rows(0).Item("PP"))), ",", ".") & "," & Replace(CStr(mTableFinParametri.Rows(0).Item("IznosPP")), ",", ".") & ",0,'')"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            End If
                        Else
                            mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & 1 & "," & mTableVrstaCijene.Rows(0).Item("PP") &
                                           "," & Replace(CStr(mTableFinParametri.Rows(0).Item("Osnovica")), ",", ".") & "," & Replace(CStr(StopaPP(mTableVrstaCijene.Rows(0).Item("PP"))), ",", ".") & "," & Replace(CStr(mTableFinParametri.Rows(0).Item("IznosPP")), ",", ".") & ",0,'')"
                            cmd.CommandText = mPolja
                            cmd.ExecuteNonQuery()
                        End If
                    End If

                Next
            Else
                ' The mKatalog path numbers the bill exactly like the main path. It builds
                ' mRedniBroj from the nudMT and nudBrKase controls instead of the MT and BrKase
                ' settings. It computes no ZKI, so the header's ZKI stays empty, and it asks for
                ' no keyboard text.
                If mKatalog = True Then
                    '---BrRacuna to se zapisuje u RacuniG
                    Dim mBroj As DataTable = SelectResult("SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & mPrviBroj & ")", False, Nothing)

                    If IsDBNull(mBroj.Rows(0).Item("Broj")) Then
                        mBrojRacuna = 1
                    Else
                        mBrojRacuna = mBroj.Rows(0).Item("Broj") + 1
                    End If

                    If (mBrojRacuna = 1 And mResetBrojaRacuna = False) Or (mBrojRacuna = 1 And myFiskalizirano) Or (mBrojRacuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                        Dim mtable2 As DataTable = SelectResult("SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & nudMT.Value & ") AND (Kasa = " & nudBrKase.Value & ") and (Godina=" & mPrviBroj & ")", False, Nothing)
                        If IsDBNull(mtable2.Rows(0).Item("Broj")) Then
                            mBrojRacuna = 1
                        Else
                            mBrojRacuna = mtable2.Rows(0).Item("Broj") + 1
                        End If
                    End If

                    mRedniBroj = CLng(Strings.Right(nudMT.Value, 3).ToString.PadLeft(3, "0") & Mid(CStr(mPrviBroj), 3, 2).ToString.PadLeft(2, "0") & Strings.Right(nudBrKase.Value, 3).ToString.PadLeft(3, "0") & mZadnjiZ.ToString.PadLeft(3, "0") & Strings.Right(CStr(mBrojRacuna), 7).ToString.PadLeft(7, "0"))
                    mPolja = "INSERT INTO RacuniG " &
                    "(Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust," &
                    "ZBO, Konobar,Loyalty,Tekst,IDOrg,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,TipGosta,Sank,ZKI,ParagonBrRacun,NazivStola,USusPDV,PDVOslID,Orderman,Kupac2,PDV2Dostava) " &
                    "VALUES (" & mPrviBroj &
                    "," & nudMT.Value &
                    "," & nudBrKase.Value &
                    "," & CStr(mZadnjiZ) &
                    "," & CStr(mBrojRacuna) &
                    ",'" & Format(mDatumZBO, "yyyy-MM-dd ") &
                    Format(DateTime.Now, "HH:mm:ss") &
                    "','" & Format(DateTime.Now, "HH:mm:ss") &
                    "'," & lblStol.Text &
                    ",'"

                    Dim mDatumPovrata As Date = DateTime.Now
                    mPolja = mPolja & Format(mDatumPovrata.Date, "yyyy-MM-dd") &
           "'," & CStr(myID) &
           "," & CStr(mIDKupac) &
           "," & CStr(mBrojR1) &
           ",0," & CStr(mBrojZBO) &
           "," & CStr(myID) &
           ",'" & btnLoyality.Tag & "','" & Replace(mPindzaRacuna, "'", "''") & "'," & mRedniBroj & "," &
           IIf(mDostava, 1, 0) & "," & IIf(mDostava, mNewIDDjelatnika, 0) & "," & btnOslobođenoPoreza.Tag & "," & Replace(CStr(mTecajEuraUKunu), ",", ".") & ",'" & mDrugaValuta & "','" & btnCentTipGosta.Tag.ToString & "'," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & mPorukaML & "','" & myParagonBlokRacun & "','" & Replace(mPoruka, "'", "''") & "'," & IIf(mSUSPDV = 0, 0, 1) & "," & mIDPDVOslobodjenje & ",0,'" & mAdresar & "'," & IIf(btnDostavaDrugiPorez.Tag = "1", 1, 0) & "); " &
                       "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

                    cmd.CommandText = mPolja

                    mIDRacunaNovi = CLng(cmd.ExecuteScalar())

                    ' An mKatalog bill gets a single payment row with amount 0, booked against the
                    ' payment ID chosen in the type loop, whatever the amounts in the payment
                    ' table.
                    mPolja = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra) VALUES (" & CStr(mIDRacunaNovi) & "," & CStr(mIDPlacanja) & "," & "0" & ",'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "',@p0)"
                    IzvrsiUpisPlacanja(cmd, mPolja, mRepkaKartica)

                    For i As Integer = 0 To dgvZaNaplatu.Rows.Count - 1
                        Dim mTableVrstaCijene As DataTable = SelectResult("Select * from Narudzbe WHERE(Narudzbe.MT=" & nudMT.Value & " and Narudzbe.Kasa=" & nudBrKase.Value & " and Narudzbe.Stol = " & lblStol.Text & " And Narudzbe.BrojNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("N1").Value & "And Narudzbe.BrStavke = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value & ")", False, Nothing)

                        '---update Naruđbe kuhinje
                        '---ažuriranje Narudžbe Cook
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then

                            mPolja = " UPDATE NarudzbeCook SET IDRacuna = " & mRedniBroj & " where IDRacuna = 0 and VrijemeKucanja <= '" &
                                                Format(mTableVrstaCijene.Rows(0).Item("VrijemeKucanja"), "yyyy-MM-dd HH:mm:ss") &
                                                "' and NarudzbeCook.MT = " & CStr(nudMT.Value) &
                                                " and NarudzbeCook.Kasa=" & CStr(nudBrKase.Value) &
                                                " and NarudzbeCook.Stol = " & lblStol.Text

                            cmd.CommandText = mPolja
                            cmd.ExecuteNonQuery()
                        End If

                        Dim mIDGostaPDV As Integer = mTableVrstaCijene.Rows(0).Item("gantner_id")
                        Dim mTableMenu As DataTable
                        If mTableVrstaCijene.Rows(0).Item("Vrsta") = 4 Then
                            mTableMenu = SelectResult("Select * from NarudzbeMenu where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol = " & lblStol.Text & " And BrojNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("N1").Value & " And BrStavkeNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value, False, Nothing)
                        Else
                            mTableMenu = Nothing
                        End If


                        ' Items are written with NC, MPC, Popust, Ambalaza and Iznos all 0.
                        ' Quantity, name, action, descriptions, operator and gantner_id are copied
                        ' as on the main path. Menu components and norm rows follow the same rules
                        ' as there.
                        mPolja = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5,IDOper,MalaPorcija,gantner_id) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & mTableVrstaCijene.Rows(0).Item("Vrsta") & "," & Replace(CStr(0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value), ",", ".") & ",0,0,0,0,'" &
                                    Replace(CStr(mTableVrstaCijene.Rows(0).Item("Naziv")), "'", " ") & "',0," & mTableVrstaCijene.Rows(0).Item("VrstaCijene") &
                                    ",'" & Replace(mTableVrstaCijene.Rows(0).Item("NazivAkcije") & "", "'", "''") & "'," & mTableVrstaCijene.Rows(0).Item("ID_HH") &
                                    ",'" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis1")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis2")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis3")), "'", "''") & "','" &
                                    Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis4")), "'", "''") & "','" & Replace(CStr(mTableVrstaCijene.Rows(0).Item("Opis5")), "'", "''") & "'," & mTableVrstaCijene.Rows(0).Item("IDKonobar") & "," & IIf(mTableVrstaCijene.Rows(0).Item("MalaPorcija"), 1, 0) & "," & mIDGostaPDV & ")"

                        cmd.CommandText = mPolja
                        cmd.ExecuteNonQuery()

                        If Not IsNothing(mTableMenu) Then
                            For s As Integer = 0 To mTableMenu.Rows.Count - 1
                                mPolja = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & mTableMenu.Rows(s).Item("BrStavkeMenu") & "," & mTableMenu.Rows(s).Item("Grupa") & "," & mTableMenu.Rows(s).Item("IDMenu") & "," & mTableMenu.Rows(s).Item("IDArtikla") & "," & Replace(CStr(mTableMenu.Rows(s).Item("Kolicina")), ",", ".") & "," & mTableMenu.Rows(s).Item("PDVID") & "," & mTableMenu.Rows(s).Item("PPID") & ")"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            Next
                        End If

                        If GetSetting(myEXEname, "Param", "RacuniBezNormativa", "0") = "0" Then
                            If mTableVrstaCijene.Rows(0).Item("Vrsta") <> 4 Then
                                Dim tableNorm As DataTable = DajNorm(CInt(nudMT.Value), mTableVrstaCijene.Rows(0).Item("IDArtikla"))
                                '---upis supernormativa - preko DB Trigger-a za potrebe obracuna stanja skladista
                                For m As Integer = 0 To tableNorm.Rows.Count - 1
                                    mPolja = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & Replace(CStr(IIf(IsNothing(mTableMenu), 0 + dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value)), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & tableNorm.Rows(m).Item("IDSastojka") & "," & Replace(CStr(0 + tableNorm.Rows(m).Item("NormativNeto")), ",", ".") & ",0)"
                                    cmd.CommandText = mPolja
                                    cmd.ExecuteNonQuery()
                                Next
                            Else
                                Dim tableNarMenu As DataTable = SelectResult(" select mnu.IDArtikla, mnu.kolicina," &
                                                                                "ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,ISNULL(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " &
                                                                                "from NarudzbeMenu mnu " &
                                                                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt " &
                                                                                "on mnu.IDArtikla=nmt.idartikla and nmt.mt=mnu.mt " &
                                                                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf " &
                                                                                "on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=mnu.mt and idartikla=mnu.idartikla) " &
                                                                                "where mnu.IDMenu = " & mTableVrstaCijene.Rows(0).Item("IDArtikla") &
                                                                                " and mnu.MT=" & nudMT.Value & " and mnu.Kasa=" & nudBrKase.Value &
                                                                                " and mnu.Stol=" & Convert.ToInt32(lblStol.Text) &
                                                                                " and mnu.BrojNarudzbe=" & dgvZaNaplatu.Rows(i).Cells("N1").Value &
                                                                                " and mnu.BrStavkeNarudzbe=" & mTableVrstaCijene.Rows(0).Item("BrStavke") &
                                                                                " order by mnu.IDArtikla", False, Nothing)
                                For m As Integer = 0 To tableNarMenu.Rows.Count - 1
                                    mPolja = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & CStr(mIDRacunaNovi) & "," & i + 1 & "," & Replace(CStr(tableNarMenu.Rows(m).Item("kolicina") * dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value), ",", ".") & "," & mTableVrstaCijene.Rows(0).Item("IDArtikla") & "," & tableNarMenu.Rows(m).Item("IDSastojka") & "," &
                                        Replace(CStr(0 + tableNarMenu.Rows(m).Item("NormativNeto")), ",", ".") & ",0)"
                                    cmd.CommandText = mPolja
                                    cmd.ExecuteNonQuery()
                                Next
                            End If
                        End If
                        ' For an mKatalog bill with btnOslobođenoPoreza.Tag "0", each item gets a
                        ' PDV row with Osnovica and IznosPoreza 0 and the rate of the order line's
                        ' PDV. When PP is set, a matching zero PP row follows. Nothing is written
                        ' for any other Tag.
                        If btnOslobođenoPoreza.Tag = "0" Then
                            Dim iznosPP As Decimal = 0

                            If mTableVrstaCijene.Rows(0).Item("PP") = 0 Then
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & CInt(0) & "," & mTableVrstaCijene.Rows(0).Item("PDV") &
                                           "," & 0 & "," & Replace(CStr(StopaPoreza(CInt(mTableVrstaCijene.Rows(0).Item("PDV")))), ",", ".") & "," & 0 & ")"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()

                            Else
                                iznosPP = 0
                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & CInt(0) & "," & mTableVrstaCijene.Rows(0).Item("PDV") &
                                           "," & 0 & "," & Replace(CStr(StopaPoreza(CInt(mTableVrstaCijene.Rows(0).Item("PDV")))), ",", ".") & "," & 0 & ")"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()

                                mPolja = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & CStr(mIDRacunaNovi) & "," & CInt(i + 1) & "," & CInt(1) & "," & mTableVrstaCijene.Rows(0).Item("PP") &
                                           "," & 0 & "," & Replace(CStr(StopaPP(CInt(mTableVrstaCijene.Rows(0).Item("PP")))), ",", ".") & "," & 0 & ")"
                                cmd.CommandText = mPolja
                                cmd.ExecuteNonQuery()
                            End If
                        End If

                    Next

                End If
            End If

            ' Paid lines are taken off the open order. When the same N1/RB1 pair still appears in
            ' dgvNaStolu, the billed Kolicina1 is subtracted from that Narudzbe row; otherwise the
            ' row is deleted. For example, an order line of 5 that still shows in dgvNaStolu, with
            ' 2 billed, is left at 3.
            Dim mParcijalnoPlacanjeBezRacuna As Boolean = False
            For i As Integer = 0 To dgvZaNaplatu.Rows.Count - 1
                mParcijalnoPlacanjeBezRacuna = False
                For y As Integer = 0 To dgvNaStolu.Rows.Count - 1
                    ' GoTo HHNew leaves the inner search at the first match, so each billed line
                    ' is reduced at most once. mParcijalnoPlacanjeBezRacuna is reset for each line
                    ' before the search.
                    If (dgvZaNaplatu.Rows(i).Cells("N1").Value = dgvNaStolu.Rows(y).Cells("N").Value) And (dgvZaNaplatu.Rows(i).Cells("RB1").Value = dgvNaStolu.Rows(y).Cells("RB").Value) Then

                        cmd.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina-" & Replace(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, ",", ".") & " where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol=" & lblStol.Text & " and BrojNarudzbe=" & dgvZaNaplatu.Rows(i).Cells("N1").Value & " and BrStavke = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value
                        cmd.ExecuteNonQuery()
                        mParcijalnoPlacanjeBezRacuna = True
                        GoTo HHNew
                    End If
                Next
HHNew:
                If mParcijalnoPlacanjeBezRacuna = False Then

                    mPolja = "Delete from Narudzbe WHERE MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol = " & lblStol.Text & " And BrojNarudzbe = " & dgvZaNaplatu.Rows(i).Cells("N1").Value & " And BrStavke = " & dgvZaNaplatu.Rows(i).Cells("RB1").Value
                    cmd.CommandText = mPolja
                    cmd.ExecuteNonQuery()

                End If
            Next

            ' The table's GostiPartneri rows are removed with the bill. StoloviNaziv, the table
            ' naming row read earlier, is removed only when dgvNaStolu is empty. An exception from
            ' that delete is swallowed and does not reach the rollback below.
            mPolja = "Delete from GostiPartneri WHERE MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol = " & lblStol.Text
            cmd.CommandText = mPolja
            cmd.ExecuteNonQuery()

            '---provjera i brisanje naziva stola
            Try
                If dgvNaStolu.RowCount = 0 Then
                    mPolja = "Delete from StoloviNaziv WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol = " & lblStol.Text
                    cmd.CommandText = mPolja
                    cmd.ExecuteNonQuery()
                End If
            Catch ex As Exception
            End Try


            ' After Commit, mTransaction is set to Nothing. This is how the catch block tells a
            ' committed bill from an uncommitted one. Commands created later with mTransaction run
            ' without a transaction.
            mTransaction.Commit()

            mTransaction = Nothing

            '---racunanje bodova kod Loyalty

            If btnLoyality.Tag <> "" Then
                ' Loyalty limits are checked only when the card's OIBKorisnika joins to an
                ' operator's OIB; the result goes into mDobioLoyaltyBodove.
                Dim table As DataTable = SelectResult("select LoyalityCard.OIBKorisnika, operateri.OIB from LoyalityCard inner join operateri on LoyalityCard.OIBKorisnika = Operateri.OIB where LoyalityCard.Kartica =" & "'" & btnLoyality.Tag & "'", False, Nothing)
                If table.Rows.Count > 0 Then
                    If table.Rows(0).Item("OibKorisnika") = table.Rows(0).Item("OIB") Then
                        mDobioLoyaltyBodove = loyality_limit_provjera(CStr(btnLoyality.Tag), 0, 1, 1, 0)
                    End If
                End If
            End If

            '---AUTOMATSKI ISPIS FISK RACUNA
            If myFiskalizirano And mParagonBlok Then

                ' Fiscal sending applies only to fiscalised payment types on a fiscalised
                ' register. myParagonBlok and myParagonBlokRacun are cleared first, after
                ' myParagonBlokRacun has already been written into the header's ParagonBrRacun.
                myParagonBlok = False
                myParagonBlokRacun = ""

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If read_opt(1, 212, False) = "1" Then
                        Dim mDatumIskljucenja As DateTime = Date.Now
                        ' With option 212 on, sending pauses for 15 minutes after a slow pass.
                        ' FiscalRacun is skipped while 15 minutes or fewer have passed since
                        ' _privremeno_iskljucena_fiskalizacija. Any pass through here lasting over
                        ' 5 seconds resets that timestamp to now. For example, a send that takes 8
                        ' seconds makes the bills of the next 15 minutes skip FiscalRacun.
                        If DateDiff(DateInterval.Minute, _privremeno_iskljucena_fiskalizacija, Date.Now) > 15 Then
                            FiscalRacun(mIDRacunaNovi, mPorukaML, False, False, mRedniBroj.ToString)
                        End If
                        If DateDiff(DateInterval.Second, mDatumIskljucenja, Date.Now) > 5 Then
                            _privremeno_iskljucena_fiskalizacija = Date.Now
                        End If
                    Else
                        ' Without option 212, every qualifying Drzava "0" bill is sent. Drzava "2"
                        ' uses FiscalRacunSLO instead, and other Drzava values send nothing here.
                        FiscalRacun(mIDRacunaNovi, mPorukaML, False, False, mRedniBroj.ToString)
                    End If
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    FiscalRacunSLO(mIDRacunaNovi, False)
                End If

            End If

            ' The note is asked for after commit and written with its own parameterised command.
            ' mTransaction is Nothing by then, so the update runs outside any transaction. A
            ' Nothing result from the form leaves Napomena unchanged.
            If GetSetting(myEXEname, "Param", "NapomenaNaRacunu", "0") = "1" Then
                Dim mCmd As New SqlCommand("", myConnection, mTransaction)
                Dim mTableNapomena As DataTable = Nothing

                mTableNapomena = frmNapomenaTrg.DodatniOpis(True, True, "NAPOMENA")
                If Not IsNothing(mTableNapomena) Then
                    mPolja = "UPDATE RacuniG SET Napomena=@Napomena where ID=" & mIDRacunaNovi
                    mCmd.CommandText = mPolja
                    mCmd.Parameters.AddWithValue("@Napomena", mTableNapomena.Rows(0).Item("Opis1") & "")
                    mCmd.ExecuteNonQuery()
                End If

            End If


        Catch ex As Exception
            ' A failure before Commit rolls back the whole bill and ends the method. A failure
            ' after Commit, in loyalty checks, fiscal sending or the note, finds mTransaction
            ' Nothing. It then only shows the message and lets the method carry on to loyalty
            ' bookkeeping and printing for the stored bill.
            Dim mVracenaTransakcija As Boolean = Not IsNothing(mTransaction)
            If mVracenaTransakcija Then
                mTransaction.Rollback()
            End If
            mTransaction = Nothing

            If Application.OpenForms.OfType(Of pnl_radim)().Any() Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If mVracenaTransakcija Then Exit Sub
        End Try

        ' Loyalty bookkeeping runs after the bill is stored, for the card in btnLoyality.Tag
        ' unless it is empty or "XX". SpremiLoyalityPromet records against the new bill ID,
        ' PribrojiLoyalityBodove gets the lblIznos amount, and UpdateRacuniGKodSkidanjaBodova runs
        ' for the bill. Each failure only shows a message and does not stop printing.
        If btnLoyality.Tag <> "" And btnLoyality.Tag <> "XX" And Not IsNothing(btnLoyality.Tag) Then
            If Not SpremiLoyalityPromet(mIDRacunaNovi, CStr(btnLoyality.Tag), False, "") Then
                Poruka(My.Resources.GREŠKA_PRI_SPREMANJU_LOYALITY_0)
                My.Application.DoEvents()
            End If

            If Not PribrojiLoyalityBodove(CStr(btnLoyality.Tag), CDec(lblIznos.Text)) Then
                Poruka(My.Resources.GREŠKA_PRI_LOYALITY_BODOVANJU)
                My.Application.DoEvents()
            End If

            UpdateRacuniGKodSkidanjaBodova(mIDRacunaNovi, CStr(btnLoyality.Tag), False)

        End If

        '---za odrodjenje broja primjeraka racuna 
        Dim mBrojPrimjeraka As Integer = 1
        ' The copy count follows the bill type fixed by the payment loop, which sets at most one
        ' of these flags; a bill without them uses BrojPrimjerakaRacuna. The setting string is
        ' converted to Integer on assignment.
        If (mVirman Or mHotel) Then
            mBrojPrimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1")
        ElseIf mJedanakroz Then
            mBrojPrimjeraka = GetSetting(myEXEname, "Param", "PrimjerakaVirmana", "1")
        ElseIf mKartica Then
            mBrojPrimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaKredKartica", "1")
        Else
            mBrojPrimjeraka = GetSetting(myEXEname, "Param", "BrojPrimjerakaRacuna", "1")
        End If
        '---odredjivanje forme ispisa
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            '---ispis FISKALNOG  RACUNA
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                ' A fiscal register (KasaPrebacena False) prints through the routine chosen by
                ' FiskalniPrinter, "0" to "7". These calls take no copy count, and any other value
                ' prints nothing.
                FiskalniIspisFiskalniRacun_0(mIDRacunaNovi, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                FiskalniIspisFiskalniRacun_1(mIDRacunaNovi, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                FiskalniIspisFiskalniRacun_2(mIDRacunaNovi, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                ' Printer type "3" handles mVirman bills differently. With
                ' RepkuIspisujNaNormalniPrinter "1" (the default), they print mBrojPrimjeraka
                ' times through IspisRačuna, passing the keyboard text only when
                ' btnStavkeDetaljno.Tag is "0". Otherwise they go once to
                ' FiskalniIspisFiskalniRacun_3.
                If mVirman = False Then
                    FiskalniIspisFiskalniRacun_3(mIDRacunaNovi, False, False)
                Else
                    If GetSetting(myEXEname, "Param", "RepkuIspisujNaNormalniPrinter", "1") = "1" Then
                        For n As Integer = 1 To mBrojPrimjeraka
                            If btnStavkeDetaljno.Tag = "0" Then
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, mPindzaRacuna, IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                            Else
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                            End If
                        Next
                    Else
                        FiskalniIspisFiskalniRacun_3(mIDRacunaNovi, False, False)
                    End If

                End If
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                FiskalniIspisFiskalniRacun_4(mIDRacunaNovi, False, False, "")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                FiskalniIspisFiskalniRacun_5(mIDRacunaNovi, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                FiskalniIspisFiskalniRacun_6(mIDRacunaNovi, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                FiskalniIspisFiskalniRacun_7(mIDRacunaNovi, False)
            End If

        Else
            If mHotel = True Then
                '---ispis racuna za Hotele
                For n As Integer = 1 To mBrojPrimjeraka
                    IspisRacunaHotel(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", False, False, False, False, False, False)
                Next
            ElseIf mKupac2 = True Then
                ' Without a fiscal register, bills that got a customer through the R1 button or
                ' exemption (mKupac2) print as A4 when IspisR1A4 is "1". Otherwise they print
                ' through IspisRačuna, whose last argument is True only when IspisR1A5 is "1".
                If GetSetting(myEXEname, "Param", "IspisR1A4", "0") = "1" Then
                    For n As Integer = 1 To mBrojPrimjeraka
                        IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), mIDRacunaNovi, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                    Next
                Else
                    If GetSetting(myEXEname, "Param", "IspisR1A5", "0") = "1" Then
                        For n As Integer = 1 To mBrojPrimjeraka
                            If btnStavkeDetaljno.Tag = "0" Then
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, mPindzaRacuna, IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, True)
                            Else
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, True)
                            End If
                        Next
                    Else
                        For n As Integer = 1 To mBrojPrimjeraka
                            If btnStavkeDetaljno.Tag = "0" Then
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, mPindzaRacuna, IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                            Else
                                IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                            End If
                        Next
                    End If
                End If
            Else
                ' Other bills print as A4 when IspisRacunaA4 or IspisRacunaApredlozak is "1".
                ' mJedanakroz bills are the exception and use IspisRačuna without the keyboard
                ' text in both cases. The fallback is IspisRačuna, with the keyboard text only
                ' when btnStavkeDetaljno.Tag is "0".
                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                    If mJedanakroz = True Then
                        For n As Integer = 1 To mBrojPrimjeraka
                            IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                        Next
                    Else
                        For n As Integer = 1 To mBrojPrimjeraka
                            IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), mIDRacunaNovi, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                        Next
                    End If
                ElseIf GetSetting(myEXEname, "Param", "IspisRacunaApredlozak", "0") = "1" Then
                    '---ispis Racuna u A4 u ispisnom predlosku
                    If mJedanakroz = True Then
                        For n As Integer = 1 To mBrojPrimjeraka
                            IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                        Next
                    Else
                        For n As Integer = 1 To mBrojPrimjeraka
                            IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), mIDRacunaNovi, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                        Next
                    End If
                Else
                    For n As Integer = 1 To mBrojPrimjeraka
                        If btnStavkeDetaljno.Tag = "0" Then
                            IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, mPindzaRacuna, IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                        Else
                            IspisRačuna(mIDRacunaNovi, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", IIf(mDostava, True, False), IIf(btnOslobođenoPoreza.Tag = "1", True, False), False, False, False, mKatalog, Nothing, False, False)
                        End If
                    Next
                End If
            End If
        End If


        mIznosGotovine = lblIznos.Text

        '---zatvaranje forme
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then

            ' For Drzava "1", a register switched to another MT and BrKase (KasaPrebacena) is
            ' switched back after the bill. The saved TmpMT and TmpBrKase become the active
            ' settings, the temporary keys are deleted, and messages, taxes, registers and options
            ' are reloaded. The restore is skipped while TmpMT is "0".
            If KasaPrebacena = True Then
                If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then

                    SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
                    SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))

                    DeleteSetting(myEXEname, "Param", "TmpMT")
                    DeleteSetting(myEXEname, "Param", "TmpBrKase")

                    InitPoruka()
                    InitPoreza()
                    InitKase(1)
                    InitOpcija()

                    KasaPrebacena = False

                End If
            End If

        End If

        If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
            Try

                Dim mCmd As New SqlCommand("", myConnection, mTransaction)
                Dim mTableNarudzbe As DataTable = Nothing
                mTableNarudzbe = SelectResult("Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and Stol=" & lblStol.Text, False, Nothing)

                ' On the graphical table plan, the table's Predracun flag is cleared once no
                ' Narudzbe rows remain, using the MT, BrKase and PodBrKase settings. mTransaction
                ' is Nothing here, so the update runs on its own, and errors are swallowed.
                If mTableNarudzbe.Rows.Count = 0 Then
                    mPolja = " UPDATE PlanStolovaS SET Predracun=0 where IDGlave in (Select ID from PlanStolovaG where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & ") and BrojStola=" & lblStol.Text

                    mCmd.CommandText = mPolja
                    mCmd.ExecuteNonQuery()
                End If
            Catch ex As Exception
            End Try

        End If

        ' PrijavaSvakiRacun returns to the login form. BezStolova reopens the register form with
        ' the same table number. Otherwise the table plan or frmStol, showing myName, is opened.
        ' Form.Close does not end the method, so the steps below still run.
        If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", False) = True Then
            frmLoginUGO.Show()
            Me.Close()
        Else
            If GetSetting(myEXEname, "Param", "BezStolova", False) = True Then
                frmKasaUgo_1024.lblStol.Text = lblStol.Text
                frmKasaUgo_1024.Show()

            Else
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    frmPlanStolova.Show()
                    Me.Close()
                Else
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                End If

            End If
        End If


        ' Option 238 other than "0" passes the new bill ID to
        ' Lunch_Posalji_Podatke_O_Prodanom_Menu. ProvjeriVerziju follows, after the navigation
        ' above.
        If read_opt(1, 238, False) <> "0" Then
            Lunch_Posalji_Podatke_O_Prodanom_Menu(mIDRacunaNovi, False)
        End If

        ProvjeriVerziju(True, False, False)

        ' This final Close also covers the BezStolova path, which opens the register form above
        ' without closing this one.
        Me.Close()


    End Sub

End Class
