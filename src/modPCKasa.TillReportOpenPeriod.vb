' Builds and prints the till settlement report, and supplies lookups for the currently open Z
' period, the payment state of the last receipt, the tax rate tables and a background mail sender.
' ObracunKase picks a report type from its arguments and prints the firm header and report header.
' It then adds the details and the optional item, payment and Azbar sections. It finishes either
' by ending the Windows print document p or by printing the accumulated raw text in one call.
' DatumZBO and ZBO both read the single Otvoreno = 1 row of table Z for the configured MT.
' InitPoreza fills the rate arrays keyed by tax ID, which tax code elsewhere reads.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Net.Mail

Partial Module modPCKasa

#Region "Ispisi"
    ''' <summary>
    ''' The report type TipObr is chosen in a fixed order. A waiter settlement gives 3, Z = 0 gives
    ''' 0, any other Z that differs from the 999999999 default gives 1, and two supplied dates (both
    ''' differing from "01011000") give 2. Otherwise the sub prints nothing. Example: ObrKonobara
    ''' False with Z = 15 gives TipObr 1, a report for that single Z.
    ''' </summary>
    Public Sub ObracunKase(ByVal MT As Integer, ByVal Kasa As Integer, Optional ByVal Z As Integer = 999999999, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", Optional ByVal ObrKonobara As Boolean = False, Optional ByVal Godina As Integer = 0, Optional ByVal ObracunSmjene As Boolean = False, Optional ByVal PregledPoKonobarima As Boolean = False, Optional ByVal PrinterObracun As String = "", Optional RazdvojiPrometPoDanima As Boolean = False, Optional RazdvojiVirmane As Boolean = False)
        Dim TipObr As Integer = 0
        Dim Ds As DataTable = Nothing
        Dim Tekst As String = Nothing
        Dim rez As String = ""
        Dim Tekst2 As String = ""
        Dim UserName2 As String = ""
        If ObrKonobara = True Then
            TipObr = 3
        ElseIf Z = 0 Then
            TipObr = 0
        ElseIf Z <> 999999999 Then
            TipObr = 1
        ElseIf DatumOD <> "01011000" And DatumDo <> "01011000" Then
            TipObr = 2
        Else
            Exit Sub
        End If
        ' rez collects the text of each section returned by POSIspis called with True. The closing
        ' POSIspis call with False prints the collected text when raw printing is on.
        rez = POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, PrinterObracun)
        ' Any failure while reading the setting or building the working hours is swallowed, so the
        ' rest of the report still prints.
        Try
            If GetSetting(modPCKasa.myEXEname, "Param", "IspisiRadnoVrijeme", "0") = "1" Then
                rez = rez & POSIspis(RadnoVrijeme(), True, "")
            End If
        Catch ex As Exception
        End Try
        rez = rez & POSIspis(ZaglavljeObračuna(TipObr, DatumOD, DatumDo, ObracunSmjene), True, PrinterObracun)
        If TipObr = 1 Then
            ' A report for one Z passes the year and both splitting flags through. The shift flag
            ' is always False here.
            rez = rez & POSIspis(DetaljiObračuna(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, False, Godina, False, RazdvojiPrometPoDanima, RazdvojiVirmane), True, PrinterObracun)
        Else
            If TipObr = 3 Then
                If GetSetting(modPCKasa.myEXEname, "Param", "UnosNovcanika", "0") = "1" Then
                    Dim RB As Long = 0
                    Dim ds_r As DataTable
                    ' The next settlement number is the highest RB for this MT and Kasa plus one.
                    ' MAX returns NULL when NovcanikG has no rows, so the count then starts at 1.
                    ' Example: a maximum of 41 prints 42.
                    ds_r = SelectResult("Select max(RB) as RB from NovcanikG where MT=" & MT & " and Kasa=" & Kasa, False, Nothing)

                    If IsDBNull(ds_r.Rows(0).Item("RB")) = True Then
                        RB = 1
                    Else
                        RB = ds_r.Rows(0).Item("RB") + 1
                    End If

                    ' RacuniRAWIspis "0" writes straight to the print document p, with POSDesno
                    ' right-aligning the amounts. Any other value builds fixed-width text in rez
                    ' instead.
                    If GetSetting(modPCKasa.myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                        p.Print(My.Resources.Broj_obračuna0 & RB.ToString)
                        POSCrtaWIN(False)
                        p.Print(My.Resources.UNESENI_IZNOSI)
                        POSCrtaWIN(False)

                        Dim Ukupno As Decimal = 0.0
                        Dim i As Integer
                        ' Reads the amounts typed into frmObracunBlagajnika's grid, so that form
                        ' must already hold them. Ukupno is the sum of the Iznos cells.
                        For i = 0 To frmObracunBlagajnika.DataGridView1.Rows.Count - 1
                            p.Write(frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Naziv").Value)
                            POSDesno(Format(frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Iznos").Value, "#,##0.00").ToString)
                            POSCrtaWIN(False)
                            Ukupno += frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Iznos").Value
                        Next
                        POSDesno(My.Resources.Ukupno2 & Format(Ukupno, "#,##0.00").ToString)
                        POSCrtaWIN(False)
                    Else
                        rez = rez & My.Resources.Broj_obračuna0 & RB & vbNewLine
                        ' Each dashed separator is exactly myPrinter.ZnakovaUredu characters wide.
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            rez = rez & "-"
                        Next
                        rez = rez & vbLf
                        rez = rez & My.Resources.UNESENI_IZNOSI & vbNewLine
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            rez = rez & "-"
                        Next
                        rez = rez & vbLf
                        Dim Ukupno As Decimal = 0
                        For i As Integer = 0 To frmObracunBlagajnika.DataGridView1.Rows.Count - 1
                            ' The amount is left-padded to the line width minus the length of the
                            ' name, so the amount ends at the right margin. Example: with a
                            ' 40-character line and a 10-character name, the amount is padded to
                            ' 30.
                            rez = rez & frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Naziv").Value & Format(frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Iznos").Value, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - Len(frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Naziv").Value)) & vbNewLine
                            Ukupno += frmObracunBlagajnika.DataGridView1.Rows(i).Cells("Iznos").Value
                        Next
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            rez = rez & "-"
                        Next
                        rez = rez & vbLf
                        rez = rez & My.Resources.Ukupno2 & Format(Ukupno, "#,##0.00").ToString & vbNewLine
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            rez = rez & "-"
                        Next
                        rez = rez & vbLf
                    End If
                End If
                ' When the report is run from the per-waiter overview, the waiter name comes from
                ' the first selected row of frmPregledPoKonobarima, so a row must be selected.
                ' Otherwise the current user myName is printed as the waiter.
                If PregledPoKonobarima = True Then
                    Tekst2 = frmPregledPoKonobarima.DataGridView1.SelectedRows(0).Cells("ImeKonobara").Value
                    UserName2 = myName
                Else
                    Tekst2 = myName
                    UserName2 = myName
                End If

                If GetSetting(modPCKasa.myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                    p.Write(My.Resources.KONOBAR2)
                    POSDesno(Tekst2.ToString)
                    p.Write(My.Resources.ZAKLJUČIO)
                    POSDesno(myName)
                    POSCrtaWIN(False)
                Else
                    ' The name is padded to the line width minus the fixed offsets 9 and 11, which
                    ' right-aligns it after its label.
                    rez = rez & POSIspis(My.Resources.KONOBAR2 & Tekst2.ToString.PadLeft(myPrinter.ZnakovaUredu - 9, " "c), True, PrinterObracun)
                    rez = rez & POSIspis(My.Resources.ZAKLJUČIO & myName.ToString.PadLeft(myPrinter.ZnakovaUredu - 11, " "c), True, PrinterObracun)
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        rez = rez & "-"
                    Next
                    rez = rez & vbLf
                End If
                ' A waiter settlement always passes year 0 and turns off the per-day and virman
                ' splitting. Only the shift flag passes through.
                rez = rez & POSIspis(DetaljiObračuna(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, False, 0, ObracunSmjene, False, False), True, PrinterObracun)
            Else
                rez = rez & POSIspis(DetaljiObračuna(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, False, 0, ObracunSmjene, RazdvojiPrometPoDanima, RazdvojiVirmane), True, PrinterObracun)
            End If
        End If


        If read_opt(1, 225, False) = "1" Then
        End If
        ' A nonzero IspisPLU setting is converted with CInt and passed to ArtikliObracuna, so the
        ' setting must be numeric.
        If GetSetting(modPCKasa.myEXEname, "Param", "IspisPLU", "0") <> "0" Then
            rez = rez & POSIspis(ArtikliObracuna(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, False, CInt(GetSetting(modPCKasa.myEXEname, "Param", "IspisPLU", "0")), Godina, ObracunSmjene), True, PrinterObracun)
        End If
        ' Option 240 read through read_opt adds a section listing items by payment type.
        If CBool(read_opt(1, 240, False)) Then
            rez = rez & POSIspis(artikli_po_placanjima(MT, Kasa, Z, DatumOD, DatumDo), True, PrinterObracun)
        End If

        ' The Azbar turnover is added only to the Z and date reports, never to a waiter
        ' settlement. It also needs the Azbar setting and the current user's Azbar_Promet
        ' permission.
        If TipObr = 0 Or TipObr = 1 Or TipObr = 2 Then
            If GetSetting(modPCKasa.myEXEname, "Param", "Azbar", "0") <> "0" Then
                If DozvolaOK(Dozvole.Azbar_Promet, modPCKasa.myID, False) = True Then
                    rez = rez & POSIspis(AzbarPromet(MT, Kasa, Z, DatumOD, DatumDo, False, CInt(GetSetting(modPCKasa.myEXEname, "Param", "IspisPLU", "0")), Godina), True, PrinterObracun)
                End If
            End If

        End If
        ' The ending must match the output mode chosen earlier. Direct mode closes p with EndDoc.
        ' Raw mode appends the footer and prints all of rez in a single call.
        If GetSetting(modPCKasa.myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            p.EndDoc()
        Else
            rez = rez & POSIspis(KrajIspisa(), True, PrinterObracun)
            POSIspis(rez, False, PrinterObracun)
        End If
    End Sub
#End Region

#Region "SQL"

    ''' <summary>
    ''' Returns the date of the open Z record, or 1 January 2000 when none is open, and stores the
    ''' result in mDatumZBO. On an error it sets mGreskaDatumZBO, closes any pnl_radim panel and
    ''' shows a message. It then returns whatever DatumZBO holds, which is the default Date if
    ''' nothing was assigned.
    ''' </summary>
    Public Function DatumZBO() As Date
        Dim RS As DataTable
        Try
            ' Adding 0 converts the MT setting string to a number, so a non-numeric setting throws
            ' here rather than reaching the SQL.
            RS = SelectResult("SELECT Datum FROM Z WHERE (MT = " & 0 + GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & ") AND (Otvoreno = 1)", False, Nothing)
            If RS.Rows.Count > 0 Then
                DatumZBO = CDate(RS.Rows(0).Item("Datum"))
            Else
                DatumZBO = DateSerial(2000, 1, 1)
            End If
            mDatumZBO = DatumZBO
            Return DatumZBO
        Catch ex As Exception
            mGreskaDatumZBO = True
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_FISKALNOG_ & vbNewLine & vbNewLine & My.Resources.APLIKACIJA_ĆE_SE_UGASITI & vbNewLine & My.Resources.MOLIM_VAS_PONOVNO_POKRENITE_AP, "Datum ZBO", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Returns the Z number of the open row for the MT taken from settings, not from the
    ''' parameters. The result is 0 when no row is open, and also 0 after the error message is
    ''' shown.
    ''' </summary>
    Public Function ZBO(ByVal Godina As Integer, ByVal Mt As Integer, ByVal Kasa As Integer) As Integer
        Dim RS As DataTable
        Dim vZBO As Integer
        Try
            RS = SelectResult("SELECT Z FROM Z WHERE MT = " & 0 + GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " AND Otvoreno = 1", False, Nothing)
            If RS.Rows.Count > 0 Then
                vZBO = CInt(RS.Rows(0).Item("Z"))
            Else
                vZBO = 0
            End If
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Greška_ZBO & vbNewLine & ex.Message, "ZBO", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return vZBO
    End Function

    ''' <summary>
    ''' Checks the newest receipt in RacuniG for this MT and BrKase. It returns that receipt's ID
    ''' when it has items in racuniS but no payments in RacuniP. It returns 0 when there is no
    ''' receipt, when the receipt has no items, or when payments exist, because the function then
    ''' ends without a Return. It returns -1 on any error. Example: receipt 500 with 3 items and 0
    ''' payments returns 500.
    ''' </summary>
    Public Function ProvjeriPlacanja() As Long
        Dim RS As DataTable
        Dim ID As Long = 0
        Dim UkupnoStavki As Integer = 0
        Dim UkupnoPlacanja As Integer = 0
        Try
            RS = SelectResult("SELECT MAX(ID) as ID FROM RacuniG WHERE MT = " & 0 + GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " AND Kasa=" & 0 + GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0"), False, Nothing)
            If IsDBNull(RS.Rows(0).Item("ID")) = False Then
                ID = RS.Rows(0).Item("ID")
                RS = SelectResult("SELECT count(ID) as UkStavki from racuniS where ID = " & ID, False, Nothing)
                UkupnoStavki = RS.Rows(0).Item("UkStavki")
                If UkupnoStavki = 0 Then
                    Return 0
                End If
                RS = SelectResult("SELECT count(ID) as UkPlacanja from RacuniP where ID = " & ID, False, Nothing)
                UkupnoPlacanja = RS.Rows(0).Item("UkPlacanja")
                If UkupnoPlacanja = 0 Then
                    Return ID
                End If
            End If
        Catch ex As Exception
            ID = -1
            Return ID
        End Try
    End Function

    ''' <summary>
    ''' Loads the VAT rates into StopaPoreza. It also loads PrerStopa, the tax share of a gross
    ''' price, computed as 100·s/(100+s). Example: s = 25 gives 2500/125 = 20, so 20% of a gross
    ''' amount is tax. An empty table or a failed query shows a message and requests application
    ''' exit.
    ''' </summary>
    Public Sub InitPoreza()
        Dim i As Integer
        Dim RS_Porez As DataTable
        Try
            RS_Porez = SelectResult("Select * from PoreziPDV order by ID", False, Nothing)
            If RS_Porez.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Porezi_nisu_definirani, My.Resources.Greška_Porezi, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                myConnection.Close()
                Application.Exit()
            End If
            For i = 0 To RS_Porez.Rows.Count - 1
                StopaPoreza(RS_Porez.Rows(i).Item("ID")) = RS_Porez.Rows(i).Item("Stopa")
                PrerStopa(RS_Porez.Rows(i).Item("ID")) = (100 * RS_Porez.Rows(i).Item("Stopa")) / (100 + RS_Porez.Rows(i).Item("Stopa"))
            Next
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Greška_pri_pokretanju_aplikaci0, My.Resources.Greška_Porezi, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Application.Exit()
        End Try
        ' In working modes 1 and 2, consumption tax rates are loaded only when at least one
        ' article has PPDa = 1. They are read from MTPP for the configured MT, where the default
        ' MT here is "1", and use the same share formula. A missing MTPP row only warns and does
        ' not exit.
        If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "0") = "1" Or GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "0") = "2" Then
            Dim dt As DataTable
            Try
                dt = SelectResult("Select count(*) as PP from Artikli where PPDa=1", False, Nothing)
                If dt.Rows(0).Item("PP") > 0 Then
                    dt = SelectResult("Select * from MTPP where MT=" & 0 + GetSetting(modPCKasa.myEXEname, "Param", "MT", "1") & " order by PPID", False, Nothing)
                    If dt.Rows.Count = 0 Then
                        moj_msgbox(My.Resources.Porezi_na_potrošnju_nisu_defin, My.Resources.Greška_Porezi_PP, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                    For i = 0 To dt.Rows.Count - 1
                        StopaPP(dt.Rows(i).Item("PPID")) = dt.Rows(i).Item("Stopa")
                        PrerStopaPP(dt.Rows(i).Item("PPID")) = (100 * dt.Rows(i).Item("Stopa")) / (100 + dt.Rows(i).Item("Stopa"))
                    Next
                End If
            Catch ex As Exception
                If Application.OpenForms.OfType(Of pnl_radim)().Any Then
                    poruka_radim(True, "", "")
                End If
                moj_msgbox(My.Resources.Greška_pri_pokretanju_aplikaci1, My.Resources.Greška_Porezi, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Application.Exit()
            End Try
        End If
    End Sub
#End Region

#Region "Mail"
    ''' <summary>
    ''' Copies the arguments into a MailUPozadini object and runs its Posalji method on a new
    ''' thread, so the caller does not wait for sending. The thread is marked as background so it
    ''' does not keep the process alive at exit. Any errors inside Posalji are not returned to the
    ''' caller.
    ''' </summary>
    Public Sub SendMail(Optional ByVal tekst As String = "", Optional ByVal kome As String = "", Optional ByVal naslov As String = "", Optional ByVal _att As String = "")
        Dim pozadinskiMail As New MailUPozadini()
        pozadinskiMail.Kome = kome : pozadinskiMail.Tekst = tekst : pozadinskiMail.Prilog = _att : pozadinskiMail.Naslov = naslov
        Dim thr = New Threading.Thread(AddressOf pozadinskiMail.Posalji)
        With thr
            .IsBackground = True
            .Start()
        End With
    End Sub
#End Region

End Module
