' Loads till and receipt-printer settings into shared module state and answers order-line
' questions used at the till. InitKase fills myPrinter, the Init array and the Hea/Tra header and
' footer lines. It must load the printer row first, because the header and footer lines are cut to
' myPrinter.ZnakovaUredu. InitPrintera maps installed printers to their configured roles, and
' InitOpcija fills the Opcija grid with option names. PolaPolaOK checks an article's PolaPola flag
' and can change the quantity of the last order line through the shared myConnection and
' mTransaction.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Linq.Enumerable
Imports System.Windows.Forms
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System
Imports System.IO' FOR STREAMWRITER
Imports Microsoft
Imports System.Linq
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Web.Script.Serialization
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient.SqlConnection
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module modPCKasa

    Public Function PolaPolaOK(mt As Integer, kasa As Integer, stol As Integer, brojnarudzbe As Integer, Deaktivacija As Boolean, Optional IDArtikla As Long = 0) As Boolean
        Dim dt As DataTable = Nothing
        Dim qry As String = ""
        Dim ArtiklaID As Long = 0
        Dim BrStavke As Integer = 0

        If IDArtikla = 0 Then
            ' Sorting BrStavke descending puts the last added line in row 0.
            qry = "SELECT BrStavke, IDArtikla from Narudzbe where MT=" & mt & " and Kasa=" & kasa & " and Stol=" & stol & " and BrojNarudzbe=" & brojnarudzbe & " order by BrStavke DESC"
            dt = SelectResult(qry, False, Nothing)
            ' An order with no lines returns False and changes nothing.
            If dt.Rows.Count = 0 Then
                Return False
            Else
                ArtiklaID = dt.Rows(0)("IDArtikla")
                BrStavke = dt.Rows(0)("BrStavke")
            End If
        Else
            ArtiklaID = IDArtikla
        End If

        qry = "Select PolaPola from Artikli_Dodatno where IDArtikla=" & ArtiklaID & " and PolaPola=1"
        dt = SelectResult(qry, False, Nothing)

        ' An unflagged article returns False before any update, so quantities stay as they were.
        If dt.Rows.Count = 0 Then
            Return False
        Else
            ' BrStavke is known only when it came from the order query; with an explicit IDArtikla
            ' it stays 0, so the update is skipped.
            If IDArtikla = 0 Then
                If Deaktivacija Then
                    qry = "Update Narudzbe set Kolicina=0.5 where MT=" & mt & " and Kasa=" & kasa & " and Stol=" & stol & " and BrojNarudzbe=" & brojnarudzbe & " and BrStavke=" & BrStavke
                Else
                    qry = "Update Narudzbe set Kolicina=1 where MT=" & mt & " and Kasa=" & kasa & " and Stol=" & stol & " and BrojNarudzbe=" & brojnarudzbe & " and BrStavke=" & BrStavke
                End If
                ' The command joins the caller's open transaction, so the update commits or rolls
                ' back together with that transaction.
                Dim myCommand As New SqlClient.SqlCommand(qry, myConnection, mTransaction)
                myCommand.ExecuteNonQuery()
            End If
            Return True
        End If


    End Function

    ''' <summary>
    ''' Finds the Kases row by the MT and BrKase registry settings and reads printer id POSPrinterID
    ''' (mPrinter = 1) or POSPrinterID2. It then loads that printer's comma-separated ESC code lists
    ''' from POSPrinteri as string arrays. Any exception shows one error box and skips all remaining
    ''' steps.
    ''' </summary>
    Public Sub InitKase(Optional mPrinter As Integer = 1)                     'mPrinter=1-primarni printer , mPrinter=2-sekundarni printer
        Dim dt, lang As DataTable, priprema As String, i As Integer
        Try

            ' These options are stored in minutes and kept in seconds, so 5 becomes 300.
            timeout_provjere_nefiskaliziranih_racuna = CInt(read_opt(MyAppID.Radno_vrijeme, Radno_vrijeme_Cfg.timeout_provjere_nefiskaliziranih_racuna, False)) * 60
            timeout_provjere_pristiglih_podataka = CInt(read_opt(MyAppID.Radno_vrijeme, Radno_vrijeme_Cfg.timeout_provjere_pristiglih_podataka, False)) * 60

            ' Both registry values pass through CDbl, so the "0" defaults give MT=0 AND BrKase=0.
            ' A non-numeric value throws and reaches the Catch.
            dt = SelectResult("Select * From Kase Where MT=" & (0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0"))) & " AND BrKase=" & (0# + CDbl(GetSetting(myEXEname, "Param", "BrKase", "0"))), False, Nothing)
            If dt.Rows.Count <> 0 Then
                ' When the chosen printer id is null, myPrinter.ID keeps the value it already had.
                If Not IsDBNull(dt.Rows(0)(If(mPrinter = 1, "POSPrinterID", "POSPrinterID2"))) Then
                    myPrinter.ID = IIf(mPrinter = 1, dt.Rows(0)("POSPrinterID"), dt.Rows(0)("POSPrinterID2"))
                End If
                ' If no printer row matches, only an error box is shown, and myPrinter keeps its
                ' earlier ESC and width values.
                lang = SelectResult("SELECT * from POSPrinteri where IDPrintera=" & myPrinter.ID, False, Nothing)
                If lang.Rows.Count = 0 Then
                    moj_msgbox(My.Resources.Printer_nije_definiran, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Else
                    myPrinter.ESCBold = Split(lang.Rows(0)("ESCBold"), ",")
                    myPrinter.ESCUnBold = Split(lang.Rows(0)("ESCUnBold"), ",")
                    myPrinter.ESCNož = Split(lang.Rows(0)("ESCNoz"), ",")
                    ' A missing cutter sequence is only a notice and loading continues. DoEvents
                    ' handles pending window messages right after the notice.
                    If lang.Rows(0)("ESCNoz") = "" Then
                        Poruka(My.Resources.ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA)
                        My.Application.DoEvents()
                    End If
                    myPrinter.ESCLadica = Split(lang.Rows(0)("ESCLadica"), ",")
                    If lang.Rows(0)("ESCLadica") = "" Then
                        Poruka(My.Resources.ESC_SEKVENCA_ZA_LADICU_NIJE_PO)
                        My.Application.DoEvents()
                    End If

                    myPrinter.ZnakovaUredu = lang.Rows(0)("ZnakovaUredu")
                    ' A width of 0 is only reported, but Mid with length 0 then turns every header
                    ' and footer line below into an empty string.
                    If lang.Rows(0)("ZnakovaUredu") = 0 Then
                        Poruka(My.Resources.MAX_BROJ_ZNAKOVA_U_REDU_NIJE_P)
                        My.Application.DoEvents()
                    End If

                    myPrinter.Feed = lang.Rows(0)("Feed")
                    ' The same Init column is also kept in the module-level Init array, which is
                    ' what the RAW init send below reads.
                    Init = Split(lang.Rows(0)("Init"), ",")

                    ' A null or empty column sets the field to Nothing instead of splitting it.
                    If Not IsDBNull(lang.Rows(0)("ESCslika")) AndAlso lang.Rows(0)("ESCslika") <> "" Then myPrinter.ESCLogo = Split(lang.Rows(0)("ESCslika"), ",") Else myPrinter.ESCLogo = Nothing
                    If Not IsDBNull(lang.Rows(0)("ESCslip")) AndAlso lang.Rows(0)("ESCslip") <> "" Then myPrinter.ESCslip = Split(lang.Rows(0)("ESCslip"), ",") Else myPrinter.ESCslip = Nothing
                    If Not IsDBNull(lang.Rows(0)("ESCkontrolna")) AndAlso lang.Rows(0)("ESCkontrolna") <> "" Then myPrinter.ESCkontrolna = Split(lang.Rows(0)("ESCkontrolna"), ",") Else myPrinter.ESCkontrolna = Nothing
                    If lang.Rows(0)("Init") <> "" Then myPrinter.ESC_init = Split(lang.Rows(0)("Init"), ",") Else myPrinter.ESC_init = Nothing
                    myPrinter.ZnakovaUReduSlip = lang.Rows(0)("ZnakovaUReduSlip")

                    myPrinter.PrintajHeader = lang.Rows(0)("PrintajHeader")
                    myPrinter.PrintajFooter = lang.Rows(0)("PrintajFooter")

                    myPrinter.FeedSlipHeader = lang.Rows(0)("FeedSlipHeader")
                    myPrinter.FeedSlipHeader_AddExtraRowsOn_n_Page = lang.Rows(0)("FeedSlipHeader_AddExtraRowsOn_n_Page")

                    If Not IsDBNull(lang.Rows(0)("ESCSlipKrajPapira")) AndAlso lang.Rows(0)("ESCSlipKrajPapira") <> "" Then myPrinter.ESCSlipKrajPapira = Split(lang.Rows(0)("ESCSlipKrajPapira"), ",") Else myPrinter.ESCSlipKrajPapira = Nothing
                    myPrinter.SlipBrojRedova = lang.Rows(0)("SlipBrojRedova")

                End If
                ' Each line is cut to the printer width; for example, a 50-character line on a
                ' 40-character printer keeps its first 40 characters. A null column leaves the
                ' earlier value in place.
                If Not IsDBNull(dt.Rows(0)("Hea1")) Then Hea1 = Mid(dt.Rows(0)("Hea1"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Hea2")) Then Hea2 = Mid(dt.Rows(0)("Hea2"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Hea3")) Then Hea3 = Mid(dt.Rows(0)("Hea3"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Hea4")) Then Hea4 = Mid(dt.Rows(0)("Hea4"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Hea5")) Then Hea5 = Mid(dt.Rows(0)("Hea5"), 1, myPrinter.ZnakovaUredu)

                If Not IsDBNull(dt.Rows(0)("BoldHea1")) Then BoldHea1 = dt.Rows(0)("BoldHea1")
                If Not IsDBNull(dt.Rows(0)("BoldHea2")) Then BoldHea2 = dt.Rows(0)("BoldHea2")
                If Not IsDBNull(dt.Rows(0)("BoldHea3")) Then BoldHea3 = dt.Rows(0)("BoldHea3")
                If Not IsDBNull(dt.Rows(0)("BoldHea4")) Then BoldHea4 = dt.Rows(0)("BoldHea4")
                If Not IsDBNull(dt.Rows(0)("BoldHea5")) Then BoldHea5 = dt.Rows(0)("BoldHea5")

                If Not IsDBNull(dt.Rows(0)("Tra1")) Then Tra1 = Mid(dt.Rows(0)("Tra1"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Tra2")) Then Tra2 = Mid(dt.Rows(0)("Tra2"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Tra3")) Then Tra3 = Mid(dt.Rows(0)("Tra3"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Tra4")) Then Tra4 = Mid(dt.Rows(0)("Tra4"), 1, myPrinter.ZnakovaUredu)
                If Not IsDBNull(dt.Rows(0)("Tra5")) Then Tra5 = Mid(dt.Rows(0)("Tra5"), 1, myPrinter.ZnakovaUredu)

                If Not IsDBNull(dt.Rows(0)("BoldTra1")) Then BoldTra1 = dt.Rows(0)("BoldTra1")
                If Not IsDBNull(dt.Rows(0)("BoldTra2")) Then BoldTra2 = dt.Rows(0)("BoldTra2")
                If Not IsDBNull(dt.Rows(0)("BoldTra3")) Then BoldTra3 = dt.Rows(0)("BoldTra3")
                If Not IsDBNull(dt.Rows(0)("BoldTra4")) Then BoldTra4 = dt.Rows(0)("BoldTra4")
                If Not IsDBNull(dt.Rows(0)("BoldTra5")) Then BoldTra5 = dt.Rows(0)("BoldTra5")
            End If

            dt = Nothing
            lang = Nothing
            ' The printer name comes from the registry, not from POSPrinteri.
            myPrinter.Naziv = GetSetting(myEXEname, "Param", "POSPrinter", "")
            myLang = GetSetting(myEXEname, "Param", "Jezik", "1")
            dt = Nothing

            ' RAW receipt printing is on unless the registry setting is something other than "1".
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                If Not IsNothing(Init) Then
                    ' UBound > 0 needs at least two codes, so a single-code Init is never sent.
                    ' Each code becomes one character, so "10,13" is sent as Chr(10) & Chr(13).
                    If UBound(Init) > 0 Then
                        priprema = ""

                        For i = 0 To UBound(Init)
                            priprema = priprema & Chr(Init(i))
                        Next
                        POSIspis(priprema, False, "")
                    End If
                End If
            End If

        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_kod_inicijalizacije_POS & vbNewLine & vbNewLine & ex.Message, My.Resources.Init_kase, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Compares each installed printer's DeviceName with the registry name of every role. A role
    ''' whose name matches no printer keeps its previous object. One printer can fill several roles
    ''' if they share a name, and the registry is reread for every printer and role.
    ''' </summary>
    Public Sub InitPrintera()

        Try
            For Each a In Printers
                If a.DeviceName = GetSetting(myEXEname, "Param", "POSPrinter", "") Then p = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "PrinterPonuda", "") Then pPonuda = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter1", "") Then p1 = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter2", "") Then p2 = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter3", "") Then p3 = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter4", "") Then p4 = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter5", "") Then p5 = a
                If a.DeviceName = GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "") Then pKontrolni = a
            Next
        Catch ex As Exception
            ' When a pnl_radim form is open, poruka_radim is called before the error box is shown.
            If (From f1 In Application.OpenForms.OfType(Of pnl_radim)).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_PRINTERA & vbNewLine & vbNewLine & ex.Message, My.Resources.InitPrintera, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the 100 by 100 Opcija grid, then places each active option's name at (IDGrupe,
    ''' IDOpcije). Inactive or absent options stay "". An id outside 0–99 throws here with no local
    ''' handler. A repeated id pair keeps the name from the last row in IDGrupe, IDOpcije order.
    ''' </summary>
    Public Sub InitOpcija()
        Dim dt As DataTable, i As Integer, j As Integer
        dt = SelectResult("Select * from OpcijeArtiklaGastro where Aktivno=1 order by IDGrupe,IDOpcije", False, Nothing)
        For i = 0 To 99
            For j = 0 To 99
                Opcija(i, j) = ""
            Next
        Next
        For i = 0 To dt.Rows.Count - 1
            Opcija(dt.Rows(i)("IDGrupe"), dt.Rows(i)("IDOpcije")) = dt.Rows(i)("NazivOpcije")
        Next
        dt = Nothing
    End Sub

End Module
