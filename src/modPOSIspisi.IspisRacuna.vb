' Prints one receipt, looked up by ID, from the open-receipt tables or, when Zakljuceni is set,
' from the MprGlava/MprPlacanja tables. It reads the receipt's header, operator and payment rows,
' then adds sections in a fixed order: header, R1 customer block, receipt data, items, totals,
' note, fiscal codes, paragon block and trailer. With the RacuniRAWIspis setting at "1", each
' section's text is collected in izlaz and sent in one final POSIspis call; otherwise the
' compatibility printer p is printed to and closed with EndDoc. For new, original receipts it then
' prints extra slips per unit sold. It changes the shared myPrinter line width for the call and
' sets the shared Prije_01072013 flag.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports System.Management
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Partial Module modPOSIspisi


    ''' <summary>
    ''' Most flags are passed through unchanged to the section builders. IDRačuna is joined directly
    ''' into SQL text and Rows(0) of the header query is read without a count check, so it must be
    ''' the numeric ID of an existing receipt. The slip prompt below can override SlipPrinter.
    ''' </summary>
    Public Sub IspisRačuna(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False _
                           , Optional ByVal BezNoža As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal OtvaranjeLadice As Boolean = True _
                           , Optional ByVal KontrolnaTraka As Boolean = False, Optional ByVal StavkeDetaljnoTekst As String = "", Optional ByVal Dostava As Boolean = False, Optional ByVal OslobodjenoPoreza As Boolean = False _
                           , Optional ByVal R1GotovinskiCrtice As Boolean = False, Optional ByVal ExportToFile As Boolean = False _
                           , Optional ByVal ExportToFileZadnjiRacun As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False, Optional mTablePrepaid As DataTable = Nothing _
                           , Optional ByVal EtranetPrepaidUplata As Boolean = False, Optional ByVal SlipPrinter As Boolean = False)


        ' When option 237 is "1", the user picks slip or normal printing, with No as the default
        ' button. Yes sends the printer init code, hands the whole receipt to slip_s_predloska
        ' with the same flags and returns. No sends the init code and forces SlipPrinter to False,
        ' even if the caller passed True.
        If read_opt(1, 237) = "1" Then
            Dim IspisNaSlip As Boolean = moj_msgbox("Ispis na SLIP ?", "Odabir ispisa", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.Yes

            If IspisNaSlip Then
                SlipPrinter = True
                POSIspis(ESC2String(myPrinter.ESC_init))
                slip_s_predloska(IDRačuna, IspisStola, Storno, Kopija, BezNoža, Zakljuceni, OtvaranjeLadice, KontrolnaTraka, StavkeDetaljnoTekst, Dostava, OslobodjenoPoreza, R1GotovinskiCrtice, ExportToFile, ExportToFileZadnjiRacun, PansionskaPrehrana, mTablePrepaid, EtranetPrepaidUplata)
                Exit Sub
            Else
                POSIspis(ESC2String(myPrinter.ESC_init))
                SlipPrinter = False
            End If
        End If


        ' This writes to the shared myPrinter. The previous width is put back before this call
        ' returns.
        Dim ZnakovaUreduPrije = myPrinter.ZnakovaUredu
        ' The line width becomes the slip width only when SlipPrinter is set. Every later
        ' separator, centring and wrapping step in this method uses this value.
        myPrinter.ZnakovaUredu = IIf(SlipPrinter = True, myPrinter.ZnakovaUReduSlip, myPrinter.ZnakovaUredu)

        Dim RacRowsPogonskoGorivo, RacRowsLozUlje As DataTable
        Dim PogonskoGorivo, OpasnaTvar As Boolean

        ' PogonskoGorivo becomes True if any item on the receipt is flagged PlaviDizel or LozUlje.
        ' It is used only by the small R1 header.
        RacRowsPogonskoGorivo = SelectResult(" Select RacuniS.IDArtikla from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID inner join Artikli_Dodatno " _
                & "on Artikli_Dodatno.IDArtikla = RacuniS.IDArtikla where RacuniG.ID = " & IDRačuna & " and (Artikli_Dodatno.PlaviDizel = 1 or Artikli_Dodatno.LozUlje = 1)")

        If RacRowsPogonskoGorivo.Rows.Count > 0 Then PogonskoGorivo = True

        ' This query selects items flagged OpasnaTvar, whatever the variable's name says, and sets
        ' OpasnaTvar for the small R1 header.
        RacRowsLozUlje = SelectResult(" Select RacuniS.IDArtikla from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID inner join Artikli_Dodatno " _
                & "on Artikli_Dodatno.IDArtikla = RacuniS.IDArtikla where RacuniG.ID = " & IDRačuna & " and (Artikli_Dodatno.OpasnaTvar = 1)")

        If RacRowsLozUlje.Rows.Count > 0 Then OpasnaTvar = True

        Dim RacunRows As DataTable = Nothing
        Dim Operateri As DataTable = Nothing
        Dim PlacanjaRows As DataTable = Nothing
        Dim PlacanjeRows As DataTable = Nothing
        Dim IDOrg As Int64 = 0
        Dim Virman, R1B As Boolean : Virman = False : R1B = False
        Dim ImeOperatera, OperaterOpsirno As String : ImeOperatera = "" : OperaterOpsirno = ""
        Dim BrRacuna As String = ""
        Dim naknadno As Boolean = False
        Dim izlaz As String = ""
        Dim VratiIDR As Boolean = False

        ' This is a first, narrow read of the header: date, customer, R1 number, operator and
        ' paragon number. It runs before the full Select * below so that the R1 branch can be
        ' chosen before anything is printed.
        If Zakljuceni Then
            RacunRows = SelectResult("Select Datum, BrojR1,Kupac,Operater,ParagonBrRacun from MprGlava where ID=" & IDRačuna)
        Else
            RacunRows = SelectResult("Select Datum, BrojR1,Kupac,Operater,ParagonBrRacun from RacuniG where ID=" & IDRačuna)
        End If

        ' If the operator ID has no matching row, both the short and the full name become "???"
        ' instead of failing.
        Operateri = SelectResult("Select ImeOperatera,ImeOper,PrezimeOper from Operateri where ID=" & RacunRows.Rows(0)("Operater"))
        If Operateri.Rows.Count > 0 Then
            ImeOperatera = Operateri.Rows(0)("ImeOperatera")
            OperaterOpsirno = Operateri.Rows(0)("ImeOper") & " " & Operateri.Rows(0)("PrezimeOper")
        Else
            ImeOperatera = "???"
            OperaterOpsirno = "???"
        End If

        ' A non-empty paragon number later adds the ParagonBlok section near the end of the
        ' receipt.
        If Len(RacunRows.Rows(0)("ParagonBrRacun")) > 0 Then
            BrRacuna = RacunRows.Rows(0)("ParagonBrRacun")
        End If

        ' The shared flag is set from the receipt date before any section builder runs.
        If RacunRows.Rows(0)("Datum") < DateSerial(2013, 7, 1) Then
            Prije_01072013 = True
        Else
            Prije_01072013 = False
        End If

        ' Any customer sets VratiIDR, which changes the trailer. A customer that also has an R1
        ' number makes the receipt a Virman (invoice-style) receipt.
        If RacunRows.Rows(0)("Kupac") <> 0 Then
            If RacunRows.Rows(0)("BrojR1") <> 0 Then
                    Virman = True
            End If
            VratiIDR = True
        End If

        If Not KontrolnaTraka Then
            ' Virman receipts, except on the control tape, go entirely to IspisCR when option 2 or
            ' 3 is "1". Both outcomes of IspisCR restore the width and return, so nothing below
            ' runs for them.
            If Virman And (read_opt(1, 2) = "1" Or read_opt(1, 3) = "1") Then
                If IspisCR(IDRačuna, OslobodjenoPoreza, Zakljuceni, Kopija, OperaterOpsirno) Then myPrinter.ZnakovaUredu = ZnakovaUreduPrije : Exit Sub
                myPrinter.ZnakovaUredu = ZnakovaUreduPrije
                Exit Sub
            End If
        End If

        ' The drawer-open code goes first in the buffer, so in RAW mode the drawer opens when the
        ' receipt is sent. The OtvaranjeLadiceNakonIspisa setting defaults to "1".
        If OtvaranjeLadice Then
            If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                izlaz = izlaz & ESC2String(myPrinter.ESCLadica)
            Else
                izlaz = izlaz
            End If
        End If

        ' In RAW slip mode, the control-tape and slip-select codes come before any receipt text.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" And SlipPrinter Then
            izlaz = izlaz & ESC2String(myPrinter.ESCkontrolna)
            izlaz = izlaz & ESC2String(myPrinter.ESCslip)
        End If

        ' The company header is skipped on slips. Because IIf evaluates both arguments,
        ' ZaglavljeFirme and POSIspis are still called when the header is not appended.
        izlaz = izlaz & (IIf(myPrinter.PrintajHeader And Not SlipPrinter, POSIspis(ZaglavljeFirme(IDRačuna, , Virman), True), ""))


        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            If SlipPrinter Then
                izlaz = izlaz & ESC2String(myPrinter.ESCUnBold)
                ' Adds FeedSlipHeader blank lines at the top of the slip.
                For i = 1 To myPrinter.FeedSlipHeader
                    izlaz = izlaz & Chr(10)
                Next
            End If
        End If

        ' This is the full read of the header and payment rows. Only the first payment row's
        ' IDPlacanja is used to look up the payment type, so PlacanjaRows describes a single
        ' payment type.
        Try
            If Zakljuceni Then
                RacunRows = SelectResult("Select * from MprGlava where ID=" & IDRačuna)
                PlacanjeRows = SelectResult("Select * from MprPlacanja where ID=" & IDRačuna)
                If PlacanjeRows.Rows.Count > 0 Then PlacanjaRows = SelectResult("Select * from VrstePlacanja where ID=" & PlacanjeRows.Rows(0)("IDPlacanja"))
            Else
                RacunRows = SelectResult("Select * from RacuniG where ID=" & IDRačuna)
                PlacanjeRows = SelectResult("Select * from RacuniP where ID=" & IDRačuna)
                If PlacanjeRows.Rows.Count > 0 Then PlacanjaRows = SelectResult("Select * from VrstePlacanja where ID=" & PlacanjeRows.Rows(0)("IDPlacanja"))
            End If


            ' With no header or no payment rows, the method restores the width and returns before
            ' anything is sent. In RAW mode the buffered drawer and header codes are dropped.
            If RacunRows.Rows.Count = 0 Or PlacanjeRows.Rows.Count = 0 Then
                RacunRows = Nothing : PlacanjeRows = Nothing
                myPrinter.ZnakovaUredu = ZnakovaUreduPrije
                Exit Sub
            End If

            ' IDOrg comes from the IDOrg column for open receipts and from ID for closed ones. It
            ' is used only for the barcode.
            If Not Zakljuceni Then
                IDOrg = RacunRows.Rows(0)("IDOrg")
            Else
                IDOrg = RacunRows.Rows(0)("ID")
            End If

            ' With an R1 number, the virman header is printed. naknadno is read from the payment
            ' type's naknadno_fakturiranje flag and is passed on to the data, item and totals
            ' sections. Without an R1 number, the small R1 header gets the dash option and the
            ' fuel and dangerous-substance flags.
            If RacunRows.Rows(0)("Kupac") <> 0 Then
                If RacunRows.Rows(0)("BrojR1") <> 0 Then
                    Virman = True
                    Dim VrstaPlac As DataTable = Nothing
                    If Zakljuceni Then
                        VrstaPlac = SelectResult("select VrstePlacanja.naknadno_fakturiranje from VrstePlacanja inner join MprPlacanja " & _
                        "on MprPlacanja.IDPlacanja = VrstePlacanja.ID  where MprPlacanja.ID = " & IDRačuna)
                    Else
                        VrstaPlac = SelectResult("select VrstePlacanja.naknadno_fakturiranje from VrstePlacanja inner join RacuniP " & _
                        "on RacuniP.IDPlacanja = VrstePlacanja.ID  where racuniP.ID = " & IDRačuna)
                    End If
                    naknadno = VrstaPlac.Rows(0)("naknadno_fakturiranje")
                    izlaz = izlaz & POSIspis(ZaglavljeR1_virman(RacunRows.Rows(0)("Kupac"), RacunRows.Rows(0)("BrojR1"), naknadno), True)
                Else
                    izlaz = izlaz & POSIspis(ZaglavljeR1_mali(RacunRows.Rows(0)("Kupac"), R1GotovinskiCrtice, PogonskoGorivo, OpasnaTvar), True) 'mali R1
                End If
            End If

        Catch ex As Exception
            ' An error here is shown to the user, but printing goes on with the rows that were
            ' already loaded, and naknadno stays False if it was not yet read.
            moj_msgbox(My.Resources.Greška_pri_ispisu_računa & vbNewLine & ex.Message, My.Resources.Ispis_računa0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

        izlaz = izlaz & POSIspis(PodaciRačuna(IDRačuna, IspisStola, Storno, Kopija, Zakljuceni, Dostava, PansionskaPrehrana, naknadno), True)

        ' The item layout is chosen here. Virman receipts use the standard item list when naknadno
        ' is set or VirmanMPC is "1", and the virman-specific list otherwise. R1B is always True
        ' for Virman; for other receipts it is True only when the ZbrajanjeArtikala setting is
        ' true.
        If Virman Then
            R1B = True
            If naknadno Or GetSetting(myEXEname, "Param", "VirmanMPC", "0") = "1" Then
                izlaz = izlaz & POSIspis(IspisStavkeRačuna(IDRačuna, , R1B, Zakljuceni, StavkeDetaljnoTekst, OslobodjenoPoreza, SlipPrinter), True)
            Else
                izlaz = izlaz & POSIspis(IspisStavkeRačuna_Virman(IDRačuna, , R1B, Zakljuceni, OslobodjenoPoreza), True)
            End If
        Else
            If GetSetting(myEXEname, "Param", "ZbrajanjeArtikala", False) Then
                R1B = True
            End If
            izlaz = izlaz & POSIspis(IspisStavkeRačuna(IDRačuna, , R1B, Zakljuceni, StavkeDetaljnoTekst, OslobodjenoPoreza, SlipPrinter), True)
        End If

        ' With VirmanMPC at "1", the totals are printed as for a non-virman receipt, because the
        ' Virman argument is left at its default. The customer ID is passed only for Virman
        ' receipts; otherwise 0 is passed.
        If GetSetting(myEXEname, "Param", "VirmanMPC", "0") = "1" Then
            izlaz = izlaz & POSIspis(IspisKrajaRačuna(IDRačuna, , Zakljuceni, OslobodjenoPoreza, IIf(Virman, RacunRows.Rows(0)("Kupac"), 0), naknadno), True)
        Else
            izlaz = izlaz & POSIspis(IspisKrajaRačuna(IDRačuna, Virman, Zakljuceni, OslobodjenoPoreza, IIf(Virman, RacunRows.Rows(0)("Kupac"), 0), naknadno), True)
        End If


        ' The note is printed only when the NapomenaNaRacunu setting is "1" and the note is not
        ' empty. In RAW mode it follows a dashed line as wide as the receipt and is sent as one
        ' line, so the printer wraps it.
        If GetSetting(myEXEname, "Param", "NapomenaNaRacunu", "0") = "1" And Len(RacunRows.Rows(0)("Napomena")) > 0 Then
            Dim VelicinaInt As Integer
            Dim VelicStr As String = "" : VelicinaInt = 0

            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                For i = 1 To myPrinter.ZnakovaUredu
                    izlaz = izlaz & "-"
                Next
                izlaz = izlaz & vbLf
                izlaz = izlaz & RacunRows.Rows(0)("Napomena") & vbLf
            Else
                VelicStr = RacunRows.Rows(0)("Napomena")
                ' A long note is cut into width-sized pieces. For example, with a width of 40 and
                ' a 95-character note, VelicinaInt = ceiling(95/40) = 3, and the pieces are
                ' characters 1–40, 41–80 and 81–95, the last Mid returning only what is left.
                If Len(VelicStr) > myPrinter.ZnakovaUredu Then
                    VelicinaInt = CInt(Math.Ceiling(Len(VelicStr) / myPrinter.ZnakovaUredu))

                    For vel = 0 To (VelicinaInt - 1)
                        If vel = 0 Then
                            p.Print(Mid(VelicStr, 1, myPrinter.ZnakovaUredu))
                        ElseIf vel = VelicinaInt - 1 Then
                            p.Print(Mid(VelicStr, (myPrinter.ZnakovaUredu * vel) + 1, myPrinter.ZnakovaUredu))
                            Dim ostatak As Integer = 0
                            ostatak = Len(VelicStr) - (myPrinter.ZnakovaUredu * VelicinaInt)
                            If ostatak > 0 Then
                                p.Print(Right(VelicStr, ostatak))
                            End If
                        Else
                            p.Print(Mid(VelicStr, (myPrinter.ZnakovaUredu * vel) + 1, myPrinter.ZnakovaUredu))
                        End If
                    Next
                Else
                    ' A note that fits on one line gets a separator line first.
                    POSCrtaWIN()
                    p.Print(VelicStr)
                End If
            End If
        End If

        ' ZKI and JIR are printed only for fiscalised installations. The payment type must have
        ' Vrsta 0 or 1, or be one that VrstaPlacanjaSeFiskalizira reports as fiscalised. Both
        ' values are read from the full header row.
        If myFiskalizirano Then
            Dim JIR, ZKI As String
            Dim VrstePlacanja As Boolean = False
            JIR = ""
            ZKI = ""

            If PlacanjaRows.Rows.Count > 0 Then
                VrstePlacanja = VrstaPlacanjaSeFiskalizira(PlacanjaRows.Rows(0)("ID"))

                If PlacanjaRows.Rows(0)("Vrsta") = 0 Or PlacanjaRows.Rows(0)("Vrsta") = 1 Or VrstePlacanja Then
                    ZKI = RacunRows.Rows(0)("ZKI")
                    JIR = RacunRows.Rows(0)("JIR")
                    izlaz = izlaz & POSIspis(ZKI_JIR(ZKI, JIR), True)
                End If
            End If
        End If

        If BrRacuna <> "" Then
            izlaz = izlaz & POSIspis(ParagonBlok(BrRacuna), True)
        End If

        ' Prepaid payments get no trailer, barcode or cut. Payment types with Vrsta 2 or 3 set the
        ' trailer's first flag, and with a customer they also pass the operator's full name. Other
        ' types only mark the customer. If no payment-type row was found, the default trailer is
        ' used.
        If Not EtranetPrepaidUplata Then

            If PlacanjaRows.Rows.Count > 0 Then
                If PlacanjaRows.Rows(0)("Vrsta") = 2 Or PlacanjaRows.Rows(0)("Vrsta") = 3 Then
                    If (Virman Or VratiIDR) Then
                        izlaz = izlaz & POSIspis(Trailer(True, True, OperaterOpsirno, True, IDRačuna), True)
                    Else
                        izlaz = izlaz & POSIspis(Trailer(True, False, "", False, IDRačuna), True)
                    End If
                Else
                    If (Virman Or VratiIDR) Then
                        izlaz = izlaz & POSIspis(Trailer(, True, , , IDRačuna), True)
                    Else
                        izlaz = izlaz & POSIspis(Trailer(, , , , IDRačuna), True)
                    End If
                End If
            Else
                izlaz = izlaz & POSIspis(Trailer(, , , , IDRačuna), True)
            End If

            ' In non-RAW mode, EndDoc ends the page for normal printing. When exporting to file,
            ' it runs only for the last receipt, so several exported receipts end up in one
            ' document.
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                If Not ExportToFile Then
                    p.EndDoc()
                Else
                    If ExportToFileZadnjiRacun Then
                        p.EndDoc()
                    End If
                End If
            Else

                ' In RAW mode, the barcode (from IDOrg) and the cut sequence are added last. The
                ' whole buffer is then sent in a single POSIspis call.
                If GetSetting(myEXEname, "Param", "Barcode", "0") = "1" Then

                    Dim Barcode As String = ""
                    Barcode = BarcodeMaliRacun(IDOrg)
                    izlaz = izlaz & Barcode

                End If

                If Not BezNoža Then
                    izlaz = izlaz & POSIspis(KrajIspisa, True)
                End If

                POSIspis(izlaz)
            End If
        Else
            ' For prepaid payments in RAW mode, the buffer is still sent, but without trailer or
            ' cut.
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                POSIspis(izlaz)
            End If
        End If

        ' The extra slips are printed only for new, original receipts: not copies, closed
        ' receipts, storno or the control tape. The text from IspisIzFilea is printed once per
        ' unit of total quantity, rounded up. For example, quantities 1.5 and 2 give SUM 3.5,
        ' ceiling 4, so four copies are printed, each followed by the cut sequence. isnull makes a
        ' receipt with no items give 0.
        If Not Kopija And Not Zakljuceni And Not Storno And Not KontrolnaTraka Then
            Dim izlazIzFilea As String = IspisIzFilea()
            If izlazIzFilea <> "" Then
                Dim RedaKonz As DataTable = Nothing
                RedaKonz = SelectResult("select isnull(ceiling(SUM(Kolicina)),0) as Kol from RacuniS where ID=" & IDRačuna)

                If RedaKonz.Rows.Count > 0 Then
                    If RedaKonz.Rows(0)("Kol") > 0 Then
                        For j = 0 To Convert.ToInt32(RedaKonz.Rows(0)("Kol")) - 1
                            POSIspis(izlazIzFilea)
                            POSIspis(KrajIspisa)
                        Next
                    End If
                End If
            End If
        End If

        If Not Kopija And Not Zakljuceni And Not Storno And Not KontrolnaTraka Then
            Dim rows_tmp As DataTable = Nothing
            ' Vouchers are counted per distinct TekstIspisBonova among the articles flagged
            ' IspisBonova, using the rounded-up quantity for each text.
            rows_tmp = SelectResult(" Select isnull(ceiling(SUM(RacuniS.Kolicina)),0) as Kol,Artikli.TekstIspisBonova " _
                                    & "from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " _
                                    & "where RacuniS.ID=" & IDRačuna & " and Artikli.IspisBonova=1 " _
                                    & "group by Artikli.TekstIspisBonova")
            ' In non-RAW mode, each voucher is one clsSmartPrinter.prt call to the printer named
            ' in the POSPrinter setting. The call gets a line feed, "T~" and the voucher text.
            ' izlaz is reused for this and no longer holds the receipt.
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                Dim prtBons As New clsSmartPrinter

                If rows_tmp.Rows.Count > 0 Then
                    For i = 0 To rows_tmp.Rows.Count - 1
                        If rows_tmp.Rows(i)("Kol") > 0 Then
                            For j = 0 To rows_tmp.Rows(i)("Kol") - 1
                                izlaz = Chr(10) & "T" & "~" & rows_tmp.Rows(i)("TekstIspisBonova")
                                prtBons.prt(GetSetting(myEXEname, "Param", "POSPrinter"), izlaz)
                            Next
                        End If
                    Next
                End If

            Else
                If rows_tmp.Rows.Count > 0 Then
                    For i = 0 To rows_tmp.Rows.Count - 1
                        If rows_tmp.Rows(i)("Kol") > 0 Then
                            For j = 0 To rows_tmp.Rows(i)("Kol") - 1
                                izlaz = ""
                                Dim SplitString() As String
                                Dim Reka As String = ""

                                ' Each RAW voucher is sent piece by piece: an optional header,
                                ' then the bold centred KONZUMACIJA and DATUM labels with the
                                ' DatumZBO date as dd.MM.yyyy, then a full-width "=" line.
                                izlaz = izlaz & IIf(myPrinter.PrintajHeader, POSIspis(ZaglavljeFirme(), True), "")
                                POSIspis(izlaz)

                                POSIspis(ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.KONZUMACIJA0, True, myPrinter.ZnakovaUredu) & ESC2String(myPrinter.ESCUnBold) & vbLf)
                                POSIspis(ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.DATUM0, True, myPrinter.ZnakovaUredu) & ESC2String(myPrinter.ESCUnBold) & vbLf)
                                POSIspis(ESC2String(myPrinter.ESCBold) & POS_Sredina(Format(DatumZBO(), "dd.MM.yyyy"), True, myPrinter.ZnakovaUredu) & ESC2String(myPrinter.ESCUnBold) & vbLf)

                                For n = 1 To myPrinter.ZnakovaUredu
                                    Reka = Reka & "="
                                Next
                                POSIspis(Reka & vbLf & vbLf)

                                Reka = ""

                                ' The voucher text is wrapped to the line width by SplitLinesRAW,
                                ' and the non-empty pieces are joined back without separators, so
                                ' each line's breaks come from SplitLinesRAW itself. A cut follows
                                ' each voucher.
                                SplitString = SplitLinesRAW(rows_tmp.Rows(i)("TekstIspisBonova"), myPrinter.ZnakovaUredu)

                                For j_1 = 0 To SplitString.Length - 1
                                    If Not IsNothing(SplitString(j_1)) Then
                                        If Len(SplitString(j_1)) > 0 Then Reka = Reka & SplitString(j_1)
                                    End If
                                Next

                                POSIspis(Reka & vbLf & vbLf)
                                POSIspis(KrajIspisa)
                            Next
                        End If
                    Next

                End If

            End If


        End If


        ' In RAW slip mode, a form feed ejects the slip after all output, including the vouchers.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            If SlipPrinter Then
                POSIspis(Chr(12))
            End If
        End If

        ' Dir with a relative name checks the current working directory. When export_kamere.txt
        ' exists there, the receipt is also passed to ispis_kamere.
        If Dir("export_kamere.txt") <> "" Then


            ispis_kamere(IDRačuna, Kopija, Zakljuceni)

        End If

        myPrinter.ZnakovaUredu = ZnakovaUreduPrije


    End Sub

End Module
