Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property _NIJE_ZAVEDENA_U_SUSTAV() As String
            Get
                Return ResourceManager.GetString("_NIJE_ZAVEDENA_U_SUSTAV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NISTE_U_MOGUĆNOSTI_ISPISATI_RA() As String
            Get
                Return ResourceManager.GetString("NISTE_U_MOGUĆNOSTI_ISPISATI_RA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NISTE_U_MOGUĆNOSTI_NAPLATITI_N() As String
            Get
                Return ResourceManager.GetString("NISTE_U_MOGUĆNOSTI_NAPLATITI_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Niste_unijeli_vrijednost_novča() As String
            Get
                Return ResourceManager.GetString("Niste_unijeli_vrijednost_novča", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NISTE_ZATVORILI_PRETHODNI_FISK() As String
            Get
                Return ResourceManager.GetString("NISTE_ZATVORILI_PRETHODNI_FISK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nisu_definirani_odjeli() As String
            Get
                Return ResourceManager.GetString("Nisu_definirani_odjeli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NISU_SVE_BLAGAJNE_ZATVORENE() As String
            Get
                Return ResourceManager.GetString("NISU_SVE_BLAGAJNE_ZATVORENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nisu_svi_dokumenti_inventure_z() As String
            Get
                Return ResourceManager.GetString("Nisu_svi_dokumenti_inventure_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NIVELACIJA_ZAPISNIK_O_PROMJENI() As String
            Get
                Return ResourceManager.GetString("NIVELACIJA_ZAPISNIK_O_PROMJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NIVELACIJA_ZAPISNIK_O_PROMJENI0() As String
            Get
                Return ResourceManager.GetString("NIVELACIJA_ZAPISNIK_O_PROMJENI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NORMATIV() As String
            Get
                Return ResourceManager.GetString("NORMATIV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Normative_možete_ažurirati_sam() As String
            Get
                Return ResourceManager.GetString("Normative_možete_ažurirati_sam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Normative_možete_ažurirati_sam0() As String
            Get
                Return ResourceManager.GetString("Normative_možete_ažurirati_sam0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_PORUKA() As String
            Get
                Return ResourceManager.GetString("NOVA_PORUKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_UPLATA_ISPLATA() As String
            Get
                Return ResourceManager.GetString("NOVA_UPLATA_ISPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_VRSTA_FISKALNE_ISPLATNICE() As String
            Get
                Return ResourceManager.GetString("NOVA_VRSTA_FISKALNE_ISPLATNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_VRSTA_FISKALNE_UPLATNICE() As String
            Get
                Return ResourceManager.GetString("NOVA_VRSTA_FISKALNE_UPLATNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_VRSTA_ISPLATNICE() As String
            Get
                Return ResourceManager.GetString("NOVA_VRSTA_ISPLATNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_VRSTA_UPLATE_ISPLATE() As String
            Get
                Return ResourceManager.GetString("NOVA_VRSTA_UPLATE_ISPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVA_VRSTA_UPLATNICE() As String
            Get
                Return ResourceManager.GetString("NOVA_VRSTA_UPLATNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVI_POREZ() As String
            Get
                Return ResourceManager.GetString("NOVI_POREZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVI_POREZ_VRIJEDI_OD() As String
            Get
                Return ResourceManager.GetString("NOVI_POREZ_VRIJEDI_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Novi_prikaz() As String
            Get
                Return ResourceManager.GetString("Novi_prikaz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Novi_saldo() As String
            Get
                Return ResourceManager.GetString("Novi_saldo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Novi_saldo0() As String
            Get
                Return ResourceManager.GetString("Novi_saldo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOVI_UNOS() As String
            Get
                Return ResourceManager.GetString("NOVI_UNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _O() As String
            Get
                Return ResourceManager.GetString("_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property O_P_R_E_Z() As String
            Get
                Return ResourceManager.GetString("O_P_R_E_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property O_POREZU_NA_DODANU_VRIJEDNOST() As String
            Get
                Return ResourceManager.GetString("O_POREZU_NA_DODANU_VRIJEDNOST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property O_T_P_I_S() As String
            Get
                Return ResourceManager.GetString("O_T_P_I_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_JAVITI_U_UPRAVU() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_JAVITI_U_UPRAVU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_JAVITI_U_UPRAVU0() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_JAVITI_U_UPRAVU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_OTVARANJE_STOLA() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_OTVARANJE_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_OTVARANJE_STOLA0() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_OTVARANJE_STOLA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_UNESITE_ADRESU() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_UNESITE_ADRESU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVEZNO_UNESITE_NAZIV_MJESTA_() As String
            Get
                Return ResourceManager.GetString("OBAVEZNO_UNESITE_NAZIV_MJESTA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Obavijest() As String
            Get
                Return ResourceManager.GetString("Obavijest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBAVIJEST_O_PROMJENI_POREZNE_S() As String
            Get
                Return ResourceManager.GetString("OBAVIJEST_O_PROMJENI_POREZNE_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_BLAGAJNE_NIJE_MOGUĆ_PO() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_BLAGAJNE_NIJE_MOGUĆ_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Obračun_blagajnika() As String
            Get
                Return ResourceManager.GetString("Obračun_blagajnika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Obračun_blagajnika0() As String
            Get
                Return ResourceManager.GetString("Obračun_blagajnika0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_DJELATNIKA() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_DJELATNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_HOTELSKE_KONZUMACIJE_U() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_HOTELSKE_KONZUMACIJE_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_KONOBARA() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_KONOBARA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Obračun_prema_naplaćenoj_nakna() As String
            Get
                Return ResourceManager.GetString("Obračun_prema_naplaćenoj_nakna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_SMJENE() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_SMJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBRAČUN_UREDNO_NAPRAVLJEN() As String
            Get
                Return ResourceManager.GetString("OBRAČUN_UREDNO_NAPRAVLJEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OBVEZNIK_NIJE_U_SUSTAVU_PDV() As String
            Get
                Return ResourceManager.GetString("OBVEZNIK_NIJE_U_SUSTAVU_PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Obveznik_nije_u_sustavu_PDV_a_() As String
            Get
                Return ResourceManager.GetString("Obveznik_nije_u_sustavu_PDV_a_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OD() As String
            Get
                Return ResourceManager.GetString("OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OD0() As String
            Get
                Return ResourceManager.GetString("OD0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE() As String
            Get
                Return ResourceManager.GetString("ODABERITE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_ADRESU_DOSTAVE() As String
            Get
                Return ResourceManager.GetString("ODABERITE_ADRESU_DOSTAVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_ARTIKL() As String
            Get
                Return ResourceManager.GetString("ODABERITE_ARTIKL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_ARTIKL0() As String
            Get
                Return ResourceManager.GetString("ODABERITE_ARTIKL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_DOKUMENT_UPLATE_ISPL() As String
            Get
                Return ResourceManager.GetString("ODABERITE_DOKUMENT_UPLATE_ISPL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_EMAIL_ADRESU() As String
            Get
                Return ResourceManager.GetString("ODABERITE_EMAIL_ADRESU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_GRUPU() As String
            Get
                Return ResourceManager.GetString("ODABERITE_GRUPU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_GRUPU_KOJOJ_ĆE_OPCIJ() As String
            Get
                Return ResourceManager.GetString("ODABERITE_GRUPU_KOJOJ_ĆE_OPCIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_JEDINIČNU_MJERU() As String
            Get
                Return ResourceManager.GetString("ODABERITE_JEDINIČNU_MJERU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_JOŠ_ARTIKALA_IZ_GRUP() As String
            Get
                Return ResourceManager.GetString("ODABERITE_JOŠ_ARTIKALA_IZ_GRUP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_KUPCA() As String
            Get
                Return ResourceManager.GetString("ODABERITE_KUPCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_ODJEL() As String
            Get
                Return ResourceManager.GetString("ODABERITE_ODJEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_POREZ() As String
            Get
                Return ResourceManager.GetString("ODABERITE_POREZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_PORUKU_PDV_OSLOBOĐEN() As String
            Get
                Return ResourceManager.GetString("ODABERITE_PORUKU_PDV_OSLOBOĐEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_PRINTER() As String
            Get
                Return ResourceManager.GetString("ODABERITE_PRINTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_RAČUN() As String
            Get
                Return ResourceManager.GetString("ODABERITE_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_RAČUN0() As String
            Get
                Return ResourceManager.GetString("ODABERITE_RAČUN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_REZERVACIJU() As String
            Get
                Return ResourceManager.GetString("ODABERITE_REZERVACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odaberite_sliku() As String
            Get
                Return ResourceManager.GetString("Odaberite_sliku", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_SLIKU0() As String
            Get
                Return ResourceManager.GetString("ODABERITE_SLIKU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_STAVKU() As String
            Get
                Return ResourceManager.GetString("ODABERITE_STAVKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_STOL() As String
            Get
                Return ResourceManager.GetString("ODABERITE_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_TIP_GOSTA() As String
            Get
                Return ResourceManager.GetString("ODABERITE_TIP_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_VRIJEDNOST_STORNA() As String
            Get
                Return ResourceManager.GetString("ODABERITE_VRIJEDNOST_STORNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_VRIJEDNOST_UPLATE() As String
            Get
                Return ResourceManager.GetString("ODABERITE_VRIJEDNOST_UPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABERITE_VRSTU_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("ODABERITE_VRSTU_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odabir_broja_stola() As String
            Get
                Return ResourceManager.GetString("Odabir_broja_stola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABIR_ISPISA() As String
            Get
                Return ResourceManager.GetString("ODABIR_ISPISA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANA_VRSTA_PLAĆANJA_SE_NEĆ() As String
            Get
                Return ResourceManager.GetString("ODABRANA_VRSTA_PLAĆANJA_SE_NEĆ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANA_VRSTA_PLAĆANJA_ĆE_SE_() As String
            Get
                Return ResourceManager.GetString("ODABRANA_VRSTA_PLAĆANJA_ĆE_SE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_BLAGAJNIK_OTKLJUČAN() As String
            Get
                Return ResourceManager.GetString("ODABRANI_BLAGAJNIK_OTKLJUČAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_CERTIFIKAT_NIJE_DEMO_() As String
            Get
                Return ResourceManager.GetString("ODABRANI_CERTIFIKAT_NIJE_DEMO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_CERTIFIKAT_NIJE_PRODU() As String
            Get
                Return ResourceManager.GetString("ODABRANI_CERTIFIKAT_NIJE_PRODU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_RAČUN_JE_NAPLAĆEN_PRE() As String
            Get
                Return ResourceManager.GetString("ODABRANI_RAČUN_JE_NAPLAĆEN_PRE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_RAČUN_JE_STORNIRAN() As String
            Get
                Return ResourceManager.GetString("ODABRANI_RAČUN_JE_STORNIRAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_RAČUN_JE_VEĆ_STORNIRA() As String
            Get
                Return ResourceManager.GetString("ODABRANI_RAČUN_JE_VEĆ_STORNIRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_RAČUN_NE_MOŽETE_MIJEN() As String
            Get
                Return ResourceManager.GetString("ODABRANI_RAČUN_NE_MOŽETE_MIJEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_RAČUN_VEĆ_IMA_IZNOS_N() As String
            Get
                Return ResourceManager.GetString("ODABRANI_RAČUN_VEĆ_IMA_IZNOS_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODABRANI_STOL_NIJE_PRAZAN() As String
            Get
                Return ResourceManager.GetString("ODABRANI_STOL_NIJE_PRAZAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odgoda() As String
            Get
                Return ResourceManager.GetString("Odgoda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODGODA0() As String
            Get
                Return ResourceManager.GetString("ODGODA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odjava() As String
            Get
                Return ResourceManager.GetString("Odjava", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODJAVA0() As String
            Get
                Return ResourceManager.GetString("ODJAVA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODJAVA_KONSIGNACIJE() As String
            Get
                Return ResourceManager.GetString("ODJAVA_KONSIGNACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ODJAVA_KONSIGNACIJE_STORNO() As String
            Get
                Return ResourceManager.GetString("ODJAVA_KONSIGNACIJE_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odjeli() As String
            Get
                Return ResourceManager.GetString("Odjeli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Odznači_sve_odjele() As String
            Get
                Return ResourceManager.GetString("Odznači_sve_odjele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB() As String
            Get
                Return ResourceManager.GetString("OIB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _OIB() As String
            Get
                Return ResourceManager.GetString("_OIB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB0() As String
            Get
                Return ResourceManager.GetString("OIB0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB1() As String
            Get
                Return ResourceManager.GetString("OIB1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB2() As String
            Get
                Return ResourceManager.GetString("OIB2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_DJELATNIKA_MORA_SADRŽAVATI() As String
            Get
                Return ResourceManager.GetString("OIB_DJELATNIKA_MORA_SADRŽAVATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_JE_ISKLJUČIVO_BROJ() As String
            Get
                Return ResourceManager.GetString("OIB_JE_ISKLJUČIVO_BROJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_KORISNIKA_NE_ODGOVARA_OIB_() As String
            Get
                Return ResourceManager.GetString("OIB_KORISNIKA_NE_ODGOVARA_OIB_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_MORA_SADRŽAVATI_11_ZNAMENK() As String
            Get
                Return ResourceManager.GetString("OIB_MORA_SADRŽAVATI_11_ZNAMENK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_MORA_SADRŽAVATI_8_ZNAMENAK() As String
            Get
                Return ResourceManager.GetString("OIB_MORA_SADRŽAVATI_8_ZNAMENAK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OIB_OPERATERA() As String
            Get
                Return ResourceManager.GetString("OIB_OPERATERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Opcija_1() As String
            Get
                Return ResourceManager.GetString("Opcija_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_10() As String
            Get
                Return ResourceManager.GetString("Opcija_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_2() As String
            Get
                Return ResourceManager.GetString("Opcija_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_20() As String
            Get
                Return ResourceManager.GetString("Opcija_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_3() As String
            Get
                Return ResourceManager.GetString("Opcija_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_30() As String
            Get
                Return ResourceManager.GetString("Opcija_30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_4() As String
            Get
                Return ResourceManager.GetString("Opcija_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_40() As String
            Get
                Return ResourceManager.GetString("Opcija_40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_5() As String
            Get
                Return ResourceManager.GetString("Opcija_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcija_50() As String
            Get
                Return ResourceManager.GetString("Opcija_50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPCIJA_DEFINIRANJA_POPUSTA_JE_() As String
            Get
                Return ResourceManager.GetString("OPCIJA_DEFINIRANJA_POPUSTA_JE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPCIJE() As String
            Get
                Return ResourceManager.GetString("OPCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcije_djelatnika() As String
            Get
                Return ResourceManager.GetString("Opcije_djelatnika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opcije_operatera() As String
            Get
                Return ResourceManager.GetString("Opcije_operatera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPCIJE_OPERATORA_SNIMLJENE() As String
            Get
                Return ResourceManager.GetString("OPCIJE_OPERATORA_SNIMLJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Operater() As String
            Get
                Return ResourceManager.GetString("Operater", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Operatori() As String
            Get
                Return ResourceManager.GetString("Operatori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opis() As String
            Get
                Return ResourceManager.GetString("Opis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPREZ() As String
            Get
                Return ResourceManager.GetString("OPREZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPREZ0() As String
            Get
                Return ResourceManager.GetString("OPREZ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPREZ_VRSTE_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("OPREZ_VRSTE_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ORACLE_KONEKCIJA() As String
            Get
                Return ResourceManager.GetString("ORACLE_KONEKCIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OSLOBOĐENO_PDV_a_PO_PRAVILNIKU() As String
            Get
                Return ResourceManager.GetString("OSLOBOĐENO_PDV_a_PO_PRAVILNIKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Osn() As String
            Get
                Return ResourceManager.GetString("Osn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Osn() As String
            Get
                Return ResourceManager.GetString("_Osn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Osnovica() As String
            Get
                Return ResourceManager.GetString("Osnovica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OSNOVNE_POSTAVKE_USPJEŠNO_SPRE() As String
            Get
                Return ResourceManager.GetString("OSNOVNE_POSTAVKE_USPJEŠNO_SPRE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Otključavanje_blagajnika() As String
            Get
                Return ResourceManager.GetString("Otključavanje_blagajnika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS() As String
            Get
                Return ResourceManager.GetString("OTPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS_KONSIGNACIJA() As String
            Get
                Return ResourceManager.GetString("OTPIS_KONSIGNACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS_ROBE() As String
            Get
                Return ResourceManager.GetString("OTPIS_ROBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS_ROBE_STORNO() As String
            Get
                Return ResourceManager.GetString("OTPIS_ROBE_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS_USPJEŠNO_STORNIRAN() As String
            Get
                Return ResourceManager.GetString("OTPIS_USPJEŠNO_STORNIRAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPIS_USPJEŠNO_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("OTPIS_USPJEŠNO_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Otpremio() As String
            Get
                Return ResourceManager.GetString("Otpremio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPREMNICA() As String
            Get
                Return ResourceManager.GetString("OTPREMNICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPREMNICA_RAČUN() As String
            Get
                Return ResourceManager.GetString("OTPREMNICA_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTPREMNO_MT() As String
            Get
                Return ResourceManager.GetString("OTPREMNO_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Otpremno_skladište() As String
            Get
                Return ResourceManager.GetString("Otpremno_skladište", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVARANJE_DANA() As String
            Get
                Return ResourceManager.GetString("OTVARANJE_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Otvaranje_dana0() As String
            Get
                Return ResourceManager.GetString("Otvaranje_dana0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVARANJE_FISKALNOG_DANA() As String
            Get
                Return ResourceManager.GetString("OTVARANJE_FISKALNOG_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVARANJE_STOLA() As String
            Get
                Return ResourceManager.GetString("OTVARANJE_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVARANJE_STOLA_STOL() As String
            Get
                Return ResourceManager.GetString("OTVARANJE_STOLA_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVORENA_CIJENA0() As String
            Get
                Return ResourceManager.GetString("OTVORENA_CIJENA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVORENE_DOSTAVE() As String
            Get
                Return ResourceManager.GetString("OTVORENE_DOSTAVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTVORENI_STOLOVI0() As String
            Get
                Return ResourceManager.GetString("OTVORENI_STOLOVI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ova_operacija_dodat_će_definic() As String
            Get
                Return ResourceManager.GetString("Ova_operacija_dodat_će_definic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OVU_FUNKCIJU_MOŽE_POKRENUTI_DJ() As String
            Get
                Return ResourceManager.GetString("OVU_FUNKCIJU_MOŽE_POKRENUTI_DJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Označi_sve_odjele() As String
            Get
                Return ResourceManager.GetString("Označi_sve_odjele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OZNAČITE_NESUKLADNO() As String
            Get
                Return ResourceManager.GetString("OZNAČITE_NESUKLADNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _P() As String
            Get
                Return ResourceManager.GetString("_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _P_O_N_U_D_A() As String
            Get
                Return ResourceManager.GetString("_P_O_N_U_D_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _P_O_R_U_K_A() As String
            Get
                Return ResourceManager.GetString("_P_O_R_U_K_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_O_V_R_A_T() As String
            Get
                Return ResourceManager.GetString("P_O_V_R_A_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _P_O_V_R_A_T() As String
            Get
                Return ResourceManager.GetString("_P_O_V_R_A_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_R_I_M_K_A() As String
            Get
                Return ResourceManager.GetString("P_R_I_M_K_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_R_I_Č_E_K_A_J_T_E() As String
            Get
                Return ResourceManager.GetString("P_R_I_Č_E_K_A_J_T_E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PANSIONSKA_PREHRANA() As String
            Get
                Return ResourceManager.GetString("PANSIONSKA_PREHRANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Paragon() As String
            Get
                Return ResourceManager.GetString("Paragon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARAGON_BLOK() As String
            Get
                Return ResourceManager.GetString("PARAGON_BLOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Paragon_br() As String
            Get
                Return ResourceManager.GetString("Paragon_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARAMETRI_KONEKCIJA_NISU_POSTA() As String
            Get
                Return ResourceManager.GetString("PARAMETRI_KONEKCIJA_NISU_POSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARAMETRI_UDALJENIH_KONEKCIJA_() As String
            Get
                Return ResourceManager.GetString("PARAMETRI_UDALJENIH_KONEKCIJA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARKING() As String
            Get
                Return ResourceManager.GetString("PARKING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parking_Pic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Parking_Pic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PAZITE_NA_MALA_I_VELIKA_SLOVA() As String
            Get
                Return ResourceManager.GetString("PAZITE_NA_MALA_I_VELIKA_SLOVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAŽNJA() As String
            Get
                Return ResourceManager.GetString("PAŽNJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAŽNJA0() As String
            Get
                Return ResourceManager.GetString("PAŽNJA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAŽNJA1() As String
            Get
                Return ResourceManager.GetString("PAŽNJA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAŽNJA2() As String
            Get
                Return ResourceManager.GetString("PAŽNJA2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAŽNJA3() As String
            Get
                Return ResourceManager.GetString("PAŽNJA3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PDV() As String
            Get
                Return ResourceManager.GetString("PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _PET() As String
            Get
                Return ResourceManager.GetString("_PET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _POLA_POLA() As String
            Get
                Return ResourceManager.GetString("_POLA_POLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Por() As String
            Get
                Return ResourceManager.GetString("_Por", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _POTVRDA_KONZUMACIJE() As String
            Get
                Return ResourceManager.GetString("_POTVRDA_KONZUMACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _POVRAT_POREZA() As String
            Get
                Return ResourceManager.GetString("_POVRAT_POREZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _PREDAO_STOL() As String
            Get
                Return ResourceManager.GetString("_PREDAO_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_STAVKI_DOSTAVLJAČA() As String
            Get
                Return ResourceManager.GetString("PREGLED_STAVKI_DOSTAVLJAČA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_ZALIHA() As String
            Get
                Return ResourceManager.GetString("PREGLED_ZALIHA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_ZALIHA_NA_UDALJENIM_LO() As String
            Get
                Return ResourceManager.GetString("PREGLED_ZALIHA_NA_UDALJENIM_LO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREMJESTI_NA_DRUGI_STOL() As String
            Get
                Return ResourceManager.GetString("PREMJESTI_NA_DRUGI_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREMJEŠTAJ() As String
            Get
                Return ResourceManager.GetString("PREMJEŠTAJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREMJEŠTAJ_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("PREMJEŠTAJ_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREMJEŠTAJ_SA_STOLA() As String
            Get
                Return ResourceManager.GetString("PREMJEŠTAJ_SA_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREPAID() As String
            Get
                Return ResourceManager.GetString("PREPAID", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
