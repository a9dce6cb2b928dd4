' Keeps the database's stored procedures in step with the application by dropping each one and
' then recreating it from SQL text built in code. Each routine sends its statements through
' ExecuteSQLStmt in the same order, DROP then CREATE, and discards any exception from either step.
' Two of the procedures list documents still open (Zakljuceno = 0) up to a given date for one
' location. The third calls one of two other procedures, chosen by whether an article id is given.
' The routines share no state, so they can run in any order and as often as needed.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Recreates DajNezakljDokNew, the variant that filters by year and warehouse type and also
    ''' returns each document's ID, so a caller can open the listed document and not just show its
    ''' number.
    ''' </summary>
    Public Sub prcDajNezakljDokNew()


        Dim sSQL As String
        ' The DROP must run before the CREATE, because SQL Server rejects CREATE PROCEDURE when a
        ' procedure of that name already exists.
        sSQL = "DROP PROCEDURE [dbo].[DajNezakljDokNew]"
        ' On a database where the procedure has never existed the DROP raises an error; the empty
        ' Catch lets the routine go on to the CREATE.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try


        ' @Godina is optional; calling with only the first three arguments makes it the year of
        ' the server's current date. Both branches keep rows dated on or before @datum that are
        ' not closed and belong to @Godina. Inter-warehouse documents are matched on Otpremno with
        ' Ulaz = 0 for outgoing rows and on Dopremno with Ulaz = 1 for incoming rows, so both
        ' sides of a transfer can appear. Inventory rows split on VrstaInventure: 1 gives ident 0
        ' and 0 gives ident 1. Only the 'T' branch adds KalkulacijeG (ident 13), and that part has
        ' no warehouse filter. The ident column only sets the order, inventory first, and is not
        ' returned. Rows with the same ident have no fixed order among themselves.
        sSQL = "CREATE PROCEDURE [dbo].[DajNezakljDokNew] " + vbLf + _
"-- Add the parameters for the stored procedure here " + vbLf + _
"@MT bigint, " + vbLf + _
"@datum datetime, " + vbLf + _
"@VrstaSkladista nvarchar(10), " + vbLf + _
"@Godina int=null " + vbLf + _
"AS " + vbLf + _
"BEGIN " + vbLf + _
"IF @Godina IS NULL " + vbLf + _
"SET @Godina = DATEPART(yyyy, GETDATE()) " + vbLf + _
"-- SET NOCOUNT ON added to prevent extra result sets from " + vbLf + _
"-- interfering with SELECT statements. " + vbLf + _
"SET NOCOUNT ON; " + vbLf + _
"-- Insert statements for procedure here " + vbLf + _
"if @VrstaSkladista='T' " + vbLf + _
"begin " + vbLf + _
"SELECT vrstadok ,brojdok ,ID,datumdok  FROM " + vbLf + _
"(SELECT 2 ident,'PRIMKE' vrstadok,ID, BrojPrimke brojdok,Datum datumdok FROM dbo.PrimkeG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 3 ident,'POVRAT' vrstadok,ID,BrojPovrata  brojdok,Datum datumdok FROM dbo.PovratG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 4 ident,'OTPIS' vrstadok,ID,BrojOtpisa brojdok,Datum datumdok FROM dbo.OtpisG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 5 ident,'RAČUNI VIRMANSKI' vrstadok,ID,Broj brojdok,Datum datumdok FROM dbo.VPRGlava WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 6 ident,'OTPREMNICE' vrstadok,ID,Broj brojdok,Datum datumdok FROM dbo.OtpremnicaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 8 ident,'MEĐUSKLADIŠNI IZLAZI' vrstadok,ID,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Otpremno =@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina AND Ulaz=0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 9 ident,'MEĐUSKLADIŠNI ULAZI' vrstadok,ID,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Dopremno =@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina AND Ulaz=1 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 0 ident,'INVENTURA' vrstadok,ID,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =1 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 1 ident,'INVENTURA USKLAĐENJE' vrstadok,ID,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 10 ident,'PROIZVODNA SASTAVNICA' vrstadok,ID,BrojProizvodnje  brojdok,Datum datumdok FROM dbo.ProizvodnjaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 11 ident,'PROIZVODNA KALKULACIJA' vrstadok,ID,Broj  brojdok,Datum datumdok FROM dbo.KalkulacijeProizvG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 12 ident,'ZAPISNIK O PROMJENI CIJENE' vrstadok,ID,BrojZapisnika  brojdok,Datum datumdok FROM dbo.ZapisnikG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 13 ident,'KALKULACIJA' vrstadok,ID,Broj  brojdok,Datum datumdok FROM dbo.KalkulacijeG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and Godina=@Godina)X " + vbLf + _
"ORDER BY ident " + vbLf + _
"end " + vbLf + _
"else " + vbLf + _
"SELECT vrstadok ,brojdok ,ID,datumdok  FROM " + vbLf + _
"(SELECT 2 ident,'PRIMKE' vrstadok,ID, BrojPrimke brojdok,Datum datumdok FROM dbo.PrimkeG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 3 ident,'POVRAT' vrstadok,ID,BrojPovrata  brojdok,Datum datumdok FROM dbo.PovratG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 4 ident,'OTPIS' vrstadok,ID,BrojOtpisa brojdok,Datum datumdok FROM dbo.OtpisG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 5 ident,'RAČUNI VIRMANSKI' vrstadok,ID,Broj brojdok,Datum datumdok FROM dbo.VPRGlava WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 6 ident,'OTPREMNICE' vrstadok,ID,Broj brojdok,Datum datumdok FROM dbo.OtpremnicaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 8 ident,'MEĐUSKLADIŠNI IZLAZI' vrstadok,ID,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Otpremno =@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina AND Ulaz=0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 9 ident,'MEĐUSKLADIŠNI ULAZI' vrstadok,ID,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Dopremno =@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina AND Ulaz=1 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 0 ident,'INVENTURA' vrstadok,ID,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =1 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 1 ident,'INVENTURA USKLAĐENJE' vrstadok,ID,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 10 ident,'PROIZVODNA SASTAVNICA' vrstadok,ID,BrojProizvodnje  brojdok,Datum datumdok FROM dbo.ProizvodnjaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 11 ident,'PROIZVODNA KALKULACIJA' vrstadok,ID,Broj  brojdok,Datum datumdok FROM dbo.KalkulacijeProizvG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 12 ident,'ZAPISNIK O PROMJENI CIJENE' vrstadok,ID,BrojZapisnika  brojdok,Datum datumdok FROM dbo.ZapisnikG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 and VrstaSkladista=@VrstaSkladista and Godina=@Godina)X " + vbLf + _
"ORDER BY ident " + vbLf + _
"END "


        ' Any failure of the CREATE is discarded here as well, so the routine gives no sign that
        ' the procedure is missing after it runs.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Recreates the older DajNezakljDok, which takes only a location and a cutoff date and returns
    ''' type, number and date without an ID.
    ''' </summary>
    Public Sub prcDajNezakljDok()


        Dim sSQL As String
        ' The DROP runs first so the CREATE that follows does not collide with an existing
        ' procedure; an error when the procedure does not exist is ignored.
        sSQL = "DROP PROCEDURE [dbo].[DajNezakljDok]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try


        ' This query has no year filter, so open documents from every year up to @datum are
        ' returned. The RacuniG part filters on DatumRacuna and has no Zakljuceno condition, so
        ' every cash receipt up to the date is listed, closed or not. Inventory and processing
        ' documents appear once per warehouse type, with 'U' and 'T' labels. Inter-warehouse rows
        ' are matched only on Otpremno or Dopremno, with no Ulaz check. OTPREMNICA and IZDATNICA
        ' share ident 8, so their relative order is not fixed.
        sSQL = "CREATE PROCEDURE [dbo].[DajNezakljDok] " + vbLf + _
"-- Add the parameters for the stored procedure here " + vbLf + _
"@MT bigint, " + vbLf + _
"@datum datetime " + vbLf + _
"AS " + vbLf + _
"BEGIN " + vbLf + _
"-- SET NOCOUNT ON added to prevent extra result sets from " + vbLf + _
"-- interfering with SELECT statements. " + vbLf + _
"SET NOCOUNT ON; " + vbLf + _
"-- Insert statements for procedure here " + vbLf + _
"SELECT vrstadok ,brojdok ,datumdok  FROM " + vbLf + _
"(SELECT 3 ident,'PRIMKA' vrstadok,BrojPrimke brojdok,Datum datumdok FROM dbo.PrimkeG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 4 ident,'POVRAT' vrstadok,BrojPovrata  brojdok,Datum datumdok FROM dbo.PovratG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 7 ident,'OTPIS' vrstadok,BrojOtpisa brojdok,Datum datumdok FROM dbo.OtpisG WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 11 ident,'RAČUN VIRMANSKI' vrstadok,Broj brojdok,Datum datumdok FROM dbo.VPRGlava WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 8 ident,'OTPREMNICA' vrstadok,Broj brojdok,Datum datumdok FROM dbo.OtpremnicaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 8 ident,'IZDATNICA' vrstadok,Broj brojdok,Datum datumdok FROM dbo.IzdatniceG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 12 ident,'RAČUN KASA' vrstadok,BrRacuna  brojdok,Datum datumdok FROM dbo.RacuniG WHERE mt=@MT AND DatumRacuna <=@datum " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 6 ident,'MEĐUSKLADIŠNI IZLAZ' vrstadok,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Otpremno =@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 5 ident,'MEĐUSKLADIŠNI ULAZ' vrstadok,RbMedjuskl  brojdok,Datum datumdok FROM dbo.MedjusklG  WHERE Dopremno =@MT AND datum<=@datum AND Zakljuceno =0 " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 0 ident,'INVENTURA UGO' vrstadok,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =1 AND VrstaSkladista ='U' " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 1 ident,'INVENTURA USKLAĐENJE UGO' vrstadok,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =0 AND VrstaSkladista ='U' " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 0 ident,'INVENTURA TRG' vrstadok,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =1 AND VrstaSkladista ='T' " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 1 ident,'INVENTURA USKLAĐENJE TRG' vrstadok,BrInventure  brojdok,Datum datumdok FROM dbo.InventuraG   WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaInventure =0 AND VrstaSkladista ='T' " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 9 ident,'PRERADA UGO' vrstadok,BrojProizvodnje  brojdok,Datum datumdok FROM dbo.ProizvodnjaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaSkladista ='U' " + vbLf + _
"UNION ALL " + vbLf + _
"SELECT 10 ident,'PRERADA TRG' vrstadok,BrojProizvodnje  brojdok,Datum datumdok FROM dbo.ProizvodnjaG  WHERE mt=@MT AND datum<=@datum AND Zakljuceno =0 AND VrstaSkladista ='T')X " + vbLf + _
"ORDER BY ident " + vbLf + _
"END "


        ' The CREATE result is not checked; a syntax error or a missing table leaves the database
        ' without DajNezakljDok, and nothing reports it.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Recreates DajNCpoDanima, a thin entry point that passes all six of its parameters to one of
    ''' two worker procedures.
    ''' </summary>
    Public Sub prcDajNCPoDanima()

        Dim sSQL As String
        ' Drops the current definition first so the CREATE below can reuse the name; the error
        ' raised when none exists is swallowed.
        sSQL = "DROP PROCEDURE [dbo].[DajNCpoDanima]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

        ' An @idartikla of 0 means all articles and is sent to DajNCpoDanima_SviArtikliiVrste, and
        ' any other id goes to DajNCpoDanima_JedanArtikl. The arguments are passed by position, so
        ' the parameter order of both workers must stay @MT, @dateStart, @dateEnd, @idartikla,
        ' @vrstaArtikla, @tip_nc. SQL Server resolves the called procedure names only when this
        ' procedure runs, so the CREATE works even if the workers are not there yet. They must
        ' exist by the time DajNCpoDanima is executed.
        sSQL = "CREATE procedure [dbo].[DajNCpoDanima] " + vbLf + _
"@MT INT, " + vbLf + _
"@dateStart DATETIME, " + vbLf + _
"@dateEnd DATETIME, " + vbLf + _
"@idartikla BIGINT, " + vbLf + _
"@vrstaArtikla INT, " + vbLf + _
"@tip_nc INT -- 1 prosjeèna ponderirana , 2- 'prosjeèna po ulazima " + vbLf + _
"AS " + vbLf + _
"set nocount on; " + vbLf + _
"if @idartikla = 0 " + vbLf + _
"BEGIN " + vbLf + _
"EXEC      [dbo].[DajNCpoDanima_SviArtikliiVrste] " + vbLf + _
"@MT , " + vbLf + _
"@dateStart, " + vbLf + _
"@dateEnd , " + vbLf + _
"@idartikla, " + vbLf + _
"@vrstaArtikla, " + vbLf + _
"@tip_nc " + vbLf + _
"END " + vbLf + _
"if @idartikla <> 0 " + vbLf + _
"BEGIN " + vbLf + _
"EXEC      [dbo].[DajNCpoDanima_JedanArtikl] " + vbLf + _
"@MT , " + vbLf + _
"@dateStart, " + vbLf + _
"@dateEnd , " + vbLf + _
"@idartikla, " + vbLf + _
"@vrstaArtikla, " + vbLf + _
"@tip_nc " + vbLf + _
"END "

        ' As with the others, a failed CREATE is silently ignored.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

    End Sub

End Module
