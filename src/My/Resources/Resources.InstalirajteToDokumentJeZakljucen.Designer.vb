Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property _1_Instalirajte_program_koji_v() As String
            Get
                Return ResourceManager.GetString("_1_Instalirajte_program_koji_v", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _2_Nakon_instalacije_programa_() As String
            Get
                Return ResourceManager.GetString("_2_Nakon_instalacije_programa_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _3_Ispišite_kontrolnu_traku_za() As String
            Get
                Return ResourceManager.GetString("_3_Ispišite_kontrolnu_traku_za", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _4_U_kasi_vratite_postavke_za_() As String
            Get
                Return ResourceManager.GetString("_4_U_kasi_vratite_postavke_za_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _A_K_O_N_T_A_C_I_J_A() As String
            Get
                Return ResourceManager.GetString("_A_K_O_N_T_A_C_I_J_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_24_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_24_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_32_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_32_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_database_32_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_database_32_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_spreadsheet_32_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_spreadsheet_32_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Adresa() As String
            Get
                Return ResourceManager.GetString("Adresa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Adresa0() As String
            Get
                Return ResourceManager.GetString("Adresa0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Adresa1() As String
            Get
                Return ResourceManager.GetString("Adresa1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Adresa_dostave() As String
            Get
                Return ResourceManager.GetString("Adresa_dostave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Adresar() As String
            Get
                Return ResourceManager.GetString("Adresar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ADRESAR0() As String
            Get
                Return ResourceManager.GetString("ADRESAR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AKONTACIJA() As String
            Get
                Return ResourceManager.GetString("AKONTACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AKONTACIJA0() As String
            Get
                Return ResourceManager.GetString("AKONTACIJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property alarm_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alarm_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ALI_NEMA_OVLASTI_ZA_RAD_NA_OVO() As String
            Get
                Return ResourceManager.GetString("ALI_NEMA_OVLASTI_ZA_RAD_NA_OVO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AMBALAŽA() As String
            Get
                Return ResourceManager.GetString("AMBALAŽA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambalaža0() As String
            Get
                Return ResourceManager.GetString("Ambalaža0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property amex() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("amex", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APLIKACIJA_JE_POSTAVLJENA_ZA_K() As String
            Get
                Return ResourceManager.GetString("APLIKACIJA_JE_POSTAVLJENA_ZA_K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APLIKACIJA_ĆE_SE_UGASITI() As String
            Get
                Return ResourceManager.GetString("APLIKACIJA_ĆE_SE_UGASITI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APLIKACIJA_ĆE_SE_UGASITI0() As String
            Get
                Return ResourceManager.GetString("APLIKACIJA_ĆE_SE_UGASITI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property app_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_48x48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _ARTIKALA() As String
            Get
                Return ResourceManager.GetString("_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL() As String
            Get
                Return ResourceManager.GetString("ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL0() As String
            Get
                Return ResourceManager.GetString("ARTIKL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL1() As String
            Get
                Return ResourceManager.GetString("ARTIKL1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_JE_IMAO_PROMET_TE_SE_NE() As String
            Get
                Return ResourceManager.GetString("ARTIKL_JE_IMAO_PROMET_TE_SE_NE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_JE_USPJEŠNO_OBRISAN() As String
            Get
                Return ResourceManager.GetString("ARTIKL_JE_USPJEŠNO_OBRISAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_JE_VEZAN() As String
            Get
                Return ResourceManager.GetString("ARTIKL_JE_VEZAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NE_POSTOJI() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NE_POSTOJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NE_POSTOJI0() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NE_POSTOJI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NEMA_DEFINIRANI_NORMATI() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NEMA_DEFINIRANI_NORMATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NEMA_DEFINIRANU_CIJENU() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NEMA_DEFINIRANU_CIJENU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NEMA_DEFINIRANU_KALKULA() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NEMA_DEFINIRANU_KALKULA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NEMA_KALKULACIJU() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NEMA_KALKULACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKL_NIJE_DEFINIRAN_KAO_POLA() As String
            Get
                Return ResourceManager.GetString("ARTIKL_NIJE_DEFINIRAN_KAO_POLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKLA_NEMA_DOVOLJNO_NA_ZALIH() As String
            Get
                Return ResourceManager.GetString("ARTIKLA_NEMA_DOVOLJNO_NA_ZALIH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Artikli() As String
            Get
                Return ResourceManager.GetString("Artikli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ARTIKLI() As String
            Get
                Return ResourceManager.GetString("_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKLI0() As String
            Get
                Return ResourceManager.GetString("ARTIKLI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARTIKLI1() As String
            Get
                Return ResourceManager.GetString("ARTIKLI1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARW02UP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARW02UP", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW03LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARW03LT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW03RT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARW03RT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW09LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARW09LT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AUTORIZACIJA_ODBIJENA() As String
            Get
                Return ResourceManager.GetString("AUTORIZACIJA_ODBIJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AZBAR_PROMET() As String
            Get
                Return ResourceManager.GetString("AZBAR_PROMET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AZBAR_PROMET_NEPOZNATI_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("AZBAR_PROMET_NEPOZNATI_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AžurirajNC() As String
            Get
                Return ResourceManager.GetString("AžurirajNC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Ažuriram() As String
            Get
                Return ResourceManager.GetString("_Ažuriram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRAM_NC_PRIČEKAJTE() As String
            Get
                Return ResourceManager.GetString("AŽURIRAM_NC_PRIČEKAJTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ažuriram_trgovačke_artikle() As String
            Get
                Return ResourceManager.GetString("Ažuriram_trgovačke_artikle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ažuriram_ugostiteljske_artikle() As String
            Get
                Return ResourceManager.GetString("Ažuriram_ugostiteljske_artikle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_APLIKACIJE() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_APLIKACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_KALKULACIJE_U_CENTR() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_KALKULACIJE_U_CENTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ažuriranje_knjige_popisa() As String
            Get
                Return ResourceManager.GetString("Ažuriranje_knjige_popisa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_MATIČNIH_PODATAKA() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_MATIČNIH_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_MATIČNIH_PODATAKA0() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_MATIČNIH_PODATAKA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_NC() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_NC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_NC_TRGOVAČKI_ARTIKL() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_NC_TRGOVAČKI_ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_NC_UGO_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_NC_UGO_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AŽURIRANJE_ZKI() As String
            Get
                Return ResourceManager.GetString("AŽURIRANJE_ZKI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _B_R() As String
            Get
                Return ResourceManager.GetString("_B_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property backup_datoteka_bak_bak() As String
            Get
                Return ResourceManager.GetString("backup_datoteka_bak_bak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BACKUP_RESTORE_DB() As String
            Get
                Return ResourceManager.GetString("BACKUP_RESTORE_DB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BEZ_FUNKCIJE() As String
            Get
                Return ResourceManager.GetString("BEZ_FUNKCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BEZ_POREZA() As String
            Get
                Return ResourceManager.GetString("BEZ_POREZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bez_slike() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bez_slike", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blagajna() As String
            Get
                Return ResourceManager.GetString("Blagajna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_JE_USPJEŠNO_PRIPREMLJ() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_JE_USPJEŠNO_PRIPREMLJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NEĆE_BITI_PRIPREMLJEN() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NEĆE_BITI_PRIPREMLJEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NIJE_FISKALIZIRANA() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NIJE_FISKALIZIRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NIJE_FISKALIZIRANA0() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NIJE_FISKALIZIRANA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NIJE_FISKALIZIRANA1() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NIJE_FISKALIZIRANA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NIJE_PRIPREMLJENA_ZA_() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NIJE_PRIPREMLJENA_ZA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0() As String
            Get
                Return ResourceManager.GetString("BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Blagajnik() As String
            Get
                Return ResourceManager.GetString("Blagajnik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNIK0() As String
            Get
                Return ResourceManager.GetString("BLAGAJNIK0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLAGAJNU_NIJE_MOGUĆE_ZAKLJUČIT() As String
            Get
                Return ResourceManager.GetString("BLAGAJNU_NIJE_MOGUĆE_ZAKLJUČIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property block_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("block_24x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _BOD_a_ova() As String
            Get
                Return ResourceManager.GetString("_BOD_a_ova", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BODOVI_NEĆE_BITI_PRIDODANI() As String
            Get
                Return ResourceManager.GetString("BODOVI_NEĆE_BITI_PRIDODANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BON() As String
            Get
                Return ResourceManager.GetString("BON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BON0() As String
            Get
                Return ResourceManager.GetString("BON0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Br() As String
            Get
                Return ResourceManager.GetString("Br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property branch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("branch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property branch_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("branch_delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brisanje() As String
            Get
                Return ResourceManager.GetString("Brisanje", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE0() As String
            Get
                Return ResourceManager.GetString("BRISANJE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("BRISANJE_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_E_MAIL_ADRESE() As String
            Get
                Return ResourceManager.GetString("BRISANJE_E_MAIL_ADRESE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_POVRATA() As String
            Get
                Return ResourceManager.GetString("BRISANJE_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_PREDEF_PORUKE() As String
            Get
                Return ResourceManager.GetString("BRISANJE_PREDEF_PORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brisanje_stavke() As String
            Get
                Return ResourceManager.GetString("Brisanje_stavke", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_STAVKE_SA_RAČUNA() As String
            Get
                Return ResourceManager.GetString("BRISANJE_STAVKE_SA_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_STAVKE_STOL() As String
            Get
                Return ResourceManager.GetString("BRISANJE_STAVKE_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_SVIH_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("BRISANJE_SVIH_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_SVIH_STAVAKA() As String
            Get
                Return ResourceManager.GetString("BRISANJE_SVIH_STAVAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISANJE_SVIH_STAVAKA_STOL() As String
            Get
                Return ResourceManager.GetString("BRISANJE_SVIH_STAVAKA_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brisati_broj_dokumenta() As String
            Get
                Return ResourceManager.GetString("Brisati_broj_dokumenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRISATI_MOŽETE_ARTIKL_KOJI_JE_() As String
            Get
                Return ResourceManager.GetString("BRISATI_MOŽETE_ARTIKL_KOJI_JE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRIŠI_SVE_STAVKE() As String
            Get
                Return ResourceManager.GetString("BRIŠI_SVE_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("BROJ_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_dokumenta() As String
            Get
                Return ResourceManager.GetString("Broj_dokumenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_GRUPE() As String
            Get
                Return ResourceManager.GetString("BROJ_GRUPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_INTERNE_KASE_NE_SMIJE_BIT() As String
            Get
                Return ResourceManager.GetString("BROJ_INTERNE_KASE_NE_SMIJE_BIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_INTERNE_KASE_NIJE_DEFINIR() As String
            Get
                Return ResourceManager.GetString("BROJ_INTERNE_KASE_NIJE_DEFINIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_kartice() As String
            Get
                Return ResourceManager.GetString("Broj_kartice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("BROJ_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_OBRAČUNA() As String
            Get
                Return ResourceManager.GetString("BROJ_OBRAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_obračuna0() As String
            Get
                Return ResourceManager.GetString("Broj_obračuna0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_obračuna_Z() As String
            Get
                Return ResourceManager.GetString("Broj_obračuna_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_odobrenja() As String
            Get
                Return ResourceManager.GetString("Broj_odobrenja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_OPCIJE() As String
            Get
                Return ResourceManager.GetString("BROJ_OPCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_PONAVLJANJA() As String
            Get
                Return ResourceManager.GetString("BROJ_PONAVLJANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_potvrde() As String
            Get
                Return ResourceManager.GetString("Broj_potvrde", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_rata() As String
            Get
                Return ResourceManager.GetString("Broj_rata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Broj_računa() As String
            Get
                Return ResourceManager.GetString("Broj_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_RAČUNA0() As String
            Get
                Return ResourceManager.GetString("BROJ_RAČUNA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJ_UGOVORA() As String
            Get
                Return ResourceManager.GetString("BROJ_UGOVORA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brojevi_računa() As String
            Get
                Return ResourceManager.GetString("Brojevi_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BROJČANIK() As String
            Get
                Return ResourceManager.GetString("BROJČANIK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brutto_bez_virmana() As String
            Get
                Return ResourceManager.GetString("Brutto_bez_virmana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brutto_promet() As String
            Get
                Return ResourceManager.GetString("Brutto_promet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brutto_promet_bez_virmana() As String
            Get
                Return ResourceManager.GetString("Brutto_promet_bez_virmana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brutto_promet_samo_virmani() As String
            Get
                Return ResourceManager.GetString("Brutto_promet_samo_virmani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRUTTO_PROMET_SVE_OSIM_VIRMANA() As String
            Get
                Return ResourceManager.GetString("BRUTTO_PROMET_SVE_OSIM_VIRMANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRUTTO_PROMET_SVE_VRSTE_PLAĆAN() As String
            Get
                Return ResourceManager.GetString("BRUTTO_PROMET_SVE_VRSTE_PLAĆAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRUTTO_PROMET_VIRMANI() As String
            Get
                Return ResourceManager.GetString("BRUTTO_PROMET_VIRMANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Brutto_samo_virmani() As String
            Get
                Return ResourceManager.GetString("Brutto_samo_virmani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BRZI_ODJELI() As String
            Get
                Return ResourceManager.GetString("BRZI_ODJELI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property button_play_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_play_24x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_play_64x64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_play_64x64", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calculator_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calculator_48x48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cancel_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cancel_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property car_sedan_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("car_sedan_blue", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cash", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cash2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cash2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CIJENA() As String
            Get
                Return ResourceManager.GetString("CIJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CIJENA_3() As String
            Get
                Return ResourceManager.GetString("CIJENA_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CIJENA_4() As String
            Get
                Return ResourceManager.GetString("CIJENA_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CIJENA_5() As String
            Get
                Return ResourceManager.GetString("CIJENA_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CJENIK_MT() As String
            Get
                Return ResourceManager.GetString("CJENIK_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property close_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_32x321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close_32x321", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property crveno_desno48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("crveno_desno48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property crveno_lijevo48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("crveno_lijevo48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cubes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cubes", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cubes_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cubes_blue", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cut_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cut_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DA2() As String
            Get
                Return ResourceManager.GetString("DA2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DAN_A() As String
            Get
                Return ResourceManager.GetString("_DAN_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dana() As String
            Get
                Return ResourceManager.GetString("Dana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dat() As String
            Get
                Return ResourceManager.GetString("Dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum() As String
            Get
                Return ResourceManager.GetString("Datum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DATUM0() As String
            Get
                Return ResourceManager.GetString("DATUM0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum1() As String
            Get
                Return ResourceManager.GetString("Datum1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum2() As String
            Get
                Return ResourceManager.GetString("Datum2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum3() As String
            Get
                Return ResourceManager.GetString("Datum3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DATUM_DO() As String
            Get
                Return ResourceManager.GetString("DATUM_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_do0() As String
            Get
                Return ResourceManager.GetString("Datum_do0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_dospijeća() As String
            Get
                Return ResourceManager.GetString("Datum_dospijeća", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_dospijeća0() As String
            Get
                Return ResourceManager.GetString("Datum_dospijeća0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_ispisa() As String
            Get
                Return ResourceManager.GetString("Datum_ispisa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_ispisa0() As String
            Get
                Return ResourceManager.GetString("Datum_ispisa0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_ispisa1() As String
            Get
                Return ResourceManager.GetString("Datum_ispisa1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_isporuke() As String
            Get
                Return ResourceManager.GetString("Datum_isporuke", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_isporuke0() As String
            Get
                Return ResourceManager.GetString("Datum_isporuke0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DATUM_OD() As String
            Get
                Return ResourceManager.GetString("DATUM_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_od0() As String
            Get
                Return ResourceManager.GetString("Datum_od0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_prometa() As String
            Get
                Return ResourceManager.GetString("Datum_prometa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Datum_računa() As String
            Get
                Return ResourceManager.GetString("Datum_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DATUM_ZAKLJUČENJA_NIJE_USPJEŠN() As String
            Get
                Return ResourceManager.GetString("DATUM_ZAKLJUČENJA_NIJE_USPJEŠN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DATUM_ZAKLJUČENJA_USPJEŠNO_AŽU() As String
            Get
                Return ResourceManager.GetString("DATUM_ZAKLJUČENJA_USPJEŠNO_AŽU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property db1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("db1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property db2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("db2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DEFINIRAJTE_VANJSKIID_ZA_KASU() As String
            Get
                Return ResourceManager.GetString("DEFINIRAJTE_VANJSKIID_ZA_KASU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEFINIRAJTE_VANJSKIID_ZA_MJEST() As String
            Get
                Return ResourceManager.GetString("DEFINIRAJTE_VANJSKIID_ZA_MJEST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEFINIRAJTE_VRSTE_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("DEFINIRAJTE_VRSTE_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEFINIRANJE_ARTIKALA_I_IDENTIF() As String
            Get
                Return ResourceManager.GetString("DEFINIRANJE_ARTIKALA_I_IDENTIF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEKRIPTIRANJE() As String
            Get
                Return ResourceManager.GetString("DEKRIPTIRANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_database_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_database_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DEMO_BLAGAJNA_JE_USPJEŠNO_PRIP() As String
            Get
                Return ResourceManager.GetString("DEMO_BLAGAJNA_JE_USPJEŠNO_PRIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEMO_CERTIFIKAT() As String
            Get
                Return ResourceManager.GetString("DEMO_CERTIFIKAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property diners() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diners", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DIREKTNA_KOMUNIKACIJA() As String
            Get
                Return ResourceManager.GetString("DIREKTNA_KOMUNIKACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DJELATNIKU() As String
            Get
                Return ResourceManager.GetString("_DJELATNIKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DO() As String
            Get
                Return ResourceManager.GetString("_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DO0() As String
            Get
                Return ResourceManager.GetString("_DO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DOKUMENT_JE_NEZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("_DOKUMENT_JE_NEZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DOKUMENT_JE_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("_DOKUMENT_JE_ZAKLJUČEN", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
