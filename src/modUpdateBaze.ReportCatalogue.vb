' Brings the database schema and the report list up to date: one routine creates the report table
' and three grouping tables, another wipes the report table and refills it with a fixed list of
' ID, display name and form name, and two more add missing columns to existing tables. Every
' routine builds one SqlCommand on the caller's connection and on the shared transaction in
' modPCKasa.mTransaction, then reuses it for each statement. Errors never reach the caller: each
' Try ends in an empty Catch, so a failing statement silently skips the statements after it in the
' same Try. The report table must exist before it is filled, so KreiranjePregleda has to run
' before Pregledi. The two column routines are guarded and can be rerun.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Module modUpdateBaze


    ''' <summary>
    ''' After a successful run the table holds exactly the 88 entries below, IDs 1 to 88, whatever
    ''' it held before. The IDs are literals, so each entry gets the same ID on every run, and any
    ''' ID stored elsewhere still names the same entry after a rebuild. The connection argument
    ''' defaults to Nothing; with no connection the first ExecuteNonQuery throws, the Catch absorbs
    ''' it, and the routine returns having done nothing.
    ''' </summary>
    Public Sub Pregledi(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim myCommand As SqlCommand
        Dim strSql As String = ""

        ' The command is enlisted in the shared transaction. That transaction must be the one
        ' active on myConnection, or Nothing when none is active, or execution throws and nothing
        ' is written. When the caller commits or rolls back, the truncate and all the inserts go
        ' together.
        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        ' A timeout of 0 lets each statement wait indefinitely, so a TRUNCATE blocked by locks
        ' held elsewhere waits instead of failing after the default 30 seconds.
        myCommand.CommandTimeout = 0

        Try

            ' TRUNCATE needs the table to exist; if it does not, the error jumps to the Catch and
            ' no rows are inserted. Because it runs inside the shared transaction, a rollback by
            ' the caller restores the previous rows.
            strSql = "TRUNCATE TABLE Pregledi"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            ' Every entry repeats the same three steps: set the text, execute, move on. ID is the
            ' primary key, so reusing an ID raises a duplicate-key error that ends the list at
            ' that row, leaving the earlier rows in the emptied table and the later ones missing.
            ' Names sit inside single-quoted literals, so a new name containing an apostrophe must
            ' have it doubled.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (1,'Knjiga popisa','frmKnjigaPopisa')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (2,'Knjiga prometa i zaključno stanje','frmKnjigaPrometa_ZakljucnoStanje')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (3,'Knjiga evidencije utroška brašna ( KEUB )','frmKEUB')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (4,'Skladišna kartica','frmSkladisnaKartica')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (5,'Stanje zaliha na dan s fin vrijednostima (izračun)','frmStanjeZalihaIzr')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (6,'Pregled prvog odlaska u minus','frmPrviMinus')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (7,'Financijski pregled dokumenata','frmPregledFinDokumenti')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (8,'Financijski pregled prodaje po danima','frmPregledProdajePoDanima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (9,'Financijski pregled realizacije po vrstama plaćanja','frmPregledFin2')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (10,'Financijski pregled prodaje - ZAKLJUČENE TRANSAKCIJE','frmPregledFinancijski')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (11,'Financijski pregled prodaje - NEZAKLJUČENE TRANSAKCIJE','frmPregledFinancijskiTMP')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (12,'Financijski pregled po vrstama plaćanja','frmPregledPoVrstamaPlacanja')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (13,'Financijski pregled prodaje DETALJNO','frmPregledRealizacije_Detaljno')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (14,'Financijski pregled zaliha po vrstama dokumenata','frmPregledZalihaFinancijskiPoVrstamaDokumenata')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (15,'Financijski pregled po smjenama','frmPregledPoSmjenamaFin')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (16,'Rekapitulacija poreza po vrstama plaćanja','frmRekapitulacijaPorezaPoPlacanjima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (17,'Kalkulacije po dobavljaču','frmPregledKalkulacijePoDobavljacu')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (18,'Kalkulacije po artiklima','frmPregledKalkulacijaPoArtiklu')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (19,'Pregled aktualnih podataka artikla','frmProvjeraTrenutnihPodatakaArtikla')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (20,'Rekapitulacija dokumenata','frmRekapitulacijaDokumenata')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (21,'Pregled primke - ulazni računi','frmPregledPrimkeUlazniRacuni')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (22,'Pregled računa - rekapitulacija računa po naplatnom mjestu','frmPregledRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (23,'Pregled računa vremenski','frmPregledRacunaVremenski')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (24,'Pregled storno računa','frmPregledStornoRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (25,'Pregled virmanskih računa','frmPregledVirmanskihRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (26,'Robno-materijalni pregled prodaje','frmPregledRealizacijeRobno')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (27,'Pregled prodaje komisione robe','frmPregledProdajeKomisija')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (28,'Pregled neprodanih artikala','frmPregledNeprodanihArtikala')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (29,'Usporedni pregled prodaje artikla','frmPregledProdajeUsporedni')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (30,'Pregled poreza na potrošnju','frmPregledPorezaNaPotrosnju')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (31,'Pregled za vanjsko knjiženje','frmVanjskoKnjizenje')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (32,'Pregled popusta za period','frmPregledPopustaZaPeriod')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (33,'Pregled popusta za period - detaljno','frmPregledPopustaZaPeriodDetaljno')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (34,'Pregled ostvarene razlike u cijeni','frmPregledOstvareneRUC')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (35,'Pregled obračuna s blagajne','frmPregledObracunaBlagajne')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (36,'Pregled prometa po naplatnim mjestima','frmPregledPrometaPoNaplatnimMjestima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (37,'Pregled konzumacija','frmPregledKonzumacija')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (38,'Pregled korištenja reprezentacije','frmPregledRepke')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (39,'Pregled realizacije po operaterima','frmPregledPoOperaterima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (40,'Pregled nabave po artiklima','frmPregledNabavePoArtiklima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (41,'Pregled nabave po dobavljaču','frmPregledNabavePoDobavljacu')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (42,'Usporedni pregled prodajnih cijena po mjestima troška','frmUsporedniPregledProdajnihCijena')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (43,'Pregled prometa po loyalty karticama','frmPregledPrometaLoyality')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (44,'Pregled dostava po dostavljačima','frmPregledPoDostavljacima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (45,'Pregled po identifikatorima','frmPregledPoIdentifikatorima')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (46,'Pregled otvorenih stolova','frmPregledOtvorenihStolova')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (47,'Pregled aktivnih / neaktivnih artikala','frmPregledAktivnihNeaktivnihArtikala')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (48,'Pregled potrošnje zalihe po prometu','frmPregledPotrosnjeZalihePoPrometu')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (49,'Pregled slijedivosti zaprimanja robe','frmSlijedivostZaprimanjaRobe')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (50,'Ispis normativa','frmPregledNormativa')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' At about 80 characters this name is well inside the nvarchar(200) limit of Naziv. A
            ' name longer than 200 characters would fail with a truncation error and stop every
            ' row after it.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (51,'Pregled realizacije i broja izdanih računa u periodu za određenu grupu artikala','frmPregledBrojaIzdanihRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (52,'Ispis cjenika','frmIspisCjenikaUGO')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (53,'Pregled artikala i normativa','frmPregledArtikalaNormativa')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (54,'Pregled prodaje po satima','frmPregledPrometaPoSatima1')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (55,'Pregled URA, IRA i kartice partnera','frmPregledUraIra')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (56,'Pregled usklađenja zaliha','frmPregledUskladjenjaSastojaka')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' This entry has the same display name as entry 54 but a different form, so Naziv
            ' alone does not identify an entry.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (57,'Pregled prodaje po satima','frmPregledPoSatimaGraficki')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (58,'Pregled kala između inventura','frmPregledRobniIzmedjuInventura')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (59,'Pregled prvog i maksimalnog odlaska u minus','frmPregledPrvogMinusa')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            ' This entry opens the same form as entry 5 under another name, so NazivForme is not
            ' unique. A lookup by form name can match more than one row; only ID is unique.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (60,'Stanje zaliha','frmStanjeZalihaIzr')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' This entry shares its form with entry 43.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (61,'Pregled loyality prometa po loyality kartici','frmPregledPrometaLoyality')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (62,'Pregled realizacije grupe artikala u odnosu na ukupan promet','frmPregledRealizacijeUodnosuNaUkupanPromet')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (63,'Pregled omjera nabave i prodaje robno','frmPregledRobniOmjerNabaveIProdaje')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (64,'Pregled omjera nabave i prodaje','frmPregledPostotakProdaje')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (65,'Pregled računa u trgovini','frmPregledRacunaTekstil')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (66,'Odjava konsignacije (Robno-materijalna realizacija)','frmPregledRobniTRG')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (67,'Robno materijalni pregled realizacije sa stanjem','frmPregledRobniTRG2')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (68,'Stanje zaliha u trgovini','frmStanjeZalihaTRG')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (69,'Pregled trgovačkih artikala u sustavu','frmPregledArtikalaUBaziTRG')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (70,'Pregled prodaje plavog dizela i lož ulja','frmPregledPlavogDizela')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (71,'Stanje šankova','frmStanjePodsankova')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (72,'Pregled zalihe artikla po mjestu troška','frmPregledZalihaArtiklaPoMT')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (73,'Pregled proizvedenih i utrošenih artikala','frmPregledProizvedenihArtikala')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (74,'Specifikacija računa','frmSpecifikacijaRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (75,'Pregled evidencije radnog vremena','frmPregledEvidencijeRadnogVremena')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (76,'Usporedni pregled utroška po mjestima troška','frmUsporedniPregledUtroskaSastojka')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (77,'Pregled prometa R1 računa','frmPregledPrometaR1')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (78,'Pregled prijavljenih novčanika','frmPregledNovcanika')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (79,'Robno financijski pregled zaliha','frmStanjeZalihaFinancijski')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (80,'Pregled ambalaže ulaz - izlaz','frmPregledAmbalaze')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (81,'Pregled nabave po dobavljaču i artiklu','frmPregledNabavePoDobavljacuIArtiklu')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' This entry shares its form with entry 24, so both entries name the same form.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (82,'Pregled narudžbi','frmPregledStornoRacuna')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (83,'Pregledi za knjigovodstvo ONECLICK','frmPreglediKnjigovodstvo')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (84,'Pregled nabave artikla robno-financijski','frmPregledNabavePoArtiklimaRF')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (85,'Stanje zaliha bez NC','frmStanjeZalihaBezNC')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (86,'Pregled prometa JUTRO/DAN/NOĆ','frmPregled_jutrodannoc')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (87,'Pregled prometa po MT za period SC','frmPregledPrometaPoVrstamaPlacanjaSC')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' 88 is the last and highest ID. A new report appended with the next free ID leaves
            ' every existing ID unchanged, whereas renumbering would change what any stored ID
            ' refers to.
            strSql = "INSERT INTO Pregledi (ID, Naziv, NazivForme) Values (88,'Pregled prodaje artikala po MT / vrsti plaćanja SC','frmPregledProdajeArtikliVrstePlacanjaSC')"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the report table and three tables for grouping, each with a clustered primary key
    ''' and no foreign keys. On a rerun the CREATE for an existing table fails and the Catch moves
    ''' on, so existing tables and their data stay as they are. It adds no rows; Pregledi fills the
    ''' report table afterwards.
    ''' </summary>
    Public Sub KreiranjePregleda(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim myCommand As SqlCommand
        Dim strSql As String = ""

        ' The DDL below runs inside the shared transaction, so a rollback by the caller also
        ' removes any table created here.
        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try

            ' ID has no IDENTITY, so every insert must supply its own ID, as the inserts in
            ' Pregledi do. IGNORE_DUP_KEY = OFF makes a duplicate ID an error rather than a
            ' silently dropped row.
            strSql = " CREATE TABLE [dbo].[Pregledi]( " & _
                    "[ID] [int] NOT NULL, " & _
                    "[Naziv] [nvarchar](200) NOT NULL, " & _
                    "[NazivForme] [nvarchar](200) NOT NULL, " & _
                    "CONSTRAINT [PK_Pregledi] PRIMARY KEY CLUSTERED " & _
                    " ( " & _
                    "[ID] ASC " & _
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY]"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' The two defaults are reached only when the CREATE above succeeded, so they are added
            ' only to a newly created table; for an existing table the CREATE error skips them.
            ' With the defaults in place, an insert that omits Naziv or NazivForme stores an empty
            ' string instead of failing the NOT NULL check.
            strSql = " ALTER TABLE [dbo].[Pregledi] ADD  CONSTRAINT [DF_Pregledi_Naziv]  DEFAULT ('') FOR [Naziv]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = " ALTER TABLE [dbo].[Pregledi] ADD  CONSTRAINT [DF_Pregledi_NazivForme]  DEFAULT ('') FOR [NazivForme]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' This is a separate Try so that an existing Pregledi does not stop the group tables.
        ' Each of the three tables has its own Try, so an existing PreglediGrupe does not stop
        ' PreglediOper and PreglediGrupePregledi.
        Try

            ' Groups take a caller-supplied integer key and a name that defaults to an empty
            ' string, in the same way as the report table.
            strSql = " CREATE TABLE [dbo].[PreglediGrupe]( " & _
                        "[IDGrupe] [int] NOT NULL, " & _
                        "[NazivGrupe] [nvarchar](200) NOT NULL, " & _
                        "CONSTRAINT [PK_PreglediGrupe_1] PRIMARY KEY CLUSTERED  " & _
                        "( " & _
                        "[IDGrupe] ASC " & _
                        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                        ") ON [PRIMARY]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' Like the report defaults, this runs only when the CREATE in the same Try succeeded.
            strSql = " ALTER TABLE [dbo].[PreglediGrupe] ADD  CONSTRAINT [DF_PreglediGrupe_NazivGrupe]  DEFAULT ('') FOR [NazivGrupe]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try

            ' Pairs an IDGrupe with an IDOper value. The composite key lets one IDGrupe appear
            ' with many IDOper values and the reverse, but rejects a repeated pair. IDOper is
            ' bigint while IDGrupe is int, so values beyond the int range fit only in IDOper.
            strSql = " CREATE TABLE [dbo].[PreglediOper]( " & _
                     "[IDGrupe] [int] NOT NULL, " & _
                     "[IDOper] [bigint] NOT NULL, " & _
                     "CONSTRAINT [PK_PreglediOper_1] PRIMARY KEY CLUSTERED " & _
                     "( " & _
                     "[IDGrupe] ASC, " & _
                     "[IDOper] ASC " & _
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                     ") ON [PRIMARY]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Pairs an IDGrupe with an IDPregleda, with no defaults and no foreign keys. The
            ' schema therefore never checks that either ID exists elsewhere, and the TRUNCATE in
            ' Pregledi leaves these pairs in place. Because Pregledi reinserts the same IDs, the
            ' stored pairs still name the same entries after a rebuild.
            strSql = " CREATE TABLE [dbo].[PreglediGrupePregledi]( " & _
                     "[IDGrupe] [int] NOT NULL, " & _
                     "[IDPregleda] [int] NOT NULL, " & _
                        "CONSTRAINT [PK_PreglediGrupePregledi] PRIMARY KEY CLUSTERED  " & _
                      "( " & _
                     "[IDGrupe] ASC, " & _
                     "[IDPregleda] ASC " & _
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                     ") ON [PRIMARY]"
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds DatumOdjaveProdaje to PovratG once. The IF NOT EXISTS guard turns a second run into a
    ''' no-op instead of a duplicate-column error.
    ''' </summary>
    Public Sub DatumOdjaveProdaje(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim myCommand As SqlCommand
        Dim strSql As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try


            ' Because the column is NOT NULL with a default, SQL Server fills every existing row
            ' with the default when the column is added. The integer 0 converts to the datetime
            ' base value, so those rows, and new rows that omit the column, hold that value rather
            ' than NULL. The guard matches on table name only, so the column in a PovratG under
            ' any schema counts as already present.
            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratG' AND COLUMN_NAME = 'DatumOdjaveProdaje') " & _
                       " ALTER TABLE PovratG ADD DatumOdjaveProdaje datetime NOT NULL DEFAULT ((0))"

            ' If PovratG does not exist, the ALTER fails and the Catch hides the error. A later
            ' run, after the table exists, adds the column.
            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Adds an int SmartCommStatus column with default 1 to nine tables, each behind its own IF NOT
    ''' EXISTS guard, so reruns skip tables that already have it. All nine share one Try: a missing
    ''' table makes its ALTER fail and skips every table after it in the list, while the tables
    ''' before it keep the column unless the caller rolls back. A later run picks up where the
    ''' failed one stopped, because finished tables are skipped.
    ''' </summary>
    Public Sub SmartCommStatus_2(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim myCommand As SqlCommand
        Dim strSql As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try


            ' Existing rows receive 1 when the column is added, and later inserts that omit it
            ' also get 1. The DEFAULT has no constraint name, so SQL Server generates one;
            ' dropping the column later requires looking up that generated name first.
            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE InventuraG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            ' From here on, each block differs only in the table name. To add a table, copy a
            ' block and change the name in both places: the guard and the ALTER.
            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'KalkulacijeProizvG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE KalkulacijeProizvG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpisG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE OtpisG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE OtpremnicaG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PonudaG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE PonudaG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            ' PovratG also receives DatumOdjaveProdaje from the routine above. The two routines
            ' touch different columns and can run in either order.
            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE PovratG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ProizvodnjaG' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE ProizvodnjaG ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRGlava' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE VPRGlava ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()

            ' MPRGlava is last, so a failure at any earlier table means this block is not reached
            ' in that run.
            strSql = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartCommStatus') " & _
                       " ALTER TABLE MPRGlava ADD SmartCommStatus int NOT NULL DEFAULT (1)"

            myCommand.CommandText = strSql
            myCommand.ExecuteNonQuery()


        Catch ex As Exception
        End Try


    End Sub



End Module
