' Replaces the contents of the two permission option tables with a fixed list of six groups and
' 524 options. A single SqlCommand is reused for four SQL steps, and only its CommandText changes
' between them: truncate the groups, truncate the options, insert the groups, insert the options.
' The Sub relies on two variables declared outside it. myConnection is the connection used, and
' the caller may replace it. mTransaction holds the transaction for the duration of the call. The
' caller has to open the connection before calling, and the groups have to be written before the
' options that refer to them.
Imports System.Data.SqlClient
''' <summary>
''' Holds the routine that resets the permission options table and its groups to a fixed list.
''' </summary>
Module modUpdate_opcijeSOSP
    ''' <summary>
    ''' Empties GrupeOpcija and OpcijeSOSP and refills them with the fixed lists below, all in one
    ''' transaction, so the tables end up either fully replaced or unchanged. Callers may pass the
    ''' connection to use. The connection must already be open, because BeginTransaction fails on a
    ''' closed one.
    ''' </summary>
    Sub OpcijeSOSP(Optional ByVal mConnection As SqlConnection = Nothing)
        ' Holds the SQL text for the step in progress. Each step assigns it before copying it into
        ' CommandText and executing it. When an exception reaches the Catch, it therefore still
        ' holds the text of the statement that was executing at that moment.
        Dim naredba As String = ""
        ' The command is built on whatever myConnection refers to before the optional replacement
        ' below. It is re-pointed after that replacement, so it always ends up on the same
        ' connection as the transaction. One command object serves all four statements. The
        ' timeout and transaction set on it once therefore apply to every ExecuteNonQuery call.
        Dim cmdCommand As New SqlCommand("", myConnection)

        ' A CommandTimeout of 0 means the command never times out. The large option insert, or a
        ' truncate waiting on locks held by other sessions, will wait as long as it takes instead
        ' of failing after the default 30 seconds.
        cmdCommand.CommandTimeout = 0
        ' A passed connection replaces the shared myConnection. That variable is declared outside
        ' this Sub, so the new value stays in effect after this call returns.
        If Not IsNothing(mConnection) Then myConnection = mConnection
        ' Rebinds the command after myConnection may have been swapped for the caller's
        ' connection. Without this line, the command would stay on the connection captured when it
        ' was created, while BeginTransaction below runs on the new one. SqlClient throws
        ' InvalidOperationException when a command's transaction belongs to a different connection
        ' than the command itself.
        cmdCommand.Connection = myConnection
        ' Keeps the unlimited timeout on the command once it is bound to its final connection. The
        ' same setting then covers all four executions below, including the large option insert.
        cmdCommand.CommandTimeout = 0

        ' ReadCommitted keeps other sessions from reading the emptied or half-filled tables until
        ' Commit, because the truncate and insert locks are held until then. mTransaction is
        ' shared outside this Sub and is set back to Nothing on both paths below.
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)

        ' A command on a connection with a pending local transaction must be given that
        ' transaction, or ExecuteNonQuery throws InvalidOperationException. Every statement below
        ' therefore runs inside mTransaction, and a rollback undoes the truncates as well as the
        ' inserts.
        cmdCommand.Transaction = mTransaction

        ' The Try starts only after BeginTransaction. If the transaction cannot be started, for
        ' example because the connection is not open, that exception goes straight to the caller
        ' and nothing below runs.
        Try

            'Ovdje ide sav sql programski kod koji se treba izvršiti

            naredba = "TRUNCATE TABLE GrupeOpcija"
            ' TRUNCATE in SQL Server is logged and can be rolled back inside a transaction, so the
            ' old groups come back if any later step fails. SQL Server refuses TRUNCATE on a table
            ' that a foreign key points at, so this step works only while no foreign key
            ' references GrupeOpcija. TRUNCATE also resets the identity seed of GrupeOpcija.
            cmdCommand.CommandText = naredba
            ' This is the first statement that changes data, and the first point where a failure
            ' passes into the Catch and its rollback. TRUNCATE takes a schema modification lock on
            ' GrupeOpcija, and that lock is held until Commit or Rollback. As a result, other
            ' sessions that touch the table in any way wait until this Sub finishes, not only
            ' sessions that read it.
            cmdCommand.ExecuteNonQuery()

            ' This table is emptied in the same transaction, so the options and their groups are
            ' always replaced together.
            naredba = "TRUNCATE TABLE OPCIJESOSP"
            ' Only the text changes on the reused command. The connection, the transaction and the
            ' zero timeout set above stay in force for this statement.
            cmdCommand.CommandText = naredba
            ' From here both tables are empty inside the uncommitted transaction, and any later
            ' failure restores both. If OpcijeSOSP has an identity column, its seed is reset as
            ' well. The option insert below writes IDOpcije explicitly without turning
            ' IDENTITY_INSERT on for OpcijeSOSP. That insert can only succeed while IDOpcije is
            ' not an identity column.
            cmdCommand.ExecuteNonQuery()

            ' IDENTITY_INSERT lets fixed values go into the identity column IDGrupe, so the group
            ' numbers are always 1 to 6 and never the next seed value. A session can have
            ' IDENTITY_INSERT on for only one table at a time, so it is turned off again in the
            ' same batch before the options insert runs.
            naredba = "SET IDENTITY_INSERT GrupeOpcija ON; " _
                    & "INSERT INTO GrupeOpcija (IDGrupe, NazivGrupe ) " _
                    & "select 1,'Matični podaci' union all " _
                    & "select 2,'Dokumenti' union all " _
                    & "select 3,'Pregledi' union all " _
                    & "select 4,'Alati' union all " _
                    & "select 5,'Trgovačka blagajna - kasa' union all " _
                    & "select 6,'Ugostiteljska blagajna - kasa'; " _
                    & "SET IDENTITY_INSERT GrupeOpcija OFF"
            ' The groups are inserted before the options, so every group number an option points
            ' at already exists when that option row is written.
            cmdCommand.CommandText = naredba
            ' Runs SET ON, the insert and SET OFF as one batch on the same session.
            ' IDENTITY_INSERT only affects the session that sets it, so running them together
            ' keeps it in effect for this insert. Turning it on requires the login to own
            ' GrupeOpcija or hold ALTER permission on it. When explicit values exceed the current
            ' identity value, SQL Server moves the current value up to the highest one inserted.
            ' With an increment of 1, the next group added without an explicit number therefore
            ' gets IDGrupe 7.
            cmdCommand.ExecuteNonQuery()

            ' One INSERT carries every option, numbered 1 to 524 with no gaps. The third value is
            ' the group number and must be one of the groups 1 to 6 inserted above. The list is
            ' not sorted by group: later options were added at the end with the next free number,
            ' whatever their group. For example, 259 to 263 are in group 2 and 264 is in group 6.
            ' A new option goes at the end as 525 with an existing group. Only the last SELECT has
            ' no trailing UNION ALL. Names may repeat across groups, as 200 and 219 both do, so
            ' the number is what tells options apart. A name containing a single quote has to be
            ' written with the quote doubled. A backslash, as in 328 to 330, is an ordinary
            ' character in T-SQL and is stored as written. If the table enforces a key on
            ' IDOpcije, a repeated number fails the whole statement, and the Catch then rolls back
            ' the truncates too.
            naredba = "INSERT INTO OpcijeSOSP (IDOpcije, NazivOpcijeOper, IDGrupeOpcija ) " _
                    & "SELECT  1,'Jedinične mjere - pregled',1 UNION ALL " _
                    & "SELECT  2,'Jedinične mjere - unos',1 UNION ALL " _
                    & "SELECT  3,'Jedinične mjere - promjena',1 UNION ALL " _
                    & "SELECT  4,'Grupe poreza na potrošnju - pregled',1 UNION ALL " _
                    & "SELECT  5,'Grupe poreza na potrošnju - unos',1 UNION ALL " _
                    & "SELECT  6,'Grupe poreza na potrošnju - promjena',1 UNION ALL " _
                    & "SELECT  7,'Porez na dodanu vrijednost - pregled',1 UNION ALL " _
                    & "SELECT  8,'Porez na dodanu vrijednost - unos',1 UNION ALL " _
                    & "SELECT  9,'Porez na dodanu vrijednost - promjena',1 UNION ALL " _
                    & "SELECT  10,'Mjesta troška, kase, porez na potrošnju, djelatnici - pregled',1 UNION ALL " _
                    & "SELECT  11,'Mjesta troška, kase, porez na potrošnju, djelatnici - unos',1 UNION ALL " _
                    & "SELECT  12,'Mjesta troška, kase, porez na potrošnju, djelatnici - promjena',1 UNION ALL " _
                    & "SELECT  13,'Odjeli - pregled',1 UNION ALL " _
                    & "SELECT  14,'Odjeli - unos',1 UNION ALL " _
                    & "SELECT  15,'Odjeli - promjena',1 UNION ALL " _
                    & "SELECT  16,'Adresar - pregled',1 UNION ALL " _
                    & "SELECT  17,'Adresar - unos',1 UNION ALL " _
                    & "SELECT  18,'Adresar - promjena',1 UNION ALL " _
                    & "SELECT  19,'Artikli trgovački - pregled',1 UNION ALL " _
                    & "SELECT  20,'Artikli trgovački - unos',1 UNION ALL " _
                    & "SELECT  21,'Artikli trgovački - promjena',1 UNION ALL " _
                    & "SELECT  22,'Artikli ugostiteljski - pregled',1 UNION ALL " _
                    & "SELECT  23,'Artikli ugostiteljski - unos',1 UNION ALL " _
                    & "SELECT  24,'Artikli ugostiteljski - promjena',1 UNION ALL " _
                    & "SELECT  25,'Normativi prodajni - pregled',1 UNION ALL " _
                    & "SELECT  26,'Normativi prodajni - unos',1 UNION ALL " _
                    & "SELECT  27,'Normativi prodajni - promjena',1 UNION ALL " _
                    & "SELECT  28,'Normativi proizvodni - pregled',1 UNION ALL " _
                    & "SELECT  29,'Normativi proizvodni - unos',1 UNION ALL " _
                    & "SELECT  30,'Normativi proizvodni - promjena',1 UNION ALL " _
                    & "SELECT  31,'Cjenik - pregled',1 UNION ALL " _
                    & "SELECT  32,'Cjenik - unos',1 UNION ALL " _
                    & "SELECT  33,'Cjenik - promjena',1 UNION ALL " _
                    & "SELECT  34,'Cjenik - kopiranje',1 UNION ALL " _
                    & "SELECT  35,'Vrste plaćanja - pregled',1 UNION ALL " _
                    & "SELECT  36,'Vrste plaćanja - unos',1 UNION ALL " _
                    & "SELECT  37,'Vrste plaćanja - promjena',1 UNION ALL " _
                    & "SELECT  38,'Opcije gastro artikala - pregled',1 UNION ALL " _
                    & "SELECT  39,'Opcije gastro artikala - unos',1 UNION ALL " _
                    & "SELECT  40,'Opcije gastro artikala - promjena',1 UNION ALL " _
                    & "SELECT  41,'Identifikatori - pregled',1 UNION ALL " _
                    & "SELECT  42,'Identifikatori - unos',1 UNION ALL " _
                    & "SELECT  43,'Identifikatori - promjena',1 UNION ALL " _
                    & "SELECT  44,'Brze tipke za Touch kasu - pregled',1 UNION ALL " _
                    & "SELECT  45,'Brze tipke za Touch kasu - unos',1 UNION ALL " _
                    & "SELECT  46,'Brze tipke za Touch kasu - promjena',1 UNION ALL " _
                    & "SELECT  47,'Favoriti - pregled',1 UNION ALL " _
                    & "SELECT  48,'Favoriti - unos',1 UNION ALL " _
                    & "SELECT  49,'Favoriti - promjena',1 UNION ALL " _
                    & "SELECT  50,'Menu designer - pregled',1 UNION ALL " _
                    & "SELECT  51,'Menu designer - unos',1 UNION ALL " _
                    & "SELECT  52,'Menu designer - promjena',1 UNION ALL " _
                    & "SELECT  53,'Kalkulacija - pregled',2 UNION ALL " _
                    & "SELECT  54,'Kalkulacija - unos',2 UNION ALL " _
                    & "SELECT  55,'Kalkulacija - promjena',2 UNION ALL " _
                    & "SELECT  56,'Kalkulacija - zaključenje',2 UNION ALL " _
                    & "SELECT  57,'Kalkulacija - storno',2 UNION ALL " _
                    & "SELECT  58,'Devizna kalkulacija - pregled',2 UNION ALL " _
                    & "SELECT  59,'Devizna kalkulacija - unos',2 UNION ALL " _
                    & "SELECT  60,'Devizna kalkulacija - promjena',2 UNION ALL " _
                    & "SELECT  61,'Devizna kalkulacija - zaključenje',2 UNION ALL " _
                    & "SELECT  62,'Devizna kalkulacija - storno',2 UNION ALL " _
                    & "SELECT  63,'Primka trgovačka - pregled',2 UNION ALL " _
                    & "SELECT  64,'Primka trgovačka - unos',2 UNION ALL " _
                    & "SELECT  65,'Primka trgovačka - promjena',2 UNION ALL " _
                    & "SELECT  66,'Primka trgovačka - zaključenje',2 UNION ALL " _
                    & "SELECT  67,'Primka trgovačka - storno',2 UNION ALL " _
                    & "SELECT  68,'Primka ugostiteljska - pregled',2 UNION ALL " _
                    & "SELECT  69,'Primka ugostiteljska - unos',2 UNION ALL " _
                    & "SELECT  70,'Primka ugostiteljska - promjena',2 UNION ALL " _
                    & "SELECT  71,'Primka ugostiteljska - zaključenje',2 UNION ALL " _
                    & "SELECT  72,'Primka ugostiteljska - storno',2 UNION ALL " _
                    & "SELECT  73,'Medjuskladišni ulaz trgovački - pregled',2 UNION ALL " _
                    & "SELECT  74,'Medjuskladišni ulaz trgovački - unos',2 UNION ALL " _
                    & "SELECT  75,'Medjuskladišni ulaz trgovački - promjena',2 UNION ALL " _
                    & "SELECT  76,'Medjuskladišni ulaz trgovački - zaključenje',2 UNION ALL " _
                    & "SELECT  77,'Medjuskladišni ulaz trgovački - storno',2 UNION ALL " _
                    & "SELECT  78,'Medjuskladišni ulaz ugostiteljski - pregled',2 UNION ALL " _
                    & "SELECT  79,'Medjuskladišni ulaz ugostiteljski - unos',2 UNION ALL " _
                    & "SELECT  80,'Medjuskladišni ulaz ugostiteljski - promjena',2 UNION ALL " _
                    & "SELECT  81,'Medjuskladišni ulaz ugostiteljski - zaključenje',2 UNION ALL " _
                    & "SELECT  82,'Medjuskladišni ulaz ugostiteljski - storno',2 UNION ALL " _
                    & "SELECT  83,'Medjuskladišni izlaz trgovački - pregled',2 UNION ALL " _
                    & "SELECT  84,'Medjuskladišni izlaz trgovački - unos',2 UNION ALL " _
                    & "SELECT  85,'Medjuskladišni izlaz trgovački - promjena',2 UNION ALL " _
                    & "SELECT  86,'Medjuskladišni izlaz trgovački - zaključenje',2 UNION ALL " _
                    & "SELECT  87,'Medjuskladišni izlaz trgovački - storno',2 UNION ALL " _
                    & "SELECT  88,'Medjuskladišni izlaz ugostiteljski - pregled',2 UNION ALL " _
                    & "SELECT  89,'Medjuskladišni izlaz ugostiteljski - unos',2 UNION ALL " _
                    & "SELECT  90,'Medjuskladišni izlaz ugostiteljski - promjena',2 UNION ALL " _
                    & "SELECT  91,'Medjuskladišni izlaz ugostiteljski - zaključenje',2 UNION ALL " _
                    & "SELECT  92,'Medjuskladišni izlaz ugostiteljski - storno',2 UNION ALL " _
                    & "SELECT  93,'Povrat trgovački - pregled',2 UNION ALL " _
                    & "SELECT  94,'Povrat trgovački - unos',2 UNION ALL " _
                    & "SELECT  95,'Povrat trgovački - promjena',2 UNION ALL " _
                    & "SELECT  96,'Povrat trgovački - zaključenje',2 UNION ALL " _
                    & "SELECT  97,'Povrat trgovački - storno',2 UNION ALL " _
                    & "SELECT  98,'Povrat ugostiteljski - pregled',2 UNION ALL " _
                    & "SELECT  99,'Povrat ugostiteljski - unos',2 UNION ALL " _
                    & "SELECT  100,'Povrat ugostiteljski - promjena',2 UNION ALL " _
                    & "SELECT  101,'Povrat ugostiteljski - zaključenje',2 UNION ALL " _
                    & "SELECT  102,'Povrat ugostiteljski - storno',2 UNION ALL " _
                    & "SELECT  103,'Otpis trgovački - pregled',2 UNION ALL " _
                    & "SELECT  104,'Otpis trgovački - unos',2 UNION ALL " _
                    & "SELECT  105,'Otpis trgovački - promjena',2 UNION ALL " _
                    & "SELECT  106,'Otpis trgovački - zaključenje',2 UNION ALL " _
                    & "SELECT  107,'Otpis trgovački - storno',2 UNION ALL " _
                    & "SELECT  108,'Otpis ugostiteljski - pregled',2 UNION ALL " _
                    & "SELECT  109,'Otpis ugostiteljski - unos',2 UNION ALL " _
                    & "SELECT  110,'Otpis ugostiteljski - promjena',2 UNION ALL " _
                    & "SELECT  111,'Otpis ugostiteljski - zaključenje',2 UNION ALL " _
                    & "SELECT  112,'Otpis ugostiteljski - storno',2 UNION ALL " _
                    & "SELECT  113,'Sastavnica trgovačka - pregled',2 UNION ALL " _
                    & "SELECT  114,'Sastavnica trgovačka - unos',2 UNION ALL " _
                    & "SELECT  115,'Sastavnica trgovačka - promjena',2 UNION ALL " _
                    & "SELECT  116,'Sastavnica trgovačka - zaključenje',2 UNION ALL " _
                    & "SELECT  117,'Sastavnica trgovačka - storno',2 UNION ALL " _
                    & "SELECT  118,'Sastavnica ugostiteljska - pregled',2 UNION ALL " _
                    & "SELECT  119,'Sastavnica ugostiteljska - unos',2 UNION ALL " _
                    & "SELECT  120,'Sastavnica ugostiteljska - promjena',2 UNION ALL " _
                    & "SELECT  121,'Sastavnica ugostiteljska - zaključenje',2 UNION ALL " _
                    & "SELECT  122,'Sastavnica ugostiteljska - storno',2 UNION ALL " _
                    & "SELECT  123,'Provjera ulaznih računa - pregled',2 UNION ALL " _
                    & "SELECT  124,'Provjera ulaznih računa - unos',2 UNION ALL " _
                    & "SELECT  125,'Provjera ulaznih računa - promjena',2 UNION ALL " _
                    & "SELECT  126,'Provjera ulaznih računa - zaključenje',2 UNION ALL " _
                    & "SELECT  127,'Provjera ulaznih računa - storno',2 UNION ALL " _
                    & "SELECT  128,'Zapisnik o promjeni cijena - pregled',2 UNION ALL " _
                    & "SELECT  129,'Zapisnik o promjeni cijena - unos',2 UNION ALL " _
                    & "SELECT  130,'Zapisnik o promjeni cijena - promjena',2 UNION ALL " _
                    & "SELECT  131,'Zapisnik o promjeni cijena - zaključenje',2 UNION ALL " _
                    & "SELECT  132,'Zapisnik o promjeni cijena - storno',2 UNION ALL " _
                    & "SELECT  133,'Inventura trgovačka - priprema',2 UNION ALL " _
                    & "SELECT  134,'Inventura trgovačka - pregled',2 UNION ALL " _
                    & "SELECT  135,'Inventura trgovačka - unos',2 UNION ALL " _
                    & "SELECT  136,'Inventura trgovačka - promjena',2 UNION ALL " _
                    & "SELECT  137,'Inventura trgovačka - zaključenje',2 UNION ALL " _
                    & "SELECT  138,'Inventura trgovačka - storno',2 UNION ALL " _
                    & "SELECT  139,'Inventura trgovačka - razlike na inventuri',2 UNION ALL " _
                    & "SELECT  140,'Inventura ugostiteljska - priprema',2 UNION ALL " _
                    & "SELECT  141,'Inventura ugostiteljska - pregled',2 UNION ALL " _
                    & "SELECT  142,'Inventura ugostiteljska - unos',2 UNION ALL " _
                    & "SELECT  143,'Inventura ugostiteljska - promjena',2 UNION ALL " _
                    & "SELECT  144,'Inventura ugostiteljska - zaključenje',2 UNION ALL " _
                    & "SELECT  145,'Inventura ugostiteljska - storno',2 UNION ALL " _
                    & "SELECT  146,'Inventura ugostiteljska - razlike na inventuri',2 UNION ALL " _
                    & "SELECT  147,'Usklađenje trgovina - pregled',2 UNION ALL " _
                    & "SELECT  148,'Usklađenje trgovina - unos',2 UNION ALL " _
                    & "SELECT  149,'Usklađenje trgovina - promjena',2 UNION ALL " _
                    & "SELECT  150,'Usklađenje trgovina - zaključenje',2 UNION ALL " _
                    & "SELECT  151,'Usklađenje trgovina - storno',2 UNION ALL " _
                    & "SELECT  152,'Usklađenje ugostiteljstvo - pregled',2 UNION ALL " _
                    & "SELECT  153,'Usklađenje ugostiteljstvo - unos',2 UNION ALL " _
                    & "SELECT  154,'Usklađenje ugostiteljstvo - promjena',2 UNION ALL " _
                    & "SELECT  155,'Usklađenje ugostiteljstvo - zaključenje',2 UNION ALL " _
                    & "SELECT  156,'Usklađenje ugostiteljstvo - storno',2 UNION ALL " _
                    & "SELECT  157,'Knjiga popisa - pregled',3 UNION ALL " _
                    & "SELECT  158,'Skladišna kartica - pregled',3 UNION ALL " _
                    & "SELECT  159,'Skladišna kartica - ažuriranje zalihe za odabrani artikl',3 UNION ALL " _
                    & "SELECT  160,'Stanje zaliha',3 UNION ALL " _
                    & "SELECT  161,'Financijski pregled realizacije po vrstama plaćanja',3 UNION ALL " _
                    & "SELECT  162,'Financijski pregled prodaje',3 UNION ALL " _
                    & "SELECT  163,'Financijski pregled zaliha',3 UNION ALL " _
                    & "SELECT  164,'Financijski pregled dokumenata',3 UNION ALL " _
                    & "SELECT  165,'Kalkulacije po dobavljaču',3 UNION ALL " _
                    & "SELECT  166,'Kalkulacije po artiklima',3 UNION ALL " _
                    & "SELECT  167,'Pregled aktualnih podataka artikla',3 UNION ALL " _
                    & "SELECT  168,'Rekapitulacija dokumenata',3 UNION ALL " _
                    & "SELECT  169,'Pregled primke - ulazni računi',3 UNION ALL " _
                    & "SELECT  170,'Pregled izdanih računa',3 UNION ALL " _
                    & "SELECT  171,'Pregled izdanih računa - kopija',3 UNION ALL " _
                    & "SELECT  172,'Pregled izdanih računa - rekapitulacija računa',3 UNION ALL " _
                    & "SELECT  173,'Pregled izdanih računa - R1',3 UNION ALL " _
                    & "SELECT  174,'Pregled virmanskih računa',3 UNION ALL " _
                    & "SELECT  175,'Pregled virmanskih računa - fakturiranje',3 UNION ALL " _
                    & "SELECT  176,'Robno materijalni pregled prodaje',3 UNION ALL " _
                    & "SELECT  177,'Usporedni pregled prodaje',3 UNION ALL " _
                    & "SELECT  178,'Pregled poreza na potrošnju',3 UNION ALL " _
                    & "SELECT  179,'Pregled za vanjsko knjiženje',3 UNION ALL " _
                    & "SELECT  180,'Pregled ostvarene razlike u cijeni',3 UNION ALL " _
                    & "SELECT  181,'Pregled obračuna s blagajne',3 UNION ALL " _
                    & "SELECT  182,'Pregled konzumacija',3 UNION ALL " _
                    & "SELECT  183,'Pregled normativa',3 UNION ALL " _
                    & "SELECT  184,'Ispis cjenika',3 UNION ALL " _
                    & "SELECT  185,'Pregled normativa i artikala',3 UNION ALL " _
                    & "SELECT  186,'Ispis deklaracija iz kalkulacije',4 UNION ALL " _
                    & "SELECT  187,'Ispis deklaracija iz kalkulacije sa odabirom broja komada',4 UNION ALL " _
                    & "SELECT  188,'Ispis deklaracija iz cjenika',4 UNION ALL " _
                    & "SELECT  189,'Ispis deklaracija iz zapisnika',4 UNION ALL " _
                    & "SELECT  190,'Spajanje artikala i kalkulacija - pregled',4 UNION ALL " _
                    & "SELECT  191,'Spajanje artikala i kalkulacija - spajanje',4 UNION ALL " _
                    & "SELECT  192,'Prijenos podataka u vage',4 UNION ALL " _
                    & "SELECT  193,'Ažuriranje NC i zaliha',4 UNION ALL " _
                    & "SELECT  194,'Ažuriranje knjige popisa',4 UNION ALL " _
                    & "SELECT  195,'Slanje podataka prema udaljenim lokacijama',4 UNION ALL " _
                    & "SELECT  196,'Priprema kalkulacija uslijed promjene porezne stope',4 UNION ALL " _
                    & "SELECT  197,'Otvaranje dana',4 UNION ALL " _
                    & "SELECT  198,'Zatvaranje dana',4 UNION ALL " _
                    & "SELECT  199,'Unos pologa',5 UNION ALL " _
                    & "SELECT  200,'Ulazak u prodaju',5 UNION ALL " _
                    & "SELECT  201,'Prodaja - brisanje stavke',5 UNION ALL " _
                    & "SELECT  202,'Naplata - R1',5 UNION ALL " _
                    & "SELECT  203,'Prodaja - brisanje računa',5 UNION ALL " _
                    & "SELECT  204,'Otvaranje ladice',5 UNION ALL " _
                    & "SELECT  205,'Naplata',5 UNION ALL " _
                    & "SELECT  206,'Naplata - virman',5 UNION ALL " _
                    & "SELECT  207,'Naplata - reprezentacija',5 UNION ALL " _
                    & "SELECT  208,'Naplata - hotel',5 UNION ALL " _
                    & "SELECT  209,'Naplata - pansionska prehrana',5 UNION ALL " _
                    & "SELECT  210,'Ulazak u obračune',5 UNION ALL " _
                    & "SELECT  211,'Međuobračun',5 UNION ALL " _
                    & "SELECT  212,'Konačni obračun',5 UNION ALL " _
                    & "SELECT  213,'Pregled starih računa',5 UNION ALL " _
                    & "SELECT  214,'Promjena plaćanja',5 UNION ALL " _
                    & "SELECT  215,'Kopija računa',5 UNION ALL " _
                    & "SELECT  216,'Naknadni R1 / R2',5 UNION ALL " _
                    & "SELECT  217,'Unos inventure',5 UNION ALL " _
                    & "SELECT  218,'Kreiranje nove inventurne liste',5 UNION ALL " _
                    & "SELECT  219,'Ulazak u prodaju',6 UNION ALL " _
                    & "SELECT  220,'Otvaranje ladice',6 UNION ALL " _
                    & "SELECT  221,'Premještaj na drugi stol',6 UNION ALL " _
                    & "SELECT  222,'Kopija narudžbe',6 UNION ALL " _
                    & "SELECT  223,'Predaj stol drugom blagajniku',6 UNION ALL " _
                    & "SELECT  224,'Unos broja stolca',6 UNION ALL " _
                    & "SELECT  225,'Brisanje stavke na računu',6 UNION ALL " _
                    & "SELECT  226,'Naplata',6 UNION ALL " _
                    & "SELECT  227,'Naplata - R1',6 UNION ALL " _
                    & "SELECT  228,'Naplata - Loyalty card',6 UNION ALL " _
                    & "SELECT  229,'Naplata - virman',6 UNION ALL " _
                    & "SELECT  230,'Naplata - reprezentacija',6 UNION ALL " _
                    & "SELECT  231,'Naplata - hotel',6 UNION ALL " _
                    & "SELECT  232,'Naplata - pansionska prehrana',6 UNION ALL " _
                    & "SELECT  233,'Pregled nezaključenih računa',6 UNION ALL " _
                    & "SELECT  234,'Naknadni storno računa',6 UNION ALL " _
                    & "SELECT  235,'Kopija računa',6 UNION ALL " _
                    & "SELECT  236,'Naknadni R1 / R2',6 UNION ALL " _
                    & "SELECT  237,'Naknadna promjena plaćanja',6 UNION ALL " _
                    & "SELECT  238,'Obračun blagajnika',6 UNION ALL " _
                    & "SELECT  239,'Pregled otvorenih stolova',6 UNION ALL " _
                    & "SELECT  240,'Favoriti - pregled',6 UNION ALL " _
                    & "SELECT  241,'Favoriti - unos',6 UNION ALL " _
                    & "SELECT  242,'Favoriti - promjena',6 UNION ALL " _
                    & "SELECT  243,'Brze tipke - pregled',6 UNION ALL " _
                    & "SELECT  244,'Brze tipke - unos',6 UNION ALL " _
                    & "SELECT  245,'Brze tipke - promjena',6 UNION ALL " _
                    & "SELECT  246,'Otključavanje blagajnika',6 UNION ALL " _
                    & "SELECT  247,'Vrste plaćanja - pregled',6 UNION ALL " _
                    & "SELECT  248,'Vrste plaćanja - unos',6 UNION ALL " _
                    & "SELECT  249,'Vrste plaćanja - promjena',6 UNION ALL " _
                    & "SELECT  250,'Međuobračun',6 UNION ALL " _
                    & "SELECT  251,'Periodični obračun',6 UNION ALL " _
                    & "SELECT  252,'Obračun blagajne',6 UNION ALL " _
                    & "SELECT  253,'Kontrolna traka',6 UNION ALL " _
                    & "SELECT  254,'Otvaranje dana',6 UNION ALL " _
                    & "SELECT  255,'Zatvaranje dana',6 UNION ALL " _
                    & "SELECT  256,'Administracija - postavke rada blagajne',6 UNION ALL " _
                    & "SELECT  257,'Pregled svih računa',6 UNION ALL " _
                    & "SELECT  258,'Pregled svih stolova',6 UNION ALL " _
                    & "SELECT  259,'VP Računi - pregled',2 UNION ALL " _
                    & "SELECT  260,'VP Računi - unos',2 UNION ALL " _
                    & "SELECT  261,'VP Računi - promjena',2 UNION ALL " _
                    & "SELECT  262,'VP Računi - zaključenje',2 UNION ALL " _
                    & "SELECT  263,'VP Računi - storno',2 UNION ALL " _
                    & "SELECT  264,'Unos dostave',6 UNION ALL " _
                    & "SELECT  265,'Otključavanje trgovačke primke',2 UNION ALL " _
                    & "SELECT  266,'Otključavanje ugostiteljske primke',2 UNION ALL " _
                    & "SELECT  267,'Zaključavanje poslovanja za određeni period',4 UNION ALL " _
                    & "SELECT  268,'Prikaz ukupnog iznosa kod mojih računa',6 UNION ALL " _
                    & "SELECT  269,'Otključavanje trgovačkog povrata',2 UNION ALL " _
                    & "SELECT  270,'Otključavanje ugostiteljskog povrata',2 UNION ALL " _
                    & "SELECT  271,'Kreiranje HAPPY HOUR opcija',4 UNION ALL " _
                    & "SELECT  272,'Akcije artikala',4 UNION ALL " _
                    & "SELECT  273,'Unos virmanskog kupca',6 UNION ALL " _
                    & "SELECT  274,'Info poruke',4 UNION ALL " _
                    & "SELECT  275,'Dozvoljen ulazak na tuđi stol',6 UNION ALL " _
                    & "SELECT  276,'Unos kartica reprezentacije',1 UNION ALL " _
                    & "SELECT  277,'Aktiviranje HAPPY HOUR opcija',4 UNION ALL " _
                    & "SELECT  278,'Slanje HAPPY HOUR opcija',4 UNION ALL " _
                    & "SELECT  279,'Kreiranje rezervacija',4 UNION ALL " _
                    & "SELECT  280,'Slanje rezervacija E-mail-om',4 UNION ALL " _
                    & "SELECT  281,'Brisanje rezervacije',4 UNION ALL " _
                    & "SELECT  282,'Unos tečaja',4 UNION ALL " _
                    & "SELECT  283,'Obračun smjene',6 UNION ALL " _
                    & "SELECT  284,'Otvaranje dana',5 UNION ALL " _
                    & "SELECT  285,'Zatvaranje dana',5 UNION ALL " _
                    & "SELECT  286,'Stanje skladišta',3 UNION ALL " _
                    & "SELECT  287,'Pregled otvorenih stolova',3 UNION ALL " _
                    & "SELECT  288,'Pregled neaktivnih artikala',3 UNION ALL " _
                    & "SELECT  289,'Predefinirane poruke',4 UNION ALL " _
                    & "SELECT  290,'Financijski pregled po smjenama',3 UNION ALL " _
                    & "SELECT  291,'Vraćanje cjenika iz arhive',4 UNION ALL " _
                    & "SELECT  292,'Pregled popusta za period',3 UNION ALL " _
                    & "SELECT  293,'Pregled starih računa',6 UNION ALL " _
                    & "SELECT  294,'Pregled broja računa u periodu',3 UNION ALL " _
                    & "SELECT  295,'Storno računa',3 UNION ALL " _
                    & "SELECT  296,'Otključavanje trgovačke inventure',2 UNION ALL " _
                    & "SELECT  297,'Otključavanje ugostiteljske inventure',2 UNION ALL " _
                    & "SELECT  298,'Pregled prodaje po danima',3 UNION ALL " _
                    & "SELECT  299,'Pregled nabave po artiklima',3 UNION ALL " _
                    & "SELECT  300,'Pregled storno računa',3 UNION ALL " _
                    & "SELECT  301,'Naknadna izmjena predračuna',6 UNION ALL " _
                    & "SELECT  302,'Dozvoljen popust',6 UNION ALL " _
                    & "SELECT  303,'Export - import CENT',6 UNION ALL " _
                    & "SELECT  304,'Promet po plaćanjima',6 UNION ALL " _
                    & "SELECT  305,'Promet po blagajnicima',6 UNION ALL " _
                    & "SELECT  306,'Promet po dostavljačima',6 UNION ALL " _
                    & "SELECT  307,'Promet po plaćanjima ( uvid u plaćanja svih blagajnika )',6 UNION ALL " _
                    & "SELECT  308,'Promet po blagajnicima ( uvid u promet svih blagajnika )',6 UNION ALL " _
                    & "SELECT  309,'Premještaj kod parkinga',6 UNION ALL " _
                    & "SELECT  310,'Otvorena cijena',6 UNION ALL " _
                    & "SELECT  311,'Pregled prodanih artikala',6 UNION ALL " _
                    & "SELECT  312,'Pregled storno stavki',6 UNION ALL " _
                    & "SELECT  313,'Direktna komunikacija',4 UNION ALL " _
                    & "SELECT  314,'Izdavanje bonova ( bon kao narudžba )',6 UNION ALL " _
                    & "SELECT  315,'Slobodni unos NC (Povrat - ugostiteljski)',2 UNION ALL " _
                    & "SELECT  316,'Slobodni unos NC (Povrat - trgovački)',2 UNION ALL " _
                    & "SELECT  317,'Slobodni unos NC (Otpis - ugostiteljski)',2 UNION ALL " _
                    & "SELECT  318,'Slobodni unos NC (Otpis - trgovački)',2 UNION ALL " _
                    & "SELECT  319,'Dozvoljeno kreiranje odjave konsignacijske prodaje',2 UNION ALL " _
                    & "SELECT  320,'Dozvoljeno kreiranje konsignacijskog povrata',2 UNION ALL " _
                    & "SELECT  321,'Dozvoljeno brisanje trgovačkih artikala',1 UNION ALL " _
                    & "SELECT  322,'Dozvoljeno brisanje ugostiteljskih artikala',1 UNION ALL " _
                    & "SELECT  323,'Pregled prodanih artikala za period',6 UNION ALL " _
                    & "SELECT  324,'Otključavanje ugostiteljske sastavnice',2 UNION ALL " _
                    & "SELECT  325,'Pregled prodanih artikala',5 UNION ALL " _
                    & "SELECT  326,'Pregled prodanih artikala za period',5 UNION ALL " _
                    & "SELECT  327,'SmartTable - kreiranje grafičkog prikaza stolova',6 UNION ALL " _
                    & "SELECT  328,'Pregled \ Ispis artikala u sustavu',6 UNION ALL " _
                    & "SELECT  329,'Pregled \ Ispis knjige prometa i zaključnog stanja',6 UNION ALL " _
                    & "SELECT  330,'Robno \ ulaz - izlaz robe \ pregled zalihe',6 UNION ALL " _
                    & "SELECT  331,'TRAINING MODE',6 UNION ALL " _
                    & "SELECT  332,'Matični podaci',6 UNION ALL " _
                    & "SELECT  333,'Backup DB',6 UNION ALL " _
                    & "SELECT  334,'Definiranje profila pregleda',3 UNION ALL " _
                    & "SELECT  335,'Ispis Otvorenih stolova',6 UNION ALL " _
                    & "SELECT  336,'Unos pologa',6 UNION ALL " _
                    & "SELECT  337,'Fiskalizacija blagajne',6 UNION ALL " _
                    & "SELECT  338,'Dozvoli djelatniku rad nakon radnog vremena',6 UNION ALL " _
                    & "SELECT  339,'Dozvoli djelatniku rad unutar sati odmora',6 UNION ALL " _
                    & "SELECT  340,'Zaduženje šanka - pregled',2 UNION ALL " _
                    & "SELECT  341,'Zaduženje šanka - unos',2 UNION ALL " _
                    & "SELECT  342,'Zaduženje šanka - promjena',2 UNION ALL " _
                    & "SELECT  343,'Zaduženje šanka - zaključenje',2 UNION ALL " _
                    & "SELECT  344,'Zaduženje šanka - storno',2 UNION ALL " _
                    & "SELECT  345,'Kontrola računa',6 UNION ALL " _
                    & "SELECT  346,'Ispis ponude',6 UNION ALL " _
                    & "SELECT  347,'Pregled zaključenih računa',5 UNION ALL " _
                    & "SELECT  348,'Naknadni storno računa',5 UNION ALL " _
                    & "SELECT  349,'Naknadna promjena plaćanja',5 UNION ALL " _
                    & "SELECT  350,'Inventura šanka',6 UNION ALL " _
                    & "SELECT  351,'Naknadna promjena kupca na računu - pregled računa',2 UNION ALL " _
                    & "SELECT  352,'Ulaz - izlaz ambalaže - pregled',2 UNION ALL " _
                    & "SELECT  353,'Ulaz - izlaz ambalaže - unos',2 UNION ALL " _
                    & "SELECT  354,'Ulaz - izlaz ambalaže - promjena',2 UNION ALL " _
                    & "SELECT  355,'Ulaz - izlaz ambalaže - zaključenje',2 UNION ALL " _
                    & "SELECT  356,'Ulaz - izlaz ambalaže - storno',2 UNION ALL " _
                    & "SELECT  357,'Ulaz - izlaz ambalaže - otključavanje',2 UNION ALL " _
                    & "SELECT  358,'Evidencija radnog vremena - pregled',3 UNION ALL " _
                    & "SELECT  359,'VIP stolovi',6 UNION ALL " _
                    & "SELECT  360,'Uskladi šankove',4 UNION ALL " _
                    & "SELECT  361,'Nedozvoljena naplata na tuđem stolu',6 UNION ALL " _
                    & "SELECT  362,'Kase opcija',1 UNION ALL " _
                    & "SELECT  363,'Prijava radnog vremena na poreznu upravu',4 UNION ALL " _
                    & "SELECT  364,'Osnovni podaci korisnika',4 UNION ALL " _
                    & "SELECT  365,'Ažuriranje matičnih podataka u druge države',4 UNION ALL " _
                    & "SELECT  366,'Kreiranje isporuke',2 UNION ALL " _
                    & "SELECT  367,'Zaključenje isporuke',2 UNION ALL " _
                    & "SELECT  368,'Storno isporuke',2 UNION ALL " _
                    & "SELECT  369,'Brisanje isporuke',2 UNION ALL " _
                    & "SELECT  370,'Export podataka za SLO poreznu upravu',5 UNION ALL " _
                    & "SELECT  371,'Administracija E-mail adresa',6 UNION ALL " _
                    & "SELECT  372,'Razlozi storno računa na blagajni',1 UNION ALL " _
                    & "SELECT  373,'Slanje pregleda na e-mail',3 UNION ALL " _
                    & "SELECT  374,'Usporedba i SYNC podataka',4 UNION ALL " _
                    & "SELECT  375,'Kreiranje narudžbe',2 UNION ALL " _
                    & "SELECT  376,'Dozvoljena narudžba u minus',6 UNION ALL " _
                    & "SELECT  377,'Dozvoljen unos naziva stolova',6 UNION ALL " _
                    & "SELECT  378,'Dozvoljen prikaz ukupnog iznosa otvorenih stolova - plan stolova',6 UNION ALL " _
                    & "SELECT  379,'Dozvoljeno vraćanje računa na stol',6 UNION ALL " _
                    & "SELECT  380,'Pregled svih otvorenih dostava',6 UNION ALL " _
                    & "SELECT  381,'Orderman - postavke printera',6 UNION ALL " _
                    & "SELECT  382,'Ažuriraj matične podatke s centralnom bazom',6 UNION ALL " _
                    & "SELECT  383,'Pregled AZBAR prometa',6 UNION ALL " _
                    & "SELECT  384,'Izdatnica - pregled',2 UNION ALL " _
                    & "SELECT  385,'Izdatnica - unos',2 UNION ALL " _
                    & "SELECT  386,'Izdatnica - promjena',2 UNION ALL " _
                    & "SELECT  387,'Izdatnica - zaključenje',2 UNION ALL " _
                    & "SELECT  388,'Izdatnica - storno',2 UNION ALL " _
                    & "SELECT  389,'Adresar dostava - pregled',1 UNION ALL " _
                    & "SELECT  390,'Adresar dostava - unos',1 UNION ALL " _
                    & "SELECT  391,'Adresar dostava - promjena',1 UNION ALL " _
                    & "SELECT  392,'PDV oslobođenja - pregled',1 UNION ALL " _
                    & "SELECT  393,'PDV oslobođenja - unos',1 UNION ALL " _
                    & "SELECT  394,'PDV oslobođenja - promjena',1 UNION ALL " _
                    & "SELECT  395,'Proizvodna kalkulacija - pregled',2 UNION ALL " _
                    & "SELECT  396,'Proizvodna kalkulacija - unos',2 UNION ALL " _
                    & "SELECT  397,'Proizvodna kalkulacija - promjena',2 UNION ALL " _
                    & "SELECT  398,'Proizvodna kalkulacija - zaključenje',2 UNION ALL " _
                    & "SELECT  399,'Proizvodna kalkulacija - storno',2 UNION ALL " _
                    & "SELECT  400,'Ponude UGO - pregled',2 UNION ALL " _
                    & "SELECT  401,'Ponude UGO - unos',2 UNION ALL " _
                    & "SELECT  402,'Ponude UGO - promjena',2 UNION ALL " _
                    & "SELECT  403,'Ponude UGO - zaključenje',2 UNION ALL " _
                    & "SELECT  404,'Ponude UGO - storno',2 UNION ALL " _
                    & "SELECT  405,'Ponude TRG - pregled',2 UNION ALL " _
                    & "SELECT  406,'Ponude TRG - unos',2 UNION ALL " _
                    & "SELECT  407,'Ponude TRG - promjena',2 UNION ALL " _
                    & "SELECT  408,'Ponude TRG - zaključenje',2 UNION ALL " _
                    & "SELECT  409,'Ponude TRG - storno',2 UNION ALL " _
                    & "SELECT  410,'Otpremnice TRG - pregled',2 UNION ALL " _
                    & "SELECT  411,'Otpremnice TRG - unos',2 UNION ALL " _
                    & "SELECT  412,'Otpremnice TRG - promjena',2 UNION ALL " _
                    & "SELECT  413,'Otpremnice TRG - zaključenje',2 UNION ALL " _
                    & "SELECT  414,'Otpremnice TRG - storno',2 UNION ALL " _
                    & "SELECT  415,'Otpremnice UGO - pregled',2 UNION ALL " _
                    & "SELECT  416,'Otpremnice UGO - unos',2 UNION ALL " _
                    & "SELECT  417,'Otpremnice UGO - promjena',2 UNION ALL " _
                    & "SELECT  418,'Otpremnice UGO - zaključenje',2 UNION ALL " _
                    & "SELECT  419,'Otpremnice UGO - storno',2 UNION ALL " _
                    & "SELECT  420,'Inventura UGO - ispis liste',2 UNION ALL " _
                    & "SELECT  421,'Inventura TRG - ispis liste',2 UNION ALL " _
                    & "SELECT  422,'Stanje šankova',2 UNION ALL " _
                    & "SELECT  423,'Stanje šankova - zbirno',2 UNION ALL " _
                    & "SELECT  424,'Brzi odjeli - zbirno',4 UNION ALL " _
                    & "SELECT  425,'Otvaranje stolova',4 UNION ALL " _
                    & "SELECT  426,'Grafički prikaz stolova',4 UNION ALL " _
                    & "SELECT  427,'Menu designer - priprema',1 UNION ALL " _
                    & "SELECT  428,'Transformacija artikla pri promjeni MT',4 UNION ALL " _
                    & "SELECT  429,'Dnevna ponuda',1 UNION ALL " _
                    & "SELECT  430,'Orderman - prijava terminala',4 UNION ALL " _
                    & "SELECT  431,'Orderman - menu card',4 UNION ALL " _
                    & "SELECT  432,'Sortiranje artikala i odjela',4 UNION ALL " _
                    & "SELECT  433,'Export podataka - 4D WAND',4 UNION ALL " _
                    & "SELECT  434,'Export podataka - BBM',4 UNION ALL " _
                    & "SELECT  435,'Export podataka - Boltano',4 UNION ALL " _
                    & "SELECT  436,'Export podataka - Nielsen',4 UNION ALL " _
                    & "SELECT  437,'Export podataka - QiQo',4 UNION ALL " _
                    & "SELECT  438,'Export podataka - Ritam',4 UNION ALL " _
                    & "SELECT  439,'Export podataka - Synesis',4 UNION ALL " _
                    & "SELECT  440,'Definicija sheme knjiženja',4 UNION ALL " _
                    & "SELECT  441,'Pregled dokumenata VK',4 UNION ALL " _
                    & "SELECT  442,'ONE CLICK pregled',3 UNION ALL " _
                    & "SELECT  443,'Ažuriranje normativa za prodanu robu',4 UNION ALL " _
                    & "SELECT  444,'Kontrola i ispravak normativa',4 UNION ALL " _
                    & "SELECT  445,'Ažuriranje zapisnika o promijeni cijena',4 UNION ALL " _
                    & "SELECT  446,'Ažuriranje knjige IRA',4 UNION ALL " _
                    & "SELECT  447,'Kreiranje početnog stanja',4 UNION ALL " _
                    & "SELECT  448,'Unos ulaznih računa',4 UNION ALL " _
                    & "SELECT  449,'Backup baze podataka',4 UNION ALL " _
                    & "SELECT  450,'Pregled Log-a',4 UNION ALL " _
                    & "SELECT  451,'Opcije SmartOFFICE',4 UNION ALL " _
                    & "SELECT  452,'Adresar evidencijski',1 UNION ALL " _
                    & "SELECT  453,'Šankovi - usklađenje',1 UNION ALL " _
                    & "SELECT  454,'Inventurna lista bez pripreme',2 UNION ALL " _
                    & "SELECT  455,'Pregled ulaza robe',3 UNION ALL " _
                    & "SELECT  456,'Nabava po dobavljaču i artiklu',3 UNION ALL " _
                    & "SELECT  457,'Ulaz - izlaz ambalaže',3 UNION ALL " _
                    & "SELECT  458,'Rekapitulacija poreza po vrstama plaćanja',3 UNION ALL " _
                    & "SELECT  459,'Promet po naplatnim mjestima',3 UNION ALL " _
                    & "SELECT  460,'Pregled prodaje - zaključene',3 UNION ALL " _
                    & "SELECT  461,'Nabava artikla (robno-financijski)',3 UNION ALL " _
                    & "SELECT  462,'Promet po mjestima troška',3 UNION ALL " _
                    & "SELECT  463,'Prodaja artikla po vrsti plaćanja',3 UNION ALL " _
                    & "SELECT  464,'Pregled prodaje (detaljno)',3 UNION ALL " _
                    & "SELECT  465,'Pregled R1 računa',3 UNION ALL " _
                    & "SELECT  466,'Pregled storno računa',3 UNION ALL " _
                    & "SELECT  467,'Broj izdanih računa po grupi artikala',3 UNION ALL " _
                    & "SELECT  468,'Računi - vremenski',3 UNION ALL " _
                    & "SELECT  469,'Specifikacija izdanih računa',3 UNION ALL " _
                    & "SELECT  470,'Knjiga prometa i zaključno stanje',3 UNION ALL " _
                    & "SELECT  471,'Međuskladišni izlazi bez ulaza',3 UNION ALL " _
                    & "SELECT  472,'URE, IRE i kartice partnera',3 UNION ALL " _
                    & "SELECT  473,'Slijedivost zaprimanja robe',3 UNION ALL " _
                    & "SELECT  474,'Proizvodne kalkulacije',2 UNION ALL " _
                    & "SELECT  475,'Stanje zaliha',3 UNION ALL " _
                    & "SELECT  476,'Stanje zaliha bez nabavnih cijena',3 UNION ALL " _
                    & "SELECT  477,'Zalihe na udaljenim mjestima troška',3 UNION ALL " _
                    & "SELECT  478,'Robno-financijski pregled zaliha',3 UNION ALL " _
                    & "SELECT  479,'Usporedni pregled utroška po mjestima troška',3 UNION ALL " _
                    & "SELECT  480,'Pregled usklađenja zaliha',3 UNION ALL " _
                    & "SELECT  481,'Prvi i maksimalni odlazak u minus',3 UNION ALL " _
                    & "SELECT  482,'Evidencija radnog vremena',3 UNION ALL " _
                    & "SELECT  483,'Realizacija po operaterima',3 UNION ALL " _
                    & "SELECT  484,'Pregled narudžbi',3 UNION ALL " _
                    & "SELECT  485,'Minimalne količine',3 UNION ALL " _
                    & "SELECT  486,'Korištenje reprezentacije',3 UNION ALL " _
                    & "SELECT  487,'Loyalty kartice',3 UNION ALL " _
                    & "SELECT  488,'Usporedni pregled cijena po mjestima troška',3 UNION ALL " _
                    & "SELECT  489,'Subvencionirana prehrana',3 UNION ALL " _
                    & "SELECT  490,'Promet JUTRO/DAN/NOĆ',3 UNION ALL " _
                    & "SELECT  491,'Prodaja grupe artikala u odnosu na promet',3 UNION ALL " _
                    & "SELECT  492,'Proizvedeni i utrošeni artikli',3 UNION ALL " _
                    & "SELECT  493,'Proizvedeni artikli sa stanjem',3 UNION ALL " _
                    & "SELECT  494,'Prodaja Menu artikala',3 UNION ALL " _
                    & "SELECT  495,'Statistika artikla',3 UNION ALL " _
                    & "SELECT  496,'Prodaja MT/godina/mjesec',3 UNION ALL " _
                    & "SELECT  497,'Prometi po kupcima',3 UNION ALL " _
                    & "SELECT  498,'Pregled prodaje po satima',3 UNION ALL " _
                    & "SELECT  499,'Grafički prikaz prodaje po satima',3 UNION ALL " _
                    & "SELECT  500,'Pregled prodaje - nezaključene',3 UNION ALL " _
                    & "SELECT  501,'Neprodani artikli',3 UNION ALL " _
                    & "SELECT  502,'Artikli - brzi unos',1 UNION ALL " _
                    & "SELECT  503,'Pregled UGO artikala bez normativa',3 UNION ALL " _
                    & "SELECT  504,'Loyalty - definiranje kartica',1 UNION ALL " _
                    & "SELECT  505,'Loyalty - postavke bodovanje',1 UNION ALL " _
                    & "SELECT  506,'Loyalty - artikli',1 UNION ALL " _
                    & "SELECT  507,'Loyalty - kopiranje kartica',1 UNION ALL " _
                    & "SELECT  508,'Kalo - pregled',2 UNION ALL " _
                    & "SELECT  509,'Kalo - unos',2 UNION ALL " _
                    & "SELECT  510,'Kalo - promjena',2 UNION ALL " _
                    & "SELECT  511,'Kalo - zaključenje',2 UNION ALL " _
                    & "SELECT  512,'Kalo - storno',2 UNION ALL " _
                    & "SELECT  513,'Ispis ponude više puta',6  UNION ALL " _
                    & "SELECT  514,'Realizacija po identifikatorima',3  UNION ALL " _
                    & "SELECT  515,'Spajanje artikala',3 UNION ALL " _
                    & "SELECT  516,'Dostavljači',1 UNION ALL " _
                    & "SELECT  517,'BH Knjiga šanka',3 UNION ALL " _
                    & "SELECT  518,'BH Kalkulacija hrane',3 UNION ALL " _
                    & "SELECT  519,'Stanje zaliha (Trgovina)', 3 UNION ALL " _
                    & "SELECT  520,'Uvoz studentske prehrane ', 4 UNION ALL " _
                    & "SELECT  521,'Knjiga prometa - ugostiteljstvo ', 3 UNION ALL " _
                    & "SELECT  522,'Pregled prodaje po odjelima (grupama artikla) ', 3 UNION ALL " _
                    & "SELECT  523,'Konzumacija osoblja ', 3 UNION ALL " _
                    & "SELECT  524,'Prebačaj na VIP stol', 6 "

            ' The whole option list goes to the server as one batch and one statement, so a single
            ' bad row fails all 524.
            cmdCommand.CommandText = naredba
            ' The row count that ExecuteNonQuery returns is not checked. Success here means only
            ' that no exception was raised.
            cmdCommand.ExecuteNonQuery()

            'Ovo ide kada se prsne transakcija da se snimi
            mTransaction.Commit()
            ' Clears the shared transaction reference once Commit has succeeded, so it never
            ' points at a finished transaction. A committed SqlTransaction cannot be committed or
            ' rolled back again.
            mTransaction = Nothing

        Catch ex As Exception

            'Ovo ide ako se odbije transakcija
            mTransaction.Rollback()
            ' Rolls back the truncates and every insert done so far, which leaves both tables as
            ' they were before the call. The exception is not rethrown and not shown, so the
            ' caller gets no sign that the reset failed. If Rollback itself throws, for example
            ' because the connection has broken, that exception leaves this Catch and goes to the
            ' caller.
            mTransaction = Nothing

        End Try

    End Sub
End Module
