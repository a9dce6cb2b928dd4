Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property PREPAID_NAPLATA() As String
            Get
                Return ResourceManager.GetString("PREPAID_NAPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREPAID_STANJE() As String
            Get
                Return ResourceManager.GetString("PREPAID_STANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREPAID_UPLATA() As String
            Get
                Return ResourceManager.GetString("PREPAID_UPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRESJEK_STANJA() As String
            Get
                Return ResourceManager.GetString("PRESJEK_STANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRETRAŽIVANJE_UNOS_IZMJENA() As String
            Get
                Return ResourceManager.GetString("PRETRAŽIVANJE_UNOS_IZMJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRETRAŽIVANJE_UNOS_IZMJENA_GOS() As String
            Get
                Return ResourceManager.GetString("PRETRAŽIVANJE_UNOS_IZMJENA_GOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRETRAŽIVANJE_VIRMAN() As String
            Get
                Return ResourceManager.GetString("PRETRAŽIVANJE_VIRMAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREVELIKA_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("PREVELIKA_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA() As String
            Get
                Return ResourceManager.GetString("PRIJAVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prijava0() As String
            Get
                Return ResourceManager.GetString("Prijava0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA1() As String
            Get
                Return ResourceManager.GetString("PRIJAVA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA_ODJAVA_DJELATNIKA() As String
            Get
                Return ResourceManager.GetString("PRIJAVA_ODJAVA_DJELATNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA_ODJAVA_RADNOG_VREMENA() As String
            Get
                Return ResourceManager.GetString("PRIJAVA_ODJAVA_RADNOG_VREMENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA_POSLOVNE_JEDINICE() As String
            Get
                Return ResourceManager.GetString("PRIJAVA_POSLOVNE_JEDINICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJAVA_RADNOG_VREMENA() As String
            Get
                Return ResourceManager.GetString("PRIJAVA_RADNOG_VREMENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prijava_radnog_vremena_MT() As String
            Get
                Return ResourceManager.GetString("Prijava_radnog_vremena_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJENOS_VELEPRODAJA() As String
            Get
                Return ResourceManager.GetString("PRIJENOS_VELEPRODAJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIJENOS_VELEPRODAJA_STORNO() As String
            Get
                Return ResourceManager.GetString("PRIJENOS_VELEPRODAJA_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIKAZ_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("PRIKAZ_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prikaz_dokumenta() As String
            Get
                Return ResourceManager.GetString("Prikaz_dokumenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIKAZ_SVIH_RAČUNA_NA_KOJIMA() As String
            Get
                Return ResourceManager.GetString("PRIKAZ_SVIH_RAČUNA_NA_KOJIMA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIKAŽI_STAVKE_ZBIRNO() As String
            Get
                Return ResourceManager.GetString("PRIKAŽI_STAVKE_ZBIRNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMJEĆENI_SU_RAČUNI_S_KRIVOM_0() As String
            Get
                Return ResourceManager.GetString("PRIMJEĆENI_SU_RAČUNI_S_KRIVOM_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA() As String
            Get
                Return ResourceManager.GetString("PRIMKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_KALKULACIJA_USPJEŠNO_ZA() As String
            Get
                Return ResourceManager.GetString("PRIMKA_KALKULACIJA_USPJEŠNO_ZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_KALKULACIJA_USPJEŠNO_ZA0() As String
            Get
                Return ResourceManager.GetString("PRIMKA_KALKULACIJA_USPJEŠNO_ZA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_KONSIGNACIJA() As String
            Get
                Return ResourceManager.GetString("PRIMKA_KONSIGNACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_USPJEŠNO_STORNIRANA() As String
            Get
                Return ResourceManager.GetString("PRIMKA_USPJEŠNO_STORNIRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_USPJEŠNO_ZAKLJUČENA() As String
            Get
                Return ResourceManager.GetString("PRIMKA_USPJEŠNO_ZAKLJUČENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_ZA_ROBU() As String
            Get
                Return ResourceManager.GetString("PRIMKA_ZA_ROBU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIMKA_ZA_ROBU_STORNO() As String
            Get
                Return ResourceManager.GetString("PRIMKA_ZA_ROBU_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_1() As String
            Get
                Return ResourceManager.GetString("PRINTER_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_2() As String
            Get
                Return ResourceManager.GetString("PRINTER_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Printer_nije_definiran() As String
            Get
                Return ResourceManager.GetString("Printer_nije_definiran", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_ZA_NARUDŽBE_NIJE_POSTA() As String
            Get
                Return ResourceManager.GetString("PRINTER_ZA_NARUDŽBE_NIJE_POSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_ZA_NARUDŽBE_NIJE_POSTA0() As String
            Get
                Return ResourceManager.GetString("PRINTER_ZA_NARUDŽBE_NIJE_POSTA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_ZA_NARUDŽBE_NIJE_POSTA1() As String
            Get
                Return ResourceManager.GetString("PRINTER_ZA_NARUDŽBE_NIJE_POSTA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_ZA_NARUDŽBE_NIJE_POSTA2() As String
            Get
                Return ResourceManager.GetString("PRINTER_ZA_NARUDŽBE_NIJE_POSTA2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTER_ZA_NARUDŽBE_NIJE_POSTA3() As String
            Get
                Return ResourceManager.GetString("PRINTER_ZA_NARUDŽBE_NIJE_POSTA3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIPREMA_BLAGAJNE_ZA_FISKALIZA() As String
            Get
                Return ResourceManager.GetString("PRIPREMA_BLAGAJNE_ZA_FISKALIZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIPREMA_FISKALIZACIJE() As String
            Get
                Return ResourceManager.GetString("PRIPREMA_FISKALIZACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIPREMA_PODATAKA_KOD_PROMJENE() As String
            Get
                Return ResourceManager.GetString("PRIPREMA_PODATAKA_KOD_PROMJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIPREMA_PODATAKA_PRI_PROMJENI() As String
            Get
                Return ResourceManager.GetString("PRIPREMA_PODATAKA_PRI_PROMJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIPREMA_PRI_PROMJENI_STOPE_PO() As String
            Get
                Return ResourceManager.GetString("PRIPREMA_PRI_PROMJENI_STOPE_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRISLONITE_KARTICU() As String
            Get
                Return ResourceManager.GetString("PRISLONITE_KARTICU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRISTIGLI_PODACI() As String
            Get
                Return ResourceManager.GetString("PRISTIGLI_PODACI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRITISKOM_NA_ZELENU_TIPKU() As String
            Get
                Return ResourceManager.GetString("PRITISKOM_NA_ZELENU_TIPKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRIČEKAJTE() As String
            Get
                Return ResourceManager.GetString("PRIČEKAJTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRODAJNI() As String
            Get
                Return ResourceManager.GetString("PRODAJNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRODANI_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("PRODANI_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _PRODANI_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("_PRODANI_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRODUKCIJSKI_CERTIFIKAT() As String
            Get
                Return ResourceManager.GetString("PRODUKCIJSKI_CERTIFIKAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROIZVODNA_KALKULACIJA() As String
            Get
                Return ResourceManager.GetString("PROIZVODNA_KALKULACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROIZVODNA_KALKULACIJA_USPJEŠN() As String
            Get
                Return ResourceManager.GetString("PROIZVODNA_KALKULACIJA_USPJEŠN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROIZVODNA_KALKULACIJA_USPJEŠN0() As String
            Get
                Return ResourceManager.GetString("PROIZVODNA_KALKULACIJA_USPJEŠN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMET_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("PROMET_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Promjena_datuma() As String
            Get
                Return ResourceManager.GetString("Promjena_datuma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Promjena_dokumenta() As String
            Get
                Return ResourceManager.GetString("Promjena_dokumenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMJENA_IZNOSA() As String
            Get
                Return ResourceManager.GetString("PROMJENA_IZNOSA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Promjena_partnera() As String
            Get
                Return ResourceManager.GetString("Promjena_partnera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMJENA_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("PROMJENA_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Promjena_plaćanja0() As String
            Get
                Return ResourceManager.GetString("Promjena_plaćanja0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMJENA_VRSTE_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("PROMJENA_VRSTE_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMJENA_VRSTE_PLAĆANJA_U_VIRM() As String
            Get
                Return ResourceManager.GetString("PROMJENA_VRSTE_PLAĆANJA_U_VIRM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROMJENI_PLAĆANJE() As String
            Get
                Return ResourceManager.GetString("PROMJENI_PLAĆANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA() As String
            Get
                Return ResourceManager.GetString("PROVJERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_CENTRALNO_MT() As String
            Get
                Return ResourceManager.GetString("PROVJERA_CENTRALNO_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_CERTIFIKATA() As String
            Get
                Return ResourceManager.GetString("PROVJERA_CERTIFIKATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Provjera_da_li_postoje_jedinič() As String
            Get
                Return ResourceManager.GetString("Provjera_da_li_postoje_jedinič", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Provjera_da_li_postoje_odjeli() As String
            Get
                Return ResourceManager.GetString("Provjera_da_li_postoje_odjeli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Provjera_da_li_postoji_PDV() As String
            Get
                Return ResourceManager.GetString("Provjera_da_li_postoji_PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Provjera_iznosa() As String
            Get
                Return ResourceManager.GetString("Provjera_iznosa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_MT() As String
            Get
                Return ResourceManager.GetString("PROVJERA_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_POSLOVNICE() As String
            Get
                Return ResourceManager.GetString("PROVJERA_POSLOVNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_RADNOG_VREMENA_POSLOV() As String
            Get
                Return ResourceManager.GetString("PROVJERA_RADNOG_VREMENA_POSLOV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVJERA_ZALIHE() As String
            Get
                Return ResourceManager.GetString("PROVJERA_ZALIHE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROVUCITE_KARTICU() As String
            Get
                Return ResourceManager.GetString("PROVUCITE_KARTICU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R1_RAČUN() As String
            Get
                Return ResourceManager.GetString("R1_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_1() As String
            Get
                Return ResourceManager.GetString("R_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_1_GOTOVINSKI() As String
            Get
                Return ResourceManager.GetString("R_1_GOTOVINSKI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_1_kupci() As String
            Get
                Return ResourceManager.GetString("R_1_kupci", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_2() As String
            Get
                Return ResourceManager.GetString("R_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _R_2() As String
            Get
                Return ResourceManager.GetString("_R_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_A_Č_U_N() As String
            Get
                Return ResourceManager.GetString("R_A_Č_U_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_A_Č_U_N_R_1() As String
            Get
                Return ResourceManager.GetString("R_A_Č_U_N_R_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_A_Č_U_N_R_10() As String
            Get
                Return ResourceManager.GetString("R_A_Č_U_N_R_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_A_Č_U_N_R_2() As String
            Get
                Return ResourceManager.GetString("R_A_Č_U_N_R_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADNO_VRIJEME() As String
            Get
                Return ResourceManager.GetString("RADNO_VRIJEME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Radno_vrijeme0() As String
            Get
                Return ResourceManager.GetString("Radno_vrijeme0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADNO_VRIJEME_ODJAVA() As String
            Get
                Return ResourceManager.GetString("RADNO_VRIJEME_ODJAVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADNO_VRIJEME_POSLOVNOG_PROSTO() As String
            Get
                Return ResourceManager.GetString("RADNO_VRIJEME_POSLOVNOG_PROSTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADNO_VRIJEME_PRIJAVA() As String
            Get
                Return ResourceManager.GetString("RADNO_VRIJEME_PRIJAVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADNO_VRIJEME_VAŠE_POSLOVNICE_() As String
            Get
                Return ResourceManager.GetString("RADNO_VRIJEME_VAŠE_POSLOVNICE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Razlog_neaktivnosti() As String
            Get
                Return ResourceManager.GetString("Razlog_neaktivnosti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZLOG_STAVLJANJA_STAVKE_U_MIN() As String
            Get
                Return ResourceManager.GetString("RAZLOG_STAVLJANJA_STAVKE_U_MIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZLOG_STORNO_RAČUNA() As String
            Get
                Return ResourceManager.GetString("RAZLOG_STORNO_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZLOG_STORNO_RAČUNA_JE_OBAVEZ() As String
            Get
                Return ResourceManager.GetString("RAZLOG_STORNO_RAČUNA_JE_OBAVEZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZRADA_DJELATNIKA_PO_UČINKU() As String
            Get
                Return ResourceManager.GetString("RAZRADA_DJELATNIKA_PO_UČINKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZRADA_PO_DJELATNICIMA_IZDANI() As String
            Get
                Return ResourceManager.GetString("RAZRADA_PO_DJELATNICIMA_IZDANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZRADA_PO_DOSTAVLJAČIMA() As String
            Get
                Return ResourceManager.GetString("RAZRADA_PO_DOSTAVLJAČIMA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZRADA_PO_NAČINIMA_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("RAZRADA_PO_NAČINIMA_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAZRADA_PO_NAČINIMA_PLAĆANJA_R() As String
            Get
                Return ResourceManager.GetString("RAZRADA_PO_NAČINIMA_PLAĆANJA_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN() As String
            Get
                Return ResourceManager.GetString("RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN0() As String
            Get
                Return ResourceManager.GetString("RAČUN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN2() As String
            Get
                Return ResourceManager.GetString("RAČUN2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN_JE_NAPLAĆEN_NA_VIRMAN() As String
            Get
                Return ResourceManager.GetString("RAČUN_JE_NAPLAĆEN_NA_VIRMAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN_NE_MOŽETE_MIJENJATI() As String
            Get
                Return ResourceManager.GetString("RAČUN_NE_MOŽETE_MIJENJATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN_PONIŠTEN() As String
            Get
                Return ResourceManager.GetString("RAČUN_PONIŠTEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _RAČUN_PONIŠTEN() As String
            Get
                Return ResourceManager.GetString("_RAČUN_PONIŠTEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUN_S_IZNOSOM_NULA_NE_MOŽE_S() As String
            Get
                Return ResourceManager.GetString("RAČUN_S_IZNOSOM_NULA_NE_MOŽE_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAČUNE_KOJI_SU_NAPLAĆENI_GOTOV() As String
            Get
                Return ResourceManager.GetString("RAČUNE_KOJI_SU_NAPLAĆENI_GOTOV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property red_button_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("red_button_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDOVNA_CIJENA() As String
            Get
                Return ResourceManager.GetString("REDOVNA_CIJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REGULARNI_OTV_STOLOVI() As String
            Get
                Return ResourceManager.GetString("REGULARNI_OTV_STOLOVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA0() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA_BEZ_VIRM() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA_BEZ_VIRM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA_HRANA() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA_HRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA_PIĆE() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA_PIĆE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA_SAMO_VIR() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA_SAMO_VIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKAPITULACIJA_POREZA_USLUGA() As String
            Get
                Return ResourceManager.GetString("REKAPITULACIJA_POREZA_USLUGA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REKLAMACIJA() As String
            Get
                Return ResourceManager.GetString("REKLAMACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property remove_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remove_24x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REPREZENTACIJA() As String
            Get
                Return ResourceManager.GetString("REPREZENTACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property res() As String
            Get
                Return ResourceManager.GetString("res", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REZERVACIJA() As String
            Get
                Return ResourceManager.GetString("REZERVACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REZERVACIJA0() As String
            Get
                Return ResourceManager.GetString("REZERVACIJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REZERVACIJA_ZA_ODABRANU_SOBU_N() As String
            Get
                Return ResourceManager.GetString("REZERVACIJA_ZA_ODABRANU_SOBU_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REZERVACIJA_ZAKLJUČENA() As String
            Get
                Return ResourceManager.GetString("REZERVACIJA_ZAKLJUČENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REZERVACIJE() As String
            Get
                Return ResourceManager.GetString("REZERVACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rn() As String
            Get
                Return ResourceManager.GetString("Rn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ROBNO() As String
            Get
                Return ResourceManager.GetString("ROBNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RUČNI_UNOS() As String
            Get
                Return ResourceManager.GetString("RUČNI_UNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property S_POZIVOM_NA_BROJ_RAČUNA() As String
            Get
                Return ResourceManager.GetString("S_POZIVOM_NA_BROJ_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property S_T_O_R_N_O_R_A_Č_U_N_A() As String
            Get
                Return ResourceManager.GetString("S_T_O_R_N_O_R_A_Č_U_N_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property S_TOM_KARTICOM_NIJE_IZDAN_RAČU() As String
            Get
                Return ResourceManager.GetString("S_TOM_KARTICOM_NIJE_IZDAN_RAČU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SA_STOLA() As String
            Get
                Return ResourceManager.GetString("SA_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SAMO_DANAS() As String
            Get
                Return ResourceManager.GetString("SAMO_DANAS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_GOTOVI_PROIZVOD_ZAD() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_GOTOVI_PROIZVOD_ZAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_GOTOVI_PROIZVOD_ZAD0() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_GOTOVI_PROIZVOD_ZAD0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_KONSIGNACIJA() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_KONSIGNACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_NABAVNI_PROIZVOD_RA() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_NABAVNI_PROIZVOD_RA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_NABAVNI_PROIZVOD_RA0() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_NABAVNI_PROIZVOD_RA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_USPJEŠNO_STORNIRANA() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_USPJEŠNO_STORNIRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTAVNICA_USPJEŠNO_ZAKLJUČENA() As String
            Get
                Return ResourceManager.GetString("SASTAVNICA_USPJEŠNO_ZAKLJUČENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SASTOJAK() As String
            Get
                Return ResourceManager.GetString("SASTOJAK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sat() As String
            Get
                Return ResourceManager.GetString("Sat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sat0() As String
            Get
                Return ResourceManager.GetString("Sat0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property search_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Server_Baza() As String
            Get
                Return ResourceManager.GetString("Server_Baza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property server_client_exchange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("server_client_exchange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SERVER_POREZNE_UPRAVE_JE_DOSTU() As String
            Get
                Return ResourceManager.GetString("SERVER_POREZNE_UPRAVE_JE_DOSTU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property share_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("share_32x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shield_green_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("shield_green_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shield_red_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("shield_red_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SKINI_BODOVE() As String
            Get
                Return ResourceManager.GetString("SKINI_BODOVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLANJE_PODATAKA() As String
            Get
                Return ResourceManager.GetString("SLANJE_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLANJE_PODATAKA_NA_LOYALTY_SER() As String
            Get
                Return ResourceManager.GetString("SLANJE_PODATAKA_NA_LOYALTY_SER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLANJE_PORUKA() As String
            Get
                Return ResourceManager.GetString("SLANJE_PORUKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Slijed() As String
            Get
                Return ResourceManager.GetString("Slijed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLIJED0() As String
            Get
                Return ResourceManager.GetString("SLIJED0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLIJED1() As String
            Get
                Return ResourceManager.GetString("SLIJED1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLIKA_STOLA_NIJE_ODABRANA() As String
            Get
                Return ResourceManager.GetString("SLIKA_STOLA_NIJE_ODABRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property slike_jpg_gif_jpg_gif() As String
            Get
                Return ResourceManager.GetString("slike_jpg_gif_jpg_gif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _SmartPOS() As String
            Get
                Return ResourceManager.GetString("_SmartPOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SmartPOS1_manji() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartPOS1_manji", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SMARTPOS_ICON() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SMARTPOS_ICON", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property SmartPOS_manji() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartPOS_manji", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartTABLE() As String
            Get
                Return ResourceManager.GetString("SmartTABLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property smile_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smile_48x48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SMJENA() As String
            Get
                Return ResourceManager.GetString("SMJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SOBA() As String
            Get
                Return ResourceManager.GetString("SOBA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SPAJAM_SE_NA_CENTRALU_KONEKCIJ() As String
            Get
                Return ResourceManager.GetString("SPAJAM_SE_NA_CENTRALU_KONEKCIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SPAJAM_SE_NA_CENTRALU_KONEKCIJ0() As String
            Get
                Return ResourceManager.GetString("SPAJAM_SE_NA_CENTRALU_KONEKCIJ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje() As String
            Get
                Return ResourceManager.GetString("Spremanje", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje_adresara() As String
            Get
                Return ResourceManager.GetString("Spremanje_adresara", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje_artikla() As String
            Get
                Return ResourceManager.GetString("Spremanje_artikla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje_podataka_nije_uspjel() As String
            Get
                Return ResourceManager.GetString("Spremanje_podataka_nije_uspjel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje_podataka_za_Orderman() As String
            Get
                Return ResourceManager.GetString("Spremanje_podataka_za_Orderman", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SPREMANJE_PROMJENA() As String
            Get
                Return ResourceManager.GetString("SPREMANJE_PROMJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremanje_R_1() As String
            Get
                Return ResourceManager.GetString("Spremanje_R_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spremiti_promjene() As String
            Get
                Return ResourceManager.GetString("Spremiti_promjene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srce48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("srce48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SRI() As String
            Get
                Return ResourceManager.GetString("SRI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _SRI() As String
            Get
                Return ResourceManager.GetString("_SRI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SRI_DO() As String
            Get
                Return ResourceManager.GetString("SRI_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SRI_OD() As String
            Get
                Return ResourceManager.GetString("SRI_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STANJE_NA_PREPAID_KARTICI() As String
            Get
                Return ResourceManager.GetString("STANJE_NA_PREPAID_KARTICI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property stanje_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stanje_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _STANJE_ZALIHA() As String
            Get
                Return ResourceManager.GetString("_STANJE_ZALIHA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STANJE_ŠANKA() As String
            Get
                Return ResourceManager.GetString("STANJE_ŠANKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stari_saldo() As String
            Get
                Return ResourceManager.GetString("Stari_saldo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stari_saldo0() As String
            Get
                Return ResourceManager.GetString("Stari_saldo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Status_ISPISANO() As String
            Get
                Return ResourceManager.GetString("Status_ISPISANO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Status_NIJE_ISPISANO() As String
            Get
                Return ResourceManager.GetString("Status_NIJE_ISPISANO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STAVKA_JE_VEĆ_NARUČENA() As String
            Get
                Return ResourceManager.GetString("STAVKA_JE_VEĆ_NARUČENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STAVKE_NA_RAČUNU_VEĆ_POSTOJE() As String
            Get
                Return ResourceManager.GetString("STAVKE_NA_RAČUNU_VEĆ_POSTOJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stol() As String
            Get
                Return ResourceManager.GetString("Stol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stol0() As String
            Get
                Return ResourceManager.GetString("Stol0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STOL1() As String
            Get
                Return ResourceManager.GetString("STOL1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
