' Re-issues the invoice selected in dgvGlave as a new invoice for a chosen customer, paid with the
' payment type whose Vrsta is 3, and then voids the original through Storno. Numbers are worked
' out first: the next BrRacuna, the next BrojR1, a composite number stored in IDOrg, and a ZKI
' when fiscalization applies. The header, lines, taxes, RacuniN, menu and ident rows are then
' copied under the new header ID inside one transaction on the shared myConnection and
' mTransaction. Only after the commit do Storno, fiscal submission, printing and Prikaz run, so a
' failure before the commit leaves the original untouched.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs a row selected in dgvGlave, because SelectedRows(0) is read with no check. Every
    ''' lookup before BeginTransaction only reads, so the early exits up to the customer and
    ''' payment-type checks leave the database unchanged.
    ''' </summary>
    Private Sub Virman()
        Dim lOperater As Integer
        Dim lBroj As Long
        Dim lZKI As String
        Dim lDatumZBO As Date
        Dim lIDPlacanja As Long
        Dim lIDVrstePlacanja As Long
        Dim myUpit As SqlClient.SqlCommand
        Dim myResult As DataTable
        Dim ResultIspis As DataTable
        Dim kupac As Long
        Dim ID1 As Long
        Dim myDatum As DateTime
        Dim AzurirajBrojac As Boolean
        Dim UpitString As String
        Dim IDStareRealizacije As Long
        Dim MyBroj As Long
        Dim MyVrsta As Integer
        Dim myIznos As Decimal
        Dim myBrRac As Long
        Dim lNoviZbo As Long
        ' Each of these counters drives exactly one of the copy loops below.
        Dim a As Integer, b As Integer, c As Integer, d As Integer, e As Integer, f As Integer


        ' Zero or negative amounts are refused before anything is read or written.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
            Exit Sub
        End If
        myUpit = New SqlClient.SqlCommand("", myConnection, mTransaction)

        UpitString = ""

        ' The registry flag ResetBrojaRacuna decides, together with the checks at the numbering
        ' step, whether a fresh RacuniG sequence may restart at 1.
        AzurirajBrojac = CBool(GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0"))
        ' lDatumZBO gives the year used for Godina, for the BrRacuna search, for myBrRac and for
        ' the date part of Datum.
        lDatumZBO = DatumZBO()
        lNoviZbo = ZBO(Year(DatumZBO()), CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
        kupac = 0
        lBroj = 0
        lZKI = ""
        ' myDatum is captured once, so the ZKI, Sat and DatumRacuna all carry the same moment.
        myDatum = Date.Now


        ID1 = CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
        ' A result of 0 from the customer search cancels the operation before the transaction
        ' exists.
        kupac = frmFindKupac.FindKupac(True, False)
        If kupac = 0 Then Exit Sub
        myResult = SelectResult("Select Operater from RacuniG where ID=" & CStr(ID1), False, Nothing)
        ' If the original header is missing, lOperater stays 0 and that value is written as both
        ' Operater and Konobar.
        If myResult.Rows.Count > 0 Then lOperater = CInt(myResult.Rows(0).Item("Operater"))

        myResult = SelectResult("Select IDPlacanja from RacuniP where ID=" & ID1, False, Nothing)
        ' The original must have at least one RacuniP row, otherwise the change is refused.
        If myResult.Rows.Count = 0 Then
            moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        lIDPlacanja = CLng(myResult.Rows(0).Item("IDPlacanja"))
        myResult = SelectResult("Select ID, Vrsta from VrstePlacanja where Vrsta=3", False, Nothing)

        If myResult.Rows.Count = 0 Then
            moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        lIDVrstePlacanja = CLng(myResult.Rows(0).Item("ID"))

        mTransaction = myConnection.BeginTransaction
        ' The command was built before the transaction began, so it is attached here; every
        ' ExecuteScalar and ExecuteNonQuery below runs inside it.
        myUpit.Transaction = mTransaction
        Try


            ' The next BrRacuna is the highest number for this MT, Kasa and ZBO year plus one. For
            ' example, a maximum of 41 gives 42, and no rows at all (MAX is NULL) gives 1.
            UpitString = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " + GetSetting(myEXEname, "Param", "MT", "0") + ") AND (Kasa = " + GetSetting(myEXEname, "Param", "BrKase", "0") + ") and (Godina=" & Year(lDatumZBO) & ")"
            myResult = SelectResult(UpitString, False, Nothing)
            If IsDBNull(myResult.Rows(0).Item("Broj")) Then
                myBroj = 1
            Else
                myBroj = myResult.Rows(0).Item("Broj") + 1
            End If


            ' A result of 1 means RacuniG has no invoice yet for this register and year. Unless
            ' counter reset is allowed, and the register is neither fiscalized nor set to Drzava
            ' "2", numbering continues from MprGlava instead. For example, if MprGlava's maximum
            ' is 17, myBroj becomes 18.
            If (myBroj = 1 And AzurirajBrojac = False) Or (myBroj = 1 And myFiskalizirano = True) Or (myBroj = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                UpitString = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " + GetSetting(myEXEname, "Param", "MT", "0") + ") AND (Kasa = " + GetSetting(myEXEname, "Param", "BrKase", "0") + ") and (Godina=" & Year(lDatumZBO) & ")"
                myResult = SelectResult(UpitString, False, Nothing)
                If IsDBNull(myResult.Rows(0).Item("Broj")) Then
                    myBroj = 1
                Else
                    myBroj = myResult.Rows(0).Item("Broj") + 1
                End If

            End If

            myResult = SelectResult("Select ID, Vrsta from VrstePlacanja where Vrsta=3", False, Nothing)

            If myResult.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            lIDVrstePlacanja = CLng(myResult.Rows(0).Item("ID"))
            MyVrsta = myResult.Rows(0).Item("Vrsta")
            If myResult.Rows(0).Item("Vrsta") = 3 Then
                ' BrojR1 is counted per MT and year across all registers, not per Kasa, and the
                ' year comes from ZBO_Datum for the MT. A NULL or 0 maximum in RacuniG falls back
                ' to MprGlava's maximum plus one, and to 1 if that is NULL too.
                myResult = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If IsDBNull(myResult.Rows(0).Item("R1")) Then
                    myResult = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(myResult.Rows(0).Item("R1")) Then
                        lBroj = 1
                    Else
                        lBroj = myResult.Rows(0).Item("R1") + 1
                    End If
                ElseIf myResult.Rows(0).Item("R1") = 0 Then
                    myResult = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(myResult.Rows(0).Item("R1")) Then
                        lBroj = 1
                    Else
                        lBroj = myResult.Rows(0).Item("R1") + 1
                    End If
                Else
                    lBroj = myResult.Rows(0).Item("R1") + 1
                End If
            Else
                If myResult.Rows(0).Item("Vrsta") = 2 Or myResult.Rows(0).Item("Vrsta") = 4 Or myResult.Rows(0).Item("Vrsta") = 5 Then
                    moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA & vbCrLf & vbCrLf & My.Resources.REPREZENTACIJA & vbCrLf & My.Resources.HOTEL & vbCrLf & My.Resources.PANSIONSKA_PREHRANA & vbCrLf & vbCrLf & My.Resources.NE_MOŽETE_ISPISATI_VIRMANSKI_R, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            End If

            ' Builds the number stored in IDOrg from the last 3 characters of MT, the 2-digit ZBO
            ' year, the last 3 of BrKase, Zadnji_Z + 1 and the last 7 of myBroj, each left-padded
            ' with '0'. For example, MT 5, a year ending in 24, BrKase 2, last Z 11 and myBroj 42
            ' give "005" "24" "002" "012" "0000042", which CLng turns into 5240020120000042.
            myBrRac = CLng(Strings.Right(CStr(GetSetting(myEXEname, "Param", "MT", "0")), 3).ToString.PadLeft(3, Chr(48)) & Mid(CStr(Year(lDatumZBO)), 3, 2).ToString.PadLeft(2, Chr(48)) & Strings.Right(CStr(GetSetting(myEXEname, "Param", "BrKase", "0")), 3).ToString.PadLeft(3, Chr(48)) & (Zadnji_Z(Year(lDatumZBO)) + 1).ToString.PadLeft(3, Chr(48)) & Strings.Right(CStr(myBroj), 7).ToString.PadLeft(7, Chr(48)))

            ' A ZKI is computed only for Drzava "0" when the register is fiscalized and the
            ' payment type is one that fiscalizes. The amount is passed formatted as "#,##0.00".
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                If myFiskalizirano = True And VrstaPlacanjaSeFiskalizira(lIDVrstePlacanja) Then
                    lZKI = ZKI(myDatum, myBroj, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(dgvGlave.SelectedRows(0).Cells("Iznos").Value), "#,##0.00"))
                    ' An empty ZKI rolls back before any insert has run, so nothing is written and
                    ' the original stays valid.
                    If lZKI = "" Then
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbCrLf & vbCrLf & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                End If
            End If

            ' The original header is re-read in full so its remaining columns can be copied into
            ' the new header.
            myResult = SelectResult("Select * from RacuniG where ID=" & CStr(ID1), False, Nothing)

            ' The date part comes from the ZBO date and the time part from myDatum, the ZKI's time.
            ' Z is the last Z + 1, like the one in myBrRac. Operater and Konobar both take the
            ' original operator.
            UpitString = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,StornoVezaID,ZKI,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) VALUES (" & Year(lDatumZBO) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & CStr(Zadnji_Z(Year(lDatumZBO)) + 1) & "," & myBroj & ",'" & Format(lDatumZBO, "yyyy-MM-dd ") & Format(myDatum, "HH:mm:ss") & "','" & Format(myDatum, "HH:mm:ss") & "'," & myResult.Rows(0).Item("Stol") & ",'" & Format(myDatum, "yyyy-MM-dd") & "'," & lOperater & "," & kupac & "," & lBroj & "," & Replace(myResult.Rows(0).Item("Popust"), ",", ".") & "," & lNoviZbo.ToString & "," & lOperater & ",'" & Replace(myResult.Rows(0).Item("Loyalty") & "", "'", "''") & "','" & Replace(myResult.Rows(0).Item("Tekst") & "", "'", "''") & "'," & CStr(myBrRac) & "," & IIf(CBool(myResult.Rows(0).Item("BezPoreza")) = True, "1", "0") & "," & GetSetting(myEXEname, "Param", "SankSkladiste", CStr(0)) & "," & myResult.Rows(0).Item("IDOrg") & ",'" & lZKI & "','" & Replace(myResult.Rows(0).Item("ParagonBrRacun") & "", "'", "''") & "','" & Replace(myResult.Rows(0).Item("NazivStola") & "", "'", "''") & "'," & IIf(CBool(myResult.Rows(0).Item("USusPDV")) = True, "1", "0") & ",'" & Replace(myResult.Rows(0).Item("IDPoziva") & "", "'", "''") & "'," & myResult.Rows(0).Item("LoyalityRucnoID") & "," & myResult.Rows(0).Item("PDVOslID") & "," & IIf(CBool(myResult.Rows(0).Item("Orderman")) = True, "1", "0") & "); " & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
            myUpit.CommandText = UpitString
            ' The INSERT ends with SELECT ... SCOPE_IDENTITY(), so ExecuteScalar returns the new
            ' header ID. That ID becomes the ID of every child row copied below. In that INSERT,
            ' StornoVezaID takes the original's IDOrg, IDOrg takes myBrRac, and Sank comes from
            ' the SankSkladiste setting.
            IDStareRealizacije = myUpit.ExecuteScalar


            myResult = SelectResult("Select * from RacuniS where ID=" & CStr(ID1), False, Nothing)

            For f = 0 To myResult.Rows.Count - 1

                ' Lines keep their BrStavke, as the tax, recipe, menu and ident rows below keep
                ' the BrStavke values they had on the original.
                UpitString = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos) VALUES (" & IDStareRealizacije & "," & myResult.Rows(f).Item("BrStavke") & "," & myResult.Rows(f).Item("IDArtikla") & "," & myResult.Rows(f).Item("Vrsta") & "," & Replace(CStr(0 + myResult.Rows(f).Item("Kolicina")), ",", ".") & "," & Replace(CStr(myResult.Rows(f).Item("NC")), ",", ".") & "," & Replace(CStr(0 + myResult.Rows(f).Item("MPC")), ",", ".") & "," & Replace(CStr(myResult.Rows(f).Item("Popust")), ",", ".") & "," & Replace(CStr(0 + myResult.Rows(f).Item("Ambalaza")), ",", ".") & ",'" & Replace(myResult.Rows(f).Item("NazivArtikla"), "'", " ") & "'," & Replace(CStr(0 + myResult.Rows(f).Item("Iznos")), ",", ".") & "," & myResult.Rows(f).Item("VrstaCijene") & ",'" & Replace(myResult.Rows(f).Item("NazivAkcije") & "", "'", "''") & "'," & Replace(CStr(myResult.Rows(f).Item("UkIznos")), ",", ".") & ")"
                ' Decimal values have commas replaced by dots so a comma-decimal culture still
                ' yields valid SQL numbers. In NazivArtikla, apostrophes become spaces instead of
                ' being doubled.
                myUpit.CommandText = UpitString

                myUpit.ExecuteNonQuery()
            Next

            ' The original's payments are summed into a single payment row. For example, payments
            ' of 30.00 and 20.50 become one RacuniP row of 50.50 with the Vrsta 3 payment type and
            ' the current time.
            myIznos = 0

            ResultIspis = SelectResult("Select ID from VrstePlacanja where Vrsta = 3", False, Nothing)
            myResult = SelectResult("Select * from RacuniP where ID=" & CStr(ID1), False, Nothing)

            For a = 0 To myResult.Rows.Count - 1
                myIznos = myIznos + myResult.Rows(a).Item("Iznos")
            Next

            ' ResultIspis.Rows(0) is read without a count check; a Vrsta 3 type was already found
            ' earlier in the method.
            UpitString = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (" & IDStareRealizacije & "," & ResultIspis.Rows(0).Item("ID") & "," & Replace(CStr(0 + myIznos), ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"

            myUpit.CommandText = UpitString
            myUpit.ExecuteNonQuery()

            ' Tax rows are copied with their BrStavke, so they still match the copied lines.
            ' Neoporezivo is written as 1 or 0.
            myResult = SelectResult("Select * from RacuniPorezi where ID=" & CStr(ID1), False, Nothing)
            For b = 0 To myResult.Rows.Count - 1
                UpitString = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES (" & IDStareRealizacije & "," & myResult.Rows(b).Item("BrStavke") & "," & Replace(CStr(myResult.Rows(b).Item("VrstaPoreza")), ",", ".") & "," & myResult.Rows(b).Item("PorezID") & "," & Replace(CStr(myResult.Rows(b).Item("Osnovica")), ",", ".") & "," & Replace(CStr(myResult.Rows(b).Item("Stopa")), ",", ".") & "," & Replace(CStr(0 + myResult.Rows(b).Item("IznosPoreza")), ",", ".") & "," & IIf(CBool(myResult.Rows(b).Item("Neoporezivo")), "1", "0") & ",'" & Replace(myResult.Rows(b).Item("NeoporNapomena") & "", "'", "''") & "')"
                myUpit.CommandText = UpitString
                myUpit.ExecuteNonQuery()
            Next
            ' RacuniN rows are copied unchanged apart from the new ID.
            myResult = SelectResult("Select * from RacuniN where ID=" & CStr(ID1), False, Nothing)
            For c = 0 To myResult.Rows.Count - 1
                UpitString = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" & IDStareRealizacije & "," & myResult.Rows(c).Item("BrStavke") & "," & Replace(CStr(0 + myResult.Rows(c).Item("Kolicina")), ",", ".") & "," & myResult.Rows(c).Item("IDArtikla") & "," & myResult.Rows(c).Item("IDSastojka") & "," & Replace(CStr(0 + myResult.Rows(c).Item("Normativ")), ",", ".") & "," & Replace(CStr(myResult.Rows(c).Item("NC")), ",", ".") & ")"

                myUpit.CommandText = UpitString
                myUpit.ExecuteNonQuery()

            Next



            ' Menu rows keep RBMenu, MenuGrupa and the tax IDs of the original.
            myResult = SelectResult("Select * from RacuniMenu where ID=" & CStr(ID1), False, Nothing)
            For d = 0 To myResult.Rows.Count - 1
                UpitString = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values(" & IDStareRealizacije & "," & myResult.Rows(d).Item("BrStavke") & "," & myResult.Rows(d).Item("RBMenu") & "," & myResult.Rows(d).Item("MenuGrupa") & "," & myResult.Rows(d).Item("IDMenu") & "," & myResult.Rows(d).Item("IDArtikla") & "," & Replace(CStr(myResult.Rows(d).Item("Kolicina")), ",", ".") & "," & myResult.Rows(d).Item("PDVID") & "," & myResult.Rows(d).Item("PPID") & ")"
                myUpit.CommandText = UpitString
                myUpit.ExecuteNonQuery()
            Next

            ' Ident rows keep their group and ident names, with apostrophes doubled for SQL.
            myResult = SelectResult("Select * from RacuniIdent where ID=" & CStr(ID1), False, Nothing)
            For e = 0 To myResult.Rows.Count - 1
                UpitString = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & "VALUES (" & IDStareRealizacije & "," & myResult.Rows(e).Item("BrStavke") & "," & myResult.Rows(e).Item("IDArtikla") & "," & myResult.Rows(e).Item("IDGrupe") & ",'" & Replace(myResult.Rows(e).Item("NazivGrupe"), "'", "''") & "'," & myResult.Rows(e).Item("IdentID") & ",'" & Replace(myResult.Rows(e).Item("NazivIdent"), "'", "''") & "')"
                myUpit.CommandText = UpitString
                myUpit.ExecuteNonQuery()
            Next

            ' All copies become visible together. Setting mTransaction to Nothing stops the Catch
            ' from rolling back a transaction that is already committed.
            mTransaction.Commit()
            mTransaction = Nothing
            ' The original is voided only once the invoice is stored, so an empty ZKI or a failed
            ' insert above leaves it standing.
            Storno(ID1, dgvGlave.SelectedRows(0).Cells("Iznos").Value, False, My.Resources.PROMJENA_VRSTE_PLAĆANJA_U_VIRM, Nothing, False)


            ' Fiscal submission happens only after the commit. Drzava "0" sends the ZKI and
            ' myBrRac through FiscalRacun, Drzava "2" uses FiscalRacunSLO, and any other value
            ' submits nothing.
            If myFiskalizirano = True And VrstaPlacanjaSeFiskalizira(lIDVrstePlacanja) Then
                myParagonBlok = False
                myParagonBlokRacun = ""
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    FiscalRacun(IDStareRealizacije, lZKI, False, False, myBrRac.ToString)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    FiscalRacunSLO(IDStareRealizacije, False)
                End If
            End If

            ' With PitajZaIspisKodPromjenePlacanjaIStorna set to "1" the user is asked before
            ' printing; with any other value the new invoice is printed without asking.
            If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS, My.Resources.Ispis_Virman, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    ' For the new invoice, the join finds the Vrsta 3 payment written above, so
                    ' Rows(0).Vrsta is 3 and IspisRačuna is used even when A4 printing is enabled.
                    myResult = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & CStr(IDStareRealizacije), False, Nothing)
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If myResult.Rows(0).Item("Vrsta") = 3 Then
                            IspisRačuna(IDStareRealizacije, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myResult.Rows(0).Item("Dostava"), myResult.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        Else
                            IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), IDStareRealizacije, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                        End If
                    Else
                        IspisRačuna(IDStareRealizacije, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myResult.Rows(0).Item("Dostava"), myResult.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    End If
                End If
            Else
                ' This is the same choice of print routine as the prompted branch, but without
                ' asking the user.
                myResult = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & CStr(IDStareRealizacije), False, Nothing)
                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                    If myResult.Rows(0).Item("Vrsta") = 3 Then
                        IspisRačuna(IDStareRealizacije, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myResult.Rows(0).Item("Dostava"), myResult.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    Else
                        IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), IDStareRealizacije, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                    End If
                Else
                    IspisRačuna(IDStareRealizacije, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", myResult.Rows(0).Item("Dostava"), myResult.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                End If
            End If

            ' Prikaz runs only when every step above completed; any exception skips it.
            Prikaz()
        Catch ex As Exception
            ' After the commit, mTransaction is Nothing. An error in Storno, fiscalization or
            ' printing therefore only shows a message and leaves the new invoice stored.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
End Class
