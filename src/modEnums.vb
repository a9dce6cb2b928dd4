''' <summary>
''' Operator permissions: the IDOpcije numbers of OpcijeSOSP (modUpdate_opcijeSOSP) that
''' DozvolaOK looks up in OperateriOpcije. Mostly group 6, the touch till (UGO).
''' </summary>
Public Enum Dozvole
    Obracun_blagajnika = 238
    Otvoreni_stolovi = 239
    Moji_racuni = 233
    Otkljucavanje_blagajnika = 246
    Tipke_placanja = 247
    Medjuobracun_POS_PC_Kasa = 250
    Periodicni_obracun_POS_PC_Kasa = 251
    Zatvaranje_blagajnika_ZBO = 252
    Kontrolna_traka = 253
    Otvaranje_dana = 254
    Zatvaranje_dana = 255
    Administrator = 256
    Info_poruke = 274
    Kurs_valute = 282
    Obracun_smjene = 283
    Zakljuceni_racuni = 293
    Import_export_sa_centrale = 303
    Promet_po_placanjima = 304
    Promet_po_konobarima = 305
    Promet_po_dostavljacima = 306
    Pregled_prodanih_artikala = 311
    Pregled_storno_stavki = 312
    Smart_Table = 327
    Ispis_cjenika = 328
    Knjiga_prometa_Zakljucno_stanje = 329
    Robno = 330
    Maticni_podaci = 332
    Backup_DB = 333
    Polog = 336
    Kontrola_racuna = 345
    Inventura_sanka = 350
    Evidencija_radnog_vremena = 358
    Prijava_radnog_vremena = 363
    Email_postavke = 371
    Nazivi_stolova = 377
    Orderman_postavke = 381
    Azuriraj_maticne_podatke = 382
    Azbar_Promet = 383
End Enum

''' <summary>
''' Receipt permissions of OpcijeSOSP: group 5 (retail till) and the "_O" ones of group 6.
''' </summary>
Public Enum Dozvola
    KopijaFiskR = 215
    FiskR_U = 216
    KopijaFiskR_O = 235
    FiskR_U_O = 236
End Enum

''' <summary>
''' Master-data permissions of OpcijeSOSP (group 1, šifrarnici).
''' </summary>
Public Enum Sifrarnici
    Brze_tipke = 44
    Favoriti = 47
End Enum

''' <summary>
''' Document kinds of the stock ledger (SrediKP): 7 till turnover, 8 till discounts.
''' </summary>
Public Enum TipIzvjestaja
    Obracun = 7
    ObracunPopust = 8
End Enum

''' <summary>
''' Artikli.Vrsta: 0 catering article sold by normative, 2 raw material.
''' </summary>
Public Enum ePlu_Tip
    PLUEstetika = 0
    PLUSirovine = 2
End Enum

''' <summary>
''' Kinds of payment (VrstePlacanja.Vrsta): 3 is payment on account (virman, customers).
''' </summary>
Partial Module modPOSIspisi
    Public Enum enumVrstaPlacanja
        Kupci = 3
    End Enum
End Module

' Keys of the option table app_opcije read by mod_app_options.read_opt: the first argument is the
' Aplikacija column (which program or part the option belongs to), the second BrOpcije.

Public Enum OPT_Kategorija
    REG_Param = 1
End Enum

Public Enum eApp_Options
    LoyalityOn_OFF = 1
End Enum

Public Enum MyAppID
    Radno_vrijeme = 2
End Enum

''' <summary>
''' Options of MyAppID.Radno_vrijeme, in minutes (0 turns the check off).
''' </summary>
Public Enum Radno_vrijeme_Cfg
    timeout_provjere_nefiskaliziranih_racuna = 1
    timeout_provjere_pristiglih_podataka = 2
End Enum

Public Enum ModPostavkeProgramaEnum
    narudzbe = 3
End Enum

''' <summary>
''' Options of ModPostavkeProgramaEnum.narudzbe (order printing).
''' </summary>
Public Enum ModPostavkeProgramaOIEnum
    narudzbe_zaglavlje_sjedi = 1
    narudzbe_poredak_po_nazivu = 2
    narudzbe_tanjur_stop = 3
End Enum
