' Prints the item lines of one hotel bill, the rows of H_Stavke for a bill ID, to the shared
' printer object p. Depending on the arguments it prints all rows, rows grouped by article, or a
' single row, and it prints the PodaciRacunaHotel header first when that row is number 1. For each
' row it builds a tax label from the PDV category (H_Porezi to porezipdv) and the PP category
' (artikli.pp to porezipp). It then prints the name and any enabled extras, followed by a quantity
' x price line with the gross amount and, for discounted rows, a discount line. Registry values
' read with GetSetting under myEXEname/Param switch each extra on, and myPrinter.ESCslip selects
' between the stacked layout and a one-line column layout that also breaks pages every
' SlipBrojRedova rows.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports SmartSRVConector
Imports Tring.Fiscal.Driver
Imports System.Reflection

Partial Module modPOSIspisi

    ''' <summary>
    ''' BrStavke 99999 means every row of the bill; any other value prints only the row with that
    ''' BrStavke. Zbirno only matters for the all-rows case. DetaljnoStavkeTekst, when not empty,
    ''' replaces the per-row printout. OslobodjenoPoreza blanks the PDV part of the tax label.
    ''' Zakljuceni is not read here. Errors never reach the caller: they are shown in a message box
    ''' and the routine simply returns.
    ''' </summary>
    Private Sub IspisStavkeRacunaHotelWIN(ByVal IDRačuna As Long, Optional ByVal BrStavke As Integer = 99999, Optional ByVal Zbirno As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal DetaljnoStavkeTekst As String = "", Optional ByVal OslobodjenoPoreza As Boolean = False)
        Dim s As String = "" ''stavka
        Dim i As Integer ''brojač prolaza kroz artikle 
        Dim j As Integer = 0 ''pomoćni brojač
        ' Index of the last row on the current slip page. It is recomputed each pass from j, the
        ' count of pages already closed.
        Dim a As Integer = 0
        Dim ds As DataTable
        Dim ds1 As DataTable
        Dim dsPOPDV As DataTable
        Dim dsPDV As DataTable
        ' Holds the PDV category followed by the PP category for the current row, for example "A"
        ' plus "B" gives "AB". Either part becomes "?" when its lookup returns no row.
        Dim stopaPDV As String 'naziv stope PDV-a
        Dim NazivAkcije As String = ""
        Dim B As Integer
        Dim Opis1 As String = "" : Dim Opis2 As String = "" : Dim Opis3 As String = "" : Dim Opis4 As String = "" : Dim Opis5 As String = ""
        Dim BarCode As String
        Dim StrUkVeza As String = ""
        Dim StraniNaziv As String = ""

        ' The filter is appended to the item query and to the total query alike. With the setting
        ' on, zero-amount rows are neither printed nor counted. The dsPOPDV query below does not
        ' use it, which is harmless because that table is only searched by article.
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            StrUkVeza = " and H_Stavke.Iznos <> 0 "
        Else
            StrUkVeza = ""
        End If

        Try


            ' Grouping merges rows that match in article, price, discount, price type, promotion,
            ' options and descriptions, summing Kolicina and Iznos. For example, two separate rows
            ' of 1 x the same coffee print as one row of 2.000. Grouped rows carry no BrStavke, so
            ' this query has no ORDER BY.
            If BrStavke = 99999 Then
                If Zbirno = True Then
                    ds = SelectResult("select IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5 from H_Stavke where ID=" & IDRačuna & StrUkVeza & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5 ", False, Nothing)
                Else
                    ds = SelectResult("SELECT * FROM H_Stavke WHERE ID=" & IDRačuna & StrUkVeza & " Order BY BrStavke", False, Nothing)
                End If
            Else
                ds = SelectResult("SELECT * FROM H_Stavke WHERE ID=" & IDRačuna & StrUkVeza & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
            End If



            ' The bill total decides below which branch each row takes. When it is zero every row
            ' prints; otherwise rows with zero quantity are skipped.
            ds1 = SelectResult("Select sum(Iznos) as Iznos from H_Stavke where ID=" & IDRačuna & StrUkVeza, False, Nothing)
            ' Pairs each article on the bill with the tax ID of its VrstaPoreza 0 entry. GROUP BY
            ' leaves one row per article/tax pair, and the loops below use the first pair found
            ' for the article.
            dsPOPDV = SelectResult(" Select H_Stavke.IDArtikla, H_Porezi.PorezID from H_Stavke inner join H_Porezi on H_Stavke.ID = H_Porezi.ID and H_Stavke.BrStavke = H_Porezi.BrStavke where H_Porezi.ID = " & IDRačuna & " and H_Porezi.VrstaPoreza = 0 group by H_Stavke.IDArtikla, H_Porezi.PorezID", False, Nothing)

            ' Tying the header to row 1 makes it print once when the items are printed one call
            ' per row, and also when a full listing is requested with BrStavke left at 99999,
            ' since that never equals 1.
            If BrStavke = 1 Then
                POSIspis(PodaciRacunaHotel(IDRačuna, False, False, False, False, False, False), False, "")
            End If
            ' The prepared text is printed as one block. No tax labels, extras, amounts or slip
            ' page breaks are produced in this case.
            If DetaljnoStavkeTekst <> "" Then
                p.Print(DetaljnoStavkeTekst)
            Else
                ' StraniNaziv and NazivAkcije are reset each pass because the slip layout prints
                ' them after the amount only when they are non-empty. Stale values from the
                ' previous row would otherwise repeat.
                For i = 0 To ds.Rows.Count - 1
                    StraniNaziv = ""
                    NazivAkcije = ""

                    ' Reads the summed total from the single aggregate row. A zero total takes
                    ' this branch, where even rows with zero quantity are printed, so a bill that
                    ' nets to nothing still lists its items.
                    If ds1.Rows(0).Item("Iznos") = 0 Then
                        dsPDV = Nothing
                        ' Linear search of the article/tax pairs. dsPDV stays Nothing when the
                        ' article has no PDV entry, which gives an empty PDV part rather than "?".
                        For Each k As DataRow In dsPOPDV.Rows
                            If k("IDArtikla") = ds.Rows(i).Item("IDArtikla") Then
                                dsPDV = SelectResult("select kategorija from porezipdv where ID=" & k("PorezID"), False, Nothing)
                                Exit For
                            End If
                        Next
                        If Not IsNothing(dsPDV) Then
                            If dsPDV.Rows.Count > 0 Then
                                ' A tax exemption removes only the PDV letter. The PP category is
                                ' still appended below.
                                If OslobodjenoPoreza Then
                                    stopaPDV = "" 'Ovo je izmjena tako da se ne ispisuje nista a ne vise "NE"
                                Else
                                    stopaPDV = dsPDV.Rows(0).Item("Kategorija")
                                End If
                            Else
                                stopaPDV = "?"
                            End If
                        Else
                            stopaPDV = ""
                        End If

                        ' The PP category comes from the article master (artikli.pp), not from the
                        ' bill's tax rows. It therefore reflects the article's current setting at
                        ' print time.
                        dsPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                        If dsPDV.Rows.Count <> 0 Then
                            stopaPDV = stopaPDV & dsPDV.Rows(0).Item("Kategorija")
                        Else
                            stopaPDV = stopaPDV & "?"
                        End If
                        dsPDV = Nothing

                        ' The name is cut to the printer's characters per line before options are
                        ' added. With options enabled the finished line can still be longer than
                        ' ZnakovaUredu.
                        s = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString

                        ' IspisOpcija "1" appends options on the same line as the name, and "2"
                        ' starts them on a new line through vbLf. Any value other than "0" turns
                        ' the lookups on.
                        If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                s = s & vbLf
                            End If

                            Dim DSOpcije As DataTable = Nothing
                            ' Each of the five option slots is looked up by group and option ID.
                            ' The first one found is prefixed with "-" and the rest with ",", so a
                            ' slot without a match is left out silently, e.g. "Name-Large,Extra".
                            DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe1") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID1"), False, Nothing)
                            If DSOpcije.Rows.Count > 0 Then
                                s = s & "-" & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                            End If
                            DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe2") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID2"), False, Nothing)
                            If DSOpcije.Rows.Count > 0 Then
                                s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                            End If
                            DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe3") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID3"), False, Nothing)
                            If DSOpcije.Rows.Count > 0 Then
                                s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                            End If
                            DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe4") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID4"), False, Nothing)
                            If DSOpcije.Rows.Count > 0 Then
                                s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                            End If
                            DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe5") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID5"), False, Nothing)
                            If DSOpcije.Rows.Count > 0 Then
                                s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                            End If
                        Else
                            s = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                        End If
                        ' The stacked layout prints the name on its own line here. With a slip
                        ' printer the name is held back and written at the left edge of the
                        ' combined line further down.
                        If IsNothing(myPrinter.ESCslip) Then
                            p.Print(s)
                        End If
                        ' The foreign name is cut to line width. It prints here only for the
                        ' stacked layout; the slip layout keeps it in StraniNaziv and prints it
                        ' after the amount.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            Dim dtStraniNaziv As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                            If Len(dtStraniNaziv.Rows(0).Item("StraniNaziv")) <> 0 Then
                                StraniNaziv = Mid(dtStraniNaziv.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(StraniNaziv)
                                End If
                            End If
                        End If
                        ' Each description field is read straight into a String. The joined text
                        ' prints only when Opis1 has content, so text in Opis2 to Opis5 alone
                        ' never appears.
                        Opis1 = ds.Rows(i).Item("Opis1")
                        Opis2 = ds.Rows(i).Item("Opis2")
                        Opis3 = ds.Rows(i).Item("Opis3")
                        Opis4 = ds.Rows(i).Item("Opis4")
                        Opis5 = ds.Rows(i).Item("Opis5")
                        If Len(Opis1) > 0 Then p.Print(Opis1 & Opis2 & Opis3 & Opis4 & Opis5)
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                            ' The promotion name is shown only for these eight VrstaCijene codes;
                            ' any other price type leaves NazivAkcije empty.
                            If (ds.Rows(i).Item("VrstaCijene") = 11 Or ds.Rows(i).Item("VrstaCijene") = 12 Or ds.Rows(i).Item("VrstaCijene") = 13 Or ds.Rows(i).Item("VrstaCijene") = 14 Or ds.Rows(i).Item("VrstaCijene") = 15 Or ds.Rows(i).Item("VrstaCijene") = 23 Or ds.Rows(i).Item("VrstaCijene") = 24 Or ds.Rows(i).Item("VrstaCijene") = 25) Then
                                NazivAkcije = Mid(ds.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(NazivAkcije)
                                End If
                            End If
                        End If
                        BarCode = ""
                        ' Only the article's EAN flagged GlavniEAN = 1 is used. If several carry
                        ' the flag, the first row returned wins.
                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            Dim DS3 As DataTable = Nothing
                            DS3 = SelectResult(" Select EAN from EAN where IDArtikla = " & ds.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                            If DS3.Rows.Count > 0 Then
                                BarCode = DS3.Rows(0).Item("EAN")
                            End If
                        End If
                        Dim Sifra As String = ""
                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            Dim DS4 As DataTable = Nothing
                            DS4 = SelectResult(" Select Sifra from Artikli where ID = " & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                            If DS4.Rows.Count > 0 Then
                                Sifra = DS4.Rows(0).Item("Sifra")
                            End If
                        End If

                        ' Four outcomes: both values give "EAN ( code )", a code alone gives "(
                        ' code )", an EAN alone prints as is, and neither prints nothing.
                        If BarCode <> "" And Sifra <> "" Then
                            p.Print(BarCode & " ( " & Sifra & " )")
                        ElseIf BarCode = "" And Sifra <> "" Then
                            p.Print("( " & Sifra & " )")
                        ElseIf BarCode <> "" And Sifra = "" Then
                            p.Print(BarCode)
                        End If

                        ' Stacked layout: quantity and price are right-aligned by starting them at
                        ' a fixed x minus their own text width. Quantity ends at 1000 and price at
                        ' 2500, with " x " at 1200 and the tax label at 3000.
                        If IsNothing(myPrinter.ESCslip) Then
                            If myPrinter.ZnakovaUredu >= 40 Then
                                p.CurrentX = 1000 - p.TextWidth(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                p.CurrentX = 1200
                                p.Write(" x ")
                                p.CurrentX = 2500 - p.TextWidth(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                p.CurrentX = 3000
                                p.Write(stopaPDV.ToString())
                                ' At 100 % the formula used further down would divide by 1 -
                                ' 100/100 = 0. So the discount line instead repeats the gross
                                ' value negated: 2 x 5.00 prints 10.00, then "-100.00 %" with
                                ' -10.00.
                                If ds.Rows(i).Item("Popust") = 100 Then
                                    ' The amount passed to POSDesno is the gross value Kolicina x
                                    ' MPC before any discount. The discount shows as a separate
                                    ' line so the two add up to Iznos.
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        ' A negative Popust is a surcharge and is labelled "+", a
                                        ' positive one "-". Abs keeps the figure itself unsigned,
                                        ' e.g. Popust -5 prints "+5.00 %".
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                    End If
                                Else
                                    ' Same gross value as the 100 % case. Here the discount amount
                                    ' is derived from the stored net Iznos rather than from
                                    ' quantity and price.
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        ' Reconstructs the gross amount from the net one, takes
                                        ' Popust percent of it and negates the result. Example:
                                        ' Iznos 90, Popust 10 gives 90 / 0.9 = 100, times 10/100 =
                                        ' 10, printed as -10.00. With Popust -5 and Iznos 105: 105
                                        ' / 1.05 = 100, times -5/100 = -5, printed as 5.00.
                                        POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If
                            Else
                                ' Narrower printers get exactly the same column positions as the
                                ' wide case above.
                                p.CurrentX = 1000 - p.TextWidth(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                p.CurrentX = 1200
                                p.Write(" x ")
                                p.CurrentX = 2500 - p.TextWidth(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                p.CurrentX = 3000
                                p.Write(stopaPDV.ToString())
                                If ds.Rows(i).Item("Popust") = 100 Then
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                    End If
                                Else
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If
                            End If
                        Else
                            ' Slip layout: name, quantity, "x", price and tax label go on one line
                            ' at fixed x positions 4000, 5000, 6000 and 7000, with the amount
                            ' added through POSDesno. The quantity is not right-aligned here.
                            p.Write(s)
                            p.CurrentX = 4000
                            p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                            p.CurrentX = 5000
                            p.Write("x")
                            p.CurrentX = 6000
                            p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                            p.CurrentX = 7000
                            p.Write(stopaPDV.ToString())
                            If ds.Rows(i).Item("Popust") = 100 Then
                                POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                ' In the slip layout the foreign name and the promotion name
                                ' follow the amount line. This is the order in which they were
                                ' held back above.
                                If StraniNaziv <> "" Then p.Print(StraniNaziv)
                                If NazivAkcije <> "" Then p.Print(NazivAkcije)
                                If ds.Rows(i).Item("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                    POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                End If
                            Else
                                POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                If StraniNaziv <> "" Then p.Print(StraniNaziv)
                                If NazivAkcije <> "" Then p.Print(NazivAkcije)
                                If ds.Rows(i).Item("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                    ' Same net-to-discount calculation as the stacked layout, e.g.
                                    ' Iznos 45 and Popust 10 print -5.00.
                                    POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                End If
                            End If
                        End If
                    Else
                        ' Outside the zero-total case, zero-quantity rows print nothing at all: no
                        ' name, no extras and no amount. They still count toward the slip page
                        ' break below, because i advances regardless.
                        If ds.Rows(i).Item("Kolicina") <> 0 Then 'Rasknjiženi artikli su u originalnom računu, ali ne i u kopije, tj ne jave se u set-u DS1 u ovoj proceduri.
                            dsPDV = Nothing
                            ' From here on each step repeats the zero-total branch: PDV letter
                            ' from the first matching tax pair, "?" when porezipdv has no row, and
                            ' an empty part when the article has no pair.
                            For Each k As DataRow In dsPOPDV.Rows
                                If k("IDArtikla") = ds.Rows(i).Item("IDArtikla") Then
                                    dsPDV = SelectResult("select kategorija from porezipdv where ID=" & k("PorezID"), False, Nothing)
                                    Exit For
                                End If
                            Next
                            If Not IsNothing(dsPDV) Then
                                If dsPDV.Rows.Count > 0 Then
                                    If OslobodjenoPoreza Then
                                        stopaPDV = "" 'Ovo je izmjena tako da se ne ispisuje nista a ne vise "NE"
                                    Else
                                        stopaPDV = dsPDV.Rows(0).Item("Kategorija")
                                    End If
                                Else
                                    stopaPDV = "?"
                                End If
                            Else
                                stopaPDV = ""
                            End If

                            ' PP part from the article master, with "?" appended when no category
                            ' is found, exactly as in the other branch.
                            dsPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                            If dsPDV.Rows.Count <> 0 Then
                                stopaPDV = stopaPDV & dsPDV.Rows(0).Item("Kategorija")
                            Else
                                stopaPDV = stopaPDV & "?"
                            End If
                            dsPDV = Nothing

                            s = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString

                            ' Same option rules as above: "2" inserts a line feed first, and found
                            ' options are joined with "-" and then ",".
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                                If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                    s = s & vbLf
                                End If
                                Dim DSOpcije As DataTable = Nothing
                                DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe1") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID1"), False, Nothing)
                                If DSOpcije.Rows.Count > 0 Then
                                    s = s & "-" & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                                End If
                                DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe2") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID2"), False, Nothing)
                                If DSOpcije.Rows.Count > 0 Then
                                    s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                                End If
                                DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe3") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID3"), False, Nothing)
                                If DSOpcije.Rows.Count > 0 Then
                                    s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                                End If
                                DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe4") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID4"), False, Nothing)
                                If DSOpcije.Rows.Count > 0 Then
                                    s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                                End If
                                DSOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i).Item("OpcijaIDGrupe5") & " and IDOpcije = " & ds.Rows(i).Item("OpcijaID5"), False, Nothing)
                                If DSOpcije.Rows.Count > 0 Then
                                    s = s & "," & Trim(DSOpcije.Rows(0).Item("NazivOpcije"))
                                End If
                            Else
                                s = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                            End If
                            ' Only the stacked layout prints the name now; the slip layout writes
                            ' it with the column line.
                            If IsNothing(myPrinter.ESCslip) Then
                                p.Print(s)
                            End If
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                Dim dtStraniNaziv As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Len(dtStraniNaziv.Rows(0).Item("StraniNaziv")) <> 0 Then
                                    StraniNaziv = Mid(dtStraniNaziv.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(StraniNaziv)
                                    End If
                                End If
                            End If
                            Opis1 = ds.Rows(i).Item("Opis1")
                            Opis2 = ds.Rows(i).Item("Opis2")
                            Opis3 = ds.Rows(i).Item("Opis3")
                            Opis4 = ds.Rows(i).Item("Opis4")
                            Opis5 = ds.Rows(i).Item("Opis5")
                            ' As above, the descriptions print only when Opis1 is non-empty.
                            If Len(Opis1) > 0 Then p.Print(Opis1 & Opis2 & Opis3 & Opis4 & Opis5)
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If (ds.Rows(i).Item("VrstaCijene") = 11 Or ds.Rows(i).Item("VrstaCijene") = 12 Or ds.Rows(i).Item("VrstaCijene") = 13 Or ds.Rows(i).Item("VrstaCijene") = 14 Or ds.Rows(i).Item("VrstaCijene") = 15 Or ds.Rows(i).Item("VrstaCijene") = 23 Or ds.Rows(i).Item("VrstaCijene") = 24 Or ds.Rows(i).Item("VrstaCijene") = 25) Then
                                    NazivAkcije = Mid(ds.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(NazivAkcije)
                                    End If
                                End If
                            End If
                            BarCode = ""
                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                Dim DS3 As DataTable = Nothing
                                DS3 = SelectResult(" Select EAN from EAN where IDArtikla = " & ds.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                                If DS3.Rows.Count > 0 Then
                                    BarCode = DS3.Rows(0).Item("EAN")
                                End If
                            End If
                            Dim Sifra As String = ""
                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                Dim DS4 As DataTable = Nothing
                                DS4 = SelectResult(" Select Sifra from Artikli where ID = " & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                                If DS4.Rows.Count > 0 Then
                                    Sifra = DS4.Rows(0).Item("Sifra")
                                End If
                            End If

                            ' Prints the EAN and code line, or nothing when both are empty.
                            If BarCode <> "" And Sifra <> "" Then
                                p.Print(BarCode & " ( " & Sifra & " )")
                            ElseIf BarCode = "" And Sifra <> "" Then
                                p.Print("( " & Sifra & " )")
                            ElseIf BarCode <> "" And Sifra = "" Then
                                p.Print(BarCode)
                            End If

                            ' Stacked layout for non-zero rows, with the same positions and
                            ' right-alignment as the zero-total branch.
                            If IsNothing(myPrinter.ESCslip) Then
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    p.CurrentX = 1000 - p.TextWidth(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                    p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                    p.CurrentX = 1200
                                    p.Write(" x ")
                                    p.CurrentX = 2500 - p.TextWidth(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                    p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(stopaPDV.ToString())
                                    ' 100 % discount avoids the division by zero and shows the
                                    ' negated gross value, e.g. 3 x 2.00 gives 6.00 and -6.00.
                                    If ds.Rows(i).Item("Popust") = 100 Then
                                        POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                        If ds.Rows(i).Item("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                            POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                        End If
                                    Else
                                        POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                        If ds.Rows(i).Item("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                            ' Discount amount = -Iznos / (1 - Popust/100) x
                                            ' Popust/100. For example, Iznos 80 and Popust 20 give
                                            ' 80 / 0.8 = 100, so -20.00 is printed.
                                            POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                        End If
                                    End If
                                Else
                                    p.CurrentX = 1000 - p.TextWidth(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                    p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                    p.CurrentX = 1200
                                    p.Write(" x ")
                                    p.CurrentX = 2500 - p.TextWidth(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                    p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(stopaPDV.ToString())
                                    If ds.Rows(i).Item("Popust") = 100 Then
                                        POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                        If ds.Rows(i).Item("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                            POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                        End If
                                    Else
                                        POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                        If ds.Rows(i).Item("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                            POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                        End If
                                    End If
                                End If
                            Else
                                ' Slip single-line layout, with the foreign name and promotion
                                ' name printed after the amount line.
                                p.Write(s)
                                p.CurrentX = 4000
                                p.Write(Format(ds.Rows(i).Item("Kolicina"), "#,##0.000").ToString())
                                p.CurrentX = 5000
                                p.Write("x")
                                p.CurrentX = 6000
                                p.Write(Format(ds.Rows(i).Item("MPC"), "#,##0.00").ToString())
                                p.CurrentX = 7000
                                p.Write(stopaPDV.ToString())
                                If ds.Rows(i).Item("Popust") = 100 Then
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If StraniNaziv <> "" Then p.Print(StraniNaziv)
                                    If NazivAkcije <> "" Then p.Print(NazivAkcije)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        POSDesno(Format((-ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC")), "#,##0.00").ToString)
                                    End If
                                Else
                                    POSDesno(Format(ds.Rows(i).Item("Kolicina") * ds.Rows(i).Item("MPC"), "#,##0.00").ToString)
                                    If StraniNaziv <> "" Then p.Print(StraniNaziv)
                                    If NazivAkcije <> "" Then p.Print(NazivAkcije)
                                    If ds.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(ds.Rows(i).Item("Popust") < 0, "+", "-") & Format(Abs(ds.Rows(i).Item("Popust")), "#,##0.00") & " %")
                                        ' Same reconstruction of the discount from the net Iznos
                                        ' as in every other non-100 % case.
                                        POSDesno(Format(-ds.Rows(i).Item("Iznos") / (1 - (ds.Rows(i).Item("Popust") / 100)) * ds.Rows(i).Item("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Slip paging counts rows by loop index, so skipped zero-quantity rows and
                    ' multi-line extras still count as one row each.
                    If Not IsNothing(myPrinter.ESCslip) Then
                        If j = 0 Then
                            ' For j = 0 this equals the general formula below: SlipBrojRedova 20
                            ' gives a = 19, the last index on page 1.
                            a = myPrinter.SlipBrojRedova - 1
                        Else
                            ' After j pages have been closed, the current page ends at index
                            ' SlipBrojRedova x (j + 1) - 1. With 20 rows per slip and j = 1 that
                            ' is index 39.
                            a = myPrinter.SlipBrojRedova * (j + 1) - 1
                        End If

                        ' Once the page's last row has printed: count the page, draw a separator
                        ' with POSCrtaWIN, print the page label with the new number, and feed
                        ' FeedSlipHeader + 3 blank lines before the next page.
                        If i = a Then
                            j = j + 1
                            POSCrtaWIN(False)
                            p.Print()
                            p.Print(My.Resources.Stranica & j)
                            For B = 1 To myPrinter.FeedSlipHeader + 3
                                p.Print()
                            Next
                        End If
                    End If

                Next
            End If

            ' Exit Sub keeps the normal path out of the Catch block. Only a failure reaches the
            ' message box.
            ds = Nothing

            Exit Sub
        Catch ex As Exception
            ds = Nothing
            ' The exception message is shown under the item-printing title and is not rethrown.
            ' The caller cannot tell a failed listing from a finished one, and lines already
            ' printed stay on the output.
            moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


End Module
