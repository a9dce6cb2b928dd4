' Brings the SQL Server schema up to date when the program starts. UpdateBaze shows a busy message
' and reads SmartVerzije to decide whether the long list of schema steps must run. It then runs
' that list if needed, runs a shorter list on every call, rebuilds stored procedures, and stamps
' db_version into SmartVerzije. Every step shares modPCKasa.myConnection and
' modPCKasa.mTransaction. The step helpers shown here check for the object before creating it and
' swallow their own errors, so a rerun is harmless and one failed step does not stop the ones
' after it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.Data.Helpers
Imports DevExpress.Utils.Filtering.Internal
Imports DevExpress.XtraEditors

Partial Module modUpdateBaze
    ''' <summary>
    ''' Schema version written into the DB column of SmartVerzije at the end of each run; with 29
    ''' the statement becomes "update SmartVerzije set DB=29".
    ''' </summary>
    Public db_version As Integer = 29
    ''' <summary>
    ''' pokreni_sve forces the full step list; the version check below can also turn it on. When
    ''' mConnection is given, it replaces modPCKasa.myConnection for every step and stays in place
    ''' after the call returns.
    ''' </summary>
    Sub UpdateBaze(ByVal pokreni_sve As Boolean, Optional ByVal mConnection As SqlConnection = Nothing)


        ' Set only when the executable name starts with one of the two prefixes checked below; for
        ' any other name it stays False and pokreni_sve keeps the caller's value.
        Dim da_li_pokreni_sve As Boolean
        ' Shows the busy message for the whole update. It is cleared by the call in the Finally
        ' block at the end that passes True, even if something here throws.
        modPCKasa.poruka_radim(False, "AŽURIRAM BAZU", "pričekajte...")
        ' The Try covers the whole update so that the Finally at the end always clears the busy
        ' message, whether the steps succeed or not.
        Try
        ' If SmartVerzije has no rows, Rows(0) throws and the exception reaches the caller after
        ' the busy message is cleared.
        Dim podaci = modPCKasa.SelectResult("select * from SmartVerzije", False)



        ' Mid(..., 1, 8) keeps the first eight characters of the upper-cased executable name, so
        ' "SmartPOS.exe" compares as "SMARTPOS" and takes this branch.
        If Mid(modPCKasa.myEXEname.ToUpper, 1, 8) = "SMARTPOS" Then
            ' The leading number of SP is converted. For example, "9…" gives 9, which is
            ' below 11, so the full set runs.
            da_li_pokreni_sve = (Val(podaci.Rows(0).Item("SP")) < 11) Or pokreni_sve
            ' Writing the result back into pokreni_sve is what the If below and
            ' KreirajSQLProcedure actually read; da_li_pokreni_sve is only the intermediate value.
            If da_li_pokreni_sve Then pokreni_sve = True

        ElseIf Mid(modPCKasa.myEXEname.ToUpper, 1, 8) = "SMARTOFF" Then
            ' Same test for the other executable, against the SO column with a threshold of 8. For
            ' example, SO of "8" gives 8, which is not below 8, so only the caller's flag decides.
            da_li_pokreni_sve = (Val(podaci.Rows(0).Item("SO")) < 8) Or pokreni_sve

            If da_li_pokreni_sve Then pokreni_sve = True

        End If

        Dim myNewCommand As String = ""
        Dim SelCMD As New SqlClient.SqlCommand("", myConnection, modPCKasa.mTransaction)
        ' A CommandTimeout of 0 lets the command run with no time limit, because schema changes on
        ' large tables can be slow.
        SelCMD.CommandTimeout = 0

        ' Done before any step runs, so every helper below receives the caller's connection
        ' through modPCKasa.myConnection.
        If Not IsNothing(mConnection) Then
            modPCKasa.myConnection = mConnection

        End If

        ' Runs only for a forced update or an old version stamp. The steps run one after another
        ' on the same connection and transaction, in the order listed. A step that belongs only to
        ' full updates goes in this block; one that must run at every start goes in the list after
        ' End If.
        If pokreni_sve Then


            '******** START OF BODY  *************************************
            KreiranjePregleda(modPCKasa.myConnection)
            Pregledi(modPCKasa.myConnection)
            Artikli_Identifikatori(modPCKasa.myConnection)
            Artikli_NoviPorez(modPCKasa.myConnection)
            Artikli_Napomena(modPCKasa.myConnection)
            RacuniIdentifikatori(modPCKasa.myConnection)
            UdaljeneKonekcije(modPCKasa.myConnection)
            GastroDat(modPCKasa.myConnection)
            OtvorenaCijena(modPCKasa.myConnection)
            SmartVerzije(modPCKasa.myConnection)
            MT_Footer(modPCKasa.myConnection)
            UreIrePlacanja_VrstaDokumenta(modPCKasa.myConnection)
            DirektnaKomunikacija(modPCKasa.myConnection)
            Loyality_Promet(modPCKasa.myConnection)
            PlacanjaIndexi(modPCKasa.myConnection)
            LoyalityCardBodovi(modPCKasa.myConnection)
            PovratPoreza(modPCKasa.myConnection)
            IbanSwift(modPCKasa.myConnection)
            LoyalityGratis(modPCKasa.myConnection)
            PPDA_NE(modPCKasa.myConnection)
            OdjavaKonsignacijeProdaja(modPCKasa.myConnection)
            DatumOtkljUserOtkljProizvodnja(modPCKasa.myConnection)
            ZapisnikRucnoKreiran(modPCKasa.myConnection)
            PrikazStolova(modPCKasa.myConnection)
            Hotel_TuristSoft(modPCKasa.myConnection)
            StoloviNaziv(modPCKasa.myConnection)
            AdresarEvidencijskiVanjskiID(modPCKasa.myConnection)
            ArtikliTrgovina_proizvodjacitd(modPCKasa.myConnection)
            BrisiArtikliNapomena(modPCKasa.myConnection)
            Fiskal_1(modPCKasa.myConnection)
            BrisiOdlazakUMInus(modPCKasa.myConnection)
            Fiskal_2(modPCKasa.myConnection)
            Fiskal_3(modPCKasa.myConnection)
            BrisiNaselje(modPCKasa.myConnection)
            Fiskal_4(modPCKasa.myConnection)
            Fiskal_5(modPCKasa.myConnection)
            DatumOdjaveProdaje(modPCKasa.myConnection)
            InventuraUskl(modPCKasa.myConnection)
            SmartCommStatus_1(modPCKasa.myConnection)
            SmartCommStatus_2(modPCKasa.myConnection)
            ConfigVerzijaBaze(modPCKasa.myConnection)
            Polog(modPCKasa.myConnection)
            InventuraSkladistaZaliha(modPCKasa.myConnection)
            ArtikliPlaviDizelLozUlje(modPCKasa.myConnection)
            AdresarEvidencijski_1(modPCKasa.myConnection)
            SatiRadaIOdmoraOperatera(modPCKasa.myConnection)
            ArtikliPorez2(modPCKasa.myConnection)
            RacuniNazivStola(modPCKasa.myConnection)
            Podsankovi(modPCKasa.myConnection)
            ZaduzenjeSanka(modPCKasa.myConnection)
            OtvoreniOpisArtikla(modPCKasa.myConnection)
            MT_OstaliTipovi(modPCKasa.myConnection)
            InventuraSanka(modPCKasa.myConnection)
            ZatvaranjePoslovnogProstora(modPCKasa.myConnection)
            VrstePlacanja_SlanjeUPU(modPCKasa.myConnection)
            Racuni_USUSPDV(modPCKasa.myConnection)
            Racuni_UkIznos(modPCKasa.myConnection)
            StanjeSankovaKnjigStanje(modPCKasa.myConnection)
            RezervacijeFrizeri(modPCKasa.myConnection)
            PrijavaMTOpisRadnoVrijeme(modPCKasa.myConnection)
            Hotel_1(modPCKasa.myConnection)
            VrstePlacanja_Konto(modPCKasa.myConnection)
            NazivMTCjenici(modPCKasa.myConnection)
            PrijavaOdjavaDjelatnika(modPCKasa.myConnection)
            PrimkePretPorez(modPCKasa.myConnection)
            NarudzbeTel(modPCKasa.myConnection)
            AdresarDostava(modPCKasa.myConnection)
            StoloviNazivAdresarDostava(modPCKasa.myConnection)
            Brojcanik(modPCKasa.myConnection)
            NarudzbeTel_IDPoziva(modPCKasa.myConnection)
            StoloviNazivIDPoziva(modPCKasa.myConnection)
            RAWIspis(modPCKasa.myConnection)
            AdresarEvidencijski_Kupac(modPCKasa.myConnection)
            LoyalityRucniOdabir(modPCKasa.myConnection)
            OtvaranjeStolova(modPCKasa.myConnection)
            PrimkeG_DatumDospijecaRacuna(modPCKasa.myConnection)
            Config_iban_swift(modPCKasa.myConnection)
            ConfigR12(modPCKasa.myConnection)
            KasaFiscalPhone(modPCKasa.myConnection)
            NarucivanjeInfokom(modPCKasa.myConnection)
            IPoruke(modPCKasa.myConnection)
            MTPopusti(modPCKasa.myConnection)
            StolLock(modPCKasa.myConnection)
            FunkTipkeGrupe(modPCKasa.myConnection)
            FiskalPhoneID(modPCKasa.myConnection)
            SmartHotel(modPCKasa.myConnection)
            MT_PodaciORegi(modPCKasa.myConnection)
            LogoNaDokumentima(modPCKasa.myConnection)
            PDVOslobodjenja(modPCKasa.myConnection)
            InventuraSankova_1(modPCKasa.myConnection)
            PreglediVK(modPCKasa.myConnection)
            VanjskaKnjizenja2(modPCKasa.myConnection)
            InventuraSankSKase(modPCKasa.myConnection)
            InventuraSankSKase2(modPCKasa.myConnection)
            RacuniGMPRGlava_Orderman(modPCKasa.myConnection)
            KalkulacijaProizvodnaMPC(modPCKasa.myConnection)
            Artikli_RadarPCode(modPCKasa.myConnection)
            VanjskaKnjizenja3(modPCKasa.myConnection)
            AdresarHotel_5(modPCKasa.myConnection)
            IDArtiklaStvarniProizvodnja(modPCKasa.myConnection)
            DeviznaUGOPrimka(modPCKasa.myConnection)
            KalkulacijaS_MPC2(modPCKasa.myConnection)
            PeriodicniIzv_KreiranjeIndexa(modPCKasa.myConnection)
            LoyalityPrometG_SmartCommStatus(modPCKasa.myConnection)
            Novcanik(modPCKasa.myConnection)
            UdaljeneKonekcije_Config_IDDB(modPCKasa.myConnection)
            MPRPorezi_Index(modPCKasa.myConnection)
            MT_CjenikLokalno(modPCKasa.myConnection)
            Racuni_OperaterFakturirao(modPCKasa.myConnection)
            StopaPDV_PP_Racuni(modPCKasa.myConnection)
            ArtikliSlika2ndDisplay(modPCKasa.myConnection)
            Config_grad_ispostava_podrucniured(modPCKasa.myConnection)
            Gajbe(modPCKasa.myConnection)
            Narudzbe_RBNar(modPCKasa.myConnection)
            Kupac2_ObavezanOdabirKupcaKodProdajeArtikla(modPCKasa.myConnection)
            Adresar2(modPCKasa.myConnection)
            PostaviGASTROBIT(modPCKasa.myConnection)
            PodsankoviArtikli(modPCKasa.myConnection)
            ZaduzenjeSanka_Uskladjenje(modPCKasa.myConnection)
            UskladjenjeSankova_tbl(modPCKasa.myConnection)
            Config_VrstaNC(modPCKasa.myConnection)
            Config_StanjeArtikala(modPCKasa.myConnection)
            Adresar2_DatumIzmjene(modPCKasa.myConnection)
            LOG_gluposti(modPCKasa.myConnection)
            Config_HHJaciOdAkcije(modPCKasa.myConnection)
            Racuni_IDOperStorno(modPCKasa.myConnection)
            Adresar_AdresarEvidencijski_PTT(modPCKasa.myConnection)
            KasaOpcije(modPCKasa.myConnection)
            RacuniK(modPCKasa.myConnection)
            Operateri_VIPStol(modPCKasa.myConnection)
            Artikli_MiniBar(modPCKasa.myConnection)
            PredefiniranePoruke_OtvStola(modPCKasa.myConnection)
            RacuniS_11Gratis(modPCKasa.myConnection)
            LoyalityDodatniPopust(modPCKasa.myConnection)
            GUIDDB(modPCKasa.myConnection)
            PoreziPDV_PP(modPCKasa.myConnection)
            PovezanaPoduzeca(modPCKasa.myConnection)
            UdaljeneKonekcije_Naziv(modPCKasa.myConnection)
            Artikli_Drzave(modPCKasa.myConnection)
            PoreziPDV_Drzave(modPCKasa.myConnection)
            Sastav_Drzava(modPCKasa.myConnection)
            Config_PovezanaPoduzeca(modPCKasa.myConnection)
            KalkulacijeS_Drzave(modPCKasa.myConnection)
            Isporuke(modPCKasa.myConnection)
            KalkulacijeG_Tecaj(modPCKasa.myConnection)
            SastavDrzave(modPCKasa.myConnection)
            ArtikliTemplate(modPCKasa.myConnection)
            ArtikliTemplate_drzave(modPCKasa.myConnection)
            PoreziPDV_Mapiranje(modPCKasa.myConnection)
            VPRacuniOslobodjenja(modPCKasa.myConnection)
            VrstePlacanja_MultiPlusCard(modPCKasa.myConnection)
            MenuMinMax(modPCKasa.myConnection)
            VPRacuniIsporuke(modPCKasa.myConnection)
            Popust(modPCKasa.myConnection)
            PovezanaPoduzecaConn2(modPCKasa.myConnection)
            MT_Email(modPCKasa.myConnection)
            PovezanaPoduzeca2(modPCKasa.myConnection)
            CjenikOdjeliSortiranje(modPCKasa.myConnection)
            RazloziStornoRacuna(modPCKasa.myConnection)
            KreirajIndexMprnorm(modPCKasa.myConnection)
            SO_PosPrinter(modPCKasa.myConnection)
            RacuniPDV2(modPCKasa.myConnection)
            ConfigDevizniRac_Devize(modPCKasa.myConnection)
            EORI_Adresar_Config(modPCKasa.myConnection)
            MPRFakturaTekst_Kolicina(modPCKasa.myConnection)
            Email_Config_MT(modPCKasa.myConnection)
            BrisiGlavnaDB_MTDozvole(modPCKasa.myConnection)
            Artikli_DobavljaciMAP(modPCKasa.myConnection)
            MT_DobavljacMAP(modPCKasa.myConnection)
            VanjskiInterface_Templ(modPCKasa.myConnection)
            MT_VanjskiInterface(modPCKasa.myConnection)
            VI_dok_glava(modPCKasa.myConnection)
            VI_dok_stavke(modPCKasa.myConnection)
            Admin_VanjskiInterface_Templ(modPCKasa.myConnection)
            DBGlavna(modPCKasa.myConnection)
            Dozvole_Dok_MT(modPCKasa.myConnection)
            UdaljeneKonekcije_MTGlavnaDB(modPCKasa.myConnection)
            Config_UplateIsplate(modPCKasa.myConnection)
            UplataIsplata(modPCKasa.myConnection)
            ZadnjaPromjena(modPCKasa.myConnection)
            SyncStatus(modPCKasa.myConnection)
            SyncStatus_MT(modPCKasa.myConnection)
            mt_dobavljacmap_2(modPCKasa.myConnection)
            mprglava_MTFakture(modPCKasa.myConnection)
            Narudzbe(modPCKasa.myConnection)
            Config_NaleznaPU(modPCKasa.myConnection)
            MT_SifraOpcinaGrad(modPCKasa.myConnection)
            OtpremnicaN(modPCKasa.myConnection)
            VPRNorm(modPCKasa.myConnection)
            VPRStavke_OtpremnicaS_DodanSas(modPCKasa.myConnection)
            RacuniS_MPRStavke(modPCKasa.myConnection)
            Narudzbe_NarudzbeCook(modPCKasa.myConnection)
            StoloviNaziv_DEF(modPCKasa.myConnection)
            Config_Mjesto_KucniBroj(modPCKasa.myConnection)
            InventuraG_AzurirajPripremu(modPCKasa.myConnection)
            PlanStolovaSlike_Lock_Ponuda(modPCKasa.myConnection)
            PlanStolovaS_Predracun(modPCKasa.myConnection)
            Sortiranje_Boja(modPCKasa.myConnection)
            RacuniBrStavkeVeza(modPCKasa.myConnection)
            MalaPorcija(modPCKasa.myConnection)
            MPRGLAVA_MTGFAK(modPCKasa.myConnection)
            Racuni_MPR_BIH_TrgArtikl(modPCKasa.myConnection)
            Opcija_UdioJMJNaTRGPrimci(modPCKasa.myConnection)
            Kalo(modPCKasa.myConnection)
            MT_UgovorSPU_PP_XML(modPCKasa.myConnection)
            Kase_InternaBlagajna(modPCKasa.myConnection)
            Prepaid_Uplata_Naplata(modPCKasa.myConnection)
            PoreziPDV_Neoporezivo(modPCKasa.myConnection)
            VPRGlava_OtpremnicaG(modPCKasa.myConnection)
            MinKolicine(modPCKasa.myConnection)
            ADCent_Slike(modPCKasa.myConnection)
            Artikli_Prepaid(modPCKasa.myConnection)
            Artikli_Narudzbe_ZendalioCombo(modPCKasa.myConnection)
            VPRGLAVA_IDStornoRacuna(modPCKasa.myConnection)
            VPRGLAVA_Auto(modPCKasa.myConnection)
            OrdermanTemplates(modPCKasa.myConnection)
            SmartPrint_tablica(modPCKasa.myConnection)
            SmartPrimke_tablica(modPCKasa.myConnection)
            NarudzbeDashef(modPCKasa.myConnection)
            Racuni_ADCent(modPCKasa.myConnection)
            MSGlava_zadnjiPromet(modPCKasa.myConnection)
            UpdateDrzaveJezici(modPCKasa.myConnection)
            Loy_card_dodatci(modPCKasa.myConnection)
            LoyCardHistory(modPCKasa.myConnection)
            LoyKorisnici(modPCKasa.myConnection)
            ArtikliBON(modPCKasa.myConnection)
            AzurirajLoyKorisnici(modPCKasa.myConnection)
            Racuni_SmartSRVStatus(modPCKasa.myConnection)
            ArtikliPOVRAT(modPCKasa.myConnection)
            Artikli_IspisBonova(modPCKasa.myConnection)
            Config_SmartSRV(modPCKasa.myConnection)
            AdresarEvidencijski_Aktivno(modPCKasa.myConnection)
            LoyPromet_SmartSRVStatus(modPCKasa.myConnection)
            LoyPromet_LoyAuthorCode(modPCKasa.myConnection)
            Artikli_Azbar(modPCKasa.myConnection)
            AzbarSN(modPCKasa.myConnection)
            AzbarSZ(modPCKasa.myConnection)
            Odjeli_BrzeTipke(modPCKasa.myConnection)
            OdjeliBrzeTipke(modPCKasa.myConnection)
            VPRNorm_OtpremnicaN_Kolicina(modPCKasa.myConnection)
            MT_FiskalizacijaSLO(modPCKasa.myConnection)
            Update_MT_FiskalnaOznaka(modPCKasa.myConnection)
            boja_teksta_brze_tipke(modPCKasa.myConnection)
            broj_osoba(modPCKasa.myConnection)
            ArtikliOpasnaTvar(modPCKasa.myConnection)
            OperateriBrojDozvole(modPCKasa.myConnection)
            THOR_errorlog(modPCKasa.myConnection)
            VrstePlacanja_KontaMT(modPCKasa.myConnection)
            artikli_dodatno_obavezna_registracija_medija(modPCKasa.myConnection)
            vrste_placanja_naknadno_fakturiranje(modPCKasa.myConnection)
            FinTroskovi(modPCKasa.myConnection)
            artikli_dodatno_fintrosak(modPCKasa.myConnection)
            OtpisG_donacija(modPCKasa.myConnection)
            Config_Servisi(modPCKasa.myConnection)
            POSPrinteri_ZnakovaUreduSlip(modPCKasa.myConnection)
            POSPrinteri_FeedSlipHeader_AddExtraRowsOn_n_Page(modPCKasa.myConnection)
            VPRGLAVA_IDStornoRacuna(modPCKasa.myConnection)
            Racuni_AuthCode(modPCKasa.myConnection)
            Dostava_PlanStolovaG(modPCKasa.myConnection)
            artikli_dodatno_multiplikator_kolicine(modPCKasa.myConnection)
            vrste_placanja_moj_caffe_voucher(modPCKasa.myConnection)
            MenuDesignerPriprema(modPCKasa.myConnection)
            NormGS(modPCKasa.myConnection)
            UpdNormGS(modPCKasa.myConnection)
            MenuDesignerPriprema_aktivirano(modPCKasa.myConnection)
            app_opcije(modPCKasa.myConnection)
            images(modPCKasa.myConnection)
            artikli_dodatno_gantner(modPCKasa.myConnection)
            gantner_narudzbe(modPCKasa.myConnection)
            Cjenik_podbroj(modPCKasa.myConnection)
            narudzbe_racuni_gantner_id(modPCKasa.myConnection)
            Prepaid_AuthCode(modPCKasa.myConnection)
            operateri_oib_ctrl(modPCKasa.myConnection)
            narudzbe_podstol(modPCKasa.myConnection)
            Lunch_Nadogradnja(modPCKasa.myConnection)
            MOL_Neuspjesno_Poslani_Br_RN(modPCKasa.myConnection)
            MPRGlava_Nadogradnja_za_MOL(modPCKasa.myConnection)
            RacuniG_Nadogradnja_za_MOL(modPCKasa.myConnection)
            Narudzbe_mm(modPCKasa.myConnection)
            izdatnice(modPCKasa.myConnection)
            user_brisanja_narudzbecook(modPCKasa.myConnection)
            uplate_utrska(modPCKasa.myConnection)
            porezi_pdv_aktivno(modPCKasa.myConnection)
            config_msg_helpdesk(modPCKasa.myConnection)
            MPR_Kopije(modPCKasa.myConnection)

        End If

        ' Everything from here to the procedure rebuild runs on every call, whatever the version
        ' check found. These steps are repeated at each start, so each one has to check before it
        ' creates or alters anything, as the helpers in this file do.
        _izdatnice(modPCKasa.myConnection)
        ' Also called inside the full block, so on a full update it runs twice. It has to cope
        ' with the objects already existing on the second call.
        user_brisanja_narudzbecook(modPCKasa.myConnection) ''2019-05-06
        _funkTipke_9_14(modPCKasa.myConnection)
        _artikli_dodatno_ambalaza(modPCKasa.myConnection)
        _ambalaza_inventar(modPCKasa.myConnection)

        _podstolovi_naziv(modPCKasa.myConnection)
        FiskalniPrinteri(modPCKasa.myConnection)
        narudzbe_popusti(modPCKasa.myConnection)
        _add_unique_id(modPCKasa.myConnection)
        _spajanje_artikala(modPCKasa.myConnection)
        _slip_template(modPCKasa.myConnection)
        _narudzbe_fld_za_naplatu(modPCKasa.myConnection)
        _funkcija_csv2table(modPCKasa.myConnection)
        _konzumacija_personala(modPCKasa.myConnection)
        _poslano_u_thorfin_blagajnu(modPCKasa.myConnection)
        _sifra_vidljiva_samo_operateru(modPCKasa.myConnection)
        _nenaplaceni_racuni(modPCKasa.myConnection)

        _grupe_konta_thorfin(modPCKasa.myConnection)
        _omanfax_u_nvarchar(modPCKasa.myConnection)
        _pansionska_prehrana_na_artiklu(modPCKasa.myConnection)
        _upozori_na_promjenu_nc(modPCKasa.myConnection)
        _MPRGlava_Nadogradnja_za_statistiku(modPCKasa.myConnection)
        _broj_osoba_u_racunima(modPCKasa.myConnection)
        _iznos_racuna_mprglava_i_racuniG(modPCKasa.myConnection)
        _narudzbe_stol_old(modPCKasa.myConnection)
        ' Creates app_config. It must stay before _dodaj_nove_opcije below, which inserts into
        ' that table.
        _app_config(modPCKasa.myConnection)
        _cjenik_kupci_dobavljaci(modPCKasa.myConnection)

        _vrste_izdatnica(modPCKasa.myConnection)
        NarudzbeMalaPorcija(modPCKasa.myConnection)
        _indexi(modPCKasa.myConnection)
        ' Adds a default option row for the active connection; it relies on app_config existing by
        ' this point.
        _dodaj_nove_opcije(modPCKasa.myConnection)
        ' Option defaults kept in another module, run on the same shared connection.
        SmartPOS.modUpdate_opcijeSOSP.OpcijeSOSP(modPCKasa.myConnection)

        _obrisi_HOT_tablice(modPCKasa.myConnection)

        ' Procedure creation has its own Try so that a failure shows a message but does not skip
        ' the version stamp below. pokreni_sve passes on whether this run was a full update.
        Try
            modSQLProcedure.KreirajSQLProcedure(pokreni_sve)

        Catch eGeneral As System.Exception
            ' The only visible error report in the whole update. Failures in the other steps are
            ' silent, apart from an exception leaving the version lookup above.
            DevExpress.XtraEditors.XtraMessageBox.Show("Err: mod_sql_procedures", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

        Try
            ' Has no WHERE clause, so it sets DB on every row of SmartVerzije. Any error is
            ' ignored, and the version stamp then stays at its old value.
            Dim cmd_verzije As New SqlCommand("update SmartVerzije set DB=" & db_version, myConnection, mTransaction)
            cmd_verzije.ExecuteNonQuery()

        Catch ex As Exception : End Try

        Finally
        ' Passing True clears the busy message shown at the start. DoEvents lets the form repaint
        ' before control returns to the caller.
        modPCKasa.poruka_radim(True, "", "")
        Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the MprGlava_Z index on MprGlava(Z) once. IndexProperty returns NULL while the index is
    ''' missing, so CREATE INDEX runs only on the first call.
    ''' </summary>
    Private Sub _indexi(Optional ByVal myconnection As SqlClient.SqlConnection = Nothing)
        Dim SelCMD As New SqlClient.SqlCommand("", myconnection, modPCKasa.mTransaction)
        Dim myNewCommand As String = ""


        Try
            ' If MprGlava does not exist, Object_Id is NULL, so IndexProperty is NULL too. CREATE
            ' INDEX then fails, and the empty Catch absorbs the error.
            myNewCommand = "If IndexProperty(Object_Id('MprGlava'), 'MprGlava_Z', 'IndexId') Is Null " & vbLf &
                           "begin " & vbLf &
                           "CREATE INDEX MprGlava_Z ON MprGlava (Z) " & vbLf &
                           "end "

            SelCMD.CommandText = myNewCommand
            SelCMD.ExecuteNonQuery()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Creates the vrste_izdatnica lookup table and adds the vrsta_izdatnice column to IzdatniceG.
    ''' The two parts sit in separate Try blocks, so the column is still attempted when the table
    ''' creation fails.
    ''' </summary>
    Private Sub _vrste_izdatnica(Optional ByVal myconnection As SqlClient.SqlConnection = Nothing)
        Dim SelCMD As New SqlClient.SqlCommand("", myconnection, modPCKasa.mTransaction)

        Try
            ' The INFORMATION_SCHEMA check matches on table name only, in any schema; a table with
            ' this name anywhere skips the CREATE.
            Dim strSQL As String =
                "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'vrste_izdatnica') " & vbLf &
                "CREATE TABLE [dbo].[vrste_izdatnica]( " & vbLf &
                "[id_vrste] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                "[naziv_vrste] [nvarchar](100) NULL, " & vbLf &
                "CONSTRAINT [PK_vrste_izdatnica] PRIMARY KEY CLUSTERED " & vbLf &
                "( " & vbLf &
                "[id_vrste] ASC " & vbLf &
                ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf &
                ") ON [PRIMARY] "

            SelCMD.CommandText = strSQL
            SelCMD.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try

            Try
                ' Because the new column is NOT NULL with DEFAULT -1, SQL Server fills -1 into
                ' every existing IzdatniceG row. Without the default, adding the column to a table
                ' that already has rows would fail.
                Dim strSQL As String =
                    "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'vrsta_izdatnice')  " &
                    "ALTER TABLE IzdatniceG ADD vrsta_izdatnice INT NOT NULL DEFAULT -1 "

                SelCMD.CommandText = strSQL
                SelCMD.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Seeds the OBAVEZNA_UGOVORENA_CIJENA option with the value '0' for the active connection, but
    ''' only when that connection has no row for the option yet. Values set earlier are never
    ''' overwritten.
    ''' </summary>
    Private Sub _dodaj_nove_opcije(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SelCMD As New SqlClient.SqlCommand("", myConnection, modPCKasa.mTransaction)

        Try
            ' @id_konekcije appears twice in the text but is added once; SqlClient binds a named
            ' parameter wherever it appears. The value is stored as text in vrijednost_char.
            strSQL = "if not exists (select * from app_config where id_konekcije=@id_konekcije" & " and naziv_opcije='OBAVEZNA_UGOVORENA_CIJENA') " &
                     " insert into app_config (id_konekcije,naziv_opcije,vrijednost_char) values (@id_konekcije" & ",'OBAVEZNA_UGOVORENA_CIJENA','0')"
            SelCMD.CommandText = strSQL
            ' The row is keyed by modPCKasa.IDAktivneKonekcije, so each connection id gets its own
            ' copy of the option.
            SelCMD.Parameters.AddWithValue("@id_konekcije", modPCKasa.IDAktivneKonekcije)
            SelCMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates cjenik_kupci_dobavljaci with gg_uid and gg_status defaults. The table holds partner
    ''' and article prices with validity dates.
    ''' </summary>
    Private Sub _cjenik_kupci_dobavljaci(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim SelCMD As New SqlClient.SqlCommand("", myConnection, modPCKasa.mTransaction)
        SelCMD.CommandTimeout = 0


        Try
            ' BEGIN/END ties the two ALTER statements to the CREATE. Without it they would run on
            ' every call and fail, because the named default constraints would already exist.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'cjenik_kupci_dobavljaci') " & vbLf &
                     "BEGIN " & vbLf &
                     "CREATE TABLE [dbo].[cjenik_kupci_dobavljaci]( " & vbLf &
                     "[id] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                     "[ulazne_cijene] [int] NULL, " & vbLf &
                     "[mt] [nchar](10) NULL, " & vbLf &
                     "[id_partnera] [bigint] NULL, " & vbLf &
                     "[id_artikla] [bigint] NULL, " & vbLf &
                     "[fakturna_cijena] [numeric](18, 2) NULL, " & vbLf &
                     "[rabat] [numeric](18, 2) NULL, " & vbLf &
                     "[cijena] [numeric](18, 5) NULL, " & vbLf &
                     "[vrijedi_od] [datetime] NULL, " & vbLf &
                     "[vrijedi_do] [datetime] NULL, " & vbLf &
                     "[gg_uid] [uniqueidentifier] NOT NULL, " & vbLf &
                     "[gg_status] [int] NOT NULL, " & vbLf &
                     "CONSTRAINT [PK_cjenik_kupci_dobavljaci] PRIMARY KEY CLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[id] ASC " & vbLf &
                     ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf &
                     ") ON [PRIMARY] " & vbLf &
                     "ALTER TABLE [dbo].[cjenik_kupci_dobavljaci] ADD  CONSTRAINT [DF__cjenik_do__gg_ui__4340AE97]  DEFAULT (newsequentialid()) FOR [gg_uid] " & vbLf &
                     "ALTER TABLE [dbo].[cjenik_kupci_dobavljaci] ADD  CONSTRAINT [DF__cjenik_do__gg_st__4434D2D0]  DEFAULT ((0)) FOR [gg_status] " & vbLf &
                     "END"
            SelCMD.CommandText = strSQL
            SelCMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates app_config as a keyless table of connection id, option name and value. Rows are
    ''' looked up by id_konekcije plus naziv_opcije, as _dodaj_nove_opcije does.
    ''' </summary>
    Private Sub _app_config(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim SelCMD As New SqlClient.SqlCommand("", myConnection, modPCKasa.mTransaction)
        SelCMD.CommandTimeout = 0


        Try
            Try
                ' No BEGIN/END is needed here, because a single CREATE statement follows the IF.
                strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'app_config') " &
                         "CREATE TABLE [dbo].[app_config]( " & vbLf &
                         "[id_konekcije] [int] NULL, " & vbLf &
                         "[naziv_opcije] [nvarchar](max) NULL, " & vbLf &
                         "[vrijednost_char] [nvarchar](max) NULL " & vbLf &
                         ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

                SelCMD.CommandText = strSQL
                SelCMD.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub


End Module
