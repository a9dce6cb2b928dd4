Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartPOS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Djelatnici() As String
            Get
                Return ResourceManager.GetString("Djelatnici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnici_s_istim_korisničkim() As String
            Get
                Return ResourceManager.GetString("Djelatnici_s_istim_korisničkim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnici_s_istim_OIB_om() As String
            Get
                Return ResourceManager.GetString("Djelatnici_s_istim_OIB_om", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnici_s_istom_kratkom_šif() As String
            Get
                Return ResourceManager.GetString("Djelatnici_s_istom_kratkom_šif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnici_s_istom_šifrom() As String
            Get
                Return ResourceManager.GetString("Djelatnici_s_istom_šifrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnici_s_istom_zaporkom() As String
            Get
                Return ResourceManager.GetString("Djelatnici_s_istom_zaporkom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNICI0() As String
            Get
                Return ResourceManager.GetString("DJELATNICI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnik() As String
            Get
                Return ResourceManager.GetString("Djelatnik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNIK_NEMA_DEFINIRANI_VIP_() As String
            Get
                Return ResourceManager.GetString("DJELATNIK_NEMA_DEFINIRANI_VIP_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNIK_POSTOJI() As String
            Get
                Return ResourceManager.GetString("DJELATNIK_POSTOJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNIK_RADI_U_VRIJEME_ODMOR() As String
            Get
                Return ResourceManager.GetString("DJELATNIK_RADI_U_VRIJEME_ODMOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNIK_RADI_VIŠE_SATI_OD_DE() As String
            Get
                Return ResourceManager.GetString("DJELATNIK_RADI_VIŠE_SATI_OD_DE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELATNIK0() As String
            Get
                Return ResourceManager.GetString("DJELATNIK0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnik1() As String
            Get
                Return ResourceManager.GetString("Djelatnik1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Djelatnik2() As String
            Get
                Return ResourceManager.GetString("Djelatnik2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DJELOMIČNO() As String
            Get
                Return ResourceManager.GetString("DJELOMIČNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dnevni_promet() As String
            Get
                Return ResourceManager.GetString("Dnevni_promet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOBAVLJAČ() As String
            Get
                Return ResourceManager.GetString("DOBAVLJAČ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOBAVLJAČ0() As String
            Get
                Return ResourceManager.GetString("DOBAVLJAČ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dobavljač1() As String
            Get
                Return ResourceManager.GetString("Dobavljač1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property document_exchange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("document_exchange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DODATNE_OPCIJE_ARTIKLA_1() As String
            Get
                Return ResourceManager.GetString("DODATNE_OPCIJE_ARTIKLA_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DODATNE_OPCIJE_ARTIKLA_2() As String
            Get
                Return ResourceManager.GetString("DODATNE_OPCIJE_ARTIKLA_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DODATNI_LOYALITY_POPUST() As String
            Get
                Return ResourceManager.GetString("DODATNI_LOYALITY_POPUST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DODATNI_OPIS() As String
            Get
                Return ResourceManager.GetString("DODATNI_OPIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DODATNI_OPIS_ARTIKLA() As String
            Get
                Return ResourceManager.GetString("DODATNI_OPIS_ARTIKLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoDatuma() As String
            Get
                Return ResourceManager.GetString("DoDatuma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dodavanje_EAN() As String
            Get
                Return ResourceManager.GetString("Dodavanje_EAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dodavanje_šifre_EAN() As String
            Get
                Return ResourceManager.GetString("Dodavanje_šifre_EAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOKUMENT_JE_VEĆ_OTVOREN() As String
            Get
                Return ResourceManager.GetString("DOKUMENT_JE_VEĆ_OTVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOKUMENT_NEMA_STAVKE() As String
            Get
                Return ResourceManager.GetString("DOKUMENT_NEMA_STAVKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOKUMENT_NIJE_MOGUĆE_AKTIVIRAT() As String
            Get
                Return ResourceManager.GetString("DOKUMENT_NIJE_MOGUĆE_AKTIVIRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOKUMENT_USPJEŠNO_ZAKLJUČEN() As String
            Get
                Return ResourceManager.GetString("DOKUMENT_USPJEŠNO_ZAKLJUČEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOKUMENTI_ZA_CENTRALU() As String
            Get
                Return ResourceManager.GetString("DOKUMENTI_ZA_CENTRALU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dolje() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dolje", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dolje48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dolje48x48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DOŠLO_JE_DO_POGREŠKE_U_APLIKAC() As String
            Get
                Return ResourceManager.GetString("DOŠLO_JE_DO_POGREŠKE_U_APLIKAC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOŠLO_JE_DO_SISTEMSKE_POGREŠKE() As String
            Get
                Return ResourceManager.GetString("DOŠLO_JE_DO_SISTEMSKE_POGREŠKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dostava() As String
            Get
                Return ResourceManager.GetString("Dostava", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOSTAVA0() As String
            Get
                Return ResourceManager.GetString("DOSTAVA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dostava1() As String
            Get
                Return ResourceManager.GetString("Dostava1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dostavljač() As String
            Get
                Return ResourceManager.GetString("Dostavljač", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOSTUPNA_JE_SAMO_KORISNICIMA_S() As String
            Get
                Return ResourceManager.GetString("DOSTUPNA_JE_SAMO_KORISNICIMA_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property [down]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("down_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("down1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property downarrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("downarrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property downarrow1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("downarrow1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DOWNLOAD_NOVIJE_VERZIJE_APLIKA() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_NOVIJE_VERZIJE_APLIKA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Država() As String
            Get
                Return ResourceManager.GetString("Država", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Država0() As String
            Get
                Return ResourceManager.GetString("Država0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN() As String
            Get
                Return ResourceManager.GetString("EAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN_BARCODE() As String
            Get
                Return ResourceManager.GetString("EAN_BARCODE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN_Barcode_već_postoji_u_bazi() As String
            Get
                Return ResourceManager.GetString("EAN_Barcode_već_postoji_u_bazi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN_Barcode0() As String
            Get
                Return ResourceManager.GetString("EAN_Barcode0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN0() As String
            Get
                Return ResourceManager.GetString("EAN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ECHO() As String
            Get
                Return ResourceManager.GetString("ECHO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property edit_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit_script_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_script_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EFT_NAPLATA() As String
            Get
                Return ResourceManager.GetString("EFT_NAPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFT_NAPLATI_DIO_F10() As String
            Get
                Return ResourceManager.GetString("EFT_NAPLATI_DIO_F10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFT_NAPLATI_SVE_F10() As String
            Get
                Return ResourceManager.GetString("EFT_NAPLATI_SVE_F10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFT_PLAĆANJE() As String
            Get
                Return ResourceManager.GetString("EFT_PLAĆANJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property element_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("element_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ESC_Odustani() As String
            Get
                Return ResourceManager.GetString("ESC_Odustani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESC_SEKVENCA_ZA_LADICU_NIJE_PO() As String
            Get
                Return ResourceManager.GetString("ESC_SEKVENCA_ZA_LADICU_NIJE_PO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA() As String
            Get
                Return ResourceManager.GetString("ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA0() As String
            Get
                Return ResourceManager.GetString("ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESC_za_nastavak() As String
            Get
                Return ResourceManager.GetString("ESC_za_nastavak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property excel_xls_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("excel_xls_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXPORT_U_CENT() As String
            Get
                Return ResourceManager.GetString("EXPORT_U_CENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property F1_OTVARANJE_DANA() As String
            Get
                Return ResourceManager.GetString("F1_OTVARANJE_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property F1_ZATVARANJE_DANA() As String
            Get
                Return ResourceManager.GetString("F1_ZATVARANJE_DANA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property F2_Novi_unos() As String
            Get
                Return ResourceManager.GetString("F2_Novi_unos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property F2_Prikaz() As String
            Get
                Return ResourceManager.GetString("F2_Prikaz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property F3_Ispis() As String
            Get
                Return ResourceManager.GetString("F3_Ispis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fakturirao() As String
            Get
                Return ResourceManager.GetString("Fakturirao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAVORITI() As String
            Get
                Return ResourceManager.GetString("FAVORITI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fax() As String
            Get
                Return ResourceManager.GetString("Fax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FISKAL_BLAGAJNA_JE_FISKALIZIRA() As String
            Get
                Return ResourceManager.GetString("FISKAL_BLAGAJNA_JE_FISKALIZIRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALIZACIJA_ISPLATA() As String
            Get
                Return ResourceManager.GetString("FISKALIZACIJA_ISPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALIZACIJA_UPLATA() As String
            Get
                Return ResourceManager.GetString("FISKALIZACIJA_UPLATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DAN_JE_VEĆ_OTVOREN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DAN_JE_VEĆ_OTVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DAN_NIJE_OTVOREN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DAN_NIJE_OTVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DAN_UREDNO_OTVOREN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DAN_UREDNO_OTVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DAN_UREDNO_ZATVOREN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DAN_UREDNO_ZATVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DATUM() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DATUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_DATUM_NIJE_OTVOREN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_DATUM_NIJE_OTVOREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fiskalni_datum_nije_otvoren0() As String
            Get
                Return ResourceManager.GetString("Fiskalni_datum_nije_otvoren0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fiskalni_datum0() As String
            Get
                Return ResourceManager.GetString("Fiskalni_datum0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_PRINTERI_BIH() As String
            Get
                Return ResourceManager.GetString("FISKALNI_PRINTERI_BIH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FISKALNI_RAČUN() As String
            Get
                Return ResourceManager.GetString("FISKALNI_RAČUN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property flag_bosnia_and_herzegovina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bosnia_and_herzegovina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_croatia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_croatia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_great_britain() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_great_britain", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_romania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_romania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_serbia_montenegro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_serbia_montenegro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_slovenia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_slovenia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_share_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_share_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("forward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("forward_48x48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ftp_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ftp_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property full_basket() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("full_basket", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FUNK_MALA_PORCIJA() As String
            Get
                Return ResourceManager.GetString("FUNK_MALA_PORCIJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ() As String
            Get
                Return ResourceManager.GetString("FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJA_NIJE_UPALJENA() As String
            Get
                Return ResourceManager.GetString("FUNKCIJA_NIJE_UPALJENA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJA_Zadnji_Z() As String
            Get
                Return ResourceManager.GetString("FUNKCIJA_Zadnji_Z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJA_Zadnji_ZE() As String
            Get
                Return ResourceManager.GetString("FUNKCIJA_Zadnji_ZE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJSKE_TIPKE() As String
            Get
                Return ResourceManager.GetString("FUNKCIJSKE_TIPKE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FUNKCIJSKE_TIPKE_GRUPE() As String
            Get
                Return ResourceManager.GetString("FUNKCIJSKE_TIPKE_GRUPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GANTNER() As String
            Get
                Return ResourceManager.GetString("GANTNER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GASIM_APLIKACIJU() As String
            Get
                Return ResourceManager.GetString("GASIM_APLIKACIJU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RALTERIX_d_o_o_SMART_RJEŠENJA() As String
            Get
                Return ResourceManager.GetString("RALTERIX_d_o_o_SMART_RJEŠENJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GENERIRANJE_PRIJAVE_I_ODJAVE_D() As String
            Get
                Return ResourceManager.GetString("GENERIRANJE_PRIJAVE_I_ODJAVE_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GENERIRANJE_ZKI_a() As String
            Get
                Return ResourceManager.GetString("GENERIRANJE_ZKI_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GET_wyU() As String
            Get
                Return ResourceManager.GetString("GET_wyU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Glavni() As String
            Get
                Return ResourceManager.GetString("Glavni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gore48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gore48x48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GOSTI() As String
            Get
                Return ResourceManager.GetString("GOSTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gosti0() As String
            Get
                Return ResourceManager.GetString("Gosti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GOTOVINA() As String
            Get
                Return ResourceManager.GetString("GOTOVINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GOTOVINA0() As String
            Get
                Return ResourceManager.GetString("GOTOVINA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gotovina1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotovina1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gotovina3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotovina3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GRAD() As String
            Get
                Return ResourceManager.GetString("GRAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Grad0() As String
            Get
                Return ResourceManager.GetString("Grad0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Grad1() As String
            Get
                Return ResourceManager.GetString("Grad1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Grad2() As String
            Get
                Return ResourceManager.GetString("Grad2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRAFIČKI_PRIKAZ_STOLA() As String
            Get
                Return ResourceManager.GetString("GRAFIČKI_PRIKAZ_STOLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property green_button_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("green_button_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Greška() As String
            Get
                Return ResourceManager.GetString("Greška", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_ArtikliObračuna() As String
            Get
                Return ResourceManager.GetString("GREŠKA_ArtikliObračuna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_AžurirajNC() As String
            Get
                Return ResourceManager.GetString("Greška_AžurirajNC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_BROJ() As String
            Get
                Return ResourceManager.GetString("GREŠKA_BROJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_DetaljiObračuna() As String
            Get
                Return ResourceManager.GetString("GREŠKA_DetaljiObračuna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_FUNKCIJA_VIP_STOL() As String
            Get
                Return ResourceManager.GetString("GREŠKA_FUNKCIJA_VIP_STOL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_IspisKrajaRacuna() As String
            Get
                Return ResourceManager.GetString("GREŠKA_IspisKrajaRacuna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_aktiviranja_cjenika() As String
            Get
                Return ResourceManager.GetString("Greška_kod_aktiviranja_cjenika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_čitanja_iz_tablica_() As String
            Get
                Return ResourceManager.GetString("Greška_kod_čitanja_iz_tablica_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_inicijalizacije_POS() As String
            Get
                Return ResourceManager.GetString("Greška_kod_inicijalizacije_POS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_KOD_KREIRANJA_PREDUJMA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_KOD_KREIRANJA_PREDUJMA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_KOD_PLUS_MINUS_FUNCIJE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_KOD_PLUS_MINUS_FUNCIJE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_postavljanja_opcija() As String
            Get
                Return ResourceManager.GetString("Greška_kod_postavljanja_opcija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_učitavanja_artikala() As String
            Get
                Return ResourceManager.GetString("Greška_kod_učitavanja_artikala", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_učitavanja_opcija() As String
            Get
                Return ResourceManager.GetString("Greška_kod_učitavanja_opcija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_upisivanja_opcija_o() As String
            Get
                Return ResourceManager.GetString("Greška_kod_upisivanja_opcija_o", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_kod_zaključivanja_zadnj() As String
            Get
                Return ResourceManager.GetString("Greška_kod_zaključivanja_zadnj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_LoginOK() As String
            Get
                Return ResourceManager.GetString("Greška_LoginOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_LOYALITY_DODATNI_POPUST() As String
            Get
                Return ResourceManager.GetString("GREŠKA_LOYALITY_DODATNI_POPUST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_Nova_stavka() As String
            Get
                Return ResourceManager.GetString("GREŠKA_Nova_stavka", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PLAĆANJA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PLAĆANJA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_plaćanja0() As String
            Get
                Return ResourceManager.GetString("Greška_plaćanja0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PodaciRačuna() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PodaciRačuna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_Porezi() As String
            Get
                Return ResourceManager.GetString("Greška_Porezi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_Porezi_PP() As String
            Get
                Return ResourceManager.GetString("Greška_Porezi_PP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_POSIspis() As String
            Get
                Return ResourceManager.GetString("GREŠKA_POSIspis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_Predaja_stola() As String
            Get
                Return ResourceManager.GetString("Greška_Predaja_stola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PREPAID() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PREPAID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PREPAID_STANJE_KARTICE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PREPAID_STANJE_KARTICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AUTORIZACIJI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AUTORIZACIJI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_BROJČANI() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_BROJČANI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_DATUMA_O() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_DATUMA_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Greška_pri_ažuriranju_knjige_p() As String
            Get
                Return ResourceManager.GetString("Greška_pri_ažuriranju_knjige_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_KOLIČINA() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_KOLIČINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NARUDŽBE() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NARUDŽBE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NARUDŽBE0() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NARUDŽBE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GREŠKA_PRI_AŽURIRANJU_NARUDŽBE1() As String
            Get
                Return ResourceManager.GetString("GREŠKA_PRI_AŽURIRANJU_NARUDŽBE1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
