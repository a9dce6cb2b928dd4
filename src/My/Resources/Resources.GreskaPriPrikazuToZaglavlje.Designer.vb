Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_UPLATA_ISPL() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_UPLATA_ISPL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_VRSTA_UPLAT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_VRSTA_UPLAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_ZBIRNO_STAV() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_ZBIRNO_STAV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIPREMI_FISKALIZAC() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIPREMI_FISKALIZAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROMJENI_ADRESE_DOS() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROMJENI_ADRESE_DOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROMJENI_R1_KUPCA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROMJENI_R1_KUPCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROMJENI_STOPE_PP_a() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROMJENI_STOPE_PP_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_ARTIKLA_PO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_ARTIKLA_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_BROJA_INTE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_BROJA_INTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_BROJA_KASE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_BROJA_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_CERTIFIKAT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_CERTIFIKAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_DA_LI_JE_P() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_DA_LI_JE_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_DA_LI_POST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_DA_LI_POST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_DATUMA_FIS() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_DATUMA_FIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_FISKALIZAC() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_FISKALIZAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_FISKALNOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_FISKALNOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_GRATIS_POD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_GRATIS_POD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_KALKULACIJ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_KALKULACIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_LICENCE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_LICENCE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_NEZAKLJUČE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_NEZAKLJUČE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_PREPAID_KA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_PREPAID_KA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_PRIJAVA_OD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_PRIJAVA_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_RAČUNA_OPO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_RAČUNA_OPO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_RADNOG_VRE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_RADNOG_VRE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_SATI_ODMOR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_SATI_ODMOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_SATI_RADA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_SATI_RADA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_STANJA_NA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_STANJA_NA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_TIPA_GOSTA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_TIPA_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_VERZIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_VERZIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_VRSTE_PLAĆ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_VRSTE_PLAĆ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PROVJERI_ZATVARANJA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PROVJERI_ZATVARANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SLANJU_OBAVIJESTI_E() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SLANJU_OBAVIJESTI_E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SLANJU_OBAVIJESTI_E0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SLANJU_OBAVIJESTI_E0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_snimanju() As String
            Get
                Return ResourceManager.GetString("Greška_pri_snimanju", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_DJELATNIKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_DJELATNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_GRUPE_OPCI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_GRUPE_OPCI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_ODJELA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_ODJELA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_OPCIJA_DJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_OPCIJA_DJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_OPCIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_OPCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_OPERATORA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_OPERATORA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_POREZA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_POREZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_POVRATA_PO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_POVRATA_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_PROMJENE_D() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_PROMJENE_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_PROMJENE_O() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_PROMJENE_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_PROMJENE_P() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_PROMJENE_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_PROMJENE_V() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_PROMJENE_V", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SNIMANJU_VRSTA_PLAĆ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SNIMANJU_VRSTA_PLAĆ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_snimanju0() As String
            Get
                Return ResourceManager.GetString("Greška_pri_snimanju0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_DODATNOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_DODATNOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_E_MAIL_AD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_E_MAIL_AD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_FAVORITA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_FAVORITA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_FUNKCIJSK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_FUNKCIJSK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_FUNKCIJSK0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_FUNKCIJSK0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_KATEGORIJ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_KATEGORIJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_KONEKCIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_KONEKCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_KORISNIČK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_KORISNIČK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_LOYALITY_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_LOYALITY_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_LOYALITY_0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_LOYALITY_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_MT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_MT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_MTPP() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_MTPP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_NAPOMENE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_NAPOMENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_NAZIVA_ST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_NAZIVA_ST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_NOVE_VRST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_NOVE_VRST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_OBRAČUNA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_OBRAČUNA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PLAĆANJA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PLAĆANJA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PODATAKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PODATAKA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PODATAKA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PODATAKA_0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PODATAKA_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_spremanju_podataka_1() As String
            Get
                Return ResourceManager.GetString("Greška_pri_spremanju_podataka_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PODATAKA_2() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PODATAKA_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PODATAKA_3() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PODATAKA_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_POLOGA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_POLOGA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_POPUSTA_K() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_POPUSTA_K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_POSTAVKI_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_POSTAVKI_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_PRIJAVE_O() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_PRIJAVE_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_spremanju_R_1_račun() As String
            Get
                Return ResourceManager.GetString("Greška_pri_spremanju_R_1_račun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_spremanju_računa_u_() As String
            Get
                Return ResourceManager.GetString("Greška_pri_spremanju_računa_u_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_STAVKE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_SPREMANJU_VIRMANSKO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_SPREMANJU_VIRMANSKO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_storniranju_transak() As String
            Get
                Return ResourceManager.GetString("Greška_pri_storniranju_transak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_STORNO_PREPAID_RAČU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_STORNO_PREPAID_RAČU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_STORNO_RAČUNA_NAPLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_STORNO_RAČUNA_NAPLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_TRAJNOM_ZATVARANJU_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_TRAJNOM_ZATVARANJU_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_TRAŽENJU_ZADNJEG_Z() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_TRAŽENJU_ZADNJEG_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_učitavanju_adresara() As String
            Get
                Return ResourceManager.GetString("Greška_pri_učitavanju_adresara", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_DJELATNI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_DJELATNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_EMAIL_AD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_EMAIL_AD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_FUNKCIJA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_FUNKCIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_GRUPA_GA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_GRUPA_GA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_GRUPA_GA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_GRUPA_GA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_INSTALIR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_INSTALIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_INSTALIR0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_INSTALIR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_učitavanju_jediničn() As String
            Get
                Return ResourceManager.GetString("Greška_pri_učitavanju_jediničn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_KASE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_NAPOMENE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_NAPOMENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_učitavanju_odjela() As String
            Get
                Return ResourceManager.GetString("Greška_pri_učitavanju_odjela", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_OPCIJA_G() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_OPCIJA_G", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_PARTNERA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_PARTNERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_učitavanju_PDV_a() As String
            Get
                Return ResourceManager.GetString("Greška_pri_učitavanju_PDV_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_PDV_OSLO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_PDV_OSLO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_PORUKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_PORUKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_PRINTERA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_PRINTERA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_PRINTERA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_PRINTERA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_SOBA_I_G() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_SOBA_I_G", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_TIPA_GOS() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_TIPA_GOS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UČITAVANJU_USLUGE_U() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UČITAVANJU_USLUGE_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_MJESTA_TROŠKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_MJESTA_TROŠKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_NAZIVA_STOLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_NAZIVA_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_NOVE_ADRESE_D() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_NOVE_ADRESE_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_OTVORENOG_OPI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_OTVORENOG_OPI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_PODATAKA_O_PR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_PODATAKA_O_PR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_PODATAKA_O_PR0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_PODATAKA_O_PR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_PODATAKA_PRI_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_PODATAKA_PRI_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_PODATAKA_PRI_0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_PODATAKA_PRI_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UNOSU_PREDEFINIRANI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UNOSU_PREDEFINIRANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UPISU_BODOVA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UPISU_BODOVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_upisu_u_registry() As String
            Get
                Return ResourceManager.GetString("Greška_pri_upisu_u_registry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UPISU_ZKI_U_RAČUN_I() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UPISU_ZKI_U_RAČUN_I", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_UPLATI_NA_PREPAID_K() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_UPLATI_NA_PREPAID_K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_VRAĆANJU_STORNO_RAČ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_VRAĆANJU_STORNO_RAČ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČAVANJU_STOLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČAVANJU_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_AZBAR_P() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_AZBAR_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_DOKUMEN() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_DOKUMEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_HOTELSK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_HOTELSK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_INTERNE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_INTERNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_NARUDŽB() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_NARUDŽB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU_POVRATA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZAKLJUČENJU0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZAKLJUČENJU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ZATVARANJU_DANA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ZATVARANJU_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PROVJERITE_PODATKE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PROVJERITE_PODATKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_radno_vrijeme_na_računu() As String
            Get
                Return ResourceManager.GetString("Greška_radno_vrijeme_na_računu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_SpremiPrethodni() As String
            Get
                Return ResourceManager.GetString("GREŠKA_SpremiPrethodni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_Start() As String
            Get
                Return ResourceManager.GetString("Greška_Start", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_STORNO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_STORNO_UPLATE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_STORNO_UPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_U_DATUMU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_U_DATUMU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_U_KOMUNIKACIJI_S_PROTEL() As String
            Get
                Return ResourceManager.GetString("GREŠKA_U_KOMUNIKACIJI_S_PROTEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_UNOSA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_UNOSA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_zaglavlje_firme() As String
            Get
                Return ResourceManager.GetString("Greška_zaglavlje_firme", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_ZAGLAVLJE_FIRME_NA_NARU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_ZAGLAVLJE_FIRME_NA_NARU", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
