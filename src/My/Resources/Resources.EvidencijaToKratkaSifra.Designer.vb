Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property _EVIDENCIJA_RADNOG_VREMENA() As String
            Get
                Return ResourceManager.GetString("_EVIDENCIJA_RADNOG_VREMENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _GODINU() As String
            Get
                Return ResourceManager.GetString("_GODINU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _GODINU_PRIČEKAJTE() As String
            Get
                Return ResourceManager.GetString("_GODINU_PRIČEKAJTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška0() As String
            Get
                Return ResourceManager.GetString("Greška0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA2() As String
            Get
                Return ResourceManager.GetString("GREŠKA2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA3() As String
            Get
                Return ResourceManager.GetString("GREŠKA3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA4() As String
            Get
                Return ResourceManager.GetString("GREŠKA4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška5() As String
            Get
                Return ResourceManager.GetString("Greška5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA6() As String
            Get
                Return ResourceManager.GetString("GREŠKA6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA8() As String
            Get
                Return ResourceManager.GetString("GREŠKA8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_ZAGLAVLJE_FIRME_NA_NARU0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_ZAGLAVLJE_FIRME_NA_NARU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_zaglavlje_firme_WIN() As String
            Get
                Return ResourceManager.GetString("Greška_zaglavlje_firme_WIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_zaključenja() As String
            Get
                Return ResourceManager.GetString("Greška_zaključenja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_ZAKLJUČENJA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_ZAKLJUČENJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_ZBO() As String
            Get
                Return ResourceManager.GetString("Greška_ZBO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKI_PRI_EFT_NAPLATI() As String
            Get
                Return ResourceManager.GetString("GREŠKI_PRI_EFT_NAPLATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA() As String
            Get
                Return ResourceManager.GetString("GRUPA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_1() As String
            Get
                Return ResourceManager.GetString("GRUPA_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_2() As String
            Get
                Return ResourceManager.GetString("GRUPA_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_3() As String
            Get
                Return ResourceManager.GetString("GRUPA_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_4() As String
            Get
                Return ResourceManager.GetString("GRUPA_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_5() As String
            Get
                Return ResourceManager.GetString("GRUPA_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_6() As String
            Get
                Return ResourceManager.GetString("GRUPA_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_7() As String
            Get
                Return ResourceManager.GetString("GRUPA_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPA_8() As String
            Get
                Return ResourceManager.GetString("GRUPA_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPE() As String
            Get
                Return ResourceManager.GetString("GRUPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPE_GASTRO_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("GRUPE_GASTRO_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Grupe_i_opcije_gastro_artikala() As String
            Get
                Return ResourceManager.GetString("Grupe_i_opcije_gastro_artikala", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRUPE_I_OPCIJE_GASTRO_ARTIKALA0() As String
            Get
                Return ResourceManager.GetString("GRUPE_I_OPCIJE_GASTRO_ARTIKALA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property happy_hour() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("happy_hour", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HOTEL() As String
            Get
                Return ResourceManager.GetString("HOTEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HOTEL_EXPORT_RAČUNA() As String
            Get
                Return ResourceManager.GetString("HOTEL_EXPORT_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HOTELSKI_PROGRAM_MILENIJ() As String
            Get
                Return ResourceManager.GetString("HOTELSKI_PROGRAM_MILENIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HRANA() As String
            Get
                Return ResourceManager.GetString("HRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _I_N_V_E_N_T_U_R_A() As String
            Get
                Return ResourceManager.GetString("_I_N_V_E_N_T_U_R_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IBAN() As String
            Get
                Return ResourceManager.GetString("IBAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_Artikla() As String
            Get
                Return ResourceManager.GetString("ID_Artikla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property id_card_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("id_card_view", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ID_PLAĆANJA_VANJSKI() As String
            Get
                Return ResourceManager.GetString("ID_PLAĆANJA_VANJSKI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDArtikla() As String
            Get
                Return ResourceManager.GetString("IDArtikla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ikona_stola_unesena_u_bazu() As String
            Get
                Return ResourceManager.GetString("Ikona_stola_unesena_u_bazu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _IMA_NEGATIVNU_KOLIČINU() As String
            Get
                Return ResourceManager.GetString("_IMA_NEGATIVNU_KOLIČINU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ime() As String
            Get
                Return ResourceManager.GetString("Ime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ime0() As String
            Get
                Return ResourceManager.GetString("Ime0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IME_GOSTA() As String
            Get
                Return ResourceManager.GetString("IME_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IMPORT_SOBA_I_GOSTIJU() As String
            Get
                Return ResourceManager.GetString("IMPORT_SOBA_I_GOSTIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property impressora_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impressora_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property INFO_PORUKA_KREIRANA() As String
            Get
                Return ResourceManager.GetString("INFO_PORUKA_KREIRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Init_kase() As String
            Get
                Return ResourceManager.GetString("Init_kase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InitPrintera() As String
            Get
                Return ResourceManager.GetString("InitPrintera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Internet_OFF_LINE() As String
            Get
                Return ResourceManager.GetString("Internet_OFF_LINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Internet_ON_LINE() As String
            Get
                Return ResourceManager.GetString("Internet_ON_LINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INTERNU_BLAGAJNU_NIJE_MOGUĆE_Z() As String
            Get
                Return ResourceManager.GetString("INTERNU_BLAGAJNU_NIJE_MOGUĆE_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA() As String
            Get
                Return ResourceManager.GetString("INVENTURA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA_SKLADIŠTA() As String
            Get
                Return ResourceManager.GetString("INVENTURA_SKLADIŠTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA_STORNO() As String
            Get
                Return ResourceManager.GetString("INVENTURA_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA_USKLAĐENJE() As String
            Get
                Return ResourceManager.GetString("INVENTURA_USKLAĐENJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA_USKLAĐENJE_STORNO() As String
            Get
                Return ResourceManager.GetString("INVENTURA_USKLAĐENJE_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVENTURA_ŠANKA() As String
            Get
                Return ResourceManager.GetString("INVENTURA_ŠANKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _INVENTURA_ŠANKA() As String
            Get
                Return ResourceManager.GetString("_INVENTURA_ŠANKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IPORUKE() As String
            Get
                Return ResourceManager.GetString("IPORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis() As String
            Get
                Return ResourceManager.GetString("Ispis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS0() As String
            Get
                Return ResourceManager.GetString("ISPIS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis1() As String
            Get
                Return ResourceManager.GetString("Ispis1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_AKONTACIJE() As String
            Get
                Return ResourceManager.GetString("ISPIS_AKONTACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_DOKUMENTA() As String
            Get
                Return ResourceManager.GetString("ISPIS_DOKUMENTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_INVENTURE() As String
            Get
                Return ResourceManager.GetString("ISPIS_INVENTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_NA_A4() As String
            Get
                Return ResourceManager.GetString("ISPIS_NA_A4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("ISPIS_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_narudžbe0() As String
            Get
                Return ResourceManager.GetString("Ispis_narudžbe0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_PORUKE() As String
            Get
                Return ResourceManager.GetString("ISPIS_PORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_POTVRDE() As String
            Get
                Return ResourceManager.GetString("ISPIS_POTVRDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_POVRATA() As String
            Get
                Return ResourceManager.GetString("ISPIS_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_R1_račun() As String
            Get
                Return ResourceManager.GetString("Ispis_R1_račun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_RAČUNA() As String
            Get
                Return ResourceManager.GetString("ISPIS_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_računa0() As String
            Get
                Return ResourceManager.GetString("Ispis_računa0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_stavke_računa() As String
            Get
                Return ResourceManager.GetString("Ispis_stavke_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_Storno() As String
            Get
                Return ResourceManager.GetString("Ispis_Storno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISPIS_U_DATOTEKU() As String
            Get
                Return ResourceManager.GetString("ISPIS_U_DATOTEKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispis_Virman() As String
            Get
                Return ResourceManager.GetString("Ispis_Virman", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispisao() As String
            Get
                Return ResourceManager.GetString("Ispisao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ispravite_podatke() As String
            Get
                Return ResourceManager.GetString("Ispravite_podatke", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISTI_STOL() As String
            Get
                Return ResourceManager.GetString("ISTI_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ISTI_STOL0() As String
            Get
                Return ResourceManager.GetString("ISTI_STOL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Izdani_računi() As String
            Get
                Return ResourceManager.GetString("Izdani_računi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Izdanih_računa() As String
            Get
                Return ResourceManager.GetString("Izdanih_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZLAZ_IZ_SmartPOS_TRG() As String
            Get
                Return ResourceManager.GetString("IZLAZ_IZ_SmartPOS_TRG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZLAZ_IZ_SmartPOS_UGO() As String
            Get
                Return ResourceManager.GetString("IZLAZ_IZ_SmartPOS_UGO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZMJENA_ODABRANE_ADRESE_DOSTAV() As String
            Get
                Return ResourceManager.GetString("IZMJENA_ODABRANE_ADRESE_DOSTAV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZMJENA_ODABRANOG_GOSTA() As String
            Get
                Return ResourceManager.GetString("IZMJENA_ODABRANOG_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZMJENA_ODABRANOG_KUPCA() As String
            Get
                Return ResourceManager.GetString("IZMJENA_ODABRANOG_KUPCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZNOS_AKONTACIJE_JE_NULA() As String
            Get
                Return ResourceManager.GetString("IZNOS_AKONTACIJE_JE_NULA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZNOS_BEZ_POPUSTA() As String
            Get
                Return ResourceManager.GetString("IZNOS_BEZ_POPUSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Iznos_plaćanja_ne_odgovara_zbr() As String
            Get
                Return ResourceManager.GetString("Iznos_plaćanja_ne_odgovara_zbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Iznos_poreza() As String
            Get
                Return ResourceManager.GetString("Iznos_poreza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZNOS_RAČUNA_JE_NULA() As String
            Get
                Return ResourceManager.GetString("IZNOS_RAČUNA_JE_NULA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Izradio() As String
            Get
                Return ResourceManager.GetString("Izradio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZRAČUN_ZALIHE() As String
            Get
                Return ResourceManager.GetString("IZRAČUN_ZALIHE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVOZ_PODATAKA() As String
            Get
                Return ResourceManager.GetString("IZVOZ_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVOZ_PODATAKA_CENT() As String
            Get
                Return ResourceManager.GetString("IZVOZ_PODATAKA_CENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVOZ_PODATAKA_NIJE_USPJEŠNO_O() As String
            Get
                Return ResourceManager.GetString("IZVOZ_PODATAKA_NIJE_USPJEŠNO_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVOZ_PODATAKA_PROMET_PRIČEKAJ() As String
            Get
                Return ResourceManager.GetString("IZVOZ_PODATAKA_PROMET_PRIČEKAJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVOZ_PODATAKA_USPJEŠNO_ODRAĐE() As String
            Get
                Return ResourceManager.GetString("IZVOZ_PODATAKA_USPJEŠNO_ODRAĐE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVRAT() As String
            Get
                Return ResourceManager.GetString("IZVRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IZVRAT_NOVCA() As String
            Get
                Return ResourceManager.GetString("IZVRAT_NOVCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _je_napravljena_inventura() As String
            Get
                Return ResourceManager.GetString("_je_napravljena_inventura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JE_STOPA_POREZA_KRIVA() As String
            Get
                Return ResourceManager.GetString("JE_STOPA_POREZA_KRIVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _je_zaključan_poslovni_period() As String
            Get
                Return ResourceManager.GetString("_je_zaključan_poslovni_period", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Jedinične_mjere_nisu_definiran() As String
            Get
                Return ResourceManager.GetString("Jedinične_mjere_nisu_definiran", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Jeste_li_sigurni() As String
            Get
                Return ResourceManager.GetString("Jeste_li_sigurni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JESTE_LI_SIGURNI0() As String
            Get
                Return ResourceManager.GetString("JESTE_LI_SIGURNI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JESTE_LI_SIGURNI2() As String
            Get
                Return ResourceManager.GetString("JESTE_LI_SIGURNI2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JESTE_LI_SIGURNI3() As String
            Get
                Return ResourceManager.GetString("JESTE_LI_SIGURNI3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Jeste_li_sigurni_da_želite_obr() As String
            Get
                Return ResourceManager.GetString("Jeste_li_sigurni_da_želite_obr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JESTE_LI_SIGURNI_DA_ŽELITE_OTV() As String
            Get
                Return ResourceManager.GetString("JESTE_LI_SIGURNI_DA_ŽELITE_OTV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Jeste_li_sigurni_da_želite_sni() As String
            Get
                Return ResourceManager.GetString("Jeste_li_sigurni_da_želite_sni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Jeste_li_sigurni_da_želite_sni1() As String
            Get
                Return ResourceManager.GetString("Jeste_li_sigurni_da_želite_sni1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JESTE_LI_SIGURNI_DA_ŽELITE_ZAK() As String
            Get
                Return ResourceManager.GetString("JESTE_LI_SIGURNI_DA_ŽELITE_ZAK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JIR() As String
            Get
                Return ResourceManager.GetString("JIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JIR0() As String
            Get
                Return ResourceManager.GetString("JIR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _K_O_P_I_J_A() As String
            Get
                Return ResourceManager.GetString("_K_O_P_I_J_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property K_O_P_I_J_A_R_A_Č_U_N_A() As String
            Get
                Return ResourceManager.GetString("K_O_P_I_J_A_R_A_Č_U_N_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KALKULACIJA_USPJEŠNO_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("KALKULACIJA_USPJEŠNO_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KALKULACIJA_USPJEŠNO_ZAKLJUČEN0() As String
            Get
                Return ResourceManager.GetString("KALKULACIJA_USPJEŠNO_ZAKLJUČEN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kalkulacija_vrijedi_do() As String
            Get
                Return ResourceManager.GetString("Kalkulacija_vrijedi_do", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kalkulacija_vrijedi_do0() As String
            Get
                Return ResourceManager.GetString("Kalkulacija_vrijedi_do0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KALKULACIJA_VRIJEDI_OD() As String
            Get
                Return ResourceManager.GetString("KALKULACIJA_VRIJEDI_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kalkulacija_vrijedi_od0() As String
            Get
                Return ResourceManager.GetString("Kalkulacija_vrijedi_od0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA() As String
            Get
                Return ResourceManager.GetString("KARTICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA0() As String
            Get
                Return ResourceManager.GetString("KARTICA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_AKTIVNA() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_AKTIVNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_BLOKIRANA() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_BLOKIRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_BLOKIRANA0() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_BLOKIRANA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_ISTEKLA() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_ISTEKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_ISTEKLA0() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_ISTEKLA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_IZGUBLJENA_SAČUVAJT() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_IZGUBLJENA_SAČUVAJT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_JE_UKRADENA_SAČUVAJTE_() As String
            Get
                Return ResourceManager.GetString("KARTICA_JE_UKRADENA_SAČUVAJTE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NE_POSTOJI() As String
            Get
                Return ResourceManager.GetString("KARTICA_NE_POSTOJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NE_POSTOJI0() As String
            Get
                Return ResourceManager.GetString("KARTICA_NE_POSTOJI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NE_POSTOJI_U_SUSTAVU_D() As String
            Get
                Return ResourceManager.GetString("KARTICA_NE_POSTOJI_U_SUSTAVU_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NE_POSTOJI_U_SUSTAVU_I() As String
            Get
                Return ResourceManager.GetString("KARTICA_NE_POSTOJI_U_SUSTAVU_I", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NE_SADRŽAVA_PODATAK_DA() As String
            Get
                Return ResourceManager.GetString("KARTICA_NE_SADRŽAVA_PODATAK_DA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NEMA_IDENTIFIKATOR_PRE() As String
            Get
                Return ResourceManager.GetString("KARTICA_NEMA_IDENTIFIKATOR_PRE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NEMA_OVLASTI_ZA_OVU_VR() As String
            Get
                Return ResourceManager.GetString("KARTICA_NEMA_OVLASTI_ZA_OVU_VR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NIJE_AKTIVNA() As String
            Get
                Return ResourceManager.GetString("KARTICA_NIJE_AKTIVNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_NIJE_ISPRAVNO_DEFINIRA() As String
            Get
                Return ResourceManager.GetString("KARTICA_NIJE_ISPRAVNO_DEFINIRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KARTICA_VRIJEDI_DO() As String
            Get
                Return ResourceManager.GetString("KARTICA_VRIJEDI_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kasa() As String
            Get
                Return ResourceManager.GetString("Kasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Kasa() As String
            Get
                Return ResourceManager.GetString("_Kasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kasa0() As String
            Get
                Return ResourceManager.GetString("Kasa0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KASA1() As String
            Get
                Return ResourceManager.GetString("KASA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KASA_ISPISUJE_SAMO_BONOVE() As String
            Get
                Return ResourceManager.GetString("KASA_ISPISUJE_SAMO_BONOVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KEY06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KEY06", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property knjiga_50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("knjiga_50", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property KNJIGA_POPISA() As String
            Get
                Return ResourceManager.GetString("KNJIGA_POPISA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA() As String
            Get
                Return ResourceManager.GetString("KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Količina0() As String
            Get
                Return ResourceManager.GetString("Količina0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA1() As String
            Get
                Return ResourceManager.GetString("KOLIČINA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA2() As String
            Get
                Return ResourceManager.GetString("KOLIČINA2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Količina3() As String
            Get
                Return ResourceManager.GetString("Količina3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA_NE_MOŽE_BITI_0() As String
            Get
                Return ResourceManager.GetString("KOLIČINA_NE_MOŽE_BITI_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA_NESUKLADNO() As String
            Get
                Return ResourceManager.GetString("KOLIČINA_NESUKLADNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOLIČINA_UKUPNO() As String
            Get
                Return ResourceManager.GetString("KOLIČINA_UKUPNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONAČNI_OBRAČUN() As String
            Get
                Return ResourceManager.GetString("KONAČNI_OBRAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONAČNI_OBRAČUN_BLAGAJNE_Z() As String
            Get
                Return ResourceManager.GetString("KONAČNI_OBRAČUN_BLAGAJNE_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONAČNI_OBRAČUN_Z_SmartPOS_UGO() As String
            Get
                Return ResourceManager.GetString("KONAČNI_OBRAČUN_Z_SmartPOS_UGO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konekcija() As String
            Get
                Return ResourceManager.GetString("Konekcija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konekcija_na_bazu() As String
            Get
                Return ResourceManager.GetString("Konekcija_na_bazu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONEKCIJA_NA_INTERNET_NIJE_MOG() As String
            Get
                Return ResourceManager.GetString("KONEKCIJA_NA_INTERNET_NIJE_MOG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konobar() As String
            Get
                Return ResourceManager.GetString("Konobar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konobar0() As String
            Get
                Return ResourceManager.GetString("Konobar0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konobar1() As String
            Get
                Return ResourceManager.GetString("Konobar1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONOBAR2() As String
            Get
                Return ResourceManager.GetString("KONOBAR2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_MEĐUSKLADIŠNI_IZL() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_MEĐUSKLADIŠNI_IZL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_MEĐUSKLADIŠNI_IZL0() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_MEĐUSKLADIŠNI_IZL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_MEĐUSKLADIŠNI_ULA() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_MEĐUSKLADIŠNI_ULA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_MEĐUSKLADIŠNI_ULA0() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_MEĐUSKLADIŠNI_ULA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_OTPREMNICA() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_OTPREMNICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_OTPREMNICA_STORNO() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_OTPREMNICA_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_PRIMKA() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_PRIMKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONSIGNACIJA_PRIMKA_STORNO() As String
            Get
                Return ResourceManager.GetString("KONSIGNACIJA_PRIMKA_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONTAKT_0800_606_605() As String
            Get
                Return ResourceManager.GetString("KONTAKT_0800_606_605", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONTROLA() As String
            Get
                Return ResourceManager.GetString("KONTROLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONTROLA_LOKALNO() As String
            Get
                Return ResourceManager.GetString("KONTROLA_LOKALNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONTROLA_RAČUNA() As String
            Get
                Return ResourceManager.GetString("KONTROLA_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kontrolirao() As String
            Get
                Return ResourceManager.GetString("Kontrolirao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONTROLNA_TRAKA() As String
            Get
                Return ResourceManager.GetString("KONTROLNA_TRAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kontrolna_traka0() As String
            Get
                Return ResourceManager.GetString("Kontrolna_traka0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Konzumacija() As String
            Get
                Return ResourceManager.GetString("Konzumacija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KONZUMACIJA0() As String
            Get
                Return ResourceManager.GetString("KONZUMACIJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOPIJA() As String
            Get
                Return ResourceManager.GetString("KOPIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOPIJA0() As String
            Get
                Return ResourceManager.GetString("KOPIJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOPIJA1() As String
            Get
                Return ResourceManager.GetString("KOPIJA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOPIJA_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("KOPIJA_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KOPIJA_RAČUNA() As String
            Get
                Return ResourceManager.GetString("KOPIJA_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kopiranje() As String
            Get
                Return ResourceManager.GetString("Kopiranje", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRAJ_RADA() As String
            Get
                Return ResourceManager.GetString("KRAJ_RADA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _KRAJ_RAČUNA() As String
            Get
                Return ResourceManager.GetString("_KRAJ_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KRATKA_ŠIFRA_JE_ISKLJUČIVO_BRO() As String
            Get
                Return ResourceManager.GetString("KRATKA_ŠIFRA_JE_ISKLJUČIVO_BRO", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
