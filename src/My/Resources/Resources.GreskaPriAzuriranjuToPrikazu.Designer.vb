Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NARUDŽBI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NARUDŽBI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NARUDŽBI0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NARUDŽBI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NC_A() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NC_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NORMATIV() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NORMATIV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_PROIZVOD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_PROIZVOD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_SmartVer() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_SmartVer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_TABLICA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_TABLICA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_TABLICE_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_TABLICE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_ZADNJEG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_ZADNJEG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BACKUP_RESTORE_DB() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BACKUP_RESTORE_DB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_ARHIVE_NAR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_ARHIVE_NAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_ARTIKLA_ID() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_ARTIKLA_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_E_MAIL_ADR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_E_MAIL_ADR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_FAVORITA_N() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_FAVORITA_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_FISKALIZAC() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_FISKALIZAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_HOTELSKIH_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_HOTELSKIH_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_INVENTURE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_INVENTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_KNJIGE_POP() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_KNJIGE_POP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_NARUDŽBI_O() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_NARUDŽBI_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_ODABRANOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_ODABRANOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_OPCIJA_DJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_OPCIJA_DJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_PARTNERA_K() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_PARTNERA_K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_POVRATA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_PREDEFINIR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_PREDEFINIR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_SmartPOS_R() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_SmartPOS_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_STAVKE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_SVIH_ARTIK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_SVIH_ARTIK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_SVIH_STAVK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_SVIH_STAVK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_BRISANJU_TABLICE_PR() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_BRISANJU_TABLICE_PR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ČITANJU_KONEKCIJE_2() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ČITANJU_KONEKCIJE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ČITANJU_LOYALITY_KA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ČITANJU_LOYALITY_KA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_DEKRIPTIRANJU_DATOT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_DEKRIPTIRANJU_DATOT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_DODAVANJU_EFT_PLAĆA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_DODAVANJU_EFT_PLAĆA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_FUNKCIJI_SkiniBodov() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_FUNKCIJI_SkiniBodov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_FUNKCIJI_UZMI_MPC() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_FUNKCIJI_UZMI_MPC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_GENERIRANJU_ODJAVE_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_GENERIRANJU_ODJAVE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_GENERIRANJU_PRIJAVE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_GENERIRANJU_PRIJAVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_INICIJALIZACIJI_ČIT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_INICIJALIZACIJI_ČIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_INSERTU_PODATAKA_NA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_INSERTU_PODATAKA_NA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_INSERTU_PODATAKA_NA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_INSERTU_PODATAKA_NA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISKORIŠTAVANJU_BODO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISKORIŠTAVANJU_BODO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_AD_CENT_PODA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_AD_CENT_PODA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_AKONTACIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_AKONTACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_AZBAR_PROMET() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_AZBAR_PROMET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_DOKUMENTA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_DOKUMENTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_Festival_txt() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_Festival_txt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_INVENTURE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_INVENTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_INVENTURE0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_INVENTURE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_KONZUMACIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_KONZUMACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_NARUDŽBE0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_NARUDŽBE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_OBRAČUNA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_OBRAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_OTVARANJA_ST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_OTVARANJA_ST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_OTVORENIH_ST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_OTVORENIH_ST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PERIODIČNOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PERIODIČNOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PODATAKA_NA_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PODATAKA_NA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PONUDE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PONUDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PORUKE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PORUKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_POTVRDE_KONZ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_POTVRDE_KONZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_POVRATA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_POVRATA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_POVRATA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PRODANIH_ART() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PRODANIH_ART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_PRODANIH_ART0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_PRODANIH_ART0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_ispisu_računa() As String
            Get
                Return ResourceManager.GetString("Greška_pri_ispisu_računa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_RANDOM_RAČUN() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_RANDOM_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_STAVKI_KUCAN() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_STAVKI_KUCAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_STORNO_STAVK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_STORNO_STAVK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ISPISU_TRENUTNO_VAŽ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ISPISU_TRENUTNO_VAŽ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_IZRAČUNU_TRENUTNE_Z() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_IZRAČUNU_TRENUTNE_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_IZRADI_RAČUNA_BEZ_P() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_IZRADI_RAČUNA_BEZ_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_IZVOZU_PODATAKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_IZVOZU_PODATAKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_IZVRATU_NOVCA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_IZVRATU_NOVCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_konekciji() As String
            Get
                Return ResourceManager.GetString("Greška_pri_konekciji", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KONEKCIJI_2() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KONEKCIJI_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KONEKCIJI_NA_ORACLE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KONEKCIJI_NA_ORACLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KONEKCIJI_NA_PROTEL() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KONEKCIJI_NA_PROTEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KOPIRANJU_CERTIFIKA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KOPIRANJU_CERTIFIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_DATOTEKE_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_DATOTEKE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_INFO_PORU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_INFO_PORU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_KNJIGE_PO() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_KNJIGE_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_OBJEKTA_R() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_OBJEKTA_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_POČETNOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_POČETNOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_POČETNOG_0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_POČETNOG_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_POVRATA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_KREIRANJU_ZAVRŠEN_I() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_KREIRANJU_ZAVRŠEN_I", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_LOYALITY_BODOVANJU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_LOYALITY_BODOVANJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NADOGRADNJI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NADOGRADNJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NADOGRADNJI_DATOTEK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NADOGRADNJI_DATOTEK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NADOGRADNJI0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NADOGRADNJI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NAKNADNOM_GENERIRAN() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NAKNADNOM_GENERIRAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NAKNADNOM_SLANJU_RA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NAKNADNOM_SLANJU_RA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_NAPLATI_NA_PREPAID_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_NAPLATI_NA_PREPAID_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_ODKLJUČAVANJU_STOLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_ODKLJUČAVANJU_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_otvaranju_COM_porta() As String
            Get
                Return ResourceManager.GetString("Greška_pri_otvaranju_COM_porta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_OTVARANJU_COM_PORTA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_OTVARANJU_COM_PORTA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_OTVARANJU_DANA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_OTVARANJU_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_OTVARANJU_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_OTVARANJU_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_OZNAČAVANJU_STAVKE_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_OZNAČAVANJU_STAVKE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_pokretanju_aplikaci() As String
            Get
                Return ResourceManager.GetString("Greška_pri_pokretanju_aplikaci", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_pokretanju_aplikaci0() As String
            Get
                Return ResourceManager.GetString("Greška_pri_pokretanju_aplikaci0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_pokretanju_aplikaci1() As String
            Get
                Return ResourceManager.GetString("Greška_pri_pokretanju_aplikaci1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_POKRETANJU_NADOGRAD() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_POKRETANJU_NADOGRAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PONIŠTENJU_RAČUNA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PONIŠTENJU_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PONIŠTENJU_STAVKE_R() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PONIŠTENJU_STAVKE_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_POSTAVLJANJU_NOVOG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_POSTAVLJANJU_NOVOG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_POSTAVLJENJU_ZADNJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_POSTAVLJENJU_ZADNJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PREGLEDU_KNJIGE_POP() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PREGLEDU_KNJIGE_POP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PREGLEDU_KUCANIH_ST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PREGLEDU_KUCANIH_ST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PREGLEDU_PRODANIH_A() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PREGLEDU_PRODANIH_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PREGLEDU_STORNO_STA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PREGLEDU_STORNO_STA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PREPAID_UPLATI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PREPAID_UPLATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRESLUŠAVANJU_DATOT() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRESLUŠAVANJU_DATOT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRETRAŽIVANJU_ARTIK() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRETRAŽIVANJU_ARTIK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIJAVI_ODJAVI_RADN() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIJAVI_ODJAVI_RADN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIJAVI_POSLOVNE_JE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIJAVI_POSLOVNE_JE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_EVIDENCIJE_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_EVIDENCIJE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_INVENTURE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_INVENTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_KNJIGE_PROM() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_KNJIGE_PROM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_ODABRANOG_S() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_ODABRANOG_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_ODJELA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_ODJELA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_ODJELA0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_ODJELA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_POREZA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_POREZA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_POVRATA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_PREDEFINIRA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_PREDEFINIRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_RAČUNA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_SKLADIŠNE_K() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_SKLADIŠNE_K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_1() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_STAVKI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_STAVKI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_STAVKI_DOST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_STAVKI_DOST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_STAVKI_NA_O() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_STAVKI_NA_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_STOLA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_prikazu_stola0() As String
            Get
                Return ResourceManager.GetString("Greška_pri_prikazu_stola0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_SVIH_STOLOV() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_SVIH_STOLOV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_PRIKAZU_TRENUTNO_VA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_PRIKAZU_TRENUTNO_VA", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
