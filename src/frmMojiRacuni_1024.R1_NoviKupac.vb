' Reissues a selected receipt to a customer the user picks. The method copies the receipt's header
' and every detail row under a new number inside one transaction. It then cancels the original
' with Storno, fiscalises the copy when fiscalisation is on, and prints it. The grid supplies the
' source ID and amount. Payment kinds are checked, then the next receipt number and an 18-digit
' paragon number are built. RacuniG gets the new header, and SCOPE_IDENTITY returns its ID, to
' which RacuniS, RacuniP, RacuniPorezi, RacuniN, RacuniMenu and RacuniIdent rows are copied in
' turn. The method shares the form-level myConnection and mTransaction and the myFiskalizirano and
' paragon-block fields with the rest of the class.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DevExpress.Utils

Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a selected row in dgvGlave, because SelectedRows(0) is read before anything else is
    ''' checked.
    ''' </summary>
    Private Sub R1_NoviKupac()
        Dim mRac, mZ, mLoyalty As Long
        Dim mDatRac As Date
        Dim myCommand As SqlClient.SqlCommand
        Dim novibrracuna As Long
        Dim podaci As DataTable
        Dim mDelete As Boolean
        Dim mSQL As String
        Dim myNewRacID As Long
        Dim godina As Long
        Dim mParagonBroj As Long
        Dim mOperater As Integer
        Dim mResetZ As Boolean

        ' A receipt whose Iznos is 0 or below, for example -50, stops here before any query or
        ' transaction starts.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
            Exit Sub
        End If

        ' mTransaction may still be Nothing here. The command is rebound to the real transaction
        ' after BeginTransaction, before it runs anything.
        myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)

        mSQL = ""
        ' The registry string converts to Boolean, so "0" gives False. The flag only matters when
        ' the RacuniG count for the year starts from 1.
        mResetZ = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        mDatRac = DatumZBO()
        ' godina is the ZBO value stored in the header's ZBO position. It differs from the Godina
        ' value, which is just Year(mDatRac).
        godina = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))

        mRac = 0
        mZ = 0

        mLoyalty = 0

        mDelete = False

        ' Stays empty unless Drzava is "0" and fiscalisation is on, and an empty value is then
        ' written as the ZKI text.
        Dim ZKIString As String = ""
        ' This timestamp feeds the ZKI and is stored as the receipt's time (Sat, DatumRacuna and the
        ' time of Datum, whose date is mDatRac's), so the fiscalised time is the one signed.
        Dim SankDatumRacuna As DateTime = DateTime.Now

        ' Read once from the grid. racunID drives every copy query and the Storno call, and
        ' iznosRacuna feeds both the ZKI and Storno.
        Dim racunID As Long = CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
        Dim iznosRacuna As Decimal = CDec(dgvGlave.SelectedRows(0).Cells("Iznos").Value)

        '1. upamti ono sto treba za ovaj racun (dodaj u novi) i ponisti ovaj postojeci
        mLoyalty = 0
        ' mZ is the value written in the Kupac position. A result of 0 leaves before any
        ' transaction is opened, so nothing needs rolling back.
        mZ = frmFindKupac.FindKupac(False, False)
        If mZ = 0 Then Exit Sub

        ' Read outside the transaction. If the row is missing, mOperater stays 0, and it is
        ' written for both the Operater and Konobar values.
        podaci = SelectResult("Select Operater from RacuniG where ID=" & racunID, False, Nothing)
        If podaci.Rows.Count > 0 Then
            mOperater = podaci.Rows(0).Item("Operater")
        End If

        '2. uzmi podatke o novom racunu
        mTransaction = myConnection.BeginTransaction()
        ' A SqlCommand on a connection with an open local transaction must carry that transaction,
        ' or executing it throws.
        myCommand.Transaction = mTransaction

        Try
            ' The next number is MAX + 1 within this MT, cash register and year. A highest number
            ' of 41 gives 42, and no rows gives NULL, which becomes 1.
            mSQL = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG " & _
            "WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(mDatRac) & ")"
            podaci = SelectResult(mSQL, False, Nothing)
            If IsDBNull(podaci.Rows(0).Item("Broj")) Then novibrracuna = 1 Else novibrracuna = podaci.Rows(0).Item("Broj") + 1

            ' Only when RacuniG has nothing yet for the year can numbering continue from MprGlava.
            ' That happens when the reset flag is off, fiscalisation is on, or Drzava is "2". For
            ' example, an MprGlava maximum of 17 gives 18.
            If (novibrracuna = 1 And mResetZ = False) Or (novibrracuna = 1 And myFiskalizirano = True) Or (novibrracuna = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                mSQL = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava " & _
                "WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(mDatRac) & ")"
                podaci = SelectResult(mSQL, False, Nothing)
                podaci = SelectResult(mSQL, False, Nothing)
                If IsDBNull(podaci.Rows(0).Item("Broj")) Then novibrracuna = 1 Else novibrracuna = podaci.Rows(0).Item("Broj") + 1
            End If


            ' Lists each distinct payment type of the original, with its Vrsta kind from
            ' VrstePlacanja, so the checks below see every kind used.
            podaci = SelectResult("Select RacuniP.IDPlacanja,VrstePlacanja.Vrsta from RacuniP inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniP.ID = " & racunID & " group by RacuniP.IDPlacanja,VrstePlacanja.Vrsta", False, Nothing)

            ' A receipt with no payment rows is refused. Nothing has been inserted yet, so the
            ' rollback just closes the opened transaction.
            If podaci.Rows.Count = 0 Then
                mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.U_tablici_RacuniP_nema_vrste_p, My.Resources.GREŠKA_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' One payment row of kind 3, or of kind 2, 4 or 5, is enough to refuse the whole
            ' receipt, each with its own message.
            For i As Integer = 0 To podaci.Rows.Count - 1
                If podaci.Rows(i).Item("Vrsta") = 3 Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    moj_msgbox(My.Resources.RAČUN_JE_NAPLAĆEN_NA_VIRMAN & vbNewLine & vbNewLine & My.Resources.UKOLIKO_ŽELITE_MIJENJATI_PARTN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                If podaci.Rows(i).Item("Vrsta") = 2 Or podaci.Rows(i).Item("Vrsta") = 4 Or podaci.Rows(i).Item("Vrsta") = 5 Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA & vbNewLine & vbNewLine & My.Resources.REPREZENTACIJA & vbNewLine & My.Resources.HOTEL & vbNewLine & My.Resources.PANSIONSKA_PREHRANA & vbNewLine & vbNewLine & My.Resources.NE_MOŽETE_ISPISATI_R_1_RAČUN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Next

            ' Concatenates five zero-padded parts, with only Strings.Right cutting each part to
            ' its width. MT "12", year digits "37", register "1", Zadnji_Z = 4 and number 42 give
            ' "012"+"37"+"001"+"005"+"0000042". The Long then drops the leading zero, giving
            ' 12370010050000042.
            mParagonBroj = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(Year(mDatRac), 3, 2).ToString.PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & (Zadnji_Z(Year(mDatRac)) + 1).ToString.PadLeft(3, "0") & Strings.Right(novibrracuna, 7).ToString.PadLeft(7, "0")


            ' The ZKI is computed only for Drzava "0" with fiscalisation on. It takes the signing
            ' time, the new number, the location label, the register number and the amount
            ' formatted with two decimals in the current culture.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If myFiskalizirano Then
                    ZKIString = ZKI(SankDatumRacuna, novibrracuna, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(iznosRacuna), "#,##0.00"))
                    ' An empty ZKI aborts before the header insert, so no unsigned copy is stored.
                    If ZKIString = "" Then
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            End If

            ' Re-reads the original header as the source of the copied fields. Every Rows(0) below
            ' assumes this row exists.
            podaci = SelectResult("Select * from RacuniG where ID=" & racunID, False, Nothing)

            ' Values are matched to the column list purely by position. A column added to the list
            ' needs its value at the same place in VALUES. The batch ends with a SELECT on
            ' SCOPE_IDENTITY so that one round trip returns the new ID.
            mSQL = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna," & _
                                        "Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,ZKI,ParagonBrRacun,StornoVezaID,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) " & _
                       "VALUES (" & Year(mDatRac) & "," & _
                                    GetSetting(myEXEname, "Param", "MT", "0") & "," & _
                                    GetSetting(myEXEname, "Param", "BrKase", "0") & "," & _
                                    Zadnji_Z(Year(mDatRac)) + 1 & "," & _
                                    novibrracuna & "," & _
                                   "'" & Format(mDatRac, "yyyy-MM-dd ") & Format(SankDatumRacuna, "HH:mm:ss") & "','" & _
                                         Format(SankDatumRacuna, "HH:mm:ss") & "'," & _
                                   podaci.Rows(0).Item("Stol") & ",'" & _
                                         Format(SankDatumRacuna, "yyyy-MM-dd") & "'," & _
                                   mOperater & "," & _
                                   mZ & "," & _
                                   mLoyalty & "," & _
                                   Replace(podaci.Rows(0).Item("Popust"), ",", ".") & "," & _
                                   godina & "," & _
                                   mOperater & ",@Loyalty,@Tekst," & _
                                   mParagonBroj & "," & _
            IIf(podaci.Rows(0).Item("BezPoreza") = True, 1, 0) & "," & _
            GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",'" & _
            ZKIString & "',@ParagonBrRacun," & _
            podaci.Rows(0).Item("IDOrg") & ",@NazivStola," & _
                                       IIf(podaci.Rows(0).Item("USusPDV") = True, 1, 0) & ",@IDPoziva," & _
                                       podaci.Rows(0).Item("LoyalityRucnoID") & "," & _
                                       podaci.Rows(0).Item("PDVOslID") & "," & _
                                       IIf(podaci.Rows(0).Item("Orderman") = True, 1, 0) & "); " & _
                       "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
            ' The free-text fields go in as parameters. ToString turns a DBNull into an empty
            ' string, so a NULL in the original is copied as "".
            myCommand.CommandText = mSQL
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("@Loyalty", podaci.Rows(0).Item("Loyalty").ToString())
            myCommand.Parameters.AddWithValue("@Tekst", podaci.Rows(0).Item("Tekst").ToString())
            myCommand.Parameters.AddWithValue("@ParagonBrRacun", podaci.Rows(0).Item("ParagonBrRacun").ToString())
            myCommand.Parameters.AddWithValue("@NazivStola", podaci.Rows(0).Item("NazivStola").ToString())
            myCommand.Parameters.AddWithValue("@IDPoziva", podaci.Rows(0).Item("IDPoziva").ToString())

            ' SCOPE_IDENTITY is limited to this batch, so identities created by triggers in other
            ' scopes do not leak into myNewRacID.
            myNewRacID = myCommand.ExecuteScalar

            'RacuniS
            podaci = SelectResult("Select * from RacuniS where ID=" & racunID, False, Nothing)
            ' Decimal values are written as literals. Replacing the comma with a dot keeps a
            ' comma-decimal culture's "2,5" valid as the SQL literal 2.5.
            For i As Integer = 0 To podaci.Rows.Count - 1
                ' BrStavke is copied unchanged, as RacuniPorezi, RacuniN, RacuniMenu and
                ' RacuniIdent copy it, so those rows still match their items.
                mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos) " & _
                       "VALUES (" & myNewRacID & "," & _
                                    podaci.Rows(i).Item("BrStavke") & "," & _
                                    podaci.Rows(i).Item("IDArtikla") & "," & _
                                    podaci.Rows(i).Item("Vrsta") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("Kolicina"), ",", ".") & "," & _
                                    Replace(podaci.Rows(i).Item("NC"), ",", ".") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("MPC"), ",", ".") & "," & _
                                    Replace(podaci.Rows(i).Item("Popust"), ",", ".") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("Ambalaza"), ",", ".") & ",'" & _
                                    Replace(podaci.Rows(i).Item("NazivArtikla"), "'", " ") & "'," & _
                                    Replace(0 + podaci.Rows(i).Item("Iznos"), ",", ".") & "," & _
                                    podaci.Rows(i).Item("VrstaCijene") & ",@NazivAkcije," & _
                                    Replace(podaci.Rows(i).Item("UkIznos"), ",", ".") & ")"
                ' Apostrophes in NazivArtikla were turned into spaces above, while NazivAkcije
                ' goes as a parameter and keeps its text unchanged.
                myCommand.CommandText = mSQL
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@NazivAkcije", podaci.Rows(i).Item("NazivAkcije").ToString())
                myCommand.ExecuteNonQuery()
            Next

            'RacuniP
            podaci = SelectResult("Select * from RacuniP where ID=" & racunID, False, Nothing)
            For i As Integer = 0 To podaci.Rows.Count - 1
                ' The payment Datum is set to the current time rather than copied. The amount and
                ' payment type come from the original row.
                mSQL = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) VALUES (" & myNewRacID & "," & _
                        podaci.Rows(i).Item("IDPlacanja") & "," & _
                        Replace(0 + podaci.Rows(i).Item("Iznos"), ",", ".") & "," & _
                       "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'" & "," & _
                       "@Sifra,@BrojKartice,@BrojPotvrde,@BrojOdobrenja,@BrojRata,@Odgoda)"
                myCommand.CommandText = mSQL
                ' Clearing first matters because the same command carried the @NazivAkcije
                ' parameter from the item loop.
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@Sifra", podaci.Rows(i).Item("Sifra").ToString())
                myCommand.Parameters.AddWithValue("@BrojKartice", podaci.Rows(i).Item("BrojKartice").ToString())
                myCommand.Parameters.AddWithValue("@BrojPotvrde", podaci.Rows(i).Item("BrojPotvrde").ToString())
                myCommand.Parameters.AddWithValue("@BrojOdobrenja", podaci.Rows(i).Item("BrojOdobrenja").ToString())
                myCommand.Parameters.AddWithValue("@BrojRata", podaci.Rows(i).Item("BrojRata").ToString())
                myCommand.Parameters.AddWithValue("@Odgoda", podaci.Rows(i).Item("Odgoda").ToString())
                myCommand.ExecuteNonQuery()
            Next

            'RacuniPorezi
            podaci = SelectResult("Select * from RacuniPorezi where ID=" & racunID, False, Nothing)
            ' Tax rows keep their BrStavke, so each tax line stays attached to the same copied
            ' item.
            For i As Integer = 0 To podaci.Rows.Count - 1
                mSQL = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " & _
                       "VALUES (" & myNewRacID & "," & _
                                    podaci.Rows(i).Item("BrStavke") & "," & _
                                    podaci.Rows(i).Item("VrstaPoreza") & "," & _
                                    podaci.Rows(i).Item("PorezID") & "," & _
                                    Replace(podaci.Rows(i).Item("Osnovica"), ",", ".") & "," & _
                                    Replace(podaci.Rows(i).Item("Stopa"), ",", ".") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("IznosPoreza"), ",", ".") & "," & _
                                    IIf(podaci.Rows(i).Item("Neoporezivo") = True, 1, 0) & ",@NeoporNapomena)"
                ' Neoporezivo is written as 1 or 0 from its Boolean value, and only the note goes
                ' as a parameter.
                myCommand.CommandText = mSQL
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@NeoporNapomena", podaci.Rows(i).Item("NeoporNapomena").ToString())
                myCommand.ExecuteNonQuery()
                myCommand.Parameters.Clear()
            Next

            'RacuniN
            podaci = SelectResult("Select * from RacuniN where ID=" & racunID, False, Nothing)
            ' This statement uses no parameters. Any left on the command from an earlier loop are
            ' not referenced by this SQL.
            For i As Integer = 0 To podaci.Rows.Count - 1
                mSQL = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                       "VALUES (" & myNewRacID & "," & _
                                    podaci.Rows(i).Item("BrStavke") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("Kolicina"), ",", ".") & "," & _
                                    podaci.Rows(i).Item("IDArtikla") & "," & _
                                    podaci.Rows(i).Item("IDSastojka") & "," & _
                                    Replace(0 + podaci.Rows(i).Item("Normativ"), ",", ".") & "," & _
                                    Replace(podaci.Rows(i).Item("NC"), ",", ".") & ")"
                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()
            Next


            'RacuniMenu
            podaci = SelectResult("Select * from RacuniMenu where ID=" & racunID, False, Nothing)
            ' Menu rows are copied field for field. Kolicina gets the same comma-to-dot conversion
            ' as other decimals.
            For i As Integer = 0 To podaci.Rows.Count - 1
                mSQL = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " & _
                       "values(" & myNewRacID & "," & _
                                podaci.Rows(i).Item("BrStavke") & "," & _
                                podaci.Rows(i).Item("RBMenu") & "," & _
                                podaci.Rows(i).Item("MenuGrupa") & "," & _
                                podaci.Rows(i).Item("IDMenu") & "," & _
                                podaci.Rows(i).Item("IDArtikla") & "," & _
                                Replace(podaci.Rows(i).Item("Kolicina"), ",", ".") & "," & _
                                podaci.Rows(i).Item("PDVID") & "," & _
                                podaci.Rows(i).Item("PPID") & ")"
                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()
            Next

            'RacuniIdent
            podaci = SelectResult("Select * from RacuniIdent where ID=" & racunID, False, Nothing)
            ' Here apostrophes are doubled rather than replaced, so a group name O'Neil is stored
            ' as written: 'O''Neil' in SQL keeps the apostrophe.
            For i As Integer = 0 To podaci.Rows.Count - 1
                mSQL = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & _
                       "VALUES (" & myNewRacID & "," & _
                                    podaci.Rows(i).Item("BrStavke") & "," & _
                                    podaci.Rows(i).Item("IDArtikla") & "," & _
                                    podaci.Rows(i).Item("IDGrupe") & ",'" & _
                                   Replace(podaci.Rows(i).Item("NazivGrupe"), "'", "''") & "'" & "," & _
                                    podaci.Rows(i).Item("IdentID") & ",'" & _
                                   Replace(podaci.Rows(i).Item("NazivIdent"), "'", "''") & "')"
                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()
            Next

            ' Clearing mTransaction after Commit means that if Storno, fiscalisation or printing
            ' throws, the Catch does not try to roll back an already committed copy.
            mTransaction.Commit()
            mTransaction = Nothing
            ' Storno cancels the original only once the new receipt is stored, so an empty ZKI or a
            ' failed insert above leaves the original standing.
            Storno(racunID, iznosRacuna, False, "", Nothing, False)


            ' Fiscalisation runs after Commit, so it works on the stored row looked up by
            ' myNewRacID.
            If myFiskalizirano Then
                'sad će bit ovo sve 3 fis. varijante R1 -a, jer će one ove umjetno napravljene račune obrađivat kao nove račune. 
                myParagonBlok = False
                myParagonBlokRacun = ""
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    ' Drzava "0" passes the ZKI computed earlier and the paragon number as text.
                    ' Drzava "2" uses its own routine, and any other value gets no fiscal call.
                    FiscalRacun(myNewRacID, ZKIString, False, False, mParagonBroj.ToString)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    FiscalRacunSLO(myNewRacID, False)
                End If
            End If
            ' With the setting "1", the user decides whether to print. With any other value, the
            ' copy is printed without asking.
            If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                Dim IspisRacuna As Boolean
                IspisRacuna = (moj_msgbox(My.Resources.ŽELITE_LI_ISPIS, My.Resources.Ispis_R1_račun, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes)
                If IspisRacuna = True Then
                    ' This join returns one row per payment, and only the first row's Vrsta,
                    ' Dostava and BezPoreza choose the print path.
                    podaci = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & myNewRacID, False, Nothing)
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then           'ISPIS FISKALIZIRANIH RAČUNA NA A4
                        ' In A4 mode, a first payment of kind 3 still goes through IspisRačuna,
                        ' and any other kind is printed with IspisRacunaA4.
                        If podaci.Rows(0).Item("Vrsta") = 3 Then
                            IspisRačuna(myNewRacID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", podaci.Rows(0).Item("Dostava"), podaci.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        Else
                            IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), myNewRacID, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                        End If
                    Else
                        IspisRačuna(myNewRacID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", podaci.Rows(0).Item("Dostava"), podaci.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    End If
                End If
            Else
                ' Same query and branching as the prompted path, taken when no question is asked.
                podaci = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & myNewRacID, False, Nothing)
                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then           'ISPIS FISKALIZIRANIH RAČUNA NA A4
                    If podaci.Rows(0).Item("Vrsta") = 3 Then
                        IspisRačuna(myNewRacID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", podaci.Rows(0).Item("Dostava"), podaci.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    Else
                        IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), myNewRacID, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                    End If
                Else
                    IspisRačuna(myNewRacID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", podaci.Rows(0).Item("Dostava"), podaci.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
            End If

            ' Runs only when every step above succeeded, because an exception jumps to the Catch
            ' and skips it.
            Prikaz()
        Catch ex As Exception
            ' Rolls back only a transaction still open, so failures before the commit undo every
            ' copied row. The exception text is shown to the user.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
