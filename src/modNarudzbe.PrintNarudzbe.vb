' Prints a table's order tickets from its Narudzbe rows and marks those rows with Ispisano=1, plus
' their NarudzbeCook rows when that setting is on. In manual mode, or when the IspisNarudzbi
' setting is "0", it only marks the rows. PrintNarudzbe first lets a nonzero BrojNarudzbe replace
' the module's myBrojNarudzbe and passes Slijed through SlijedTanjura, because both values are
' pasted into every later statement. It then picks one of many SELECTs and walks the rows in one
' loop. All SELECTs sort by Printer first, because a change of Printer between consecutive rows is
' what ends one document and opens the next. Marking, extra copies, bill-printer copies and a
' control ticket come only after the loop, and the code shares module state such as myStol,
' myBrojNarudzbe, myKopija, prnNar, Telefon and DignutaSlusalica with the rest of the module.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing
Imports System.Xml.XPath
Imports System.Security.Cryptography

Partial Module modNarudzbe

    ''' <summary>
    ''' Queries filter on _mt, _kasa and the module-level myStol. Which rows are read depends on
    ''' FunkIspisNarudzbe, the grouping option, myKopija, IspisCijelogStola and Slijed, as the
    ''' branches below show. ZavrsiIspis False prints without marking anything. Failures in the
    ''' normal path are caught and shown through moj_msgbox, not rethrown, so a caller cannot tell
    ''' from the call itself whether printing succeeded.
    ''' </summary>
    Public Sub PrintNarudzbe(ByVal _mt As Integer, ByVal _kasa As Integer, ByVal _stol As Integer, Optional ByVal BrojNarudzbe As Integer = 0, Optional ByVal ZavrsiIspis As Boolean = True, Optional ByVal FunkIspisNarudzbe As Boolean = False, Optional ByVal Slijed As String = "", Optional ByVal IspisCijelogStola As Boolean = False)

        ' Manual mode applies only to a first print: a myKopija print or a FunkIspisNarudzbe call
        ' always takes the normal branch. The settings are read with GetSetting from the program's
        ' Param section, and a missing value falls back to the given default, here "0".
        If GetSetting(myEXEname, "Param", "RucniIspisNarudzbe", "0") = "1" And Not FunkIspisNarudzbe And Not myKopija Then

            ' In manual mode nothing is printed. The rows are only marked when
            ' RucniIspisNarPostaviIspisano is "1"; otherwise the call changes nothing at all.
            If GetSetting(myEXEname, "Param", "RucniIspisNarPostaviIspisano", "0") = "1" Then
                Try
                    ' The command is built on the module's connection and transaction, so when
                    ' mTransaction holds a transaction these updates belong to it.
                    Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
                    ' As in the normal print, a BrojNarudzbe other than 0 replaces myBrojNarudzbe.
                    ' The update uses myBrojNarudzbe and the current myStol.
                    If BrojNarudzbe <> 0 Then myBrojNarudzbe = BrojNarudzbe
                    ' Every row of the order gets the same timestamp. There is no Ispisano filter,
                    ' so rows marked earlier get their Vrijeme overwritten as well.
                    cmd.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                    cmd.ExecuteNonQuery()

                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        ' NarudzbeCook rows are matched through the IDs of the order's Narudzbe
                        ' rows. Only those still at ispisano=0 change, so NarudzbeCook rows marked
                        ' earlier keep their time.
                        cmd.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                        ' If either update throws, the Catch below swallows it without a message.
                        ' The first update may already have run by then.
                        cmd.ExecuteNonQuery()
                    End If
                Catch ex As Exception

                End Try
            End If
        Else 'normalni ispis
            Dim z As Integer = 0
            Dim sArtikl As String = ""
            ' Number of distinct plates (Tanjur) that have a printer. Both select branches set it,
            ' and the loop uses it only to decide whether plate headings are printed.
            Dim broj_narudzbi As Integer = 1
            Dim cmdN As New SqlClient.SqlCommand("", myConnection, mTransaction)
            ' A CommandTimeout of 0 lets each statement on cmdN wait without limit instead of
            ' failing after the default 30 seconds.
            cmdN.CommandTimeout = 0
            ' One timestamp for every update in this call, so all rows marked together carry the
            ' same Vrijeme.
            Dim vr As Date = Date.Now
            ' Keeps the table number seen at entry. The empty-result path writes it back into
            ' myStol before running its updates.
            Dim pogodiStol As Integer = myStol
            Try
                ' This must happen before any SQL below, since every order-scoped select, sum and
                ' update reads myBrojNarudzbe.
                If BrojNarudzbe <> 0 Then myBrojNarudzbe = BrojNarudzbe
                ' Slijed is pasted into every "Tanjur in (...)" clause, so it is normalised first.
                ' A value that is not a comma list of integers throws here and ends in the Catch
                ' message before anything is printed or marked.
                Slijed = SlijedTanjura(Slijed)

                ' With IspisNarudzbi at "0" printing is off: the call only ends a pending phone
                ' order and marks the order's rows, then leaves. The Exit Sub inside the Try also
                ' skips the SamoInit call placed after the Try.
                If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then

                    If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then

                        ' This runs only while a phone call is pending, that is while Telefon
                        ' holds a value and DignutaSlusalica is set. The same block is repeated on
                        ' the empty-result path and after a normal print.
                        If Not Telefon = Nothing And DignutaSlusalica Then

                            ' Moves the caller's NarudzbeTel rows from Status 1 to Status 2. The
                            ' phone number is passed as a parameter; MT and Kasa are pasted into
                            ' the text.
                            cmdN.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & _mt & " and Kasa=" & _kasa & " and BrojTelefona=@BrojTelefona"
                            cmdN.Parameters.Clear()
                            cmdN.Parameters.AddWithValue("@BrojTelefona", Telefon)
                            cmdN.ExecuteNonQuery()
                            ' The parameters are cleared again because cmdN is reused for the
                            ' parameterless statements that follow.
                            cmdN.Parameters.Clear()
                            ' Clearing Telefon and DignutaSlusalica makes the condition above
                            ' false, so later copies of this block in the same call do nothing.
                            ' The form is closed and the timer restarted, and DoEvents then lets
                            ' pending window messages run.
                            Telefon = Nothing
                            DignutaSlusalica = False
                            frmTelPoziv.Close()
                            mDostava = False
                            TimerTelCentrala.Start()
                            My.Application.DoEvents()
                        End If
                    End If

                    Try
                        ' Same marking as the manual path, but with the shared timestamp vr and a
                        ' message when it fails.
                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                        cmdN.ExecuteNonQuery()

                        'koristi se when mora ispisati samo stavke sa printera koji ima defiran no cook
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            'posebna update naudžba ako je NO_COOK na printeru
                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                            cmdN.ExecuteNonQuery()

                        End If

                    Catch ex As Exception
                        ' The error is shown, not rethrown. Exit Sub follows either way, so on
                        ' this path nothing is printed.
                        moj_msgbox(ex.Message(), My.Resources.Ispis_narudžbe0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

                    End Try
                    Exit Sub
                End If

                ' True when option narudzbe_zaglavlje_sjedi reads "1". It chooses the queries that
                ' sum equal lines into one, instead of Select *, and it drops BrStavke from the
                ' sort order.
                Dim _main_print_no_cook_only As Boolean = IIf(mod_app_options.read_opt(ModPostavkeProgramaEnum.narudzbe, ModPostavkeProgramaOIEnum.narudzbe_zaglavlje_sjedi, False) = "1", True, False)

                Dim sFields_for_order As String = ""
                If _main_print_no_cook_only Then
                    ' In a UNION, ORDER BY may only name columns of the select list. The grouped
                    ' queries have no BrStavke column, so their sort stays on Printer and Tanjur.
                    sFields_for_order = " Printer, Tanjur " 'brStavke nemože i u kopijama jer je pomiješan poredak stavaka sa glavnog printera poredak pa ne želimo onda brStavke
                Else
                    ' Every variant must keep Printer as the first sort key. The loop treats a
                    ' change of Printer between consecutive rows as the end of one document, so an
                    ' unsorted printer would split its lines over several tickets.
                    sFields_for_order = " Printer, Tanjur, BrStavke " 'brStavke radi kad se se nemože  prestavljati pa će se vjerojatno množiti u novi tanjur
                End If

                If mod_app_options.read_opt(ModPostavkeProgramaEnum.narudzbe, ModPostavkeProgramaOIEnum.narudzbe_poredak_po_nazivu, False) = "1" Then
                    ' This overrides both choices above. Naziv is also in the grouped select list,
                    ' so this order is valid for every query below.
                    sFields_for_order = " Printer, Tanjur, Naziv "
                End If

                Dim SqlSelect As String = ""
                Dim tanjuri As DataTable = Nothing
                If FunkIspisNarudzbe Then
                    tanjuri = SelectResult("Select Tanjur from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 group by tanjur", False, Nothing)
                    ' Counts distinct plates over the whole table, not just this order. Example:
                    ' plates 1, 2 and 3 give broj_narudzbi = 3, and each plate then gets a
                    ' heading; with a single plate no plate heading is printed.
                    Dim temp_tanjuri As DataTable = SelectResult("Select Tanjur from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 group by tanjur", False, Nothing)
                    broj_narudzbi = temp_tanjuri.Rows.Count

                    If _main_print_no_cook_only Then
                        If myKopija Then

                            ' A myKopija print of the whole table drops the BrojNarudzbe filter,
                            ' so every order of the table is printed again. Lines of different
                            ' orders still stay apart, because brojnarudzbe is part of the GROUP
                            ' BY.
                            If IspisCijelogStola Then

                                If Slijed = "" Then
                                    ' Rows with fax_j = 0 and vrsta <> 4 are collapsed. Equal
                                    ' article, price, options, seat, order and status merge into
                                    ' one line with summed quantity and the latest time. id is set
                                    ' to -1 and fax and omanfax are blanked. Example: qty 1 and
                                    ' qty 2 of the same item print as one line of 3. Rows with a
                                    ' picture (fax_j = 1) or a menu (vrsta = 4) come from the second
                                    ' half, one per row.
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi,omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) order by " & sFields_for_order


                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    ' Same statement with "Tanjur in (...)" added to both halves
                                    ' of the UNION, so summed lines and picture or menu lines are
                                    ' limited to the same plates.
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax , fax_j " & _
                                        "from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") order by " & sFields_for_order

                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            Else 'rbnar nije stavljen 
                                ' A myKopija print of one order: as for the whole table, but both
                                ' halves also filter on BrojNarudzbe.
                                If Slijed = "" Then
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 and (fax_j=1 or vrsta=4) order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else 'rbnar nije stavljen
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            End If
                        Else 'nema ispisIcjlogStola
                            ' A first print in this mode reads the whole table with no Ispisano
                            ' filter, so rows printed by earlier calls appear again. The Select *
                            ' branch further down keeps Ispisano=0 instead.
                            If Slijed = "" Then
                                SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            Else
                                SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            End If
                        End If

                    Else
                        ' Ungrouped variants: Select * returns every column and one line per row,
                        ' including the BrStavke used by the default sort.
                        If myKopija Then
                            ' A myKopija print ignores Ispisano, so rows already printed are
                            ' included. IspisCijelogStola decides whether the BrojNarudzbe filter
                            ' is applied.
                            If IspisCijelogStola Then
                                If Slijed = "" Then
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If


                            Else 'rbnar nije stavljem
                                If Slijed = "" Then
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            End If
                        Else
                            If Slijed = "" Then
                                ' First print: only rows still at Ispisano=0, but taken from the
                                ' whole table rather than from myBrojNarudzbe alone.
                                SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            Else
                                SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 and Tanjur in (" + Slijed + ") and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            End If
                        End If
                    End If

                Else 'ako nema funkcionalnosti ispisa narudžbi bez ispisa

                    ' As in the FunkIspisNarudzbe branch, the plate count covers the whole table,
                    ' even where the print itself reads a single order.
                    SqlSelect = "Select Tanjur from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 group by tanjur"

                    Dim temp_tanjuri As DataTable = SelectResult(SqlSelect, False, Nothing)
                    broj_narudzbi = temp_tanjuri.Rows.Count

                    ' The same copy and grouping choices as in the FunkIspisNarudzbe branch. Only
                    ' the first-print variants at the end of each half differ in their filters.
                    If _main_print_no_cook_only Then

                        If myKopija Then
                            If IspisCijelogStola Then
                                If Slijed = "" Then
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            Else
                                If Slijed = "" Then
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 and (fax_j=1 or vrsta=4) order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, '' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            End If

                        Else
                            If Slijed = "" Then
                                ' These grouped first-print queries carry no BrojNarudzbe filter,
                                ' so pending rows of the whole table are read, not only those of
                                ' myBrojNarudzbe.
                                SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi,'' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Ispisano=0 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            Else
                                SqlSelect = "select mt,kasa,stol,brojnarudzbe, max(vrijeme) Vrijeme, operater, tanjur, idartikla, naziv, sum(kolicina) kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  '' fax, dostava, -1 id, popust, idveza, rbnar, mm, malaporcija, menuprilozi,'' omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 And fax_j = 0 And vrsta <> 4 and Tanjur in (" + Slijed + ") and Ispisano=0 group by mt,kasa,stol,brojnarudzbe, operater, tanjur, idartikla, naziv, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status, dostava, popust, idveza, rbnar, mm, malaporcija, menuprilozi, fax_j union all select mt,kasa,stol,brojnarudzbe, vrijeme, operater, tanjur, idartikla, naziv, kolicina, cijena, vrsta, printer, pdv, pp, opcijaidgrupe1, opcijaid1, opcijaidgrupe2, opcijaid2, opcijaidgrupe3, opcijaid3, opcijaidgrupe4, opcijaid4, opcijaidgrupe5, opcijaid5, stolica, status,  fax, dostava, id, popust, idveza, rbnar, mm, malaporcija, menuprilozi, omanfax, fax_j from narudzbe where MT = " & _mt & " And Kasa = " & _kasa & " And Stol = " & myStol & " And Printer <> 0 and (fax_j=1 or vrsta=4) and Tanjur in (" + Slijed + ") and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            End If

                        End If

                    Else
                        If myKopija Then
                            If IspisCijelogStola Then

                                If Slijed = "" Then
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer <> 0 and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If


                            Else
                                If Slijed = "" Then
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                Else
                                    SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 and Tanjur in (" + Slijed + ") order by " & sFields_for_order
                                    tanjuri = SelectResult(SqlSelect, False, Nothing)
                                End If
                            End If
                        Else
                            If Slijed = "" Then
                                ' The plain first print reads only the pending rows of this order.
                                ' The marking after the loop then covers every row of the order.
                                SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            Else
                                SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 and Tanjur in (" + Slijed + ") and Ispisano=0 order by " & sFields_for_order
                                tanjuri = SelectResult(SqlSelect, False, Nothing)
                            End If
                        End If
                    End If

                End If

                'provjeravamo da li je prazan zato sto moze jedinu stavku maknuti

                Dim rsNoCook As DataTable = SelectResult("Select NoCook from MT where MT=" & _mt, False, Nothing)


                ' Nothing with a printer is left to print for this call. Only pending rows with
                ' Printer = 0 are handled below, and the sub then ends.
                If tanjuri.Rows.Count = 0 Then '   TROBA NARUDZBE

                    ' Writes back the table captured at entry, so the statements below target that
                    ' table.
                    myStol = pogodiStol
                    ' TROBA NARUDZBE

                    If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then

                        If Not Telefon = Nothing And DignutaSlusalica Then

                            cmdN.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & _mt & " and Kasa=" & _kasa & " and BrojTelefona=@BrojTelefona"
                            cmdN.Parameters.Clear()
                            cmdN.Parameters.AddWithValue("@BrojTelefona", Telefon)
                            cmdN.ExecuteNonQuery()
                            cmdN.Parameters.Clear()
                            Telefon = Nothing
                            DignutaSlusalica = False
                            frmTelPoziv.Close()
                            mDostava = False
                            TimerTelCentrala.Start()
                            My.Application.DoEvents()
                        End If
                    End If

                    Dim tanjuri2 As DataTable = Nothing
                    ' Looks for pending rows without a printer (Printer = 0). They are never
                    ' printed, only marked, and only when ZavrsiIspis is True.
                    If FunkIspisNarudzbe Then
                        ' Slijed limits the pending Printer 0 rows to the listed plates.
                        If Slijed = "" Then
                            ' Only the row count of tanjuri2 is read, so the different sort orders
                            ' of these four queries make no difference.
                            SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 order by " & sFields_for_order
                            tanjuri2 = SelectResult(SqlSelect, False, Nothing)
                        Else
                            SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Tanjur in (" + Slijed + ") and Ispisano=0 order by Printer, Tanjur, BrStavke"
                            tanjuri2 = SelectResult(SqlSelect, False, Nothing)
                        End If
                    Else
                        ' The plain call looks only at this order's pending Printer 0 rows, while
                        ' FunkIspisNarudzbe looks at the whole table.
                        If Slijed = "" Then
                            SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0 order by Printer, Tanjur, BrStavke"
                            tanjuri2 = SelectResult(SqlSelect, False, Nothing)
                        Else
                            SqlSelect = "Select * from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Tanjur in (" + Slijed + ") and Ispisano=0 order by Printer, Tanjur, BrStavke"
                            tanjuri2 = SelectResult(SqlSelect, False, Nothing)
                        End If
                    End If

                    If tanjuri2.Rows.Count > 0 Then
                        If ZavrsiIspis Then


                            ' The MT row's NoCook flag decides whether marked rows also get
                            ' Status=2. rsNoCook is read through Rows(0), so the MT row must
                            ' exist; otherwise the Catch message is shown.
                            If rsNoCook.Rows(0)("NoCook") = 1 Then
                                If FunkIspisNarudzbe Then
                                    If Slijed = "" Then
                                        ' Marks the pending Printer 0 rows of the whole table and
                                        ' sets Status=2. The order-scoped variants below add
                                        ' BrojNarudzbe.
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0"
                                    Else
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" + Slijed + ")"
                                    End If
                                Else
                                    If Slijed = "" Then
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0"
                                    Else
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ") and Printer = 0 and Ispisano=0"
                                    End If

                                End If
                                ' The Narudzbe statement is saved and run last. The NarudzbeCook
                                ' subqueries select IDs whose Narudzbe row still has Ispisano=0,
                                ' so running the Narudzbe update first would leave them nothing to
                                ' match.
                                Dim strNarUpd As String = cmdN.CommandText
                                'dodao 30.6.2016
                                'koristi se when mora ispisati samo stavke sa printera koji ima defiran no cook
                                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                    'posebna update naudžba ako je NO_COOK na printeru
                                    'ako je TRUE_ispis parcijal stola onda se bilježi ka ispisano cijeli stol da se više nakon ispisa parcijlane narudžbe ne blažu 38 stavke ka da nisu ispisane u kuhinji
                                    If FunkIspisNarudzbe Then

                                        If Slijed = "" Then
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0)"
                                        Else
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" + Slijed + "))"
                                        End If

                                    Else
                                        If Slijed = "" Then
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0)"
                                        Else
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ") and Printer = 0 and Ispisano=0)"
                                        End If
                                    End If

                                    ' Runs the NarudzbeCook update while the matching Narudzbe
                                    ' rows are still unmarked.
                                    cmdN.ExecuteNonQuery()

                                End If
                                cmdN.CommandText = strNarUpd
                                ' Now the saved Narudzbe update runs. After it, these Printer 0
                                ' rows no longer match any Ispisano=0 query.
                                cmdN.ExecuteNonQuery()


                            Else
                                ' Same pair without Status. Without NoCook the rows keep their
                                ' status, and NarudzbeCook changes only its own rows that are
                                ' still at Ispisano=0.
                                If FunkIspisNarudzbe Then
                                    If Slijed = "" Then
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0"
                                    Else
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Tanjur in (" + Slijed + ") and Printer = 0 and Ispisano=0"

                                    End If
                                Else
                                    If Slijed = "" Then
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0"

                                    Else
                                        cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ") and Printer = 0 and Ispisano=0"
                                    End If
                                End If

                                Dim strNarUpd As String = cmdN.CommandText
                                'koristi se when mora ispisati samo stavke sa printera koji ima defiran no cook
                                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                    'posebna update naudžba ako je NO_COOK na printeru
                                    If FunkIspisNarudzbe Then
                                        'ako je TRUE_ispis parcijal stola onda se bilježi ka ispisano cijeli stol da se više nakon ispisa parcijlane narudžbe ne blažu 38 stavke ka da nisu ispisane u kuhinji

                                        If Slijed = "" Then
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0)"
                                        Else
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" + Slijed + "))"
                                        End If


                                    Else
                                        If Slijed = "" Then
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0)"
                                        Else
                                            cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ") and Printer = 0 and Ispisano=0)"
                                        End If

                                    End If

                                    cmdN.ExecuteNonQuery()

                                End If
                                cmdN.CommandText = strNarUpd
                                cmdN.ExecuteNonQuery()

                            End If
                        End If
                    End If
                    ' Leaves inside the Try. Copies, AzurirajBrojcanik, PratiSve, the final
                    ' phone-call block and the SamoInit after the Try are all skipped, and rows
                    ' with a printer are not touched.
                    Exit Sub

                End If 'TROBa nareduzbe


                ' normalni posao

                Dim bzPrinter As Integer = 0
                ' Plate of the last plate heading. It is reset to 0 whenever a new printer
                ' document starts, so each document repeats the heading of its first plate.
                Dim sBrTanjura As Integer = 0
                Dim menuid As DataTable = Nothing
                ' pogodi_sic and tmpStolica make the seat heading print once for each run of rows
                ' with the same seat; the check at the top of the loop re-arms it.
                Dim pogodi_sic As Boolean = False
                Dim tmpStolica As Integer = 0

                ' Copy counts per printer number. A value above 1 causes a call to
                ' IspisiKopijePoPrinteru after the loop. GetSetting returns text, so each value
                ' must be numeric.
                Dim brKop As Integer = GetSetting(myEXEname, "Param", "BrKopijaPrinter1", 1) 'defaultna vrijednosti 1
                Dim brKop2 As Integer = GetSetting(myEXEname, "Param", "BrKopijaPrinter2", 1) 'defaultna vrijednosti 1
                Dim brKop3 As Integer = GetSetting(myEXEname, "Param", "BrKopijaPrinter3", 1) 'defaultna vrijednosti 1
                Dim brKop4 As Integer = GetSetting(myEXEname, "Param", "BrKopijaPrinter4", 1) 'defaultna vrijednosti 1
                Dim brKop5 As Integer = GetSetting(myEXEname, "Param", "BrKopijaPrinter5", 1) 'defaultna vrijednosti 1

                ' tekTipNar holds the order type of the document being printed. It is taken from
                ' the printer's TipNarudzbePrinterN value when that printer's document opens.
                Dim tekTipNar As Integer
                Dim tekTipNarId As Integer
                Dim tekTipNarId2 As Integer
                Dim tekTipNarId3 As Integer
                Dim tekTipNarId4 As Integer
                Dim tekTipNarId5 As Integer


                ' An empty TipNarudzbePrinterN gives -1, and the printer then follows the global
                ' TipNarudzbe for item lines, prices and separators. Any other value replaces the
                ' global type for that printer, although the font choice for types 5 and 6 still
                ' reads the global setting.
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then tekTipNarId = -1 Else tekTipNarId = GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "")
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then tekTipNarId2 = -1 Else tekTipNarId2 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "")
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then tekTipNarId3 = -1 Else tekTipNarId3 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "")
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then tekTipNarId4 = -1 Else tekTipNarId4 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "")
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then tekTipNarId5 = -1 Else tekTipNarId5 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "")

                Dim ispisLinija As String = ""
                ' Optional text for each printer, printed under the ticket header of that
                ' printer's document.
                Dim lokStol1 As String = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
                Dim lokStol2 As String = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
                Dim lokStol3 As String = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
                Dim lokStol4 As String = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
                Dim lokStol5 As String = GetSetting(myEXEname, "Param", "LokacijaStola5", "")

                Dim zaRacun As Boolean = False
                Dim zaRacun2 As Boolean = False
                Dim zaRacun3 As Boolean = False
                Dim zaRacun4 As Boolean = False
                Dim zaRacun5 As Boolean = False

                ' When set, that printer's number is passed to IspisiKopijeNaPrinterZaRacune after
                ' the loop.
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac1", "0") = "1" Then zaRacun = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac2", "0") = "1" Then zaRacun2 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac3", "0") = "1" Then zaRacun3 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac4", "0") = "1" Then zaRacun4 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac5", "0") = "1" Then zaRacun5 = True

                ' font_size1 is the offset of the current printer. It stays 0 until a document
                ' opens and for printer numbers outside 1 to 5.
                Dim font_size1 As Integer = 0
                Dim font_size2 As Integer
                Dim font_size3 As Integer
                Dim font_size4 As Integer
                Dim font_size5 As Integer
                Dim font_size6 As Integer


                ' FontNarN is added to every base size used for item lines on printer N. Example:
                ' FontNar2 = 2 gives printer 2 a size of 16 instead of 14, or 12 instead of 10
                ' with TipNarudzbe 5 or 6.
                font_size2 = GetSetting(myEXEname, "Param", "FontNar1", "0")
                font_size3 = GetSetting(myEXEname, "Param", "FontNar2", "0")
                font_size4 = GetSetting(myEXEname, "Param", "FontNar3", "0")
                font_size5 = GetSetting(myEXEname, "Param", "FontNar4", "0")
                font_size6 = GetSetting(myEXEname, "Param", "FontNar5", "0")

                ' bzStola is True while a document is open on a configured printer. Together with
                ' bzPrinter, which starts at 0 and holds that document's printer, it decides when
                ' a header is printed and when EndDoc is called.
                Dim bzStola As Boolean = False
                ' Collects " and isnull(Printer,0) <> N" for each printer found without a device.
                ' The marking after the loop appends it to the Narudzbe update.
                Dim BezPrintera As String = ""
                ' One pass over the sorted rows. A header is printed when a document opens. Then
                ' each row gets its plate, seat and storno headings, item line, price, menu,
                ' options and picture, and finally a separator, a printer switch or EndDoc.
                For z = 0 To tanjuri.Rows.Count - 1

                    Dim oznaka_stola As String = ""
                    ' Label of the row's table from NazivStola, used on the table line of the
                    ' header.
                    oznaka_stola = NazivStola(tanjuri.Rows(z)("Stol"))
                    ' A row with a different nonzero seat re-arms the seat heading, while seat 0
                    ' leaves it as it is. Example: seats 2, 0, 2 give one heading, and seats 2, 3
                    ' give two.
                    If Not tanjuri.Rows(z)("Stolica") = 0 Then
                        If Not tmpStolica = tanjuri.Rows(z)("Stolica") Then pogodi_sic = False
                    End If
                    ' A row is printed unless SamoPoruke for its printer is "1"; on a NoCook MT
                    ' every row is printed. A skipped row prints nothing but is still marked after
                    ' the loop. In the header condition inside, And binds tighter than Or, so a
                    ' header opens on the first row, or when no document is open and
                    ' narudzbe_tanjur_stop is "0".
                    If GetSetting(myEXEname, "Param", "SamoPoruke" & tanjuri.Rows(z)("Printer").ToString(), "0") = "0" Or rsNoCook.Rows(0)("NoCook") = "1" Then

                        'dodano 7.7.2016: gleda se cijeli tanjur ili konkretna narudžba sa više stavaka
                        'u slijedu u kojem imamo narudžbe mora se nastaviti od one koja je stopirala bez premještanja ponovo naprijed
                        If z = 0 Or read_opt(ModPostavkeProgramaEnum.narudzbe, ModPostavkeProgramaOIEnum.narudzbe_tanjur_stop, False) = "0" And Not bzStola Then

                            'ako je nova printer ili tanjur napravi Nov paragraf i ispiši aktualne headere to nove narždbe

                            If tanjuri.Rows(z)("Printer") <> bzPrinter Then
                                ' A new printer starts with no plate heading remembered, so its
                                ' first plate always gets one.
                                sBrTanjura = 0

                                ' Printer numbers 1 to 5 choose the device, the order type, the
                                ' location line and the font offset. Any other number clears
                                ' bzStola, and the row is then skipped.
                                If tanjuri.Rows(z)("Printer") = 1 Then
                                    prnNar = p1
                                    ' Without a device the message is shown, the printer is
                                    ' excluded from the marking and the row is skipped. bzPrinter
                                    ' is not set before the jump, so with narudzbe_tanjur_stop at
                                    ' "0" each further row of that printer shows the message and
                                    ' adds the clause again.
                                    If IsNothing(prnNar) Then

                                        moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                        ' The clause uses isnull, so a row whose Printer is null
                                        ' reads as 0, passes "<> N" and is still marked.
                                        BezPrintera &= " and isnull(Printer,0) <> 1"

                                        GoTo _NastaviDalje
                                    Else
                                        ' Opens the document for printer 1. Its order type,
                                        ' location line and font offset stay current until the
                                        ' printer changes.
                                        bzStola = True
                                        tekTipNar = tekTipNarId
                                        ispisLinija = lokStol1
                                        font_size1 = font_size2
                                    End If
                                ElseIf tanjuri.Rows(z)("Printer") = 2 Then
                                    prnNar = p2
                                    If IsNothing(prnNar) Then

                                        moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA0, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                        BezPrintera &= " and isnull(Printer,0) <> 2"

                                        GoTo _NastaviDalje
                                    Else
                                        bzStola = True
                                        tekTipNar = tekTipNarId2
                                        ispisLinija = lokStol2
                                        font_size1 = font_size3
                                    End If
                                ElseIf tanjuri.Rows(z)("Printer") = 3 Then
                                    prnNar = p3
                                    If IsNothing(prnNar) Then

                                        moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA1, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                        BezPrintera &= " and isnull(Printer,0) <> 3"

                                        GoTo _NastaviDalje
                                    Else
                                        bzStola = True
                                        tekTipNar = tekTipNarId3
                                        ispisLinija = lokStol3
                                        font_size1 = font_size4
                                    End If
                                ElseIf tanjuri.Rows(z)("Printer") = 4 Then
                                    prnNar = p4
                                    If IsNothing(prnNar) Then

                                        moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA2, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                        BezPrintera &= " and isnull(Printer,0) <> 4"

                                        GoTo _NastaviDalje
                                    Else
                                        bzStola = True
                                        tekTipNar = tekTipNarId4
                                        ispisLinija = lokStol4
                                        font_size1 = font_size5
                                    End If
                                ElseIf tanjuri.Rows(z)("Printer") = 5 Then
                                    prnNar = p5
                                    If IsNothing(prnNar) Then

                                        moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA3, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                        BezPrintera &= " and isnull(Printer,0) <> 5"

                                        GoTo _NastaviDalje
                                    Else
                                        bzStola = True
                                        tekTipNar = tekTipNarId5
                                        ispisLinija = lokStol5
                                        font_size1 = font_size6
                                    End If

                                Else
                                    bzStola = False
                                    tekTipNar = -1
                                    ispisLinija = ""
                                    font_size1 = 0
                                End If
                            End If
                            ' Remembered for the separator and EndDoc decisions at the end of the
                            ' row and for the per-printer total.
                            bzPrinter = tanjuri.Rows(z)("Printer")

                            ' With no device or no open document the row is skipped without
                            ' output.
                            If IsNothing(prnNar) Or Not bzStola Then GoTo _NastaviDalje

                            ' Ispis zaglavlja firme na narudžbe


                            If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                                ' A failure while printing the header is reported, and printing
                                ' then continues with the order lines.
                                Try

                                    ' Each of the five header lines is bold at size 14 or plain at
                                    ' size 10, depending on its BoldHea flag, and is then centred.
                                    If BoldHea1 Then
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 14
                                    Else
                                        prnNar.FontBold = False
                                        prnNar.FontSize = 10
                                    End If

                                    ' Centres the line at half the page width minus half the text
                                    ' width. Example: width 4000 and text width 1000 give CurrentX
                                    ' 1500. The position is set even for an empty line, which then
                                    ' prints nothing.
                                    prnNar.CurrentX = (prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea1) / 2)
                                    If Len(Hea1) > 0 Then prnNar.Print(Hea1)

                                    If BoldHea2 Then
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 14
                                    Else
                                        prnNar.FontBold = False
                                        prnNar.FontSize = 10
                                    End If

                                    prnNar.CurrentX = (prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea2) / 2)
                                    If Len(Hea2) > 0 Then prnNar.Print(Hea2)

                                    If BoldHea3 Then
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 14
                                    Else
                                        prnNar.FontBold = False
                                        prnNar.FontSize = 10
                                    End If

                                    prnNar.CurrentX = (prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea3) / 2)
                                    If Len(Hea3) > 0 Then prnNar.Print(Hea3)

                                    If BoldHea4 Then
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 14
                                    Else
                                        prnNar.FontBold = False
                                        prnNar.FontSize = 10
                                    End If
                                    prnNar.CurrentX = (prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea4) / 2)
                                    If Len(Hea4) > 0 Then prnNar.Print(Hea4)

                                    If BoldHea5 Then
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 14
                                    Else
                                        prnNar.FontBold = False
                                        prnNar.FontSize = 10
                                    End If

                                    prnNar.CurrentX = (prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea5) / 2)
                                    If Len(Hea5) > 0 Then prnNar.Print(Hea5)

                                    prnNar.Print("**********************************************************************")
                                Catch ex As Exception

                                    moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

                                End Try
                            End If


                            ' TipNarudzbe 5 and 6 use the smaller set of sizes throughout: 14
                            ' instead of 24 here, 12 instead of 18 for headings and 10 instead of
                            ' 14 for item lines.
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.CurrentX = 0
                                prnNar.Font = New Font("Arial narrow", 14, FontStyle.Bold)
                                prnNar.CurrentX = 0
                            Else
                                prnNar.CurrentX = 0
                                prnNar.Font = New Font("Arial narrow", 24, FontStyle.Bold)
                                prnNar.CurrentX = 0
                            End If

                            'dodaj ispis datuma i rednog broja narudžbe 
                            Dim ru As DataTable = Nothing
                            ' A first print numbers the ticket with Brojcanik.UkNarudzbi plus 1,
                            ' or 1 when the MT has no Brojcanik row. The count is read here,
                            ' before AzurirajBrojcanik is called after the loop. Example:
                            ' UkNarudzbi 41 prints 42 after the prefix. A myKopija print shows the
                            ' RBNar stored on the row instead.
                            If Not myKopija Then

                                If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                    Dim rbn As Int64 = 0
                                    ru = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & _mt, False, Nothing)
                                    If ru.Rows.Count = 0 Then
                                        rbn = 1
                                    Else
                                        rbn = ru.Rows(0)("Uk") + 1
                                    End If
                                    ' The prefix is the TekstIspredRednogBrNar setting, or the N
                                    ' resource when that setting is not present.
                                    prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) + rbn.ToString())

                                End If
                            Else
                                If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                    Dim rbn As Long = tanjuri.Rows(z)("RBNar")
                                    prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) + rbn.ToString())

                                End If
                            End If


                            If ispisLinija <> "" Then prnNar.Print(ispisLinija)

                            ' With KasaSamoBon the table line is replaced by the BON0 text and the
                            ' order number.
                            If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                                prnNar.Print(My.Resources.BON0 + (myBrojNarudzbe).ToString())

                            Else
                                If tanjuri.Rows(z)("Dostava") = True Then 'dostava
                                    ' For delivery rows the printed number is Stol minus 100000.
                                    ' Example: Stol 100012 prints as 12.
                                    prnNar.Print(My.Resources.DOSTAVA0 & (tanjuri.Rows(z)("Stol") - 100000).ToString())

                                Else 'stol
                                    ' With BezStolova at "1" no table line is printed at all.
                                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then

                                        ' The region name is printed only when both
                                        ' GrafickiPrikazStolova and IspisiNazivRejona are "1".
                                        If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then

                                            If GetSetting(myEXEname, "Param", "IspisiNazivRejona", "0") = "1" Then
                                                ' The region row is found by the Rajon setting (-1
                                                ' if missing) for this MT, register and myPodBrKase.
                                                ' If no PlanStolovaG row matches, nothing is
                                                ' printed.
                                                Dim rejon As DataTable = SelectResult("Select Naziv from PlanStolovaG  where ID=" & GetSetting(myEXEname, "Param", "Rajon", "-1") & " and MT=" & _mt & " and BrKase=" & _kasa & " and PodBrKase=" & myPodBrKase, False, Nothing)
                                                If rejon.Rows.Count > 0 Then

                                                    prnNar.Print(rejon.Rows(0)("Naziv").ToString())

                                                End If

                                            End If

                                        End If


                                        ' The TekstNaFormiStol setting prefixes the table label;
                                        ' when it is not set, the STOL1 resource is used.
                                        prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & oznaka_stola)
                                    End If
                                End If
                            End If

                            ' Optional customer block, printed in bold at the FontAdresaDostave
                            ' size, which is 12 when the setting is missing.
                            If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                                prnNar.FontBold = True

                                prnNar.FontSize = GetSetting(myEXEname, "Param", "FontAdresaDostave", "12")

                                ' Star lines frame the customer block. The closing line is printed
                                ' only when StoloviNaziv returns a row.
                                prnNar.Print("**********************************************************************")

                                'dodaj ispis klijenta ako se koristi
                                Dim sKlijenti As DataTable = Nothing
                                Dim _ime As String = ""
                                Dim _grad As String = ""
                                Dim _Adresa As String = ""
                                Dim _ptt As String = ""
                                Dim _email As String = ""
                                Dim _Telefon As String = ""
                                Dim _OIB As String = ""
                                Dim _Odjel As String = ""
                                Dim _kat As String = ""
                                Dim _napomena1 As String = ""
                                Dim _napomena2 As String = ""

                                ' The StoloviNaziv row is read with MT and BrKase taken from the
                                ' settings, not from _mt and _kasa. When it has no row, only the
                                ' opening star line appears.
                                sKlijenti = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)

                                If sKlijenti.Rows.Count > 0 Then
                                    ' KupacID and AdresarDostava choose the source. When neither
                                    ' is set, the table name is printed, cut to 40 characters. A
                                    ' KupacID prints from AdresarEvidencijski, and an
                                    ' AdresarDostava pair prints from the delivery address book.
                                    ' When both are set, only the closing star line follows.
                                    If sKlijenti.Rows(0)("KupacID") = -1 And sKlijenti.Rows(0)("AdresarDostava") = "0,0" Then
                                        prnNar.Print(Mid(sKlijenti.Rows(0)("Naziv"), 1, 40))
                                    ElseIf sKlijenti.Rows(0)("KupacID") <> -1 And sKlijenti.Rows(0)("AdresarDostava") = "0,0" Then 'uzmi podatke iz adresara evidencijskog
                                        Dim dtAdrEv As DataTable = Nothing
                                        ' Each field is printed only when its column is non-empty.
                                        ' PTT and Grad share one line.
                                        dtAdrEv = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & sKlijenti.Rows(0)("KupacID"), False, Nothing)
                                        If dtAdrEv.Rows.Count > 0 Then
                                            prnNar.Print(My.Resources.Kupac)

                                            If Len(dtAdrEv.Rows(0)("Naziv")) > 0 Then prnNar.Print(dtAdrEv.Rows(0)("Naziv").ToString())
                                            If Len(dtAdrEv.Rows(0)("Adresa")) > 0 Then prnNar.Print(dtAdrEv.Rows(0)("Adresa").ToString())
                                            If Len(dtAdrEv.Rows(0)("PTT")) > 0 Then prnNar.Print(dtAdrEv.Rows(0)("PTT").ToString() + " " + dtAdrEv.Rows(0)("Grad").ToString())
                                            If Len(dtAdrEv.Rows(0)("PB")) > 0 Then prnNar.Print(dtAdrEv.Rows(0)("PB").ToString())

                                        End If
                                    ElseIf sKlijenti.Rows(0)("KupacID") = -1 And sKlijenti.Rows(0)("AdresarDostava") <> "0,0" Then
                                        Dim idId2Dostava(1) As Object
                                        ' AdresarDostava holds two numbers split at the comma;
                                        ' "15,2" selects ID 15 and ID2 2. A value without a comma
                                        ' leaves no second element, and the lookup below then
                                        ' throws.
                                        idId2Dostava = Split(sKlijenti.Rows(0)("AdresarDostava"), ",")
                                        Dim dtAdrDost As DataTable = Nothing
                                        dtAdrDost = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno" & _
                                             " inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID" & _
                                             " where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & idId2Dostava(0) & " and AdresarDostavaDodatno.ID2=" & idId2Dostava(1), False, Nothing)
                                        If dtAdrDost.Rows.Count > 0 Then
                                            prnNar.Print(My.Resources.Adresa_dostave)

                                            If Len(dtAdrDost.Rows(0)("BrojTelefona")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("BrojTelefona").ToString())
                                            If Len(dtAdrDost.Rows(0)("Naziv")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Naziv").ToString())
                                            If Len(dtAdrDost.Rows(0)("Adresa")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Adresa").ToString())
                                            If Len(dtAdrDost.Rows(0)("Grad")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Grad").ToString())
                                            If Len(dtAdrDost.Rows(0)("KontaktOsoba")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("KontaktOsoba").ToString())
                                            If Len(dtAdrDost.Rows(0)("OIB")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("OIB").ToString())
                                            If Len(dtAdrDost.Rows(0)("Email")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Email").ToString())
                                            If Len(dtAdrDost.Rows(0)("Odjel")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Odjel").ToString())
                                            If Len(dtAdrDost.Rows(0)("Kat")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Kat").ToString())
                                            ' The two notes follow in bold at size 8, after the
                                            ' address lines.
                                            prnNar.FontBold = True
                                            prnNar.FontSize = 8
                                            If Len(dtAdrDost.Rows(0)("Napomena1")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Napomena1").ToString())
                                            If Len(dtAdrDost.Rows(0)("Napomena2")) > 0 Then prnNar.Print(dtAdrDost.Rows(0)("Napomena2").ToString())

                                        End If
                                    End If
                                    prnNar.Print("**********************************************************************")
                                End If
                            End If

                            ' A myKopija print carries the KOPIJA0 marker above the operator line.
                            If myKopija Then

                                prnNar.Print(My.Resources.KOPIJA0)
                            End If

                            ' The operator name is placed at column 1000, after the Konobar1
                            ' label. Without tables it is enlarged to size 20; otherwise it stays
                            ' at size 8.
                            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then


                                prnNar.FontSize = 8
                                prnNar.CurrentX = 0
                                prnNar.Write(My.Resources.Konobar1)
                                prnNar.FontSize = 20
                                prnNar.CurrentX = 1000
                                prnNar.Write(myImeOperatera)
                            Else

                                prnNar.FontSize = 8
                                prnNar.CurrentX = 0
                                prnNar.Write(My.Resources.Konobar1)

                                prnNar.CurrentX = 1000
                                prnNar.Write(myImeOperatera)
                            End If


                            ' Print() with no text ends the line that Write started.
                            prnNar.Print()
                            prnNar.FontSize = 8
                            prnNar.CurrentX = 0
                            prnNar.Write(My.Resources.Vrijeme)

                            prnNar.CurrentX = 1000
                            ' Shows the time of the row that opened the document. The grouped
                            ' queries supply the latest time of each merged line.
                            prnNar.Print(Format(tanjuri.Rows(z)("Vrijeme"), "dd.MM.yyyy HH:mm"))
                            prnNar.FontSize = 12
                            ' Size 12 for the star line that closes the header.
                            prnNar.Print("**********************************************************************")

                            ' Bold is switched off here; the headings below set their own fonts.
                            prnNar.FontBold = False

                        End If 'ako je nova printer ili tanjur

                        ' Ispis naziva tanjura
                        If tanjuri.Rows(z)("Tanjur") <> sBrTanjura Then

                            ' Plate headings appear only when the table has more than one plate.
                            ' Example: plate 2 of 3 prints the SLIJED0 text followed by "2 / 3",
                            ' framed by star lines.
                            If broj_narudzbi > 1 Then  'u slučaju mješovitih narudžbi kada je ispis narudžbi na aktivan na svakoj se stavci ispisuje oznaka tanjura ok
                                sBrTanjura = tanjuri.Rows(z)("Tanjur")
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)

                                Else
                                    prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                                End If
                                prnNar.CurrentX = 0
                                prnNar.Print("**********************************************************************")
                                prnNar.Print(My.Resources.SLIJED0 + tanjuri.Rows(z)("Tanjur").ToString() + " / " + broj_narudzbi.ToString())
                                prnNar.Print("**********************************************************************")


                            End If
                        End If

                        ' Prints the seat heading _POLA_POLA once for each run of equal nonzero
                        ' seats. pogodi_sic stays set until a different seat comes.
                        If Not tanjuri.Rows(z)("Stolica") = 0 And Not pogodi_sic Then
                            tmpStolica = tanjuri.Rows(z)("Stolica")
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)

                            Else
                                prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                            End If
                            prnNar.CurrentX = 0
                            prnNar.Print("**********************************************************************")
                            prnNar.Print(My.Resources._POLA_POLA)
                            prnNar.Print("**********************************************************************")
                            pogodi_sic = True
                        End If

                        ' A quantity whose text starts with "-" gets the _STORNO heading before
                        ' the item. Example: -2 prints the heading and then the line with -2.
                        If Mid(tanjuri.Rows(z)("kolicina"), 1, 1) = "-" Then

                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)

                            Else
                                prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                            End If
                            prnNar.CurrentX = 0
                            prnNar.Print("**********************************************************************")
                            prnNar.Print(My.Resources._STORNO)
                            prnNar.Print("**********************************************************************")
                        End If
                        ' The global TipNarudzbe is used when the printer has no type of its own
                        ' (-1); otherwise the printer's type is used. Both branches lay out the
                        ' item line the same way.
                        If tekTipNar = -1 Then 'uobičajeno ispisivanje narudžbi
                            ' Type 8 uses size 20 for quantity and name. Every other type uses 14,
                            ' or 10 for types 5 and 6, plus the printer's offset.
                            If Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 8 Then
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    prnNar.Font = New Font("Arial Narrow", 10 + font_size1, FontStyle.Bold)
                                Else
                                    prnNar.Font = New Font("Arial Narrow", 14 + font_size1, FontStyle.Bold)
                                End If
                                prnNar.CurrentX = 0
                                ' A row with IDVeza other than 0 prints only its name at column
                                ' 1000, without quantity and " x ".
                                If tanjuri.Rows(z)("IDVeza") = 0 Then
                                    ' The quantity goes at column 0 in the item size, and " x " at
                                    ' column 700 in a smaller size.
                                    prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))
                                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                        prnNar.FontSize = 10 + font_size1
                                    Else
                                        prnNar.FontSize = 12 + font_size1
                                    End If
                                    ' The fixed column 700 keeps " x " aligned whatever the width
                                    ' of the quantity.
                                    prnNar.CurrentX = 700
                                    prnNar.Write(" x ")
                                End If
                                prnNar.CurrentX = 1000
                                sArtikl = tanjuri.Rows(z)("Naziv")
                                ' With NazivKasaNaNarudzbama the article's NazivKasa is used
                                ' whenever it is not empty. The Artikli row must exist, since
                                ' Rows(0) is read.
                                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                    Dim temp As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & tanjuri.Rows(z)("IDArtikla"), False, Nothing)
                                    If Len(temp.Rows(0)("NazivKasa")) > 0 Then
                                        sArtikl = temp.Rows(0)("NazivKasa")
                                    End If
                                End If

                                ' Names longer than 21 characters are split over two lines:
                                ' characters 1 to 21, then 22 to 42. Example: a 30-character name
                                ' prints 21 and then 9 characters, and a 50-character name prints
                                ' 21 and 21.
                                If Len(sArtikl) > 21 Then
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 22, 21))
                                ElseIf Len(sArtikl) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 43, 21))
                                Else
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                End If
                            Else 'konobar
                                prnNar.Font = New Font("Arial Narrow", 20 + font_size1, FontStyle.Bold)
                                prnNar.CurrentX = 0
                                If tanjuri.Rows(z)("IDVeza") = 0 Then
                                    prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))


                                    prnNar.FontSize = 20 + font_size1
                                    prnNar.CurrentX = 700
                                    prnNar.Write(" x ")
                                End If
                                prnNar.CurrentX = 1000
                                sArtikl = tanjuri.Rows(z)("Naziv")
                                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                    Dim temp As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & tanjuri.Rows(z)("IDArtikla"), False, Nothing)
                                    If Len(temp.Rows(0)("NazivKasa")) > 0 Then
                                        sArtikl = temp.Rows(0)("NazivKasa")
                                    End If
                                End If

                                If Len(sArtikl) > 21 Then
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 22, 21))
                                ElseIf Len(sArtikl) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 43, 21))
                                Else
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                End If
                            End If

                        Else 'kada se narudžbe ispisuju u retcima ok
                            ' Same item layout as above, but switched on the printer's own type.
                            If Not tekTipNar = 8 Then
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    prnNar.Font = New Font("Arial Narrow", 10 + font_size1, FontStyle.Bold)
                                Else
                                    prnNar.Font = New Font("Arial Narrow", 14 + font_size1, FontStyle.Bold)
                                End If
                                prnNar.CurrentX = 0
                                If tanjuri.Rows(z)("IDVeza") = 0 Then
                                    prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))
                                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                        prnNar.FontSize = 10 + font_size1
                                    Else
                                        prnNar.FontSize = 12 + font_size1
                                    End If
                                    prnNar.CurrentX = 700
                                    prnNar.Write(" x ")
                                End If
                                prnNar.CurrentX = 1000
                                sArtikl = tanjuri.Rows(z)("Naziv")
                                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                    Dim temp As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & tanjuri.Rows(z)("IDArtikla"), False, Nothing)
                                    If Len(temp.Rows(0)("NazivKasa")) > 0 Then
                                        sArtikl = temp.Rows(0)("NazivKasa")
                                    End If
                                End If
                                If Len(sArtikl) > 21 Then
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 22, 21))
                                ElseIf Len(sArtikl) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 43, 21))
                                Else
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                End If
                            Else
                                prnNar.Font = New Font("Arial Narrow", 20 + font_size1, FontStyle.Bold)
                                prnNar.CurrentX = 0
                                If tanjuri.Rows(z)("IDVeza") = 0 Then
                                    prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))


                                    prnNar.FontSize = 20 + font_size1
                                    prnNar.CurrentX = 700
                                    prnNar.Write(" x ")
                                End If
                                prnNar.CurrentX = 1000
                                sArtikl = tanjuri.Rows(z)("Naziv")
                                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                    Dim temp As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & tanjuri.Rows(z)("IDArtikla"), False, Nothing)
                                    If Len(temp.Rows(0)("NazivKasa")) > 0 Then
                                        sArtikl = temp.Rows(0)("NazivKasa")
                                    End If
                                End If
                                If Len(sArtikl) > 21 Then
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 22, 21))
                                ElseIf Len(sArtikl) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(sArtikl, 43, 21))
                                Else
                                    prnNar.Print(Mid(sArtikl, 1, 21))
                                End If
                            End If

                        End If
                        ' Bold is switched off before the price part; menu lines and options below
                        ' switch it on again.
                        prnNar.FontBold = False

                        'ako ne ide ispis bez cijene
                        If tekTipNar = -1 Then '   DIO KOJI SE MORA IZDZVAJATI
                            ' Type 7 adds a second line with the quantity and the discounted unit
                            ' price, followed by the line total right-aligned through POSDesno.
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 7 Then 'ako so zbija narudžba u jedan red
                                prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))


                                prnNar.FontSize = 12 + font_size1
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")

                                ' Unit price minus the percentage discount. Example: Cijena 10 and
                                ' Popust 20 give 10 - 2 = 8.00. The "#,##0.00" format uses the
                                ' current culture's separators.
                                Dim cijena As String = Format(tanjuri.Rows(z)("Cijena") - ((tanjuri.Rows(z)("Cijena") * tanjuri.Rows(z)("Popust")) / 100), "#,##0.00")
                                prnNar.CurrentX = 1000
                                prnNar.Print(cijena)

                                ' Line total is quantity times price times (1 - Popust/100).
                                ' Example: 3 x 10 at 20% gives 24.00. POSDesno receives the
                                ' formatted text.
                                POSDesno(Format(tanjuri.Rows(z)("kolicina") * tanjuri.Rows(z)("Cijena") * (1 - (tanjuri.Rows(z)("Popust") / 100)), "#,##0.00"))
                            Else
                                ' Other types show only the right-aligned line total. Types 3, 4,
                                ' 6 and 8 print no price at all.
                                If Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 3 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 4 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 8 Then
                                    POSDesno(Format(tanjuri.Rows(z)("kolicina") * tanjuri.Rows(z)("Cijena") * (1 - (tanjuri.Rows(z)("Popust") / 100)), "#,##0.00"))
                                End If

                            End If
                        Else
                            ' Same price rules, switched on the printer's own type.
                            If tekTipNar = 7 Then
                                prnNar.Write(IspisKolicineDecimale(tanjuri.Rows(z)("kolicina")))


                                prnNar.FontSize = 12 + font_size1
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")


                                Dim cijena As String = Format(tanjuri.Rows(z)("Cijena") - ((tanjuri.Rows(z)("Cijena") * tanjuri.Rows(z)("Popust")) / 100), "#,##0.00")
                                prnNar.CurrentX = 1000
                                prnNar.Print(cijena)

                                POSDesno(Format(tanjuri.Rows(z)("kolicina") * tanjuri.Rows(z)("Cijena") * (1 - (tanjuri.Rows(z)("Popust") / 100)), "#,##0.00"))
                            ElseIf Not tekTipNar = 3 And Not tekTipNar = 4 And Not tekTipNar = 6 And Not tekTipNar = 8 Then
                                POSDesno(Format(tanjuri.Rows(z)("kolicina") * tanjuri.Rows(z)("Cijena") * (1 - (tanjuri.Rows(z)("Popust") / 100)), "#,##0.00"))
                            End If
                        End If
                        ' Menu lines and options are printed from column 1000, in bold.
                        prnNar.CurrentX = 1000
                        prnNar.FontBold = True
                        ' Menu rows list the NarudzbeMenu articles of the row's ID, sorted by
                        ' BrStavkeMenu. Grouped queries keep the real id for menu rows, which is
                        ' why this lookup finds them; merged lines carry -1 and are never menu
                        ' rows.
                        If tanjuri.Rows(z)("Vrsta") = 4 Then 'menu

                            If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                                menuid = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & tanjuri.Rows(z)("ID") & ") order by BrStavkeMenu", False, Nothing)
                            Else
                                ' When MenuNeIspisatiObaveznuGrupu is "1", menu lines whose Grupa
                                ' is 0 are left out.
                                menuid = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & tanjuri.Rows(z)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                            End If

                            Dim sn As Integer = 0
                            ' Each menu article is printed on its own line at column 1000. An
                            ' empty result prints nothing.
                            For sn = 0 To menuid.Rows.Count - 1
                                prnNar.CurrentX = 1000
                                prnNar.Print(menuid.Rows(sn)("Naziv"))
                            Next
                        End If

                        ' Up to five options per row. A group ID of 0 marks an empty slot. Opcija
                        ' is called twice per slot, once to test for empty text and once to print
                        ' it.
                        If Not tanjuri.Rows(z)("OpcijaIDGrupe1") = 0 Then
                            If Not Opcija(tanjuri.Rows(z)("OpcijaIDGrupe1"), tanjuri.Rows(z)("OpcijaID1")) = "" Then prnNar.Print(Opcija(tanjuri.Rows(z)("OpcijaIDGrupe1"), tanjuri.Rows(z)("OpcijaID1")))
                        End If
                        If Not tanjuri.Rows(z)("OpcijaIDGrupe2") = 0 Then
                            If Not Opcija(tanjuri.Rows(z)("OpcijaIDGrupe2"), tanjuri.Rows(z)("OpcijaID2")) = "" Then prnNar.Print(Opcija(tanjuri.Rows(z)("OpcijaIDGrupe2"), tanjuri.Rows(z)("OpcijaID2")))
                        End If
                        If Not tanjuri.Rows(z)("OpcijaIDGrupe3") = 0 Then
                            If Not Opcija(tanjuri.Rows(z)("OpcijaIDGrupe3"), tanjuri.Rows(z)("OpcijaID3")) = "" Then prnNar.Print(Opcija(tanjuri.Rows(z)("OpcijaIDGrupe3"), tanjuri.Rows(z)("OpcijaID3")))
                        End If
                        If Not tanjuri.Rows(z)("OpcijaIDGrupe4") = 0 Then
                            If Not Opcija(tanjuri.Rows(z)("OpcijaIDGrupe4"), tanjuri.Rows(z)("OpcijaID4")) = "" Then prnNar.Print(Opcija(tanjuri.Rows(z)("OpcijaIDGrupe4"), tanjuri.Rows(z)("OpcijaID4")))
                        End If
                        If Not tanjuri.Rows(z)("OpcijaIDGrupe5") = 0 Then
                            If Not Opcija(tanjuri.Rows(z)("OpcijaIDGrupe5"), tanjuri.Rows(z)("OpcijaID5")) = "" Then prnNar.Print(Opcija(tanjuri.Rows(z)("OpcijaIDGrupe5"), tanjuri.Rows(z)("OpcijaID5")))
                        End If

                        ' Free text stored on the row. Grouped lines carry '' here, so only rows
                        ' from the ungrouped half print it.
                        If Not tanjuri.Rows(z)("OmanFax") = "" Then prnNar.Print(tanjuri.Rows(z)("OmanFax"))

                        ' Picture rows hold image bytes in Fax. An array of at least two bytes is
                        ' decoded and drawn at column 1000, and the print position then moves down
                        ' a fixed 1700 units whatever the image height.
                        If Not tanjuri.Rows(z)("Fax_J") = 0 Then

                            If tanjuri.Rows(z)("Fax").GetUpperBound(0) > 0 Then

                                Dim bm As System.Drawing.Image = Nothing

                                ' The bytes are decoded by Image.FromStream. Data that is not an
                                ' image throws, and the call ends in the Catch message.
                                Dim imageData() As Byte = tanjuri.Rows(z)("Fax")
                                Dim ms As New MemoryStream(imageData)
                                bm = System.Drawing.Image.FromStream(ms)

                                prnNar.PaintPicture(bm, 1000, prnNar.CurrentY)
                                prnNar.CurrentY = prnNar.CurrentY + 1700

                            End If

                        End If

                        ' End of the row. What follows depends on whether this is the last row,
                        ' whether the next row is linked and whether the next row goes to another
                        ' printer.
                        prnNar.CurrentX = 0
                        ' Ispis na pojedini printer da reže papir 
                        If z = tanjuri.Rows.Count - 1 Then 'zadnji
                            ' On the last row a separator is printed unless the type is 1, 4 or 8.
                            ' Then come the optional total, PratiPrinter, a pause, the blank feed,
                            ' EndDoc and PrintBonova.
                            If tekTipNar = -1 Then

                                If Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 8 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 1 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 4 Then
                                    prnNar.Print("-------------------------------------------------------------------------------------------------")
                                End If

                            Else

                                If Not tekTipNar = 8 And Not tekTipNar = 1 And Not tekTipNar = 4 Then
                                    prnNar.Print("-------------------------------------------------------------------------------------------------")
                                End If

                            End If
                            ' Totals are printed only for global types 0, 1, 2, 5 and 7, and only
                            ' when NarudzbaUkIznos is "1".
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                                If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then 'ako ne ispisujemo već moramo možda spremiti
                                    Dim ukiznos As DataTable
                                    If Slijed = "" Then
                                        ' The total is summed in SQL as
                                        ' Kolicina*Cijena*(1-Popust/100) for this order and the
                                        ' current printer, giving 0 when no row matches. It
                                        ' filters on myBrojNarudzbe even when the rows came from
                                        ' the whole table. Example: 2 x 5.00 at 10% and 1 x 3.00
                                        ' give 9.00 + 3.00 = 12.00.
                                        ukiznos = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & bzPrinter, False, Nothing)
                                    Else
                                        ukiznos = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & bzPrinter & " and Tanjur in (" + Slijed + ")", False, Nothing)
                                    End If
                                    POSDesno(My.Resources.Ukupno1 + Format(ukiznos.Rows(0)("Uk"), "#,##0.00"))
                                End If
                            End If
                            ' PratiPrinter gets the plate of the last row, then the code pauses
                            ' for half a second.
                            PratiPrinter(_mt, _kasa, myStol, myBrojNarudzbe, bzPrinter, tanjuri.Rows(z)("Tanjur"))
                            Threading.Thread.Sleep(500)
                            ' PrazniRedoviNar moves the position down 100 units per blank row and
                            ' prints a "." there, so the gap ends up in the output. Example: a
                            ' value of 3 moves 300 units.
                            Dim prazniRed As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                            If Not prazniRed = 0 Then
                                prnNar.CurrentY = prnNar.CurrentY + (100 * prazniRed)
                                POSDesno(".")
                            End If

                            ' EndDoc closes the document. PrintBonova runs afterwards with the
                            ' same printer and type.
                            prnNar.EndDoc()

                            PrintBonova(_mt, _kasa, myStol, myBrojNarudzbe, bzPrinter, tekTipNar)

                        Else
                            ' When this is not the last row, a separator is printed only if the
                            ' next row is not linked (IDVeza 0). Linked rows therefore stay under
                            ' the row before them.
                            If tanjuri.Rows(z + 1)("IDVeza") = 0 Then
                                If tekTipNar = -1 Then 'Ako so sve u jednom redu.

                                    If Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 8 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 1 And Not GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 4 Then
                                        prnNar.Print("-------------------------------------------------------------------------------------------------")
                                    End If

                                Else
                                    If Not tekTipNar = 8 And Not tekTipNar = 1 And Not tekTipNar = 4 Then
                                        prnNar.Print("-------------------------------------------------------------------------------------------------")
                                    End If
                                End If
                            End If

                            ' When the next row goes to another printer, the current printer's
                            ' total is printed first. The document is then either ended or
                            ' continued.
                            If Not tanjuri.Rows(z + 1)("Printer") = bzPrinter Then  'ok
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then

                                    If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then 'ako ne ispisujemo već moramo možda spremiti
                                        Dim ukiznos As DataTable
                                        If Slijed = "" Then
                                            ukiznos = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & bzPrinter, False, Nothing)
                                        Else
                                            ukiznos = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & bzPrinter & " and Tanjur in (" + Slijed + ")", False, Nothing)
                                        End If
                                        POSDesno(My.Resources.Ukupno1 + Format(ukiznos.Rows(0)("Uk"), "#,##0.00"))

                                    End If
                                End If

                                ' With narudzbe_tanjur_stop at "0" the document ends here, and the
                                ' next row opens a new document with its own header.
                                If read_opt(ModPostavkeProgramaEnum.narudzbe, ModPostavkeProgramaOIEnum.narudzbe_tanjur_stop, False) = "0" Then

                                    ' PratiPrinter gets the plate of the row that ends the
                                    ' document. A 300 ms pause comes before the blank feed and
                                    ' EndDoc.
                                    PratiPrinter(_mt, _kasa, myStol, myBrojNarudzbe, bzPrinter, tanjuri.Rows(z)("Tanjur"))
                                    Threading.Thread.Sleep(300)
                                    Dim prazniRed As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                                    If Not prazniRed = 0 Then
                                        prnNar.CurrentY = prnNar.CurrentY + (100 * prazniRed)
                                        POSDesno(".")
                                    End If

                                    prnNar.EndDoc()
                                    ' Cleared so that the header condition at the top of the loop
                                    ' opens a document for the next printer.
                                    bzStola = False
                                    PrintBonova(_mt, _kasa, myStol, myBrojNarudzbe, bzPrinter, tekTipNar)
                                Else

                                    ' With the option on, the next printer's rows are added to
                                    ' this document after two # lines. bzPrinter moves on, so this
                                    ' check fires again at the next change, while the device, type
                                    ' and font offset remain those of the first printer.
                                    bzPrinter = tanjuri.Rows(z + 1)("Printer")
                                    prnNar.Print("#############################################################################")
                                    prnNar.Print("#############################################################################")
                                End If
                            End If


                        End If
                    End If


' Target of every skip inside the loop. The row is not printed, but the loop goes on with the next
' row.
_NastaviDalje:

                Next

                ' ZavrsiIspis False leaves every row pending, so the same rows return in the next
                ' call's Ispisano=0 queries.
                If ZavrsiIspis Then


                    ' Rows are marked printed only after their tickets were produced, so a print
                    ' step that throws above leaves them for the Ispisano = 0 queries of the next
                    ' print, and rows of a printer that is not set (BezPrintera) stay unprinted.
                    If rsNoCook.Rows(0)("NoCook") = 1 Then
                        ' With FunkIspisNarudzbe every pending row of the table is marked,
                        ' including Printer 0 rows. Otherwise every row of the order is marked,
                        ' pending or not. Slijed limits both to its plates.
                        If FunkIspisNarudzbe Then
                            If Slijed = "" Then
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0"
                            Else
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0 and Tanjur in (" + Slijed + ")"
                            End If
                        Else
                            If Slijed = "" Then
                                ' In the plain call every row of the order gets Ispisano=1,
                                ' Status=2 and the new Vrijeme.
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                            Else
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ")"
                            End If
                        End If
                        ' The collected clauses go onto the Narudzbe statement. Rows skipped by
                        ' the SamoPoruke check have no clause, so they are marked here too.
                        Dim strNarUpd As String = cmdN.CommandText & BezPrintera
                        'koristi se when mora ispisati samo stavke sa printera koji ima defiran no cook
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then

                            'posebna update naudžba ako je NO_COOK na printeru
                            If FunkIspisNarudzbe Then
                                If Slijed = "" Then
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0)"
                                Else
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0 and Tanjur in (" + Slijed + "))"
                                End If
                            Else
                                If Slijed = "" Then
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                                Else
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + "))"
                                End If

                            End If

                            ' NarudzbeCook runs first, for the same reason as on the empty-result
                            ' path: its FunkIspisNarudzbe subqueries need Narudzbe rows still at
                            ' Ispisano=0.
                            cmdN.ExecuteNonQuery()
                        End If
                        ' The Narudzbe update, with the BezPrintera clauses added, runs last.
                        cmdN.CommandText = strNarUpd
                        cmdN.ExecuteNonQuery()

                    Else
                        ' Same scopes as above, without Status=2, when the MT has no NoCook.
                        If FunkIspisNarudzbe Then
                            If Slijed = "" Then
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0"
                            Else
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0 and Tanjur in (" + Slijed + ")"
                            End If
                        Else
                            If Slijed = "" Then
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                            Else
                                cmdN.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + ")"
                            End If

                        End If
                        Dim strNarUpd As String = cmdN.CommandText & BezPrintera
                        'koristi se when mora ispisati samo stavke sa printera koji ima defiran no cook
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then

                            'posebna update naudžba ako je NO_COOK na printeru
                            If FunkIspisNarudzbe Then
                                If Slijed = "" Then
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0)"
                                Else
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And Ispisano=0 and Tanjur in (" + Slijed + "))"
                                End If

                            Else
                                If Slijed = "" Then
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                                Else
                                    cmdN.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vr, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & _mt & " and Kasa=" & _kasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" + Slijed + "))"
                                End If

                            End If
                            cmdN.ExecuteNonQuery()

                        End If
                        cmdN.CommandText = strNarUpd
                        cmdN.ExecuteNonQuery()
                    End If
                End If

                ' AzurirajBrojcanik is called only on a first print; a myKopija print does not
                ' call it.
                If Not myKopija Then AzurirajBrojcanik(True, False, False)

                If FunkIspisNarudzbe Then
                    ' Each call below prints every row of its printer, so a printer's copies are
                    ' printed at its first row and its count or flag is then cleared.
                    For brP = 0 To tanjuri.Rows.Count - 1


                        If tanjuri.Rows(brP)("Printer") = 1 Then

                            If brKop > 1 Then

                                Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 1, brKop, Slijed)
                                brKop = 1
                            End If
                        ElseIf tanjuri.Rows(brP)("Printer") = 2 Then

                            If brKop2 > 1 Then

                                Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 2, brKop2, Slijed)
                                brKop2 = 1
                            End If
                        ElseIf tanjuri.Rows(brP)("Printer") = 3 Then

                            If brKop3 > 1 Then

                                Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 3, brKop3, Slijed)
                                brKop3 = 1
                            End If
                        ElseIf tanjuri.Rows(brP)("Printer") = 4 Then

                            If brKop4 > 1 Then

                                Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 4, brKop4, Slijed)
                                brKop4 = 1
                            End If
                        ElseIf tanjuri.Rows(brP)("Printer") = 5 Then

                            If brKop5 > 1 Then

                                Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 5, brKop5, Slijed)
                                brKop5 = 1
                            End If

                        End If

                    Next

                    ' Bill-printer copies follow the same rule of once per printer, and only for
                    ' printers that had rows in this print.
                    For bfP = 0 To tanjuri.Rows.Count - 1
                        'racun
                        If tanjuri.Rows(bfP)("Printer") = 1 Then

                            If zaRacun Then

                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 1, Slijed, False)
                                zaRacun = False
                            End If
                        ElseIf tanjuri.Rows(bfP)("Printer") = 2 Then

                            If zaRacun2 Then

                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 2, Slijed, False)
                                zaRacun2 = False
                            End If
                        ElseIf tanjuri.Rows(bfP)("Printer") = 3 Then

                            If zaRacun3 Then

                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 3, Slijed, False)
                                zaRacun3 = False
                            End If
                        ElseIf tanjuri.Rows(bfP)("Printer") = 4 Then

                            If zaRacun4 Then

                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 4, Slijed, False)
                                zaRacun4 = False
                            End If
                        ElseIf tanjuri.Rows(bfP)("Printer") = 5 Then

                            If zaRacun5 Then

                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 5, Slijed, False)
                                zaRacun5 = False
                            End If

                        End If
                    Next

                    If Not GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-") = "-" Then

                        ' The table's plan entry decides, found through PlanStolovaS by BrojStola.
                        ' Only the first joined row's Dostava value is read.
                        sqlSelect = "Select Dostava from PlanStolovaG inner join PlanStolovaS on PlanStolovaG.ID=PlanStolovaS.IDGlave where mt=" & _mt & " and BrKase=" & _kasa & " and BrojStola=" & myStol
                        Dim sDost As DataTable = SelectResult(SqlSelect, False, Nothing)

                        If sDost.Rows.Count > 0 Then
                            If sDost.Rows(0)("Dostava") = True Then
                                Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 0, Slijed, True)
                            End If
                        End If
                    End If

                Else
                    ' The plain call passes every printer with a count above 1, and every flagged
                    ' printer for bill copies, whether or not this print had rows for that
                    ' printer.
                    If brKop > 1 Then
                        Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 1, brKop, Slijed)
                    End If


                    If brKop2 > 1 Then
                        Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 2, brKop2, Slijed)
                    End If


                    If brKop3 > 1 Then
                        Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 3, brKop3, Slijed)
                    End If


                    If brKop4 > 1 Then
                        Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 4, brKop4, Slijed)
                    End If


                    If brKop5 > 1 Then
                        Call IspisiKopijePoPrinteru(_mt, _kasa, myStol, myBrojNarudzbe, 5, brKop5, Slijed)
                    End If

                    If zaRacun Then
                        Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 1, Slijed, False)
                    End If

                    If zaRacun2 Then
                        Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 2, Slijed, False)
                    End If

                    If zaRacun3 Then
                        Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 3, Slijed, False)
                    End If


                    If zaRacun4 Then
                        Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 4, Slijed, False)
                    End If


                    If zaRacun5 Then
                        Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 5, Slijed, False)
                    End If
                End If

                ' PratiSve gets printer 0 and the plate list, after all copies have been printed.
                PratiSve(_mt, _kasa, myStol, myBrojNarudzbe, 0, Slijed)

                ' A control ticket (printer 0, last argument True) is printed only for tables
                ' whose plan entry is marked Dostava. "-" in PrinterKontrolneNarudzbe means none
                ' is configured. Functional print has already printed it above.
                If Not FunkIspisNarudzbe And Not GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-") = "-" Then

                    sqlSelect = "Select Dostava from PlanStolovaG inner join PlanStolovaS on PlanStolovaG.ID=PlanStolovaS.IDGlave where mt=" & _mt & " and BrKase=" & _kasa & " and BrojStola=" & myStol
                    Dim sDost As DataTable = SelectResult(SqlSelect, False, Nothing)

                    If sDost.Rows.Count > 0 Then
                        If sDost.Rows(0)("Dostava") = True Then
                            Call IspisiKopijeNaPrinterZaRacune(_mt, _kasa, myStol, myBrojNarudzbe, 0, Slijed, True)
                        End If
                    End If
                End If

                ' Ends a phone call that is still pending after printing. The earlier copies of
                ' this block clear the flags when they run, so it never runs twice in one call.
                If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then

                    If Not Telefon = Nothing And DignutaSlusalica Then

                        cmdN.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & _mt & " and Kasa=" & _kasa & " and BrojTelefona=@BrojTelefona"
                        cmdN.Parameters.Clear()
                        cmdN.Parameters.AddWithValue("@BrojTelefona", Telefon)
                        cmdN.ExecuteNonQuery()
                        cmdN.Parameters.Clear()
                        Telefon = Nothing
                        DignutaSlusalica = False
                        frmTelPoziv.Close()
                        mDostava = False
                        TimerTelCentrala.Start()
                        My.Application.DoEvents()
                    End If
                End If

            Catch ex As Exception
                ' On any failure the message carries the exception text. A failure before the
                ' marking after the loop leaves the rows unprinted.
                SamoInit()
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message(), My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

            End Try
            ' RacuniRAWIspis defaults to "1", so SamoInit normally runs after every print that
            ' reached the end or the Catch. Paths that leave through Exit Sub inside the Try skip
            ' it.
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                SamoInit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds a comma list of plate numbers in plain integer form, ready to be pasted into
    ''' "Tanjur in (...)". Example: " 03, 7" becomes "3,7".
    ''' </summary>
    Private Function SlijedTanjura(ByVal popis As String) As String
        ' An empty list stays empty. Callers test Slijed = "" to choose the queries without a
        ' plate filter.
        If popis = "" Then Return popis
        Dim brojevi As New System.Collections.Generic.List(Of String)
        ' Splits on commas only. Each piece must hold one number.
        For Each dio As String In popis.Split(","c)
            ' Integer.Parse with the invariant culture accepts surrounding spaces and an optional
            ' sign. An empty piece, as in "1,,2", or any non-digit text throws FormatException,
            ' and a number beyond the Integer range throws OverflowException; the caller's Catch
            ' reports both.
            brojevi.Add(Integer.Parse(dio.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        ' The numbers are joined without spaces, keeping their order and any duplicates, so "2,2"
        ' stays "2,2".
        Return String.Join(",", brojevi)
    End Function

End Module
