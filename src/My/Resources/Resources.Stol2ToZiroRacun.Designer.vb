Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property STOL2() As String
            Get
                Return ResourceManager.GetString("STOL2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STOL3() As String
            Get
                Return ResourceManager.GetString("STOL3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stol_broj() As String
            Get
                Return ResourceManager.GetString("Stol_broj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stol_Dostava() As String
            Get
                Return ResourceManager.GetString("Stol_Dostava", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STOL_KORISTI_DRUGI_KONOBAR() As String
            Get
                Return ResourceManager.GetString("STOL_KORISTI_DRUGI_KONOBAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STOLAC() As String
            Get
                Return ResourceManager.GetString("STOLAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STOLAC0() As String
            Get
                Return ResourceManager.GetString("STOLAC0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _stop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_stop", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property STOPA() As String
            Get
                Return ResourceManager.GetString("STOPA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO() As String
            Get
                Return ResourceManager.GetString("STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _STORNO() As String
            Get
                Return ResourceManager.GetString("_STORNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO0() As String
            Get
                Return ResourceManager.GetString("STORNO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_MEĐUSKLADIŠNICE() As String
            Get
                Return ResourceManager.GetString("STORNO_MEĐUSKLADIŠNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_OTPISA() As String
            Get
                Return ResourceManager.GetString("STORNO_OTPISA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_POVRATA() As String
            Get
                Return ResourceManager.GetString("STORNO_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_PRIMKE() As String
            Get
                Return ResourceManager.GetString("STORNO_PRIMKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_PROIZVODNE_KALKULACIJE() As String
            Get
                Return ResourceManager.GetString("STORNO_PROIZVODNE_KALKULACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_RAČUNA() As String
            Get
                Return ResourceManager.GetString("STORNO_RAČUNA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_SASTAVNICE() As String
            Get
                Return ResourceManager.GetString("STORNO_SASTAVNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_STAVKE_STOL() As String
            Get
                Return ResourceManager.GetString("STORNO_STAVKE_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STORNO_UPLATE() As String
            Get
                Return ResourceManager.GetString("STORNO_UPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stranica() As String
            Get
                Return ResourceManager.GetString("Stranica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stranka() As String
            Get
                Return ResourceManager.GetString("Stranka", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _SUB() As String
            Get
                Return ResourceManager.GetString("_SUB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUB_DO() As String
            Get
                Return ResourceManager.GetString("SUB_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUB_OD() As String
            Get
                Return ResourceManager.GetString("SUB_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVEUKUPNO() As String
            Get
                Return ResourceManager.GetString("SVEUKUPNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVEUKUPNO0() As String
            Get
                Return ResourceManager.GetString("SVEUKUPNO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVEUKUPNO_HOTEL() As String
            Get
                Return ResourceManager.GetString("SVEUKUPNO_HOTEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVI_ARTIKLI() As String
            Get
                Return ResourceManager.GetString("SVI_ARTIKLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVI_ODJELI_GRUPE_PROIZVODA() As String
            Get
                Return ResourceManager.GetString("SVI_ODJELI_GRUPE_PROIZVODA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVI_OTVORENI_STOLOVI() As String
            Get
                Return ResourceManager.GetString("SVI_OTVORENI_STOLOVI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SVI_RAČUNI_SU_USPJEŠNO_POSLANI() As String
            Get
                Return ResourceManager.GetString("SVI_RAČUNI_SU_USPJEŠNO_POSLANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SWIFT() As String
            Get
                Return ResourceManager.GetString("SWIFT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEL() As String
            Get
                Return ResourceManager.GetString("TEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Telefon() As String
            Get
                Return ResourceManager.GetString("Telefon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEST_EMAIL_USPJEŠNO_POSLAN() As String
            Get
                Return ResourceManager.GetString("TEST_EMAIL_USPJEŠNO_POSLAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TESTIRANJE() As String
            Get
                Return ResourceManager.GetString("TESTIRANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TIP_GOSTA() As String
            Get
                Return ResourceManager.GetString("TIP_GOSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_() As String
            Get
                Return ResourceManager.GetString("TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOTAL() As String
            Get
                Return ResourceManager.GetString("TOTAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOTAL0() As String
            Get
                Return ResourceManager.GetString("TOTAL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRANSAKCIJA_NIJE_PROVEDENA() As String
            Get
                Return ResourceManager.GetString("TRANSAKCIJA_NIJE_PROVEDENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRANSAKCIJA_USPJEŠNO_PROVEDENA() As String
            Get
                Return ResourceManager.GetString("TRANSAKCIJA_USPJEŠNO_PROVEDENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRANSAKCIJSKI_RAČUN() As String
            Get
                Return ResourceManager.GetString("TRANSAKCIJSKI_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRANSAKCIJSKI_RAČUN0() As String
            Get
                Return ResourceManager.GetString("TRANSAKCIJSKI_RAČUN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRENUTNI_BROJ_INTERNE_KASE() As String
            Get
                Return ResourceManager.GetString("TRENUTNI_BROJ_INTERNE_KASE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRENUTNI_SALDO() As String
            Get
                Return ResourceManager.GetString("TRENUTNI_SALDO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRENUTNO_MOŽETE_ISKORISTITI() As String
            Get
                Return ResourceManager.GetString("TRENUTNO_MOŽETE_ISKORISTITI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRGOVAČKA_PRIMKA() As String
            Get
                Return ResourceManager.GetString("TRGOVAČKA_PRIMKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRGOVAČKA_SASTAVNICA() As String
            Get
                Return ResourceManager.GetString("TRGOVAČKA_SASTAVNICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trgovački_artikli() As String
            Get
                Return ResourceManager.GetString("Trgovački_artikli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRGOVAČKI_OTPIS() As String
            Get
                Return ResourceManager.GetString("TRGOVAČKI_OTPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRGOVAČKI_POVRAT() As String
            Get
                Return ResourceManager.GetString("TRGOVAČKI_POVRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRGOVAČKIH_ARTIKALA() As String
            Get
                Return ResourceManager.GetString("TRGOVAČKIH_ARTIKALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tvrtka_nositelj() As String
            Get
                Return ResourceManager.GetString("Tvrtka_nositelj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tvrtka_nositelj0() As String
            Get
                Return ResourceManager.GetString("Tvrtka_nositelj0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_MATIČNIM_PODACIMA_NE_POSTOJI() As String
            Get
                Return ResourceManager.GetString("U_MATIČNIM_PODACIMA_NE_POSTOJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_tablici_MPRPlacanja_nema_vrs() As String
            Get
                Return ResourceManager.GetString("U_tablici_MPRPlacanja_nema_vrs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_tablici_RacuniP_nema_vrste_p() As String
            Get
                Return ResourceManager.GetString("U_tablici_RacuniP_nema_vrste_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _USPJEŠNO_KREIRANO() As String
            Get
                Return ResourceManager.GetString("_USPJEŠNO_KREIRANO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _UTO() As String
            Get
                Return ResourceManager.GetString("_UTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _VAŽNO_UPOZORENJE() As String
            Get
                Return ResourceManager.GetString("_VAŽNO_UPOZORENJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Verzija0() As String
            Get
                Return ResourceManager.GetString("_Verzija0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _već_postoji_na_planu() As String
            Get
                Return ResourceManager.GetString("_već_postoji_na_planu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _već_postoji_na_planu0() As String
            Get
                Return ResourceManager.GetString("_već_postoji_na_planu0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Z() As String
            Get
                Return ResourceManager.GetString("_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ARTIKL_NIJE_DOZVOLJENA_PROD() As String
            Get
                Return ResourceManager.GetString("ZA_ARTIKL_NIJE_DOZVOLJENA_PROD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ISPIS_KONTROLNE_TRAKE_U_DAT() As String
            Get
                Return ResourceManager.GetString("ZA_ISPIS_KONTROLNE_TRAKE_U_DAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ODABRANI_ARTIKL_JE_VEĆ_KUCA() As String
            Get
                Return ResourceManager.GetString("ZA_ODABRANI_ARTIKL_JE_VEĆ_KUCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ODABRANI_RAČUN_NE_POSTOJI_P() As String
            Get
                Return ResourceManager.GetString("ZA_ODABRANI_RAČUN_NE_POSTOJI_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ODABRANO_MJESTO_TROŠKA_NIJE() As String
            Get
                Return ResourceManager.GetString("ZA_ODABRANO_MJESTO_TROŠKA_NIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ODABRANO_MJESTO_TROŠKA_NIJE0() As String
            Get
                Return ResourceManager.GetString("ZA_ODABRANO_MJESTO_TROŠKA_NIJE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_ODABRANO_MJESTO_TROŠKA_NISU() As String
            Get
                Return ResourceManager.GetString("ZA_ODABRANO_MJESTO_TROŠKA_NISU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Za_pregled_ugostiteljskih_arti() As String
            Get
                Return ResourceManager.GetString("Za_pregled_ugostiteljskih_arti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_VELEPRODAJNI_RAČUN_PRVO_ODA() As String
            Get
                Return ResourceManager.GetString("ZA_VELEPRODAJNI_RAČUN_PRVO_ODA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZA_VRSTE_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("ZA_VRSTE_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zadnja_promjena() As String
            Get
                Return ResourceManager.GetString("Zadnja_promjena", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zadnja_stavka() As String
            Get
                Return ResourceManager.GetString("Zadnja_stavka", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zadnji_račun_nije_ispravno_zak() As String
            Get
                Return ResourceManager.GetString("Zadnji_račun_nije_ispravno_zak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAGLAVLJE() As String
            Get
                Return ResourceManager.GetString("ZAGLAVLJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zaglavlje0() As String
            Get
                Return ResourceManager.GetString("Zaglavlje0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAGLAVLJE_MORA_SADRŽAVATI_OIB_() As String
            Get
                Return ResourceManager.GetString("ZAGLAVLJE_MORA_SADRŽAVATI_OIB_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZaglavljeR1_virman_WIN() As String
            Get
                Return ResourceManager.GetString("ZaglavljeR1_virman_WIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ZAHTJEVA_ODABIR_MINIMALNO() As String
            Get
                Return ResourceManager.GetString("_ZAHTJEVA_ODABIR_MINIMALNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČAK_DANA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČAK_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČEK_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČEK_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČEK_SMJENE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČEK_SMJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČEK_UPORABNIK() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČEK_UPORABNIK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENI_DOKUMENT() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENI_DOKUMENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENI_DOKUMENT0() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENI_DOKUMENT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENI_RAČUNI() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENI_RAČUNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_AKTIVACIJA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_AKTIVACIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_BLAGAJNE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_BLAGAJNE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zaključenje_blagajnika() As String
            Get
                Return ResourceManager.GetString("Zaključenje_blagajnika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_KALKULACIJE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_KALKULACIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_MEĐUSKLADIŠNICE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_MEĐUSKLADIŠNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_OTPISA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_OTPISA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_POVRATA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_POVRATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_PRIMKE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_PRIMKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_PROIZVODNE_KALKULA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_PROIZVODNE_KALKULA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_SASTAVNICE() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_SASTAVNICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČENJE_ZAPISNIKA() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČENJE_ZAPISNIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČI_REZERVACIJU() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČI_REZERVACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAKLJUČIO() As String
            Get
                Return ResourceManager.GetString("ZAKLJUČIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAPISNIK() As String
            Get
                Return ResourceManager.GetString("ZAPISNIK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAPISNIK_O_PROMJENI_CIJENE() As String
            Get
                Return ResourceManager.GetString("ZAPISNIK_O_PROMJENI_CIJENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAPISNIK_USPJEŠNO_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("ZAPISNIK_USPJEŠNO_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAPOČNITE_KREIRANJE_ISPRAVNIH_() As String
            Get
                Return ResourceManager.GetString("ZAPOČNITE_KREIRANJE_ISPRAVNIH_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zaprimio() As String
            Get
                Return ResourceManager.GetString("Zaprimio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zatvaranje_dana() As String
            Get
                Return ResourceManager.GetString("Zatvaranje_dana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZATVARANJE_DANA0() As String
            Get
                Return ResourceManager.GetString("ZATVARANJE_DANA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZATVARANJE_FISKALNOG_DANA() As String
            Get
                Return ResourceManager.GetString("ZATVARANJE_FISKALNOG_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZATVARANJE_POSLOVNOG_PROSTORA() As String
            Get
                Return ResourceManager.GetString("ZATVARANJE_POSLOVNOG_PROSTORA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZATVARANJE_POSLOVNOG_PROSTORA0() As String
            Get
                Return ResourceManager.GetString("ZATVARANJE_POSLOVNOG_PROSTORA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZATVARANJE_PP() As String
            Get
                Return ResourceManager.GetString("ZATVARANJE_PP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZAVRŠNI_DATUM() As String
            Get
                Return ResourceManager.GetString("ZAVRŠNI_DATUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZBOG_NEMOGUĆNOSTI_AŽURIRANJA_N() As String
            Get
                Return ResourceManager.GetString("ZBOG_NEMOGUĆNOSTI_AŽURIRANJA_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZKI() As String
            Get
                Return ResourceManager.GetString("ZKI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZKI0() As String
            Get
                Return ResourceManager.GetString("ZKI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZKI_NIJE_GENERIRAN() As String
            Get
                Return ResourceManager.GetString("ZKI_NIJE_GENERIRAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZNAKOVA_U_REDU() As String
            Get
                Return ResourceManager.GetString("ZNAKOVA_U_REDU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property zoomminus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomminus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomplus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomplus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZOVITE_SERVIS() As String
            Get
                Return ResourceManager.GetString("ZOVITE_SERVIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZOVITE_SERVIS0() As String
            Get
                Return ResourceManager.GetString("ZOVITE_SERVIS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZOVITE_VODITELJA() As String
            Get
                Return ResourceManager.GetString("ZOVITE_VODITELJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ČEKAM_AUTORIZACIJU() As String
            Get
                Return ResourceManager.GetString("ČEKAM_AUTORIZACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ČET() As String
            Get
                Return ResourceManager.GetString("_ČET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ČET() As String
            Get
                Return ResourceManager.GetString("ČET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ČET_DO() As String
            Get
                Return ResourceManager.GetString("ČET_DO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ČET_OD() As String
            Get
                Return ResourceManager.GetString("ČET_OD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property čl_90_Zakona_o_PDV_u_PDV_nije_() As String
            Get
                Return ResourceManager.GetString("čl_90_Zakona_o_PDV_u_PDV_nije_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŠALJE() As String
            Get
                Return ResourceManager.GetString("ŠALJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Šaljem_račune_u_poreznu_upravu() As String
            Get
                Return ResourceManager.GetString("Šaljem_račune_u_poreznu_upravu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Šank_Skladište() As String
            Get
                Return ResourceManager.GetString("Šank_Skladište", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Šifra_artikla() As String
            Get
                Return ResourceManager.GetString("Šifra_artikla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Šifra_ili_barkod_koji_ste_upis() As String
            Get
                Return ResourceManager.GetString("Šifra_ili_barkod_koji_ste_upis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Šifra_na_vagi_već_postoji_u_ba() As String
            Get
                Return ResourceManager.GetString("Šifra_na_vagi_već_postoji_u_ba", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_ISPISATI_POTVRDU_KONZUM() As String
            Get
                Return ResourceManager.GetString("ŽELITE_ISPISATI_POTVRDU_KONZUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_AŽURIRATI_MATIČNE_PO() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_AŽURIRATI_MATIČNE_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_AŽURIRATI_NC() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_AŽURIRATI_NC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISKORISTITI_LOYALITY() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISKORISTITI_LOYALITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPIS() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPIS_MEĐUOBRAČUNA_N() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPIS_MEĐUOBRAČUNA_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPIS_NA_FISKALNI_PR() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPIS_NA_FISKALNI_PR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPIS_NA_OBIČNI_PRIN() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPIS_NA_OBIČNI_PRIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPIS_PROMETA_ZA_PER() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPIS_PROMETA_ZA_PER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPISATI_IZVJEŠTAJ_S() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPISATI_IZVJEŠTAJ_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPISATI_KNJIGU_POPI() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPISATI_KNJIGU_POPI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPISATI_KOPIJU_NARU() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPISATI_KOPIJU_NARU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ISPISATI_POPIS_PRODA() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ISPISATI_POPIS_PRODA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_JOŠ_SMANJITI_PORCIJU() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_JOŠ_SMANJITI_PORCIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Želite_li_nastaviti() As String
            Get
                Return ResourceManager.GetString("Želite_li_nastaviti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_NASTAVITI0() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_NASTAVITI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_NASTAVITI1() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_NASTAVITI1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_NASTAVITI_S_RADOM() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_NASTAVITI_S_RADOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_OBRISATI_ODABRANU_ST() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_OBRISATI_ODABRANU_ST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_OBRISATI_SVE_STAVKE() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_OBRISATI_SVE_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ODABRANI_RAČUN_VRATI() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ODABRANI_RAČUN_VRATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Želite_li_odabranom_partneru_i() As String
            Get
                Return ResourceManager.GetString("Želite_li_odabranom_partneru_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_OTVORITI_FISKALNI_DA() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_OTVORITI_FISKALNI_DA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_PONIŠTITI_CIJELI_RAČ() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_PONIŠTITI_CIJELI_RAČ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_POSLATI_RADNO_VRIJEM() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_POSLATI_RADNO_VRIJEM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_POTVRDITI_AKONTACIJU() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_POTVRDITI_AKONTACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_POTVRDITI_ARTIKL_NEV() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_POTVRDITI_ARTIKL_NEV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Želite_li_prebrisati_medij_s_n() As String
            Get
                Return ResourceManager.GetString("Želite_li_prebrisati_medij_s_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_SPREMITI_PRIKAZ_STOL() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_SPREMITI_PRIKAZ_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZAKLJUČITI_RAČUN() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZAKLJUČITI_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZAKLJUČITI_RAČUN_BEZ() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZAKLJUČITI_RAČUN_BEZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZAMJENITI_POSTOJEĆI_() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZAMJENITI_POSTOJEĆI_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZATVORITI_DAN() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZATVORITI_DAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZATVORITI_FISKALNI_D() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZATVORITI_FISKALNI_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZAVRŠITI_RAČUN() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZAVRŠITI_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ŽELITE_LI_ZAVRŠITI_S_RADOM() As String
            Get
                Return ResourceManager.GetString("ŽELITE_LI_ZAVRŠITI_S_RADOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Žiro_račun() As String
            Get
                Return ResourceManager.GetString("Žiro_račun", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
