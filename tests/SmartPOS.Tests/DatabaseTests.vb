' Runs the program's query helpers, stored procedures, views, triggers and upgrade steps against
' the SQL Server database of the "Program" test collection, and checks the tables they return or
' the rows they leave behind. Each test seeds its own rows through the fixture's Exec, mostly
' under a location number or article code of its own, then calls modPCKasa, modUpdateBaze or
' mod_app_options the way the screens call them. The modules' shared connection and shared fields
' (mTransaction, mStanjeArtikala, mVrstaNC, myUserName) are set by a test before the calls that
' use them. Temp tables made on that connection are dropped right after they are read, because
' they live as long as the connection's session. Snapshot and Count read the schema and row counts
' so the upgrade tests can show that a repeat run changes nothing.
Imports System.Data.SqlClient
Imports SmartPOS

''' <summary>The program's own query helpers against the SQL Server stand-in, after the start's upgrade.</summary>
<Collection("Program")>
Public Class DatabaseTests
    Private ReadOnly db As ProgramDb

    ''' <summary>
    ''' xUnit passes the collection's one fixture instance, so the tests of this class and
    ''' collection work on the same database; this is why each test picks its own location numbers
    ''' and article codes and finds its new IDs with MAX(ID) filtered by them.
    ''' </summary>
    Public Sub New(db As ProgramDb)
        Me.db = db
    End Sub

    ''' <summary>
    ''' Reads the first cell of the first row as an Integer, so the query must return at least one
    ''' row with a numeric value; COUNT(*) always gives one row, 0 on an empty table. newConnection
    ''' goes straight to SelectResult, which with True reads on a connection of its own instead of
    ''' the shared one. If the helper returns Nothing the call throws.
    ''' </summary>
    Private Shared Function Count(sql As String, Optional newConnection As Boolean = False) As Integer
        Return CInt(modPCKasa.SelectResult(sql, newConnection, Nothing).Rows(0)(0))
    End Function

    ''' <summary>Every column with its type, every object with its kind and every table's row count.</summary>
    Private Shared Function Snapshot(Optional rows As Boolean = True) As List(Of String)
        Dim res As New List(Of String)
        ' One string per column: table, column, type, maximum length and nullability joined by
        ' spaces, in table and ordinal order, so an added, moved, retyped or widened column shows
        ' up as a changed entry. A NULL length (non-character types) joins as an empty piece.
        For Each r As DataRow In modPCKasa.SelectResult("SELECT TABLE_NAME, COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, IS_NULLABLE FROM INFORMATION_SCHEMA.COLUMNS ORDER BY TABLE_NAME, ORDINAL_POSITION", False, Nothing).Rows
            res.Add(String.Join(" ", r.ItemArray))
        Next
        ' Every object by name and type code, so an upgrade run that adds a table, procedure,
        ' view, trigger or constraint a second time changes this part of the list.
        For Each r As DataRow In modPCKasa.SelectResult("SELECT name, type FROM sys.objects ORDER BY name, type", False, Nothing).Rows
            res.Add(String.Join(" ", r.ItemArray))
        Next
        ' With rows False the snapshot is the schema only and skips one COUNT(*) per table.
        If Not rows Then Return res
        For Each r As DataRow In modPCKasa.SelectResult("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' ORDER BY TABLE_NAME", False, Nothing).Rows
            ' The table name is bracketed so names with spaces or reserved words still count. Each
            ' entry reads as name, "rows", count.
            res.Add(r(0) & " rows " & Count("SELECT COUNT(*) FROM [" & r(0) & "]"))
        Next
        Return res
    End Function

    <Fact>
    Public Sub Upgrade_leaves_the_config_row_and_runs_again_without_change()
        ' Taken before the version check, so any schema change or even one added row made by the
        ' check fails the next assertion.
        Dim before = Snapshot()
        Using d As New Dialogs()
            ' the next start's version check
            modPCKasa.ProvjeriVerziju(False, True, False)
            ' Lists compare entry by entry in order; both snapshots use the same ORDER BY, so only
            ' a change in content makes them differ.
            Assert.Equal(before, Snapshot())
            ' the full upgrade set, as a start after a version change runs it: its step that adds
            ' gg_uid to the tables that exist runs before later steps create theirs, so the
            ' tables and columns settle on its second pass (rows are not compared here)
            modUpdateBaze.UpdateBaze(True)
            Dim settled = Snapshot(False)
            modUpdateBaze.UpdateBaze(True)
            ' A difference here means some upgrade step is not repeatable: it adds a column,
            ' object or constraint each time it runs.
            Assert.Equal(settled, Snapshot(False))
        End Using
        ' Checked after both full runs: they must leave exactly one Config row.
        Assert.Equal(1, modPCKasa.SelectResult("SELECT * FROM Config", False, Nothing).Rows.Count)
        ' The stored database version, read from the first SmartVerzije row, must equal the
        ' version the upgrade code targets.
        Assert.Equal(modUpdateBaze.db_version, CInt(modPCKasa.SelectResult("SELECT DB FROM SmartVerzije", False, Nothing).Rows(0)("DB")))
    End Sub

    <Fact>
    Public Sub Insert_reads_its_identity_back_and_update_changes_only_its_row()
        ' Insert and read back in one batch: SCOPE_IDENTITY() gives the identity made by this
        ' batch's INSERT, so the SELECT returns exactly the new row even if other sessions insert
        ' into JMJ meanwhile.
        Dim a = modPCKasa.SelectResult("INSERT INTO JMJ (NazivJMJ) VALUES ('kom'); SELECT IDJMJ, NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())", False, Nothing)
        ' Same batch without the semicolon; T-SQL accepts the two statements back to back, and the
        ' helper must still return the SELECT's rows rather than nothing after the INSERT.
        Dim b = modPCKasa.SelectResult("INSERT INTO JMJ (NazivJMJ) VALUES ('kg') SELECT IDJMJ, NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())", False, Nothing)
        Assert.Equal("kom", a.Rows(0)("NazivJMJ"))
        ' The identity must arrive as a boxed Integer (an int column), not as Decimal or Long.
        Assert.IsType(Of Integer)(a.Rows(0)("IDJMJ"))
        Dim idA = CInt(a.Rows(0)("IDJMJ")), idB = CInt(b.Rows(0)("IDJMJ"))
        ' The test expects consecutive identities from the two inserts, for example 41 then 42.
        Assert.Equal(idA + 1, idB)

        ' An UPDATE returns no rows, yet the helper still returns a table object; Nothing is kept
        ' for statements the server refuses, as the next check shows.
        Assert.NotNull(modPCKasa.SelectResult("UPDATE JMJ SET NazivJMJ = 'l' WHERE IDJMJ = " & idB, False, Nothing))
        Assert.Equal("l", modPCKasa.SelectResult("SELECT NazivJMJ FROM JMJ WHERE IDJMJ = " & idB, False, Nothing).Rows(0)(0))
        Assert.Equal("kom", modPCKasa.SelectResult("SELECT NazivJMJ FROM JMJ WHERE IDJMJ = " & idA, False, Nothing).Rows(0)(0))
        ' a statement the server refuses gives the helper's Nothing, and the connection goes on
        Assert.Null(modPCKasa.SelectResult("SELECT Nema FROM JMJ", False, Nothing))
        ' Read on a connection of its own: the 'l' row is visible outside the shared connection,
        ' and the refused statement before it did not undo the UPDATE.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM JMJ WHERE NazivJMJ = 'l'", True))
    End Sub

    <Fact>
    Public Sub Transaction_rolled_back_leaves_nothing_while_other_connections_are_served()
        ' Baseline on the shared connection, compared at the end to show the rollback removed the
        ' row.
        Dim before = Count("SELECT COUNT(*) FROM JMJ")
        ' The option is read once before any transaction is open; the UPDATE then sets its text to
        ' 'da', which the read on its own connection must return while the transaction below is
        ' still open.
        mod_app_options.read_opt(1, 9999)
        modPCKasa.SelectResult("UPDATE app_opcije SET Opcija = 'da' WHERE Aplikacija = 1 AND BrOpcije = 9999", False, Nothing)
        ' The transaction is kept in the module's shared field; the next count on the shared
        ' connection sees the uncommitted row, so the helper's queries run inside it.
        modPCKasa.mTransaction = modPCKasa.myConnection.BeginTransaction()
        Try
            ' ADO.NET requires a command on a connection with an open transaction to be given that
            ' transaction, or ExecuteNonQuery throws; the name goes in as a parameter.
            Dim cmd As New SqlCommand("INSERT INTO JMJ (NazivJMJ) VALUES (@Naziv)", modPCKasa.myConnection, modPCKasa.mTransaction)
            cmd.Parameters.AddWithValue("@Naziv", "u transakciji")
            Assert.Equal(1, cmd.ExecuteNonQuery())
            ' Inside the transaction the shared connection sees its own uncommitted insert: before
            ' + 1, for example 7 becomes 8.
            Assert.Equal(before + 1, Count("SELECT COUNT(*) FROM JMJ"))
            ' connections of their own (timers, read_opt(..., True)) are served meanwhile
            Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ", True))
            ' read_opt with True also reads on its own connection and must get 'da' from the
            ' committed UPDATE without waiting for the open transaction.
            Assert.Equal("da", mod_app_options.read_opt(1, 9999, True))
        Finally
            ' Rollback sits in Finally so a failed assertion cannot leave the shared connection
            ' inside an open transaction for the tests that follow.
            modPCKasa.mTransaction.Rollback()
            ' The shared field is cleared so it no longer holds the rolled-back transaction.
            modPCKasa.mTransaction = Nothing
        End Try
        ' After the rollback the shared connection is back to the baseline, e.g. 7 again.
        Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ"))
        ' A separate connection agrees: the insert never became visible anywhere.
        Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ", True))
    End Sub

    <Fact>
    Public Sub Stored_procedure_sums_the_operators_receipt_lines_with_their_discounts()
        ' The article ID is read back with MAX(ID) right after the insert, so nothing else may
        ' insert into Artikli in between.
        db.Exec("INSERT INTO Artikli (Naziv, Printer) VALUES ('Kava', 2)")
        Dim idArt = CLng(db.Exec("SELECT MAX(ID) FROM Artikli"))
        ' Receipt header of location 7, till 3, operator 11, made at 10:15 on 2 May 2024, matching
        ' the procedure's parameters below; header discount 0 so only the line discounts apply.
        db.Exec("INSERT INTO RacuniG (Godina, MT, Kasa, Z, BrRacuna, Datum, Sat, DatumRacuna, Operater, Popust) VALUES (2024, 7, 3, 1, 1, '2024-05-02', '10:15:00', '2024-05-02', 11, 0)")
        Dim idRac = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG"))
        ' Two lines of the same article at 12.50 with a 10 % discount, quantities 3 and 1, both
        ' bound to the header's ID.
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, NazivArtikla, Kolicina, MPC, Popust) VALUES (@p0, 1, @p1, 'Kava', 3, 12.5, 10)", idRac, idArt)
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, NazivArtikla, Kolicina, MPC, Popust) VALUES (@p0, 2, @p1, 'Kava', 1, 12.5, 10)", idRac, idArt)

        ' the parameters as modNarudzbe.zbirna_narudzba passes them
        Dim p(3) As SqlParameter
        p(0) = New SqlParameter("@MT", SqlDbType.BigInt) With {.Value = 7L}
        p(1) = New SqlParameter("@kasa", SqlDbType.Int) With {.Value = 3}
        p(2) = New SqlParameter("@operater", SqlDbType.Int) With {.Value = 11}
        p(3) = New SqlParameter("@vrijeme_od", SqlDbType.DateTime) With {.Value = New DateTime(2024, 5, 2, 10, 0, 0)}
        ' SelectFromSP runs the named procedure on the shared connection with the parameter array
        ' and returns its rows as a DataTable.
        Dim t = modPCKasa.SelectFromSP("zbirna_narudzba", p, Nothing, False)
        ' Both lines are of one article and fold into a single row.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("Kava", t.Rows(0)("NazivArtikla"))
        ' kol is the sum of the line quantities: 3 + 1 = 4.
        Assert.Equal(4D, CDec(t.Rows(0)("kol")))
        ' iznos applies each line's percent discount: (3 + 1) × 12.50 = 50, less 10 % = 45.
        ' Rounded to 4 places so extra decimals from the procedure's arithmetic don't fail the
        ' comparison.
        Assert.Equal(45D, Math.Round(CDec(t.Rows(0)("iznos")), 4))

        ' a receipt made before vrijeme_od is not summed
        p(3).Value = New DateTime(2024, 5, 2, 10, 30, 0)
        ' The same array is reused with only p(3) changed; from 10:30 the 10:15 receipt falls
        ' before the start, so the result is empty rather than a row of zeros.
        Assert.Equal(0, modPCKasa.SelectFromSP("zbirna_narudzba", p, Nothing, False).Rows.Count)
    End Sub

    ''' <summary>Till 13's own article and documents (the till and back office use MT 1).</summary>
    Private Function Artikl13(sifra As String) As Long
        ' Sifra, Naziv and NazivKasa all get the same text, so each call passes a code no other
        ' test uses; the numbers give an active article of Vrsta 3 in department 0 with tax 1 and
        ' unit 1.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES (@p0, @p0, @p0, 3, 0, 1, 1, 0, 1)", sifra)
        ' The newest article with that code is returned, so a repeated code gives the latest
        ' insert rather than an error.
        Return CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra=@p0", sifra))
    End Function

    <Fact>
    Public Sub Price_lookup_takes_the_latest_closed_document_up_to_the_day()
        ' ZadnjeKalkulacijeTRGJedanArtiklNew, the scan's price lookup: a union of the closed documents' prices
        Dim art = Artikl13("DB Kalk")
        ' Each call makes a 2030 header of location 13 and one line of the article; the date
        ' serves as both closing time and valid-from date, and the line finds its header by
        ' MAX(ID) for MT 13, so calls must run one after another.
        Dim kalk = Sub(broj As Integer, datum As String, mpc As Decimal, zaklj As Integer)
                       db.Exec("INSERT INTO KalkulacijeG (MT, Godina, Broj, Zakljuceno, Storno, SmartCommStatus, RealDatumZaklj, VrijediOd) VALUES (13, 2030, @p0, @p1, 0, 2, @p2, @p2)", broj, zaklj, datum)
                       ' NC is always 1; only MPC varies between the documents.
                       db.Exec("INSERT INTO KalkulacijeS (ID, IDArtikla, NC, MPC) SELECT MAX(ID), @p0, 1, @p1 FROM KalkulacijeG WHERE MT=13", art, mpc)
                   End Sub
        ' Against @dateEnd of 1 March 2030, documents 1 and 2 qualify, 3 is open and 4 comes
        ' later, so the latest valid price is document 2's 12.
        kalk(1, "2030-01-10 08:00", 10D, 1)
        kalk(2, "2030-02-10 08:00", 12D, 1)
        kalk(3, "2030-02-20 08:00", 99D, 0)   ' not closed
        kalk(4, "2030-04-01 08:00", 15D, 1)   ' after the day asked for
        ' @IDArtikla sits at index 2 so the second lookup can swap just that value.
        Dim p = {New SqlParameter("@MT", 13), New SqlParameter("@dateEnd", New DateTime(2030, 3, 1, 23, 59, 59)), New SqlParameter("@IDArtikla", art)}
        Dim t = modPCKasa.SelectFromSP("ZadnjeKalkulacijeTRGJedanArtiklNew", p, Nothing, False)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(12D, CDec(t.Rows(0)("MPC")))
        ' Broj names the document that supplied the price.
        Assert.Equal(2, CInt(t.Rows(0)("Broj")))
        ' an article without a closed document has no price
        p(2).Value = Artikl13("DB Bez kalk")
        ' An article without any closed document yields zero rows, not a row with a NULL or 0
        ' price.
        Assert.Equal(0, modPCKasa.SelectFromSP("ZadnjeKalkulacijeTRGJedanArtiklNew", p, Nothing, False).Rows.Count)
    End Sub

    <Fact>
    Public Sub Stock_procedures_add_the_receipts_to_the_opening_count()
        Dim art = Artikl13("DB Vino")
        ' Opening count (VrstaInventure 1) of the U warehouse with an explicit ID, closed and not
        ' reversed, dated 1 January; its line has 5 both before and after.
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (13030000000000, 2030, 13, 0, 1, '2030-01-01', 1, 0, 'U')")
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (13030000000000, 1, @p0, 5, 5, 2)", art)
        db.Exec("INSERT INTO PrimkeG (ID, MT, Godina, BrojPrimke, Datum, Zakljuceno, Storno, VrstaSkladista, DatumZaklj, RealDatumZaklj) VALUES (13030000000001, 13, 2030, 1, '2030-02-01', 1, 0, 'U', '2030-02-01', '2030-02-01 10:00')")
        ' Closed receipt of 18 on 1 February, linked by IDGlave to its header's explicit ID.
        db.Exec("INSERT INTO PrimkeS (IDGlave, BrStavke, IDArtikla, Kolicina, NC) VALUES (13030000000001, 1, @p0, 18, 3)", art)
        ' a receipt after the day asked for is not counted
        db.Exec("INSERT INTO PrimkeG (ID, MT, Godina, BrojPrimke, Datum, Zakljuceno, Storno, VrstaSkladista, DatumZaklj, RealDatumZaklj) VALUES (13030000000002, 13, 2030, 2, '2030-03-02', 1, 0, 'U', '2030-03-02', '2030-03-02 10:00')")
        ' 100 more on 2 March, after @dateEnd of 1 March 23:59:59; counted by mistake it would
        ' make the saldo 123.
        db.Exec("INSERT INTO PrimkeS (IDGlave, BrStavke, IDArtikla, Kolicina, NC) VALUES (13030000000002, 1, @p0, 100, 3)", art)

        ' StanjeiNCnaDanNew as the opening stock (KreirajPocetnoStanje) calls it: the count's
        ' quantities come in by UPDATE #tempstanje … FROM #tempstanje ts INNER JOIN InventuraS
        Dim p = {New SqlParameter("@MT", 13), New SqlParameter("@dateEnd", "2030-03-01 23:59:59"), New SqlParameter("@VrstaSkladista", "U"),
                 New SqlParameter("@IDArtikla", art), New SqlParameter("@odjel", 0L), New SqlParameter("@tip", 2), New SqlParameter("@tip_nc", 0)}
        ' Article ID given with department 0, @tip 2 and @tip_nc 0, as the opening-stock caller
        ' passes them.
        Dim t = modPCKasa.SelectFromSP("StanjeiNCnaDanNew", p, Nothing, False)
        ' Saldo = 5 from the count + 18 received = 23.
        Assert.Equal(23D, CDec(t.Rows(0)("Saldo")))
        ' id_inv_u names the count the saldo starts from, the U warehouse's one above.
        Assert.Equal(13030000000000L, CLng(t.Rows(0)("id_inv_u")))

        ' StanjeBezNC as the stock list (frmStanjeZaliha) runs it, with the login's Config.StanjeArtikala
        modPCKasa.mStanjeArtikala = CInt(db.Exec("SELECT StanjeArtikala FROM Config"))
        ' Fills #TempStanjeSVIArtikli on the shared connection, where the next query reads it.
        modPCKasa.ZalihaNCSviArtikli(13, New DateTime(2030, 3, 1, 23, 59, 59))
        Dim s = modPCKasa.SelectResult("SELECT Saldo FROM #TempStanjeSVIArtikli WHERE IDArtikla=" & art, False, Nothing)
        ' Dropped before the assertion so the temp table does not stay on the shared connection,
        ' whose session outlives this test, when the check fails.
        modPCKasa.SelectResult("DROP TABLE #tempstanjesviartikli", False, Nothing)
        Assert.Equal(23D, CDec(s.Rows(0)("Saldo")))
    End Sub

    <Fact>
    Public Sub Stock_procedure_takes_a_reversed_count_adjustment_back_out()
        Dim art = Artikl13("G8 Sok")
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (11710000000000, 2030, 1171, 0, 1, '2030-01-01', 1, 0, 'U')")
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11710000000000, 1, @p0, 5, 5, 2)", art)
        ' a count adjustment of +3, closed and then reversed
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, DatumStorno, VrstaSkladista) VALUES (11710000000001, 2030, 1171, 1, 0, '2030-01-15', 1, 1, '2030-01-20', 'U')")
        ' KolicinaPoslije 8 against KolicinaPrije 5 is the +3; with Storno 1 and DatumStorno 20
        ' January, before @dateEnd, the procedure must take it back out.
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11710000000001, 1, @p0, 5, 8, 2)", art)

        Dim p = {New SqlParameter("@MT", 1171), New SqlParameter("@dateEnd", "2030-03-01 23:59:59"), New SqlParameter("@VrstaSkladista", "U"),
                 New SqlParameter("@IDArtikla", art), New SqlParameter("@odjel", 0L), New SqlParameter("@tip", 2), New SqlParameter("@tip_nc", 0)}
        Dim t = modPCKasa.SelectFromSP("StanjeiNCnaDanNew", p, Nothing, False)
        ' The result can hold other articles' rows, so the row is picked by ID; the saldo stays 5,
        ' not 8.
        Assert.Equal(5D, CDec(t.Select("IDArtikla=" & art)(0)("Saldo")))
    End Sub

    <Fact>
    Public Sub Temp_table_names_compare_without_case_and_a_date_column_refuses_other_text()
        ' the pre-bill's temp table: created as #tempPon, filled and dropped as #TempPon
        Dim c As New SqlCommand("CREATE TABLE #tempPon (Kolicina DECIMAL (18,5), Naziv nvarchar (50))", modPCKasa.myConnection)
        c.ExecuteNonQuery()
        c.CommandText = "INSERT INTO #TempPon (Kolicina, Naziv) VALUES (2, 'Kava')"
        c.ExecuteNonQuery()
        ' Table and column names in other case than the CREATE still resolve, and the DataRow
        ' indexer finds "Naziv" though the query spelled NAZIV, since DataTable column lookup
        ' ignores case when there is no exact match.
        Assert.Equal("Kava", modPCKasa.SelectResult("SELECT NAZIV FROM #TEMPPON", False, Nothing).Rows(0)("Naziv"))
        c.CommandText = "DROP TABLE #TempPon "
        c.ExecuteNonQuery()
        ' Once the table is dropped, the SELECT fails on the server and the helper returns Nothing
        ' instead of throwing.
        Assert.Null(modPCKasa.SelectResult("SELECT * FROM #tempPon", False, Nothing))

        ' Spremi_Z_Log stores the Z's row with the date in Z_log.Datum, and Z_log reads back
        modPCKasa.myUserName = "Ana"
        ' The user name is set first, as the routine runs with the shared field of the logged-in
        ' user; year 2031 is used by no other test, so the count below sees only this row.
        modPCKasa.Spremi_Z_Log(2031, 13, 1, 7, 1)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Z_log WHERE Godina=2031"))
        db.Exec("INSERT INTO Z_log (Godina, MT, Kasa, Z, Datum, Vrsta) VALUES (2031, 13, 1, 8, '2031-01-02 21:00', 1)")
        Dim z = modPCKasa.SelectResult("SELECT * FROM Z_Log WHERE Godina=2031 AND Z=8", False, Nothing)
        ' Datum written as text is stored as a date with its time, so CDate gives 2 January 2031
        ' 21:00 exactly.
        Assert.Equal(New DateTime(2031, 1, 2, 21, 0, 0), CDate(z.Rows(0)("Datum")))
    End Sub

    <Fact>
    Public Sub Turnover_books_sum_the_receipts_taxes_and_the_periods_stock()
        Dim art = Artikl13("DB Pivo")
        db.Exec("UPDATE Artikli SET Odjel=0 WHERE ID=@p0", art)
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (14030000000000, 2030, 14, 0, 1, '2030-01-01', 1, 0, 'U')")
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (14030000000000, 1, @p0, 5, 5, 2)", art)
        db.Exec("INSERT INTO PrimkeG (ID, MT, Godina, BrojPrimke, Datum, Zakljuceno, Storno, VrstaSkladista, DatumZaklj, RealDatumZaklj) VALUES (14030000000001, 14, 2030, 1, '2030-02-01', 1, 0, 'U', '2030-02-01', '2030-02-01 10:00')")
        db.Exec("INSERT INTO PrimkeS (IDGlave, BrStavke, IDArtikla, Kolicina, NC) VALUES (14030000000001, 1, @p0, 18, 3)", art)
        ' a sold receipt: 2 x 10 with 25 % VAT (MPRPorezi holds the tax kind and rate of its line)
        db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna) VALUES (14, 1, 2030, '2030-02-10 12:00', 1)")
        ' Header ID read back by MAX(ID) for location 14; the lines and tax lines attach to it.
        Dim rac = CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=14"))
        db.Exec("INSERT INTO MPRStavke (ID, BrStavke, IDArtikla, Kolicina, MPC, Iznos, Ambalaza) VALUES (@p0, 1, @p1, 2, 10, 20, 0)", rac, art)
        db.Exec("INSERT INTO MPRPorezi (ID, BrStavke, VrstaPoreza, PorezID, Osnovica, Stopa, IznosPoreza) VALUES (@p0, 1, 0, 1, 16, 25, 4)", rac)
        ' and a line of 11,30 with 13 %
        db.Exec("INSERT INTO MPRStavke (ID, BrStavke, IDArtikla, Kolicina, MPC, Iznos, Ambalaza) VALUES (@p0, 2, @p1, 1, 11.3, 11.3, 0)", rac, art)
        ' Base 10 at 13 % gives 1.30, and 10 + 1.30 = 11.30, the second line's amount.
        db.Exec("INSERT INTO MPRPorezi (ID, BrStavke, VrstaPoreza, PorezID, Osnovica, Stopa, IznosPoreza) VALUES (@p0, 2, 0, 2, 10, 13, 1.3)", rac)

        ' knjiga_prometa as frm_knjiga_prometa calls it: the tax lines group by the receipts' tax kind
        Dim p = {New SqlParameter("@MT", 14L), New SqlParameter("@period_od", "2030-02-01 00:00:00"), New SqlParameter("@period_do", "2030-02-28 23:59:59"), New SqlParameter("@bez_virmana", 0)}
        ' SelectDSFromSP returns the procedure's result sets in a DataSet, named in order from the
        ' array; Tables(1) is the second set, the per-rate tax summary.
        Dim ds = modPCKasa.SelectDSFromSP("knjiga_prometa", p, {"tblA", "tblB"}, Nothing, False)
        ' the rate column as SQL Server's STR gives it: decimals dropped until the rate fits
        Assert.Equal({"13+ 0", "25+ 0"}, ds.Tables(1).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("stopa"))).OrderBy(Function(x) x))
        ' The 25 % row picked by its numeric rate, since the text column holds the STR form.
        Dim porez = ds.Tables(1).Select("pdvstopa=25")(0)
        ' brutto 20 = osnovica 16 + PDV 4; base and tax are rounded to 2 places because the
        ' procedure may carry more decimals.
        Assert.Equal(20D, CDec(porez("brutto")))
        Assert.Equal(16D, Math.Round(CDec(porez("osnovica")), 2))
        Assert.Equal(4D, Math.Round(CDec(porez("PDV")), 2))

        ' the turnover book with closing balance (frmKnjigaPrometa_ZakljucnoStanje); its @tip is the
        ' StanjeArtikala that the login reads from Config
        modPCKasa.mStanjeArtikala = CInt(db.Exec("SELECT StanjeArtikala FROM Config"))
        ' Period 1 January to 9 February 23:59:59 with the department-then-name sort; the sale of
        ' 10 February lies after the period's end.
        Dim t = modPCKasa.KnjigaPrometaIZakljStanje(14, New Date(2030, 1, 1), New Date(2030, 2, 9, 23, 59, 59), "0", 3, modPCKasa.mStanjeArtikala, 2)
        Dim red = t.Rows.Cast(Of DataRow).Single(Function(r) CLng(r("IDArtikla")) = art)
        ' Jucer shows the 1 January count of 5 as the starting figure.
        Assert.Equal(5D, CDec(red("Jucer")))
        ' Primljeno is the 1 February receipt of 18.
        Assert.Equal(18D, CDec(red("Primljeno")))
        ' Ostatak = 5 + 18 = 23, since no sale falls inside the period.
        Assert.Equal(23D, CDec(red("Ostatak")))
    End Sub

    <Fact>
    Public Sub Sync_triggers_reset_the_status_of_every_row_one_update_changes()
        ' two closed and two open receipts of till 1141, all sent (SmartSRVStatus 1)
        For i = 1 To 2
            db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna, SmartSRVStatus) VALUES (1141, 1141, 2031, '2031-03-04 12:00', @p0, 1)", i)
            db.Exec("INSERT INTO RacuniG (MT, Kasa, Godina, Z, Datum, Sat, DatumRacuna, Operater, Popust, BrRacuna, SmartSRVStatus) VALUES (1141, 1141, 2031, 1, '2031-03-04', '12:00:00', '2031-03-04', 1, 0, @p0, 1)", i)
        Next
        ' one invoicing update of both: TrgUPDMPR and TrgUPDRac mark each of them for sending again
        db.Exec("UPDATE MPRGlava SET BrojFakture=1141 WHERE MT=1141 AND Kasa=1141")
        db.Exec("UPDATE RacuniG SET BrojFakture=1141 WHERE MT=1141 AND Kasa=1141")
        ' No row of location 1141 may keep a non-zero status after the update.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM MPRGlava WHERE MT=1141 AND SmartSRVStatus<>0")))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM RacuniG WHERE MT=1141 AND SmartSRVStatus<>0")))
    End Sub

    <Fact>
    Public Sub Thor_invoice_view_gives_one_row_per_invoice_with_lines_of_one_rate_under_two_tax_ids()
        db.Exec("INSERT INTO VPRGlava (MT, Datum, Godina, Broj, PartnerID) VALUES (1142, '2031-03-05', 2031, 1142, 0)")
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM VPRGlava WHERE MT=1142"))
        db.Exec("INSERT INTO VPRStavke (ID, BrStavke, kolicina, VPC, NC, MPC, PDVID, PDVStopa, PDVIznos) VALUES (@p0, 1, 2, 10, 5, 12.5, 1, 25, 5)", id)
        ' Second line at the same 25 % rate under tax ID 7 instead of 1; the view must still give
        ' one row for the invoice.
        db.Exec("INSERT INTO VPRStavke (ID, BrStavke, kolicina, VPC, NC, MPC, PDVID, PDVStopa, PDVIznos) VALUES (@p0, 2, 1, 40, 20, 50, 7, 25, 10)", id)
        Dim t = modPCKasa.SelectResult("SELECT btto, OsnovicaPDV25, IznosPDV25 FROM THOR_v_VPracuni WHERE Broj=1142", False, Nothing)
        Assert.Equal(1, t.Rows.Count)
        ' btto = 2 × 12.50 + 1 × 50 = 75, from the lines' MPC.
        Assert.Equal(75D, CDec(t.Rows(0)("btto")))
        ' OsnovicaPDV25 = 2 × 10 + 1 × 40 = 60 from VPC, both tax IDs pooled under the 25 % rate.
        Assert.Equal(60D, CDec(t.Rows(0)("OsnovicaPDV25")))
        ' IznosPDV25 = 5 + 10 = 15.
        Assert.Equal(15D, CDec(t.Rows(0)("IznosPDV25")))
    End Sub

    <Fact>
    Public Sub Thor_payment_view_takes_only_the_cash_sales_of_the_day()
        ' The view filters by the location's fiscal mark, so location 1143 gets its own mark
        ' 'PP1143'.
        db.Exec("INSERT INTO MT (MT, NazivMT, MTFiskalnaOznaka) VALUES (1143, 'MT 1143', 'PP1143')")
        ' a cash sale of 20 and an R1 invoice of 100 of the same till and day, both paid by payment type 1
        db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna, Kupac, BrojR1) VALUES (1143, 1143, 2031, '2031-03-06 10:00', 1, 0, 0)")
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1, 20)", CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=1143")))
        db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna, Kupac, BrojR1) VALUES (1143, 1143, 2031, '2031-03-06 11:00', 2, 5, 1)")
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1, 100)", CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=1143")))
        Dim t = modPCKasa.SelectResult("SELECT btto FROM THOR_v_promet_kase_vrplacanja WHERE mt='PP1143'", False, Nothing)
        Assert.Equal(1, t.Rows.Count)
        ' Only the 20 counts; the 100 receipt with customer 5 and R1 number 1 stays out though
        ' paid the same way.
        Assert.Equal(20D, CDec(t.Rows(0)("btto")))
    End Sub
    ''' <summary>MT 1156's own goods article, department and documents: a receipt of 20 on 2030-02-01.</summary>
    Private Function Artikl1156(sifra As String) As Long
        ' The location and department rows are made only on the first call, since two tests call
        ' this helper and a second insert would duplicate them.
        If CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=1156")) = 0 Then
            db.Exec("INSERT INTO MT (MT, NazivMT, Aktivan) VALUES (1156, 'G6 Skladište', 1)")
            db.Exec("INSERT INTO Odjeli (ID, Naziv, StraniNaziv, Sort) VALUES (1156, 'G6 Odjel', '', 0)")
        End If
        ' Same article shape as Artikl13, but in department 1156.
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES (@p0, @p0, @p0, 3, 1156, 1, 1, 0, 1)", sifra)
        Dim art = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra=@p0", sifra))
        ' The header's ID comes from the table; the line finds it by MAX(ID) for MT 1156, i.e. the
        ' header just inserted.
        db.Exec("INSERT INTO PrimkeG (MT, Godina, BrojPrimke, Datum, Zakljuceno, Storno, VrstaSkladista, DatumZaklj, RealDatumZaklj) VALUES (1156, 2030, 1, '2030-02-01', 1, 0, 'U', '2030-02-01', '2030-02-01 10:00')")
        ' 20 at purchase price 3 on that newest header: the stock every caller starts from.
        db.Exec("INSERT INTO PrimkeS (IDGlave, BrStavke, IDArtikla, Kolicina, NC) SELECT MAX(ID), 1, @p0, 20, 3 FROM PrimkeG WHERE MT=1156", art)
        Return art
    End Function

    ''' <summary>A closed delivery note of MT 1156, reversed on storno when given.</summary>
    Private Sub Otpremnica1156(art As Long, kolicina As Decimal, datum As String, Optional storno As String = Nothing)
        ' Storno and DatumStorno are set together: Nothing gives 0 and NULL, a date text gives 1
        ' and that date. CObj makes both If branches Object so DBNull and a string share one
        ' parameter. Datum is both the document and closing date.
        db.Exec("INSERT INTO OtpremnicaG (MT, Godina, Broj, Datum, DatumZaklj, Zakljuceno, Storno, DatumStorno, VrstaSkladista) VALUES (1156, 2030, 1, @p0, @p0, 1, @p1, @p2, 'U')", datum, If(storno Is Nothing, 0, 1), If(storno Is Nothing, CObj(DBNull.Value), storno))
        ' The line attaches to the newest MT 1156 delivery header by MAX(ID), so it must follow
        ' its header's insert directly.
        db.Exec("INSERT INTO OtpremnicaS (ID, BrStavke, IDArtikla, Kolicina, NC) SELECT MAX(ID), 1, @p0, @p1, 3 FROM OtpremnicaG WHERE MT=1156", art, kolicina)
    End Sub

    <Fact>
    Public Sub Minimum_stock_list_takes_back_a_reversed_delivery_note_and_a_reversed_adjustment()
        ' PregledMinKolicine: 20 received, a delivery note of 6 and an adjustment of +2, both
        ' reversed before the day asked for, leave the 20
        Dim art = Artikl1156("G6 Sok")
        ' 6 delivered on 5 February and reversed on 6 February, before the day asked for.
        Otpremnica1156(art, 6D, "2030-02-05", "2030-02-06")
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, DatumStorno, VrstaSkladista) VALUES (11560000000001, 2030, 1156, 1, 0, '2030-02-07', 1, 1, '2030-02-08', 'U')")
        ' Adjustment from 20 to 22, closed 7 February and reversed 8 February.
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11560000000001, 1, @p0, 20, 22, 3)", art)
        ' @idartikla 0 runs for all articles, so the row is found by ID below.
        Dim p = {New SqlParameter("@MT", 1156), New SqlParameter("@dateEnd", New DateTime(2030, 3, 1, 23, 59, 59)), New SqlParameter("@idartikla", 0L), New SqlParameter("@status", 1)}
        Dim t = modPCKasa.SelectFromSP("PregledMinKolicine", p, Nothing, False)
        Dim red = t.Rows.Cast(Of DataRow).Single(Function(r) CLng(r("IDArtikla")) = art)
        ' 20 received, with −6 and +2 both reversed: Stanje stays 20.
        Assert.Equal(20D, CDec(red("Stanje")))
    End Sub

    <Fact>
    Public Sub Production_overview_difference_takes_the_period_deliveries_out()
        ' PregledProizvodnje_MSI_VPR for all articles: 20 at the start, 4 delivered in the period
        ' and 16 at its end leave no difference
        Dim art = Artikl1156("G6 Kolač")
        ' Delivery of 4 on 5 March, inside the period 1–31 March, not reversed.
        Otpremnica1156(art, 4D, "2030-03-05")
        Dim p = {New SqlParameter("@MT", 1156), New SqlParameter("@dateStart", New DateTime(2030, 3, 1)), New SqlParameter("@dateEnd", New DateTime(2030, 3, 31, 23, 59, 59)), New SqlParameter("@idartikla", 0L)}
        Dim t = modPCKasa.SelectFromSP("PregledProizvodnje_MSI_VPR", p, Nothing, False)
        Dim red = t.Rows.Cast(Of DataRow).Single(Function(r) CLng(r("IDArtikla")) = art)
        ' VPR holds the period's deliveries as a negative quantity.
        Assert.Equal(-4D, CDec(red("VPR")))
        Assert.Equal(16D, CDec(red("StanjeDatumDo")))
        ' No difference between start stock, deliveries and end stock.
        Assert.Equal(0D, CDec(red("Razlika")))
        ' a delivery note of 3 on the first day is one of the period's, not also in the stock at its
        ' start, for all articles and for this one
        Dim art2 = Artikl1156("G6 Krafna")
        ' Dated exactly on the period's first day.
        Otpremnica1156(art2, 3D, "2030-03-01")
        ' Once with 0 (all articles) and once with this article's ID; both runs must give the same
        ' figures.
        For Each id In {0L, art2}
            p = {New SqlParameter("@MT", 1156), New SqlParameter("@dateStart", New DateTime(2030, 3, 1)), New SqlParameter("@dateEnd", New DateTime(2030, 3, 31, 23, 59, 59)), New SqlParameter("@idartikla", id)}
            red = modPCKasa.SelectFromSP("PregledProizvodnje_MSI_VPR", p, Nothing, False).Rows.Cast(Of DataRow).Single(Function(r) CLng(r("IDArtikla")) = art2)
            ' StanjeDatumOd stays 20, not 17: a delivery dated on the first day must not be taken
            ' off the start stock as well as counted in the period.
            Assert.Equal(20D, CDec(red("StanjeDatumOd")))
            Assert.Equal(0D, CDec(red("Razlika")))
        Next
    End Sub

    <Fact>
    Public Sub Purchase_prices_by_day_of_one_article_take_the_packaging_of_issue_slips()
        ' DajNCpoDanima for one packaging article: 10 at 2,00 on a closed issue slip, 4 on another
        ' one that was cancelled
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('I44D Gajba', 'I44D Gajba', 'I44D Gajba', 9, 0, 1, 1, 0, 1)")
        ' Article of Vrsta 9, its ID read back by its code.
        Dim art = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra='I44D Gajba'"))
        ' Issue slip 1: closed, not reversed.
        db.Exec("INSERT INTO IzdatniceG (id, mt, godina, broj, datum, zakljuceno, storno, datumzaklj) VALUES (14410000000001, 1441, 2030, 1, '2030-02-01', 1, 0, '2030-02-01')")
        ' Issue slip 2: closed, then reversed on 3 February.
        db.Exec("INSERT INTO IzdatniceG (id, mt, godina, broj, datum, zakljuceno, storno, datumzaklj, datumstorno) VALUES (14410000000002, 1441, 2030, 2, '2030-02-02', 1, 1, '2030-02-02', '2030-02-03')")
        ' Packaging movements are rows of ambalaza_inventar pointing at their slip by document
        ' kind 6 and ID: 10 in at 2.00.
        db.Exec("INSERT INTO ambalaza_inventar (vrsta_dokumenta, id_dokumenta, id_artikla, vrsta_artikla, ulaz, izlaz, nc) VALUES (6, 14410000000001, @p0, 9, 10, 0, 2)", art)
        ' 4 in on the reversed slip, which must drop out.
        db.Exec("INSERT INTO ambalaza_inventar (vrsta_dokumenta, id_dokumenta, id_artikla, vrsta_artikla, ulaz, izlaz, nc) VALUES (6, 14410000000002, @p0, 9, 4, 0, 2)", art)
        Dim p = {New SqlParameter("@MT", 1441), New SqlParameter("@dateStart", New DateTime(2030, 1, 1)), New SqlParameter("@dateEnd", New DateTime(2030, 3, 1, 23, 59, 59)),
                 New SqlParameter("@idartikla", art), New SqlParameter("@vrstaArtikla", 100), New SqlParameter("@tip_nc", 2)}
        Dim t = modPCKasa.SelectFromSP("DajNCpoDanima", p, Nothing, False)
        ' UkUlaz summed over the returned day rows is 10, not 14.
        Assert.Equal(10D, t.Rows.Cast(Of DataRow).Sum(Function(r) CDec(r("UkUlaz"))))
        ' nc of the first row is the slip's 2.00.
        Assert.Equal(2D, CDec(t.Rows(0)("nc")))
    End Sub

    <Fact>
    Public Sub Last_change_of_one_location_leaves_the_other_locations_dates()
        ' Both locations start with 10 May as both dates.
        db.Exec("INSERT INTO ZadnjaPromjena (MT, datum, datumDo) VALUES (1156, '2030-05-10', '2030-05-10')")
        db.Exec("INSERT INTO ZadnjaPromjena (MT, datum, datumDo) VALUES (1157, '2030-05-10', '2030-05-10')")
        ' Positional parameters: location 1156, from 1 May, to 12 May.
        db.Exec("EXEC ZadnjaPromjenaMT @p0, @p1, @p2", 1156L, New DateTime(2030, 5, 1), New DateTime(2030, 5, 12))
        ' Location 1156's datum moves back to 1 May.
        Assert.Equal(New DateTime(2030, 5, 1), CDate(db.Exec("SELECT datum FROM ZadnjaPromjena WHERE MT=1156")))
        ' Location 1157 keeps 10 May: the procedure's change must stay within the location it is
        ' given.
        Assert.Equal(New DateTime(2030, 5, 10), CDate(db.Exec("SELECT datum FROM ZadnjaPromjena WHERE MT=1157")))
        ' The other location's datumDo is also untouched.
        Assert.Equal(New DateTime(2030, 5, 10), CDate(db.Exec("SELECT datumDo FROM ZadnjaPromjena WHERE MT=1157")))
    End Sub

    <Fact>
    Public Sub Stock_takes_back_a_cancelled_delivery_note_and_a_cancelled_adjustment()
        Dim art = Artikl13("DB1160 Sok")
        ' Opening count of 5 for location 1160.
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (11603000000000, 2030, 1160, 0, 1, '2030-01-01', 1, 0, 'U')")
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11603000000000, 1, @p0, 5, 5, 2)", art)
        ' a delivery note of 2, closed and then cancelled
        db.Exec("INSERT INTO OtpremnicaG (MT, Godina, Broj, Datum, Zakljuceno, DatumZaklj, Storno, DatumStorno, VrstaSkladista) VALUES (1160, 2030, 1, '2030-02-01', 1, '2030-02-01', 1, '2030-02-05', 'U')")
        ' Line of 2 on the newest MT 1160 delivery header.
        db.Exec("INSERT INTO OtpremnicaS (ID, BrStavke, IDArtikla, Kolicina, NC) SELECT MAX(ID), 1, @p0, 2, 2 FROM OtpremnicaG WHERE MT=1160", art)
        ' an adjustment from 5 to 8, closed and then cancelled
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, DatumStorno, VrstaSkladista) VALUES (11603000000001, 2030, 1160, 1, 0, '2030-02-10', 1, 1, '2030-02-12', 'U')")
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11603000000001, 1, @p0, 5, 8, 2)", art)

        ' Both stock calls below use this shared field, taken from Config as at login.
        modPCKasa.mStanjeArtikala = CInt(db.Exec("SELECT StanjeArtikala FROM Config"))
        ' StanjeNaDanNew, as the till reads one article's stock
        Assert.Equal(5D, CDec(modPCKasa.ZalihaArtikla(1160, New DateTime(2030, 3, 1, 23, 59, 59), art)))
        ' StanjeBezNC, as the stock list reads every article's
        modPCKasa.ZalihaNCSviArtikli(1160, New DateTime(2030, 3, 1, 23, 59, 59))
        Dim s = modPCKasa.SelectResult("SELECT Saldo FROM #TempStanjeSVIArtikli WHERE IDArtikla=" & art, False, Nothing)
        ' Dropped before asserting so the temp table does not remain on the shared connection if
        ' the check fails.
        modPCKasa.SelectResult("DROP TABLE #tempstanjesviartikli", False, Nothing)
        Assert.Equal(5D, CDec(s.Rows(0)("Saldo")))
    End Sub

    <Fact>
    Public Sub Stock_book_sorted_by_department_lists_each_department_by_name()
        ' Zeta is made before Alfa, so by ID Zeta would come first; only the name order puts Alfa
        ' ahead.
        Dim zeta = Artikl13("DB1161 Zeta")
        Dim alfa = Artikl13("DB1161 Alfa")
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (11613000000000, 2030, 1161, 0, 1, '2030-01-01', 1, 0, 'U')")
        ' Zeta's opening count of 4 in the U warehouse.
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11613000000000, 1, @p0, 4, 4, 2)", zeta)
        ' Alfa is kept in the T warehouse (Vrsta 9), whose rows the book adds after the U warehouse's
        db.Exec("UPDATE Artikli SET Vrsta=9 WHERE ID=@p0", alfa)
        db.Exec("INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Zakljuceno, Storno, VrstaSkladista) VALUES (11613000000001, 2030, 1161, 0, 1, '2030-01-01', 1, 0, 'T')")
        ' Alfa's opening count of 3 in the T warehouse.
        db.Exec("INSERT INTO InventuraS (ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC) VALUES (11613000000001, 1, @p0, 3, 3, 2)", alfa)

        ' frmKnjigaPrometa_ZakljucnoStanje's sort 2: department, then name
        modPCKasa.mStanjeArtikala = CInt(db.Exec("SELECT StanjeArtikala FROM Config"))
        ' Period 1–9 February, sort 2; both articles are in department 0, so their names decide
        ' the order.
        Dim t = modPCKasa.KnjigaPrometaIZakljStanje(1161, New Date(2030, 2, 1), New Date(2030, 2, 9, 23, 59, 59), "0", 3, modPCKasa.mStanjeArtikala, 2)
        ' Only the two test articles' IDs are kept, in the table's row order.
        Dim ids = t.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("IDArtikla"))).Where(Function(i) i = zeta OrElse i = alfa).ToList()
        ' Alfa ahead of Zeta though Alfa's rows are appended after the U warehouse's: the sort
        ' must cover the combined rows.
        Assert.Equal({alfa, zeta}, ids)
    End Sub

    <Fact>
    Public Sub Cancelling_a_receipt_stores_its_total_with_the_cents()
        ' IDOrg is the value the procedure receives below; the row's own ID is read back by
        ' MAX(ID).
        db.Exec("INSERT INTO RacuniG (Godina, MT, Kasa, Z, ZBO, BrRacuna, Datum, Sat, DatumRacuna, Operater, Popust, IDOrg) VALUES (2030, 1162, 1, 1, 1, 1, '2030-05-02', '10:15:00', '2030-05-02', 1, 0, 11620301000000001)")
        Dim idRac = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=1162"))
        ' One line: 2 × 13.75 = 27.50.
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, NazivArtikla, Kolicina, MPC, Popust) VALUES (@p0, 1, 1, 'Kava', 2, 13.75, 0)", idRac)

        ' KreirajStornoRacun as the program creates it (prcKreirajStornoRac)
        Dim c As New SqlCommand("KreirajStornoRacun", modPCKasa.myConnection) With {.CommandType = CommandType.StoredProcedure}
        c.Parameters.AddWithValue("@id", 11620301000000001L)
        ' The procedure writes the new receipt's ID into this output parameter; 0 would mean none
        ' was made.
        c.Parameters.Add(New SqlParameter("@novi_id", SqlDbType.BigInt) With {.Direction = ParameterDirection.Output})
        c.ExecuteNonQuery()
        Assert.NotEqual(0L, CLng(c.Parameters("@novi_id").Value))
        ' The original's Storno column must hold 27.50 with its cents, not a rounded 27 or 28.
        Assert.Equal(27.5D, CDec(db.Exec("SELECT Storno FROM RacuniG WHERE ID=@p0", idRac)))
    End Sub

    <Fact>
    Public Sub Purchase_prices_are_updated_when_the_last_lock_falls_on_the_first_day()
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('G8 Kava lock', 'G8 Kava lock', 'G8 Kava lock', 9, 6200, 1, 1, 0, 1)")
        Dim kava = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv='G8 Kava lock'"))
        ' location 1172's posted receipt of the day before: 10 at 3.00
        db.Exec("INSERT INTO PrimkeG (MT,Godina,BrojPrimke,Datum,DatumZaklj,Zakljuceno,VrstaSkladista,PartnerID,Storno) VALUES (1172,2031,1172,@p0,@p0,1,'T',6201,0)", New Date(2031, 3, 9, 9, 0, 0))
        db.Exec("INSERT INTO PrimkeS (IDGlave,BrStavke,IDArtikla,Kolicina,NC) SELECT MAX(ID),1,@p0,10,3 FROM PrimkeG WHERE MT=1172", kava)
        ' its books are locked up to the first day of the recalculation
        db.Exec("INSERT INTO Lock (LockDatum, MT, RB) VALUES ('2031-03-10 00:00:00', 1172, 1)")
        ' Sale at 8:00 on 10 March with an explicit ID; its line starts with NC 0.
        db.Exec("INSERT INTO RacuniG (ID, MT, Kasa, Datum, BrRacuna) VALUES (1172001, 1172, 1, @p0, 1172)", New Date(2031, 3, 10, 8, 0, 0))
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, Kolicina, MPC, Vrsta, NC) VALUES (1172001, 1, @p0, 2, 9, 9, 0)", kava)
        modPCKasa.mVrstaNC = 1
        ' Recalculation for 10 March only, after the shared price-method field is set.
        modPCKasa.AzurirajNCNew(1172, New Date(2031, 3, 10), New Date(2031, 3, 10), True)
        ' The sale line's NC becomes 3, the price from the receipt before the lock, instead of
        ' staying 0.
        Assert.Equal(3D, Math.Round(CDec(db.Exec("SELECT NC FROM RacuniS WHERE ID=1172001")), 2))
    End Sub

    <Fact>
    Public Sub Azbar_closing_that_fails_on_the_server_shows_its_error()
        ' A pour on till 1 of location 1173, which has no receipt and no open day: the server
        ' refuses its closing row (no Z and no fiscal date).
        db.Exec("INSERT INTO AzbarSN (MT, Kasa, Port, Datum, IDArtikla, azNlu, azSize, Status, Istoceno) VALUES (1173, 1, 1, '2031-03-10', 1, 1, 1, 'OK', 1)")
        Using d As New Dialogs()
            ' The routine reports the server's refusal through a dialog collected by the scope
            ' rather than throwing.
            modPCKasa.ZakljuciAzbarPromet(1173, 1)
            ' Only the start of the message text is compared.
            Assert.Contains(d.Messages, Function(m) m.StartsWith("Greška pri zaključenju azbar p"))
        End Using
    End Sub

    <Fact>
    Public Sub Price_change_report_leaves_the_stock_of_manual_records_outside_its_period()
        ' DajArtikleZPC for March: a manual price-change record closed in January keeps the stock
        ' and the old price it was stored with
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('I36G1 Vino', 'I36G1 Vino', 'I36G1 Vino', 9, 0, 1, 1, 0, 1)")
        Dim art = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra='I36G1 Vino'"))
        ' Manual record (RucnoKreiran 1) closed 10 January, its line storing stock 7 and old price
        ' 10.
        db.Exec("INSERT INTO ZapisnikG (MT, Godina, BrojZapisnika, Datum, Zakljuceno, Storno, VrstaSkladista, DatumZaklj, RealDatumZaklj, SmartCommStatus, RucnoKreiran) VALUES (1300, 2030, 1, '2030-01-10', 1, 0, 'T', '2030-01-10 08:00', '2030-01-10 08:00', 2, 1)")
        db.Exec("INSERT INTO ZapisnikS (IDZapisnika, BrStavke, IDArtikla, Zaliha, StaraMPC, NovaMPC) SELECT MAX(ID), 1, @p0, 7, 10, 12 FROM ZapisnikG WHERE MT=1300", art)
        Dim p = {New SqlParameter("@mt", 1300L), New SqlParameter("@dateStart", New DateTime(2030, 3, 1)), New SqlParameter("@dateEnd", New DateTime(2030, 3, 31, 23, 59, 59)), New SqlParameter("@tip", 2)}
        ' The procedure must run for March; what is checked is only what it leaves in ZapisnikS.
        Assert.NotNull(modPCKasa.SelectFromSP("DajArtikleZPC", p, Nothing, False))
        ' A record closed before 1 March lies outside the period, so its stored stock of 7 must
        ' not be recalculated.
        Assert.Equal(7D, CDec(db.Exec("SELECT Zaliha FROM ZapisnikS WHERE IDArtikla=@p0", art)))
        ' The stored old price of 10 must stay too.
        Assert.Equal(10D, CDec(db.Exec("SELECT StaraMPC FROM ZapisnikS WHERE IDArtikla=@p0", art)))
    End Sub

    <Fact>
    Public Sub Closing_documents_at_head_office_keeps_one_price_per_article()
        ' aktivacija_dokumenta as aktivacija_podataka calls it on the head office's database
        ' (@centralna_baza 1): each document's price replaces the article's row in the price list
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('I36G1 Sok', 'I36G1 Sok', 'I36G1 Sok', 3, 0, 1, 1, 0, 1)")
        Dim art = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra='I36G1 Sok'"))
        ' Existing price-list row of 9 for location 1301, till 1.
        db.Exec("INSERT INTO Cjenik (MT, Kasa, IDArtikla, MPC1, Aktivan) VALUES (1301, 1, @p0, 9, 1)", art)
        ' Closed calculation with SmartCommStatus 1, which activation turns to 2.
        db.Exec("INSERT INTO KalkulacijeG (MT, Godina, Broj, Zakljuceno, Storno, SmartCommStatus, DatumOrg) VALUES (1301, 2030, 1, 1, 0, 1, '2030-01-10')")
        Dim kalk = CLng(db.Exec("SELECT MAX(ID) FROM KalkulacijeG WHERE MT=1301"))
        db.Exec("INSERT INTO KalkulacijeS (ID, IDArtikla, NC, MPC) VALUES (@p0, @p1, 5, 12)", kalk, art)
        db.Exec("INSERT INTO ZapisnikG (MT, Godina, BrojZapisnika, Datum, Zakljuceno, Storno, VrstaSkladista, DatumOrg) VALUES (1301, 2030, 1, '2030-01-11', 1, 0, 'T', '2030-01-11')")
        Dim zap = CLng(db.Exec("SELECT MAX(ID) FROM ZapisnikG WHERE MT=1301"))
        db.Exec("INSERT INTO ZapisnikS (IDZapisnika, BrStavke, IDArtikla, NovaMPC) VALUES (@p0, 1, @p1, 14)", zap, art)

        ' Builds the parameters as the caller passes them; each call passes -1 for the document it
        ' does not activate and reads the result text.
        Dim aktiviraj = Function(idKalk As Long, idZap As Long)
                            Dim p = {New SqlParameter("@MT", SqlDbType.Int) With {.Value = 1301}, New SqlParameter("@kasa", SqlDbType.Int) With {.Value = 1},
                                     New SqlParameter("@datum_aktivacije", SqlDbType.DateTime) With {.Value = New DateTime(2030, 1, 12)}, New SqlParameter("@user_aktivacije", SqlDbType.NVarChar) With {.Value = "I36G1"},
                                     New SqlParameter("@aktivacija_cjenika", SqlDbType.Bit) With {.Value = 0}, New SqlParameter("@aktivacija_menu_designera", SqlDbType.Bit) With {.Value = 0},
                                     New SqlParameter("@id_kalkulacije", SqlDbType.BigInt) With {.Value = idKalk}, New SqlParameter("@id_zapisnika", SqlDbType.BigInt) With {.Value = idZap},
                                     New SqlParameter("@id_proizvodne_kalkulacije", SqlDbType.BigInt) With {.Value = -1L}, New SqlParameter("@centralna_baza", SqlDbType.Int) With {.Value = 1}}
                            Return modPCKasa.SelectFromSP("aktivacija_dokumenta", p, Nothing, False).Rows(0)("result")
                        End Function
        Assert.Equal("OK", aktiviraj(kalk, -1L))
        Assert.Equal(2, CInt(db.Exec("SELECT SmartCommStatus FROM KalkulacijeG WHERE ID=@p0", kalk)))
        ' Still a single price-list row for the location, not a second one.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Cjenik WHERE MT=1301")))
        ' Its MPC1 replaced, 9 → 12, from the calculation.
        Assert.Equal(12D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1301")))
        ' Now the price-change record alone.
        Assert.Equal("OK", aktiviraj(-1L, zap))
        Assert.Equal(2, CInt(db.Exec("SELECT SmartCommStatus FROM ZapisnikG WHERE ID=@p0", zap)))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Cjenik WHERE MT=1301")))
        ' Still one row, its price now 14 from the record.
        Assert.Equal(14D, CDec(db.Exec("SELECT MPC1 FROM Cjenik WHERE MT=1301")))
    End Sub

    <Fact>
    Public Sub Turnover_book_without_transfers_counts_a_receipt_paid_twice_once()
        ' Payment kinds: cash (Vrsta 0) and card (Vrsta 1).
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Vrsta) VALUES (1310, 'I36G2 Gotovina', 0)")
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Vrsta) VALUES (1311, 'I36G2 Kartica', 1)")
        ' a receipt of location 1310: 2 x 10 with 25 % VAT, paid 5 in cash and 15 by card
        db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna) VALUES (1310, 1, 2030, '2030-06-10 12:00', 1)")
        Dim rac = CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=1310"))
        db.Exec("INSERT INTO MPRStavke (ID, BrStavke, IDArtikla, Kolicina, MPC, Iznos, Ambalaza) VALUES (@p0, 1, 0, 2, 10, 20, 0)", rac)
        db.Exec("INSERT INTO MPRPorezi (ID, BrStavke, VrstaPoreza, PorezID, Osnovica, Stopa, IznosPoreza) VALUES (@p0, 1, 0, 1, 16, 25, 4)", rac)
        ' Two payments, 5 and 15, for one receipt of 20; pairing each tax row with each payment
        ' would count the tax row twice.
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1310, 5)", rac)
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1311, 15)", rac)

        ' knjiga_prometa as frm_knjiga_prometa calls it with "bez virmana" ticked
        Dim p = {New SqlParameter("@MT", 1310L), New SqlParameter("@period_od", "2030-06-01 00:00:00"), New SqlParameter("@period_do", "2030-06-30 23:59:59"), New SqlParameter("@bez_virmana", 1)}
        Dim ds = modPCKasa.SelectDSFromSP("knjiga_prometa", p, {"tblA", "tblB"}, Nothing, False)
        ' Single() asserts exactly one tax row.
        Dim porez = ds.Tables(1).Rows.Cast(Of DataRow).Single()
        Assert.Equal(25D, CDec(porez("pdvstopa")))
        ' brutto 20, not 40: the receipt is summed once despite its two payment rows.
        Assert.Equal(20D, CDec(porez("brutto")))
        Assert.Equal(16D, Math.Round(CDec(porez("osnovica")), 2))
    End Sub

    <Fact>
    Public Sub Items_by_payment_of_a_Z_take_only_its_location_under_the_payments_name()
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Vrsta) VALUES (1312, 'I36G2 Kartica Z', 1)")
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('I36G2 Sok', 'I36G2 Sok', 'I36G2 Sok', 3, 0, 1, 1, 0, 1)")
        Dim sok = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra='I36G2 Sok'"))
        ' Z 7 of location 1311 and Z 7 of location 1312: one receipt each, 2 x 10 paid by card
        For Each mt In {1311, 1312}
            db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Z, Datum, BrRacuna, Popust, Sank) VALUES (@p0, 1, 2030, 7, '2030-06-11 12:00', 1, 0, 0)", mt)
            Dim rac = CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=@p0", mt))
            db.Exec("INSERT INTO MPRStavke (ID, BrStavke, IDArtikla, Kolicina, MPC, Iznos, Ambalaza, Popust) VALUES (@p0, 1, @p1, 2, 10, 20, 0, 0)", rac, sok)
            db.Exec("INSERT INTO MPRPorezi (ID, BrStavke, VrstaPoreza, PorezID, Osnovica, Stopa, IznosPoreza) VALUES (@p0, 1, 0, 1, 16, 25, 4)", rac)
            db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1312, 20)", rac)
        Next

        ' the parameters as artikli_po_placanjima passes them for Z 7 of location 1311
        Dim p = {New SqlParameter("@MT", 1311), New SqlParameter("@datum_od", New DateTime(2030, 6, 11)), New SqlParameter("@datum_do", New DateTime(2030, 6, 11)),
                 New SqlParameter("@kasa", 1), New SqlParameter("@sank", -1), New SqlParameter("@bez_repke", 0), New SqlParameter("@z", 7), New SqlParameter("@nezakljuceni", 0)}
        Dim t = modPCKasa.SelectFromSP("promet_artikli_placanja", p, Nothing, False)
        ' One row with 2 units from location 1311, not 4 from both.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(2D, CDec(t.Rows(0)("kolicina")))
        ' placanje carries the payment kind's name from VrstePlacanja.
        Assert.Equal("I36G2 Kartica Z", t.Rows(0)("placanje").ToString())
    End Sub

    <Fact>
    Public Sub Thor_account_turnover_shares_a_receipt_between_cash_and_transfer()
        db.Exec("INSERT INTO MT (MT, NazivMT, MTFiskalnaOznaka) VALUES (1313, 'MT 1313', 'PP1313')")
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Vrsta) VALUES (1313, 'I36G2 Gotovina T', 0)")
        db.Exec("INSERT INTO VrstePlacanja (ID, Naziv, Vrsta) VALUES (1314, 'I36G2 Virman T', 3)")
        db.Exec("INSERT INTO Artikli (Naziv, NazivKasa, Sifra, Vrsta, Odjel, Porez, Aktivan, Ambalaza, JMJ) VALUES ('I36G2 Pivo', 'I36G2 Pivo', 'I36G2 Pivo', 3, 0, 1, 1, 0, 1)")
        Dim pivo = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Sifra='I36G2 Pivo'"))
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla, thorfin_grupa) VALUES (@p0, 1)", pivo)
        ' a receipt with a net amount of 16 (20 gross), paid 5 in cash and 15 by transfer
        db.Exec("INSERT INTO MPRGlava (MT, Kasa, Godina, Datum, BrRacuna) VALUES (1313, 1, 2030, '2030-06-12 10:00', 1)")
        Dim rac = CLng(db.Exec("SELECT MAX(ID) FROM MPRGlava WHERE MT=1313"))
        db.Exec("INSERT INTO MPRStavke (ID, BrStavke, IDArtikla, Kolicina, MPC, Iznos, Ambalaza) VALUES (@p0, 1, @p1, 2, 10, 20, 0)", rac, pivo)
        db.Exec("INSERT INTO MPRPorezi (ID, BrStavke, VrstaPoreza, PorezID, Osnovica, Stopa, IznosPoreza) VALUES (@p0, 1, 0, 1, 16, 25, 4)", rac)
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1313, 5)", rac)
        db.Exec("INSERT INTO MPRPlacanja (ID, IDPlacanja, Iznos) VALUES (@p0, 1314, 15)", rac)

        ' Runs a procedure for 12 June and keeps the rows of this location's fiscal mark.
        Dim dan = Function(procedura As String) modPCKasa.SelectFromSP(procedura, {New SqlParameter("@datum", New DateTime(2030, 6, 12))}, Nothing, False).Select("MTFiskalnaOznaka='PP1313'")
        ' Net 16 shared by payment: cash 5 of 20 gives 16 × 5 / 20 = 4.
        Assert.Equal(4D, Math.Round(CDec(dan("THOR_V_PROMET_KASE_KONTO").Single()("netto_promet")), 2))
        ' Transfer 15 of 20 gives 16 × 15 / 20 = 12; 4 + 12 = 16.
        Assert.Equal(12D, Math.Round(CDec(dan("THOR_V_PROMET_KASE_VIRMAN_KONTO").Single()("netto_promet")), 2))
    End Sub

    <Fact>
    Public Sub Discount_upgrade_keeps_the_default_of_an_order_line_when_an_old_line_has_none()
        ' a database from before the upgrade: Narudzbe.Popust may be NULL, and an order line of
        ' table 1320 has no discount
        db.Exec("ALTER TABLE Narudzbe DROP CONSTRAINT DF_Narudzbe_Popust")
        db.Exec("ALTER TABLE Narudzbe ALTER COLUMN Popust numeric(18,8) NULL")
        ' Default 0 put back, so only the explicit NULL below is NULL.
        db.Exec("ALTER TABLE Narudzbe ADD CONSTRAINT DF_Narudzbe_Popust DEFAULT (0) FOR Popust")
        db.Exec("INSERT INTO Narudzbe (Stol, MT, Kasa, Naziv, Popust) VALUES (1320, 1, 1, 'I36G3 Kava', NULL)")
        ' Runs the upgrade's Private Shared Popust step by reflection on the shared connection,
        ' inside a Dialogs scope.
        Dim popustKorak = Sub()
                              Using d As New Dialogs()
                                  ' NonPublic Or Static finds a Private Shared method; Invoke gets
                                  ' Nothing as its target because the method is shared.
                                  GetType(modUpdateBaze).GetMethod("Popust", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {modPCKasa.myConnection})
                              End Using
                          End Sub
        Try
            ' First run, with the NULL line of table 1320 present.
            popustKorak()
            ' a line ordered after the upgrade gets no discount, not NULL
            db.Exec("INSERT INTO Narudzbe (Stol, MT, Kasa, Naziv) VALUES (1320, 1, 1, 'I36G3 Sok')")
            Dim popust = db.Exec("SELECT Popust FROM Narudzbe WHERE Stol=1320 AND Naziv='I36G3 Sok'")
            ' IsDBNull tells a database NULL apart from 0.
            Assert.False(IsDBNull(popust))
            Assert.Equal(0D, CDec(popust))
        Finally
            ' without the lines the step ends as the start's upgrade left it
            db.Exec("DELETE FROM Narudzbe WHERE Stol=1320")
            ' Runs again without any table 1320 lines, so the column ends as the start's upgrade
            ' left it even if an assertion failed.
            popustKorak()
        End Try
    End Sub

    <Fact>
    Public Sub Upgrade_run_again_keeps_one_receipt_slip_layout()
        ' the start's upgrade runs its slip_template step on every start
        Using d As New Dialogs()
            ' The every-start form of the upgrade, with False.
            modUpdateBaze.UpdateBaze(False)
        End Using
        ' Exactly one NAZ_KUP layout: the step must not insert it again.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM slip_template WHERE oznaka = 'NAZ_KUP'"))
    End Sub

    <Fact>
    Public Sub Upgrade_copies_each_old_recipe_under_its_own_header()
        ' an article with a sales recipe of two ingredients (Normativi) and a production recipe of
        ' one (NormativiS), from before the recipes moved to NormG/NormS
        db.Exec("INSERT INTO Normativi (IDArtikla, IDSastojka, NormativNeto, NormativBruto) VALUES (1340901, 1340902, 0.03, 0.03)")
        db.Exec("INSERT INTO Normativi (IDArtikla, IDSastojka, NormativNeto, NormativBruto) VALUES (1340901, 1340903, 0.1, 0.1)")
        ' One production ingredient.
        db.Exec("INSERT INTO NormativiS (IDArtikla, IDSastojka, NormativNeto, NormativBruto) VALUES (1340901, 1340904, 0.2, 0.2)")
        Using d As New Dialogs()
            ' The full upgrade run copies them into NormG and NormS.
            modUpdateBaze.UpdateBaze(True)
        End Using
        ' Sales recipe header: vrsta 'U' with MT -1.
        Dim u = CLng(db.Exec("SELECT idNorm FROM NormG WHERE idartikla=1340901 AND MT=-1 AND vrsta='U'"))
        ' Production recipe header: vrsta 'P' with MT -1.
        Dim p = CLng(db.Exec("SELECT idNorm FROM NormG WHERE idartikla=1340901 AND MT=-1 AND vrsta='P'"))
        ' Two lines under the sales header and one under the production header, not three under
        ' one.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM NormS WHERE idNorm=@p0", u)))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM NormS WHERE idNorm=@p0", p)))
    End Sub
End Class
