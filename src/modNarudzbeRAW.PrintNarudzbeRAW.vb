' Prints kitchen and bar order tickets for one table's order as raw text to printers numbered 1 to
' 5. It also stamps the order's Narudzbe rows, and its NarudzbeCook rows when that setting is on,
' as printed. Registry settings choose the path: a manual mode that only stamps rows, a no-print
' mode that stamps rows and exits, or the full print. The full print walks the selected rows
' ordered by Printer, Tanjur and BrStavke, opens a ticket with a header when the printer number
' changes, writes item, option and footer text per row, and closes each ticket with the KrajIspisa
' text. After the loop it stamps the rows, advances the order counter for originals, prints extra
' copies and clears an answered phone call. The shared myStol holds the Stol argument while
' printing and is restored on each exit of the print path, while a non-zero BrojNarudzbe stays in
' myBrojNarudzbe.
Imports System.Data.SqlClient

Partial Module modNarudzbeRAW

    ''' <summary>
    ''' Stol and BrojNarudzbe of 0 keep the current myStol and myBrojNarudzbe. ZavrsiIspis decides
    ''' whether rows are stamped Ispisano=1 after printing. FunkIspisNarudzbe forces the print path
    ''' even when manual printing is configured. IspisCijelogStola takes effect only in copy mode
    ''' (myKopija), where it selects every order of the table instead of just one.
    ''' </summary>
    Public Sub PrintNarudzbeRAW(Optional ByVal Stol As Integer = 0, Optional ByVal BrojNarudzbe As Integer = 0, Optional ByVal ZavrsiIspis As Boolean = True, Optional ByVal FunkIspisNarudzbe As Boolean = False, Optional ByVal IspisCijelogStola As Boolean = False)

        ' Manual-print mode: with RucniIspisNarudzbe at "1", a call that is neither forced by
        ' FunkIspisNarudzbe nor a copy prints nothing. A copy or a forced call falls through to
        ' the print path in the Else branch.
        If GetSetting(myEXEname, "Param", "RucniIspisNarudzbe", "0") = "1" And FunkIspisNarudzbe = False And myKopija = False Then
            ' Rows are stamped only when RucniIspisNarPostaviIspisano is "1"; otherwise the call
            ' returns without touching the database.
            If GetSetting(myEXEname, "Param", "RucniIspisNarPostaviIspisano", "0") = "1" Then
                Try
                    ' This branch runs on the shared myConnection inside mTransaction rather than
                    ' on a connection of its own. With the empty Catch below, a failed update
                    ' leaves the rows unstamped and shows no message.
                    Dim ins As New SqlCommand("", myConnection, mTransaction)
                    ' The Stol argument is not applied in this branch, so the update targets the
                    ' current myStol; a BrojNarudzbe other than 0 replaces myBrojNarudzbe, as in
                    ' the normal print.
                    If BrojNarudzbe <> 0 Then myBrojNarudzbe = BrojNarudzbe
                    ' Stamps every row of the order, whatever its Printer or earlier Ispisano
                    ' value, with the current time written as a yyyy-MM-dd HH:mm:ss literal.
                    ins.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                    ins.ExecuteNonQuery()
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        ' Only NarudzbeCook rows still at Ispisano=0 and linked by ID to this
                        ' order's Narudzbe rows are stamped, so rows stamped earlier keep their
                        ' first time.
                        ins.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                        ins.ExecuteNonQuery()
                    End If
                Catch ex As Exception

                End Try
            End If
        Else
            ' i walks the selected rows. k is replaced further down by the number of distinct
            ' Tanjur values on the whole table, and that count decides whether course separators
            ' print.
            Dim i, k As Integer
            i = 0
            Dim Opis As String = ""
            k = 1
            ' A separate connection built from myConnection's connection string carries the
            ' updates of this path. They therefore do not join mTransaction, and each command
            ' commits on its own. CommandTimeout 0 lets a command wait without limit.
            Dim novaKonekcija As New SqlConnection(myConnection.ConnectionString)
            Dim novaKomanda As New SqlCommand("", novaKonekcija)
            novaKomanda.CommandTimeout = 0
            ' NowTime is taken once, so every stamp written in this path carries the same time
            ' even though several UPDATEs run.
            Dim NowTime As Date = Now
            Dim Stampaj As String = ""
            Dim Printer As String = ""
            Dim PrviPrinter As Boolean = False
            ' PrvoStol saves the caller's table before Stol overrides myStol. The early exits, the
            ' normal end and the Catch put it back.
            Dim PrvoStol As Integer = myStol
            Try 'Try finansa
                ' The connection opens before myStol is changed, so a failure here reaches the
                ' Catch with myStol still untouched.
                novaKonekcija.Open()
                If Stol <> 0 Then myStol = Stol
                If BrojNarudzbe <> 0 Then myBrojNarudzbe = BrojNarudzbe
                ' With IspisNarudzbi at "0", nothing is printed. A linked phone call is cleared
                ' first, the order's rows are stamped as printed, and the sub exits.
                If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then
                    If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                        ' An answered call's NarudzbeTel rows move from Status 1 to 2 for this
                        ' number. The call state is then cleared, the call form closed and TimerTelCentrala
                        ' restarted. DoEvents lets the UI process the close before continuing.
                        If Telefon <> Nothing And DignutaSlusalica = True Then
                            novaKomanda.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                            novaKomanda.Parameters.Clear()
                            novaKomanda.Parameters.AddWithValue("@BrojTelefona", Telefon)
                            novaKomanda.ExecuteNonQuery()
                            novaKomanda.Parameters.Clear()
                            Telefon = Nothing
                            DignutaSlusalica = False
                            frmTelPoziv.Close()
                            mDostava = False
                            TimerTelCentrala.Start()
                            My.Application.DoEvents()
                        End If
                    End If

                    Try 'Try update narudzbe
                        ' Every row of the order is stamped here whatever its Printer value, since
                        ' this mode sends nothing to a printer.
                        novaKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                        novaKomanda.ExecuteNonQuery()
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            novaKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                            novaKomanda.ExecuteNonQuery()
                        End If
                    Catch ex As Exception
                        ' Close is called again after End Try; SqlConnection.Close on an already
                        ' closed connection has no effect. The exit sequence below still restores
                        ' myStol after the message.
                        novaKonekcija.Close()
                        moj_msgbox(ex.Message, My.Resources.Ispis_narudžbe0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try 'End Try update narudzbe
                    novaKonekcija.Close()
                    myStol = PrvoStol
                    Exit Sub
                End If
                SamoInit()
                Dim tmpTanjur As DataTable = SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 group by tanjur", False, Nothing)
                ' k counts distinct Tanjur values among rows with a printer across every order of
                ' the table, not just this one. Example: the table holds rows with Tanjur 1 and 2
                ' → k = 2, so course separators are printed in the loop.
                Dim tmpTanjurUk As DataTable = SelectResult("Select Tanjur from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer <> 0 group by tanjur", False, Nothing)
                k = tmpTanjurUk.Rows.Count
                Dim tmpSelect As DataTable
                ' Copy mode reprints rows whatever their Ispisano value, while the normal print
                ' takes only rows not yet printed. The loop depends on the ORDER BY Printer,
                ' Tanjur, BrStavke. Rows of one printer are contiguous, so a header prints when
                ' Printer changes and a footer at the group's last row, and course separators
                ' follow Tanjur within the group.
                If myKopija = True Then
                    If IspisCijelogStola = True Then
                        tmpSelect = SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer <> 0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    Else
                        tmpSelect = SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    End If
                Else
                    tmpSelect = SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer <> 0 and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                End If

                ' NoCook for this MT is read once and used as Rows(0) further down, so the MT
                ' table needs a row for myMT. Without one, the error lands in the outer Catch.
                Dim NoCook As DataTable = SelectResult("Select NoCook from MT where MT=" & myMT, False, Nothing)
                ' Nothing printable is left. The phone call is still cleared. If the order has
                ' unstamped rows with Printer = 0 and ZavrsiIspis is True, the order is stamped
                ' before exiting, so items without a ticket printer also leave the unprinted
                ' state.
                If tmpSelect.Rows.Count = 0 Then
                    ' myStol is restored before the queries that follow, so they filter on the
                    ' caller's table rather than on the Stol argument.
                    myStol = PrvoStol
                    If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                        ' Same call clean-up as at the end of the print path; it is repeated here
                        ' because this branch exits before reaching it.
                        If Telefon <> Nothing And DignutaSlusalica = True Then
                            novaKomanda.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                            novaKomanda.Parameters.Clear()
                            novaKomanda.Parameters.AddWithValue("@BrojTelefona", Telefon)
                            novaKomanda.ExecuteNonQuery()
                            novaKomanda.Parameters.Clear()
                            Telefon = Nothing
                            DignutaSlusalica = False
                            frmTelPoziv.Close()
                            mDostava = False
                            TimerTelCentrala.Start()
                            My.Application.DoEvents()
                        End If
                    End If
                    Dim tmpNeStampaj As DataTable = Nothing
                    ' Only rows with Printer = 0 that are still unprinted are counted for the
                    ' decision to stamp the order.
                    tmpNeStampaj = SelectResult("Select * from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer = 0 and Ispisano=0 order by Printer, Tanjur, BrStavke", False, Nothing)
                    If tmpNeStampaj.Rows.Count > 0 Then
                        If ZavrsiIspis = True Then
                            ' NoCook = 1 also sets Status=2 on the order rows and on every linked
                            ' NarudzbeCook row. That NarudzbeCook update takes MT and Kasa from
                            ' the MT and BrKase settings rather than from myMT and myKasa. The
                            ' NoCook = 0 branch stamps only NarudzbeCook rows still at Ispisano=0.
                            If NoCook.Rows(0)("NoCook") = 1 Then
                                novaKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                                novaKomanda.ExecuteNonQuery()
                                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                    novaKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                                    novaKomanda.ExecuteNonQuery()
                                End If
                            Else
                                novaKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                                novaKomanda.ExecuteNonQuery()
                                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                    novaKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                                    novaKomanda.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End If
                    novaKonekcija.Close()
                    Exit Sub
                End If
                ' y holds the printer number of the group being printed, and l holds the last
                ' Tanjur that got a separator. Both start at 0, and the query excludes Printer 0,
                ' so the first printed row opens a header.
                Dim y, l As Integer 'Projde kroz sve stavke da ima prinetra
                y = 0
                l = 0
                Dim Rez As DataTable
                Rez = Nothing
                ' Dobar and PrviSto control the POLA POLA block. Dobar False means the next row
                ' with a non-zero Stolica gets the block, and PrviSto remembers that Stolica.
                ' Example: Stolica 0, 3, 3, 5 → the block prints before the first 3 and before the
                ' 5.
                Dim Dobar As Boolean = False
                Dim PrviSto As Integer = 0
                ' Per-printer copy counts default to 1; a value above 1 is passed to
                ' IspisiKopijePoPrinteru after the main print. A non-numeric setting makes CInt
                ' throw into the outer Catch before anything is printed.
                Dim KopijaNaPrinter1 As Integer = CInt(GetSetting(myEXEname, "Param", "BrKopijaPrinter1", 1))
                Dim KopijaNaPrinter2 As Integer = CInt(GetSetting(myEXEname, "Param", "BrKopijaPrinter2", 1))
                Dim KopijaNaPrinter3 As Integer = CInt(GetSetting(myEXEname, "Param", "BrKopijaPrinter3", 1))
                Dim KopijaNaPrinter4 As Integer = CInt(GetSetting(myEXEname, "Param", "BrKopijaPrinter4", 1))
                Dim KopijaNaPrinter5 As Integer = CInt(GetSetting(myEXEname, "Param", "BrKopijaPrinter5", 1))
                Dim TipNarPrinter1, TipNarPrinter2, TipNarPrinter3, TipNarPrinter4, TipNarPrinter5 As Integer
                ' An empty TipNarudzbePrinterN becomes -1, which makes the price decision in the
                ' loop fall back to the global TipNarudzbe setting. A set value of 3 or 4
                ' suppresses item prices on that printer.
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
                    TipNarPrinter1 = -1
                Else
                    TipNarPrinter1 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", ""))
                End If
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
                    TipNarPrinter2 = -1
                Else
                    TipNarPrinter2 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", ""))
                End If
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
                    TipNarPrinter3 = -1
                Else
                    TipNarPrinter3 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", ""))
                End If
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
                    TipNarPrinter4 = -1
                Else
                    TipNarPrinter4 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", ""))
                End If
                If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
                    TipNarPrinter5 = -1
                Else
                    TipNarPrinter5 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", ""))
                End If
                Dim Print1, Print2, Print3, Print4, Print5 As Boolean
                Print1 = False : Print2 = False : Print3 = False : Print4 = False : Print5 = False
                ' KopijaNarPrRacN at "1" calls IspisiKopijeNaPrinterZaRacune for printer number N
                ' after the main print.
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac1", "0") = "1" Then Print1 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac2", "0") = "1" Then Print2 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac3", "0") = "1" Then Print3 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac4", "0") = "1" Then Print4 = True
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac5", "0") = "1" Then Print5 = True
                Dim LokacijaStola As String = ""
                ' LokacijaStolaN text, when not empty, is printed in bold in the header of printer
                ' N's ticket.
                Dim LokacijaStola1 As String = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
                Dim LokacijaStola2 As String = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
                Dim LokacijaStola3 As String = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
                Dim LokacijaStola4 As String = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
                Dim LokacijaStola5 As String = GetSetting(myEXEname, "Param", "LokacijaStola5", "")
                Dim PrinterNarudzbe As Integer
                ' BezPrintera collects SQL conditions for printer numbers whose device was not
                ' found, and it is appended to the final Narudzbe stamp. Example: printer 2
                ' missing → " and isnull(Printer,0) <> 2", so rows of printer 2 keep Ispisano=0.
                Dim BezPrintera As String = ""
                For i = 0 To tmpSelect.Rows.Count - 1
                    Dim NazivStola As String = ""
                    ' The table label in the header comes from modPCKasa.NazivStola for the row's
                    ' Stol value.
                    NazivStola = modPCKasa.NazivStola(tmpSelect.Rows(i)("Stol"))
                    Dim DobarPrinter As Boolean = False
                    ' Stampaj is cleared for each row. The row's lines are built in it and sent to
                    ' the current device at the bottom of the loop.
                    Stampaj = ""
                    ' A change to a different non-zero Stolica rearms the POLA POLA block; rows
                    ' with Stolica 0 leave that state as it is.
                    If tmpSelect.Rows(i)("Stolica") <> 0 Then
                        If PrviSto <> tmpSelect.Rows(i)("Stolica") Then
                            Dobar = False
                        End If
                    End If
                    ' Rows of a printer whose SamoPorukeN is "1" produce no text unless the MT has
                    ' NoCook = 1. The final stamp does not filter on this setting, so those rows
                    ' are still stamped.
                    If (GetSetting(myEXEname, "Param", "SamoPoruke" & tmpSelect.Rows(i)("Printer").ToString, "0") = "0") Or (NoCook.Rows(0)("NoCook") = 1) Then

                        ' A change of printer number starts a new ticket. The previous ticket is
                        ' closed first with the KrajIspisa text, but only once a group has been
                        ' opened (PrviPrinter) and that group had a device name.
                        If tmpSelect.Rows(i)("Printer") <> y Then
                            If PrviPrinter = True Then
                                If Printer <> "" Then
                                    ' POSIspis with True and an empty printer name returns text,
                                    ' which the next call sends to the named device with False.
                                    Stampaj = POSIspis(KrajIspisa(), True, "")
                                    POSIspis(Stampaj, False, Printer)
                                End If
                            End If
                            PrviPrinter = True
                            Stampaj = ""
                            ' Printer numbers 1 to 5 map to p1 through p5 and to that printer's
                            ' type and location settings. When the matching object is Nothing, a
                            ' warning is shown, the number is added to BezPrintera, and the row is
                            ' skipped without setting y.
                            If tmpSelect.Rows(i)("Printer") = 1 Then
                                p = p1
                                If IsNothing(p) Then
                                    moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    BezPrintera &= " and isnull(Printer,0) <> 1"
                                    Continue For
                                Else
                                    Printer = p1.DeviceName
                                    DobarPrinter = True
                                    PrinterNarudzbe = TipNarPrinter1
                                    LokacijaStola = LokacijaStola1
                                End If
                            ElseIf tmpSelect.Rows(i)("Printer") = 2 Then
                                p = p2
                                If IsNothing(p) Then
                                    moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA0, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    BezPrintera &= " and isnull(Printer,0) <> 2"
                                    Continue For
                                Else
                                    Printer = p2.DeviceName
                                    DobarPrinter = True
                                    PrinterNarudzbe = TipNarPrinter2
                                    LokacijaStola = LokacijaStola2
                                End If
                            ElseIf tmpSelect.Rows(i)("Printer") = 3 Then
                                p = p3
                                If IsNothing(p) Then
                                    moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA1, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    BezPrintera &= " and isnull(Printer,0) <> 3"
                                    Continue For
                                Else
                                    Printer = p3.DeviceName
                                    DobarPrinter = True
                                    PrinterNarudzbe = TipNarPrinter3
                                    LokacijaStola = LokacijaStola3
                                End If
                            ElseIf tmpSelect.Rows(i)("Printer") = 4 Then
                                p = p4
                                If IsNothing(p) Then
                                    moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA2, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    BezPrintera &= " and isnull(Printer,0) <> 4"
                                    Continue For
                                Else
                                    Printer = p4.DeviceName
                                    DobarPrinter = True
                                    PrinterNarudzbe = TipNarPrinter4
                                    LokacijaStola = LokacijaStola4
                                End If
                            ElseIf tmpSelect.Rows(i)("Printer") = 5 Then
                                p = p5
                                If IsNothing(p) Then
                                    moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA3, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    BezPrintera &= " and isnull(Printer,0) <> 5"
                                    Continue For
                                Else
                                    Printer = p5.DeviceName
                                    DobarPrinter = True
                                    PrinterNarudzbe = TipNarPrinter5
                                    LokacijaStola = LokacijaStola5
                                End If
                            Else
                                ' A printer number outside 1–5 clears the device name, type and
                                ' location, so the row is skipped and no closing text is sent for
                                ' that group.
                                DobarPrinter = False
                                PrinterNarudzbe = -1
                                LokacijaStola = ""
                                Printer = ""
                                Continue For
                            End If
                            ' y is set only after a device was found. Rows up to the next Printer
                            ' change reuse this header and this device.
                            y = tmpSelect.Rows(i)("Printer")
                            If IsNothing(p) Or DobarPrinter = False Then
                                Continue For
                            End If


                            ' IIf evaluates both of its arguments, so ZaglavljeFirme runs whenever
                            ' this setting is on, even when PrintajHeader is False. An exception
                            ' from it shows a message, and the ticket continues without the
                            ' header.
                            If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                                Try
                                    Stampaj &= IIf(myPrinter.PrintajHeader = True, POSIspis(ZaglavljeFirme(-1, False, False, False, True), True, ""), "")
                                Catch ex As Exception
                                    moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU0, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                End Try
                            End If

                            'ispis rednog broja narudzbe
                            If myKopija = False Then
                                ' For an original, the printed number is the Brojcanik UkNarudzbi
                                ' value plus one, or 1 when the MT has no Brojcanik row. Example:
                                ' UkNarudzbi 41 → 42. AzurirajBrojcanik is called for originals
                                ' after the rows are stamped.
                                If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                    Dim dt As DataTable = Nothing
                                    Dim RBNar As Long = 0
                                    dt = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                                    If dt.Rows.Count = 0 Then
                                        RBNar = 1
                                    Else
                                        RBNar = dt.Rows(0)("Uk") + 1
                                    End If
                                    Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & RBNar.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                                End If
                            Else
                                ' A copy prints the RBNar stored on the group's first row instead
                                ' of reading Brojcanik.
                                If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                    Dim RBNar As Long = tmpSelect.Rows(i)("RBNar")
                                    Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & RBNar.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                                End If
                            End If

                            'ispis lokacije stola
                            If LokacijaStola <> "" Then
                                Stampaj &= ESC2String(myPrinter.ESCBold) & LokacijaStola.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If

                            'Stampaj broj kase bon
                            If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                                ' Header line priority: KasaSamoBon prints BON with the order
                                ' number. Otherwise a delivery row prints DOSTAVA with Stol minus
                                ' 100000 (Stol 100023 → 23). Otherwise, when tables are used, the
                                ' optional region name and the table text follow. With BezStolova
                                ' on and no delivery, no table line is printed.
                                Stampaj &= ESC2String(myPrinter.ESCBold) & My.Resources.BON0 & myBrojNarudzbe.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            ElseIf tmpSelect.Rows(i)("Dostava") = True Then
                                Stampaj &= ESC2String(myPrinter.ESCBold) & My.Resources.DOSTAVA0 & (tmpSelect.Rows(i)("Stol") - 100000).ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                                    If GetSetting(myEXEname, "Param", "IspisiNazivRejona", "0") = "1" Then
                                        ' The region name comes from PlanStolovaG by the Rajon
                                        ' setting and this till's MT, BrKase and PodBrKase; when
                                        ' no row matches, no region line is printed.
                                        Dim dt As DataTable = SelectResult("Select Naziv from PlanStolovaG  where ID=" & GetSetting(myEXEname, "Param", "Rajon", "-1") & " and MT=" & myMT & " and BrKase=" & myKasa & " and PodBrKase=" & myPodBrKase, False, Nothing)
                                        If dt.Rows.Count > 0 Then
                                            Stampaj &= ESC2String(myPrinter.ESCBold) & dt.Rows(0)("Naziv").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                                        End If
                                    End If
                                End If
                                Stampaj &= ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & NazivStola & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If

                            ' IspisiNazivStola adds a star-framed block from StoloviNaziv for this
                            ' table, chosen by KupacID and AdresarDostava. It prints a plain name
                            ' (first 40 characters) when neither is set, the customer from
                            ' AdresarEvidencijski when only KupacID is set, and the delivery
                            ' address when only AdresarDostava is set. With both set, nothing is
                            ' added between the stars. The closing star line is printed only when
                            ' a StoloviNaziv row exists.
                            If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                                'Naziv Stola
                                For ii = 1 To myPrinter.ZnakovaUredu
                                    Stampaj = Stampaj & "*"
                                Next
                                Stampaj = Stampaj & vbLf
                                Dim ImeStola As DataTable = Nothing
                                Dim ImeStolaString As String = ""
                                Dim KupacID As String = ""
                                Dim AdresaDostave As String = ""
                                Dim NazivKupca As String = ""
                                Dim AdresaKupca As String = ""
                                Dim PosPB As String = ""
                                Dim PTTGrad As String = ""
                                Dim BrojTelefonaDost As String = ""
                                Dim NazivDostave As String = ""
                                Dim AdresaDostavaDost As String = ""
                                ImeStola = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)
                                If ImeStola.Rows.Count > 0 Then
                                    If ImeStola.Rows(0)("KupacID") = -1 And ImeStola.Rows(0)("AdresarDostava") = "0,0" Then
                                        Stampaj = Stampaj & Mid(ImeStola.Rows(0)("Naziv"), 1, 40) & vbLf
                                    ElseIf ImeStola.Rows(0)("KupacID") <> -1 And ImeStola.Rows(0)("AdresarDostava") = "0,0" Then
                                        Dim Kupac As DataTable = Nothing
                                        ' Each customer field gets its own line and is printed
                                        ' only when not empty; PTT and Grad share one line.
                                        Kupac = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & ImeStola.Rows(0)("KupacID"), False, Nothing)
                                        If Kupac.Rows.Count > 0 Then
                                            Stampaj = Stampaj & My.Resources.Kupac & vbLf
                                            If Len(Kupac.Rows(0)("Naziv")) > 0 Then Stampaj = Stampaj & Kupac.Rows(0)("Naziv").ToString & vbLf
                                            If Len(Kupac.Rows(0)("Adresa")) > 0 Then Stampaj = Stampaj & Kupac.Rows(0)("Adresa").ToString & vbLf
                                            If Len(Kupac.Rows(0)("PTT")) > 0 Then Stampaj = Stampaj & Kupac.Rows(0)("PTT").ToString & " " & Kupac.Rows(0)("Grad") & vbLf
                                            If Len(Kupac.Rows(0)("PB")) > 0 Then Stampaj = Stampaj & Kupac.Rows(0)("PB").ToString & vbLf
                                        End If
                                    ElseIf ImeStola.Rows(0)("KupacID") = -1 And ImeStola.Rows(0)("AdresarDostava") <> "0,0" Then
                                        Dim Dostava(1) As String
                                        ' AdresarDostava holds two ids separated by a comma.
                                        ' Example: "15,2" → ID 15 and ID2 2 in the query below.
                                        Dostava = Split(ImeStola.Rows(0)("AdresarDostava"), ",")
                                        Dim Dost As DataTable = Nothing
                                        Dost = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & Dostava(0) & " and AdresarDostavaDodatno.ID2=" & Dostava(1), False, Nothing)
                                        If Dost.Rows.Count > 0 Then
                                            Stampaj = Stampaj & My.Resources.Adresa_dostave & vbLf
                                            If Len(Dost.Rows(0)("BrojTelefona")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("BrojTelefona").ToString & vbLf
                                            If Len(Dost.Rows(0)("Naziv")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Naziv").ToString & vbLf
                                            If Len(Dost.Rows(0)("Adresa")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Adresa").ToString & vbLf
                                            If Len(Dost.Rows(0)("Grad")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Grad").ToString & vbLf
                                            If Len(Dost.Rows(0)("KontaktOsoba")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("KontaktOsoba").ToString & vbLf
                                            If Len(Dost.Rows(0)("OIB")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("OIB").ToString & vbLf
                                            If Len(Dost.Rows(0)("Email")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Email").ToString & vbLf
                                            If Len(Dost.Rows(0)("Odjel")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Odjel").ToString & vbLf
                                            If Len(Dost.Rows(0)("Kat")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Kat").ToString & vbLf
                                            If Len(Dost.Rows(0)("Napomena1")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Napomena1").ToString & vbLf
                                            If Len(Dost.Rows(0)("Napomena2")) > 0 Then Stampaj = Stampaj & Dost.Rows(0)("Napomena2").ToString & vbLf
                                        End If
                                    End If
                                    For ii = 1 To myPrinter.ZnakovaUredu
                                        Stampaj = Stampaj & "*"
                                    Next
                                    Stampaj = Stampaj & vbLf
                                End If
                            End If

                            If myKopija = True Then
                                Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & My.Resources.KOPIJA0 & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If

                            ' The waiter name is cut to fit the line after the label. With
                            ' BezStolova on it is bold and limited to half the width minus 9;
                            ' otherwise the limit is the width minus 9. Example: 42 characters per
                            ' line → 12 or 33 characters of the name.
                            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                                Stampaj = Stampaj & My.Resources.Konobar1 & ESC2String(myPrinter.ESCBold) & Mid(myImeOperatera, 1, CInt(myPrinter.ZnakovaUredu / 2 - 9)) & ESC2String(myPrinter.ESCUnBold) & vbLf
                            Else
                                Stampaj = Stampaj & My.Resources.Konobar1 & Mid(myImeOperatera, 1, myPrinter.ZnakovaUredu - 9) & vbLf
                            End If
                            ' The time shown is the Vrijeme of the first row of this printer
                            ' group, not NowTime.
                            Stampaj = Stampaj & My.Resources.Vrijeme & Format(tmpSelect.Rows(i)("Vrijeme"), "dd.MM.yyyy HH:mm") & vbLf
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "*"
                            Next
                            Stampaj = Stampaj & vbLf
                            ' The header goes to the device at once, and Stampaj is emptied so the
                            ' item text for this row starts fresh.
                            POSIspis(Stampaj, False, Printer)
                            Stampaj = ""
                        End If

                        ' Course separators print only when the table has more than one Tanjur (k
                        ' > 1), and l is updated inside that test. Example: k = 2 and rows with
                        ' Tanjur 1, 1, 2 → separators before the first and the third row.
                        If tmpSelect.Rows(i)("Tanjur") <> l Then
                            If k > 1 Then
                                l = tmpSelect.Rows(i)("Tanjur")
                                For ii = 1 To myPrinter.ZnakovaUredu
                                    Stampaj = Stampaj & "*"
                                Next
                                Stampaj = Stampaj & vbLf
                                Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & My.Resources.SLIJED0 & tmpSelect.Rows(i)("Tanjur").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                                For ii = 1 To myPrinter.ZnakovaUredu
                                    Stampaj = Stampaj & "*"
                                Next
                                Stampaj = Stampaj & vbLf
                            End If
                        End If
                        If tmpSelect.Rows(i)("Stolica") <> 0 And Dobar = False Then
                            PrviSto = tmpSelect.Rows(i)("Stolica")
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "*"
                            Next
                            Stampaj = Stampaj & vbLf
                            Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.POLA_POLA0, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "*"
                            Next
                            Stampaj = Stampaj & vbLf
                            Dobar = True
                        End If
                        ' Kolicina is read as text, and a leading minus puts a centred STORNO
                        ' banner above the item.
                        If Mid(tmpSelect.Rows(i)("kolicina"), 1, 1) = "-" Then
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "*"
                            Next
                            Stampaj = Stampaj & vbLf
                            Stampaj = Stampaj & ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.STORNO0, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "*"
                            Next
                            Stampaj = Stampaj & vbLf
                        End If

                        ' Rows with a non-zero IDVeza print no quantity line. Together with the
                        ' check on the next row's IDVeza further down, this keeps them in one
                        ' block under the row before them.
                        If tmpSelect.Rows(i)("IDVeza") = 0 Then
                            Stampaj = Stampaj & IspisKolicineDecimale(tmpSelect.Rows(i)("Kolicina")) & " x " & vbLf
                        End If
                        Opis = tmpSelect.Rows(i)("Naziv")

                        ' Narudzbe.Naziv is replaced by the article's NazivKasa when
                        ' NazivKasaNaNarudzbama is on and that name is not empty. The Artikli
                        ' lookup is read as Rows(0), so the article must exist.
                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            Dim ddt As DataTable
                            ddt = SelectResult("Select NazivKasa from Artikli where ID=" & tmpSelect.Rows(i)("IDArtikla"), False, Nothing)
                            If Len(ddt.Rows(0)("NazivKasa")) > 0 Then
                                Opis = ddt.Rows(0)("NazivKasa")
                            End If
                        End If

                        ' Names longer than a line wrap onto one extra line, and text beyond two
                        ' lines is dropped. Example: 32 characters per line and a 70-character
                        ' name → characters 1–32 and 33–64 print; 65–70 do not.
                        If Len(Opis) > myPrinter.ZnakovaUredu Then
                            Stampaj = Stampaj & Mid(Opis, 1, myPrinter.ZnakovaUredu) & vbLf
                            Stampaj = Stampaj & Mid(Opis, myPrinter.ZnakovaUredu + 1, myPrinter.ZnakovaUredu) & vbLf
                        Else
                            Stampaj = Stampaj & Mid(Opis, 1, myPrinter.ZnakovaUredu) & vbLf
                        End If

                        ' Price lines depend on the printer's own type, or on the global
                        ' TipNarudzbe when that type is -1; types 3 and 4 print no price. The
                        ' value is Kolicina × Cijena × (1 − Popust/100), right-aligned. Example: 2
                        ' × 5.00 with Popust 10 → 9.00.
                        If PrinterNarudzbe = -1 Then
                            If (GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3) And (GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4) Then
                                Dim VRE As String = Format(tmpSelect.Rows(i)("kolicina") * tmpSelect.Rows(i)("Cijena") * (1 - tmpSelect.Rows(i)("Popust") / 100), "#,##0.00")
                                Stampaj = Stampaj & VRE.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                            End If
                        Else
                            If PrinterNarudzbe <> 3 And PrinterNarudzbe <> 4 Then
                                Dim VRE As String = Format(tmpSelect.Rows(i)("kolicina") * tmpSelect.Rows(i)("Cijena") * (1 - tmpSelect.Rows(i)("Popust") / 100), "#,##0.00")
                                Stampaj = Stampaj & VRE.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                            End If
                        End If

                        'Ispis grupe
                        If tmpSelect.Rows(i)("Vrsta") = 4 Then
                            'Radi ispisa samo Menu
                            If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                                ' Menu rows (Vrsta 4) list their components from NarudzbeMenu in
                                ' BrStavkeMenu order. With MenuNeIspisatiObaveznuGrupu on,
                                ' components with Grupa 0 are left out. Each name is cut to one
                                ' line.
                                Rez = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & tmpSelect.Rows(i)("ID") & ") order by BrStavkeMenu", False, Nothing)
                            Else
                                Rez = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & tmpSelect.Rows(i)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                            End If
                            If Rez.Rows.Count > 0 Then
                                For iii = 0 To Rez.Rows.Count - 1
                                    Stampaj = Stampaj & Mid(Rez.Rows(iii)("Naziv"), 1, myPrinter.ZnakovaUredu) & vbLf
                                Next
                            End If
                        End If

                        ' Up to five option slots follow. A slot prints when its group id is
                        ' non-zero and Opcija returns text, and the text is cut to one line.
                        If tmpSelect.Rows(i)("OpcijaIDGrupe1") <> 0 Then
                            If Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe1"), tmpSelect.Rows(i)("OpcijaID1")) <> "" Then
                                Stampaj = Stampaj & Mid(Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe1"), tmpSelect.Rows(i)("OpcijaID1")), 1, myPrinter.ZnakovaUredu) & vbLf
                            End If
                        End If
                        If tmpSelect.Rows(i)("OpcijaIDGrupe2") <> 0 Then
                            If Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe2"), tmpSelect.Rows(i)("OpcijaID2")) <> "" Then
                                Stampaj = Stampaj & Mid(Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe2"), tmpSelect.Rows(i)("OpcijaID2")), 1, myPrinter.ZnakovaUredu) & vbLf
                            End If
                        End If
                        If tmpSelect.Rows(i)("OpcijaIDGrupe3") <> 0 Then
                            If Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe3"), tmpSelect.Rows(i)("OpcijaID3")) <> "" Then
                                Stampaj = Stampaj & Mid(Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe3"), tmpSelect.Rows(i)("OpcijaID3")), 1, myPrinter.ZnakovaUredu) & vbLf
                            End If
                        End If
                        If tmpSelect.Rows(i)("OpcijaIDGrupe4") <> 0 Then
                            If Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe4"), tmpSelect.Rows(i)("OpcijaID4")) <> "" Then
                                Stampaj = Stampaj & Mid(Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe4"), tmpSelect.Rows(i)("OpcijaID4")), 1, myPrinter.ZnakovaUredu) & vbLf
                            End If
                        End If
                        If tmpSelect.Rows(i)("OpcijaIDGrupe5") <> 0 Then
                            If Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe5"), tmpSelect.Rows(i)("OpcijaID5")) <> "" Then
                                Stampaj = Stampaj & Mid(Opcija(tmpSelect.Rows(i)("OpcijaIDGrupe5"), tmpSelect.Rows(i)("OpcijaID5")), 1, myPrinter.ZnakovaUredu) & vbLf
                            End If
                        End If

                        'Ispis Omana
                        If tmpSelect.Rows(i)("OmanFax") <> "" Then
                            ' OmanFax text, when not empty, is printed under the item as one line
                            ' cut to the printer width.
                            Stampaj = Stampaj & Mid(tmpSelect.Rows(i)("OmanFax"), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If

                        ' A printer group's footer is written at its last row, which is either the
                        ' last row overall or a row whose successor has another printer. The
                        ' footer holds a dashed line, an optional total and the PratiPrinterRAW
                        ' text, followed by a call to PrintBonovaRAW.
                        If i = tmpSelect.Rows.Count - 1 Then
                            For ii = 1 To myPrinter.ZnakovaUredu
                                Stampaj = Stampaj & "-"
                            Next
                            Stampaj = Stampaj & vbLf
                            ' The total appears only for TipNarudzbe 0, 1, 2, 5 or 7 with
                            ' NarudzbaUkIznos on. It sums Kolicina × Cijena × (1 − Popust/100)
                            ' over every row of this order on printer y, printed or not, and pads
                            ' the amount to the width minus 8. Example: width 40 → 32 characters.
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                                If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                    Dim ddt As DataTable
                                    ddt = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & y, False, Nothing)
                                    Stampaj = Stampaj & My.Resources.Ukupno2 & Format(ddt.Rows(0)("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf
                                End If
                            End If

                            ' PrintBonovaRAW receives this group's device name and printer type,
                            ' and it is called before this row's accumulated text is sent at the
                            ' bottom of the loop.
                            Stampaj &= PratiPrinterRAW(myMT, myKasa, myStol, myBrojNarudzbe, y, tmpSelect.Rows(i)("Tanjur"))
                            PrintBonovaRAW(myMT, myKasa, myStol, myBrojNarudzbe, y, Printer, PrinterNarudzbe)
                        Else
                            ' Row i + 1 exists here because the last row took the branch above. A
                            ' dashed line separates items, but not before a row linked by IDVeza.
                            If tmpSelect.Rows(i + 1)("IDVeza") = 0 Then
                                For ii = 1 To myPrinter.ZnakovaUredu
                                    Stampaj = Stampaj & "-"
                                Next
                                Stampaj = Stampaj & vbLf
                            End If
                            If tmpSelect.Rows(i + 1)("Printer") <> y Then
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                                    If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                        Dim ddt As DataTable
                                        ddt = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & y, False, Nothing)
                                        Stampaj = Stampaj & My.Resources.Ukupno2 & Format(ddt.Rows(0)("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf
                                    End If
                                End If

                                Stampaj &= PratiPrinterRAW(myMT, myKasa, myStol, myBrojNarudzbe, y, tmpSelect.Rows(i)("Tanjur"))
                                PrintBonovaRAW(myMT, myKasa, myStol, myBrojNarudzbe, y, Printer, PrinterNarudzbe)
                            End If
                        End If
                        ' The row's text (items, separators, footer) is sent now. The ticket stays
                        ' open until the next printer change or the closing text after the loop.
                        POSIspis(Stampaj, False, Printer)
                    End If
                Next i

                ' Closes the last ticket. Printer holds the device of the last group that had one,
                ' or is empty after an unknown printer number.
                If Printer <> "" Then
                    Stampaj = POSIspis(KrajIspisa(), True, "")
                    POSIspis(Stampaj, False, Printer)
                End If

                ' Rows are marked printed only after their tickets were sent, so an error in
                ' the loop leaves them unprinted for the next send, and rows of a printer
                ' that is not set (BezPrintera) stay unprinted. This also runs in copy mode
                ' whenever ZavrsiIspis is True.
                If ZavrsiIspis = True Then
                    If NoCook.Rows(0)("NoCook") = 1 Then
                        ' BezPrintera is applied only to the Narudzbe stamp; the NarudzbeCook
                        ' stamp below uses its own conditions.
                        novaKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & BezPrintera
                        novaKomanda.ExecuteNonQuery()
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            novaKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                            novaKomanda.ExecuteNonQuery()
                        End If
                    Else
                        novaKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & BezPrintera
                        novaKomanda.ExecuteNonQuery()
                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            novaKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(NowTime, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                            novaKomanda.ExecuteNonQuery()
                        End If
                    End If
                End If

                'Dodatni ispisi kopija
                If myKopija = False Then
                    ' Copies skip AzurirajBrojcanik, so reprints leave the Brojcanik counter
                    ' unchanged.
                    AzurirajBrojcanik(True, False, False)
                End If
                ' Extra copies run after the main print and the stamp. A per-printer count above 1
                ' goes to IspisiKopijePoPrinteru, and each PrintN flag calls
                ' IspisiKopijeNaPrinterZaRacune for printer N. Both use myStol, which still holds
                ' the Stol argument here.
                If KopijaNaPrinter1 > 1 Then IspisiKopijePoPrinteru(myMT, myKasa, myStol, myBrojNarudzbe, 1, KopijaNaPrinter1)
                If KopijaNaPrinter2 > 1 Then IspisiKopijePoPrinteru(myMT, myKasa, myStol, myBrojNarudzbe, 2, KopijaNaPrinter2)
                If KopijaNaPrinter3 > 1 Then IspisiKopijePoPrinteru(myMT, myKasa, myStol, myBrojNarudzbe, 3, KopijaNaPrinter3)
                If KopijaNaPrinter4 > 1 Then IspisiKopijePoPrinteru(myMT, myKasa, myStol, myBrojNarudzbe, 4, KopijaNaPrinter4)
                If KopijaNaPrinter5 > 1 Then IspisiKopijePoPrinteru(myMT, myKasa, myStol, myBrojNarudzbe, 5, KopijaNaPrinter5)
                'Ispis kopija na kasu
                If Print1 = True Then IspisiKopijeNaPrinterZaRacune(myMT, myKasa, myStol, myBrojNarudzbe, 1)
                If Print2 = True Then IspisiKopijeNaPrinterZaRacune(myMT, myKasa, myStol, myBrojNarudzbe, 2)
                If Print3 = True Then IspisiKopijeNaPrinterZaRacune(myMT, myKasa, myStol, myBrojNarudzbe, 3)
                If Print4 = True Then IspisiKopijeNaPrinterZaRacune(myMT, myKasa, myStol, myBrojNarudzbe, 4)
                If Print5 = True Then IspisiKopijeNaPrinterZaRacune(myMT, myKasa, myStol, myBrojNarudzbe, 5)

                ' The answered call is cleared after printing, in the same way as in the early
                ' exits.
                If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                    If Telefon <> Nothing And DignutaSlusalica = True Then
                        novaKomanda.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                        novaKomanda.Parameters.Clear()
                        novaKomanda.Parameters.AddWithValue("@BrojTelefona", Telefon)
                        novaKomanda.ExecuteNonQuery()
                        novaKomanda.Parameters.Clear()
                        Telefon = Nothing
                        DignutaSlusalica = False
                        frmTelPoziv.Close()
                        mDostava = False
                        TimerTelCentrala.Start()
                        My.Application.DoEvents()
                    End If
                End If
                ' myStol returns to the caller's table, while myBrojNarudzbe keeps the order
                ' number used here.
                myStol = PrvoStol
            Catch ex As Exception
                ' An error in the print path restores myStol, closes the connection and shows the
                ' message. UPDATEs already run on novaKonekcija are not in a transaction and are
                ' not undone.
                myStol = PrvoStol
                If novaKonekcija.State = ConnectionState.Open Then novaKonekcija.Close()
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbNewLine & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
            ' Covers the normal end of the print path, where the connection is still open.
            If novaKonekcija.State = ConnectionState.Open Then novaKonekcija.Close()
        End If
    End Sub
End Module
