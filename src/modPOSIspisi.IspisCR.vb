' Loads one bill's header, point-of-sale, till, customer, tax and line data from the database,
' turns the lines into a DataTable and shows or prints it through a Crystal Reports report. Steps
' run in a fixed order. Header lookups fill local strings, a payment query decides whether
' anything is printed at all, a registry setting picks one of three line queries, and each line
' passes through mIzracunajFinParametre before it is copied into the report table. The report
' object, its tax and logo subreports and a long list of named parameters are then filled, and
' registry settings set section visibility and column widths. Zakljuceni switches every query
' between the MPR* tables and the Racuni* tables, and BezPoreza switches where line tax rates come
' from.
Imports DevExpress.Utils.Design
Imports SmartPOS.BusinessClasses
Imports System.Text
Imports SmartPOS.modPCKasa
Imports LoyaltyBarcode
Imports SmartSRVConector

Partial Module modPOSIspisi

    ''' <summary>
    ''' IDRacuna is concatenated straight into every SQL statement, so it must be the ID of an
    ''' existing header row. OperaterOpsirno is passed unchanged to the ImeOperatera parameter, and
    ''' Kopija only adds the copy prefix to the document title text. The method also reads state
    ''' held outside it: myEXEname, mSUSPDV, mR12, Prije_01072013, the m* company fields and the
    ''' frmCR viewer form.
    ''' </summary>
    Public Function IspisCR(ByVal IDRacuna As Long, ByVal BezPoreza As Boolean, ByVal Zakljuceni As Boolean, ByVal Kopija As Boolean, ByVal OperaterOpsirno As String) As Boolean
        ' Holds the bill header row first. It is reused near the end for the tax-exemption
        ' description when BezPoreza is True.
        Dim rsMy As DataTable
        ' Reused for three different results in turn: the Vrsta=3 payment check, the customer's
        ' Adresar row, and the grouped tax summary. Only the last one reaches the subrptPorezi
        ' subreport and the VisiblePorezi test, so the order of those assignments matters.
        Dim rsPorezi As DataTable
        Dim strSQL As String = ""
        Dim StrMT As Integer = 0
        Dim nazKupca As String = String.Empty
        Dim MTNaziv As String = String.Empty
        Dim Opstina As String = String.Empty
        Dim BlagajnaNaziv As String = String.Empty
        Dim BrStavke As Integer = 0
        Dim Blagajna As Integer = 0
        Dim NazivKupca As String = String.Empty
        Dim AdresaKupca As String = String.Empty
        Dim VrijemeRacuna As Date
        Dim DatumRacuna As Date
        Dim DrzavaKupca As String = String.Empty
        Dim OdgodaP As Integer = 0
        Dim TabelaT As String = String.Empty
        Dim NijeUSUSPDV As Boolean = False
        Dim Kupac As Boolean = False
        Dim EanBarkod As String = String.Empty
        Dim MBKupca As String = String.Empty
        Dim Napomena As String = String.Empty
        Dim ZKI As String = String.Empty
        Dim JIR As String = String.Empty

        Dim rsMT As DataTable
        Dim rsBlagajna As DataTable
        Dim rsFooter As DataTable
        Dim Footer1 As String = String.Empty
        Dim Footer2 As String = String.Empty
        Dim Footer3 As String = String.Empty
        Dim PDVOslID As Integer = 0
        Dim PodaciORegi As String = String.Empty
        ' A Boolean assigned Nothing is False. If the header query returns no row, the
        ' not-in-VAT-system message is printed further down.
        Dim USusPDV As Boolean = Nothing
        ' Header-level discount taken from the payment query. It is passed into every line
        ' calculation and also printed as the PopustG parameter.
        Dim Popust As Decimal = 0
        ' Called with False before any query; every exit below (both early exits, the normal end
        ' and the Catch) calls it again with True. DoEvents lets pending window messages run
        ' before the queries start.
        poruka_radim(False, String.Empty, String.Empty)
        Application.DoEvents()

        ' In-memory table that becomes the main report's data source. Columns are declared here
        ' with fixed types and filled one row per query line in the loop further down. Values
        ' assigned later are converted to these types.
        Dim MyTable As New DataTable("dtStavke")

        ' Create sifarnik column and add it to the table.
        Dim sifraStavkeColumn As New DataColumn("id")
        sifraStavkeColumn.DataType = GetType(Int64)
        MyTable.Columns.Add(sifraStavkeColumn)

        Dim brstavkeColumn As New DataColumn("brstavke")
        brstavkeColumn.DataType = GetType(Int32)
        MyTable.Columns.Add(brstavkeColumn)


        Dim nazivColumn As New DataColumn("nazivartikla")
        nazivColumn.DataType = GetType(String)
        MyTable.Columns.Add(nazivColumn)

        Dim kolicinaColumn As New DataColumn("kolicina")
        kolicinaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(kolicinaColumn)

        Dim MPCColumn As New DataColumn("mpc")
        MPCColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(MPCColumn)

        Dim iznosColumn As New DataColumn("iznos")
        iznosColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(iznosColumn)

        Dim porezidColumn As New DataColumn("porezid")
        porezidColumn.DataType = GetType(Integer)
        MyTable.Columns.Add(porezidColumn)

        Dim osnovicaColumn As New DataColumn("osnovica")
        osnovicaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(osnovicaColumn)

        Dim stopaColumn As New DataColumn("stopa")
        stopaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(stopaColumn)

        Dim iznosporezaColumn As New DataColumn("iznosporeza")
        iznosporezaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(iznosporezaColumn)

        Dim ppidColumn As New DataColumn("ppid")
        ppidColumn.DataType = GetType(Integer)
        MyTable.Columns.Add(ppidColumn)

        Dim pposnColumn As New DataColumn("pposn")
        pposnColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(pposnColumn)

        Dim ppstopaColumn As New DataColumn("ppstopa")
        ppstopaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(ppstopaColumn)

        Dim ppiznosporezaColumn As New DataColumn("ppiznosporeza")
        ppiznosporezaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(ppiznosporezaColumn)

        Dim ambalazaColumn As New DataColumn("ambalaza")
        ambalazaColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(ambalazaColumn)

        Dim popustColumn As New DataColumn("popust")
        popustColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(popustColumn)

        Dim idColumn As New DataColumn("idartikla")
        idColumn.DataType = GetType(Int64)
        MyTable.Columns.Add(idColumn)

        Dim eanColumn As New DataColumn("ean")
        eanColumn.DataType = GetType(String)
        MyTable.Columns.Add(eanColumn)

        Dim vpcColumn As New DataColumn("vpc")
        vpcColumn.DataType = GetType(Decimal)
        MyTable.Columns.Add(vpcColumn)

        Dim napomenaColumn As New DataColumn("napomena")
        napomenaColumn.DataType = GetType(String)
        MyTable.Columns.Add(napomenaColumn)

        Dim napomenaSColumn As New DataColumn("napomenaS")
        napomenaSColumn.DataType = GetType(String)
        MyTable.Columns.Add(napomenaSColumn)

        Dim opisColumn As New DataColumn("opis")
        opisColumn.DataType = GetType(String)
        MyTable.Columns.Add(opisColumn)

        ' Every lookup below reads Rows(0) without first checking the count, except the header,
        ' payment, customer, EAN and exemption queries. An empty MT, Kase, footer, currency or
        ' logo result therefore throws and ends in the Catch, which shows the error and returns
        ' False.
        Try
            ' The return value only tells whether a matching payment was found. It stays False if
            ' an exception happens before that check. Once the check passes it is True, even if the
            ' line query returns no rows; an exception shows the error and returns False.
            IspisCR = False
            ' Zakljuceni = True reads MPRGlava; otherwise RacuniG. The same switch is repeated for
            ' the payment, tax, currency and line queries, so both table families need the same
            ' column names.
            If Zakljuceni = True Then
                rsMy = SelectResult("Select * from MPRGlava where ID=" & IDRacuna, False)
            Else
                rsMy = SelectResult("Select * from RacuniG where ID=" & IDRacuna, False)
            End If
            ' When no header row exists, MTNaziv, the footers, ZKI, JIR and the dates keep their
            ' initial values. The method still continues to the payment check instead of stopping.
            If rsMy.Rows.Count > 0 Then
                ' The MT and Kase lookups use the MT and Kasa values from the header row. The till
                ' is matched on both MT and BrKase, so the same till number can exist under
                ' different points of sale.
                rsMT = SelectResult("Select MT, NazivMT, PTT, Grad from MT where MT=" & rsMy.Rows(0)!MT, False)
                MTNaziv = rsMT.Rows(0)!NazivMT
                StrMT = rsMT.Rows(0)!MT
                ' Joins postal code and city with one space, for example PTT "10000" and Grad
                ' "Zagreb" give "10000 Zagreb". The date parameter later prints this text followed
                ' by a comma.
                Opstina = rsMT.Rows(0)!PTT & " " & rsMT.Rows(0)!Grad
                rsBlagajna = SelectResult("Select BrKase,NazivKase from Kase where MT=" & rsMy.Rows(0)!MT & " and BrKase=" & rsMy.Rows(0)!Kasa, False)
                BlagajnaNaziv = rsBlagajna.Rows(0)!NazivKase
                Blagajna = rsBlagajna.Rows(0)!BrKase
                ' Napomena becomes the napomena column of every report row. ZKI and JIR are
                ' printed only when non-empty, each with a resource prefix.
                Napomena = rsMy.Rows(0)!Napomena
                ZKI = rsMy.Rows(0).Item("ZKI")
                JIR = rsMy.Rows(0).Item("JIR")
                ' Reads MT a second time for the footer texts and PodaciORegi, keyed by the StrMT
                ' value read just above.
                rsFooter = SelectResult("Select Footer1,Footer2,Footer3,PodaciORegi from MT where MT=" & StrMT, False)
                Footer1 = rsFooter.Rows(0)!Footer1
                Footer2 = rsFooter.Rows(0)!Footer2
                Footer3 = rsFooter.Rows(0)!Footer3
                PodaciORegi = rsFooter.Rows(0)!PodaciORegi
                ' DatumRacuna supplies the date part and Sat supplies the time part of the printed
                ' timestamps. DatumRacuna is also the base for the due date and the year in
                ' PozivNaBroj.
                DatumRacuna = rsMy.Rows(0)!DatumRacuna
                VrijemeRacuna = rsMy.Rows(0)!Sat
                PDVOslID = rsMy.Rows(0)!PDVOslID
                USusPDV = rsMy.Rows(0)!USusPDV
            End If

            ' Joins the header to its payments and keeps only payment types with Vrsta=3. If the
            ' bill has no such payment, nothing is printed and the method returns at the next
            ' check.
            If Zakljuceni = True Then
                rsPorezi = SelectResult(" SELECT MPRGlava.Kupac, VrstePlacanja.Vrsta, VrstePlacanja.naknadno_fakturiranje, MPRGlava.BrRacuna, MPRGlava.BrojFakture,MPRGlava.Popust " & _
                              " FROM MPRGlava INNER JOIN MPRPlacanja ON MPRGlava.ID = MPRPlacanja.ID INNER JOIN " & _
                              " VrstePlacanja ON MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                              " WHERE VrstePlacanja.Vrsta=3 and MPRGlava.ID=" & IDRacuna, False)
            Else
                rsPorezi = SelectResult(" SELECT RacuniG.Kupac, VrstePlacanja.Vrsta, VrstePlacanja.naknadno_fakturiranje, RacuniG.BrRacuna, RacuniG.BrojFakture,RacuniG.Popust " & _
                           " FROM RacuniG INNER JOIN RacuniP ON RacuniG.ID = RacuniP.ID INNER JOIN " & _
                           " VrstePlacanja ON RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                           " WHERE VrstePlacanja.Vrsta=3 and RacuniG.ID=" & IDRacuna, False)
            End If
            ' An empty result clears the busy message and leaves the function before any line
            ' query, logo read or report creation.
            If rsPorezi.Rows.Count = 0 Then
                poruka_radim(True, String.Empty, String.Empty)
                IspisCR = False
                Exit Function
            End If
            IspisCR = True
            ' If the join returns several qualifying payment rows, only the first row's values are
            ' used; the header fields repeat on each row anyway.
            Dim naknadno_fakturiranje As Boolean = rsPorezi.Rows(0).Item("naknadno_fakturiranje")
            Dim Broj As Long = rsPorezi.Rows(0).Item("BrRacuna")
            Dim BrojFakture As Long = rsPorezi.Rows(0).Item("BrojFakture")
            Popust = rsPorezi.Rows(0).Item("Popust")
            ' A non-zero Kupac triggers the Adresar lookup. If that lookup finds no row, the
            ' customer name, address, ID line and country stay empty and OdgodaP stays 0.
            If rsPorezi.Rows(0).Item("Kupac") <> 0 Then
                Kupac = True
                Dim IDKupca As Long = rsPorezi.Rows(0).Item("Kupac")
                rsPorezi = SelectResult("Select NazivTvrtke,Adresa,Ptt,Grad,MB,PB,Odgoda,Drzava from Adresar where ID=" & IDKupca, False)
                If rsPorezi.Rows.Count > 0 Then
                    NazivKupca = rsPorezi.Rows(0)!NazivTvrtke
                    AdresaKupca = rsPorezi.Rows(0)!Adresa
                    nazKupca = rsPorezi.Rows(0)!PTT & " " & rsPorezi.Rows(0)!Grad
                    ' A non-empty PB is printed with the _OIB resource prefix. Otherwise the MB
                    ' value is printed with the MB1 prefix, so only one of the two identifiers
                    ' ever appears.
                    MBKupca = IIf(Len(rsPorezi.Rows(0)!PB) > 0, My.Resources._OIB & rsPorezi.Rows(0)!PB, My.Resources.MB1 & rsPorezi.Rows(0)!MB)
                    ' OdgodaP is the number of days added to DatumRacuna for the DatumValute
                    ' parameter. It stays 0 for bills without a customer, making that date equal
                    ' to the bill date.
                    OdgodaP = rsPorezi.Rows(0)!Odgoda
                    DrzavaKupca = rsPorezi.Rows(0)!Drzava
                End If
            End If
            ' Collapses tax rows per VrstaPoreza, Stopa and Neoporezivo. For example, two rows
            ' with VrstaPoreza 0 and Stopa 25, with bases 100 and 40, become one row with Osn 140,
            ' and Izn is summed the same way. The result feeds the tax subreport.
            If Zakljuceni = True Then
                rsPorezi = SelectResult("select VrstaPoreza, Stopa, Sum(Osnovica) as Osn,Sum(IznosPoreza) as Izn,Neoporezivo from MPRPorezi where ID=" & IDRacuna & " group by VrstaPoreza,Stopa,Neoporezivo order by Vrstaporeza,Stopa", False)
            Else
                rsPorezi = SelectResult("select VrstaPoreza, Stopa, Sum(Osnovica) as Osn,Sum(IznosPoreza) as Izn,Neoporezivo from RacuniPorezi where ID=" & IDRacuna & " group by VrstaPoreza,Stopa,Neoporezivo order by Vrstaporeza,Stopa", False)
            End If
            ' Defaults used when the second-currency setting is off: a rate of 1 and an empty
            ' Tabela. Both are still passed to the report as DrugaValuta and Tecaj.
            Dim Tecaj As Decimal = 1
            Dim Tabela As String = ""
            Dim rsValuta As DataTable = Nothing
            ' Only the exact string "1" enables the second-currency lookup. The header must exist
            ' here, because Rows(0) is read without a count check.
            If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                If Zakljuceni = True Then
                    rsValuta = SelectResult("Select Tecaj, DrugaValuta from MPRGlava where ID=" & IDRacuna, False)
                Else
                    rsValuta = SelectResult("Select Tecaj, DrugaValuta from RacuniG where ID=" & IDRacuna, False)
                End If
                Tecaj = rsValuta.Rows(0)!Tecaj
                ' An empty DrugaValuta keeps Tabela empty. Otherwise the TOTAL resource text is
                ' prefixed to the currency value stored on the header.
                If rsValuta.Rows(0)!DrugaValuta = "" Then
                    Tabela = ""
                Else
                    Tabela = My.Resources.TOTAL & rsValuta.Rows(0)!DrugaValuta
                End If
            End If
            ' Twelve line queries are chosen by three switches: the table family (Zakljuceni), the
            ' tax-rate source (BezPoreza) and IspisStavkiNaRacunuOrderBy. Any setting value other
            ' than "1", "2" or "3" assigns none of them, and strSQL stays empty.
            If Zakljuceni = True Then
                If BezPoreza = False Then
                    If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                        ' Mode "1" returns one row per stored line, ordered by BrStavke. The pp
                        ' and pdv subqueries pick the VrstaPoreza 1 and 0 tax rows matched on both
                        ' ID and BrStavke. Missing pp values become 0 through isnull, while a
                        ' missing pdv row leaves Stopa null, which the loop handles.
                        strSQL = " select MPRStavke.id,MPRStavke.brstavke,MPRStavke.nazivartikla,MPRStavke.kolicina, MPRStavke.MPC,MPRStavke.Iznos, pdv.pdvid as PorezID,pdv.pdvosn as Osnovica, pdv.pdvstopa as Stopa, pdv.pdviznosporeza as IznosPoreza,  pp.ppid,isnull(pp.pposn,0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(pp.ppiznosporeza,0) as ppiznosporeza, MPRStavke.ambalaza,MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos    from MPRStavke      " & _
                                   " Left Join   " & _
                                   " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,   " & _
                                   " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza   " & _
                                   " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke" & _
                                   " Left Join   " & _
                                   " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,   " & _
                                   " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa, MPRPorezi.iznosporeza as pdviznosporeza   " & _
                                   " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke     " & _
                                   " where MPRStavke.ID = " & IDRacuna & " ORDER BY MPRStavke.BrStavke"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                        ' Mode "2" merges lines that share article, name, price, tax IDs and
                        ' rates, discount, notes, descriptions and UkIznos. Quantities and amounts
                        ' are summed. Packaging becomes a quantity-weighted average: quantity 1 at
                        ' 0.20 and quantity 3 at 0.60 give (0.20+1.80)/4 = 0.50. A zero total
                        ' quantity gives null from nullif and then 0. The inner join to Artikli
                        ' drops lines without a matching article, and rows are ordered by
                        ' Artikli.Hrana ascending.
                        strSQL = " select MPRStavke.id,MPRStavke.idartikla,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, MPRStavke.MPC,sum(MPRStavke.Iznos) as iznos, pdv.pdvid as PorezID, sum(pdv.pdvosn) as Osnovica, pdv.pdvstopa as Stopa, " & _
                                 " sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, " & _
                                 " isnull(sum(MPRStavke.ambalaza*MPRStavke.kolicina)/nullif(sum(MPRStavke.kolicina),0),0) as ambalaza,MPRStavke.popust,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5, MPRStavke.UkIznos,Artikli.Hrana " & _
                                 "    from MPRStavke       " & _
                                 " Left Join   " & _
                                 " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,    " & _
                                 " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza    " & _
                                 " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke " & _
                                 " Left Join   " & _
                                 " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,    " & _
                                 " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa, MPRPorezi.iznosporeza as pdviznosporeza    " & _
                                 " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke " & _
                                 " inner join Artikli on Artikli.ID=MPRStavke.idartikla      " & _
                                 " where MPRStavke.ID = " & IDRacuna & " group by MPRStavke.id,MPRStavke.idartikla,MPRStavke.nazivartikla,MPRStavke.MPC,pdv.pdvid,pdv.pdvstopa,pp.ppid,pp.ppstopa, MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana order by Artikli.Hrana"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                        ' Same grouping and packaging average as mode "2". The only difference is
                        ' that rows are ordered by Artikli.Hrana descending.
                        strSQL = " select MPRStavke.id,MPRStavke.idartikla,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, MPRStavke.MPC,sum(MPRStavke.Iznos) as iznos, pdv.pdvid as PorezID, sum(pdv.pdvosn) as Osnovica, pdv.pdvstopa as Stopa, " & _
                                 " sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, " & _
                                 " isnull(sum(MPRStavke.ambalaza*MPRStavke.kolicina)/nullif(sum(MPRStavke.kolicina),0),0) as ambalaza,MPRStavke.popust,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5, MPRStavke.UkIznos,Artikli.Hrana " & _
                                 "    from MPRStavke       " & _
                                 " Left Join   " & _
                                 " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,    " & _
                                 " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza    " & _
                                 " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke " & _
                                 " Left Join   " & _
                                 " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,    " & _
                                 " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa, MPRPorezi.iznosporeza as pdviznosporeza    " & _
                                 " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke " & _
                                 " inner join Artikli on Artikli.ID=MPRStavke.idartikla      " & _
                                 " where MPRStavke.ID = " & IDRacuna & " group by MPRStavke.id,MPRStavke.idartikla,MPRStavke.nazivartikla,MPRStavke.MPC,pdv.pdvid,pdv.pdvstopa,pp.ppid,pp.ppstopa, MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana order by Artikli.Hrana desc"
                    End If
                Else
                    If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                        ' With BezPoreza the rates come from the line's own PDVStopa and PPStopa
                        ' columns instead of the joined tax rows. The ppstopa value is not wrapped
                        ' in isnull in these variants, so a null there reaches the calculation as
                        ' is.
                        strSQL = " select MPRStavke.id,MPRStavke.brstavke,MPRStavke.nazivartikla,MPRStavke.kolicina, MPRStavke.MPC,MPRStavke.Iznos, pdv.pdvid as PorezID,pdv.pdvosn as Osnovica, mprstavke.PDVStopa as Stopa, pdv.pdviznosporeza as IznosPoreza,  pp.ppid,isnull(pp.pposn,0) as pposn ,mprstavke.PPStopa as ppstopa, isnull(pp.ppiznosporeza,0) as ppiznosporeza, MPRStavke.ambalaza,MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos    from MPRStavke      " & _
                                   " Left Join   " & _
                                   " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,   " & _
                                   " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza   " & _
                                   " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke" & _
                                   " Left Join   " & _
                                   " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,   " & _
                                   " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa, MPRPorezi.iznosporeza as pdviznosporeza   " & _
                                   " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke     " & _
                                   " where MPRStavke.ID = " & IDRacuna & " ORDER BY MPRStavke.BrStavke"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                        ' Grouped BezPoreza variant. It groups by the line's own PDVStopa and
                        ' PPStopa columns instead of the subquery rates, so lines with different
                        ' stored rates stay separate even when their tax rows match.
                        strSQL = " select MPRStavke.id,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, MPRStavke.MPC,sum(MPRStavke.Iznos) as iznos, pdv.pdvid as PorezID,sum(pdv.pdvosn) as Osnovica, " & _
                                " MPRStavke.PDVStopa as Stopa, sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,MPRStavke.PPStopa as ppstopa,  " & _
                                " isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, isnull(sum(MPRStavke.ambalaza*MPRStavke.kolicina)/nullif(sum(MPRStavke.kolicina),0),0) as ambalaza,MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3, MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana    from MPRStavke      " & _
                                " Left Join   " & _
                                " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,    " & _
                                " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza    " & _
                                " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke " & _
                                " Left Join   " & _
                                " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,    " & _
                                " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa,   " & _
                                " MPRPorezi.iznosporeza as pdviznosporeza    " & _
                                " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke " & _
                                " inner join Artikli on Artikli.ID=MPRStavke.idartikla      " & _
                                " where MPRStavke.ID =  " & IDRacuna & " group by MPRStavke.id,MPRStavke.nazivartikla,MPRStavke.MPC,pdv.pdvid,MPRStavke.PDVStopa,pp.ppid,MPRStavke.PPStopa, MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3, MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana  ORDER BY Artikli.Hrana"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                        strSQL = " select MPRStavke.id,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, MPRStavke.MPC,sum(MPRStavke.Iznos) as iznos, pdv.pdvid as PorezID,sum(pdv.pdvosn) as Osnovica, " & _
                                " MPRStavke.PDVStopa as Stopa, sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,MPRStavke.PPStopa as ppstopa,  " & _
                                " isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, isnull(sum(MPRStavke.ambalaza*MPRStavke.kolicina)/nullif(sum(MPRStavke.kolicina),0),0) as ambalaza,MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3, MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana    from MPRStavke      " & _
                                " Left Join   " & _
                                " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid,    " & _
                                " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza    " & _
                                " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp on MPRStavke.id=pp.id and MPRStavke.brstavke=pp.brstavke " & _
                                " Left Join   " & _
                                " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid,    " & _
                                " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa,   " & _
                                " MPRPorezi.iznosporeza as pdviznosporeza    " & _
                                " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv on MPRStavke.id=pdv.id and MPRStavke.brstavke=pdv.brstavke " & _
                                " inner join Artikli on Artikli.ID=MPRStavke.idartikla      " & _
                                " where MPRStavke.ID =  " & IDRacuna & " group by MPRStavke.id,MPRStavke.nazivartikla,MPRStavke.MPC,pdv.pdvid,MPRStavke.PDVStopa,pp.ppid,MPRStavke.PPStopa, MPRStavke.popust, MPRStavke.idartikla,MPRStavke.napomena,MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3, MPRStavke.opis4,MPRStavke.opis5,MPRStavke.UkIznos,Artikli.Hrana  ORDER BY Artikli.Hrana desc"
                    End If
                End If
            Else
                If BezPoreza = False Then
                    If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                        ' Mirrors the MPR mode "1" query against RacuniS and RacuniPorezi, with
                        ' the same join keys and null handling.
                        strSQL = " select racunis.id,racunis.brstavke,racunis.nazivartikla,racunis.kolicina, racunis.MPC,racunis.Iznos, pdv.pdvid as PorezID,pdv.pdvosn as Osnovica, pdv.pdvstopa as Stopa, pdv.pdviznosporeza as IznosPoreza,  pp.ppid,isnull(pp.pposn,0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(pp.ppiznosporeza,0) as ppiznosporeza, racunis.ambalaza,racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,RacuniS.UkIznos    from racunis      " & _
                                   " Left Join   " & _
                                   " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,   " & _
                                   " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza   " & _
                                   " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke" & _
                                   " Left Join   " & _
                                   " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,   " & _
                                   " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa, RacuniPorezi.iznosporeza as pdviznosporeza   " & _
                                   " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke     " & _
                                   " where racunis.ID = " & IDRacuna & " ORDER BY racunis.BrStavke"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                        strSQL = " select racunis.id,racunis.idartikla,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, racunis.MPC,sum(racunis.Iznos) as iznos, pdv.pdvid as PorezID, sum(pdv.pdvosn) as Osnovica, pdv.pdvstopa as Stopa, " & _
                                 " sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, " & _
                                 " isnull(sum(racunis.ambalaza*racunis.kolicina)/nullif(sum(racunis.kolicina),0),0) as ambalaza,racunis.popust,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5, RacuniS.UkIznos,Artikli.Hrana " & _
                                 "    from racunis       " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,    " & _
                                 " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,    " & _
                                 " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa, RacuniPorezi.iznosporeza as pdviznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke " & _
                                 " inner join Artikli on Artikli.ID=racunis.idartikla      " & _
                                 " where racunis.ID = " & IDRacuna & " group by racunis.id,racunis.idartikla,racunis.nazivartikla,racunis.MPC,pdv.pdvid,pdv.pdvstopa,pp.ppid,pp.ppstopa, racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana order by Artikli.Hrana"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                        strSQL = " select racunis.id,racunis.idartikla,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, racunis.MPC,sum(racunis.Iznos) as iznos, pdv.pdvid as PorezID, sum(pdv.pdvosn) as Osnovica, pdv.pdvstopa as Stopa, " & _
                                 " sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,isnull(pp.ppstopa,0) as ppstopa, isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, " & _
                                 " isnull(sum(racunis.ambalaza*racunis.kolicina)/nullif(sum(racunis.kolicina),0),0) as ambalaza,racunis.popust,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5, RacuniS.UkIznos,Artikli.Hrana " & _
                                 "    from racunis       " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,    " & _
                                 " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,    " & _
                                 " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa, RacuniPorezi.iznosporeza as pdviznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke " & _
                                 " inner join Artikli on Artikli.ID=racunis.idartikla      " & _
                                 " where racunis.ID = " & IDRacuna & " group by racunis.id,racunis.idartikla,racunis.nazivartikla,racunis.MPC,pdv.pdvid,pdv.pdvstopa,pp.ppid,pp.ppstopa, racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana order by Artikli.Hrana desc"
                    End If
                Else
                    If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                        ' Mirrors the MPR BezPoreza mode "1" query against RacuniS, taking Stopa
                        ' and ppstopa from RacuniS.PDVStopa and RacuniS.PPStopa.
                        strSQL = " select racunis.id,racunis.brstavke,racunis.nazivartikla,racunis.kolicina, racunis.MPC,racunis.Iznos, pdv.pdvid as PorezID,pdv.pdvosn as Osnovica, racuniS.PDVStopa as Stopa, pdv.pdviznosporeza as IznosPoreza,  pp.ppid,isnull(pp.pposn,0) as pposn ,racuniS.PPStopa as ppstopa, isnull(pp.ppiznosporeza,0) as ppiznosporeza, racunis.ambalaza,racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,RacuniS.UkIznos    from racunis      " & _
                                   " Left Join   " & _
                                   " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,   " & _
                                   " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza   " & _
                                   " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke" & _
                                   " Left Join   " & _
                                   " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,   " & _
                                   " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa, RacuniPorezi.iznosporeza as pdviznosporeza   " & _
                                   " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke     " & _
                                   " where racunis.ID = " & IDRacuna & " ORDER BY racunis.BrStavke"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                        strSQL = " select racunis.id,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, racunis.MPC,sum(racunis.Iznos) as iznos, pdv.pdvid as PorezID,sum(pdv.pdvosn) as Osnovica, " & _
                                 " racuniS.PDVStopa as Stopa, sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,racuniS.PPStopa as ppstopa,  " & _
                                 " isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, isnull(sum(racunis.ambalaza*racunis.kolicina)/nullif(sum(racunis.kolicina),0),0) as ambalaza,racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3, " & _
                                 " racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana    from racunis      " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,    " & _
                                 " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke " & _
                                 " Left Join   " & _
                                 " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,   " & _
                                 " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa,  " & _
                                 " RacuniPorezi.iznosporeza as pdviznosporeza    " & _
                                 " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke " & _
                                 " inner join Artikli on Artikli.ID=racunis.idartikla      " & _
                                 " where racunis.ID =  " & IDRacuna & " group by racunis.id,racunis.nazivartikla,racunis.MPC,pdv.pdvid,racuniS.PDVStopa,pp.ppid,racuniS.PPStopa, racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3, racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana  ORDER BY Artikli.Hrana"
                    ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                        strSQL = " select racunis.id,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, racunis.MPC,sum(racunis.Iznos) as iznos, pdv.pdvid as PorezID,sum(pdv.pdvosn) as Osnovica, " & _
                                " racuniS.PDVStopa as Stopa, sum(pdv.pdviznosporeza) as IznosPoreza,  pp.ppid,isnull(sum(pp.pposn),0) as pposn ,racuniS.PPStopa as ppstopa,  " & _
                                " isnull(sum(pp.ppiznosporeza),0) as ppiznosporeza, isnull(sum(racunis.ambalaza*racunis.kolicina)/nullif(sum(racunis.kolicina),0),0) as ambalaza,racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3, " & _
                                " racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana    from racunis      " & _
                                " Left Join   " & _
                                " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid,    " & _
                                " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza    " & _
                                " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp on racunis.id=pp.id and racunis.brstavke=pp.brstavke " & _
                                " Left Join   " & _
                                " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid,   " & _
                                " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa,  " & _
                                " RacuniPorezi.iznosporeza as pdviznosporeza    " & _
                                " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv on racunis.id=pdv.id and racunis.brstavke=pdv.brstavke " & _
                                " inner join Artikli on Artikli.ID=racunis.idartikla      " & _
                                " where racunis.ID =  " & IDRacuna & " group by racunis.id,racunis.nazivartikla,racunis.MPC,pdv.pdvid,racuniS.PDVStopa,pp.ppid,racuniS.PPStopa, racunis.popust, racunis.idartikla,racunis.napomena,racunis.opis1,racunis.opis2,racunis.opis3, racunis.opis4,racunis.opis5,RacuniS.UkIznos,Artikli.Hrana  ORDER BY Artikli.Hrana desc"
                    End If
                End If
            End If
            ' Runs the selected line query. Its column names (kolicina, ukiznos, ambalaza, stopa,
            ' ppstopa, popust, idartikla, opis1-opis5) are what the loop reads. Every variant must
            ' return all of them, even the grouped ones that omit brstavke.
            Dim rs As DataTable = SelectResult(strSQL, False)
            Dim rsLogo As DataTable = Nothing
            ' LogoDok is checked first, so LogoDokPlusTekst is only consulted when LogoDok is not
            ' "1". Both branches load the same Config logo.
            If GetSetting(myEXEname, "Param", "LogoDok", "0") = "1" Then
                rsLogo = SelectResult("Select Logo from Config", False)
                Dim Logo1 As String = New System.Text.ASCIIEncoding().GetString(rsLogo.Rows(0).Item("Logo"))
                ' The Logo bytes are decoded as ASCII text only to measure their length. A length
                ' of exactly 4 characters is treated as no logo: rsLogo becomes Nothing, the logo
                ' subreport is not bound, and the logo header section is suppressed later.
                If Len(Logo1) = 4 Then
                    rsLogo = Nothing
                End If
            ElseIf GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                rsLogo = SelectResult("Select Logo from Config", False)
                Dim LogoP As String = New System.Text.ASCIIEncoding().GetString(rsLogo.Rows(0).Item("Logo"))
                If Len(LogoP) = 4 Then
                    rsLogo = Nothing
                End If
            End If
            If rs.Rows.Count = 0 Then
                poruka_radim(True, String.Empty, String.Empty)
                Exit Function
            End If

            Dim UkProdVPC As Decimal = 0
            Dim UkProdMPC As Decimal = 0
            ' One report row is built per query row. Besides the calculation call, each iteration
            ' runs its own EAN query, so a bill with n lines issues n extra queries.
            For i = 0 To rs.Rows.Count - 1
                ' Passes quantity (0 replaced by 1), UkIznos, packaging, the VAT rate, the second
                ' tax rate, the line discount, the header discount, whether mSUSPDV is non-zero,
                ' BezPoreza and False. Without BezPoreza, a null Stopa falls back to
                ' PDVStopa(mPDVID(idartikla, False)) and a null ppstopa becomes 0. Because IIf
                ' evaluates all its arguments, that fallback lookup runs for every row, whether or
                ' not Stopa is null.
                Dim temp As DataTable = mIzracunajFinParametre(IIf(rs.Rows(i).Item("Kolicina") = 0, 1, rs.Rows(i).Item("Kolicina")), rs.Rows(i).Item("ukiznos"), rs.Rows(i).Item("Ambalaza"), IIf(BezPoreza = False, IIf(IsDBNull(rs.Rows(i).Item("Stopa")), PDVStopa(mPDVID(rs.Rows(i).Item("idartikla"), False)), rs.Rows(i).Item("Stopa")), rs.Rows(i).Item("Stopa")), IIf(BezPoreza = False, IIf(IsDBNull(rs.Rows(i).Item("ppstopa")), 0, rs.Rows(i).Item("ppstopa")), rs.Rows(i).Item("ppstopa")), rs.Rows(i).Item("Popust"), Popust, IIf(mSUSPDV = 0, False, True), BezPoreza, False)

                Dim drCena As DataRow = MyTable.NewRow
                drCena("id") = rs.Rows(i).Item("id")
                ' brstavke is always 1 here, whichever query mode ran. The grouped modes do not
                ' return a line number at all.
                drCena("brstavke") = 1
                drCena("nazivartikla") = rs.Rows(i).Item("nazivartikla")
                drCena("kolicina") = rs.Rows(i).Item("kolicina")
                drCena("mpc") = rs.Rows(i).Item("mpc")
                ' The money columns iznos, iznosporeza, ppiznosporeza and vpc are taken from the
                ' calculation result (VPV, IznosPDV, IznosPP, VPC), not from the query. The
                ' query's Iznos is never copied, while osnovica, stopa and pposn come straight
                ' from the query.
                drCena("iznos") = temp.Rows(0).Item("VPV")
                drCena("porezid") = rs.Rows(i).Item("porezid")
                drCena("osnovica") = rs.Rows(i).Item("osnovica")
                drCena("stopa") = rs.Rows(i).Item("stopa")
                drCena("iznosporeza") = temp.Rows(0).Item("IznosPDV")
                drCena("ppid") = rs.Rows(i).Item("ppid")
                drCena("pposn") = rs.Rows(i).Item("pposn")
                drCena("ppstopa") = rs.Rows(i).Item("ppstopa")
                drCena("ppiznosporeza") = temp.Rows(0).Item("IznosPP")
                ' Turns per-unit packaging back into a line total. The grouped example above gives
                ' 0.50 × 4 = 2.00, which matches the 0.20 + 1.80 summed before averaging.
                drCena("ambalaza") = rs.Rows(i).Item("ambalaza") * rs.Rows(i).Item("kolicina")
                drCena("popust") = rs.Rows(i).Item("popust")
                drCena("idartikla") = rs.Rows(i).Item("idartikla")
                drCena("vpc") = temp.Rows(0).Item("VPC")
                ' Uses the article's EAN flagged glavniean=1. With no such row the column is
                ' empty; with several, the first returned row wins.
                Dim rsEan As DataTable = SelectResult("Select ean from ean where idartikla=" & rs.Rows(i).Item("idartikla") & " and glavniean=1", False)
                If rsEan.Rows.Count = 0 Then
                    EanBarkod = ""
                Else
                    EanBarkod = rsEan.Rows(0).Item("ean")
                End If
                drCena("ean") = EanBarkod
                ' napomena repeats the header note on every row, while napomenaS carries the
                ' line's own note.
                drCena("napomena") = Napomena
                drCena("napomenaS") = rs.Rows(i).Item("napomena")
                ' The five description parts are concatenated with no separator, so "ab", "c" and
                ' three empty parts give "abc".
                drCena("opis") = rs.Rows(i).Item("opis1") & rs.Rows(i).Item("opis2") & rs.Rows(i).Item("opis3") & rs.Rows(i).Item("opis4") & rs.Rows(i).Item("opis5")

                MyTable.Rows.Add(drCena)
            Next
            Dim crObject As Object = Nothing
            ' Option (1, 3) reading "1" selects the rptVeleRacunA5 layout; any other value selects
            ' rptVeleRacun. The object is late-bound, so the section and report object names used
            ' below must exist in whichever layout is chosen.
            If mod_app_options.read_opt(1, 3, False) = "1" Then crObject = New rptVeleRacunA5 Else crObject = New rptVeleRacun
            crObject.SetDataSource(MyTable)
            ' The tax subreport gets rsPorezi, which at this point holds the grouped tax summary,
            ' not the payment or customer result.
            Dim crxDSsubReport As Object = crObject.Subreports.Item("subrptPorezi")
            crxDSsubReport.SetDataSource(rsPorezi)


            ' The logo subreport is bound only when a logo table survived the length check above.
            If IsNothing(rsLogo) = False Then
                Dim crxDSsubLogoDok As Object = crObject.Subreports.Item("subrptVeleRacunLogoDok")
                crxDSsubLogoDok.SetDataSource(rsLogo)
            End If

            ' The viewer gets the report before its parameters are set. All later
            ' SetParameterValue and section changes act on this same object.
            frmCR.CrystalReportViewer1.ReportSource = crObject
            ' Company details are printed only when exactly one of the two settings is on:
            ' IspisiNazivFirmeNaA4 "1" with LogoDokPlusTekst "0", or the reverse. Both on or both
            ' off fall to the Else branch, which blanks every company parameter. The suppress
            ' flags set here can be overridden by the memorandum and logo blocks that follow.
            If GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "1" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "0" Then
                crObject.PageHeaderSection5.SectionFormat.EnableSuppress = True
                crObject.Section2.SectionFormat.EnableSuppress = True

                crObject.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                crObject.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                crObject.SetParameterValue("Tel", mTelefon)
                crObject.SetParameterValue("Fax", mFax)
                crObject.SetParameterValue("Ziro", mZiro)
                crObject.SetParameterValue("MB", mOIBKorisnika)

                crObject.SetParameterValue("mTel", My.Resources.Telefon)
                crObject.SetParameterValue("mFax", My.Resources.Fax)
                crObject.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                crObject.SetParameterValue("mMB", My.Resources.OIB)
                crObject.SetParameterValue("mIban", My.Resources.IBAN)
                crObject.SetParameterValue("mSwift", My.Resources.SWIFT)
                ' Appends the second and third IBAN only when they are non-empty. For example "A",
                ' "" and "C" give "A,C". Only the extra values are length-checked, so an empty
                ' first value with a second "B" gives ",B". SWIFT codes are joined the same way.
                crObject.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                crObject.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))

            ElseIf GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "0" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                ' The text-plus-logo case keeps PageHeaderSection5 visible and suppresses
                ' Section2. The first branch suppresses both sections.
                crObject.PageHeaderSection5.SectionFormat.EnableSuppress = False
                crObject.Section2.SectionFormat.EnableSuppress = True

                crObject.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                crObject.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                crObject.SetParameterValue("Tel", mTelefon)
                crObject.SetParameterValue("Fax", mFax)
                crObject.SetParameterValue("Ziro", mZiro)
                crObject.SetParameterValue("MB", mOIBKorisnika)

                crObject.SetParameterValue("mTel", My.Resources.Telefon)
                crObject.SetParameterValue("mFax", My.Resources.Fax)
                crObject.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                crObject.SetParameterValue("mMB", My.Resources.OIB)
                crObject.SetParameterValue("mIban", My.Resources.IBAN)
                crObject.SetParameterValue("mSwift", My.Resources.SWIFT)
                crObject.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                crObject.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))
            Else
                ' All fourteen header parameters are still set, to empty strings, because the
                ' report expects a value for each named parameter.
                crObject.SetParameterValue("NazivKorisnika", "")
                crObject.SetParameterValue("AdresaKorisnika", "")
                crObject.SetParameterValue("Tel", "")
                crObject.SetParameterValue("Fax", "")
                crObject.SetParameterValue("Ziro", "")
                crObject.SetParameterValue("MB", "")

                crObject.SetParameterValue("mTel", "")
                crObject.SetParameterValue("mFax", "")
                crObject.SetParameterValue("mZiro", "")
                crObject.SetParameterValue("mMB", "")
                crObject.SetParameterValue("mIban", "")
                crObject.SetParameterValue("mSwift", "")
                crObject.SetParameterValue("Iban", "")
                crObject.SetParameterValue("Swift", "")
            End If
            ' With IspisNaMemorandum on, Section2 is shown and both heights are scaled from
            ' integer registry settings by 566.929133858. For example "2" gives 1133.858… and "0"
            ' gives 0. A non-numeric setting makes Convert.ToInt32 throw, which lands in the
            ' Catch. With it off, Section2 is suppressed and the page footer height is set to 0.
            If GetSetting(myEXEname, "Param", "IspisNaMemorandum", "0") = "1" Then
                crObject.PageHeaderSection5.SectionFormat.EnableSuppress = True
                crObject.Section2.SectionFormat.EnableSuppress = False
                crObject.Section2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemoranduma", "2")) * 566.929133858
                crObject.PageFooterSection2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemorandumaFooter", "0")) * 566.929133858
            Else
                crObject.Section2.SectionFormat.EnableSuppress = True
                crObject.PageFooterSection2.Height = 0
            End If
            ' Runs last among the section rules, so the logo settings decide PageHeaderSection5's
            ' final state. With either logo setting on, the section is suppressed when no usable
            ' logo was loaded and shown otherwise.
            If GetSetting(myEXEname, "Param", "LogoDok", "0") = "1" Or GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                If IsNothing(rsLogo) = True Then
                    crObject.PageHeaderSection5.SectionFormat.EnableSuppress = True
                Else
                    crObject.PageHeaderSection5.SectionFormat.EnableSuppress = False
                End If
            End If


            crObject.SetParameterValue("MT", MTNaziv)
            ' Footer info line: application major, minor and build version, machine name, user
            ' name and the current time formatted dd.MM.yyyy HH:mm:ss.
            crObject.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
            crObject.SetParameterValue("Blagajna", BlagajnaNaziv)
            ' Combines the place text, a comma, the bill date and the Sat time. DatumIsporuke uses
            ' the same date and time without the place.
            crObject.SetParameterValue("Datum", Opstina & "," & Format(DatumRacuna, "dd.MM.yyyy") & " " & Format(VrijemeRacuna, "HH:mm:ss"))
            ' The due date is the bill date plus OdgodaP days; OdgodaP 15 gives a date 15 days
            ' after the bill date.
            crObject.SetParameterValue("DatumValute", Format(DatumRacuna.AddDays(OdgodaP), "dd.MM.yyyy"))
            crObject.SetParameterValue("DatumIsporuke", Format(DatumRacuna, "dd.MM.yyyy") & " " & Format(VrijemeRacuna, "HH:mm:ss"))
            ' Bill number, point-of-sale number and till number are joined with hyphens. For
            ' example Broj 125, MT 2 and till 1 print "125-2-1".
            crObject.SetParameterValue("Broj", Broj & "-" & StrMT & "-" & Blagajna)
            ' rsMy is reused to fetch the exemption text for the header's PDVOslID. With no
            ' matching row, or without BezPoreza, the parameter is empty.
            If BezPoreza = True Then
                rsMy = SelectResult("Select Opis from PDVOslobodjenja where ID=" & PDVOslID, False)
                Dim Opis As String = ""
                If rsMy.Rows.Count > 0 Then
                    Opis = rsMy.Rows(0).Item("Opis")
                End If
                crObject.SetParameterValue("BezPoreza", Opis)
            Else
                crObject.SetParameterValue("BezPoreza", "")
            End If
            ' BrojFakture 0 hides the invoice-number labels by setting their widths to 0, leaves
            ' PozivNaBroj empty and labels the signer "Otpremio:". Any other value builds the
            ' payment reference and uses "Fakturirao: ".
            If BrojFakture = 0 Then
                crObject.PageHeaderSection6.ReportObjects("Text6").Width = 0
                crObject.PageHeaderSection6.ReportObjects("BrFakture1").Width = 0
                crObject.ReportFooterSection1.ReportObjects("Text28").Width = 0
                crObject.SetParameterValue("PozivNaBroj", "")
                crObject.SetParameterValue("Fakturirao", "Otpremio:")
            Else
                ' Three-digit MT plus at least four-digit invoice number, a hyphen, the bill year,
                ' a hyphen and a check digit from CheckDigit_MOD11INI over the text before it. MT
                ' 2 and invoice 45 give "0020045-<year>-" followed by that digit. An invoice
                ' number above 9999 simply prints more digits.
                Dim PozivNaBroj As String = Format(StrMT, "000") & Format(BrojFakture, "0000") & "-" & DatumRacuna.Year & "-" & CheckDigit_MOD11INI(Format(StrMT, "000") & Format(BrojFakture, "0000") & "-" & DatumRacuna.Year)
                crObject.SetParameterValue("PozivNaBroj", PozivNaBroj)
                crObject.SetParameterValue("Fakturirao", "Fakturirao: ")
            End If
            ' BrFakture is built from the invoice number, the FiskMTOznaka value for the point of
            ' sale and the fixed "99999", joined with hyphens. It is set even when BrojFakture is
            ' 0.
            crObject.SetParameterValue("BrFakture", BrojFakture & "-" & FiskMTOznaka(StrMT) & "-" & "99999")
            crObject.SetParameterValue("NazivKupca", NazivKupca)
            crObject.SetParameterValue("AdresaKupca", AdresaKupca)
            crObject.SetParameterValue("GradKupca", nazKupca & " " & DrzavaKupca)
            crObject.SetParameterValue("MBKupca", MBKupca)
            crObject.SetParameterValue("ImeOperatera", OperaterOpsirno)
            crObject.SetParameterValue("PopustG", Popust)
            ' The Prije_01072013 flag selects between two title schemes. When it is True, the
            ' title comes from VirmanA4 into R1 and VrstaRacuna and NapomenaR2 are empty.
            ' Otherwise R1 and NapomenaR2 depend on mR12, and the title comes from VirmanA4_EU
            ' into VrstaRacuna. In both schemes Kopija prefixes the KOPIJA1 resource.
            If Prije_01072013 = True Then
                crObject.SetParameterValue("R1", IIf(Kopija = True, My.Resources.KOPIJA1 & GetSetting(myEXEname, "Param", "VirmanA4", My.Resources.OTPREMNICA), GetSetting(myEXEname, "Param", "VirmanA4", My.Resources.OTPREMNICA)))
                crObject.SetParameterValue("VrstaRacuna", "")
                crObject.SetParameterValue("NapomenaR2", "")
            Else
                ' mR12 equal to 2 prints the R_2 resource and the NapomenaR2 setting, which
                ' defaults to a resource text. Any other value leaves both empty.
                If mR12 = 2 Then
                    crObject.SetParameterValue("R1", My.Resources.R_2)
                    crObject.SetParameterValue("NapomenaR2", GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna))
                Else
                    crObject.SetParameterValue("R1", "")
                    crObject.SetParameterValue("NapomenaR2", "")
                End If
                crObject.SetParameterValue("VrstaRacuna", IIf(Kopija = True, My.Resources.KOPIJA1 & GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN), GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN)))
            End If
            ' The resource prefix is added only when the stored value is non-empty, so bills
            ' without ZKI or JIR print nothing for them.
            crObject.SetParameterValue("ZKI", IIf(Len(ZKI) > 0, My.Resources.ZKI0 & ZKI, ""))
            crObject.SetParameterValue("JIR", IIf(Len(JIR) > 0, My.Resources.JIR0 & JIR, ""))
            ' The not-in-VAT message is printed only when the header's USusPDV is False. Its text
            ' comes from one of two registry settings chosen by Prije_01072013, each with its own
            ' resource default.
            If USusPDV = False Then
                If Prije_01072013 = True Then
                    crObject.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_))
                Else
                    crObject.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_))
                End If
            Else
                crObject.SetParameterValue("NijeUSusPDV", "")
            End If
            crObject.SetParameterValue("Footer1", Footer1)
            crObject.SetParameterValue("Footer2", Footer2)
            crObject.SetParameterValue("Footer3", Footer3)
            crObject.SetParameterValue("PodaciORegi", PodaciORegi)
            ' The tax block is made visible (1) only for bills with an invoice number whose
            ' grouped tax summary has at least one row; otherwise it is 0.
            If BrojFakture <> 0 And rsPorezi.Rows.Count > 0 Then
                crObject.SetParameterValue("VisiblePorezi", 1)
            Else
                crObject.SetParameterValue("VisiblePorezi", 0)
            End If
            ' NePrikazujEanNaA4Virmanu "1" collapses the EAN column to width 0 and moves the
            ' article name to Left 885 with Width 4515, so it ends at 5400. Otherwise EAN gets
            ' width 1730 and the name starts at 2595 with width 2785, ending at 5380. Section3
            ' objects change only when option (1, 3) reads "0"; Section2 objects change for both
            ' layouts.
            If GetSetting(myEXEname, "Param", "NePrikazujEanNaA4Virmanu", "0") = "1" Then
                If mod_app_options.read_opt(1, 3, False) = "0" Then
                    crObject.Section2.ReportObjects.Item("txtEan").Width = 0
                    crObject.Section3.ReportObjects.Item("Ean1").Width = 0
                    crObject.Section3.ReportObjects.Item("NazivArtikla1").Left = 885
                    crObject.Section3.ReportObjects.Item("NazivArtikla1").Width = 4515
                End If
                crObject.Section2.ReportObjects.Item("txtNazivArtikla").Left = 885
                crObject.Section2.ReportObjects.Item("txtNazivArtikla").Width = 4515
            Else
                If mod_app_options.read_opt(1, 3, False) = "0" Then
                    crObject.Section2.ReportObjects.Item("txtEan").Width = 1730
                    crObject.Section3.ReportObjects.Item("Ean1").Width = 1730
                    crObject.Section3.ReportObjects.Item("NazivArtikla1").Left = 2595
                    crObject.Section3.ReportObjects.Item("NazivArtikla1").Width = 2785
                End If
                crObject.Section2.ReportObjects.Item("txtNazivArtikla").Left = 2595
                crObject.Section2.ReportObjects.Item("txtNazivArtikla").Width = 2785
            End If
            ' Tabela and Tecaj keep the empty-string and 1 defaults when the second-currency
            ' setting is off.
            crObject.SetParameterValue("DrugaValuta", Tabela)
            crObject.SetParameterValue("Tecaj", Tecaj)
            poruka_radim(True, String.Empty, String.Empty)
            ' The default "1" opens the viewer maximized as a modal dialog, so the code below
            ' waits until it closes. Any other value sends one copy straight to the printer, with
            ' page range 0, 0 meaning all pages.
            If GetSetting(myEXEname, "Param", "IspisiVPRacunNaEkran", "1") = "1" Then
                frmCR.WindowState = FormWindowState.Maximized
                frmCR.ShowDialog()
            Else
                crObject.PrintToPrinter(1, False, 0, 0)
            End If
            ' The report is detached from the viewer before Close and Dispose, so the form does
            ' not keep a reference to a disposed report between calls.
            frmCR.CrystalReportViewer1.ReportSource = Nothing
            crObject.Close()
            crObject.Dispose()
            poruka_radim(True, String.Empty, String.Empty)
        Catch ex As Exception
            ' Any exception from a query, a missing Rows(0), a cast or a report object lookup ends
            ' here. The busy message is cleared, the exception text is shown under the
            ' document-print error resource, and the function returns False.
            poruka_radim(True, String.Empty, String.Empty)
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            IspisCR = False
        End Try
    End Function

End Module
