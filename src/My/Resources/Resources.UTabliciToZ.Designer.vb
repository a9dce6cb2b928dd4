Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property U_TABLICI_UdaljeneKonekcije_NE() As String
            Get
                Return ResourceManager.GetString("U_TABLICI_UdaljeneKonekcije_NE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_TABLICI_UdaljeneKonekcije_PO() As String
            Get
                Return ResourceManager.GetString("U_TABLICI_UdaljeneKonekcije_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_TOM_DANU_IMA_VIŠE_RAČUNA_S_T() As String
            Get
                Return ResourceManager.GetString("U_TOM_DANU_IMA_VIŠE_RAČUNA_S_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_VAŠOJ_DRŽAVI_SE_NE_KORISTI_P() As String
            Get
                Return ResourceManager.GetString("U_VAŠOJ_DRŽAVI_SE_NE_KORISTI_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UČITAJ_ADRESAR_DOSTAVE_SANTA_M() As String
            Get
                Return ResourceManager.GetString("UČITAJ_ADRESAR_DOSTAVE_SANTA_M", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UČITAVANJE_ADRESAR_DOSTAVA_SAN() As String
            Get
                Return ResourceManager.GetString("UČITAVANJE_ADRESAR_DOSTAVA_SAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UČITAVANJE_PODATAKA() As String
            Get
                Return ResourceManager.GetString("UČITAVANJE_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKA_PRIMKA() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKA_PRIMKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKA_SASTAVNICA() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKA_SASTAVNICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKI_MEĐUSKLADIŠNI_UL() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKI_MEĐUSKLADIŠNI_UL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKI_OTPIS() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKI_OTPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKI_POVRAT() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKI_POVRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOSTITELJSKIH_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("UGOSTITELJSKIH_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UGOVOROM_O_ODRŽAVANJU() As String
            Get
                Return ResourceManager.GetString("UGOVOROM_O_ODRŽAVANJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKLJ_ARTIKLI_BEZ_CIJENE() As String
            Get
                Return ResourceManager.GetString("UKLJ_ARTIKLI_BEZ_CIJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKOLIKO_STE_STVARNO_SIGURNI_PR() As String
            Get
                Return ResourceManager.GetString("UKOLIKO_STE_STVARNO_SIGURNI_PR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukoliko_ste_zadovoljni_radom_a() As String
            Get
                Return ResourceManager.GetString("Ukoliko_ste_zadovoljni_radom_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKOLIKO_ŽELITE_MIJENJATI_PARTN() As String
            Get
                Return ResourceManager.GetString("UKOLIKO_ŽELITE_MIJENJATI_PARTN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukoliko_želite_nastaviti_s_rad() As String
            Get
                Return ResourceManager.GetString("Ukoliko_želite_nastaviti_s_rad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPAN_IZNOS() As String
            Get
                Return ResourceManager.GetString("UKUPAN_IZNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNA_KOLIČINA_MORA_BITI_VEĆA() As String
            Get
                Return ResourceManager.GetString("UKUPNA_KOLIČINA_MORA_BITI_VEĆA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNI_IZNOS() As String
            Get
                Return ResourceManager.GetString("UKUPNI_IZNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNI_IZNOS_0_00() As String
            Get
                Return ResourceManager.GetString("UKUPNI_IZNOS_0_00", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNI_IZNOS0() As String
            Get
                Return ResourceManager.GetString("UKUPNI_IZNOS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO() As String
            Get
                Return ResourceManager.GetString("UKUPNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno_dostava() As String
            Get
                Return ResourceManager.GetString("Ukupno_dostava", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("UKUPNO_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO_NARUDŽBA() As String
            Get
                Return ResourceManager.GetString("UKUPNO_NARUDŽBA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO_NESUKLADNO() As String
            Get
                Return ResourceManager.GetString("UKUPNO_NESUKLADNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno_popust() As String
            Get
                Return ResourceManager.GetString("Ukupno_popust", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO_SAKUPLJENIH_BODOVA() As String
            Get
                Return ResourceManager.GetString("UKUPNO_SAKUPLJENIH_BODOVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno_u_ladici() As String
            Get
                Return ResourceManager.GetString("Ukupno_u_ladici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO_VPC() As String
            Get
                Return ResourceManager.GetString("UKUPNO_VPC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO0() As String
            Get
                Return ResourceManager.GetString("UKUPNO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno1() As String
            Get
                Return ResourceManager.GetString("Ukupno1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno2() As String
            Get
                Return ResourceManager.GetString("Ukupno2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO3() As String
            Get
                Return ResourceManager.GetString("UKUPNO3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UKUPNO4() As String
            Get
                Return ResourceManager.GetString("UKUPNO4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ukupno5() As String
            Get
                Return ResourceManager.GetString("Ukupno5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ULAZ_U_SmartPOS_TRG() As String
            Get
                Return ResourceManager.GetString("ULAZ_U_SmartPOS_TRG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ULAZ_U_SmartPOS_UGO() As String
            Get
                Return ResourceManager.GetString("ULAZ_U_SmartPOS_UGO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ULAZAK_U_SETUP() As String
            Get
                Return ResourceManager.GetString("ULAZAK_U_SETUP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESENI_IZNOSI() As String
            Get
                Return ResourceManager.GetString("UNESENI_IZNOSI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_BROJ_BODOVA_KOJE_ŽELIT() As String
            Get
                Return ResourceManager.GetString("UNESITE_BROJ_BODOVA_KOJE_ŽELIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_BROJ_KARTICE() As String
            Get
                Return ResourceManager.GetString("UNESITE_BROJ_KARTICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_BROJ_RAČUNA() As String
            Get
                Return ResourceManager.GetString("UNESITE_BROJ_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_broj_stola() As String
            Get
                Return ResourceManager.GetString("Unesite_broj_stola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_BROJ_STOLA0() As String
            Get
                Return ResourceManager.GetString("UNESITE_BROJ_STOLA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_CIJENU() As String
            Get
                Return ResourceManager.GetString("UNESITE_CIJENU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_ISPRAVNU_E_MAIL_ADRESU() As String
            Get
                Return ResourceManager.GetString("UNESITE_ISPRAVNU_E_MAIL_ADRESU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_ispravnu_e_mail_adresu0() As String
            Get
                Return ResourceManager.GetString("Unesite_ispravnu_e_mail_adresu0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS_AKONTACIJE() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS_AKONTACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS_ISPLATE() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS_ISPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS_RAČUNA() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS_UPLATE() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS_UPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_IZNOS0() As String
            Get
                Return ResourceManager.GetString("UNESITE_IZNOS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_jedinične_mjere() As String
            Get
                Return ResourceManager.GetString("Unesite_jedinične_mjere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_KOLIČINU() As String
            Get
                Return ResourceManager.GetString("UNESITE_KOLIČINU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_KORISNIKA() As String
            Get
                Return ResourceManager.GetString("UNESITE_KORISNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_MJESTO_TROŠKA() As String
            Get
                Return ResourceManager.GetString("UNESITE_MJESTO_TROŠKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_naziv_novog_prikaza() As String
            Get
                Return ResourceManager.GetString("Unesite_naziv_novog_prikaza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_odjele() As String
            Get
                Return ResourceManager.GetString("Unesite_odjele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_ODJELE0() As String
            Get
                Return ResourceManager.GetString("UNESITE_ODJELE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_ODJELE1() As String
            Get
                Return ResourceManager.GetString("UNESITE_ODJELE1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unesite_poreze() As String
            Get
                Return ResourceManager.GetString("Unesite_poreze", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_POREZE_NA_POTROŠNJU() As String
            Get
                Return ResourceManager.GetString("UNESITE_POREZE_NA_POTROŠNJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_POREZE0() As String
            Get
                Return ResourceManager.GetString("UNESITE_POREZE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_PORUKU() As String
            Get
                Return ResourceManager.GetString("UNESITE_PORUKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_VRIJEDNOST() As String
            Get
                Return ResourceManager.GetString("UNESITE_VRIJEDNOST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_VRIJEDNOST_BONA() As String
            Get
                Return ResourceManager.GetString("UNESITE_VRIJEDNOST_BONA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_ZAPORKU_CERTIFIKATA_I_() As String
            Get
                Return ResourceManager.GetString("UNESITE_ZAPORKU_CERTIFIKATA_I_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNESITE_ZAPRIMLJENI_IZNOS_NOVC() As String
            Get
                Return ResourceManager.GetString("UNESITE_ZAPRIMLJENI_IZNOS_NOVC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNIJELI_STE_PREVELIKI_IZNOS() As String
            Get
                Return ResourceManager.GetString("UNIJELI_STE_PREVELIKI_IZNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNLOCK() As String
            Get
                Return ResourceManager.GetString("UNLOCK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property unlockaj() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlockaj", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UNOS_IZMJENA_GOSTA() As String
            Get
                Return ResourceManager.GetString("UNOS_IZMJENA_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_IZMJENA_KUPCA() As String
            Get
                Return ResourceManager.GetString("UNOS_IZMJENA_KUPCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_NOVE_ADRESE_DOSTAVE() As String
            Get
                Return ResourceManager.GetString("UNOS_NOVE_ADRESE_DOSTAVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_NOVOG_GOSTA() As String
            Get
                Return ResourceManager.GetString("UNOS_NOVOG_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_NOVOG_PARTNERA() As String
            Get
                Return ResourceManager.GetString("UNOS_NOVOG_PARTNERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_OIB_a() As String
            Get
                Return ResourceManager.GetString("UNOS_OIB_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unos_s_kase() As String
            Get
                Return ResourceManager.GetString("Unos_s_kase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_VEĆI_OD_IZNOSA_RAČUNA() As String
            Get
                Return ResourceManager.GetString("UNOS_VEĆI_OD_IZNOSA_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNOS_VEĆI_OD_PREOSTALOG_IZNOSA() As String
            Get
                Return ResourceManager.GetString("UNOS_VEĆI_OD_PREOSTALOG_IZNOSA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property up_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("up_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UPDATE_APLIKACIJE() As String
            Get
                Return ResourceManager.GetString("UPDATE_APLIKACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPDATE_BAZE() As String
            Get
                Return ResourceManager.GetString("UPDATE_BAZE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_BROJ_GRUPE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_BROJ_GRUPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_BROJ_ODJELA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_BROJ_ODJELA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_BROJ_OPCIJE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_BROJ_OPCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_E_MAIL_ADRESU() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_E_MAIL_ADRESU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_GODINU() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_GODINU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_IME_DJELATNIKA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_IME_DJELATNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_KORISNIČKO_IME() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_KORISNIČKO_IME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_KORISNIČKO_IME_I_ZAPOR() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_KORISNIČKO_IME_I_ZAPOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_KRATKU_ŠIFRU() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_KRATKU_ŠIFRU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_NAZIV() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_NAZIV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_NAZIV_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_NAZIV_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_NAZIV_GRUPE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_NAZIV_GRUPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_NAZIV_STOLA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_NAZIV_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_NAZIV_TVRTKE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_NAZIV_TVRTKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_OIB() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_OIB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_OIB_DJELATNIKA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_OIB_DJELATNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_OIB_TVRTKE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_OIB_TVRTKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_OIB0() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_OIB0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_OPIS_OPCIJE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_OPIS_OPCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_PARAGON_BROJ_RAČUNA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_PARAGON_BROJ_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_PARAMETRE_ZA_KONEKCIJU() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_PARAMETRE_ZA_KONEKCIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_PERIOD() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_PERIOD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_PODATKE() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_PODATKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_TEKST_KOJI_SE_NALAZI_U() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_TEKST_KOJI_SE_NALAZI_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_ZAPORKU() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_ZAPORKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPIŠITE_ZAPORKU_CERTIFIKATA() As String
            Get
                Return ResourceManager.GetString("UPIŠITE_ZAPORKU_CERTIFIKATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPLATA_JE_ISKLJUČIVO_PUTEM_VIR() As String
            Get
                Return ResourceManager.GetString("UPLATA_JE_ISKLJUČIVO_PUTEM_VIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPLATA_NA_KARTICU() As String
            Get
                Return ResourceManager.GetString("UPLATA_NA_KARTICU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property uplata_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("uplata_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UPLATE_ISPLATE() As String
            Get
                Return ResourceManager.GetString("UPLATE_ISPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPLATE_ISPLATE0() As String
            Get
                Return ResourceManager.GetString("UPLATE_ISPLATE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPLATE_ISPLATE1() As String
            Get
                Return ResourceManager.GetString("UPLATE_ISPLATE1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property user1_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user1_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property user1_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user1_delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property user1_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user1_view", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property USLUGA() As String
            Get
                Return ResourceManager.GetString("USLUGA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property USPJEŠNO_UČITANO() As String
            Get
                Return ResourceManager.GetString("USPJEŠNO_UČITANO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTO_DO() As String
            Get
                Return ResourceManager.GetString("UTO_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTO_OD() As String
            Get
                Return ResourceManager.GetString("UTO_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UZ_LOYALITY_POPUST_NIJE_MOGUĆ_() As String
            Get
                Return ResourceManager.GetString("UZ_LOYALITY_POPUST_NIJE_MOGUĆ_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UZMI_S_VAGE_1() As String
            Get
                Return ResourceManager.GetString("UZMI_S_VAGE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UZMI_S_VAGE_2() As String
            Get
                Return ResourceManager.GetString("UZMI_S_VAGE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property vaga() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vaga", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VANJSKI_ID_MT() As String
            Get
                Return ResourceManager.GetString("VANJSKI_ID_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŠ_FISKALNI_PRINTER_NEMA_MOGU() As String
            Get
                Return ResourceManager.GetString("VAŠ_FISKALNI_PRINTER_NEMA_MOGU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vaša_licenca() As String
            Get
                Return ResourceManager.GetString("Vaša_licenca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŠA_LICENCA_SE_NE_NALAZI_NA_S() As String
            Get
                Return ResourceManager.GetString("VAŠA_LICENCA_SE_NE_NALAZI_NA_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŽNA_OBAVIJEST() As String
            Get
                Return ResourceManager.GetString("VAŽNA_OBAVIJEST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŽNO() As String
            Get
                Return ResourceManager.GetString("VAŽNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŽNO0() As String
            Get
                Return ResourceManager.GetString("VAŽNO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VAŽNO1() As String
            Get
                Return ResourceManager.GetString("VAŽNO1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Verzija() As String
            Get
                Return ResourceManager.GetString("Verzija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Verziju_aplikacije_je_potrebno() As String
            Get
                Return ResourceManager.GetString("Verziju_aplikacije_je_potrebno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Veza_Rn() As String
            Get
                Return ResourceManager.GetString("Veza_Rn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property view_save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("view_save", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VIP_OTVORENI_STOLOVI() As String
            Get
                Return ResourceManager.GetString("VIP_OTVORENI_STOLOVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VIP_STOL() As String
            Get
                Return ResourceManager.GetString("VIP_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VIRMAN() As String
            Get
                Return ResourceManager.GetString("VIRMAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Virmansko_plaćanje_nije_postav() As String
            Get
                Return ResourceManager.GetString("Virmansko_plaćanje_nije_postav", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property visa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visa", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property visaElectron() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visaElectron", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VIŠE_OBRAČUNA_U_ODABRANOM_DATU() As String
            Get
                Return ResourceManager.GetString("VIŠE_OBRAČUNA_U_ODABRANOM_DATU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VIŠESTRUKO_PL() As String
            Get
                Return ResourceManager.GetString("VIŠESTRUKO_PL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VIŠESTRUKO_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("VIŠESTRUKO_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VIŠESTRUKO_PLAĆANJE() As String
            Get
                Return ResourceManager.GetString("VIŠESTRUKO_PLAĆANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VOUCHER_NIJE_DEFINIRAN_U_VRSTA() As String
            Get
                Return ResourceManager.GetString("VOUCHER_NIJE_DEFINIRAN_U_VRSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VP_RAČUN() As String
            Get
                Return ResourceManager.GetString("VP_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VRATI_NA_STOL() As String
            Get
                Return ResourceManager.GetString("VRATI_NA_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrijeme() As String
            Get
                Return ResourceManager.GetString("Vrijeme", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrijeme_narudžbe() As String
            Get
                Return ResourceManager.GetString("Vrijeme_narudžbe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrijeme_za_ažuriranje_matičnih() As String
            Get
                Return ResourceManager.GetString("Vrijeme_za_ažuriranje_matičnih", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VRSTA_PLAĆANJA_PREPAID_CARD_NI() As String
            Get
                Return ResourceManager.GetString("VRSTA_PLAĆANJA_PREPAID_CARD_NI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrsta_plaćanja_sa_upisanim_van() As String
            Get
                Return ResourceManager.GetString("Vrsta_plaćanja_sa_upisanim_van", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrsta_stola() As String
            Get
                Return ResourceManager.GetString("Vrsta_stola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vrste_plaćanja() As String
            Get
                Return ResourceManager.GetString("Vrste_plaćanja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VRSTU_ISPLATE() As String
            Get
                Return ResourceManager.GetString("VRSTU_ISPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VRSTU_UPLATE() As String
            Get
                Return ResourceManager.GetString("VRSTU_UPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VRSTU_UPLATE0() As String
            Get
                Return ResourceManager.GetString("VRSTU_UPLATE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property waiter_istock1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("waiter_istock1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wincal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wincal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property X() As String
            Get
                Return ResourceManager.GetString("X", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property X_IZVJEŠTAJ() As String
            Get
                Return ResourceManager.GetString("X_IZVJEŠTAJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property yellow_button_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_button_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yellow_button_16x161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_button_16x161", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yellow_button_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_button_24x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Z() As String
            Get
                Return ResourceManager.GetString("Z", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
