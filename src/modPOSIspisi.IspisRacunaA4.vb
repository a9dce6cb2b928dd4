' Prints one POS invoice on A4 through the Crystal Reports document rptRacuniKopija, either to the
' printer or to a maximized preview window. A single procedure reads all the data in order: the
' location and till names, the invoice header, an optional delivery customer, the location
' footers, the customer and payment kind, the item lines, the payments, a tax summary, an optional
' second currency and an optional logo. It then fills the report in one of two branches, a retail
' or company invoice and a contract document, and outputs it. Much of the layout comes from
' GetSetting values under the "Param" section and from module-level company fields, mR12 and
' Prije_01072013. System.Text supplies the ASCIIEncoding used to test the logo bytes.
Imports System.Text
Partial Module modPOSIspisi

    ''' <summary>
    ''' mMT and mBrKase identify the location and till, and mIDRacuna is the invoice ID. Kopija
    ''' switches the title to a copy title. mZakljuceni picks the table set: False reads RacuniG,
    ''' RacuniS, RacuniP and RacuniPorezi, and True reads MPRGlava, MPRStavke, MPRPlacanja and
    ''' MPRPorezi. Every ID is a numeric type that is concatenated into the SQL text, so it appears
    ''' in the query as plain digits.
    ''' </summary>
    Public Sub IspisRacunaA4(ByVal mMT As Long, ByVal mIDRacuna As Long, ByVal mBrKase As Integer, Optional ByVal Kopija As Boolean = False, Optional ByVal mZakljuceni As Boolean = False)
        ' tmpData is reused for several unrelated queries in turn: location names, invoice header,
        ' footers, customer and payment, and then the customer address. Each later read refers
        ' only to the result of the query just before it.
        Dim tmpData As Data.DataTable = Nothing
        Dim tmpData1 As Data.DataTable = Nothing
        Dim tmpData2 As Data.DataTable = Nothing

        Dim tmpData4 As Data.DataTable = Nothing
        Dim IDKupca As Long
        Dim NazivKupca As String = ""
        Dim Adresa As String = ""
        Dim MB As String = ""
        Dim Grad As String = ""
        Dim OIB As String = ""
        Dim BrojUgovora As String = ""
        Dim Drzava As String = ""
        ' At most one of these two flags ends up True. Which one decides the print branch near the
        ' end, and when neither is set nothing is printed.
        Dim IspisObicnogRacuna As Boolean = False
        Dim IspisiUgovorniIznos As Boolean = False
        Dim RacunZaFirmu As Boolean = False
        Dim NijeUSusPDV As Boolean = False
        Dim ImeOperatera As String = ""
        Dim Footer1 As String = ""
        Dim Footer2 As String = ""
        Dim Footer3 As String = ""
        Dim PodaciORegi As String = ""
        Dim PopustRacun As Decimal = 0
        Dim MtNaziv As String = ""
        Dim rsRacun As Data.DataTable = Nothing
        Dim BrojRacuna As Long = 0
        ' Stays at the default Date if the header query returns no row. Both the printed dates and
        ' the due date are derived from it.
        Dim DatumIsporuke As Date
        Dim Napomena As String = ""
        Dim ZKI0 As String = ""
        Dim JIR0 As String = ""
        Dim ParagonBroj0 As String = ""
        Dim BlagajnaNaziv As String = ""
        Dim MjestoPuno As String = ""
        ' The number of days added to the delivery date to get the due date. It is filled only for
        ' the contract customer, so every other invoice prints a due date equal to the delivery
        ' date.
        Dim Odgoda As Integer = 0
        ' Holds the header's PDVOslID. It is used only as the key into PDVOslobodjenja when the
        ' invoice is marked tax-free.
        Dim IDPoslProstora As Integer = 0
        Dim USusPDV As Boolean = False
        Try
            ' Shows the busy indicator and pumps pending UI messages before the slow queries
            ' start. Any error here is swallowed so that printing still goes ahead.
            poruka_radim(False, "", "")
            My.Application.DoEvents()

        Catch ex As Exception
        End Try
        Try

            Dim TelBroj As String = ""
            Dim NazivKupca1 As String = ""
            Dim AdresaKupca As String = ""
            Dim PostanskiBrojKupca As String = ""
            Dim GradKupca As String = ""
            Dim NapomenaAdrDostava As String = ""
            ' Reads the location name and the till name in one join. If no till matches, both
            ' names stay empty and the report simply prints blanks.
            tmpData = SelectResult("Select MT.NazivMT, Kase.NazivKase from MT inner join Kase on MT.MT = Kase.MT where MT.MT = " & mMT & " and Kase.BrKase= " & mBrKase, False, Nothing)
            If tmpData.Rows.Count > 0 Then
                MtNaziv = tmpData.Rows(0).Item("NazivMT")
                BlagajnaNaziv = tmpData.Rows(0).Item("NazivKase")
            End If

            ' The same header columns come from the open-invoice table or from the closed-invoice
            ' table. Only the table name differs, so both paths feed the same reads below.
            If mZakljuceni = False Then
                tmpData = SelectResult("Select BrRacuna, Datum as Dat, DatumRacuna as Datum, Sat, ZKI, JIR, ParagonBrRacun,NazivStola,Napomena,PDVOslID,USusPDV from RacuniG where ID=" & mIDRacuna, False, Nothing)

            Else
                tmpData = SelectResult("Select BrRacuna, Datum as Dat, DatumRacuna as Datum, Sat, ZKI, JIR, ParagonBrRacun,NazivStola,Napomena,PDVOslID,USusPDV from MPRGlava where ID=" & mIDRacuna, False, Nothing)
            End If
            If tmpData.Rows.Count > 0 Then
                BrojRacuna = tmpData.Rows(0).Item("BrRacuna")
                ' The date column and the time column are joined with a space, and VB's implicit
                ' conversion turns the resulting text into a Date. The day therefore comes from
                ' DatumRacuna and the time of day from Sat.
                DatumIsporuke = tmpData.Rows(0).Item("Datum") & " " & tmpData.Rows(0).Item("Sat")
                ZKI0 = tmpData.Rows(0).Item("ZKI")
                JIR0 = tmpData.Rows(0).Item("JIR")
                ParagonBroj0 = tmpData.Rows(0).Item("ParagonBrRacun")
                ' The cutoff is tested on the Datum column, aliased Dat, not on DatumRacuna.
                ' Prije_01072013 is not declared in this procedure, so the value it gets here
                ' outlives the call. Later it selects which tax-status message and which R1/R2
                ' wording are printed.
                If tmpData.Rows(0).Item("Dat") < DateSerial(2013, 7, 1) Then
                    Prije_01072013 = True
                Else
                    Prije_01072013 = False
                End If
                Napomena = tmpData.Rows(0).Item("Napomena")
                IDPoslProstora = tmpData.Rows(0).Item("PDVOslID")

                ' USusPDV comes from the invoice header. When it is False, a configurable
                ' tax-status message is printed in both branches.
                USusPDV = tmpData.Rows(0).Item("USusPDV")

            End If

            ' With IspisiNazivStola set to "1", the table-name column doubles as a customer
            ' reference. The first character picks how the rest is read: "ß" means an ID in
            ' AdresarEvidencijski, "¤" means an "ID,ID2" pair in the delivery address book, and
            ' anything else is printed as the name itself.
            If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                If Len(tmpData.Rows(0).Item("NazivStola")) > 0 Then

                    If Left(tmpData.Rows(0).Item("NazivStola"), 1) = "ß" Then
                        Dim rs As Data.DataTable = Nothing

                        ' The location here comes from the MT setting, not from mMT. The ID is Val
                        ' of everything after the first character, so "ß17" looks up ID 17 and a
                        ' non-numeric remainder gives 0.
                        rs = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & Val(GetSetting(myEXEname, "Param", "MT", "1")) & " and ID=" & Val(Mid(tmpData.Rows(0).Item("NazivStola"), 2)), False, Nothing)

                        If rs.Rows.Count > 0 Then
                            NazivKupca1 = rs.Rows(0).Item("Naziv")
                            AdresaKupca = rs.Rows(0).Item("Adresa")
                            GradKupca = rs.Rows(0).Item("PTT") & " " & rs.Rows(0).Item("Grad")
                            PostanskiBrojKupca = rs.Rows(0).Item("PB")
                        End If
                    ElseIf Left(tmpData.Rows(0).Item("NazivStola"), 1) = "¤" Then

                        Dim StrArray() As Object = New Object(1) {}
                        ' Split replaces the two-element array created on the line above. For
                        ' "¤12,3" the parts are "12" and "3", so the query uses ID 12 and ID2 3.
                        StrArray = Split(Mid(tmpData.Rows(0).Item("NazivStola"), 2), ",")
                        Dim rs2 As Data.DataTable = Nothing

                        ' Joins the delivery address header, which supplies the phone number, to
                        ' its extra row. Both are filtered by the MT and BrKase settings and by
                        ' the ID and ID2 pair.
                        rs2 = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba," & _
                                                   "AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & Val(GetSetting(myEXEname, "Param", "MT", "1")) & " and AdresarDostava.Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "1")) & " and AdresarDostavaDodatno.ID=" & Val(StrArray(0)) & " and AdresarDostavaDodatno.ID2=" & Val(StrArray(1)), False, Nothing)

                        If rs2.Rows.Count > 0 Then
                            TelBroj = rs2.Rows(0).Item("BrojTelefona")
                            NazivKupca1 = rs2.Rows(0).Item("Naziv")
                            AdresaKupca = rs2.Rows(0).Item("Adresa")
                            GradKupca = rs2.Rows(0).Item("Grad")
                            ' PostanskiBrojKupca receives the OIB column here. The ß path puts PB
                            ' into it, and it is later printed as OIBKupcaNap.
                            PostanskiBrojKupca = rs2.Rows(0).Item("OIB")
                            NapomenaAdrDostava = rs2.Rows(0).Item("Napomena1")
                        End If
                    Else
                        ' Neither prefix matched, so the stored table name is printed as the
                        ' delivery customer name without any lookup.
                        NazivKupca1 = tmpData.Rows(0).Item("NazivStola")
                    End If

                End If
            End If

            ' Reads the three footer lines, the registration text and the location's postal code
            ' and city from the MT row for mMT.
            tmpData = SelectResult("Select Footer1,Footer2,Footer3,PodaciORegi,PTT,Grad from MT where MT=" & mMT, False, Nothing)
            Footer1 = tmpData.Rows(0).Item("Footer1")
            Footer2 = tmpData.Rows(0).Item("Footer2")
            Footer3 = tmpData.Rows(0).Item("Footer3")
            PodaciORegi = tmpData.Rows(0).Item("PodaciORegi")

            ' Gives, for example, "10000 Zagreb". It is printed before the formatted date in the
            ' Datum parameter.
            MjestoPuno = tmpData.Rows(0).Item("PTT") & " " & tmpData.Rows(0).Item("Grad")

            If mZakljuceni = False Then
                ' Inner joins to the payments and to VrstePlacanja mean that an invoice without
                ' payment rows returns no rows. An invoice with several payments returns one row
                ' per payment, each repeating the header columns.
                tmpData = SelectResult(" SELECT RacuniG.Kupac,RacuniG.BrojR1, VrstePlacanja.Vrsta, RacuniG.Operater, RacuniG.BezPoreza, RacuniG.Popust " & _
                " FROM RacuniG INNER JOIN RacuniP ON RacuniG.ID = RacuniP.ID INNER JOIN " & _
                " VrstePlacanja ON RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                " WHERE RacuniG.ID=" & mIDRacuna, False, Nothing)
            Else


                tmpData = SelectResult(" SELECT MPRGlava.Kupac,MPRGlava.BrojR1, VrstePlacanja.Vrsta, MPRGlava.Operater, MPRGlava.BezPoreza, MPRGlava.Popust " & _
                " FROM MPRGlava INNER JOIN MPRPlacanja ON MPRGlava.ID = MPRPlacanja.ID INNER JOIN " & _
                " VrstePlacanja ON MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                " WHERE MPRGlava.ID=" & mIDRacuna, False, Nothing)
            End If

            ' The operator name is looked up by the Operater ID from the first row. An unknown ID
            ' prints "???" rather than failing.
            tmpData4 = SelectResult("Select * from operateri where ID=" & tmpData.Rows(0).Item("Operater"), False, Nothing)
            If tmpData4.Rows.Count = 0 Then
                ImeOperatera = "???"
            Else
                ImeOperatera = tmpData4.Rows(0).Item("ImeOperatera")
            End If

            ' With no customer and payment row there is nothing left to print, so the procedure
            ' leaves before any report is built.
            If tmpData.Rows.Count = 0 Then
                Exit Sub
            End If
            ' BezPoreza marks the invoice as tax-free. When it is True, the report prints the
            ' exemption description looked up through IDPoslProstora. Popust is passed to the
            ' report unchanged as PopustRacun.
            NijeUSusPDV = tmpData.Rows(0).Item("BezPoreza")
            PopustRacun = tmpData.Rows(0).Item("Popust")

            ' Only the first payment row decides the kind of document, because the query above
            ' returns one row per payment. Vrsta 3 sets IspisiUgovorniIznos and reads the customer
            ' from Adresar. Every other case sets IspisObicnogRacuna, so exactly one of the two print
            ' branches below runs.
            If tmpData.Rows(0).Item("Kupac") <> 0 Then
                If tmpData.Rows(0).Item("Vrsta") = 3 Then
                    IspisiUgovorniIznos = True
                    IDKupca = tmpData.Rows(0).Item("Kupac")
                    ' The contract customer is read from Adresar by ID alone, with no location
                    ' filter. Unlike the other customer path, it also brings BrojUgovora and the
                    ' payment delay Odgoda.
                    tmpData = SelectResult("Select NazivTvrtke,Adresa,Ptt,Grad,MB,PB,BrojUgovora,Odgoda,Drzava from Adresar where ID=" & IDKupca, False, Nothing)
                    If tmpData.Rows.Count > 0 Then
                        ' Each customer field gets its label from the resources as a prefix, so a
                        ' missing Adresar row leaves all of them empty rather than printing bare
                        ' labels.
                        NazivKupca = My.Resources.Kupac2 & tmpData.Rows(0).Item("NazivTvrtke")
                        Adresa = My.Resources.Adresa1 & tmpData.Rows(0).Item("Adresa")

                        Grad = My.Resources.Grad2 & tmpData.Rows(0).Item("PTT") & " " & tmpData.Rows(0).Item("Grad")
                        MB = My.Resources.MB1 & tmpData.Rows(0).Item("MB")
                        OIB = My.Resources.OIB1 & tmpData.Rows(0).Item("PB")
                        BrojUgovora = My.Resources.BROJ_UGOVORA & tmpData.Rows(0).Item("BrojUgovora")
                        ' For example, Odgoda 15 on a delivery dated 01.03 prints a due date of
                        ' 16.03.
                        Odgoda = tmpData.Rows(0).Item("Odgoda")
                        Drzava = tmpData.Rows(0).Item("Drzava")
                    End If
                Else


                    RacunZaFirmu = True
                    IspisObicnogRacuna = True
                    IDKupca = tmpData.Rows(0).Item("Kupac")
                    ' The company customer is read from AdresarEvidencijski and filtered by mMT.
                    ' RacunZaFirmu then turns on the registration text and the R1/R2 wording in
                    ' the common print branch.
                    tmpData = SelectResult("Select Naziv,Adresa,Ptt,Grad,MB,PB,Drzava from AdresarEvidencijski where ID=" & IDKupca & " and MT=" & mMT, False, Nothing)
                    If tmpData.Rows.Count > 0 Then
                        NazivKupca = My.Resources.Kupac2 & tmpData.Rows(0).Item("Naziv")
                        Adresa = My.Resources.Adresa & tmpData.Rows(0).Item("Adresa")
                        Grad = My.Resources.Grad2 & tmpData.Rows(0).Item("PTT") & " " & tmpData.Rows(0).Item("Grad")
                        MB = My.Resources.MB1 & tmpData.Rows(0).Item("MB")
                        OIB = My.Resources.OIB1 & tmpData.Rows(0).Item("PB")
                        Drzava = tmpData.Rows(0).Item("Drzava")
                    End If
                End If
            Else
                ' No customer: the retail invoice without a company block, still printed through
                ' the IspisObicnogRacuna branch.
                RacunZaFirmu = False
                IspisObicnogRacuna = True
            End If

            ' The IspisStavkiNaRacunuOrderBy setting chooses the item layout. "1" gives one row
            ' per stored line in line order. "2" merges equal lines and sorts by Artikli.Hrana
            ' ascending, and "3" does the same sorted descending. Any other value leaves rsRacun
            ' as Nothing, so the report gets no item rows.
            If mZakljuceni = False Then
                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                    ' Each line is left-joined to its taxes. The RacuniPorezi rows with
                    ' vrstaporeza 0 become the pdv columns, and those with vrstaporeza 1 are
                    ' left-joined onto them as the pp columns by id and brstavke. A line with no
                    ' vrstaporeza 0 row therefore shows null tax columns. IDStavke is really the
                    ' invoice ID, and Opis glues the five description fields together.
                    rsRacun = SelectResult(" select racunis.id as IDStavke,racunis.brstavke,racunis.nazivartikla,racunis.kolicina, " & _
                                        " racunis.MPC,racunis.Iznos as IznosStavke, porezi.pdvid as PorezID,porezi.pdvosn as Osnovica,porezi.pdvstopa as Stopa, " & _
                                        " racunis.popust, racunis.ambalaza,  porezi.pdviznosporeza as IznosPoreza, porezi.ppid,porezi.pposn,porezi.ppstopa, porezi.ppiznosporeza, racunis.opis1 + racunis.opis2 + racunis.opis3 + racunis.opis4 + racunis.opis5 as Opis " & _
                                        " from racunis " & _
                                        " Left Join " & _
                                        " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                                        " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza from " & _
                                        " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid, " & _
                                        " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa, " & _
                                        " RacuniPorezi.iznosporeza as pdviznosporeza " & _
                                        " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv " & _
                                        " Left Join " & _
                                        " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid, " & _
                                        " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, RacuniPorezi.iznosporeza as ppiznosporeza " & _
                                        " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp " & _
                                        " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                                        " on racunis.id=porezi.id and racunis.brstavke=porezi.brstavke " & _
                                        " where racunis.ID = " & mIDRacuna & " ORDER BY racunis.BrStavke ", False, Nothing)


                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                    ' Lines are grouped by name, MPC, discount, tax IDs, tax rates, descriptions
                    ' and Hrana, and quantities, amounts, bases and tax amounts are summed. Two
                    ' lines of one article at the same price and discount with quantities 1 and 2
                    ' become one row with quantity 3. The inner join to Artikli leaves out lines
                    ' whose IDArtikla has no article row.
                    rsRacun = SelectResult(" select racunis.id as IDStavke,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, " & _
                    " racunis.MPC,sum(racunis.Iznos) as IznosStavke, porezi.pdvid as PorezID,sum(porezi.pdvosn) as Osnovica,porezi.pdvstopa as Stopa, " & _
                    " racunis.popust, sum(racunis.ambalaza) as ambalaza,  sum(porezi.pdviznosporeza) as IznosPoreza, porezi.ppid,sum(porezi.pposn) as pposn,porezi.ppstopa, sum(porezi.ppiznosporeza) as ppiznosporeza,  racunis.opis1 + racunis.opis2 + racunis.opis3 + racunis.opis4 + racunis.opis5 as Opis  " & _
                    " from racunis " & _
                    " Left Join " & _
                    " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                    " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza  from " & _
                    " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid, " & _
                    " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa,  " & _
                    " RacuniPorezi.iznosporeza as pdviznosporeza " & _
                    " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv  " & _
                    " Left Join " & _
                    " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid, " & _
                    " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, " & _
                    " RacuniPorezi.iznosporeza as ppiznosporeza " & _
                    " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp  " & _
                    " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                    " on racunis.id=porezi.id and racunis.brstavke=porezi.brstavke inner join Artikli on Artikli.ID = RacuniS.IDArtikla  " & _
                    " where racunis.ID = " & mIDRacuna & " group by racunis.id,racunis.nazivartikla,racunis.MPC,porezi.pdvid,porezi.pdvstopa,racunis.popust,porezi.ppid,porezi.ppstopa, racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,Artikli.Hrana ORDER BY Artikli.Hrana", False, Nothing)

                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                    ' Identical to the "2" layout except for the descending sort on Artikli.Hrana.
                    rsRacun = SelectResult(" select racunis.id as IDStavke,racunis.nazivartikla,sum(racunis.kolicina) as kolicina, " & _
                    " racunis.MPC,sum(racunis.Iznos) as IznosStavke, porezi.pdvid as PorezID,sum(porezi.pdvosn) as Osnovica,porezi.pdvstopa as Stopa, " & _
                    " racunis.popust, sum(racunis.ambalaza) as ambalaza,  sum(porezi.pdviznosporeza) as IznosPoreza, porezi.ppid,sum(porezi.pposn) as pposn,porezi.ppstopa, sum(porezi.ppiznosporeza) as ppiznosporeza,  racunis.opis1 + racunis.opis2 + racunis.opis3 + racunis.opis4 + racunis.opis5 as Opis  " & _
                    " from racunis " & _
                    " Left Join " & _
                    " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                    " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza  from " & _
                    " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as pdvid, " & _
                    " RacuniPorezi.osnovica as pdvosn,RacuniPorezi.stopa as pdvstopa,  " & _
                    " RacuniPorezi.iznosporeza as pdviznosporeza " & _
                    " from RacuniPorezi where RacuniPorezi.vrstaporeza=0)pdv  " & _
                    " Left Join " & _
                    " (select RacuniPorezi.id,RacuniPorezi.brstavke, RacuniPorezi.porezid as ppid, " & _
                    " RacuniPorezi.osnovica as pposn,RacuniPorezi.stopa as ppstopa, " & _
                    " RacuniPorezi.iznosporeza as ppiznosporeza " & _
                    " from RacuniPorezi where RacuniPorezi.vrstaporeza=1)pp  " & _
                    " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                    " on racunis.id=porezi.id and racunis.brstavke=porezi.brstavke inner join Artikli on Artikli.ID = RacuniS.IDArtikla  " & _
                    " where racunis.ID = " & mIDRacuna & " group by racunis.id,racunis.nazivartikla,racunis.MPC,porezi.pdvid,porezi.pdvstopa,racunis.popust,porezi.ppid,porezi.ppstopa, racunis.opis1,racunis.opis2,racunis.opis3,racunis.opis4,racunis.opis5,Artikli.Hrana ORDER BY Artikli.Hrana desc", False, Nothing)
                End If
            Else
                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                    ' The closed-invoice version of layout "1". It takes the same columns from
                    ' MPRStavke and MPRPorezi, so the report receives the same row shape.
                    rsRacun = SelectResult(" select MPRStavke.id as IDStavke,MPRStavke.brstavke,MPRStavke.nazivartikla,MPRStavke.kolicina, " & _
                                        " MPRStavke.MPC,MPRStavke.Iznos as IznosStavke, porezi.pdvid as PorezID,porezi.pdvosn as Osnovica,porezi.pdvstopa as Stopa, " & _
                                        " MPRStavke.popust, MPRStavke.ambalaza,  porezi.pdviznosporeza as IznosPoreza, porezi.ppid,porezi.pposn,porezi.ppstopa, porezi.ppiznosporeza, MPRStavke.opis1 + MPRStavke.opis2 + MPRStavke.opis3 + MPRStavke.opis4 + MPRStavke.opis5 as Opis " & _
                                        " from MPRStavke " & _
                                        " Left Join " & _
                                        " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                                        " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza from " & _
                                        " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid, " & _
                                        " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa, " & _
                                        " MPRPorezi.iznosporeza as pdviznosporeza " & _
                                        " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv " & _
                                        " Left Join " & _
                                        " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid, " & _
                                        " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, MPRPorezi.iznosporeza as ppiznosporeza " & _
                                        " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp " & _
                                        " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                                        " on MPRStavke.id=porezi.id and MPRStavke.brstavke=porezi.brstavke " & _
                                        " where MPRStavke.ID = " & mIDRacuna & " ORDER BY MPRStavke.BrStavke ", False, Nothing)

                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                    ' The closed-invoice versions of layouts "2" and "3" differ from the open ones
                    ' only in the table names.
                    rsRacun = SelectResult(" select MPRStavke.id as IDStavke,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, " & _
                    " MPRStavke.MPC,sum(MPRStavke.Iznos) as IznosStavke, porezi.pdvid as PorezID,sum(porezi.pdvosn) as Osnovica,porezi.pdvstopa as Stopa, " & _
                    " MPRStavke.popust, sum(MPRStavke.ambalaza) as ambalaza,  sum(porezi.pdviznosporeza) as IznosPoreza, porezi.ppid,sum(porezi.pposn) as pposn,porezi.ppstopa, sum(porezi.ppiznosporeza) as ppiznosporeza,  MPRStavke.opis1 + MPRStavke.opis2 + MPRStavke.opis3 + MPRStavke.opis4 + MPRStavke.opis5 as Opis  " & _
                    " from MPRStavke " & _
                    " Left Join " & _
                    " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                    " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza  from " & _
                    " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid, " & _
                    " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa,  " & _
                    " MPRPorezi.iznosporeza as pdviznosporeza " & _
                    " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv  " & _
                    " Left Join " & _
                    " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid, " & _
                    " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, " & _
                    " MPRPorezi.iznosporeza as ppiznosporeza " & _
                    " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp  " & _
                    " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                    " on MPRStavke.id=porezi.id and MPRStavke.brstavke=porezi.brstavke inner join Artikli on Artikli.ID = MPRStavke.IDArtikla  " & _
                    " where MPRStavke.ID = " & mIDRacuna & " group by MPRStavke.id,MPRStavke.nazivartikla,MPRStavke.MPC,porezi.pdvid,porezi.pdvstopa,MPRStavke.popust,porezi.ppid,porezi.ppstopa, MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,Artikli.Hrana ORDER BY Artikli.Hrana", False, Nothing)

                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                    rsRacun = SelectResult(" select MPRStavke.id as IDStavke,MPRStavke.nazivartikla,sum(MPRStavke.kolicina) as kolicina, " & _
                    " MPRStavke.MPC,sum(MPRStavke.Iznos) as IznosStavke, porezi.pdvid as PorezID,sum(porezi.pdvosn) as Osnovica,porezi.pdvstopa as Stopa, " & _
                    " MPRStavke.popust, sum(MPRStavke.ambalaza) as ambalaza,  sum(porezi.pdviznosporeza) as IznosPoreza, porezi.ppid,sum(porezi.pposn) as pposn,porezi.ppstopa, sum(porezi.ppiznosporeza) as ppiznosporeza,  MPRStavke.opis1 + MPRStavke.opis2 + MPRStavke.opis3 + MPRStavke.opis4 + MPRStavke.opis5 as Opis  " & _
                    " from MPRStavke " & _
                    " Left Join " & _
                    " (select pdv.id,pdv.brstavke,pdv.pdvid,pdv.pdvosn,pdv.pdvstopa,pdv.pdviznosporeza, " & _
                    " pp.ppid,pp.pposn,pp.ppstopa,pp.ppiznosporeza  from " & _
                    " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as pdvid, " & _
                    " MPRPorezi.osnovica as pdvosn,MPRPorezi.stopa as pdvstopa,  " & _
                    " MPRPorezi.iznosporeza as pdviznosporeza " & _
                    " from MPRPorezi where MPRPorezi.vrstaporeza=0)pdv  " & _
                    " Left Join " & _
                    " (select MPRPorezi.id,MPRPorezi.brstavke, MPRPorezi.porezid as ppid, " & _
                    " MPRPorezi.osnovica as pposn,MPRPorezi.stopa as ppstopa, " & _
                    " MPRPorezi.iznosporeza as ppiznosporeza " & _
                    " from MPRPorezi where MPRPorezi.vrstaporeza=1)pp  " & _
                    " on pdv.id=pp.id and pdv.brstavke=pp.brstavke)porezi " & _
                    " on MPRStavke.id=porezi.id and MPRStavke.brstavke=porezi.brstavke inner join Artikli on Artikli.ID = MPRStavke.IDArtikla  " & _
                    " where MPRStavke.ID = " & mIDRacuna & " group by MPRStavke.id,MPRStavke.nazivartikla,MPRStavke.MPC,porezi.pdvid,porezi.pdvstopa,MPRStavke.popust,porezi.ppid,porezi.ppstopa, MPRStavke.opis1,MPRStavke.opis2,MPRStavke.opis3,MPRStavke.opis4,MPRStavke.opis5,Artikli.Hrana ORDER BY Artikli.Hrana desc", False, Nothing)
                End If

            End If

            If mZakljuceni = False Then
                ' Feeds the payments subreport. The LEFT join keeps a payment whose type ID has no
                ' VrstePlacanja row, with its amount and an empty name.
                tmpData1 = SelectResult("Select Naziv as NazivPlacanja,Iznos as IznosPlacanja from RacuniP LEFT Join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID=" & mIDRacuna, False, Nothing)
            Else
                tmpData1 = SelectResult("Select Naziv as NazivPlacanja,Iznos as IznosPlacanja from MPRPlacanja LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID=" & mIDRacuna, False, Nothing)
            End If
            If mZakljuceni = False Then
                ' Feeds the tax summary subreport with one row per tax kind, rate and exemption
                ' flag. For example, two lines at the same rate with bases 10 and 20 give one row
                ' with Osn 30.
                tmpData2 = SelectResult("select VrstaPoreza, Stopa, Sum(Osnovica) as Osn,Sum(IznosPoreza) as Izn,Neoporezivo from RacuniPorezi where ID=" & mIDRacuna & " group by VrstaPoreza,Stopa,Neoporezivo order by Vrstaporeza,Stopa", False, Nothing)
            Else
                tmpData2 = SelectResult("select VrstaPoreza, Stopa, Sum(Osnovica) as Osn,Sum(IznosPoreza) as Izn,Neoporezivo from MPRPorezi where ID=" & mIDRacuna & " group by VrstaPoreza,Stopa,Neoporezivo order by Vrstaporeza,Stopa", False, Nothing)
            End If

            ' Defaults to a rate of 1 and no second-currency caption unless KoristiDruguValutu is
            ' "1". A stored DrugaValuta of "EUR" then prints as "TOTAL EUR", and an empty one
            ' prints nothing.
            Dim Tecaj As Decimal = 1
            Dim DrugaValuta As String = ""
            Dim tmpData4x As Data.DataTable = Nothing
            If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                If mZakljuceni = True Then
                    tmpData4x = SelectResult("Select Tecaj, DrugaValuta from MPRGlava where ID=" & mIDRacuna, False, Nothing)
                Else
                    tmpData4x = SelectResult("Select Tecaj, DrugaValuta from RacuniG where ID=" & mIDRacuna, False, Nothing)
                End If
                Tecaj = tmpData4x.Rows(0).Item("Tecaj")
                If tmpData4x.Rows(0).Item("DrugaValuta") = "" Then
                    DrugaValuta = ""
                Else
                    DrugaValuta = "TOTAL " & tmpData4x.Rows(0).Item("DrugaValuta")
                End If
            End If

            Dim tmpData5 As Data.DataTable = Nothing
            ' LogoDok is checked first, so when it is "1" LogoDokPlusTekst is not read here. In
            ' either case the Logo bytes from Config are decoded as ASCII only to measure their
            ' length.
            If GetSetting(myEXEname, "Param", "LogoDok", "0") = "1" Then
                tmpData5 = SelectResult("Select Logo from Config", False, Nothing)
                Dim sDataIn As String
                sDataIn = New ASCIIEncoding().GetString(tmpData5.Rows(0).Item("Logo"))
                ' A stored logo that decodes to exactly four characters counts as no logo.
                ' tmpData5 becomes Nothing, the logo subreport gets no data, and the logo header
                ' section is suppressed further down.
                If Len(sDataIn) = 4 Then
                    tmpData5 = Nothing
                End If
            ElseIf GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                tmpData5 = SelectResult("Select Logo from Config", False, Nothing)
                Dim sDataIn As String
                sDataIn = New ASCIIEncoding().GetString(tmpData5.Rows(0).Item("Logo"))
                If Len(sDataIn) = 4 Then
                    tmpData5 = Nothing
                End If
            End If

            ' Both branches fill the same report with the same data sources and almost the same
            ' parameters. The contract branch prints the operator name, blanks ZKI, JIR and
            ' Paragon, always prints the registration text and uses the VirmanA4_EU title. This
            ' branch takes its R1/R2 wording and registration text from RacunZaFirmu.
            If IspisObicnogRacuna = True Then
                ' Subreport sources and the main data source are set before any parameter, and the
                ' viewer is pointed at the document before it is shown. The same object serves
                ' both the preview and the printer.
                Dim myDocument As New rptRacuniKopija
                myDocument.Subreports("subrptplacanjenaracunu").SetDataSource(tmpData1)
                myDocument.Subreports("subrptporezi").SetDataSource(tmpData2)
                myDocument.Subreports("subrptRacuniKopijaLogoDok").SetDataSource(tmpData5)
                myDocument.SetDataSource(rsRacun)
                frmCR.CrystalReportViewer1.ReportSource = myDocument

                ' The company header has three modes. Name "1" with logo-plus-text "0" prints the
                ' company text and suppresses the logo header and the memorandum. Name "0" with
                ' logo-plus-text "1" shows the logo header together with the text. Every other
                ' combination, including both set to "1", blanks all company parameters.
                If GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "1" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "0" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    myDocument.Section2.SectionFormat.EnableSuppress = True
                    myDocument.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    myDocument.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    myDocument.SetParameterValue("Tel", mTelefon)
                    myDocument.SetParameterValue("Fax", mFax)
                    myDocument.SetParameterValue("Ziro", mZiro)
                    myDocument.SetParameterValue("MB", mMB)
                    myDocument.SetParameterValue("OIB", mOIBKorisnika)
                    myDocument.SetParameterValue("mTel", My.Resources.Telefon)
                    myDocument.SetParameterValue("mFax", My.Resources.Fax)
                    myDocument.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                    myDocument.SetParameterValue("mMB", My.Resources.MB)
                    myDocument.SetParameterValue("mOIB", My.Resources.OIB)
                    myDocument.SetParameterValue("mIban", My.Resources.IBAN)
                    myDocument.SetParameterValue("mSwift", My.Resources.SWIFT)
                    ' Extra accounts are appended only when they are not empty. With mIban "A",
                    ' mIban2 "B" and an empty mIban3 the result is "A,B", and Swift is built the
                    ' same way.
                    myDocument.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                    myDocument.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))
                ElseIf GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "0" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = False
                    myDocument.Section2.SectionFormat.EnableSuppress = True
                    myDocument.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    myDocument.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    myDocument.SetParameterValue("Tel", mTelefon)
                    myDocument.SetParameterValue("Fax", mFax)
                    myDocument.SetParameterValue("Ziro", mZiro)
                    myDocument.SetParameterValue("MB", mMB)
                    myDocument.SetParameterValue("OIB", mOIBKorisnika)
                    myDocument.SetParameterValue("mTel", My.Resources.Telefon)
                    myDocument.SetParameterValue("mFax", My.Resources.Fax)
                    myDocument.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                    myDocument.SetParameterValue("mMB", My.Resources.MB)
                    myDocument.SetParameterValue("mOIB", My.Resources.OIB)
                    myDocument.SetParameterValue("mIban", My.Resources.IBAN)
                    myDocument.SetParameterValue("mSwift", My.Resources.SWIFT)
                    myDocument.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                    myDocument.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))
                Else
                    ' Every parameter the report defines still needs a value, so the company
                    ' fields are set to empty strings instead of being skipped.
                    myDocument.SetParameterValue("NazivKorisnika", "")
                    myDocument.SetParameterValue("AdresaKorisnika", "")
                    myDocument.SetParameterValue("Tel", "")
                    myDocument.SetParameterValue("Fax", "")
                    myDocument.SetParameterValue("Ziro", "")
                    myDocument.SetParameterValue("MB", "")
                    myDocument.SetParameterValue("OIB", "")
                    myDocument.SetParameterValue("mTel", "")
                    myDocument.SetParameterValue("mFax", "")
                    myDocument.SetParameterValue("mZiro", "")
                    myDocument.SetParameterValue("mMB", "")
                    myDocument.SetParameterValue("mOIB", "")
                    myDocument.SetParameterValue("mIban", "")
                    myDocument.SetParameterValue("mSwift", "")
                    myDocument.SetParameterValue("Iban", "")
                    myDocument.SetParameterValue("Swift", "")
                End If
                ' The memorandum setting runs after the header mode and overrides its suppress
                ' flags for PageHeaderSection5 and Section2. Without a memorandum, Section2 is
                ' hidden and the page footer height is set to 0.
                If GetSetting(myEXEname, "Param", "IspisNaMemorandum", "0") = "1" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    myDocument.Section2.SectionFormat.EnableSuppress = False

                    ' The height setting is converted with Convert.ToInt32 and then multiplied. A
                    ' setting of "2" gives 2 × 566.929133858 = 1133.86 before it is stored as the
                    ' section height, and a non-numeric setting throws into the outer Catch.
                    myDocument.Section2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemoranduma", "2")) * 566.929133858
                    myDocument.PageFooterSection2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemorandumaFooter", "0")) * 566.929133858

                Else
                    myDocument.Section2.SectionFormat.EnableSuppress = True

                    myDocument.PageFooterSection2.Height = 0
                End If

                ' This check runs last, so it decides whether the logo header shows. With either
                ' logo setting on, the header is visible exactly when a logo was loaded, even if
                ' the memorandum block hid it.
                If GetSetting(myEXEname, "Param", "LogoDok", "0") = "1" Or GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                    If IsNothing(tmpData5) Then
                        myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    Else
                        myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = False
                    End If
                End If

                myDocument.SetParameterValue("MT", MtNaziv)
                ' Prints the program version, computer name, Windows user and the current time of
                ' printing, not the invoice time.
                myDocument.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                myDocument.SetParameterValue("Blagajna", BlagajnaNaziv)

                ' The place and the delivery timestamp are separated by a comma, for example
                ' "10000 Zagreb,01.03.2014 10:15:00".
                myDocument.SetParameterValue("Datum", MjestoPuno & "," & Format(DatumIsporuke, "dd.MM.yyyy HH:mm:ss"))
                ' The due date adds Odgoda days to the delivery timestamp and keeps only the date.
                ' It equals the delivery date whenever Odgoda is 0.
                myDocument.SetParameterValue("DatumValute", Format(DatumIsporuke.AddDays(Odgoda), "dd.MM.yyyy"))
                myDocument.SetParameterValue("DatumIsporuke", Format(DatumIsporuke, "dd.MM.yyyy HH:mm:ss"))
                ' Combines the invoice number, location and till, so invoice 57 at location 2 on
                ' till 1 prints as "57-2-1".
                myDocument.SetParameterValue("Broj", BrojRacuna & "-" & mMT & "-" & mBrKase)
                myDocument.SetParameterValue("NazivKupca", NazivKupca)
                myDocument.SetParameterValue("AdresaKupca", Adresa)
                ' Country follows the city after a space. With no customer both are empty and the
                ' value is a single space.
                myDocument.SetParameterValue("GradKupca", Grad & " " & Drzava)
                myDocument.SetParameterValue("MBKupca", MB)
                myDocument.SetParameterValue("OIBKupca", OIB)
                myDocument.SetParameterValue("Djelatnik", ImeOperatera)
                ' Cleared first so that the tax-status text only appears when USusPDV is False
                ' below.
                myDocument.SetParameterValue("NijeUSusPDV", "")
                ' A company invoice hides the operator name but prints the registration text. When
                ' the header says the seller is outside the VAT system, it also prints the
                ' tax-status message. The message setting and its default resource depend on the
                ' cutoff date.
                If RacunZaFirmu = True Then
                    myDocument.SetParameterValue("ImeOperatera", "")
                    If USusPDV = False Then


                        If Prije_01072013 = True Then
                            myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_))
                        Else
                            myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_))
                        End If

                    End If

                    ' Before the cutoff, the R1 label comes from VrstaObveznikaR1R2 with R_1 as
                    ' the default. After it, mR12 = 2 prints R_2 with the NapomenaR2 note, and any
                    ' other mR12 leaves both blank.
                    If Prije_01072013 = True Then
                        myDocument.SetParameterValue("R1", GetSetting(myEXEname, "Param", "VrstaObveznikaR1R2", My.Resources.R_1))
                    Else
                        If mR12 = 2 Then
                            myDocument.SetParameterValue("R1", My.Resources.R_2)
                            myDocument.SetParameterValue("NapomenaR2", GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna))
                        Else
                            myDocument.SetParameterValue("R1", "")
                            myDocument.SetParameterValue("NapomenaR2", "")
                        End If
                    End If
                    ' Only Kopija changes the title. The original and the copy share every other
                    ' parameter.
                    myDocument.SetParameterValue("VrstaRacuna", IIf(Kopija = False, My.Resources.R_A_Č_U_N, My.Resources.KOPIJA_RAČUNA))
                    myDocument.SetParameterValue("PodaciORegi", PodaciORegi)
                Else

                    ' A retail invoice without a company hides the operator name and the
                    ' registration text. It prints the tax-status message under the same rule as
                    ' the company case.
                    myDocument.SetParameterValue("ImeOperatera", "")

                    If USusPDV = False Then
                        If Prije_01072013 = True Then
                            myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_))
                        Else
                            myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_))
                        End If
                    End If

                    ' The R1 label is printed on a retail invoice only when UvijekIspisujR1R2NaA4
                    ' is "1" and the invoice is dated before the cutoff.
                    If GetSetting(myEXEname, "Param", "UvijekIspisujR1R2NaA4", "0") = "1" Then
                        If Prije_01072013 = True Then
                            myDocument.SetParameterValue("R1", GetSetting(myEXEname, "Param", "VrstaObveznikaR1R2", My.Resources.R_1))
                        End If
                    End If

                    ' After the cutoff, R1 and NapomenaR2 are blank in this branch whatever mR12
                    ' holds.
                    If Prije_01072013 = False Then
                        If mR12 = 2 Then
                            myDocument.SetParameterValue("R1", "")
                            myDocument.SetParameterValue("NapomenaR2", "")
                        Else
                            myDocument.SetParameterValue("R1", "")
                            myDocument.SetParameterValue("NapomenaR2", "")
                        End If
                    End If
                    myDocument.SetParameterValue("VrstaRacuna", IIf(Kopija = False, My.Resources.R_A_Č_U_N, My.Resources.KOPIJA_RAČUNA))
                    myDocument.SetParameterValue("PodaciORegi", "")
                End If
                ' For a tax-free invoice, the exemption text is looked up by PDVOslID and prints
                ' empty when there is no matching row. BrojUgovora is printed only here, and it
                ' stays empty unless the contract customer path filled it.
                If NijeUSusPDV = True Then
                    Dim tmpDataPDV As Data.DataTable = SelectResult("Select Opis from PDVOslobodjenja where ID=" & IDPoslProstora, False, Nothing)
                    Dim myOpis As String = ""
                    If tmpDataPDV.Rows.Count > 0 Then
                        myOpis = tmpDataPDV.Rows(0).Item("Opis")
                    End If
                    myDocument.SetParameterValue("BezPoreza", myOpis)
                    myDocument.SetParameterValue("BrojUgovora", BrojUgovora)

                Else
                    myDocument.SetParameterValue("BezPoreza", "")
                    myDocument.SetParameterValue("BrojUgovora", "")
                End If

                ' Tells the report whether the tax summary has any rows, so an invoice without
                ' taxes can hide that area.
                If tmpData2.Rows.Count > 0 Then
                    myDocument.SetParameterValue("VisiblePorezi", 1)
                Else
                    myDocument.SetParameterValue("VisiblePorezi", 0)
                End If
                myDocument.SetParameterValue("Footer1", Footer1)
                myDocument.SetParameterValue("Footer2", Footer2)
                myDocument.SetParameterValue("Footer3", Footer3)
                myDocument.SetParameterValue("PopustRacun", PopustRacun)
                ' The fiscal codes get their resource labels only when a value exists. An empty
                ' ZKI, JIR or Paragon number prints nothing at all.
                myDocument.SetParameterValue("ZKI", IIf(ZKI0 <> "", My.Resources.ZKI0 & ZKI0, ""))
                myDocument.SetParameterValue("JIR", IIf(JIR0 <> "", My.Resources.JIR0 & JIR0, ""))
                myDocument.SetParameterValue("Paragon", IIf(ParagonBroj0 <> "", My.Resources.Paragon & ParagonBroj0, ""))
                ' The delivery customer's name and phone share one parameter joined by a space.
                ' When neither was found it is a single space.
                myDocument.SetParameterValue("NazivKupcaNap", NazivKupca1 & " " & TelBroj)
                myDocument.SetParameterValue("AdresaKupcaNap", AdresaKupca)
                myDocument.SetParameterValue("GradKupcaNap", GradKupca)
                ' Holds whatever the delivery lookup stored, which is OIB from the "¤" path or PB
                ' from the "ß" path.
                myDocument.SetParameterValue("OIBKupcaNap", PostanskiBrojKupca)
                myDocument.SetParameterValue("NapomenaKupacNap", NapomenaAdrDostava)
                myDocument.SetParameterValue("Napomena", Napomena)
                myDocument.SetParameterValue("DrugaValuta", DrugaValuta)
                myDocument.SetParameterValue("Tecaj", Tecaj)
                ' The busy indicator is closed before output, so it is not left on screen while
                ' the preview dialog is open.
                poruka_radim(True, "", "")
                ' With IspisiVPRacunNaEkran set to "1", the report is shown modally in frmCR.
                ' Otherwise it prints one uncollated copy, and start and end page 0 print the
                ' whole report.
                If GetSetting(myEXEname, "Param", "IspisiVPRacunNaEkran", "0") = "1" Then
                    frmCR.WindowState = FormWindowState.Maximized
                    frmCR.ShowDialog()
                Else
                    myDocument.PrintToPrinter(1, False, 0, 0)
                End If
                ' Runs only after the modal preview returns or printing is sent, so the document
                ' is not released while it is still displayed.
                myDocument.Close()
                myDocument.Dispose()

            ElseIf IspisiUgovorniIznos = True Then

                ' The contract document, chosen when the first payment row has Vrsta 3 and a
                ' customer is set. The data sources, header modes, memorandum and logo handling
                ' match the branch above.
                Dim myDocument As New rptRacuniKopija
                myDocument.Subreports("subrptplacanjenaracunu").SetDataSource(tmpData1)
                myDocument.Subreports("subrptporezi").SetDataSource(tmpData2)
                myDocument.Subreports("subrptRacuniKopijaLogoDok").SetDataSource(tmpData5)
                myDocument.SetDataSource(rsRacun)
                frmCR.CrystalReportViewer1.ReportSource = myDocument
                ' Same company header modes as in the retail branch: name only, logo with text, or
                ' all blank.
                If GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "1" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "0" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    myDocument.Section2.SectionFormat.EnableSuppress = True
                    myDocument.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    myDocument.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    myDocument.SetParameterValue("Tel", mTelefon)
                    myDocument.SetParameterValue("Fax", mFax)
                    myDocument.SetParameterValue("Ziro", mZiro)
                    myDocument.SetParameterValue("MB", mMB)
                    myDocument.SetParameterValue("OIB", mOIBKorisnika)
                    myDocument.SetParameterValue("mTel", My.Resources.Telefon)
                    myDocument.SetParameterValue("mFax", My.Resources.Fax)
                    myDocument.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                    myDocument.SetParameterValue("mMB", My.Resources.MB)
                    myDocument.SetParameterValue("mOIB", My.Resources.OIB)
                    myDocument.SetParameterValue("mIban", My.Resources.IBAN)
                    myDocument.SetParameterValue("mSwift", My.Resources.SWIFT)
                    myDocument.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                    myDocument.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))
                ElseIf GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "0" And GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = False
                    myDocument.Section2.SectionFormat.EnableSuppress = True
                    myDocument.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    myDocument.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    myDocument.SetParameterValue("Tel", mTelefon)
                    myDocument.SetParameterValue("Fax", mFax)
                    myDocument.SetParameterValue("Ziro", mZiro)
                    myDocument.SetParameterValue("MB", mMB)
                    myDocument.SetParameterValue("OIB", mOIBKorisnika)
                    myDocument.SetParameterValue("mTel", My.Resources.Telefon)
                    myDocument.SetParameterValue("mFax", My.Resources.Fax)
                    myDocument.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                    myDocument.SetParameterValue("mMB", My.Resources.MB)
                    myDocument.SetParameterValue("mOIB", My.Resources.OIB)
                    myDocument.SetParameterValue("mIban", My.Resources.IBAN)
                    myDocument.SetParameterValue("mSwift", My.Resources.SWIFT)
                    myDocument.SetParameterValue("Iban", mIban & IIf(Len(mIban2) > 0, "," & mIban2, "") & IIf(Len(mIban3) > 0, "," & mIban3, ""))
                    myDocument.SetParameterValue("Swift", mSwift & IIf(Len(mSwift2) > 0, "," & mSwift2, "") & IIf(Len(mSwift3) > 0, "," & mSwift3, ""))
                Else
                    myDocument.SetParameterValue("NazivKorisnika", "")
                    myDocument.SetParameterValue("AdresaKorisnika", "")
                    myDocument.SetParameterValue("Tel", "")
                    myDocument.SetParameterValue("Fax", "")
                    myDocument.SetParameterValue("Ziro", "")
                    myDocument.SetParameterValue("MB", "")
                    myDocument.SetParameterValue("OIB", "")
                    myDocument.SetParameterValue("mTel", "")
                    myDocument.SetParameterValue("mFax", "")
                    myDocument.SetParameterValue("mZiro", "")
                    myDocument.SetParameterValue("mMB", "")
                    myDocument.SetParameterValue("mOIB", "")
                    myDocument.SetParameterValue("mIban", "")
                    myDocument.SetParameterValue("mSwift", "")
                    myDocument.SetParameterValue("Iban", "")
                    myDocument.SetParameterValue("Swift", "")
                End If

                ' Memorandum handling is the same as above. It runs before the logo check, which
                ' can show the logo header again.
                If GetSetting(myEXEname, "Param", "IspisNaMemorandum", "0") = "1" Then
                    myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    myDocument.Section2.SectionFormat.EnableSuppress = False
                    myDocument.Section2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemoranduma", "2")) * 566.929133858
                    myDocument.PageFooterSection2.Height = Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemorandumaFooter", "0")) * 566.929133858
                Else
                    myDocument.Section2.SectionFormat.EnableSuppress = True
                    myDocument.PageFooterSection2.Height = 0
                End If
                ' As above, the logo header shows exactly when a logo was loaded.
                If GetSetting(myEXEname, "Param", "LogoDok", "0") = "1" Or GetSetting(myEXEname, "Param", "LogoDokPlusTekst", "0") = "1" Then
                    If IsNothing(tmpData5) Then
                        myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = True
                    Else
                        myDocument.PageHeaderSection5.SectionFormat.EnableSuppress = False
                    End If
                End If
                myDocument.SetParameterValue("MT", MtNaziv)
                myDocument.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                myDocument.SetParameterValue("Blagajna", BlagajnaNaziv)

                myDocument.SetParameterValue("Datum", MjestoPuno & "," & Format(DatumIsporuke, "dd.MM.yyyy HH:mm:ss"))
                myDocument.SetParameterValue("DatumValute", Format(DatumIsporuke.AddDays(Odgoda), "dd.MM.yyyy"))
                myDocument.SetParameterValue("DatumIsporuke", Format(DatumIsporuke, "dd.MM.yyyy HH:mm:ss"))
                myDocument.SetParameterValue("Broj", BrojRacuna & "-" & mMT & "-" & mBrKase)
                myDocument.SetParameterValue("NazivKupca", NazivKupca)
                myDocument.SetParameterValue("AdresaKupca", Adresa)

                myDocument.SetParameterValue("GradKupca", Grad & " " & Drzava)
                myDocument.SetParameterValue("MBKupca", MB)
                myDocument.SetParameterValue("OIBKupca", OIB)
                myDocument.SetParameterValue("Djelatnik", ImeOperatera)
                ' Unlike the other branch, the contract document prints the operator's name as
                ' well as the Djelatnik field.
                myDocument.SetParameterValue("ImeOperatera", ImeOperatera)

                If tmpData2.Rows.Count > 0 Then
                    myDocument.SetParameterValue("VisiblePorezi", 1)
                Else
                    myDocument.SetParameterValue("VisiblePorezi", 0)
                End If

                If NijeUSusPDV = True Then
                    Dim tmpDataPDV As Data.DataTable = SelectResult("Select Opis from PDVOslobodjenja where ID=" & IDPoslProstora, False, Nothing)
                    Dim myOpis As String = ""
                    If tmpDataPDV.Rows.Count > 0 Then
                        myOpis = tmpDataPDV.Rows(0).Item("Opis")
                    End If
                    myDocument.SetParameterValue("BezPoreza", myOpis)
                    myDocument.SetParameterValue("BrojUgovora", BrojUgovora)

                Else
                    myDocument.SetParameterValue("BezPoreza", "")
                    myDocument.SetParameterValue("BrojUgovora", "")
                End If
                ' This branch sets the tax-status parameter explicitly on both paths, as it was
                ' not cleared earlier here.
                If USusPDV = False Then
                    If Prije_01072013 = True Then
                        myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_))
                    Else
                        myDocument.SetParameterValue("NijeUSusPDV", GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_))
                    End If
                Else
                    myDocument.SetParameterValue("NijeUSusPDV", "")
                End If

                myDocument.SetParameterValue("Footer1", Footer1)
                myDocument.SetParameterValue("Footer2", Footer2)
                myDocument.SetParameterValue("Footer3", Footer3)
                myDocument.SetParameterValue("PopustRacun", PopustRacun)
                ' The registration text is always printed on the contract document, with no
                ' company-type check.
                myDocument.SetParameterValue("PodaciORegi", PodaciORegi)
                ' The R1/R2 rule is the same as for the company invoice: the setting label before
                ' the cutoff, then R_2 with its note only when mR12 is 2.
                If Prije_01072013 = True Then
                    myDocument.SetParameterValue("R1", GetSetting(myEXEname, "Param", "VrstaObveznikaR1R2", My.Resources.R_1))
                Else
                    If mR12 = 2 Then
                        myDocument.SetParameterValue("R1", My.Resources.R_2)
                        myDocument.SetParameterValue("NapomenaR2", GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna))
                    Else
                        myDocument.SetParameterValue("R1", "")
                        myDocument.SetParameterValue("NapomenaR2", "")
                    End If
                End If
                ' The title comes from the VirmanA4_EU setting with OTPREMNICA_RAČUN as the
                ' default. A copy gets the KOPIJA1 resource in front of the same title.
                myDocument.SetParameterValue("VrstaRacuna", IIf(Kopija, My.Resources.KOPIJA1 & GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN), GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN)))
                ' The contract document carries no fiscal codes, so ZKI, JIR and Paragon are
                ' always blank here.
                myDocument.SetParameterValue("ZKI", "")
                myDocument.SetParameterValue("JIR", "")
                myDocument.SetParameterValue("Paragon", "")
                myDocument.SetParameterValue("NazivKupcaNap", NazivKupca1 & " " & TelBroj)
                myDocument.SetParameterValue("AdresaKupcaNap", AdresaKupca)
                myDocument.SetParameterValue("GradKupcaNap", GradKupca)
                myDocument.SetParameterValue("OIBKupcaNap", PostanskiBrojKupca)
                myDocument.SetParameterValue("NapomenaKupacNap", NapomenaAdrDostava)
                myDocument.SetParameterValue("Napomena", Napomena)
                myDocument.SetParameterValue("DrugaValuta", DrugaValuta)
                myDocument.SetParameterValue("Tecaj", Tecaj)
                poruka_radim(True, "", "")
                ' Output works as in the other branch: a modal preview or one printed copy, then
                ' the document is closed and disposed.
                If GetSetting(myEXEname, "Param", "IspisiVPRacunNaEkran", "0") = "1" Then
                    frmCR.WindowState = FormWindowState.Maximized
                    frmCR.ShowDialog()
                Else
                    myDocument.PrintToPrinter(1, False, 0, 0)
                End If
                myDocument.Close()
                myDocument.Dispose()

            End If


            ' Closes the busy indicator on the normal path, including when neither print branch
            ' ran.
            poruka_radim(True, "", "")
        Catch ex As Exception
            ' Any exception in the queries, settings or report calls ends up here. The busy
            ' indicator is closed, the message is shown in a box and nothing is rethrown, so the
            ' caller cannot tell that printing failed.
            poruka_radim(True, "", "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub


End Module
