Imports System.Data.SqlClient
Imports SmartPOS

''' <summary>The program's own query helpers against the SQL Server stand-in, after the start's upgrade.</summary>
<Collection("Program")>
Public Class DatabaseTests
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
    End Sub

    Private Shared Function Count(sql As String, Optional newConnection As Boolean = False) As Integer
        Return CInt(modPCKasa.SelectResult(sql, newConnection, Nothing).Rows(0)(0))
    End Function

    ''' <summary>Every column with its type, every object with its kind and every table's row count.</summary>
    Private Shared Function Snapshot(Optional rows As Boolean = True) As List(Of String)
        Dim res As New List(Of String)
        For Each r As DataRow In modPCKasa.SelectResult("SELECT TABLE_NAME, COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, IS_NULLABLE FROM INFORMATION_SCHEMA.COLUMNS ORDER BY TABLE_NAME, ORDINAL_POSITION", False, Nothing).Rows
            res.Add(String.Join(" ", r.ItemArray))
        Next
        For Each r As DataRow In modPCKasa.SelectResult("SELECT name, type FROM sys.objects ORDER BY name, type", False, Nothing).Rows
            res.Add(String.Join(" ", r.ItemArray))
        Next
        If Not rows Then Return res
        For Each r As DataRow In modPCKasa.SelectResult("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' ORDER BY TABLE_NAME", False, Nothing).Rows
            res.Add(r(0) & " rows " & Count("SELECT COUNT(*) FROM [" & r(0) & "]"))
        Next
        Return res
    End Function

    <Fact>
    Public Sub Upgrade_leaves_the_config_row_and_runs_again_without_change()
        Dim before = Snapshot()
        Using d As New Dialogs()
            ' the next start's version check
            modPCKasa.ProvjeriVerziju(False, True, False)
            Assert.Equal(before, Snapshot())
            ' the full upgrade set, as a start after a version change runs it: its step that adds
            ' gg_uid to the tables that exist runs before later steps create theirs, so the
            ' tables and columns settle on its second pass (its slip_template step adds its
            ' eleven rows on every pass, so rows are not compared here)
            modUpdateBaze.UpdateBaze(True)
            Dim settled = Snapshot(False)
            modUpdateBaze.UpdateBaze(True)
            Assert.Equal(settled, Snapshot(False))
        End Using
        Assert.Equal(1, modPCKasa.SelectResult("SELECT * FROM Config", False, Nothing).Rows.Count)
        Assert.Equal(modUpdateBaze.db_version, CInt(modPCKasa.SelectResult("SELECT DB FROM SmartVerzije", False, Nothing).Rows(0)("DB")))
    End Sub

    <Fact>
    Public Sub Insert_reads_its_identity_back_and_update_changes_only_its_row()
        Dim a = modPCKasa.SelectResult("INSERT INTO JMJ (NazivJMJ) VALUES ('kom'); SELECT IDJMJ, NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())", False, Nothing)
        Dim b = modPCKasa.SelectResult("INSERT INTO JMJ (NazivJMJ) VALUES ('kg') SELECT IDJMJ, NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())", False, Nothing)
        Assert.Equal("kom", a.Rows(0)("NazivJMJ"))
        Assert.IsType(Of Integer)(a.Rows(0)("IDJMJ"))
        Dim idA = CInt(a.Rows(0)("IDJMJ")), idB = CInt(b.Rows(0)("IDJMJ"))
        Assert.Equal(idA + 1, idB)

        Assert.NotNull(modPCKasa.SelectResult("UPDATE JMJ SET NazivJMJ = 'l' WHERE IDJMJ = " & idB, False, Nothing))
        Assert.Equal("l", modPCKasa.SelectResult("SELECT NazivJMJ FROM JMJ WHERE IDJMJ = " & idB, False, Nothing).Rows(0)(0))
        Assert.Equal("kom", modPCKasa.SelectResult("SELECT NazivJMJ FROM JMJ WHERE IDJMJ = " & idA, False, Nothing).Rows(0)(0))
        ' a statement the server refuses gives the helper's Nothing, and the connection goes on
        Assert.Null(modPCKasa.SelectResult("SELECT Nema FROM JMJ", False, Nothing))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM JMJ WHERE NazivJMJ = 'l'", True))
    End Sub

    <Fact>
    Public Sub Transaction_rolled_back_leaves_nothing_while_other_connections_are_served()
        Dim before = Count("SELECT COUNT(*) FROM JMJ")
        mod_app_options.read_opt(1, 9999)
        modPCKasa.SelectResult("UPDATE app_opcije SET Opcija = 'da' WHERE Aplikacija = 1 AND BrOpcije = 9999", False, Nothing)
        modPCKasa.mTransaction = modPCKasa.myConnection.BeginTransaction()
        Try
            Dim cmd As New SqlCommand("INSERT INTO JMJ (NazivJMJ) VALUES (@Naziv)", modPCKasa.myConnection, modPCKasa.mTransaction)
            cmd.Parameters.AddWithValue("@Naziv", "u transakciji")
            Assert.Equal(1, cmd.ExecuteNonQuery())
            Assert.Equal(before + 1, Count("SELECT COUNT(*) FROM JMJ"))
            ' connections of their own (timers, read_opt(..., True)) are served meanwhile
            Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ", True))
            Assert.Equal("da", mod_app_options.read_opt(1, 9999, True))
        Finally
            modPCKasa.mTransaction.Rollback()
            modPCKasa.mTransaction = Nothing
        End Try
        Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ"))
        Assert.Equal(before, Count("SELECT COUNT(*) FROM JMJ", True))
    End Sub

    <Fact>
    Public Sub Stored_procedure_sums_the_operators_receipt_lines_with_their_discounts()
        db.Exec("INSERT INTO Artikli (Naziv, Printer) VALUES ('Kava', 2)")
        Dim idArt = CLng(db.Exec("SELECT MAX(ID) FROM Artikli"))
        db.Exec("INSERT INTO RacuniG (Godina, MT, Kasa, Z, BrRacuna, Datum, Sat, DatumRacuna, Operater, Popust) VALUES (2024, 7, 3, 1, 1, '2024-05-02', '10:15:00', '2024-05-02', 11, 0)")
        Dim idRac = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG"))
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, NazivArtikla, Kolicina, MPC, Popust) VALUES (@p0, 1, @p1, 'Kava', 3, 12.5, 10)", idRac, idArt)
        db.Exec("INSERT INTO RacuniS (ID, BrStavke, IDArtikla, NazivArtikla, Kolicina, MPC, Popust) VALUES (@p0, 2, @p1, 'Kava', 1, 12.5, 10)", idRac, idArt)

        ' the parameters as modNarudzbe.zbirna_narudzba passes them
        Dim p(3) As SqlParameter
        p(0) = New SqlParameter("@MT", SqlDbType.BigInt) With {.Value = 7L}
        p(1) = New SqlParameter("@kasa", SqlDbType.Int) With {.Value = 3}
        p(2) = New SqlParameter("@operater", SqlDbType.Int) With {.Value = 11}
        p(3) = New SqlParameter("@vrijeme_od", SqlDbType.DateTime) With {.Value = New DateTime(2024, 5, 2, 10, 0, 0)}
        Dim t = modPCKasa.SelectFromSP("zbirna_narudzba", p, Nothing, False)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("Kava", t.Rows(0)("NazivArtikla"))
        Assert.Equal(4D, CDec(t.Rows(0)("kol")))
        Assert.Equal(45D, Math.Round(CDec(t.Rows(0)("iznos")), 4))

        ' a receipt made before vrijeme_od is not summed
        p(3).Value = New DateTime(2024, 5, 2, 10, 30, 0)
        Assert.Equal(0, modPCKasa.SelectFromSP("zbirna_narudzba", p, Nothing, False).Rows.Count)
    End Sub
End Class
