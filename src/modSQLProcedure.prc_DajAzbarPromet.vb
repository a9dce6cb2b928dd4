' Installs two SQL Server objects by sending T-SQL text through ExecuteSQLStmt: the report
' procedure DajAzbarPromet and an AFTER UPDATE trigger on dbo.MPRGlava. Each routine drops its
' object first and then creates it in a second call, so the two calls must run in that order and
' each one forms its own batch. The routines share no state and can be called independently; each
' reuses one local string for both of its statements. The procedure's body is built line by line
' with vbLf, while the trigger's body is joined on spaces.
Imports System.Data.SqlClient
Imports DevExpress.XtraReports

Partial Module modSQLProcedure

    ''' <summary>
    ''' Installs the stored procedure DajAzbarPromet by dropping it and then creating it again. Both
    ''' steps discard their exceptions, so the caller is never told whether the install worked. If
    ''' the CREATE fails after the DROP has succeeded, the database is left with no procedure at
    ''' all.
    ''' </summary>
    Public Sub prc_DajAzbarPromet()
        ' This DROP has no existence check, so it raises an error on a database where the
        ' procedure was never installed. The empty Catch below absorbs that error so that a first
        ' install still reaches the CREATE.
        Dim SQL As String = "DROP PROCEDURE [dbo].[DajAzbarPromet]"
        ' Each statement runs in its own call because SQL Server requires CREATE PROCEDURE to be
        ' the only statement in its batch.
        Try
            ' Dropping first is what lets the CREATE below install the body held in this file.
            ' CREATE PROCEDURE fails in SQL Server when a procedure of that name already exists,
            ' so without this step every run after the first would keep the old definition. The
            ' Catch accepts every exception type, not only the error for a missing procedure. Any
            ' error from the DROP therefore leads straight on to the CREATE.
            Call ExecuteSQLStmt(SQL)
        Catch ex As Exception
        End Try
        ' The pieces end in vbLf because the body holds -- comments, and each one would otherwise
        ' run to the end of the text. Nulls become 2010-01-01, GETDATE(), 0, 0, 2 and 0. Any
        ' @tipapp other than 1 returns only Naziv and Razlika. @tipapp=1 returns full rows plus a
        ' second result set of IDArtikla=-1 rows. @zakljuceno=0 sums RacuniS, Narudzbe and counted
        ' AzbarSN rows. Other values sum MPRStavke and AzbarSZ, filtered by Z=@Z when @Z is
        ' nonzero and by date otherwise. @sort=1 orders by Naziv, else by Odjel. Kol 5.2, KolNar 1
        ' and KolAz 3 give Kol 6 but Razlika CEILING(3.2)=4.
        SQL = "CREATE PROCEDURE [dbo].[DajAzbarPromet] " & vbLf &
              "-- Add the parameters for the stored procedure here " & vbLf &
              "@mt BIGINT , " & vbLf &
              "@kasa BIGINT , " & vbLf &
             "@dateStart DATETIME=null ," & vbTab & "    -- kod periodičnog izv. " & vbLf &
             "@dateEnd DATETIME=null ," & vbTab & vbTab & "-- kod periodičnog izv. " & vbLf &
             "@zakljuceno AS int=null," & vbTab & vbTab & "-- 0=nezakljucen promet, 1-zakljucen promet " & vbLf &
             "@sort AS INT=null," & vbTab & vbTab & vbTab & "    -- 1 po nazivu,   2 - po odjelu " & vbLf &
             "@tipapp AS INT=null," & vbTab & vbTab & vbTab & "-- 1 upit s kase  2 - upit mobile >>vraća manji broj kolona<< --def2 " & vbLf &
             "@Z AS INT=null " & vbLf &
             "AS " & vbLf &
             "BEGIN " & vbLf &
             "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf &
             "-- interfering with SELECT statements. " & vbLf &
             "SET NOCOUNT ON; " & vbLf &
             "-- Insert statements for procedure here " & vbLf &
             "IF @dateStart IS NULL " & vbLf &
             "SET @dateStart = '2010-01-01' " & vbLf &
             "IF @dateEnd IS NULL " & vbLf &
             "SET @dateEnd = GETDATE() " & vbLf &
             "if @zakljuceno is null " & vbLf &
             "set @zakljuceno=0 " & vbLf &
             "if @sort is null " & vbLf &
             "set @sort=0 " & vbLf &
             "if @tipapp is null " & vbLf &
             "set @tipapp=2 " & vbLf &
             "if @z is null " & vbLf &
             "set @z=0 " & vbLf &
             "if @tipapp=1 " & vbLf &
             "begin " & vbLf &
             "if @zakljuceno=0 " & vbLf &
             "begin " & vbLf &
             "if @sort=1 " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,CEILING(sum(z.KolNar)) as KolNar,CEILING(sum(z.KolAzSN)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)+sum(z.KolNar))-sum(z.KolAzSN)) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select  RacuniS.idartikla,Artikli.Naziv,Artikli.Odjel,sum(RacuniS.kolicina) as Kol " & vbLf &
             "from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & vbLf &
             "where RacuniS.ID IN (Select ID from RacuniG where MT=@mt AND Kasa=@kasa) " & vbLf &
             "and RacuniS.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by RacuniS.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol,KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(Narudzbe.Kolicina) as KolNar " & vbLf &
             "from Narudzbe inner join Artikli on Narudzbe.IDArtikla=Artikli.ID " & vbLf &
             "where Narudzbe.MT=@mt AND Narudzbe.Kasa=@kasa " & vbLf &
             "and Narudzbe.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel,count(AzbarSN.ID) as KolAzSN " & vbLf &
             "from AzbarSN inner join Artikli on AzbarSN.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSN.MT=@mt AND AzbarSN.Kasa=@kasa and AzbarSN.Istoceno=1 " & vbLf &
             "group by AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Naziv " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,CEILING(sum(z.KolNar)) as KolNar,CEILING(sum(z.KolAzSN)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)+sum(z.KolNar))-sum(z.KolAzSN)) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select  RacuniS.idartikla,Artikli.Naziv,Artikli.Odjel,sum(RacuniS.kolicina) as Kol " & vbLf &
             "from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & vbLf &
             "where RacuniS.ID IN (Select ID from RacuniG where MT=@mt AND Kasa=@kasa) " & vbLf &
             "and RacuniS.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by RacuniS.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol,KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(Narudzbe.Kolicina) as KolNar " & vbLf &
             "from Narudzbe inner join Artikli on Narudzbe.IDArtikla=Artikli.ID " & vbLf &
             "where Narudzbe.MT=@mt AND Narudzbe.Kasa=@kasa " & vbLf &
             "and Narudzbe.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel,count(AzbarSN.ID) as KolAzSN " & vbLf &
             "from AzbarSN inner join Artikli on AzbarSN.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSN.MT=@mt AND AzbarSN.Kasa=@kasa and AzbarSN.Istoceno=1 " & vbLf &
             "group by AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Odjel " & vbLf &
             "end " & vbLf &
             "end " & vbLf &
             "else--zakljuceno " & vbLf &
             "begin " & vbLf &
             "if @Z=0 " & vbLf &
             "begin " & vbLf &
             "if @sort=1 " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,0 as KolNar,CEILING(sum(z.KolAzSZ)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)-sum(z.KolAzSZ))) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select  MPRStavke.idartikla,Artikli.Naziv,Artikli.Odjel,sum(MPRStavke.kolicina) as Kol " & vbLf &
             "from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & vbLf &
             "where MPRStavke.ID IN (Select ID from MPRGlava where MT=@mt AND Kasa=@kasa and Datum between @dateStart and @dateEnd) " & vbLf &
             "and MPRStavke.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by MPRStavke.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(AzbarSZ.Kolicina) as KolAzSZ " & vbLf &
             "from AzbarSZ inner join Artikli on AzbarSZ.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.DatumFisk between @dateStart and @dateEnd " & vbLf &
             "group by AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Naziv " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,0 as KolNar,CEILING(sum(z.KolAzSZ)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)-sum(z.KolAzSZ))) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select  MPRStavke.idartikla,Artikli.Naziv,Artikli.Odjel,sum(MPRStavke.kolicina) as Kol " & vbLf &
             "from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & vbLf &
             "where MPRStavke.ID IN (Select ID from MPRGlava where MT=@mt AND Kasa=@kasa and Datum between @dateStart and @dateEnd) " & vbLf &
             "and MPRStavke.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by MPRStavke.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(AzbarSZ.Kolicina) as KolAzSZ " & vbLf &
             "from AzbarSZ inner join Artikli on AzbarSZ.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.DatumFisk between @dateStart and @dateEnd " & vbLf &
             "group by AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Odjel " & vbLf &
             "end " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "if @sort=1 " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,0 as KolNar,CEILING(sum(z.KolAzSZ)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)-sum(z.KolAzSZ))) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select  MPRStavke.idartikla,Artikli.Naziv,Artikli.Odjel,sum(MPRStavke.kolicina) as Kol " & vbLf &
             "from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & vbLf &
             "where MPRStavke.ID IN (Select ID from MPRGlava where MT=@mt AND Kasa=@kasa and Z=@Z) " & vbLf &
             "and MPRStavke.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by MPRStavke.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(AzbarSZ.Kolicina) as KolAzSZ " & vbLf &
             "from AzbarSZ inner join Artikli on AzbarSZ.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.Z=@Z " & vbLf &
             "group by AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Naziv " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "begin " & vbLf &
             "Select z.IDArtikla,z.Naziv,z.Odjel,z.EAN, " & vbLf &
             "CEILING(sum(z.Kol)) as Kol,0 as KolNar,CEILING(sum(z.KolAzSZ)) as KolAz, " & vbLf &
             "CEILING((sum(z.Kol)-sum(z.KolAzSZ))) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select  MPRStavke.idartikla,Artikli.Naziv,Artikli.Odjel,sum(MPRStavke.kolicina) as Kol " & vbLf &
             "from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & vbLf &
             "where MPRStavke.ID IN (Select ID from MPRGlava where MT=@mt AND Kasa=@kasa and Z=@Z) " & vbLf &
             "and MPRStavke.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by MPRStavke.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSZ " & vbLf &
             "from " & vbLf &
             "(Select AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(AzbarSZ.Kolicina) as KolAzSZ " & vbLf &
             "from AzbarSZ inner join Artikli on AzbarSZ.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.Z=@Z " & vbLf &
             "group by AzbarSZ.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Odjel " & vbLf &
             "end " & vbLf &
             "end " & vbLf &
             "end " & vbLf &
             "else--mobile " & vbLf &
             "begin " & vbLf &
             "Select z.Naziv,CEILING((sum(z.Kol)+sum(z.KolNar))-sum(z.KolAzSN)) as Razlika " & vbLf &
             "from " & vbLf &
             "(SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,y.Kol,0 as KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select  RacuniS.idartikla,Artikli.Naziv,Artikli.Odjel,sum(RacuniS.kolicina) as Kol " & vbLf &
             "from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & vbLf &
             "where RacuniS.ID IN (Select ID from RacuniG where MT=@mt AND Kasa=@kasa) " & vbLf &
             "and RacuniS.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by RacuniS.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol,KolNar,0 as KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel,sum(Narudzbe.Kolicina) as KolNar " & vbLf &
             "from Narudzbe inner join Artikli on Narudzbe.IDArtikla=Artikli.ID " & vbLf &
             "where Narudzbe.MT=@mt AND Narudzbe.Kasa=@kasa " & vbLf &
             "and Narudzbe.IDArtikla in (Select IDArtikla from Artikli_Azbar where MT=@mt AND Kasa=@kasa) " & vbLf &
             "group by Narudzbe.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT y.IDArtikla,y.Naziv,y.Odjel,x.EAN,0 as Kol, 0 as KolNar,KolAzSN " & vbLf &
             "from " & vbLf &
             "(Select AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel,count(AzbarSN.ID) as KolAzSN " & vbLf &
             "from AzbarSN inner join Artikli on AzbarSN.IDArtikla=Artikli.ID " & vbLf &
             "where AzbarSN.MT=@mt AND AzbarSN.Kasa=@kasa and AzbarSN.Istoceno=1 " & vbLf &
             "group by AzbarSN.IDArtikla,Artikli.Naziv,Artikli.Odjel)y " & vbLf &
             "LEFT JOIN " & vbLf &
             "(SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla " & vbLf &
             "UNION ALL " & vbLf &
             "SELECT EAN.IDArtikla, EAN.EAN " & vbLf &
             "FROM EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla)z " & vbLf &
             "group by z.IDArtikla,z.Naziv,z.Odjel,z.EAN " & vbLf &
             "order by z.Naziv " & vbLf &
             "end " & vbLf &
             "end " & vbLf &
             "if @tipapp=1 " & vbLf &
             "begin " & vbLf &
             "if @zakljuceno=0 " & vbLf &
             "begin " & vbLf &
             "Select 'Nepoznato - istočeno' as Naziv,AzbarSN.azNlu,AzbarSN.azSize,count(AzbarSN.ID) as KolAz " & vbLf &
             "from AzbarSN " & vbLf &
             "where AzbarSN.MT=@mt AND AzbarSN.Kasa=@kasa and AzbarSN.Istoceno=1 " & vbLf &
             "and AzbarSN.IDArtikla=-1 " & vbLf &
             "group by AzbarSN.IDArtikla,AzbarSN.azNlu,AzbarSN.azSize " & vbLf &
             "union all " & vbLf &
             "Select 'Nepoznato - ne istočeno' as Naziv,AzbarSN.azNlu,AzbarSN.azSize,count(AzbarSN.ID) as KolAz " & vbLf &
             "from AzbarSN " & vbLf &
             "where AzbarSN.MT=@mt AND AzbarSN.Kasa=@kasa and AzbarSN.Istoceno=0 " & vbLf &
             "and AzbarSN.IDArtikla=-1 " & vbLf &
             "group by AzbarSN.IDArtikla,AzbarSN.azNlu,AzbarSN.azSize " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "if @z<>0 " & vbLf &
             "begin " & vbLf &
             "Select 'Nepoznato - istočeno' as Naziv,AzbarSZ.azNlu,AzbarSZ.azSize,CEILING(sum(AzbarSZ.Kolicina)) as KolAz " & vbLf &
             "from AzbarSZ " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.Z=@Z " & vbLf &
             "and AzbarSZ.IDArtikla=-1 " & vbLf &
             "group by AzbarSZ.IDArtikla,AzbarSZ.azNlu,AzbarSZ.azSize " & vbLf &
             "union all " & vbLf &
             "Select 'Nepoznato - ne istočeno' as Naziv,AzbarSZ.azNlu,AzbarSZ.azSize,CEILING(sum(AzbarSZ.Kolicina)) as KolAz " & vbLf &
             "from AzbarSZ " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=0 and AzbarSZ.Z=@Z " & vbLf &
             "and AzbarSZ.IDArtikla=-1 " & vbLf &
             "group by AzbarSZ.IDArtikla,AzbarSZ.azNlu,AzbarSZ.azSize " & vbLf &
             "end " & vbLf &
             "else " & vbLf &
             "begin " & vbLf &
             "Select 'Nepoznato - istočeno' as Naziv,AzbarSZ.azNlu,AzbarSZ.azSize,CEILING(sum(AzbarSZ.Kolicina)) as KolAz " & vbLf &
             "from AzbarSZ " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=1 and AzbarSZ.DatumFisk between @dateStart and @dateEnd " & vbLf &
             "and AzbarSZ.IDArtikla=-1 " & vbLf &
             "group by AzbarSZ.IDArtikla,AzbarSZ.azNlu,AzbarSZ.azSize " & vbLf &
             "union all " & vbLf &
             "Select 'Nepoznato - ne istočeno' as Naziv,AzbarSZ.azNlu,AzbarSZ.azSize,CEILING(sum(AzbarSZ.Kolicina)) as KolAz " & vbLf &
             "from AzbarSZ " & vbLf &
             "where AzbarSZ.MT=@mt AND AzbarSZ.Kasa=@kasa and AzbarSZ.Istoceno=0 and AzbarSZ.DatumFisk between @dateStart and @dateEnd " & vbLf &
             "and AzbarSZ.IDArtikla=-1 " & vbLf &
             "group by AzbarSZ.IDArtikla,AzbarSZ.azNlu,AzbarSZ.azSize " & vbLf &
             "end " & vbLf &
             "end "
        ' The CREATE is sent as a separate batch after the DROP. An error here is discarded, which
        ' leaves the database without the procedure.
        Try
            ' Any failure here, such as a missing table named in the body, is not reported to the
            ' caller.
            Call ExecuteSQLStmt(SQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs the AFTER UPDATE trigger TrgUPDMPR on dbo.MPRGlava by dropping it and creating it
    ''' again. When an UPDATE statement's SET list names any of kupac, BrojR1, fakturirano,
    ''' Brojfakture, Storno, StornoVezaID, ZKI or JIR, the trigger sets SmartSRVStatus to 0.
    ''' UPDATE() is true for a named column even when the value written is unchanged, so rewriting
    ''' the same value still sets the status.
    ''' </summary>
    Public Sub TriggerMPR()

        '06.09.2017
        Dim SQL As String
        ' The drop is guarded by a sys.objects lookup with type TR, so it runs without error when
        ' the trigger does not exist yet.
        SQL = "IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[TrgUPDMPR]') AND type in (N'TR')) DROP TRIGGER [dbo].[TrgUPDMPR]"
        ' CREATE TRIGGER must also be the first statement in its batch, so the drop and the create
        ' are sent in separate calls.
        Try
            ' As with the procedure above, dropping first lets the CREATE below install the body
            ' held here, since CREATE TRIGGER fails when a trigger of that name already exists.
            ' Unlike that DROP, this one cannot fail just because the object is absent. The Catch
            ' therefore only comes into play for other errors raised through ExecuteSQLStmt.
            Call ExecuteSQLStmt(SQL)
        Catch ex As Exception
        End Try

        ' This string is joined without line breaks, so each piece depends on its own leading or
        ' trailing space, and a "--" comment added here would swallow the rest of the statement.
        ' The trigger's own UPDATE writes only SmartSRVStatus, which is not one of the watched
        ' columns. If that UPDATE fires the trigger again, every UPDATE() test is false and
        ' nothing further changes.
        SQL = "CREATE TRIGGER TrgUPDMPR ON  dbo.MPRGlava" &
                " AFTER UPDATE AS " &
                " BEGIN " &
                " SET NOCOUNT ON;" &
                " DECLARE @racID AS BIGINT " &
                " select @racID=i.id from inserted i " &
                "IF UPDATE(kupac) OR UPDATE(BrojR1) OR UPDATE(fakturirano) OR UPDATE(Brojfakture) OR UPDATE(Storno) OR UPDATE(StornoVezaID) OR UPDATE(ZKI) OR UPDATE(JIR) " &
                vbTab & "BEGIN " &
                " " & vbTab & vbTab & "UPDATE dbo.MPRGlava SET SmartSRVStatus=0 WHERE id IN (SELECT i.id FROM inserted i)  " &
                "  END" &
                " END"
        ' An error while creating the trigger is discarded. The trigger may have been dropped
        ' above and not recreated, and the caller is not told.
        Try
            ' The trigger's UPDATE finds rows through inserted, which holds one row for each row
            ' the statement touched. An UPDATE that sets Storno on three MPRGlava rows therefore
            ' resets SmartSRVStatus on all three in a single pass. The test is made once for the
            ' whole statement, so every touched row is reset alike. An UPDATE that names only
            ' other columns, such as SmartSRVStatus itself, leaves the status as it was written.
            Call ExecuteSQLStmt(SQL)
        Catch ex As Exception
        End Try

    End Sub

End Module
