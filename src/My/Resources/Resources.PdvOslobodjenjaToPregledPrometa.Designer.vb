Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property PDV_OSLOBOĐENJA() As String
            Get
                Return ResourceManager.GetString("PDV_OSLOBOĐENJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PDV0() As String
            Get
                Return ResourceManager.GetString("PDV0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Period_od_do() As String
            Get
                Return ResourceManager.GetString("Period_od_do", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PERIODIČNI_OBRAČUN() As String
            Get
                Return ResourceManager.GetString("PERIODIČNI_OBRAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PERIODIČNI_OBRAČUN_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("PERIODIČNI_OBRAČUN_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PERIODIČNI_ZAKLJUČEK_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("PERIODIČNI_ZAKLJUČEK_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PET() As String
            Get
                Return ResourceManager.GetString("PET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PET_DO() As String
            Get
                Return ResourceManager.GetString("PET_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PET_OD() As String
            Get
                Return ResourceManager.GetString("PET_OD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PHANTOM_37() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PHANTOM_37", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property phone64x64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("phone64x64", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PIĆE() As String
            Get
                Return ResourceManager.GetString("PIĆE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Plaćanja() As String
            Get
                Return ResourceManager.GetString("Plaćanja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Plaćanja0() As String
            Get
                Return ResourceManager.GetString("Plaćanja0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLAĆANJE_KARTICOM_SE_NE_MOŽE_M() As String
            Get
                Return ResourceManager.GetString("PLAĆANJE_KARTICOM_SE_NE_MOŽE_M", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLAĆANJE_KARTICOM_SE_NE_MOŽE_S() As String
            Get
                Return ResourceManager.GetString("PLAĆANJE_KARTICOM_SE_NE_MOŽE_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Plan_stolova_kopiran() As String
            Get
                Return ResourceManager.GetString("Plan_stolova_kopiran", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Plan_stolova_spremljen() As String
            Get
                Return ResourceManager.GetString("Plan_stolova_spremljen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("play", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property play_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("play_24x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PLUS() As String
            Get
                Return ResourceManager.GetString("PLUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLUS_MINUS_FUNKCIJA() As String
            Get
                Return ResourceManager.GetString("PLUS_MINUS_FUNKCIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PO_TOM_RAČUNU_VEĆ_JE_VRAĆEN_PO() As String
            Get
                Return ResourceManager.GetString("PO_TOM_RAČUNU_VEĆ_JE_VRAĆEN_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POČETNI_DATUM() As String
            Get
                Return ResourceManager.GetString("POČETNI_DATUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POČETNO_STANJE() As String
            Get
                Return ResourceManager.GetString("POČETNO_STANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POČETNO_STANJE_NIJE_KREIRANO_J() As String
            Get
                Return ResourceManager.GetString("POČETNO_STANJE_NIJE_KREIRANO_J", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POČETNO_STANJE0() As String
            Get
                Return ResourceManager.GetString("POČETNO_STANJE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_NA_LOYALITY_SERVERU_NIS() As String
            Get
                Return ResourceManager.GetString("PODACI_NA_LOYALITY_SERVERU_NIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Podaci_o_registraciji() As String
            Get
                Return ResourceManager.GetString("Podaci_o_registraciji", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_OBRISANI() As String
            Get
                Return ResourceManager.GetString("PODACI_OBRISANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_OBRISANI0() As String
            Get
                Return ResourceManager.GetString("PODACI_OBRISANI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_ODJELA_SNIMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_ODJELA_SNIMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_OPERATORA_SNIMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_OPERATORA_SNIMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_PARTNERA_KUPCA_OBRISANI() As String
            Get
                Return ResourceManager.GetString("PODACI_PARTNERA_KUPCA_OBRISANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_PDV_OSLOBOĐENJA_NISU_PO() As String
            Get
                Return ResourceManager.GetString("PODACI_PDV_OSLOBOĐENJA_NISU_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_POREZA_SNIMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_POREZA_SNIMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SERVISERA() As String
            Get
                Return ResourceManager.GetString("PODACI_SERVISERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SNIMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_SNIMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SNIMLJENI_NA_DRUGU_KONE() As String
            Get
                Return ResourceManager.GetString("PODACI_SNIMLJENI_NA_DRUGU_KONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SNIMLJENI0() As String
            Get
                Return ResourceManager.GetString("PODACI_SNIMLJENI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SPREMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_SPREMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_SPREMLJENI0() As String
            Get
                Return ResourceManager.GetString("PODACI_SPREMLJENI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_USPJEŠNO_OBRISANI() As String
            Get
                Return ResourceManager.GetString("PODACI_USPJEŠNO_OBRISANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_USPJEŠNO_OBRISANI0() As String
            Get
                Return ResourceManager.GetString("PODACI_USPJEŠNO_OBRISANI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_USPJEŠNO_SPREMLJENI() As String
            Get
                Return ResourceManager.GetString("PODACI_USPJEŠNO_SPREMLJENI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_USPJEŠNO_SPREMLJENI0() As String
            Get
                Return ResourceManager.GetString("PODACI_USPJEŠNO_SPREMLJENI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_VRSTE_PLAĆANJA_SNIMLJEN() As String
            Get
                Return ResourceManager.GetString("PODACI_VRSTE_PLAĆANJA_SNIMLJEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODACI_ZA_ARTIKL_USPJEŠNO_SPRE() As String
            Get
                Return ResourceManager.GetString("PODACI_ZA_ARTIKL_USPJEŠNO_SPRE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODATAK_JE_OBAVEZAN() As String
            Get
                Return ResourceManager.GetString("PODATAK_JE_OBAVEZAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PODIGNITE_SLUŠALICU() As String
            Get
                Return ResourceManager.GetString("PODIGNITE_SLUŠALICU", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Podloga_crvena() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Podloga_crvena", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Podloga_neutralna() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Podloga_neutralna", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Poduzetnik_nije_u_sustavu_PDV_() As String
            Get
                Return ResourceManager.GetString("Poduzetnik_nije_u_sustavu_PDV_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Poduzetnik_nije_u_sustavu_PDV_0() As String
            Get
                Return ResourceManager.GetString("Poduzetnik_nije_u_sustavu_PDV_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POGREŠAN_UNOS() As String
            Get
                Return ResourceManager.GetString("POGREŠAN_UNOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POGREŠAN_UNOS_BROJA_Z() As String
            Get
                Return ResourceManager.GetString("POGREŠAN_UNOS_BROJA_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POGREŠAN_UNOS_DATUMA_DO() As String
            Get
                Return ResourceManager.GetString("POGREŠAN_UNOS_DATUMA_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POGREŠAN_UNOS_DATUMA_OD() As String
            Get
                Return ResourceManager.GetString("POGREŠAN_UNOS_DATUMA_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pogrešan_unos0() As String
            Get
                Return ResourceManager.GetString("Pogrešan_unos0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POGREŠNA_LICENCA() As String
            Get
                Return ResourceManager.GetString("POGREŠNA_LICENCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pogrešna_licenca_aplikacije() As String
            Get
                Return ResourceManager.GetString("Pogrešna_licenca_aplikacije", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POKREĆEM_NADOGRADNJU_PRIČEKAJT() As String
            Get
                Return ResourceManager.GetString("POKREĆEM_NADOGRADNJU_PRIČEKAJT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POLA_POLA() As String
            Get
                Return ResourceManager.GetString("POLA_POLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POLA_POLA0() As String
            Get
                Return ResourceManager.GetString("POLA_POLA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POLOG() As String
            Get
                Return ResourceManager.GetString("POLOG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Polog0() As String
            Get
                Return ResourceManager.GetString("Polog0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PON() As String
            Get
                Return ResourceManager.GetString("PON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PON_DO() As String
            Get
                Return ResourceManager.GetString("PON_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PON_OD() As String
            Get
                Return ResourceManager.GetString("PON_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Poništenje_računa() As String
            Get
                Return ResourceManager.GetString("Poništenje_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Poništenje_stavke_računa() As String
            Get
                Return ResourceManager.GetString("Poništenje_stavke_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PONOVNO_POKRENITE_APLIKACIJU() As String
            Get
                Return ResourceManager.GetString("PONOVNO_POKRENITE_APLIKACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PONUDA() As String
            Get
                Return ResourceManager.GetString("PONUDA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PONUDA_DANA_ZA_GOSTE() As String
            Get
                Return ResourceManager.GetString("PONUDA_DANA_ZA_GOSTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PONUDA_JE_VEĆ_ISPISANA() As String
            Get
                Return ResourceManager.GetString("PONUDA_JE_VEĆ_ISPISANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPISANO_STANJE() As String
            Get
                Return ResourceManager.GetString("POPISANO_STANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Popust() As String
            Get
                Return ResourceManager.GetString("Popust", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST_RAČUNA() As String
            Get
                Return ResourceManager.GetString("POPUST_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST_RAČUNA0() As String
            Get
                Return ResourceManager.GetString("POPUST_RAČUNA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Popust_računa1() As String
            Get
                Return ResourceManager.GetString("Popust_računa1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST_STAVAKA() As String
            Get
                Return ResourceManager.GetString("POPUST_STAVAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST_STAVAKA0() As String
            Get
                Return ResourceManager.GetString("POPUST_STAVAKA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Popust_stavaka1() As String
            Get
                Return ResourceManager.GetString("Popust_stavaka1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST_STAVKE() As String
            Get
                Return ResourceManager.GetString("POPUST_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST0() As String
            Get
                Return ResourceManager.GetString("POPUST0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST1() As String
            Get
                Return ResourceManager.GetString("POPUST1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST2() As String
            Get
                Return ResourceManager.GetString("POPUST2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUST3() As String
            Get
                Return ResourceManager.GetString("POPUST3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POPUSTI_NA_BLAGAJNI() As String
            Get
                Return ResourceManager.GetString("POPUSTI_NA_BLAGAJNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Por() As String
            Get
                Return ResourceManager.GetString("Por", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porez() As String
            Get
                Return ResourceManager.GetString("Porez", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZ_1() As String
            Get
                Return ResourceManager.GetString("POREZ_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZ_2() As String
            Get
                Return ResourceManager.GetString("POREZ_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porez_na_dodanu_vrijednost_PDV() As String
            Get
                Return ResourceManager.GetString("Porez_na_dodanu_vrijednost_PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZ_NA_POTROŠNJU() As String
            Get
                Return ResourceManager.GetString("POREZ_NA_POTROŠNJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZ_NA_POTROŠNJU_BEZ_VIRMANA() As String
            Get
                Return ResourceManager.GetString("POREZ_NA_POTROŠNJU_BEZ_VIRMANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZ_NA_POTROŠNJU_SAMO_VIRMAN() As String
            Get
                Return ResourceManager.GetString("POREZ_NA_POTROŠNJU_SAMO_VIRMAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porez_PDV() As String
            Get
                Return ResourceManager.GetString("Porez_PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porez_PP() As String
            Get
                Return ResourceManager.GetString("Porez_PP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZA_NAKON_POTVRDE_OTVORIT_Ć() As String
            Get
                Return ResourceManager.GetString("POREZA_NAKON_POTVRDE_OTVORIT_Ć", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porezi_na_potrošnju_nisu_defin() As String
            Get
                Return ResourceManager.GetString("Porezi_na_potrošnju_nisu_defin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porezi_nisu_definirani() As String
            Get
                Return ResourceManager.GetString("Porezi_nisu_definirani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porezi_PDV() As String
            Get
                Return ResourceManager.GetString("Porezi_PDV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porezi_PP() As String
            Get
                Return ResourceManager.GetString("Porezi_PP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POREZI_PP0() As String
            Get
                Return ResourceManager.GetString("POREZI_PP0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA() As String
            Get
                Return ResourceManager.GetString("PORUKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA_JE_POSLANA_NIJE_PROČITA() As String
            Get
                Return ResourceManager.GetString("PORUKA_JE_POSLANA_NIJE_PROČITA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA_JE_PROČITANA() As String
            Get
                Return ResourceManager.GetString("PORUKA_JE_PROČITANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA_KORISNIKU() As String
            Get
                Return ResourceManager.GetString("PORUKA_KORISNIKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA_NIJE_POSLANA() As String
            Get
                Return ResourceManager.GetString("PORUKA_NIJE_POSLANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA_OD_MJESTO_TROŠKA() As String
            Get
                Return ResourceManager.GetString("PORUKA_OD_MJESTO_TROŠKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA0() As String
            Get
                Return ResourceManager.GetString("PORUKA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKA1() As String
            Get
                Return ResourceManager.GetString("PORUKA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Poruke_blagajne_nisu_definiran() As String
            Get
                Return ResourceManager.GetString("Poruke_blagajne_nisu_definiran", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORUKE_USPJEŠNO_UČITANE() As String
            Get
                Return ResourceManager.GetString("PORUKE_USPJEŠNO_UČITANE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSIspis() As String
            Get
                Return ResourceManager.GetString("POSIspis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSLOVNI_PROSTOR_JE_USPJEŠNO_Z() As String
            Get
                Return ResourceManager.GetString("POSLOVNI_PROSTOR_JE_USPJEŠNO_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSLOVNICA_JE_ZATVORENA() As String
            Get
                Return ResourceManager.GetString("POSLOVNICA_JE_ZATVORENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POŠTANSKI_BROJ() As String
            Get
                Return ResourceManager.GetString("POŠTANSKI_BROJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVI() As String
            Get
                Return ResourceManager.GetString("POSTAVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVI_FAVORITE() As String
            Get
                Return ResourceManager.GetString("POSTAVI_FAVORITE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVI_ODJELE() As String
            Get
                Return ResourceManager.GetString("POSTAVI_ODJELE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVI_VRSTE_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("POSTAVI_VRSTE_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVITE_BROJ_INTERNE_KASE() As String
            Get
                Return ResourceManager.GetString("POSTAVITE_BROJ_INTERNE_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVITE_PRINTER2() As String
            Get
                Return ResourceManager.GetString("POSTAVITE_PRINTER2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVITE_PUTANJU_HOTEL_EXPORT() As String
            Get
                Return ResourceManager.GetString("POSTAVITE_PUTANJU_HOTEL_EXPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVITE_PUTANJU_ZA_HOTEL_IMP() As String
            Get
                Return ResourceManager.GetString("POSTAVITE_PUTANJU_ZA_HOTEL_IMP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Postavke() As String
            Get
                Return ResourceManager.GetString("Postavke", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Postavke_blagajne() As String
            Get
                Return ResourceManager.GetString("Postavke_blagajne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE_BLAGAJNE0() As String
            Get
                Return ResourceManager.GetString("POSTAVKE_BLAGAJNE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE_E_MAIL_ADRESA() As String
            Get
                Return ResourceManager.GetString("POSTAVKE_E_MAIL_ADRESA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE_KASE() As String
            Get
                Return ResourceManager.GetString("POSTAVKE_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE_MT() As String
            Get
                Return ResourceManager.GetString("POSTAVKE_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Postavke_servisera() As String
            Get
                Return ResourceManager.GetString("Postavke_servisera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE_VODITELJA() As String
            Get
                Return ResourceManager.GetString("POSTAVKE_VODITELJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVKE0() As String
            Get
                Return ResourceManager.GetString("POSTAVKE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVLJANJE_NOVOG_POREZA_NA_P() As String
            Get
                Return ResourceManager.GetString("POSTAVLJANJE_NOVOG_POREZA_NA_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTAVLJANJE_USPJEŠNO_ZAVRŠENO() As String
            Get
                Return ResourceManager.GetString("POSTAVLJANJE_USPJEŠNO_ZAVRŠENO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJE() As String
            Get
                Return ResourceManager.GetString("POSTOJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJE_NE_POSLANI_RAČUNI_U_PO() As String
            Get
                Return ResourceManager.GetString("POSTOJE_NE_POSLANI_RAČUNI_U_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_BLAGAJNA_ISTOG_BROJA_N() As String
            Get
                Return ResourceManager.GetString("POSTOJI_BLAGAJNA_ISTOG_BROJA_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_DOKUMENT_STARIJEG_DATU() As String
            Get
                Return ResourceManager.GetString("POSTOJI_DOKUMENT_STARIJEG_DATU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_NOVIJA_VERZIJA_ALI_NAŽ() As String
            Get
                Return ResourceManager.GetString("POSTOJI_NOVIJA_VERZIJA_ALI_NAŽ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_NOVIJA_VERZIJA_APLIKAC() As String
            Get
                Return ResourceManager.GetString("POSTOJI_NOVIJA_VERZIJA_APLIKAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_NOVIJA_VERZIJA_APLIKAC0() As String
            Get
                Return ResourceManager.GetString("POSTOJI_NOVIJA_VERZIJA_APLIKAC0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_RAZLIČITA_VERZIJA_KASE() As String
            Get
                Return ResourceManager.GetString("POSTOJI_RAZLIČITA_VERZIJA_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_VIŠE_MJESTA_TROŠKA_KOJ() As String
            Get
                Return ResourceManager.GetString("POSTOJI_VIŠE_MJESTA_TROŠKA_KOJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POSTOJI_VIŠE_MJESTA_TROŠKA_POS() As String
            Get
                Return ResourceManager.GetString("POSTOJI_VIŠE_MJESTA_TROŠKA_POS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Poštovani() As String
            Get
                Return ResourceManager.GetString("Poštovani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Potpis() As String
            Get
                Return ResourceManager.GetString("Potpis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Potpis_Signature() As String
            Get
                Return ResourceManager.GetString("Potpis_Signature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POTPUNO() As String
            Get
                Return ResourceManager.GetString("POTPUNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Potrebno_je_ponovno_pokrenuti_() As String
            Get
                Return ResourceManager.GetString("Potrebno_je_ponovno_pokrenuti_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POTVRDA_FISKALIZACIJE() As String
            Get
                Return ResourceManager.GetString("POTVRDA_FISKALIZACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POTVRDA_KONZUMACIJE() As String
            Get
                Return ResourceManager.GetString("POTVRDA_KONZUMACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVEČANJE() As String
            Get
                Return ResourceManager.GetString("POVEČANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVEĆANJE_RAČUNA() As String
            Get
                Return ResourceManager.GetString("POVEĆANJE_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVEČANJE_RAČUNA() As String
            Get
                Return ResourceManager.GetString("POVEČANJE_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVEĆANJE_STAVAKA() As String
            Get
                Return ResourceManager.GetString("POVEĆANJE_STAVAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVEČANJE0() As String
            Get
                Return ResourceManager.GetString("POVEČANJE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT() As String
            Get
                Return ResourceManager.GetString("POVRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_DOBAVLJAČU() As String
            Get
                Return ResourceManager.GetString("POVRAT_DOBAVLJAČU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_DOBAVLJAČU_STORNO() As String
            Get
                Return ResourceManager.GetString("POVRAT_DOBAVLJAČU_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_KONSIGNACIJA() As String
            Get
                Return ResourceManager.GetString("POVRAT_KONSIGNACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Povrat_poreza() As String
            Get
                Return ResourceManager.GetString("Povrat_poreza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_ROBE() As String
            Get
                Return ResourceManager.GetString("POVRAT_ROBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_USPJEŠNO_OBRISAN() As String
            Get
                Return ResourceManager.GetString("POVRAT_USPJEŠNO_OBRISAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_USPJEŠNO_STORNIRAN() As String
            Get
                Return ResourceManager.GetString("POVRAT_USPJEŠNO_STORNIRAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_USPJEŠNO_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("POVRAT_USPJEŠNO_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POVRAT_USPJEŠNO_ZAKLJUČEN_I_PO() As String
            Get
                Return ResourceManager.GetString("POVRAT_USPJEŠNO_ZAKLJUČEN_I_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Povratna_naknada() As String
            Get
                Return ResourceManager.GetString("Povratna_naknada", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property poweroff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poweroff", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PP() As String
            Get
                Return ResourceManager.GetString("PP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRAVNE_OSOBE_NE_MOGU_VRŠITI_PR() As String
            Get
                Return ResourceManager.GetString("PRAVNE_OSOBE_NE_MOGU_VRŠITI_PR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREBROJANA_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("PREBROJANA_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREDAJ_STOL_DRUGOM_BLAGAJNIKU() As String
            Get
                Return ResourceManager.GetString("PREDAJ_STOL_DRUGOM_BLAGAJNIKU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREDEFINIRANE_PORUKE() As String
            Get
                Return ResourceManager.GetString("PREDEFINIRANE_PORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREDMET_PORUKE() As String
            Get
                Return ResourceManager.GetString("PREDMET_PORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREDUGAČAK_TEKST_MAX_1275_ZNAK() As String
            Get
                Return ResourceManager.GetString("PREDUGAČAK_TEKST_MAX_1275_ZNAK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_CJENIKA() As String
            Get
                Return ResourceManager.GetString("PREGLED_CJENIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_DAVKA() As String
            Get
                Return ResourceManager.GetString("PREGLED_DAVKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_PRODANIH_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("PREGLED_PRODANIH_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_PRODANIH_ARTIKALA_ZA_P() As String
            Get
                Return ResourceManager.GetString("PREGLED_PRODANIH_ARTIKALA_ZA_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREGLED_PROMETA() As String
            Get
                Return ResourceManager.GetString("PREGLED_PROMETA", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
