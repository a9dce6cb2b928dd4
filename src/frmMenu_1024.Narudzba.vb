' Adds one article as a new line of the open order shown on this form, then refreshes the order
' display and the pole display. The Narudzba sub first runs checks outside any transaction: stock,
' calculation and norm for articles of type 4 or 22, and the PolaPola flag. It then opens a
' transaction on the shared myConnection and stores it in mTransaction. Inside it, the sub works
' out the line number and price, collects menu parts, descriptions and options, and inserts the
' rows. Every cancel inside the transaction rolls back and clears mTransaction. After the commit,
' the sub sets cbtnMalaPorcija, resets the PolaPola mode and rewrites the new line's Stolica.
Imports SmartPOS.modPCKasa
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Media

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

#Region "Narudzba"

    Private Sub Narudzba(ByVal IDArtikla As Long)
        ' The quantity checked against stock matches the quantity inserted later: 0.5 while
        ' fnPolPol is set, otherwise 1. A False result stops the sub before any database write.
        If ImaNaZalihi(IIf(fnPolPol = True, 0.5, 1), IDArtikla) = False Then
            Exit Sub
        End If
        Dim iDatum1 As DateTime = Nothing
        Dim iDatum2 As DateTime = Nothing
        iDatum1 = Date.Now
        Dim IDOpcije1 As Integer
        Dim IDOpcije2 As Integer
        Dim IDOpcije3 As Integer
        Dim IDOpcije4 As Integer
        Dim IDOpcije5 As Integer
        Dim Vrsta As Integer
        Dim dt_menu As DataTable = Nothing
        Dim menu As DataTable = Nothing
        Dim Cijena As Decimal = 0
        Dim ispravna_cijena As Decimal = 0
        Dim dodatni_opis As String = ""
        Dim NarudzbaID As Long = 0
        Dim dt_dodatni_opis As DataTable = Nothing
        Dim Opis1 As String = ""
        Dim Opis2 As String = ""
        Dim Opis3 As String = ""
        Dim Opis4 As String = ""
        Dim Opis5 As String = ""
        ' bon and povratnaglava come from the ArtikliBON and ArtikliPOVRAT columns. Either one
        ' makes every inserted quantity negative, on the order line and on the menu part rows
        ' alike.
        Dim bon As Boolean = 0
        Dim povratnaglava As Boolean = 0
        'mora se provjeriti da li je artikl bez definiranih normativa
        'da se nemože narudžbom na kasi narediti artikl

        'provjeri je li artikl bez kalkulacije za MT koji je u setingsima
        Try
            Dim dt_MT As DataTable = Nothing
            ' This check runs before the transaction, so an early exit here has nothing to roll
            ' back. Only articles of type 22 are checked; a missing Artikli row skips the check.
            dt_MT = SelectResult("Select Vrsta from Artikli where ID=" & IDArtikla, False, Nothing)
            If dt_MT.Rows.Count > 0 Then
                If dt_MT.Rows(0).Item("Vrsta") = 22 Then
                    Dim dtMT1 As DataTable
                    ' Only the first norm row for the till's MT setting is used. Its IDSastojka is
                    ' the ingredient whose last price must exist.
                    dtMT1 = DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), IDArtikla)
                    If dtMT1.Rows.Count > 0 Then
                        Dim dtMat As DataTable
                        ' The price is looked up as of the end of today ("yyyy-MM-dd 23:59:59"),
                        ' so a calculation dated later today still counts.
                        dtMat = ZadnjaMpcTRG(GetSetting(myEXEname, "Param", "MT", "0"), Format(Now, "yyyy-MM-dd 23:59:59"), dtMT1.Rows(0).Item("IDSastojka"), Nothing)
                        If dtMat.Rows.Count = 0 Then
                            moj_msgbox(My.Resources.Resources.ARTIKL_NEMA_DEFINIRANU_KALKULA, My.Resources.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Else
                        moj_msgbox(My.Resources.Resources.ARTIKL_NEMA_DEFINIRANI_NORMATI, My.Resources.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                End If
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.Resources.GREŠKA_PRI_PROVJERI_KALKULACIJ & vbNewLine & vbNewLine & ex.Message, My.Resources.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        'provjeri dali je artikl POLA POLA
        Try
            ' The check runs only in PolaPola mode. An article with no Artikli_Dodatno row passes;
            ' a row with PolaPola = 0 blocks it.
            If fnPolPol = True Then
                Dim dt_PPC1 As DataTable
                dt_PPC1 = SelectResult("Select PolaPola from Artikli_Dodatno where IDArtikla=" & IDArtikla, False, Nothing)
                If dt_PPC1.Rows.Count > 0 Then
                    If dt_PPC1.Rows(0).Item("PolaPola") = 0 Then
                        Poruka(My.Resources.Resources.ARTIKL_NIJE_DEFINIRAN_KAO_POLA)
                        ' DoEvents handles pending window messages before the sub returns.
                        My.Application.DoEvents()
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.Resources.GREŠKA_PRI_PROVJERI_ARTIKLA_PO & vbNewLine & vbNewLine & ex.Message, My.Resources.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        Dim myCommand As New SqlCommand("", myConnection, mTransaction)

        ' From here on, every exit path either commits or calls Rollback and sets mTransaction to
        ' Nothing. Other code reading mTransaction therefore finds Nothing once this sub has
        ' finished.
        mTransaction = myConnection.BeginTransaction

        myCommand.Transaction = mTransaction
        Try
            Dim BrStavke As Integer
            Dim select_str As String = "Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text
            menu = SelectResult(select_str, False, Nothing)
            ' MAX over no rows returns one row holding DBNull, so the first line of an order gets
            ' 1. If the current lines go up to 3, the new line gets 4.
            If IsDBNull(menu.Rows(0).Item("MaxBr")) Then
                BrStavke = 1
            Else
                BrStavke = menu.Rows(0).Item("MaxBr") + 1
            End If
            ' Field positions in the semicolon list from NadjiCijenu, as used below: 0 price, 1
            ' VrstaCijene, 2 ID_HH, 3 Popust, 4 NazivAkcije, 5 the open-price flag compared with
            ' "True". Split replaces the declared array, so its length is whatever NadjiCijenu
            ' returns. A missing field raises an exception, and the Catch block turns it into a
            ' rollback.
            Dim ispravna_cijena_array(5) As Object 'niz preko kojeg se prima cijena
            ispravna_cijena_array = Split(NadjiCijenu(IDArtikla, False, False, False), ";")
            ' A zero list price is refused only when both the Cent and PrikaziArtikleSCijenomNula
            ' settings are "0"; otherwise zero-priced articles can be ordered.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
                If GetSetting(myEXEname, "Param", "PrikaziArtikleSCijenomNula", "0") = "0" Then
                    If ispravna_cijena_array(0) = 0 Then
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        Poruka(My.Resources.Resources.ZA_ARTIKL_NIJE_DOZVOLJENA_PROD)
                        Exit Sub
                    End If
                End If
            End If
            ' This row of Artikli is the source for name, type, printer, tax, packaging and option
            ' groups in every insert below.
            menu = SelectResult("Select * from Artikli where ID=" & IDArtikla, False, Nothing)
            Vrsta = menu.Rows(0).Item("Vrsta")
            bon = menu.Rows(0).Item("ArtikliBON")
            povratnaglava = menu.Rows(0).Item("ArtikliPOVRAT")
            ' Only type 4 articles get menu parts; for every other type dt_menu stays Nothing and
            ' no NarudzbeMenu rows are written.
            If Vrsta = 4 Then

                ' MenuDesigner rows with a non-zero Grupa mean the parts must be chosen, so the
                ' selection form is opened. Otherwise all parts are fixed and read directly.
                dt_menu = SelectResult("Select * from MenuDesigner where IDMenu=" & IDArtikla & " and Grupa <> 0", False, Nothing)
                If dt_menu.Rows.Count > 0 Then

                    If read_opt(1, 201, False) = "1" Then
                        dt_menu = frmFindAtiklIzMenua.FindMenu(IDArtikla, menu.Rows(0).Item("Naziv"))
                    Else

                        dt_menu = frmFindAtiklIzMenua.FindMenu(IDArtikla, menu.Rows(0).Item("Naziv"))
                    End If
                Else
                    ' The join with Artikli supplies each part's own Porez and PP as PDVID and
                    ' PPID, the column names the NarudzbeMenu insert expects.
                    dt_menu = SelectResult("Select IDMenu,IDArtikla,Kolicina,Grupa,Porez as PDVID, PP as PPID from MenuDesigner INNER JOIN Artikli ON Menudesigner.IDArtikla=Artikli.ID where MenuDesigner.IDMenu=" & IDArtikla, False, Nothing)
                End If
                ' Nothing here means the part selection returned no table, so the whole line is
                ' abandoned.
                If IsNothing(dt_menu) Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Sub
                End If

            End If
            ' The price is decided in this order. Type 22 always takes the list price. So does any
            ' article when OtvorenaCijenaNaknadno is "1", or when permission 310 is not granted
            ' for myID. Only otherwise, and only when field 5 is "True", the operator types a
            ' price, with the list price offered as the default.
            If Vrsta <> 22 Then
                If GetSetting(myEXEname, "Param", "OtvorenaCijenaNaknadno", "0") = "1" Then
                    Cijena = ispravna_cijena_array(0)
                ElseIf DozvolaOK(310, myID, False) = False Then
                    Cijena = ispravna_cijena_array(0)
                Else
                    If ispravna_cijena_array(5) = "True" Then
                        Cijena = frmKolicina.Num(True, My.Resources.Resources.OTVORENA_CIJENA0, False, 0, False, False, False, -1, ispravna_cijena_array(0), False)
                        ' A typed price of 0 cancels the line unless
                        ' DozvoliIznosNulaKodOtvoreneCijene is "1".
                        If GetSetting(myEXEname, "Param", "DozvoliIznosNulaKodOtvoreneCijene", "0") = "0" Then
                            If Cijena = 0 Then
                                mTransaction.Rollback()
                                mTransaction = Nothing
                                Exit Sub
                            End If
                        End If
                    Else
                        Cijena = ispravna_cijena_array(0)
                    End If
                End If
            Else
                Cijena = ispravna_cijena_array(0)
            End If


            Dim obvezna_registracija_medija As Boolean = False
            Dim dt_obvezna_registracija_medija As DataTable = Nothing
            ' Both flags come from Artikli_Dodatno. With no row, no descriptions are asked for and
            ' media registration is not required.
            dt_obvezna_registracija_medija = SelectResult("Select obavezna_registracija_medija, OtvoreniOpis from Artikli_Dodatno where IDArtikla=" & IDArtikla, False, Nothing)
            If dt_obvezna_registracija_medija.Rows.Count > 0 Then
                If dt_obvezna_registracija_medija.Rows(0).Item("OtvoreniOpis") = True Then
                    ' If the description form returns Nothing, the line still goes ahead with the
                    ' five Opis fields left empty; only the form's first row is read.
                    dt_dodatni_opis = frmNapomenaTrg.DodatniOpis(True, False, "")
                    If Not IsNothing(dt_dodatni_opis) Then
                        Opis1 = dt_dodatni_opis.Rows(0).Item("Opis1")
                        Opis2 = dt_dodatni_opis.Rows(0).Item("Opis2")
                        Opis3 = dt_dodatni_opis.Rows(0).Item("Opis3")
                        Opis4 = dt_dodatni_opis.Rows(0).Item("Opis4")
                        Opis5 = dt_dodatni_opis.Rows(0).Item("Opis5")
                    End If
                End If
                obvezna_registracija_medija = dt_obvezna_registracija_medija.Rows(0).Item("obavezna_registracija_medija")
            End If


            ' The article name is kept for the pole display after the commit.
            dodatni_opis = menu.Rows(0).Item("Naziv")
            'ako je settings direktno prikazuje opcije kao i prije 
            If GetSetting(myEXEname, "Param", "NePrikazujOpcijeArtikala", "0") = "0" Then
                If menu.Rows(0).Item("ObvezneOpcije") = True Then
                    If menu.Rows(0).Item("Opcija1") <> 0 Then
                        IDOpcije1 = frmProsireneOpcije.IDOpcije(menu.Rows(0).Item("Opcija1"))
                        If IDOpcije1 = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If

                    If menu.Rows(0).Item("Opcija2") <> 0 Then
                        IDOpcije2 = frmProsireneOpcije.IDOpcije(menu.Rows(0).Item("Opcija2"))
                        If IDOpcije2 = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If

                    If menu.Rows(0).Item("Opcija3") <> 0 Then
                        IDOpcije3 = frmProsireneOpcije.IDOpcije(menu.Rows(0).Item("Opcija3"))
                        If IDOpcije3 = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If

                    If menu.Rows(0).Item("Opcija4") <> 0 Then
                        IDOpcije4 = frmProsireneOpcije.IDOpcije(menu.Rows(0).Item("Opcija4"))
                        If IDOpcije4 = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If

                    If menu.Rows(0).Item("Opcija5") <> 0 Then
                        IDOpcije5 = frmProsireneOpcije.IDOpcije(menu.Rows(0).Item("Opcija5"))
                        If IDOpcije5 = 0 Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' The chosen price is the default; the PolaPola branch below may replace it.
            ispravna_cijena = Cijena

            'upis u Narudzbe
            Dim str As String
            If fnPolPol = True Then
                If GetSetting(myEXEname, "Param", "PolaPolaPoSkupljoj", "0") = "1" Then
                    Dim dt_provjera_cijene As DataTable = Nothing
                    ' Adding 0.0 to the setting and label text forces numeric conversion, so the
                    ' values are written as numbers. Text that is not numeric throws, and the
                    ' Catch rolls back. Sorting by BrStavke descending makes row 0 the latest line
                    ' on the same seat.
                    dt_provjera_cijene = SelectResult("Select ID,Cijena from Narudzbe where MT=" & 0.0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0.0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0.0 + lblStol.Text & " and BrojNarudzbe=" & 0.0 + lblNarudzba.Text & " and Stolica=" & 0.0 + lblStolica.Text & " order by BrStavke DESC", False, Nothing)
                    If dt_provjera_cijene.Rows.Count > 0 Then
                        ' Both halves end up at the higher price. With the previous half at 12.00
                        ' and this one at 10.00, the new line is stored at 12.00. With this one at
                        ' 15.00, the previous line is updated to 15.00 in both tables, and the new
                        ' line also gets 15.00.
                        If dt_provjera_cijene.Rows(0).Item("Cijena") > Cijena Then
                            ispravna_cijena = dt_provjera_cijene.Rows(0).Item("Cijena")
                        Else
                            ' Replace swaps the decimal comma for a dot so SQL reads the number,
                            ' e.g. 12,50 becomes 12.50. NarudzbeCook rows share the Narudzbe ID,
                            ' which is why one ID updates both tables.
                            str = "UPDATE Narudzbe SET Cijena=" & Replace(Cijena, ",", ".") & " where ID=" & dt_provjera_cijene.Rows(0).Item("ID")
                            myCommand.CommandText = str
                            myCommand.ExecuteNonQuery()

                            str = "UPDATE NarudzbeCook SET Cijena=" & Replace(Cijena, ",", ".") & " where ID=" & dt_provjera_cijene.Rows(0).Item("ID")
                            myCommand.CommandText = str
                            myCommand.ExecuteNonQuery()

                            ispravna_cijena = Cijena
                        End If
                    End If
                Else
                    ispravna_cijena = Cijena
                End If
            Else
                ispravna_cijena = Cijena
            End If
            Dim response_code As Integer = 0
            ' Registration runs last, just before the insert, so a cancel here discards no earlier
            ' database writes except the PolaPola price update. A response code of 0 rolls back.
            If obvezna_registracija_medija = True Then
                response_code = frm_gantner.gantner_registracija_medija(IDArtikla)
                If response_code = 0 Then
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Exit Sub
                End If
            End If

            ' Quantity is 1, or 0.5 in PolaPola mode, and is negated for BON or POVRAT articles;
            ' e.g. a half portion of a POVRAT article is stored as -0.5. Text columns go in as
            ' parameters, numbers are inlined with dots. podstol is 1 when dgvNarudzba.Tag is "0",
            ' otherwise the Tag as an integer. The trailing SELECT returns the new identity in the
            ' same batch.
            str = "INSERT INTO Narudzbe " &
            "(Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina," &
            "Cijena,Vrsta,Printer,PDV," &
            "PP,Ispisano,OmanFax,Fax_J," &
            "OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
            "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5," &
            "MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije," &
            "ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar,DubravicaCombo,ArtikliBON,ArtikliPOVRAT,podstol) VALUES " &
            "(" & lblStol.Text & "," &
            "" & BrStavke & "," & lblStolica.Text & "," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
            "" & myID & "," &
            "" & btnSlijed.Text & "," &
            "" & IDArtikla & ",@Naziv," &
            "" & Replace(IIf((bon Or povratnaglava) = True, -IIf(fnPolPol, 0.5, 1), IIf(fnPolPol, 0.5, 1)), ",", ".") & "," &
            "" & Replace(ispravna_cijena, ",", ".") & "," &
            "" & menu.Rows(0).Item("Vrsta") & "," &
            "" & menu.Rows(0).Item("Printer") & "," &
            "" & menu.Rows(0).Item("Porez") & "," &
            "" & menu.Rows(0).Item("PP") & "," &
            "0,'',0," &
            "" & menu.Rows(0).Item("Opcija1") & "," &
            "" & IDOpcije1 & "," &
            "" & menu.Rows(0).Item("Opcija2") & "," &
            "" & IDOpcije2 & "," &
            "" & menu.Rows(0).Item("Opcija3") & "," &
            "" & IDOpcije3 & "," &
            "" & menu.Rows(0).Item("Opcija4") & "," &
            "" & IDOpcije4 & "," &
            "" & menu.Rows(0).Item("Opcija5") & "," &
            "" & IDOpcije5 & "," &
            "" & GetSetting(myEXEname, "Param", "MT", "0") & "," &
            "" & GetSetting(myEXEname, "Param", "BrKase", "0") & "," &
            "" & Replace(menu.Rows(0).Item("Ambalaza"), ",", ".") & "," &
            "" & IIf(mDostava, 1, 0) & "," &
            "" & ispravna_cijena_array(1) & "," &
            "@NazivAkcije," &
            "" & ispravna_cijena_array(2) & "," &
            "" & Replace(ispravna_cijena_array(3), ",", ".") & ",'" &
            "" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
            "@Opis1,@Opis2,@Opis3,@Opis4,@Opis5," &
            "" & myID & "," &
            "" & IIf(menu.Rows(0).Item("DubravicaCombo"), 1, 0) & "," &
            "" & IIf(menu.Rows(0).Item("ArtikliBON"), 1, 0) & "," &
            "" & IIf(menu.Rows(0).Item("ArtikliPOVRAT"), 1, 0) & "," &
            "" & CInt(IIf(dgvNarudzba.Tag = "0", 1, CInt(dgvNarudzba.Tag))) & ") ; " &
            "SELECT ID FROM Narudzbe WHERE (ID = SCOPE_IDENTITY())"
            myCommand.CommandText = str
            ' The command is reused, so leftover parameters are cleared before the parameterised
            ' insert.
            myCommand.Parameters.Clear()
            ' Single quotes are stripped from the name, the same way as in the inline NarudzbeCook
            ' insert, so both tables hold the same text.
            myCommand.Parameters.AddWithValue("@Naziv", Replace(menu.Rows(0).Item("Naziv"), "'", ""))
            myCommand.Parameters.AddWithValue("@NazivAkcije", CStr(ispravna_cijena_array(4)))
            myCommand.Parameters.AddWithValue("@Opis1", Opis1)
            myCommand.Parameters.AddWithValue("@Opis2", Opis2)
            myCommand.Parameters.AddWithValue("@Opis3", Opis3)
            myCommand.Parameters.AddWithValue("@Opis4", Opis4)
            myCommand.Parameters.AddWithValue("@Opis5", Opis5)
            'dodajemo ID narudzbe u NarudzbeCook
            NarudzbaID = myCommand.ExecuteScalar
            ' The next commands on myCommand are built as plain text, so the parameters are
            ' removed now.
            myCommand.Parameters.Clear()

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' With NarudzbeCook = "1", a copy of the line is written under the same ID, so
                ' later updates by ID hit both tables. This copy carries no price-type, discount
                ' or description fields; the name is inlined in quotes.
                str = "INSERT INTO NarudzbeCook " &
                "(ID,Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina," &
                "Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax,Fax_J," &
                "OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5," &
                "MT,Kasa,Ambalaza,Dostava,VrijemeKucanja,IDKonobar,ArtikliBON,ArtikliPOVRAT) VALUES " &
                "(" & NarudzbaID & "," & lblStol.Text & "," &
                "" & BrStavke & "," & lblStolica.Text & "," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                "" & myID & "," &
                "" & btnSlijed.Text & "," &
                "" & IDArtikla & ",'" & Replace(menu.Rows(0).Item("Naziv"), "'", "") & "'," &
                "" & Replace(IIf((bon Or povratnaglava) = True, -IIf(fnPolPol, 0.5, 1), IIf(fnPolPol, 0.5, 1)), ",", ".") & "," &
                "" & Replace(ispravna_cijena, ",", ".") & "," &
                "" & menu.Rows(0).Item("Vrsta") & "," &
                "" & menu.Rows(0).Item("Printer") & "," &
                "" & menu.Rows(0).Item("Porez") & "," &
                "" & menu.Rows(0).Item("PP") & "," &
                "0,'',0," &
                "" & menu.Rows(0).Item("Opcija1") & "," &
                "" & IDOpcije1 & "," &
                "" & menu.Rows(0).Item("Opcija2") & "," &
                "" & IDOpcije2 & "," &
                "" & menu.Rows(0).Item("Opcija3") & "," &
                "" & IDOpcije3 & "," &
                "" & menu.Rows(0).Item("Opcija4") & "," &
                "" & IDOpcije4 & "," &
                "" & menu.Rows(0).Item("Opcija5") & "," &
                "" & IDOpcije5 & "," &
                "" & GetSetting(myEXEname, "Param", "MT", "0") & "," &
                "" & GetSetting(myEXEname, "Param", "BrKase", "0") & "," &
                "" & Replace(menu.Rows(0).Item("Ambalaza"), ",", ".") & "," &
                "" & IIf(mDostava, 1, 0) & ",'" &
                "" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                "" & myID & "," &
                "" & IIf(menu.Rows(0).Item("ArtikliBON"), 1, 0) & "," &
                "" & IIf(menu.Rows(0).Item("ArtikliPOVRAT"), 1, 0) & ")"
                myCommand.CommandText = str
                myCommand.ExecuteNonQuery()
            End If
            'Upis u NarudzbeMenu
            If Not IsNothing(dt_menu) Then
                For z = 0 To dt_menu.Rows.Count - 1
                    str = "INSERT INTO NarudzbeMenu" &
                          "(MT,Kasa,Stol,BrojNarudzbe,BrStavkeNarudzbe,BrStavkeMenu,IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID,ID) VALUES" &
                          "(" & GetSetting(myEXEname, "Param", "MT", "0") & "," &
                          "" & GetSetting(myEXEname, "Param", "BrKase", "0") & "," &
                          "" & lblStol.Text & "," &
                          "" & lblNarudzba.Text & "," &
                          "" & BrStavke & "," &
                          "" & z + 1 & "," &
                          "" & dt_menu.Rows(z).Item("IDMenu") & "," &
                          "" & dt_menu.Rows(z).Item("IDArtikla") & "," &
                          "" & Replace(IIf(bon Or povratnaglava, -dt_menu.Rows(z).Item("Kolicina"), dt_menu.Rows(z).Item("Kolicina")), ",", ".") & "," &
                          "" & dt_menu.Rows(z).Item("Grupa") & "," &
                          "" & dt_menu.Rows(z).Item("PDVID") & "," &
                          "" & dt_menu.Rows(z).Item("PPID") & "," &
                          "" & NarudzbaID & ")"
                    myCommand.CommandText = str
                    myCommand.ExecuteNonQuery()

                    ' The NarudzbeCook setting is read again for each part, so part rows go into
                    ' NarudzbeMenuCook only when the main line went into NarudzbeCook.
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        str = "INSERT INTO NarudzbeMenuCook" &
                            "(MT,Kasa,Stol,BrojNarudzbe,BrStavkeNarudzbe,BrStavkeMenu,IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID,ID) VALUES" &
                            "(" & GetSetting(myEXEname, "Param", "MT", "0") & "," &
                            "" & GetSetting(myEXEname, "Param", "BrKase", "0") & "," &
                            "" & lblStol.Text & "," &
                            "" & lblNarudzba.Text & "," &
                            "" & BrStavke & "," &
                            "" & z + 1 & "," &
                            "" & dt_menu.Rows(z).Item("IDMenu") & "," &
                            "" & dt_menu.Rows(z).Item("IDArtikla") & "," &
                            "" & Replace(IIf(bon Or povratnaglava, -dt_menu.Rows(z).Item("Kolicina"), dt_menu.Rows(z).Item("Kolicina")), ",", ".") & "," &
                            "" & dt_menu.Rows(z).Item("Grupa") & "," &
                            "" & dt_menu.Rows(z).Item("PDVID") & "," &
                            "" & dt_menu.Rows(z).Item("PPID") & "," &
                            "" & NarudzbaID & ")"
                        myCommand.CommandText = str
                        myCommand.ExecuteNonQuery()

                    End If
                Next
            End If
            ' The commit covers the PolaPola price update, the order line, its cook copy and all
            ' menu parts together.
            mTransaction.Commit()
            mTransaction = Nothing
        Catch ex As Exception
            ' Any exception inside the Try, from a query, a conversion or a dialog result, undoes
            ' every write made since BeginTransaction.
            mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, "Sub Narudzba", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        ' This runs only after a commit, because the Catch block exits.
        PrikazNarudzbe()
        ' The price shown is ispravna_cijena, so after a PolaPola adjustment the display shows the
        ' higher price. It has two decimals and group separators of the current culture.
        Dim str1 As String = Format(ispravna_cijena, "#,##0.00")
        ' The pole display gets the formatted price twice, the quantity "1", and the article name
        ' kept earlier.
        PosDisp(str1, str1, "1", "", dodatni_opis, False)
        'ako je DC2 artikl vrste 22 onda ne mogu biti ovakvi fax art
        If Vrsta <> 22 Then

            'provjeravamo kasu jer se kod stola 19 uvija na kasi 4 pa se nisu mogle prikazati male porcije nakon upita
            menu = SelectResult(" Select BrKase from Kase where(Funk1=33 or funk2=33 or funk3=33 or funk4=33 or funk5=33 or funk6=33 or funk7=33 or Funk8=33) and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)

            ' The mala porcija button is changed only on tills that have function 33 in any of
            ' Funk1 to Funk8 for this MT. On other tills its visibility is left as it was.
            If menu.Rows.Count > 0 Then
                Dim dt_MalaPorcija As DataTable = Nothing
                dt_MalaPorcija = SelectResult("Select MalaPorcija from Artikli where ID=" & IDArtikla, False, Nothing)
                If dt_MalaPorcija.Rows(0).Item("MalaPorcija") = True Then
                    cbtnMalaPorcija.Visible = True
                Else
                    cbtnMalaPorcija.Visible = False
                End If
            End If
        End If


        ' ProvjeriPolPol is called while fnPolPol still holds the value used for this line; the
        ' reset follows.
        ProvjeriPolPol()
        'ako je zadnji artikl koji je unesen POLAPOLA, stolicu mijenjam i resetiram
        If Vrsta <> 22 Then
            ' After a PolaPola line, the mode is switched off, so the next article is ordered as a
            ' whole portion.
            If fnPolPol = True Then
                ' This command is created after mTransaction was set to Nothing, so the two
                ' updates below run outside the committed transaction.
                Dim myCommand4 As New SqlCommand("", myConnection, mTransaction)
                cbtnPolPol.Visible = False
                fnPolPol = False
                lblPolaPola.Visible = fnPolPol
                Dim stolica As Integer = 0
                ' The highest Stolica on the whole order, this new line included, is written back
                ' to the new line. With existing seats 1 and 3, the line ends up on seat 3. With
                ' no matching rows, stolica stays 0.
                menu = SelectResult("Select MAX(Stolica) as Stolica from Narudzbe where MT=" & 0.0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0.0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0.0 + lblStol.Text & " and BrojNarudzbe=" & 0.0 + lblNarudzba.Text, False, Nothing)
                If Not IsDBNull(menu.Rows(0).Item("Stolica")) Then
                    stolica = menu.Rows(0).Item("Stolica")
                End If
                Dim str As String = ""

                str = "UPDATE Narudzbe SET Stolica= " & stolica & " where ID = " & NarudzbaID
                myCommand4.CommandText = str
                myCommand4.ExecuteNonQuery()

                str = "UPDATE NarudzbeCook SET Stolica = " & stolica & " where ID = " & NarudzbaID
                myCommand4.CommandText = str
                myCommand4.ExecuteNonQuery()
            End If
        End If
        iDatum2 = Date.Now
        Dim span As TimeSpan = iDatum2.Subtract(iDatum1)
    End Sub

#End Region

End Class
