' Creates or replaces the SQL Server stored procedures the program relies on by sending T-SQL text
' through ExecuteSQLStmt. KreirajSQLProcedure is the entry point and calls one builder per object.
' Each builder shown here assigns a DROP PROCEDURE statement to a local string and runs it, then
' assigns and runs the matching CREATE. The DROP has to come first because CREATE PROCEDURE fails
' when an object of that name already exists. The builders shown keep no state between calls apart
' from what they leave in the database.
Partial Module modSQLProcedure

    ''' <summary>
    ''' Drops and recreates the stored procedures, functions, views and triggers this program calls.
    ''' pokreni_sve True also rebuilds the full set. False rebuilds only the block after End If,
    ''' which runs in both cases.
    ''' </summary>
    Public Sub KreirajSQLProcedure(pokreni_sve As Boolean)


        ' Each builder is called only for its side effect, and nothing is returned or checked
        ' between calls. An exception escaping a builder would end the whole rebuild at that
        ' point, but the builders shown below catch their own errors.
        If pokreni_sve Then
            'GLOBALNE(liste) ---------------------------------------------------------------
            prcVoditelj_StanjeSkl()
            prcUlazneKolicine()
            prcUlazIzlazProdanoSank()
            prcUlazIzlazProdanoMT()


            prcStanjeNaDanNEW()
            prcStanjeiNCnaDanNEW()
            prcZadnjeKalkulacijeTRGNew()
            prcZadnjeKalkulacijeTRGJedanArtiklNew()
            prcPripremaInvTRGNew()
            prcPrviMinMaxMin()
            prcStanjeNaDanJedanArt()

            prcDajNezakljDok()
            prcDajNezakljDokNew()

            prcDajNCPoDanima()
            prcAzurirajNC()
            prcDajMPCPoDanima()

            prcDajArtikleZPC()
            prcDajNCArtikal()
            prcAzurirajSmartCommStatus()
            prcKnjigaPrometaIZakljStanje()

            'SLO_POREZNE_UPRAVE-----------------------


            'Racuni export----------------
            funkcLista_to_bigint()
            prcSLO_PU_Glave()
            prcSLO_PU_Stavke()
            prcRacuniExport()

            prczadnjaPromjenaMT()

            DajProdajuMojih()

            prcBH_KnjigaSanka()
            prcPregledProizvodnje_MSI_VPR()
            prcPregledMinKolicine()

            prcgetVIGlave()
            prcgetVIStavke()
            prckreirajVIDok()
            prcOdbaciVIDok()

            fnTjedanUGodinu()

            DajPregled_JutroDanNoc()


            prcPocetnoStanje()
            prcStanjeBezNC()

            prc_print()

            SmartSRV_LoyPromet()
            SmartSRV_LoyCard()
            SmartSRV_MPRacuniG()
            SmartSRV_RacuniG()
            SmartCommRacuni()
            SmartCommMPR()
            TriggerMPR()
            TriggerRAC()

            prc_DajAzbarPromet()
            prc_ZakljuciAzbarPromet()

            prc_DajSmartHotelPromet()

            Odjeli_BrzeTipke(Nothing)

            v_THOR_msi()
            v_THOR_msu()
            v_THOR_otpisi()
            v_THOR_otpremnice()
            v_THOR_povrati()
            v_THOR_primke()
            v_THOR_promet_kase()
            v_THOR_promet_kase_virman()
            v_THOR_promet_kase_vrplacanja()
            v_THOR_VPRacuni()
            prc_THOR_get_partner()
            prc_THOR_upis_lock()
            prc_DajKPU()
            prc_THOR_evidentiraj_gresku()
            v_THOR_promet_hotel()
            prc_SmartCommSRVCleanNezak()
            prc_DajNorm()
            prc_DajPregledPrometDanaSC()
            prc_knjiga_prometa()

            prc_inventura_sanka()
            prc_pregled_ulaza()
            prc_pregled_obracuna_s_kasa()
            prc_promet_artikli_all()
            prc_pregled_subvencija()
            prc_vanjsko_knjizenje()
            prc_promet_po_mjesecima_grupama()
            prc_aktivacija_dokumenata()
            v_Prokontik_KIF()
            v_Prokontik_KUF()


        End If

        ' Everything from here runs on every call, whatever pokreni_sve is, so a rebuild with
        ' False still refreshes these objects, including _prikaz_stola and the accounting
        ' procedures from _thor_fin_procedure.
        prc_promet_artikli_all_po_id()
        ' This procedure is also created in the pokreni_sve block, so with pokreni_sve True it is
        ' dropped and created twice.
        prcStanjeiNCnaDanNEW()
        prc_promet_artikli_indexi()
        prc_financijski_indexi()
        prc_nabava_prodaja()

        prcDajNCPoDanimaSviArtikli()
        prcDajNCPoDanimaJedanArtikl()
        prc_ulaz_izlaz_prodano_po_fisk_danu()

        prcKreirajStornoRac()

        prc_zbirna_narudzba()
        prc_pregled_obracuna_sKasa_hrana_pice()
        prc_log_normativa()
        prc_artikli_po_placanjima()
        prc_prodaja_po_grupama()

        _prikaz_stola()
        _thor_fin_procedure()


    End Sub

    Public Sub _thor_fin_procedure()

        Dim strSQL As String = ""

        ' THOR_V_HOTEL_KONTO sums h_porezi.Osnovica over tax rows of VrstaPoreza 0. Its join to
        ' grupe_konta is inner, so an article whose thorfin_grupa has no match in grupe_konta is
        ' left out entirely. The three procedures below use a left join instead and report such
        ' articles together under a NULL konto_mp.
        strSQL = "DROP PROCEDURE [dbo].[THOR_V_HOTEL_KONTO]"
        ' Errors are swallowed so that a DROP of a procedure that does not exist yet, as on a
        ' fresh database, does not stop the CREATE. A failing CREATE is also silent, and the
        ' procedure is then simply absent.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' CONVERT style 101 gives mm/dd/yyyy, so the cast back to datetime drops the time of day.
        ' @datum must therefore carry no time part, or no row matches.
        strSQL = "CREATE procedure [dbo].[THOR_V_HOTEL_KONTO] " & vbLf & _
"@datum datetime " & vbLf & _
"as " & vbLf & _
"BEGIN " & vbLf & _
"select mt.MTFiskalnaOznaka , h_glava.kasa, cast(CONVERT(varchar,h_glava.datum,101)as DateTime) datum, grupe_konta.konto_mp, " & vbLf & _
"SUM(H_porezi.Osnovica) netto_promet " & vbLf & _
"from h_glava " & vbLf & _
"inner join h_stavke on h_glava.id = h_stavke.id " & vbLf & _
"inner join h_porezi on h_stavke.id=h_porezi.id and h_stavke.BrStavke = h_porezi.BrStavke " & vbLf & _
"inner join artikli_dodatno on h_stavke.IDArtikla = Artikli_Dodatno.IDArtikla " & vbLf & _
"inner join grupe_konta on artikli_dodatno.thorfin_grupa = grupe_konta.id " & vbLf & _
"inner join mt on mt.mt=h_glava.mt " & vbLf & _
"where " & vbLf & _
"h_porezi.VrstaPoreza=0 and cast(CONVERT(varchar,h_glava.datum,101)as DateTime) = @datum " & vbLf & _
"group by MTFiskalnaOznaka,kasa, cast(CONVERT(varchar,h_glava.datum,101)as DateTime), konto_mp " & vbLf & _
"END "
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

        ' THOR_V_PROMET_KASE_KONTO spreads each receipt's tax base over its payments by share,
        ' because joining mprplacanja repeats every tax row once per payment. The share is iznos /
        ' uk_racun, where uk_racun totals all the receipt's payments of every type. For example, a
        ' base of 80 on a receipt paid 60 by another type and 40 by type 3 gives 48 here. When the
        ' payments total 0, each of the br payment rows gets 1.0/br. The 1.0 keeps that from being
        ' an integer division, since br comes from COUNT(*).
        strSQL = "DROP PROCEDURE [dbo].[THOR_V_PROMET_KASE_KONTO]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Payment type 3 is excluded here and is the only type taken by
        ' THOR_V_PROMET_KASE_VIRMAN_KONTO. Any change to that condition has to be made in both
        ' procedures.
        strSQL = "CREATE procedure [dbo].[THOR_V_PROMET_KASE_KONTO] " & vbLf & _
"@datum datetime " & vbLf & _
"as " & vbLf & _
"BEGIN " & vbLf & _
"select mt.MTFiskalnaOznaka , mprglava.kasa, cast(CONVERT(varchar,mprglava.datum,101)as DateTime) datum, grupe_konta.konto_mp, " & vbLf & _
"SUM(MPRPorezi.Osnovica * case when uk.uk_racun=0 then 1.0/uk.br else mprplacanja.iznos/uk.uk_racun end) netto_promet " & vbLf & _
"from mprglava " & vbLf & _
"inner join mprstavke on mprglava.id = mprstavke.id " & vbLf & _
"inner join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf & _
"inner join mprplacanja on mprglava.id=mprplacanja.id " & vbLf & _
"inner join (select id, sum(iznos) uk_racun, count(*) br from mprplacanja group by id) uk on mprplacanja.id = uk.id " & vbLf & _
"inner join artikli_dodatno on mprstavke.IDArtikla = Artikli_Dodatno.IDArtikla " & vbLf & _
"left join grupe_konta on artikli_dodatno.thorfin_grupa = grupe_konta.id " & vbLf & _
"inner join vrsteplacanja on mprplacanja.idplacanja= vrsteplacanja.id " & vbLf & _
"inner join mt on mt.mt=mprglava.mt " & vbLf & _
"where " & vbLf & _
"mprporezi.VrstaPoreza=0 and cast(CONVERT(varchar,mprglava.datum,101)as DateTime) = @datum " & vbLf & _
"and vrsteplacanja.vrsta <> 3 " & vbLf & _
"group by MTFiskalnaOznaka, kasa, cast(CONVERT(varchar,mprglava.datum,101)as DateTime), konto_mp " & vbLf & _
"END "
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

        ' The same share formula applies as in THOR_V_PROMET_KASE_KONTO, so for any receipt the
        ' two procedures together return its full base: shares of type 3 payments land here and
        ' all others there. In the example above, 80 * 0.4 = 32 comes out here. A receipt with no
        ' payment rows is dropped from both by the inner join to mprplacanja.
        strSQL = "DROP PROCEDURE [dbo].[THOR_V_PROMET_KASE_VIRMAN_KONTO]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        strSQL = "CREATE procedure [dbo].[THOR_V_PROMET_KASE_VIRMAN_KONTO] " & vbLf & _
"@datum datetime " & vbLf & _
"as " & vbLf & _
"BEGIN " & vbLf & _
"select mt.MTFiskalnaOznaka ,kasa, cast(CONVERT(varchar,mprglava.datum,101)as DateTime) datum, grupe_konta.konto_mp, " & vbLf & _
"SUM(MPRPorezi.Osnovica * case when uk.uk_racun=0 then 1.0/uk.br else mprplacanja.iznos/uk.uk_racun end) netto_promet " & vbLf & _
"from mprglava " & vbLf & _
"inner join mprstavke on mprglava.id = mprstavke.id " & vbLf & _
"inner join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf & _
"inner join mprplacanja on mprglava.id=mprplacanja.id " & vbLf & _
"inner join (select id, sum(iznos) uk_racun, count(*) br from mprplacanja group by id) uk on mprplacanja.id = uk.id " & vbLf & _
"inner join artikli_dodatno on mprstavke.IDArtikla = Artikli_Dodatno.IDArtikla " & vbLf & _
"left join grupe_konta on artikli_dodatno.thorfin_grupa = grupe_konta.id " & vbLf & _
"inner join vrsteplacanja on mprplacanja.idplacanja= vrsteplacanja.id " & vbLf & _
"inner join mt on mt.mt=mprglava.mt " & vbLf & _
"where " & vbLf & _
"mprporezi.VrstaPoreza=0 and cast(CONVERT(varchar,mprglava.datum,101)as DateTime) = @datum " & vbLf & _
"and vrsteplacanja.vrsta = 3 " & vbLf & _
"group by MTFiskalnaOznaka,kasa, cast(CONVERT(varchar,mprglava.datum,101)as DateTime), konto_mp " & vbLf & _
"END "
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

        ' THOR_V_VPRACUNI_KONTO reads vprstavke with no payment join, so each line counts once at
        ' its full kolicina * vpc. For example, 3 units at 4.50 add 13.50 to that account group
        ' for the day.
        strSQL = "DROP PROCEDURE [dbo].[THOR_V_VPRACUNI_KONTO]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Wholesale invoices have no register, so kasa is fixed at 1 and left out of the grouping.
        ' The net amount is kolicina * vpc, with no tax rows involved.
        strSQL = "CREATE procedure [dbo].[THOR_V_VPRACUNI_KONTO] " & vbLf & _
"@datum datetime " & vbLf & _
"as " & vbLf & _
"BEGIN " & vbLf & _
"select mt.mtfiskalnaoznaka, 1 kasa, cast(CONVERT(varchar,vprglava.datum,101)as DateTime) datum, grupe_konta.konto_mp, " & vbLf & _
"SUM(vprstavke.kolicina*vprstavke.vpc) netto_promet " & vbLf & _
"from vprglava " & vbLf & _
"inner join vprstavke on vprglava.id = vprstavke.id " & vbLf & _
"inner join artikli_dodatno on vprstavke.IDArtikla = Artikli_Dodatno.IDArtikla " & vbLf & _
"left join grupe_konta on artikli_dodatno.thorfin_grupa = grupe_konta.id " & vbLf & _
"inner join mt on mt.mt=vprglava.mt " & vbLf & _
"where cast(CONVERT(varchar,vprglava.datum,101)as DateTime) = @datum " & vbLf & _
"group by MTFiskalnaOznaka , cast(CONVERT(varchar,vprglava.datum,101)as DateTime), konto_mp " & vbLf & _
"END "
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub
    Public Sub _prikaz_stola()

        Dim strSQL As String = ""

        strSQL = "DROP PROCEDURE [dbo].[_prikaz_stola]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Returns three result sets in a fixed order, which the caller reads by position: the
        ' highest printed order number and sub-table (0 when none), the table total, then the
        ' lines. A value of -1 for @podstol or @br_narudzbe means no filter on that column. The
        ' total is NULL when the table has no rows.
        strSQL = "CREATE PROCEDURE _prikaz_stola " & vbLf & _
"@mt int, " & vbLf & _
"@kasa int, " & vbLf & _
"@stol int, " & vbLf & _
"@podstol int = -1, " & vbLf & _
"@br_narudzbe int = -1 " & vbLf & _
"AS " & vbLf & _
"BEGIN " & vbLf & _
"SET NOCOUNT ON; " & vbLf & _
"--prva slijedeca narudzba i max podstol " & vbLf & _
"begin " & vbLf & _
"select isnull(max(BrojNarudzbe),0)  BrojNarudzbe, isnull(max(podstol),0) max_podstol from Narudzbe " & vbLf & _
"where Ispisano=1 and MT= @mt " & vbLf & _
"and Kasa=@kasa and Stol=@stol " & vbLf & _
"end " & vbLf & _
"--iznos stola " & vbLf & _
"begin " & vbLf & _
"Select sum(round((Kolicina*cijena)- (Kolicina*cijena* popust/100),2)) as Izn " & vbLf & _
"from Narudzbe " & vbLf & _
"where MT=@mt and Kasa=@kasa and Stol=@stol and (@br_narudzbe=-1 or BrojNarudzbe=@br_narudzbe) and (@podstol=-1 or podstol=@podstol) " & vbLf & _
"end " & vbLf & _
"--stavke na stolu " & vbLf & _
"begin " & vbLf & _
"Select Stol,BrojNarudzbe,Tanjur,BrStavke,Stolica,Naziv,Kolicina,Cijena,Popust, " & vbLf & _
"round((Kolicina*Cijena)-round((Kolicina*Cijena*popust/100),2),2) as Iznos,Vrijeme,Operater,IDArtikla, " & vbLf & _
"Vrsta,Printer,PDV,PP,Ispisano,OmanFax,OpcijaIDGrupe1,OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, " & vbLf & _
"OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,ID,ArtikliBON,ArtikliPOVRAT, IDVeza " & vbLf & _
"FROM Narudzbe " & vbLf & _
"where Stol=@stol AND MT=@mt AND Kasa=@kasa and (@podstol=-1 or podstol=@podstol) and (@br_narudzbe = -1 or BrojNarudzbe=@br_narudzbe ) Order by BrojNarudzbe,BrStavke " & vbLf & _
"end " & vbLf & _
"END "
        ' The first result set looks only at rows with Ispisano = 1 and ignores @podstol and
        ' @br_narudzbe. The line Iznos rounds the discount to two decimals, subtracts it and
        ' rounds again, while the table total rounds each discounted line amount only once. The
        ' two can therefore differ by a cent. With exact decimals, quantity 1, price 1.01 and a 50
        ' percent discount give a discount of 0.505, a line Iznos of 1.01 - 0.51 = 0.50, and 0.51
        ' toward the total.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub prc_prodaja_po_grupama()
        Dim strSQL As String = ""

        strSQL = "DROP PROCEDURE [dbo].[promet_po_grupama]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' The #temp column list must match, in count and order, the result set of
        ' promet_artikli_all, or the INSERT ... EXEC fails at run time. That procedure and
        ' dbo.CSVToTable are only resolved when this one runs, not when it is created.
        strSQL = "CREATE PROCEDURE [dbo].[promet_po_grupama] " & vbLf & _
"@mt nvarchar (max), " & vbLf & _
"@datum_od datetime, " & vbLf & _
"@datum_do datetime, " & vbLf & _
"@kasa int, " & vbLf & _
"@sank int, " & vbLf & _
"@bez_repke int, " & vbLf & _
"@odjeli nvarchar (max), " & vbLf & _
"@po_artiklima int " & vbLf & _
"AS " & vbLf & _
"BEGIN " & vbLf & _
"create table #temp (id BIGINT, Datum DATETIME, z INT, BrStavke INT, idartikla BIGINT, kolicina DECIMAL(18,5), ambalaza DECIMAL(18,2), " & vbLf & _
"mpc DECIMAL(18,2), nc decimal(18,5), pdv DECIMAL(18,5), pp DECIMAL(18,5), pop_g DECIMAL(18,5), pop_s DECIMAL(18,5), " & vbLf & _
"vrsta_placanja INT, id_placanja INT, bezporeza int, brutto decimal(18,2)) " & vbLf & _
"insert into #temp (id,datum,z,brstavke,idartikla,kolicina,ambalaza,mpc,nc, pdv, pp, pop_g, pop_s,vrsta_placanja, id_placanja, bezporeza, brutto) " & vbLf & _
"EXEC promet_artikli_all  @mt, @datum_od, @datum_do, @kasa, -1, @bez_repke " & vbLf & _
"if @po_artiklima = 1 " & vbLf & _
"begin " & vbLf & _
"select idartikla, isnull(odjel,-1) odjel, max(odjeli.naziv) naziv_odjela, isnull(max(artikli.naziv),'???') naziv , sum(kolicina) kolicina, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100)),0)  brutto, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100)),0)  netto, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) * pdv/100),0)  pdv, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) * isnull(#temp.pp,0) / 100),0)  pp, " & vbLf & _
"sum(kolicina*#temp.ambalaza) ambalaza, " & vbLf & _
"isnull(sum(kolicina * nc),0)  nc, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) - kolicina * nc),0) ruc " & vbLf & _
"from #temp inner join artikli on #temp.idartikla=artikli.id " & vbLf & _
"inner join odjeli on artikli.odjel=odjeli.ID " & vbLf & _
"where (artikli.odjel in (SELECT * FROM dbo.CSVToTable(@odjeli)) or @odjeli='-1') " & vbLf & _
"group by odjel,idartikla " & vbLf & _
"order by odjel,kolicina desc " & vbLf & _
"end " & vbLf & _
"else " & vbLf & _
"begin " & vbLf & _
"select isnull(odjel,-1) odjel, max(odjeli.naziv) naziv_odjela, sum(kolicina) kolicina, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100)),0)  brutto, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100)),0)  netto, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) * pdv/100),0)  pdv, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) * isnull(#temp.pp,0) / 100),0)  pp, " & vbLf & _
"sum(kolicina*#temp.ambalaza) ambalaza, " & vbLf & _
"isnull(sum(kolicina * nc),0)  nc, " & vbLf & _
"isnull(sum(kolicina * (#temp.mpc-#temp.ambalaza) * (1-pop_g/100) * (1-pop_s/100) / (1+(pdv+isnull(#temp.pp,0))/100) - kolicina * nc),0) ruc " & vbLf & _
"from #temp inner join artikli on #temp.idartikla=artikli.id " & vbLf & _
"inner join odjeli on artikli.odjel=odjeli.ID " & vbLf & _
"where (artikli.odjel in (SELECT * FROM dbo.CSVToTable(@odjeli)) or @odjeli='-1') " & vbLf & _
"group by odjel " & vbLf & _
"order by odjel,kolicina desc " & vbLf & _
"end " & vbLf & _
"drop table #temp " & vbLf & _
"END "

        ' Every money column derives from one base per row: brutto = kolicina * (mpc - ambalaza) *
        ' (1 - pop_g/100) * (1 - pop_s/100), so packaging is excluded and reported on its own as
        ' kolicina * ambalaza. netto divides brutto by 1 + (pdv + pp)/100, counting a NULL pp as
        ' 0. pdv and pp are netto times their rates, and ruc is netto minus kolicina * nc. For
        ' example, kolicina 2, mpc 12.50, ambalaza 0.50, no discounts, pdv 25, pp 0 and nc 5 give
        ' brutto 24, netto 19.20, pdv 4.80, ambalaza 1.00 and ruc 9.20.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub prc_artikli_po_placanjima()
        Dim strSQL As String = ""

        ' Inside the CREATE below, each line is first reduced to one row that carries both tax
        ' rates. The union gives a row with the VrstaPoreza 0 rate as pdv and a row with the
        ' VrstaPoreza 1 rate as pp, and grouping by id and brstavke with MAX folds them together.
        ' For example, a line with tax rows 0 at 25 and 1 at 3 becomes one row with pdv 25 and pp
        ' 3, and a line with no tax rows gets NULL for both. Without this fold, joining the
        ' payments would count such a line twice.
        strSQL = "DROP PROCEDURE [dbo].[promet_artikli_placanja]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Each receipt line is split across the receipt's payments by share, omjer = payment
        ' amount / receipt total. For example, a receipt of 100 paid 60 by card and 40 in cash
        ' turns a line of quantity 2 into 1.2 under card and 0.8 under cash. A receipt totalling 0
        ' gets omjer 1, so every payment row carries the full quantity. A receipt with no payment
        ' rows keeps its full quantity with a NULL payment type, and the @bez_repke filter then
        ' drops it, because NULL <> 2 is not true.
        strSQL = "CREATE PROCEDURE [dbo].[promet_artikli_placanja] " & vbLf & _
"@mt int, " & vbLf & _
"@datum_od datetime, " & vbLf & _
"@datum_do datetime, " & vbLf & _
"@kasa int, " & vbLf & _
"@sank int = -1, " & vbLf & _
"@bez_repke int =0, " & vbLf & _
"@z int = -1, " & vbLf & _
"@nezakljuceni int=0 " & vbLf & _
"AS " & vbLf & _
"BEGIN " & vbLf & _
"SET NOCOUNT ON; " & vbLf & _
"if @nezakljuceni = 0 " & vbLf & _
"begin " & vbLf & _
"if OBJECT_ID('tempdb..#tmp') is not null drop table #tmp " & vbLf & _
"select mprglava.id, CAST(FLOOR(CAST(MprGlava.Datum AS FLOAT )) AS DATETIME) as Datum, " & vbLf & _
"case when @kasa=-1 then 0 else mprglava.z end z, " & vbLf & _
"stavke_porezi_placanja.BrStavke, stavke_porezi_placanja.idartikla ,stavke_porezi_placanja.kolicina , " & vbLf & _
"stavke_porezi_placanja.ambalaza, stavke_porezi_placanja.mpc ,stavke_porezi_placanja.nc ,stavke_porezi_placanja.pdv , " & vbLf & _
"stavke_porezi_placanja.pp , mprglava.Popust pop_g, stavke_porezi_placanja.pop_s, " & vbLf & _
"stavke_porezi_placanja.vrsta_placanja, stavke_porezi_placanja.id_placanja, mprglava.BezPoreza " & vbLf & _
"into #tmp " & vbLf & _
"from " & vbLf & _
"mprglava inner join " & vbLf & _
"( " & vbLf & _
"-- join stavaka, poreza i placanja: " & vbLf & _
"select " & vbLf & _
"stavke.id, stavke.brstavke, stavke.idartikla, stavke.nc, case when placanja.omjer is null then stavke.kolicina else stavke.kolicina * placanja.omjer end kolicina, stavke.ambalaza, stavke.mpc, stavke.pop_s, stavke.pdv, stavke.pp, " & vbLf & _
"placanja.IDPlacanja id_placanja ,placanja.Vrsta as vrsta_placanja " & vbLf & _
"from " & vbLf & _
"--stavke i porezi po stavkama " & vbLf & _
"(select podaci.id, podaci.brstavke, max(idartikla) idartikla, max(nc) nc, max(kolicina) kolicina, max(Ambalaza) ambalaza,  max(mpc) mpc, max(pop_s) pop_s, " & vbLf & _
"max(pdv) pdv, max(pp) pp " & vbLf & _
"from " & vbLf & _
"(select mprstavke.id, mprstavke.BrStavke, mprstavke.idartikla, mprstavke.nc, mprstavke.kolicina, mprstavke.Ambalaza,  mprstavke.mpc, mprstavke.popust pop_s, " & vbLf & _
"mprporezi.stopa pdv, null pp " & vbLf & _
"from mprstavke left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf & _
"where  mprporezi.VrstaPoreza =0 or mprporezi.vrstaporeza is null " & vbLf & _
"union all " & vbLf & _
"select mprglava.id, mprstavke.BrStavke, idartikla, nc, kolicina, mprstavke.ambalaza, mpc, mprstavke.popust pop_s, " & vbLf & _
"null pdv, mprporezi.stopa pp " & vbLf & _
"from mprglava inner join mprstavke on mprglava.id=mprstavke.id " & vbLf & _
"left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf & _
"where  mprporezi.VrstaPoreza =1 or mprporezi.vrstaporeza is null ) podaci " & vbLf & _
"group by id,brstavke ) stavke " & vbLf & _
"left join " & vbLf & _
"--placanja ok " & vbLf & _
"(select pl.id, idplacanja, vrsta, case when uk_racun=0 then 1 else izn/uk_racun end omjer " & vbLf & _
"from " & vbLf & _
"(select uk.id, uk.IDPlacanja , vrsteplacanja.Vrsta ,  sum(uk.iznos) izn " & vbLf & _
"from mprplacanja uk inner join vrsteplacanja " & vbLf & _
"on uk.IDPlacanja = vrsteplacanja.ID " & vbLf & _
"group by uk.id, uk.idplacanja, vrsteplacanja.vrsta) pl " & vbLf & _
"inner join " & vbLf & _
"(select id, sum(iznos) uk_racun from mprplacanja group by id) uk " & vbLf & _
"on pl.id = uk.id  ) placanja " & vbLf & _
"on stavke.ID = placanja.id " & vbLf & _
") stavke_porezi_placanja " & vbLf & _
"on mprglava.id = stavke_porezi_placanja.id " & vbLf & _
"where (mprglava.mt=@mt or @mt=-1) " & vbLf & _
"and (mprglava.Kasa = @kasa or @kasa=-1) " & vbLf & _
"and (mprglava.sank = @sank or @sank=-1) " & vbLf & _
"and (vrsta_placanja <> 2 or @bez_repke = 0) " & vbLf & _
"and ((@z=-1 and mprglava.datum between @datum_od and @datum_do) or (z=@z and godina= DATEPART(yyyy,@datum_od))) " & vbLf & _
"order by id , brstavke " & vbLf & _
"end " & vbLf & _
"else " & vbLf & _
"begin " & vbLf & _
"if OBJECT_ID('tempdb..#tmp1') is not null drop table #tmp1 " & vbLf & _
"select racunig.id, CAST(FLOOR(CAST(racunig.Datum AS FLOAT )) AS DATETIME) as Datum, " & vbLf & _
"case when @kasa=-1 then 0 else racunig.z end z, " & vbLf & _
"stavke_porezi_placanja.BrStavke, stavke_porezi_placanja.idartikla ,stavke_porezi_placanja.kolicina , " & vbLf & _
"stavke_porezi_placanja.ambalaza, stavke_porezi_placanja.mpc ,stavke_porezi_placanja.nc ,stavke_porezi_placanja.pdv , " & vbLf & _
"stavke_porezi_placanja.pp , racunig.Popust pop_g, stavke_porezi_placanja.pop_s, " & vbLf & _
"stavke_porezi_placanja.vrsta_placanja, stavke_porezi_placanja.id_placanja, racunig.BezPoreza " & vbLf & _
"into #tmp1 " & vbLf & _
"from " & vbLf & _
"racunig inner join " & vbLf & _
"( " & vbLf & _
"-- join stavaka, poreza i placanja: " & vbLf & _
"select " & vbLf & _
"stavke.id, stavke.brstavke, stavke.idartikla, stavke.nc, case when placanja.omjer is null then stavke.kolicina else stavke.kolicina * placanja.omjer end kolicina, stavke.ambalaza, stavke.mpc, stavke.pop_s, stavke.pdv, stavke.pp, " & vbLf & _
"placanja.IDPlacanja id_placanja ,placanja.Vrsta as vrsta_placanja " & vbLf & _
"from " & vbLf & _
"--stavke i porezi po stavkama " & vbLf & _
"(select podaci.id, podaci.brstavke, max(idartikla) idartikla, max(nc) nc, max(kolicina) kolicina, max(Ambalaza) ambalaza,  max(mpc) mpc, max(pop_s) pop_s, " & vbLf & _
"max(pdv) pdv, max(pp) pp " & vbLf & _
"from " & vbLf & _
"(select racunis.id, racunis.BrStavke, racunis.idartikla, racunis.nc, racunis.kolicina, racunis.Ambalaza,  racunis.mpc, racunis.popust pop_s, " & vbLf & _
"racuniporezi.stopa pdv, null pp " & vbLf & _
"from racunis left join racuniporezi on racunis.id=racuniporezi.id and racunis.BrStavke = racuniporezi.BrStavke " & vbLf & _
"where  racuniporezi.VrstaPoreza =0 or racuniporezi.vrstaporeza is null " & vbLf & _
"union all " & vbLf & _
"select racunig.id, racunis.BrStavke, idartikla, nc, kolicina, racunis.ambalaza, mpc, racunis.popust pop_s, " & vbLf & _
"null pdv, racuniporezi.stopa pp " & vbLf & _
"from racunig inner join racunis on racunig.id=racunis.id " & vbLf & _
"left join racuniporezi on racunis.id=racuniporezi.id and racunis.BrStavke = racuniporezi.BrStavke " & vbLf & _
"where  racuniporezi.VrstaPoreza =1 or racuniporezi.vrstaporeza is null ) podaci " & vbLf & _
"group by id,brstavke ) stavke " & vbLf & _
"left join " & vbLf & _
"--placanja ok " & vbLf & _
"(select pl.id, idplacanja, vrsta, case when uk_racun=0 then 1 else izn/uk_racun end omjer " & vbLf & _
"from " & vbLf & _
"(select uk.id, uk.IDPlacanja , vrsteplacanja.Vrsta ,  sum(uk.iznos) izn " & vbLf & _
"from racunip uk inner join vrsteplacanja " & vbLf & _
"on uk.IDPlacanja = vrsteplacanja.ID " & vbLf & _
"group by uk.id, uk.idplacanja, vrsteplacanja.vrsta) pl " & vbLf & _
"inner join " & vbLf & _
"(select id, sum(iznos) uk_racun from racunip group by id) uk " & vbLf & _
"on pl.id = uk.id  ) placanja " & vbLf & _
"on stavke.ID = placanja.id " & vbLf & _
") stavke_porezi_placanja " & vbLf & _
"on racunig.id = stavke_porezi_placanja.id " & vbLf & _
"where (racunig.mt=@mt or @mt=-1) " & vbLf & _
"and (racunig.Kasa = @kasa or @kasa=-1) " & vbLf & _
"and (racunig.sank = @sank or @sank=-1) " & vbLf & _
"and (vrsta_placanja <> 2 or @bez_repke = 0) " & vbLf & _
"order by id , brstavke " & vbLf & _
"end " & vbLf & _
"if OBJECT_ID('tempdb..#tmp') is not null " & vbLf & _
"select idartikla, max(artikli.naziv) naziv, sum(kolicina) kolicina, sum(kolicina*mpc*(1-pop_g/100)*(1-pop_s/100)) iznos, VrstePlacanja.Naziv placanje " & vbLf & _
"from #tmp " & vbLf & _
"left join artikli on #tmp.idartikla = Artikli.ID " & vbLf & _
"left join VrstePlacanja on #tmp.id_placanja = VrstePlacanja.ID " & vbLf & _
"group by idartikla, VrstePlacanja.Naziv " & vbLf & _
"order by placanje, naziv " & vbLf & _
"else if OBJECT_ID('tempdb..#tmp1') is not null " & vbLf & _
"select idartikla, max(artikli.naziv) naziv, sum(kolicina) kolicina, sum(kolicina*mpc*(1-pop_g/100)*(1-pop_s/100)) iznos , VrstePlacanja.Naziv placanje " & vbLf & _
"from #tmp1 " & vbLf & _
"left join artikli on #tmp1.idartikla = Artikli.ID " & vbLf & _
"left join VrstePlacanja on #tmp1.id_placanja = VrstePlacanja.ID " & vbLf & _
"group by idartikla, VrstePlacanja.Naziv " & vbLf & _
"order by placanje ,naziv " & vbLf & _
"END "

        ' With @z = -1 the first branch filters on the full timestamp between @datum_od and
        ' @datum_do, both ends included. Otherwise it takes receipts with that z whose godina
        ' equals the year of @datum_od, ignoring the date range. The second branch has no date or
        ' z condition. Datum is cut to midnight by flooring its float value, and z is reported as
        ' 0 when @kasa is -1. Receipts without payments appear under a NULL placanje when
        ' @bez_repke is 0. iznos keeps ambalaza in the price, so 1.2 units at mpc 10 with a 10
        ' percent header discount give 10.80.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub



End Module
