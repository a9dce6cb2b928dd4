' Lays out one order ticket on a print page from rows of Narudzbe, taking every input from fields
' the caller sets beforehand: stol, BrojNarudzbe, mBrojPrintera, myKopija, IspisCijelogStola,
' Slijed, FunkIspisNarudzbe and ZavrsiIspis. It copies stol and BrojNarudzbe into myStol and
' myBrojNarudzbe, which all of its queries then read. Drawing state (myFont, mStr, poc_mjesto,
' yPos) is shared with zaglavlje_narudzbe and follow_printer, which draw on the same page from the
' current yPos. Updates go through the module connection and mTransaction. The phone-call state it
' clears is the same state bez_ispisa clears.
Partial Public Class cls_SmartPrint
    'Narudzbe:
    Private Sub print_narudzbe(ByVal sender As System.Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)

        ' PrintPage handler for order tickets. It selects the rows, marks them printed, draws
        ' them, then runs the follow-up printers. myFont and yPos are class fields, not locals.
        ' yPos is never reset here, so the ticket starts wherever the caller left it. Every block
        ' sets myFont before it draws, so each draw uses the font from the last assignment.
        myFont = New System.Drawing.Font("Arial Narrow", 12, FontStyle.Bold, GraphicsUnit.Point)

        ' PovratakRed is the printer's own ticket type and FontNar its point-size offset. Both are
        ' reloaded from settings for each row that is laid out.
        Dim I, countT, PovratakRed, BROJKOPIJA1, BROJKOPIJA2, BROJKOPIJA3, BROJKOPIJA4, BROJKOPIJA5, FontNar, J As Integer
        ' CKBRStavke records that the half/half banner has already been drawn for the current
        ' seat. It starts False for each page and is set again each time a new seat begins.
        Dim CKBRStavke, CKNalog, CKDeblokada, CKContinue, CKContinue2, CKPRENES, CKSmokingStatus As Boolean
        ' CKstolica is the seat whose banner was drawn last. It is compared with each row's
        ' Stolica to notice a seat change.
        Dim CKstolica As Integer
        ' PovratakString is the per-printer LokacijaStola text, printed under the sequence number
        ' when it is not empty.
        Dim PovratakString As String
        Dim temp_Str As String
        ' dtNar ends up holding the rows to print in Tanjur, BrStavke order. dtTanjur and
        ' dtSlijedIspisa only count courses.
        Dim dtNar, dtNarMenu, dtSlijedIspisa, dtTanjur As DataTable
        ' strTekstStavke is reused for the item name and, for global type 7, for the discounted
        ' unit price.
        Dim strTekstStavke As String = ""
        ' CountRows is replaced by a course count in both branches before the loop reads it, so
        ' the starting 1 never decides a banner.
        Dim CountRows As Integer = 1
        ' Every command uses the application connection and mTransaction, so the updates here
        ' belong to that transaction when one is open. CommandTimeout 0 means the command waits
        ' without a time limit.
        Dim myCommand As New SqlClient.SqlCommand("", modPCKasa.myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0
        ' myStol is replaced by stol while this page prints. MyStolTmp keeps the caller's value so
        ' the empty path can put it back.
        Dim MyStolTmp As Integer = myStol
        ' Number of blank lines fed after the ticket. The setting is converted to Integer before
        ' the Try, so a value that is not a whole number throws out of this handler instead of
        ' reaching the Catch below.
        Dim Red_u_nar As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
        Dim dtRBNar As DataTable
        ' RBNar is the ticket number shown after the TekstIspredRednogBrNar prefix. It stays 0
        ' unless IspisiRedniBrojNarudzbe is on.
        Dim RBNar As Long
        ' strCijenaSPopustom holds the discounted unit price for a printer whose own type is 7.
        Dim strCijenaSPopustom As String

        ' Everything below runs inside one Try. An exception from a query, an update, a setting
        ' conversion or a drawing call ends the page in the Catch, and this method does not roll
        ' back updates that already ran.
        Try
            ' stol and BrojNarudzbe are fields set by the caller, and 0 leaves the current myStol
            ' or myBrojNarudzbe in place. On the printing path myStol is not restored afterwards,
            ' so it keeps the value of stol after the page.
            If stol <> 0 Then
                myStol = stol
            End If
            ' BrojNarudzbe 0 likewise keeps myBrojNarudzbe, which every order-number filter below
            ' reads.
            If BrojNarudzbe <> 0 Then
                myBrojNarudzbe = BrojNarudzbe
            End If

            dtNar = Nothing

            ' FunkIspisNarudzbe changes only the first-print selection and the marking updates.
            ' With it, unprinted rows of every order number on the table are taken and marked;
            ' copies select the same rows either way.
            If FunkIspisNarudzbe = True Then

                ' mBrojPrintera = -1 selects every printer, because the clause becomes "or -1 =
                ' -1", which holds for all rows. The same pattern is in every query and update
                ' below, so -1 cannot also be a real printer number.
                dtNar = modPCKasa.SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) group by tanjur", False, Nothing)
                dtTanjur = modPCKasa.SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) group by tanjur", False, Nothing)
                ' CountRows is the number of distinct courses (Tanjur) on the whole table for this
                ' printer, ignoring the order number. It is the denominator of the course banner:
                ' courses 1, 2 and 4 give 3.
                CountRows = dtTanjur.Rows.Count
                ' myKopija marks a reprint, so the copy queries drop the Ispisano=0 filter and
                ' rows printed before come back. IspisCijelogStola also drops the BrojNarudzbe
                ' filter, giving every order on the table.
                If myKopija = True Then
                    If IspisCijelogStola Then
                        If Slijed = "" Then
                            ' Rows must stay ordered by Tanjur, BrStavke. Course banners need rows
                            ' of one course to be adjacent, and the separator logic reads the next
                            ' row (I + 1) to see whether it is a linked line of the same item.
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1)order by Tanjur, BrStavke", False, Nothing)
                        Else
                            ' Slijed goes straight into the IN list. It must be empty or a
                            ' comma-separated list of course numbers such as "1,3"; empty means
                            ' all courses.
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") order by Tanjur, BrStavke", False, Nothing)
                        End If
                    Else
                        ' A copy of a single order covers only myBrojNarudzbe, printed or not, and
                        ' is restricted by Slijed when Slijed is set.
                        If Slijed = "" Then
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) order by Tanjur, BrStavke", False, Nothing)
                        Else
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") order by Tanjur, BrStavke", False, Nothing)
                        End If
                    End If
                Else
                    ' Without a copy only unprinted rows (Ispisano=0) are taken. With
                    ' FunkIspisNarudzbe they come from every order number of the table; without
                    ' it, only from myBrojNarudzbe.
                    If Slijed = "" Then
                        dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 order by Tanjur, BrStavke", False, Nothing)
                    Else
                        dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") and Ispisano=0 order by Tanjur, BrStavke", False, Nothing)
                    End If
                End If
            Else
                ' Without FunkIspisNarudzbe the selections below match the branch above. The one
                ' difference is that a first print keeps the BrojNarudzbe filter and so covers one
                ' order only.
                dtNar = modPCKasa.SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) group by tanjur", False, Nothing)
                ' Like dtTanjur, this course count covers the whole table for the printer, so
                ' CountRows can exceed the courses on this order. A table with courses 1 and 2
                ' from an earlier order and course 1 now still shows 1 / 2.
                dtSlijedIspisa = modPCKasa.SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) group by tanjur", False, Nothing)
                CountRows = dtSlijedIspisa.Rows.Count
                If myKopija = True Then
                    If IspisCijelogStola Then
                        If Slijed = "" Then
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) order by Tanjur, BrStavke", False, Nothing)
                        Else
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") order by Tanjur, BrStavke", False, Nothing)
                        End If
                    Else
                        If Slijed = "" Then
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) order by Tanjur, BrStavke", False, Nothing)
                        Else
                            dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") order by Tanjur, BrStavke", False, Nothing)
                        End If
                    End If
                Else
                    If Slijed = "" Then
                        dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 order by  Tanjur, BrStavke", False, Nothing)
                    Else
                        dtNar = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ") and Ispisano=0 order by Tanjur, BrStavke", False, Nothing)
                    End If
                End If
            End If


            ' NoCook is read once for the page. It decides whether the updates also set Status=2,
            ' and in the loop it lets rows through even on a printer set to messages only.
            Dim dtNoCook As DataTable
            ' Rows(0) is read without a check, so an MT row for myMT must exist. If it does not,
            ' the exception goes to the Catch.
            dtNoCook = modPCKasa.SelectResult("Select NoCook from MT where MT=" & myMT, False, Nothing)

            ' Nothing for this printer. The code closes an answered phone order and marks rows of
            ' printer 0, then leaves without drawing anything.
            If dtNar.Rows.Count = 0 Then
                ' From here on myStol is the caller's value again, so the Printer = 0 queries
                ' below use it rather than stol.
                myStol = MyStolTmp
                ' This phone close-out needs the telephone-centre link switched on. It is the same
                ' sequence as in bez_ispisa, with no Printer filter on NarudzbeTel.
                If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                    ' Visual Basic compares a String with Nothing as if it were "", so this needs
                    ' a non-empty number and a picked-up handset. Rows with Status 1 for that
                    ' number move to Status 2.
                    If Telefon <> Nothing And DignutaSlusalica Then
                        ' MT and Kasa are built into the text as numbers, while the phone number
                        ' is passed as @BrojTelefona.
                        myCommand.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                        ' Clearing before AddWithValue keeps the command to a single @BrojTelefona
                        ' parameter. The second Clear leaves it empty for the next statement on
                        ' the same command.
                        myCommand.Parameters.Clear()
                        myCommand.Parameters.AddWithValue("@BrojTelefona", Telefon)
                        myCommand.ExecuteNonQuery()
                        myCommand.Parameters.Clear()
                        ' Clearing Telefon and DignutaSlusalica makes the phone test fail on later
                        ' pages until a new call sets them again.
                        Telefon = Nothing
                        DignutaSlusalica = False
                        frmTelPoziv.Close()
                        modPCKasa.mDostava = False
                        TimerTelCentrala.Start()
                        ' DoEvents lets pending window messages, such as those of the closing call
                        ' form, be handled before the method goes on.
                        My.Application.DoEvents()
                    End If
                End If
                ' dtPosjetioci only tells whether printer-0 rows are waiting. Its rows are
                ' counted, never read.
                Dim dtPosjetioci As DataTable = Nothing
                ' The printer-0 selection follows the same FunkIspisNarudzbe and Slijed split as
                ' the main selection, always with Ispisano=0.
                If FunkIspisNarudzbe = True Then
                    If Slijed = "" Then
                        dtPosjetioci = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    Else
                        dtPosjetioci = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Tanjur in (" & Slijed & ") and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    End If
                Else
                    If Slijed = "" Then
                        ' Without FunkIspisNarudzbe the printer-0 check is limited to this order.
                        dtPosjetioci = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    Else
                        dtPosjetioci = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Tanjur in (" & Slijed & ") and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    End If
                End If

                ' Printer 0 rows are never drawn here. They are only marked printed when
                ' ZavrsiIspis is set, with the same NoCook rules as the main path below. Both
                ' branches leave the method, so follow_printer and print_bonova are not reached on
                ' this path.
                If dtPosjetioci.Rows.Count > 0 Then
                    If ZavrsiIspis = True Then
                        ' NoCook 1 also moves the printer-0 rows to Status 2.
                        If dtNoCook.Rows(0)("NoCook") = 1 Then
                            If FunkIspisNarudzbe = True Then
                                If Slijed = "" Then
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0"
                                Else
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" & Slijed & ")"
                                End If
                            Else
                                If Slijed = "" Then
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0"
                                Else
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ") and Printer = 0 and Ispisano=0"
                                End If
                            End If

                            ' The Narudzbe update is held back because the NarudzbeCook subquery
                            ' finds its rows through Ispisano=0 in Narudzbe. Running the Narudzbe
                            ' update first would leave that subquery empty, and no NarudzbeCook
                            ' row would change.
                            Dim strNarUpd As String = myCommand.CommandText
                            If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                If FunkIspisNarudzbe = True Then
                                    If Slijed = "" Then
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0)"
                                    Else
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" & Slijed & "))"
                                    End If
                                Else
                                    If Slijed = "" Then
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0)"
                                    Else
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ") and Printer = 0 and Ispisano=0)"
                                    End If
                                End If
                                ' The cook table is updated first. The saved Narudzbe update then
                                ' runs on the same command.
                                myCommand.ExecuteNonQuery()
                            End If
                            myCommand.CommandText = strNarUpd
                            myCommand.ExecuteNonQuery()
                        Else
                            ' Without NoCook the same rows get Ispisano and Vrijeme only, and
                            ' Status keeps its value.
                            If FunkIspisNarudzbe = True Then
                                If Slijed = "" Then
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0"
                                Else
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Tanjur in (" & Slijed & ") and Printer = 0 and Ispisano=0"
                                End If
                            Else
                                If Slijed = "" Then
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0"
                                Else
                                    myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ") and Printer = 0 and Ispisano=0"
                                End If
                            End If
                            ' This text is saved for the same reason as above: the NarudzbeCook
                            ' subquery relies on Ispisano=0 in Narudzbe.
                            Dim strNarUpd As String = myCommand.CommandText
                            If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                If FunkIspisNarudzbe = True Then
                                    If Slijed = "" Then
                                        ' Here both tables are filtered on Ispisano=0, so
                                        ' NarudzbeCook rows already marked keep their Vrijeme.
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0)"
                                    Else
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer = 0 and Ispisano=0 and Tanjur in (" & Slijed & "))"
                                    End If
                                Else
                                    If Slijed = "" Then
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0)"
                                    Else
                                        myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ") and Printer = 0 and Ispisano=0)"
                                    End If
                                End If
                                myCommand.ExecuteNonQuery()
                            End If
                            myCommand.CommandText = strNarUpd
                            myCommand.ExecuteNonQuery()
                        End If
                    End If
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If

            ' Rows are marked printed in the database before anything is drawn. If drawing fails
            ' further down they stay marked, and the next Ispisano=0 selection skips them; only a
            ' copy (myKopija) selects them again. When ZavrsiIspis is False nothing is marked, and
            ' the same rows come back on the next pass.
            If ZavrsiIspis Then
                ' With NoCook = 1 the update also sets Status=2. Otherwise only Ispisano and
                ' Vrijeme change and Status is left as it was.
                If dtNoCook.Rows(0)("NoCook") = 1 Then
                    ' This update has no BrojNarudzbe filter. Unprinted rows of every order on the
                    ' table for this printer are therefore marked, even when a copy of one order
                    ' was selected above.
                    If FunkIspisNarudzbe = True Then
                        If Slijed = "" Then
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0"
                        Else
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 and Tanjur in (" & Slijed & ")"
                        End If
                    Else
                        ' Without FunkIspisNarudzbe this update has no Ispisano=0 filter. Every
                        ' row of this order number for the printer is stamped again, including
                        ' rows printed earlier, and their Vrijeme moves to now.
                        If Slijed = "" Then
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe
                        Else
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ")"
                        End If
                    End If
                    ' The saved update runs after the NarudzbeCook one. In the FunkIspisNarudzbe
                    ' branch the subquery depends on Ispisano=0, which the Narudzbe update would
                    ' clear first.
                    Dim strNarUpd As String = myCommand.CommandText
                    ' NarudzbeCook is matched to Narudzbe by ID. It is only touched when the
                    ' NarudzbeCook setting is "1", and only rows whose ID the Narudzbe subquery
                    ' returns are changed.
                    If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        If FunkIspisNarudzbe = True Then
                            If Slijed = "" Then
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0)"
                            Else
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 and Tanjur in (" & Slijed & "))"
                            End If
                        Else
                            If Slijed = "" Then
                                ' Like its Narudzbe update, this form has no Ispisano filter and
                                ' stamps every cook row of the order again.
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & ")"
                            Else
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme=getdate() where ID in ( select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & "))"
                            End If
                        End If
                        myCommand.ExecuteNonQuery()
                    End If
                    myCommand.CommandText = strNarUpd
                    myCommand.ExecuteNonQuery()
                Else
                    If FunkIspisNarudzbe = True Then
                        If Slijed = "" Then
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0"
                        Else
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 and Tanjur in (" & Slijed & ")"
                        End If
                    Else
                        If Slijed = "" Then
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe
                        Else
                            myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & ")"
                        End If
                    End If

                    ' Held back for the same reason: the FunkIspisNarudzbe subqueries find
                    ' Narudzbe rows by Ispisano=0.
                    Dim strNarUpd As String = myCommand.CommandText
                    If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        If FunkIspisNarudzbe = True Then
                            If Slijed = "" Then
                                ' Both the outer filter and the subquery use Ispisano=0, so a cook
                                ' row already marked is not stamped again.
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0)"
                            Else
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Ispisano=0 and Tanjur in (" & Slijed & "))"
                            End If
                        Else
                            If Slijed = "" Then
                                ' Without FunkIspisNarudzbe the subquery selects by order number.
                                ' The outer Ispisano=0 still keeps cook rows that are already
                                ' marked from being stamped again.
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & ")"
                            Else
                                myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and BrojNarudzbe=" & myBrojNarudzbe & " and Tanjur in (" & Slijed & "))"
                            End If
                        End If

                        myCommand.ExecuteNonQuery()
                    End If
                    myCommand.CommandText = strNarUpd
                    myCommand.ExecuteNonQuery()
                End If
            End If


            ' countT holds the course of the last banner. Starting at 0, the first row opens with
            ' a banner when its Tanjur is not 0 and the table has several courses. Rows in courses
            ' 1, 1 and 2 get banners before the first and third rows.
            countT = 0
            dtNarMenu = Nothing
            CKBRStavke = False
            CKstolica = 0
            PovratakString = ""

            BROJKOPIJA1 = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "BrKopijaPrinter1", 1)
            BROJKOPIJA2 = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "BrKopijaPrinter2", 1)
            BROJKOPIJA3 = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "BrKopijaPrinter3", 1)
            BROJKOPIJA4 = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "BrKopijaPrinter4", 1)
            BROJKOPIJA5 = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "BrKopijaPrinter5", 1)

            CKDeblokada = False
            CKContinue = False
            CKContinue2 = False
            CKPRENES = False
            CKSmokingStatus = False
            FontNar = 0
            PovratakRed = -1
            ' Each row draws its header, banners, item line, price, menu, options, free text,
            ' image and separator at the running yPos. Nothing here checks yPos against the page
            ' height.
            For I = 0 To dtNar.Rows.Count - 1
                temp_Str = ""
                ' temp_Str is the table label from NazivStola for the row's own Stol, used on the
                ' table line.
                temp_Str = NazivStola(dtNar.Rows(I)("Stol"))
                CKNalog = False
                If dtNar.Rows(I)("Stolica") <> 0 Then
                    ' A change of seat (Stolica) clears CKBRStavke, so the half/half banner prints
                    ' once at the start of each seat's rows. Rows with Stolica 0 leave the flag as
                    ' it is.
                    If CKstolica <> dtNar.Rows(I)("Stolica") Then CKBRStavke = False
                End If

                ' A row is laid out when its printer is not set to messages only (SamoPoruke plus
                ' the printer number = "0"), or when NoCook is 1.
                If GetSetting(myEXEname, "Param", "SamoPoruke" & dtNar.Rows(I)("Printer").ToString, "0") = "0" Or dtNoCook.Rows(0)("NoCook") = 1 Then
                    If I = 0 Then countT = 0
                    ' Per-printer overrides are read again for every row. With mBrojPrintera = -1
                    ' the keys for printer 1 are used. PovratakRed -1 means the printer has no
                    ' ticket type of its own, so the global TipNarudzbe applies.
                    PovratakRed = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "TipNarudzbePrinter" & IIf(mBrojPrintera = -1, "1", mBrojPrintera.ToString), "-1")
                    ' LokacijaStola is the text printed under the sequence number for this
                    ' printer, and an empty value prints nothing.
                    PovratakString = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "LokacijaStola" & IIf(mBrojPrintera = -1, "1", mBrojPrintera.ToString), "")
                    ' FontNar is added to the item, price and detail font sizes. A setting that is
                    ' not a whole number throws into the Catch.
                    FontNar = Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "FontNar" & IIf(mBrojPrintera = -1, "1", mBrojPrintera.ToString), "0")
                    ' When prnt is Nothing the GoTo jumps straight to Next. The row then draws
                    ' nothing at all, although it was already marked printed above.
                    If Microsoft.VisualBasic.IsNothing(prnt) Then
                        GoTo NastaviIspis
                    End If
                    ' The header block from here to the closing star line is drawn for every row
                    ' that gets this far, not once per page. A ticket with three items therefore
                    ' carries it three times.
                    If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                        zaglavlje_narudzbe(sender, args)
                    End If

                    ' Ticket types 5 and 6 use 14 pt for the number and table lines, and the other
                    ' types use 24 pt.
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                        myFont = New System.Drawing.Font("Arial Narrow", 14, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                    Else
                        myFont = New System.Drawing.Font("Arial Narrow", 24, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                    End If

                    RBNar = 0
                    If myKopija = False Then
                        ' A new ticket shows the next sequence number without storing it:
                        ' UkNarudzbi 41 prints 42. A copy shows the RBNar saved on the row
                        ' instead. With the setting off, RBNar stays 0.
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            dtRBNar = Nothing
                            dtRBNar = modPCKasa.SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                            ' An empty Brojcanik for myMT starts the numbering at 1.
                            If dtRBNar.Rows.Count = 0 Then
                                RBNar = 1
                            Else
                                RBNar = dtRBNar.Rows(0)("Uk") + 1
                            End If
                        End If
                    Else
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            RBNar = dtNar.Rows(I)("RBNar")
                        End If
                    End If

                    ' The prefix comes from TekstIspredRednogBrNar, falling back to the N
                    ' resource.
                    args.Graphics.DrawString(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & RBNar.ToString, myFont, Brushes.Black, 0, yPos)
                    yPos = yPos + args.Graphics.MeasureString(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & RBNar.ToString, myFont).Height

                    If PovratakString <> "" Then
                        args.Graphics.DrawString(PovratakString, myFont, Brushes.Black, 0, yPos)
                        yPos = yPos + args.Graphics.MeasureString(PovratakString, myFont).Height
                    End If
                    ' With KasaSamoBon the bon number replaces the table or delivery line.
                    If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                        ' The bon line shows myBrojNarudzbe after the BON0 text.
                        args.Graphics.DrawString(My.Resources.BON0 & myBrojNarudzbe, myFont, Brushes.Black, 0, yPos)
                        yPos = yPos + args.Graphics.MeasureString(My.Resources.BON0 & myBrojNarudzbe, myFont).Height
                    Else
                        ' Dostava is read as a Boolean. Delivery rows never print the region or
                        ' the TekstNaFormiStol line.
                        If dtNar.Rows(I)("Dostava") = True Then
                            ' Delivery rows store their table number offset by 100000, so Stol
                            ' 100023 prints as 23.
                            args.Graphics.DrawString(My.Resources.DOSTAVA0 & (dtNar.Rows(I)("Stol") - 100000).ToString, myFont, Brushes.Black, 0, yPos)
                            yPos = yPos + args.Graphics.MeasureString(My.Resources.DOSTAVA0 & (dtNar.Rows(I)("Stol") - 100000).ToString, myFont).Height
                        ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                            ' The region name is printed only with graphical tables and
                            ' IspisiNazivRejona on. The Rajon setting picks the PlanStolovaG row,
                            ' and nothing is drawn when none matches.
                            If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                                If GetSetting(myEXEname, "Param", "IspisiNazivRejona", "0") = "1" Then
                                    Dim dtPlanStolovaG As DataTable
                                    dtPlanStolovaG = modPCKasa.SelectResult("Select Naziv from PlanStolovaG  where ID=" & GetSetting(myEXEname, "Param", "Rajon", "-1") & " and MT=" & myMT & " and BrKase=" & myKasa & " and PodBrKase=" & myPodBrKase, False, Nothing)
                                    If dtPlanStolovaG.Rows.Count > 0 Then
                                        args.Graphics.DrawString(dtPlanStolovaG.Rows(0)("Naziv").ToString, myFont, Brushes.Black, 0, yPos)
                                        yPos = yPos + args.Graphics.MeasureString(dtPlanStolovaG.Rows(0)("Naziv").ToString, myFont).Height
                                    End If
                                End If
                            End If
                            ' TekstNaFormiStol, when set, replaces the STOL1 resource as the label
                            ' before the table name.
                            args.Graphics.DrawString(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & temp_Str, myFont, Brushes.Black, 0, yPos)
                            yPos = yPos + args.Graphics.MeasureString(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & temp_Str, myFont).Height
                        End If

                        ' This block uses the FontAdresaDostave size, default 12 pt. StoloviNaziv
                        ' is looked up with the MT and BrKase settings, not myMT and myKasa.
                        If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                            Dim tmp As Single

                            ' The FontAdresaDostave string is converted to Single, and a value
                            ' that is not a number throws into the Catch. The new size stays for
                            ' every line down to the closing star line unless the delivery notes
                            ' switch it to 8 pt.
                            tmp = GetSetting(myEXEname, "Param", "FontAdresaDostave", "12")
                            myFont = New System.Drawing.Font("Arial Narrow", tmp, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                            ' The opening star line uses the FontAdresaDostave size and is drawn
                            ' whether or not a StoloviNaziv row exists.
                            args.Graphics.DrawString("**********************************************************************", myFont, Brushes.Black, 0, yPos)
                            yPos = yPos + args.Graphics.MeasureString("**********************************************************************", myFont).Height


                            Dim dtNazivStola As DataTable
                            dtNazivStola = Nothing

                            Dim NazivStola As String = ""
                            Dim KontaktOsoba As String = ""
                            Dim med As String = ""
                            Dim BrojTelefona As String = ""
                            Dim Adresa As String = ""
                            Dim Napomena1 As String = ""
                            Dim Napomena2 As String = ""
                            Dim email As String = ""
                            Dim Odjel As String = ""
                            Dim Kat As String = ""
                            Dim arrWork1() As Object

                            dtNazivStola = modPCKasa.SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)
                            ' Only Rows(0) is used when several StoloviNaziv rows match.
                            If dtNazivStola.Rows.Count > 0 Then
                                ' KupacID -1 means no customer, and AdresarDostava "0,0" means no
                                ' delivery address. The three branches print the name only, the
                                ' customer address, or the delivery address. A row with both a
                                ' customer and a delivery address matches none of them and prints
                                ' only the star lines.
                                If dtNazivStola.Rows(0)("KupacID") = -1 And dtNazivStola.Rows(0)("AdresarDostava") = "0,0" Then

                                    ' The table name is cut to its first 40 characters.
                                    args.Graphics.DrawString(Mid(dtNazivStola.Rows(0)("Naziv"), 1, 40), myFont, Brushes.Black, 0, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(dtNazivStola.Rows(0)("Naziv"), 1, 40), myFont).Height
                                ElseIf dtNazivStola.Rows(0)("KupacID") <> -1 And dtNazivStola.Rows(0)("AdresarDostava") = "0,0" Then
                                    Dim dtKupacPosiljka As DataTable
                                    dtKupacPosiljka = Nothing
                                    ' The customer lookup falls back to MT 1 when the MT setting
                                    ' is missing, while the StoloviNaziv lookup above falls back
                                    ' to 0.
                                    dtKupacPosiljka = modPCKasa.SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & dtNazivStola.Rows(0)("KupacID"), False, Nothing)
                                    If dtKupacPosiljka.Rows.Count > 0 Then
                                        args.Graphics.DrawString(My.Resources.Kupac, myFont, Brushes.Black, 0, yPos)
                                        yPos = yPos + args.Graphics.MeasureString(My.Resources.Kupac, myFont).Height

                                        ' Naziv, Adresa, PTT and PB are drawn in that order, each
                                        ' only when it is not empty.
                                        If Len(dtKupacPosiljka.Rows(0)("Naziv")) > 0 Then
                                            args.Graphics.DrawString(dtKupacPosiljka.Rows(0)("Naziv").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtKupacPosiljka.Rows(0)("Naziv").ToString, myFont).Height
                                        End If
                                        If Len(dtKupacPosiljka.Rows(0)("Adresa")) > 0 Then
                                            args.Graphics.DrawString(dtKupacPosiljka.Rows(0)("Adresa").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtKupacPosiljka.Rows(0)("Adresa").ToString, myFont).Height
                                        End If
                                        If Len(dtKupacPosiljka.Rows(0)("PTT")) > 0 Then
                                            args.Graphics.DrawString(dtKupacPosiljka.Rows(0)("PTT").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtKupacPosiljka.Rows(0)("PTT").ToString, myFont).Height
                                        End If
                                        If Len(dtKupacPosiljka.Rows(0)("PB")) > 0 Then
                                            args.Graphics.DrawString(dtKupacPosiljka.Rows(0)("PB").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtKupacPosiljka.Rows(0)("PB").ToString, myFont).Height
                                        End If
                                    End If
                                ElseIf dtNazivStola.Rows(0)("KupacID") = -1 And dtNazivStola.Rows(0)("AdresarDostava") <> "0,0" Then
                                    ' A value without a comma gives Split a single part, so
                                    ' arrWork1(1) is out of range and the page ends in the Catch.
                                    arrWork1 = New Object(1) {}
                                    ' AdresarDostava holds "ID,ID2". For example, "15,2" looks up
                                    ' AdresarDostavaDodatno with ID 15 and ID2 2, and both parts
                                    ' go into the query as they are.
                                    arrWork1 = Split(dtNazivStola.Rows(0)("AdresarDostava"), ",")
                                    Dim dtAdresarDostava As DataTable
                                    dtAdresarDostava = Nothing
                                    dtAdresarDostava = modPCKasa.SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & arrWork1(0) & " and AdresarDostavaDodatno.ID2=" & arrWork1(1), False, Nothing)
                                    ' Each address field is printed only when it is not empty,
                                    ' phone number first. With no matching address only the star
                                    ' lines appear.
                                    If dtAdresarDostava.Rows.Count > 0 Then
                                        args.Graphics.DrawString(My.Resources.Adresa_dostave, myFont, Brushes.Black, 0, yPos)
                                        yPos = yPos + args.Graphics.MeasureString(My.Resources.Adresa_dostave, myFont).Height

                                        If Len(dtAdresarDostava.Rows(0)("BrojTelefona")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("BrojTelefona").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("BrojTelefona").ToString, myFont).Height
                                        End If

                                        If Len(dtAdresarDostava.Rows(0)("Naziv")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Naziv").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Naziv").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Adresa")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Adresa").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Adresa").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Grad")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Grad").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Grad").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("KontaktOsoba")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("KontaktOsoba").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("KontaktOsoba").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("OIB")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("OIB").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("OIB").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Email")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Email").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Email").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Odjel")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Odjel").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Odjel").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Kat")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Kat").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Kat").ToString, myFont).Height
                                        End If
                                        ' Notes print in 8 pt. The font is not restored, so the
                                        ' closing star line below also prints in 8 pt.
                                        myFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

                                        If Len(dtAdresarDostava.Rows(0)("Napomena1")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Napomena1").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Napomena1").ToString, myFont).Height
                                        End If
                                        If Len(dtAdresarDostava.Rows(0)("Napomena2")) > 0 Then
                                            args.Graphics.DrawString(dtAdresarDostava.Rows(0)("Napomena2").ToString, myFont, Brushes.Black, 0, yPos)
                                            yPos = yPos + args.Graphics.MeasureString(dtAdresarDostava.Rows(0)("Napomena2").ToString, myFont).Height
                                        End If
                                    End If
                                End If
                                ' Closing line of the name or address block. It is drawn only when
                                ' a StoloviNaziv row exists.
                                args.Graphics.DrawString("**********************************************************************", myFont, Brushes.Black, 0, yPos)
                                yPos = yPos + args.Graphics.MeasureString("**********************************************************************", myFont).Height
                            End If
                        End If

                        ' The copy mark uses whichever font the blocks above left: the number-line
                        ' size, the FontAdresaDostave size, or 8 pt after delivery notes.
                        If myKopija = True Then
                            mStr = My.Resources.KOPIJA0
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height

                        End If

                        ' Without tables the waiter name is the large element, 20 pt at x 60. With
                        ' tables, label and name share 8 pt.
                        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                            myFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                            mStr = My.Resources.Konobar1
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            myFont = New System.Drawing.Font("Arial Narrow", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                            mStr = myImeOperatera
                            ' Label and name share one line, and yPos advances once, by the height
                            ' of the 20 pt name.
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height

                        Else
                            myFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                            mStr = My.Resources.Konobar1
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            mStr = myImeOperatera
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            ' yPos advances by the name height only, because the label was drawn
                            ' on the same line.
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height

                        End If
                        ' The time line uses whatever font the waiter line left: 20 pt without
                        ' tables, 8 pt otherwise.
                        mStr = My.Resources.Vrijeme
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                        ' Time of the row, formatted as day.month.year hours:minutes.
                        mStr = Format(dtNar.Rows(I)("Vrijeme"), "dd.MM.yyyy HH:mm")
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height

                        myFont = New System.Drawing.Font("Arial Narrow", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

                        mStr = "**********************************************************************"
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        myFont = New System.Drawing.Font("Arial Narrow", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

                    End If

                    ' The course banner prints only when the table has more than one course. It
                    ' shows the SLIJED text, the course and CountRows, so course 2 of 3 reads "2 /
                    ' 3".
                    If dtNar.Rows(I)("Tanjur") <> countT Then
                        ' countT changes only when a banner is drawn. With one course it stays 0,
                        ' so the outer test is true on every row of a course other than 0, yet
                        ' nothing is drawn.
                        If CountRows > 1 Then
                            countT = dtNar.Rows(I)("Tanjur")
                            ' Banners are 12 pt for types 5 and 6 and 18 pt otherwise, indented
                            ' 60.
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                myFont = New System.Drawing.Font("Arial narrow", 12, System.Drawing.FontStyle.Bold)
                            Else
                                myFont = New System.Drawing.Font("Arial narrow", 18, System.Drawing.FontStyle.Bold)
                            End If

                            mStr = "**********************************************************************"
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            mStr = (My.Resources.SLIJED0 & dtNar.Rows(I)("Tanjur").ToString & " / " & CountRows.ToString).ToString
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            mStr = "**********************************************************************"
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If

                    End If

                    ' The half/half banner prints for a row with a seat number, once per seat run,
                    ' until a new seat clears CKBRStavke.
                    If dtNar.Rows(I)("Stolica") <> 0 And CKBRStavke = False Then
                        CKstolica = dtNar.Rows(I)("Stolica")
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            myFont = New System.Drawing.Font("Arial narrow", 12, System.Drawing.FontStyle.Bold)
                        Else
                            myFont = New System.Drawing.Font("Arial narrow", 18, System.Drawing.FontStyle.Bold)
                        End If

                        mStr = "**********************************************************************"
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        mStr = My.Resources._POLA_POLA
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        mStr = "**********************************************************************"
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        ' Setting the flag stops the banner for the rest of this seat's rows. A
                        ' row with another seat clears it at the top of the loop.
                        CKBRStavke = True

                    End If
                    ' A quantity whose text starts with "-" is a cancellation and gets a STORNO
                    ' banner above the line.
                    If Microsoft.VisualBasic.Mid(dtNar.Rows(I)("kolicina"), 1, 1) = "-" Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            myFont = New System.Drawing.Font("Arial narrow", 12, System.Drawing.FontStyle.Bold)
                        Else
                            myFont = New System.Drawing.Font("Arial narrow", 18, System.Drawing.FontStyle.Bold)
                        End If

                        mStr = "**********************************************************************"
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        ' The STORNO banner repeats for every cancelled row. The course and seat
                        ' banners keep state to stop repeats; this one keeps none.
                        mStr = My.Resources.STORNO
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        mStr = "**********************************************************************"
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                    End If
                    ' PovratakRed -1 uses the global TipNarudzbe. Any other value is the printer's
                    ' own type and replaces it. Type 8 draws quantity and name in 20 pt; types 5
                    ' and 6 use smaller fonts.
                    If PovratakRed = -1 Then
                        ' Global type 8 takes the Else branch below with everything in 20 pt.
                        ' Other global types start from 14 pt, or 10 pt for types 5 and 6, before
                        ' FontNar is added.
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                ' FontNar is added to each base size, so FontNar 2 turns 14 pt
                                ' into 16 pt.
                                myFont = New System.Drawing.Font("Arial Narrow", 10 + FontNar, System.Drawing.FontStyle.Bold)
                            Else
                                myFont = New System.Drawing.Font("Arial Narrow", 14 + FontNar, System.Drawing.FontStyle.Bold)
                            End If

                            ' Only rows with IDVeza = 0 get the quantity and " x ". Linked rows
                            ' (IDVeza <> 0) show just their name under the parent item.
                            If dtNar.Rows(I)("IDVeza") = 0 Then
                                ' Quantity at x 0, " x " at 40 and the name at 60 share one line,
                                ' and only the name drawing advances yPos.
                                mStr = IspisKolicineDecimale(dtNar.Rows(I)("kolicina"))
                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    myFont = New System.Drawing.Font("Arial Narrow", 10 + FontNar, System.Drawing.FontStyle.Bold)
                                Else
                                    ' This smaller font stays for the name. Outside types 5 and 6,
                                    ' a main item's name is therefore 12 pt plus FontNar, while a
                                    ' linked row's name keeps 14 pt plus FontNar.
                                    myFont = New System.Drawing.Font("Arial Narrow", 12 + FontNar, System.Drawing.FontStyle.Bold)
                                End If

                                args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)

                            End If
                            strTekstStavke = dtNar.Rows(I)("Naziv")
                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim dtNazivKasa As DataTable
                                ' NazivKasa replaces Naziv when it is not empty. Rows(0) is read
                                ' without a check, so the article must exist or the page ends in
                                ' the Catch.
                                dtNazivKasa = modPCKasa.SelectResult("Select NazivKasa from Artikli where ID=" & dtNar.Rows(I)("IDArtikla"), False, Nothing)
                                If Len(dtNazivKasa.Rows(0)("NazivKasa")) > 0 Then
                                    strTekstStavke = dtNazivKasa.Rows(0)("NazivKasa")
                                End If
                            End If

                            ' Names longer than 21 characters take two lines of 21 characters, and
                            ' characters after the 42nd are not drawn. A 30-character name prints
                            ' characters 1 to 21, then 22 to 30.
                            If Len(strTekstStavke) > 21 Then
                                args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                args.Graphics.DrawString(Mid(strTekstStavke, 22, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                            Else
                                If Len(strTekstStavke) > 42 Then
                                    args.Graphics.DrawString(Mid(strTekstStavke, 43, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 43, 21), myFont).Height
                                Else
                                    args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                End If

                            End If
                        Else

                            ' Type 8 draws quantity, " x " and name all in 20 pt plus FontNar, and
                            ' the price block below prints no amount for it.
                            myFont = New System.Drawing.Font("Arial Narrow", 20 + FontNar, System.Drawing.FontStyle.Bold)

                            If dtNar.Rows(I)("IDVeza") = 0 Then
                                args.Graphics.DrawString(IspisKolicineDecimale(dtNar.Rows(I)("kolicina")), myFont, Brushes.Black, 0, yPos)
                                args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)
                            End If
                            strTekstStavke = dtNar.Rows(I)("Naziv")
                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim dtNazivKasa As DataTable
                                dtNazivKasa = modPCKasa.SelectResult("Select NazivKasa from Artikli where ID=" & dtNar.Rows(I)("IDArtikla"), False, Nothing)
                                If Len(dtNazivKasa.Rows(0)("NazivKasa")) > 0 Then
                                    strTekstStavke = dtNazivKasa.Rows(0)("NazivKasa")
                                End If
                            End If
                            If Len(strTekstStavke) > 21 Then
                                args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                args.Graphics.DrawString(Mid(strTekstStavke, 22, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 22, 21), myFont).Height
                            Else
                                If Len(strTekstStavke) > 42 Then
                                    args.Graphics.DrawString(Mid(strTekstStavke, 43, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 43, 21), myFont).Height
                                Else
                                    args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                End If

                            End If

                        End If
                    Else
                        ' The layout here follows the printer's own type, but the 5/6 font choice
                        ' still reads the global TipNarudzbe.
                        If PovratakRed <> 8 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                myFont = New System.Drawing.Font("Arial Narrow", 10 + FontNar, System.Drawing.FontStyle.Bold)
                            Else
                                myFont = New System.Drawing.Font("Arial Narrow", 14 + FontNar, System.Drawing.FontStyle.Bold)
                            End If

                            ' Unlike the global branch, " x " keeps the 14 pt font here, so the
                            ' name is drawn in the same size as the quantity.
                            If dtNar.Rows(I)("IDVeza") = 0 Then
                                args.Graphics.DrawString(IspisKolicineDecimale(dtNar.Rows(I)("kolicina")), myFont, Brushes.Black, 0, yPos)
                                args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)
                            End If
                            strTekstStavke = dtNar.Rows(I)("Naziv")
                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim dtNazivKasa As DataTable
                                dtNazivKasa = modPCKasa.SelectResult("Select NazivKasa from Artikli where ID=" & dtNar.Rows(I)("IDArtikla"), False, Nothing)
                                If Len(dtNazivKasa.Rows(0)("NazivKasa")) > 0 Then
                                    strTekstStavke = dtNazivKasa.Rows(0)("NazivKasa")
                                End If
                            End If
                            If Len(strTekstStavke) > 21 Then
                                args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                args.Graphics.DrawString(Mid(strTekstStavke, 22, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 22, 21), myFont).Height
                            Else
                                If Len(strTekstStavke) > 42 Then
                                    args.Graphics.DrawString(Mid(strTekstStavke, 43, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 43, 21), myFont).Height
                                Else
                                    args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                End If

                            End If

                        Else

                            ' A printer whose own type is 8 gets the same layout as global type 8.
                            myFont = New System.Drawing.Font("Arial Narrow", 20 + FontNar, System.Drawing.FontStyle.Bold)

                            If dtNar.Rows(I)("IDVeza") = 0 Then
                                args.Graphics.DrawString(IspisKolicineDecimale(dtNar.Rows(I)("kolicina")), myFont, Brushes.Black, 0, yPos)
                                args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)
                            End If
                            strTekstStavke = dtNar.Rows(I)("Naziv")
                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim dtNazivKasa As DataTable = modPCKasa.SelectResult("Select NazivKasa from Artikli where ID=" & dtNar.Rows(I)("IDArtikla"), False, Nothing)
                                If Len(dtNazivKasa.Rows(0)("NazivKasa")) > 0 Then
                                    strTekstStavke = dtNazivKasa.Rows(0)("NazivKasa")
                                End If
                            End If

                            If Len(strTekstStavke) > 21 Then
                                args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                args.Graphics.DrawString(Mid(strTekstStavke, 22, 21), myFont, Brushes.Black, 60, yPos)
                                yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 22, 21), myFont).Height
                            Else
                                If Len(strTekstStavke) > 42 Then
                                    args.Graphics.DrawString(Mid(strTekstStavke, 43, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 43, 21), myFont).Height
                                Else
                                    args.Graphics.DrawString(Mid(strTekstStavke, 1, 21), myFont, Brushes.Black, 60, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(Mid(strTekstStavke, 1, 21), myFont).Height
                                End If
                            End If
                        End If
                    End If
                    ' Price lines use 20 pt regular plus FontNar.
                    myFont = New System.Drawing.Font("Arial Narrow", 20 + FontNar, System.Drawing.FontStyle.Regular)


                    If PovratakRed = -1 Then
                        ' Global type 7 adds a price line. Quantity and " x " go on one line, then
                        ' the unit price at x 60 and the right-aligned line total on the next.
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 7 Then
                            args.Graphics.DrawString(IspisKolicineDecimale(dtNar.Rows(I)("kolicina")), myFont, Brushes.Black, 0, yPos)
                            myFont = New System.Drawing.Font("Arial Narrow", 12 + FontNar, System.Drawing.FontStyle.Bold)
                            args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)
                            yPos = yPos + args.Graphics.MeasureString(" x ", myFont).Height
                            ' Unit price after discount: Cijena 12.50 with Popust 20 gives 12.50 -
                            ' 2.50 = 10.00.
                            strTekstStavke = Format(dtNar.Rows(I)("Cijena") - ((dtNar.Rows(I)("Cijena") * dtNar.Rows(I)("Popust")) / 100), "#,##0.00").ToString
                            args.Graphics.DrawString(strTekstStavke, myFont, Brushes.Black, 60, yPos)

                            ' Line total is quantity × price × (1 - discount / 100), so 3 × 12.50
                            ' × 0.8 = 30.00.
                            mStr = Format(dtNar.Rows(I)("kolicina") * dtNar.Rows(I)("Cijena") * (1 - dtNar.Rows(I)("Popust") / 100), "#,##0.00")

                            ' Right-aligns the amount: x is the page width minus the text width,
                            ' so the text ends at the right page edge.
                            poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height


                        Else
                            ' Ticket types 3, 4, 6 and 8 print no line amount.
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 6 _
                            And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then
                                ' Only the line total is drawn, right-aligned in 20 pt. The
                                ' #,##0.00 format groups thousands and keeps two decimals, so
                                ' 1234.5 prints as 1,234.50 with the current culture's separators.
                                mStr = Format(dtNar.Rows(I)("kolicina") * dtNar.Rows(I)("Cijena") * (1 - dtNar.Rows(I)("Popust") / 100), "#,##0.00")

                                poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                                yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            End If
                        End If
                    Else
                        ' A printer with its own type 7 shows the same unit price and line total
                        ' figures as the global type 7.
                        If PovratakRed = 7 Then
                            ' Unlike global type 7, yPos does not move after " x ", so quantity,
                            ' unit price and line total all share one line.
                            args.Graphics.DrawString(IspisKolicineDecimale(dtNar.Rows(I)("kolicina")), myFont, Brushes.Black, 0, yPos)
                            myFont = New System.Drawing.Font("Arial Narrow", 12 + FontNar, System.Drawing.FontStyle.Bold)
                            args.Graphics.DrawString(" x ", myFont, Brushes.Black, 40, yPos)
                            strCijenaSPopustom = Format(dtNar.Rows(I)("Cijena") - ((dtNar.Rows(I)("Cijena") * dtNar.Rows(I)("Popust")) / 100), "#,##0.00").ToString
                            args.Graphics.DrawString(strCijenaSPopustom, myFont, Brushes.Black, 60, yPos)

                            mStr = Format(dtNar.Rows(I)("kolicina") * dtNar.Rows(I)("Cijena") * (1 - dtNar.Rows(I)("Popust") / 100), "#,##0.00")

                            poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        Else
                            ' Other printer types print only the line total, except types 3, 4, 6
                            ' and 8, which print none.
                            If PovratakRed <> 3 And PovratakRed <> 4 And PovratakRed <> 6 And PovratakRed <> 8 Then
                                mStr = Format(dtNar.Rows(I)("kolicina") * dtNar.Rows(I)("Cijena") * (1 - dtNar.Rows(I)("Popust") / 100), "#,##0.00")

                                poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                                yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            End If
                        End If
                    End If


                    ' Menu components, options, free text and separators below all use 12 pt bold
                    ' plus FontNar.
                    myFont = New System.Drawing.Font("Arial Narrow", 12 + FontNar, System.Drawing.FontStyle.Bold)

                    ' Vrsta 4 is a menu, and its components from NarudzbeMenu are listed under it
                    ' in BrStavkeMenu order. With MenuNeIspisatiObaveznuGrupu = "1", components in
                    ' group 0 are left out.
                    If dtNar.Rows(I)("Vrsta") = 4 Then
                        If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                            ' The subquery matches NarudzbeMenu rows that carry this order row's
                            ' ID, and the names come from Artikli.
                            dtNarMenu = modPCKasa.SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dtNar.Rows(I)("ID") & ") order by BrStavkeMenu", False, Nothing)
                        Else
                            dtNarMenu = modPCKasa.SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dtNar.Rows(I)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                        End If

                        ' Each component gets its own line at x 60, and an empty menu draws
                        ' nothing.
                        For J = 0 To dtNarMenu.Rows.Count - 1
                            mStr = dtNarMenu.Rows(J)("Naziv")
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        Next
                    End If

                    ' There are five option slots. A group ID of 0 means the slot is empty, and an
                    ' option whose text comes back empty is skipped.
                    If dtNar.Rows(I)("OpcijaIDGrupe1") <> 0 Then
                        ' Opcija is asked for the text twice, once for the empty test and once to
                        ' draw it. The other four slots work the same way.
                        If Opcija(dtNar.Rows(I)("OpcijaIDGrupe1"), dtNar.Rows(I)("OpcijaID1")) <> "" Then
                            mStr = Opcija(dtNar.Rows(I)("OpcijaIDGrupe1"), dtNar.Rows(I)("OpcijaID1"))
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If
                    End If

                    If dtNar.Rows(I)("OpcijaIDGrupe2") <> 0 Then
                        If Opcija(dtNar.Rows(I)("OpcijaIDGrupe2"), dtNar.Rows(I)("OpcijaID2")) <> "" Then
                            mStr = Opcija(dtNar.Rows(I)("OpcijaIDGrupe2"), dtNar.Rows(I)("OpcijaID2"))
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If
                    End If

                    If dtNar.Rows(I)("OpcijaIDGrupe3") <> 0 Then
                        If Opcija(dtNar.Rows(I)("OpcijaIDGrupe3"), dtNar.Rows(I)("OpcijaID3")) <> "" Then
                            mStr = Opcija(dtNar.Rows(I)("OpcijaIDGrupe3"), dtNar.Rows(I)("OpcijaID3"))
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If
                    End If

                    If dtNar.Rows(I)("OpcijaIDGrupe4") <> 0 Then
                        If Opcija(dtNar.Rows(I)("OpcijaIDGrupe4"), dtNar.Rows(I)("OpcijaID4")) <> "" Then
                            mStr = Opcija(dtNar.Rows(I)("OpcijaIDGrupe4"), dtNar.Rows(I)("OpcijaID4"))
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If
                    End If

                    If dtNar.Rows(I)("OpcijaIDGrupe5") <> 0 Then
                        If Opcija(dtNar.Rows(I)("OpcijaIDGrupe5"), dtNar.Rows(I)("OpcijaID5")) <> "" Then
                            mStr = Opcija(dtNar.Rows(I)("OpcijaIDGrupe5"), dtNar.Rows(I)("OpcijaID5"))
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                            yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                        End If
                    End If

                    ' Free text stored on the row is printed as given.
                    If dtNar.Rows(I)("OmanFax") <> "" Then
                        mStr = dtNar.Rows(I)("OmanFax")
                        args.Graphics.DrawString(mStr, myFont, Brushes.Black, 60, yPos)
                        yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                    End If

                    ' obicne slike
                    If dtNar.Rows(I)("Fax_J") <> 0 Then
                        ' Fax holds image bytes, and GetUpperBound(0) > 0 needs at least two
                        ' bytes. The picture is drawn at its pixel size from the left edge, and
                        ' yPos moves down by its height.
                        If dtNar.Rows(I)("Fax").GetUpperBound(0) > 0 Then
                            Dim img As Image = Nothing
                            Dim myByte As Byte()
                            Dim myStream As System.IO.MemoryStream
                            myByte = dtNar.Rows(I)("Fax")
                            myStream = New System.IO.MemoryStream(myByte)
                            img = Image.FromStream(myStream)
                            args.Graphics.DrawImage(img, 0, yPos, img.Width, img.Height)
                            yPos = yPos + img.Height
                            ' The image is disposed before its stream, because an image made by
                            ' Image.FromStream needs its stream open for as long as it is used.
                            img.Dispose()
                            myStream.Dispose()
                        End If
                    End If

                    ' On the last row: the closing separator and, for ticket types 0, 1, 2, 5 and
                    ' 7 with NarudzbaUkIznos on, the order total without a label.
                    If I = dtNar.Rows.Count - 1 Then
                        ' The closing separator is drawn for every type except 1, 4 and 8. The
                        ' printer's own type decides when it has one.
                        If PovratakRed = -1 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then

                                mStr = "---------------------------------------------------------"
                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                                yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            End If
                        Else
                            If PovratakRed <> 8 And PovratakRed <> 1 And PovratakRed <> 4 Then

                                mStr = "---------------------------------------------------------"
                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                                yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height

                            End If
                        End If

                        ' This test uses the global TipNarudzbe even when the printer has its own
                        ' type.
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" _
                            Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" _
                            Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then

                            If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                Dim dtUK As DataTable
                                If Slijed = "" Then
                                    ' isnull(..., 0) makes the sum 0 when no rows match, so
                                    ' Rows(0) is always there. Example: 2 × 5.00 and 1 × 10.00 at
                                    ' 10 % give 9.00 + 9.00 = 18.00.
                                    dtUK = modPCKasa.SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1)", False, Nothing)
                                Else
                                    ' The Slijed form adds the course filter, so the total covers
                                    ' the same courses as the ticket.
                                    dtUK = modPCKasa.SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ")", False, Nothing)
                                End If
                                ' This total covers only myBrojNarudzbe for this printer, even
                                ' when FunkIspisNarudzbe selected rows from several orders. It has
                                ' no Ispisano filter, so rows printed earlier count too.
                                mStr = Format(dtUK.Rows(0)("Uk"), "#,##0.00")

                                poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                                args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                                yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                            End If
                        End If

                    Else
                        ' The next row decides the separator. A dashed line is drawn only when
                        ' that row starts a new item (IDVeza = 0), so linked lines stay joined to
                        ' their parent. Types 1, 4 and 8 never get the line.
                        If dtNar.Rows(I + 1)("IDVeza") = 0 Then
                            If PovratakRed = -1 Then
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then

                                    mStr = "--------------------------------------------------------"
                                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                                End If
                            Else
                                ' As on the last row, the printer's own type decides the separator
                                ' when it has one.
                                If PovratakRed <> 8 And PovratakRed <> 1 And PovratakRed <> 4 Then


                                    mStr = "--------------------------------------------------------"
                                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                                    yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                                End If
                            End If

                        End If
                    End If
                End If
' NastaviIspis is the GoTo target for a row without prnt. It sits just before Next, so the loop
' moves on to the following row.
NastaviIspis:
            Next

            ' After the loop the total is printed again, prefixed with the Ukupno text, under the
            ' same type and setting rules as the total inside the loop.
            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" _
                           Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" _
                           Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then

                If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                    Dim dtUK As DataTable
                    If Slijed = "" Then
                        dtUK = modPCKasa.SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1)", False, Nothing)
                    Else
                        dtUK = modPCKasa.SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and Tanjur in (" & Slijed & ")", False, Nothing)
                    End If
                    mStr = My.Resources.Ukupno1 & Format(dtUK.Rows(0)("Uk"), "#,##0.00")

                    ' The total is right-aligned like the line totals: on a page 280 wide, text 90
                    ' wide starts at 190.
                    poc_mjesto = Convert.ToSingle(args.PageBounds.Width - args.Graphics.MeasureString(mStr, myFont).Width)

                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, poc_mjesto, yPos)
                    yPos = yPos + args.Graphics.MeasureString(mStr, myFont).Height
                End If
            End If

            ' Each blank line moves yPos down by the height of one line in the current font, and
            ' nothing is drawn. Red_u_nar 3 leaves room for three lines.
            If Red_u_nar <> 0 Then
                For I = 0 To Red_u_nar - 1
                    yPos = yPos + args.Graphics.MeasureString("-prazan red-", myFont).Height
                Next
            End If

            ' Follow-up printers and vouchers run only for a specific printer, never for -1. They
            ' receive the same sender and args as this page.
            If mBrojPrintera <> -1 Then follow_printer(sender, args, myKasa, myStol, myBrojNarudzbe, mBrojPrintera)
            If mBrojPrintera <> -1 Then print_bonova(sender, args, myMT, myKasa, myStol, myBrojNarudzbe, mBrojPrintera, PovratakRed)

            ' After printing, the answered phone order is closed as on the empty path. Here the
            ' update is limited to this printer's rows, or all rows with -1.
            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                If Telefon <> Nothing And DignutaSlusalica Then
                    myCommand.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and (Printer = " & mBrojPrintera & " or " & mBrojPrintera & " = -1) and  MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@BrojTelefona", Telefon)
                    myCommand.ExecuteNonQuery()
                    myCommand.Parameters.Clear()
                    ' With the call state reset here, a later page for another printer finds no
                    ' active call and leaves NarudzbeTel alone.
                    Telefon = Nothing
                    DignutaSlusalica = False
                    frmTelPoziv.Close()
                    modPCKasa.mDostava = False
                    TimerTelCentrala.Start()
                    My.Application.DoEvents()
                End If
            End If
        Catch ex As Exception
            ' SamoInit runs, then the error is shown and not rethrown. args.HasMorePages is never
            ' set in this method, so the print job ends after this page either way.
            SamoInit()
            ' The message shows the resource text, a line break and the exception message. The
            ' method then returns normally to the print job.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

End Class
