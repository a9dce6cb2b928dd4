Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property KREIRAM_POČETNO_STANJE_ZA() As String
            Get
                Return ResourceManager.GetString("KREIRAM_POČETNO_STANJE_ZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KREIRANJE_POVRATA() As String
            Get
                Return ResourceManager.GetString("KREIRANJE_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KREIRANJE_POČETNOG_STANJA() As String
            Get
                Return ResourceManager.GetString("KREIRANJE_POČETNOG_STANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KREIRANJE_POČETNOG_STANJA_ZA() As String
            Get
                Return ResourceManager.GetString("KREIRANJE_POČETNOG_STANJA_ZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRIVA_KARTICA() As String
            Get
                Return ResourceManager.GetString("KRIVA_KARTICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRIVI_UNOS() As String
            Get
                Return ResourceManager.GetString("KRIVI_UNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRIVI_UNOS_TEKSTA() As String
            Get
                Return ResourceManager.GetString("KRIVI_UNOS_TEKSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRIVO_JE_DEFINIRAN_TERMINAL_ID() As String
            Get
                Return ResourceManager.GetString("KRIVO_JE_DEFINIRAN_TERMINAL_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRIVO_JE_DEFINIRAN_TERMINAL_ID0() As String
            Get
                Return ResourceManager.GetString("KRIVO_JE_DEFINIRAN_TERMINAL_ID0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KUNZUMACIJE_HOTEL() As String
            Get
                Return ResourceManager.GetString("KUNZUMACIJE_HOTEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kupac() As String
            Get
                Return ResourceManager.GetString("Kupac", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kupac0() As String
            Get
                Return ResourceManager.GetString("Kupac0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kupac1() As String
            Get
                Return ResourceManager.GetString("Kupac1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kupac2() As String
            Get
                Return ResourceManager.GetString("Kupac2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kupac_dobavljač() As String
            Get
                Return ResourceManager.GetString("Kupac_dobavljač", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KUĆNI_BROJ() As String
            Get
                Return ResourceManager.GetString("KUĆNI_BROJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LADICA() As String
            Get
                Return ResourceManager.GetString("LADICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LAYOUT_SmartTable() As String
            Get
                Return ResourceManager.GetString("LAYOUT_SmartTable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Licenca() As String
            Get
                Return ResourceManager.GetString("Licenca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LICENCA_VRIJEDI_JOŠ() As String
            Get
                Return ResourceManager.GetString("LICENCA_VRIJEDI_JOŠ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LOCK() As String
            Get
                Return ResourceManager.GetString("LOCK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lockaj() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lockaj", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logic_not() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logic_not", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_mali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_mali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_mali_transp1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_mali_transp1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LOYALITY() As String
            Get
                Return ResourceManager.GetString("LOYALITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LOYALITY_BODOVI() As String
            Get
                Return ResourceManager.GetString("LOYALITY_BODOVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LOYALITY_GRATIS() As String
            Get
                Return ResourceManager.GetString("LOYALITY_GRATIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LOYALITY_KARTICA() As String
            Get
                Return ResourceManager.GetString("LOYALITY_KARTICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property loyalty() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loyalty", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LOZINKA_ZA_KASU() As String
            Get
                Return ResourceManager.GetString("LOZINKA_ZA_KASU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property maestroMali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maestroMali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property magic_wand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("magic_wand", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MALA_PORCIJA() As String
            Get
                Return ResourceManager.GetString("MALA_PORCIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MALOPRODAJNA_KALKULACIJA() As String
            Get
                Return ResourceManager.GetString("MALOPRODAJNA_KALKULACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property master() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("master", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MATIČNI_PODACI_ARTIKLI_UGOSTIT() As String
            Get
                Return ResourceManager.GetString("MATIČNI_PODACI_ARTIKLI_UGOSTIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAX_BROJ_ZNAKOVA_U_REDU_NIJE_P() As String
            Get
                Return ResourceManager.GetString("MAX_BROJ_ZNAKOVA_U_REDU_NIJE_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MB() As String
            Get
                Return ResourceManager.GetString("MB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MB0() As String
            Get
                Return ResourceManager.GetString("MB0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MB1() As String
            Get
                Return ResourceManager.GetString("MB1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Medij_je_već_aktiviran() As String
            Get
                Return ResourceManager.GetString("Medij_je_već_aktiviran", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MENU() As String
            Get
                Return ResourceManager.GetString("MENU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MENU_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("MENU_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUOBRAČUN_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("MEĐUOBRAČUN_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUOBRAČUN_BLAGAJNE_X() As String
            Get
                Return ResourceManager.GetString("MEĐUOBRAČUN_BLAGAJNE_X", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUOBRAČUN_x() As String
            Get
                Return ResourceManager.GetString("MEĐUOBRAČUN_x", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUOBRAČUN_X_SmartPOS_UGO() As String
            Get
                Return ResourceManager.GetString("MEĐUOBRAČUN_X_SmartPOS_UGO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNI_IZLAZ() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNI_IZLAZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNI_IZLAZ_STORNO() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNI_IZLAZ_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNI_ULAZ() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNI_ULAZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNI_ULAZ_KONSIGNACIJ() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNI_ULAZ_KONSIGNACIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNI_ULAZ_STORNO() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNI_ULAZ_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNICA() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNICA_USPJEŠNO_STORN() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNICA_USPJEŠNO_STORN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNICA_USPJEŠNO_STORN0() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNICA_USPJEŠNO_STORN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ0() As String
            Get
                Return ResourceManager.GetString("MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUZAKLJUČEK_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("MEĐUZAKLJUČEK_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MEĐUZBROJ() As String
            Get
                Return ResourceManager.GetString("MEĐUZBROJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MINIMIZIRAJ() As String
            Get
                Return ResourceManager.GetString("MINIMIZIRAJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MINUS() As String
            Get
                Return ResourceManager.GetString("MINUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MJESTA_TROŠKA() As String
            Get
                Return ResourceManager.GetString("MJESTA_TROŠKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MJESTO_TROŠKA() As String
            Get
                Return ResourceManager.GetString("MJESTO_TROŠKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mjesto_troška0() As String
            Get
                Return ResourceManager.GetString("Mjesto_troška0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mjesto_troška1() As String
            Get
                Return ResourceManager.GetString("Mjesto_troška1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MJESTO_TROŠKA_NE_POSTOJI_U_TAB() As String
            Get
                Return ResourceManager.GetString("MJESTO_TROŠKA_NE_POSTOJI_U_TAB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MMX_ARROW_LEFT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MMX_ARROW_LEFT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MMX_ARROW_RIGHT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MMX_ARROW_RIGHT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MOJI_RAČUNI() As String
            Get
                Return ResourceManager.GetString("MOJI_RAČUNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOLIM_VAS_POKRENITE_KASU_PONOV() As String
            Get
                Return ResourceManager.GetString("MOLIM_VAS_POKRENITE_KASU_PONOV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOLIM_VAS_PONOVNO_POKRENITE_AP() As String
            Get
                Return ResourceManager.GetString("MOLIM_VAS_PONOVNO_POKRENITE_AP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOLIMO_VAS_KONTAKTIRAJTE_SERVI() As String
            Get
                Return ResourceManager.GetString("MOLIMO_VAS_KONTAKTIRAJTE_SERVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Molimo_Vas_prvo_napravite_obra() As String
            Get
                Return ResourceManager.GetString("Molimo_Vas_prvo_napravite_obra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property money() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("money", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property money_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("money_48x48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MT() As String
            Get
                Return ResourceManager.GetString("MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _MT() As String
            Get
                Return ResourceManager.GetString("_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MT0() As String
            Get
                Return ResourceManager.GetString("MT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _MT0() As String
            Get
                Return ResourceManager.GetString("_MT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MT1() As String
            Get
                Return ResourceManager.GetString("MT1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _MT1() As String
            Get
                Return ResourceManager.GetString("_MT1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MULTIPLUSCARD_BON_NE_SMIJE_BIT() As String
            Get
                Return ResourceManager.GetString("MULTIPLUSCARD_BON_NE_SMIJE_BIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MULTIPLUSCARD_BON_NE_SMIJE_BIT0() As String
            Get
                Return ResourceManager.GetString("MULTIPLUSCARD_BON_NE_SMIJE_BIT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property N() As String
            Get
                Return ResourceManager.GetString("N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _N_A_R_U_D_Ž_B_A() As String
            Get
                Return ResourceManager.GetString("_N_A_R_U_D_Ž_B_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NA_ISTOJ_BAZI_PODATAKA_SU_PRIM() As String
            Get
                Return ResourceManager.GetString("NA_ISTOJ_BAZI_PODATAKA_SU_PRIM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NA_ODABRANOM_STOLU_POSTOJI_GOS() As String
            Get
                Return ResourceManager.GetString("NA_ODABRANOM_STOLU_POSTOJI_GOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NA_STOL() As String
            Get
                Return ResourceManager.GetString("NA_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NA_STOL() As String
            Get
                Return ResourceManager.GetString("_NA_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NABAVNI() As String
            Get
                Return ResourceManager.GetString("NABAVNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NABAVNU_CIJENU_MOŽETE_AŽURIRAT() As String
            Get
                Return ResourceManager.GetString("NABAVNU_CIJENU_MOŽETE_AŽURIRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NADOGRADNJA() As String
            Get
                Return ResourceManager.GetString("NADOGRADNJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAKNADNI_R1_RAČUN() As String
            Get
                Return ResourceManager.GetString("NAKNADNI_R1_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAKNADNI_VIRMAN() As String
            Get
                Return ResourceManager.GetString("NAKNADNI_VIRMAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAKNADNO_GENERIRANJE_ZKI_a() As String
            Get
                Return ResourceManager.GetString("NAKNADNO_GENERIRANJE_ZKI_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAKNADNO_GENERIRANJE_ZKI_a_USP() As String
            Get
                Return ResourceManager.GetString("NAKNADNO_GENERIRANJE_ZKI_a_USP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAKNADNO_SLANJE() As String
            Get
                Return ResourceManager.GetString("NAKNADNO_SLANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nakon_potvrde_aplikacija_će_se() As String
            Get
                Return ResourceManager.GetString("Nakon_potvrde_aplikacija_će_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPLATA() As String
            Get
                Return ResourceManager.GetString("NAPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPLATA_LOYALITY_KARTICOM() As String
            Get
                Return ResourceManager.GetString("NAPLATA_LOYALITY_KARTICOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naplata_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Naplata_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Naplatno_mjesto_kasa() As String
            Get
                Return ResourceManager.GetString("Naplatno_mjesto_kasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naplaćeni_iznos() As String
            Get
                Return ResourceManager.GetString("Naplaćeni_iznos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA() As String
            Get
                Return ResourceManager.GetString("NAPOMENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Napomena1() As String
            Get
                Return ResourceManager.GetString("Napomena1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Napomena2() As String
            Get
                Return ResourceManager.GetString("Napomena2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA_NA_RAČUNU() As String
            Get
                Return ResourceManager.GetString("NAPOMENA_NA_RAČUNU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA_NA_RAČUNU_STAVKE() As String
            Get
                Return ResourceManager.GetString("NAPOMENA_NA_RAČUNU_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA_NA_RAČUNU_ZAGLAVLJE() As String
            Get
                Return ResourceManager.GetString("NAPOMENA_NA_RAČUNU_ZAGLAVLJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA_O_PARTNERU() As String
            Get
                Return ResourceManager.GetString("NAPOMENA_O_PARTNERU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAPOMENA_OSLOBOĐENJA_PDV_A_NA_() As String
            Get
                Return ResourceManager.GetString("NAPOMENA_OSLOBOĐENJA_PDV_A_NA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NARUDZBA() As String
            Get
                Return ResourceManager.GetString("NARUDZBA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NARUDŽBA() As String
            Get
                Return ResourceManager.GetString("NARUDŽBA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NARUDŽBE_ZA() As String
            Get
                Return ResourceManager.GetString("NARUDŽBE_ZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NASTAVAK_RADA_NIJE_MOGUĆ() As String
            Get
                Return ResourceManager.GetString("NASTAVAK_RADA_NIJE_MOGUĆ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nastavite_račun_ili_ga_zaključ() As String
            Get
                Return ResourceManager.GetString("Nastavite_račun_ili_ga_zaključ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naziv() As String
            Get
                Return ResourceManager.GetString("Naziv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naziv_artikla0() As String
            Get
                Return ResourceManager.GetString("Naziv_artikla0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_KOLIČINA0() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_KOLIČINA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_KOLIČINA_CIJENA() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_KOLIČINA_CIJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_POPISANO_STANJE() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_POPISANO_STANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_UKUPNO_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_UKUPNO_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_UKUPNO_NESUKL_MP() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_UKUPNO_NESUKL_MP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZIV_ARTIKLA_ZALIHA() As String
            Get
                Return ResourceManager.GetString("NAZIV_ARTIKLA_ZALIHA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naziv_kartice() As String
            Get
                Return ResourceManager.GetString("Naziv_kartice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Naziv_Kol_MPC_IZNOS() As String
            Get
                Return ResourceManager.GetString("_Naziv_Kol_MPC_IZNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naziv_partnera() As String
            Get
                Return ResourceManager.GetString("Naziv_partnera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Naziv_R_1() As String
            Get
                Return ResourceManager.GetString("Naziv_R_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZOVITE_KONTAKT_CENTAR() As String
            Get
                Return ResourceManager.GetString("NAZOVITE_KONTAKT_CENTAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZOVITE_KONTAKT_CENTAR0() As String
            Get
                Return ResourceManager.GetString("NAZOVITE_KONTAKT_CENTAR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAZOVITE_SERVIS() As String
            Get
                Return ResourceManager.GetString("NAZOVITE_SERVIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE2() As String
            Get
                Return ResourceManager.GetString("NE2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_AŽURIRATI_KALKULACIJU_() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_AŽURIRATI_KALKULACIJU_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_PRIKAZATI_KNJIGU_POPIS() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_PRIKAZATI_KNJIGU_POPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_PRONAĆI_ARTIKL() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_PRONAĆI_ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ne_mogu_pročitati_poruku() As String
            Get
                Return ResourceManager.GetString("Ne_mogu_pročitati_poruku", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_SE_SPOJITI_NA_CENTRALN() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_SE_SPOJITI_NA_CENTRALN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_SE_SPOJITI_NA_CENTRALU() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_SE_SPOJITI_NA_CENTRALU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_SE_SPOJITI_NA_MT() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_SE_SPOJITI_NA_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOGU_SE_SPOJITI_NA_SERVER_Z() As String
            Get
                Return ResourceManager.GetString("NE_MOGU_SE_SPOJITI_NA_SERVER_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOŽETE_ISPISATI_R_1_RAČUN() As String
            Get
                Return ResourceManager.GetString("NE_MOŽETE_ISPISATI_R_1_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOŽETE_ISPISATI_VIRMANSKI_R() As String
            Get
                Return ResourceManager.GetString("NE_MOŽETE_ISPISATI_VIRMANSKI_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ() As String
            Get
                Return ResourceManager.GetString("NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ0() As String
            Get
                Return ResourceManager.GetString("NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NE_POSLANIH_RAČUNA() As String
            Get
                Return ResourceManager.GetString("_NE_POSLANIH_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_POSTOJI_ADRESA_DOSTAVE_ZA_I() As String
            Get
                Return ResourceManager.GetString("NE_POSTOJI_ADRESA_DOSTAVE_ZA_I", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NE_POSTOJI_DEFINIRANA_KONEKCIJ() As String
            Get
                Return ResourceManager.GetString("NE_POSTOJI_DEFINIRANA_KONEKCIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NED() As String
            Get
                Return ResourceManager.GetString("NED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NED() As String
            Get
                Return ResourceManager.GetString("_NED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NED_DO() As String
            Get
                Return ResourceManager.GetString("NED_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NED_OD() As String
            Get
                Return ResourceManager.GetString("NED_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJE_APLIKACIJA_ZA_KRIPTI() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJE_APLIKACIJA_ZA_KRIPTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJE_CERTIFIKAT() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJE_CERTIFIKAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJE_LICENČNA_DATOTEKA() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJE_LICENČNA_DATOTEKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJE_SmartPOS_tom() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJE_SmartPOS_tom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJE_ZAPORKA_CERTIFIKATA() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJE_ZAPORKA_CERTIFIKATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOSTAJU_POSTAVKE_RADA_ZA_ODA() As String
            Get
                Return ResourceManager.GetString("NEDOSTAJU_POSTAVKE_RADA_ZA_ODA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOVOLJNO_NA_ZALIHI() As String
            Get
                Return ResourceManager.GetString("NEDOVOLJNO_NA_ZALIHI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEDOZVOLJENA_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("NEDOZVOLJENA_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEGATIVNA_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("NEGATIVNA_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEISPRAVAN_UNOS() As String
            Get
                Return ResourceManager.GetString("NEISPRAVAN_UNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEISPRAVNA_KARTICA() As String
            Get
                Return ResourceManager.GetString("NEISPRAVNA_KARTICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEISPRAVNA_PRIJAVA() As String
            Get
                Return ResourceManager.GetString("NEISPRAVNA_PRIJAVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_AKTIVNIH_SOBA() As String
            Get
                Return ResourceManager.GetString("NEMA_AKTIVNIH_SOBA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nema_autorizacijskog_koda() As String
            Get
                Return ResourceManager.GetString("Nema_autorizacijskog_koda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NEMA_DEFINIRAN_IDENTIFIKATOR() As String
            Get
                Return ResourceManager.GetString("_NEMA_DEFINIRAN_IDENTIFIKATOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_DEFINIRANIH_PREPAID_VRIJE() As String
            Get
                Return ResourceManager.GetString("NEMA_DEFINIRANIH_PREPAID_VRIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_LOYALITY_POSTAVKI_BODOVAN() As String
            Get
                Return ResourceManager.GetString("NEMA_LOYALITY_POSTAVKI_BODOVAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_PODADATA_ZA_KARTICU() As String
            Get
                Return ResourceManager.GetString("NEMA_PODADATA_ZA_KARTICU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_PODATAKA() As String
            Get
                Return ResourceManager.GetString("NEMA_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NEMA_POSTAVLJENE_PARAMETRE_ZA() As String
            Get
                Return ResourceManager.GetString("_NEMA_POSTAVLJENE_PARAMETRE_ZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_PROMETA_ZA_ODABRANI_DATUM() As String
            Get
                Return ResourceManager.GetString("NEMA_PROMETA_ZA_ODABRANI_DATUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_PROMETA_ZA_ODABRANI_PERIO() As String
            Get
                Return ResourceManager.GetString("NEMA_PROMETA_ZA_ODABRANI_PERIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_RAČUNA_ZA_ZAKLJUČENJE_BLA() As String
            Get
                Return ResourceManager.GetString("NEMA_RAČUNA_ZA_ZAKLJUČENJE_BLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_STAVAKA_ZA_ISPIS() As String
            Get
                Return ResourceManager.GetString("NEMA_STAVAKA_ZA_ISPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_STAVAKA_ZA_NAPLATU() As String
            Get
                Return ResourceManager.GetString("NEMA_STAVAKA_ZA_NAPLATU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMA_STAVAKA_ZA_PRIJENOS() As String
            Get
                Return ResourceManager.GetString("NEMA_STAVAKA_ZA_PRIJENOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMATE_OVLASTI_NAPLATITI_NA_TU() As String
            Get
                Return ResourceManager.GetString("NEMATE_OVLASTI_NAPLATITI_NA_TU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMATE_OVLASTI_ZA_ZAKLJUČENJE_() As String
            Get
                Return ResourceManager.GetString("NEMATE_OVLASTI_ZA_ZAKLJUČENJE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMOGU_STAVITI_STATUS_POSLANO_() As String
            Get
                Return ResourceManager.GetString("NEMOGU_STAVITI_STATUS_POSLANO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEMOGUĆE_ISKORISTITI_MOJ_CAFFE() As String
            Get
                Return ResourceManager.GetString("NEMOGUĆE_ISKORISTITI_MOJ_CAFFE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEOPOREZIVO() As String
            Get
                Return ResourceManager.GetString("NEOPOREZIVO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nepostojeće_plaćanje() As String
            Get
                Return ResourceManager.GetString("Nepostojeće_plaćanje", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEPOSTOJEĆI_ARTIKL() As String
            Get
                Return ResourceManager.GetString("NEPOSTOJEĆI_ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEPOSTOJEĆI_ARTIKL0() As String
            Get
                Return ResourceManager.GetString("NEPOSTOJEĆI_ARTIKL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEPOSTOJEĆI_TRGOVAČKI_ARTIKL() As String
            Get
                Return ResourceManager.GetString("NEPOSTOJEĆI_TRGOVAČKI_ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NEPOZNAT_PARTNER() As String
            Get
                Return ResourceManager.GetString("_NEPOZNAT_PARTNER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _NEPOZNATO_MT() As String
            Get
                Return ResourceManager.GetString("_NEPOZNATO_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NESUKLADNO_NE_SMIJE_BITI_VEĆE_() As String
            Get
                Return ResourceManager.GetString("NESUKLADNO_NE_SMIJE_BITI_VEĆE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Netto_promet() As String
            Get
                Return ResourceManager.GetString("Netto_promet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEUSPJEŠNA_AUTORIZACIJA() As String
            Get
                Return ResourceManager.GetString("NEUSPJEŠNA_AUTORIZACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEZAKLJUČENI_DOKUMENT() As String
            Get
                Return ResourceManager.GetString("NEZAKLJUČENI_DOKUMENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NEZAKLJUČENI_DOKUMENT0() As String
            Get
                Return ResourceManager.GetString("NEZAKLJUČENI_DOKUMENT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _nije_aktivan() As String
            Get
                Return ResourceManager.GetString("_nije_aktivan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NIJE_DOZVOLJENA_PRODAJA() As String
            Get
                Return ResourceManager.GetString("NIJE_DOZVOLJENA_PRODAJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NIJE_MOGUĆE_ISPISATI_RAČUN() As String
            Get
                Return ResourceManager.GetString("NIJE_MOGUĆE_ISPISATI_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NIJE_VAŠ_STOL() As String
            Get
                Return ResourceManager.GetString("NIJE_VAŠ_STOL", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
