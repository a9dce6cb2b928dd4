' Creates or replaces SQL Server views and stored procedures for invoiced and cash turnover,
' wholesale documents, partner lookup, lock entries, guest line items and the closing of AzbarSN
' rows, and adds three columns to Odjeli. Each public method sends the same two steps through
' ExecuteSQLStmt: a drop of the object, with any error ignored so a missing object does not stop
' it, then a CREATE, whose errors are also ignored, so a failed create leaves the object absent
' with no signal to the caller. The methods share no state and need no call order among
' themselves. Odjeli_BrzeTipke instead runs its own commands on a passed connection inside the
' module's mTransaction.
Partial Module modSQLProcedure

    Public Sub v_THOR_promet_kase_virman()

        ' OBJECT_ID with type 'V' makes the drop conditional, so a first run on a database without
        ' the view does not raise an error.
        Dim sSQL As String = "IF OBJECT_ID('THOR_v_promet_kase_virman', 'V') IS NOT NULL DROP VIEW THOR_v_promet_kase_virman"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Every joined subquery groups by MT, Kasa and BrojFakture and joins on all three, so each
        ' racg row yields exactly one output row. Missing aggregates become 0 through ISNULL, but
        ' nbvv and btto stay NULL when there are no item or payment rows. The time of day is
        ' removed by casting to float, flooring and casting back, so 14:30 on a day becomes
        ' midnight of that day. trgMarza is trgMPV minus trgPDV minus trgNV; for example, mpv 125
        ' at Stopa 25 gives pdv 125*25/125 = 25, and with nbv 80 the margin is 20.
        sSQL = "CREATE VIEW [dbo].[THOR_v_promet_kase_virman] 
AS 
SELECT        TOP (100) PERCENT dbo.MT.MTFiskalnaOznaka, 99999 Kasa, racg.Kupac, racg.DatumRacuna, racg.BrojFakture, racg.PeriodOd, racg.PeriodDo, a.PB AS OIB, racs.nbvv, racp.btto, ISNULL(racpp.OsnovicaPNP, 0) 
AS OsnovicaPNP, ISNULL(racpp.PNP, 0) AS PNP, ISNULL(racp5.OsnovicaPDV5, 0) AS OsnovicaPDV5, ISNULL(racp5.PDV5, 0) AS PDV5, ISNULL(racp13.OsnovicaPDV13, 0) AS OsnovicaPDV13, 
ISNULL(racp13.PDV13, 0) AS PDV13, ISNULL(racp25.OsnovicaPDV25, 0) AS OsnovicaPDV25, ISNULL(racp25.PDV25, 0) AS PDV25, ISNULL(oslobT.OslobodjenjeT, 0) AS OslobodjenjeT, 
ISNULL(oslobO.OslobodjenjeO, 0) AS OslobodjenjeO,ISNULL(racpNE.Neoporezivo,0) Neoporezivo , 
ISNULL(trgo.nbv,0) trgNV,ISNULL(trgo.mpv,0) trgMPV,ISNULL(trgo.pdv,0) trgPDV,ISNULL(trgo.mpv,0)-ISNULL(trgo.pdv,0)-ISNULL(trgo.nbv,0) AS trgMarza 
FROM            (SELECT        MT, Kasa, MAX(Kupac) AS Kupac, MAX(CAST(FLOOR(CAST(DatumFakture AS float)) AS datetime)) AS DatumRacuna, BrojFakture, MIN(CAST(FLOOR(CAST(Datum AS float)) AS datetime)) AS PeriodOd, 
MAX(CAST(FLOOR(CAST(Datum AS float)) AS datetime)) AS PeriodDo 
FROM            dbo.MPRGlava 
WHERE        (Kupac <> 0) AND (BrojR1 <> 0) AND (BrojFakture <> 0) 
GROUP BY MT,kasa, BrojFakture) AS racg LEFT OUTER JOIN 
dbo.Adresar AS a ON racg.Kupac = a.ID LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(rs.Kolicina * ISNULL(rs.NC, 0)) AS nbvv 
FROM            dbo.MPRStavke AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racs ON racg.MT = racs.MT AND racg.Kasa = racs.Kasa AND racg.BrojFakture = racs.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(rs.Iznos) AS btto 
FROM            dbo.MPRPlacanja AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racp ON racg.MT = racp.MT AND racg.Kasa = racp.Kasa AND racg.BrojFakture = racp.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(rs.IznosPoreza) AS PNP, SUM(rs.Osnovica) AS OsnovicaPNP 
FROM            dbo.MPRPorezi AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rs.VrstaPoreza = 1) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racpp ON racg.MT = racpp.MT AND racg.Kasa = racpp.Kasa AND racg.BrojFakture = racpp.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV5, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV5 
FROM            dbo.MPRPorezi AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 5) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racp5 ON racg.MT = racp5.MT AND racg.Kasa = racp5.Kasa AND racg.BrojFakture = racp5.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV13, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV13 
FROM            dbo.MPRPorezi AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 13) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racp13 ON racg.MT = racp13.MT AND racg.Kasa = racp13.Kasa AND racg.BrojFakture = racp13.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV25, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV25 
FROM            dbo.MPRPorezi AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 25) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racp25 ON racg.MT = racp25.MT AND racg.Kasa = racp25.Kasa AND racg.BrojFakture = racp25.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDVNE, SUM(ISNULL(rs.Osnovica, 0)) AS Neoporezivo 
FROM            dbo.MPRPorezi AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 0) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS racpNE ON racg.MT = racpNE.MT AND racg.Kasa = racpNE.Kasa AND racg.BrojFakture = racpNE.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.Iznos, 0)) AS OslobodjenjeT 
FROM            dbo.MPRPlacanja AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rg.PDVOslID = 8) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS oslobT ON racg.MT = oslobT.MT AND racg.Kasa = oslobT.Kasa AND racg.BrojFakture = oslobT.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.Iznos, 0)) AS OslobodjenjeO 
FROM            dbo.MPRPlacanja AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID 
WHERE        (rg.PDVOslID <> 0) AND (rg.PDVOslID <> 8) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS oslobO ON racg.MT = oslobO.MT AND racg.Kasa = oslobO.Kasa AND racg.BrojFakture = oslobO.BrojFakture LEFT OUTER JOIN 
(SELECT        rg.MT, rg.Kasa, rg.BrojFakture, SUM(ISNULL(rs.Kolicina*rs.MPC, 0)) AS mpv,SUM(ISNULL(rs.kolicina,0)*ISNULL(nc,0)) nbv, 
SUM(rs.Kolicina*rs.mpc*(pdv.Stopa/(100+pdv.Stopa))) pdv 
FROM            dbo.MPRStavke AS rs INNER JOIN 
dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 
INNER JOIN artikli a ON rs.IDArtikla=a.id 
LEFT JOIN dbo.PoreziPDV pdv ON a.Porez=pdv.ID 
WHERE        rs.Vrsta IN (9,96) 
GROUP BY rg.MT, rg.Kasa, rg.BrojFakture) AS trgo ON racg.MT = trgo.MT AND racg.Kasa = trgo.Kasa AND racg.BrojFakture = trgo.BrojFakture LEFT OUTER JOIN 
(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd 
FROM            dbo.Lock 
GROUP BY MT) AS l ON racg.MT = l.MT INNER JOIN 
dbo.MT ON racg.MT = dbo.MT.MT 
ORDER BY racg.MT, racg.Kasa, racg.BrojFakture "

        ' The INNER JOIN to dbo.MT drops invoices whose MT has no row there. TOP (100) PERCENT
        ' only lets the view contain ORDER BY; SQL Server does not guarantee that order when
        ' selecting from the view.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a view of daily payment totals for sales with Kupac 0 and BrojR1 0, giving one row
    ''' per MT, Kasa, day, payment type and konto, with payment type 8 excluded. AnalitikaK is
    ''' always 'F' and Kupac always 0, because the inner query fixes both at 0.
    ''' </summary>
    Public Sub v_THOR_promet_kase_vrplacanja()
        Dim sSQL As String = "IF OBJECT_ID('THOR_v_promet_kase_vrplacanja', 'V') IS NOT NULL DROP VIEW THOR_v_promet_kase_vrplacanja"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Because racp is left-joined to the day list, a day whose only payments are type 8 still
        ' appears once, with NULL Naziv, Konto and btto. konto is part of the GROUP BY, so if
        ' VrstePlacanja_KontaMT held two rows for one MT and IDPlacanja, the same amount would
        ' appear once under each konto.
        sSQL = "CREATE VIEW [dbo].[THOR_v_promet_kase_vrplacanja] 
AS 
SELECT        TOP (100) PERCENT dbo.MT.MTFiskalnaOznaka AS mt, SVI.Kasa, SVI.DatumPrometa, SVI.Naziv, SVI.Konto, SVI.btto, SVI.AnalitikaK, SVI.Kupac 
FROM 
(SELECT  MT, Kasa, DatumPrometa, Naziv, Konto, btto, AnalitikaK, Kupac 
FROM 
(SELECT racg.MT, racg.Kasa, racg.DatumPrometa, VrstePlacanja.Naziv, racp.konto, racp.btto, CASE WHEN racp.AnalitikaK = 0 THEN 'F' ELSE 'T' END AS AnalitikaK, 
0 AS Kupac 
FROM 
(SELECT  MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime) AS DatumPrometa 
FROM            dbo.MPRGlava 
WHERE (Kupac = 0) AND (BrojR1 = 0) 
GROUP BY MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime)) AS racg 
LEFT OUTER JOIN 
( 
SELECT rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, MPRPlacanja.IDPlacanja, SUM(MPRPlacanja.Iznos) AS btto, 0 AS AnalitikaK, konto 
FROM dbo.MPRPlacanja INNER JOIN 
dbo.MPRGlava AS rg ON MPRPlacanja.ID = rg.ID 
left join  VrstePlacanja_KontaMT on rg.MT =  VrstePlacanja_KontaMT.MT and MPRPlacanja.IDPlacanja =  VrstePlacanja_KontaMT.IDPlacanja 
WHERE        (MPRPlacanja.IDPlacanja <> 8) AND (rg.Kupac = 0) AND (rg.BrojR1 = 0) 
GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime), MPRPlacanja.IDPlacanja, konto 
) AS racp 
ON racg.MT = racp.MT AND racg.Kasa = racp.Kasa AND racg.DatumPrometa = racp.DatumPrometa 
LEFT OUTER JOIN dbo.VrstePlacanja ON racp.IDPlacanja = VrstePlacanja.ID 
LEFT OUTER JOIN (SELECT ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd 
FROM  dbo.Lock 
GROUP BY MT) AS l ON racg.MT = l.MT) AS Y) AS SVI INNER JOIN 
dbo.MT ON SVI.MT = dbo.MT.MT "

        ' The outer SVI and Y layers only pass columns through; the mt column returned is
        ' MTFiskalnaOznaka, not the MT key.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a view with one row per VPRGlava document, joined by document ID to per-rate sums
    ''' from VPRStavke. btto is net value plus PDVIznos; for example, 2 units at VPC 10 with
    ''' PDVIznos 5 give vpv 20 and btto 25.
    ''' </summary>
    Public Sub v_THOR_VPRacuni()

        Dim sSQL As String = "IF OBJECT_ID('THOR_v_VPracuni', 'V') IS NOT NULL DROP VIEW THOR_v_VPracuni"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Neoporezivo counts rate-0 items only on documents with PDVOslID 0, while exemptions are
        ' net amounts (Kolicina*VPC) split into PDVOslID 8 and any other nonzero value. The WHERE
        ' on a.vrsta makes the left join to Artikli behave as an inner join. The final left join
        ' to mt keeps documents with no MT row, which then have a NULL MT.
        sSQL = "CREATE VIEW [dbo].[THOR_v_VPracuni] 
AS 
SELECT     TOP (100) PERCENT mt.MTFiskalnaOznaka AS MT, rg.Datum, rg.Broj, rg.PartnerID AS kupac, a.PB AS OIB, rs_1.nbvv, rs_1.vpv, rs_1.PDVIznos, rs_1.btto, rs_1.mpv, ISNULL(rs5.OsnPDV, 0) 
AS OsnovicaPDV5, ISNULL(rs5.IznPDV, 0) AS IznosPDV5, ISNULL(rs13.OsnPDV, 0) AS OsnovicaPDV13, ISNULL(rs13.IznPDV, 0) AS IznosPDV13, ISNULL(rs25.OsnPDV, 
0) AS OsnovicaPDV25, ISNULL(rs25.IznPDV, 0) AS IznosPDV25, ISNULL(oslT.OslIznos, 0) AS OslobodjenjeT, ISNULL(oslO.OslIznos, 0) AS OslobodjenjeO ,ISNULL(rsNE.OsnPDV,0) Neoporezivo , 
ISNULL(trg.nv,0) trgNV,ISNULL(trg.mpv,0) trgMPV,ISNULL(trg.pdv_ukalk,0) trgPDV,ISNULL(trg.mpv,0)-ISNULL(trg.pdv_ukalk,0)-ISNULL(trg.nv,0) trgMarza 
FROM         dbo.VPRGlava AS rg LEFT OUTER JOIN 
dbo.Adresar AS a ON rg.PartnerID = a.ID LEFT OUTER JOIN 
(SELECT     ID, SUM(Kolicina * NC) AS nbvv, SUM(Kolicina * VPC) AS vpv, SUM(Kolicina * VPC) + SUM(PDVIznos) AS btto, SUM(PDVIznos) AS PDVIznos, 
SUM(Kolicina * MPC) AS mpv 
FROM          dbo.VPRStavke 
GROUP BY ID) AS rs_1 ON rg.ID = rs_1.ID LEFT OUTER JOIN 
(SELECT     ID, SUM(Kolicina * VPC) AS OsnPDV, SUM(PDVIznos) AS IznPDV 
FROM          dbo.VPRStavke AS rs 
WHERE      (PDVStopa = 5) 
GROUP BY ID) AS rs5 ON rg.ID = rs5.ID LEFT OUTER JOIN 
(SELECT     ID, SUM(Kolicina * VPC) AS OsnPDV, SUM(PDVIznos) AS IznPDV 
FROM          dbo.VPRStavke AS rs 
WHERE      (PDVStopa = 13) 
GROUP BY ID) AS rs13 ON rg.ID = rs13.ID LEFT OUTER JOIN 
(SELECT     ID, SUM(Kolicina * VPC) AS OsnPDV, SUM(PDVIznos) AS IznPDV 
FROM          dbo.VPRStavke AS rs 
WHERE      (PDVStopa = 25) 
GROUP BY ID) AS rs25 ON rg.ID = rs25.ID LEFT OUTER JOIN 
(SELECT     rs.ID, SUM(Kolicina * VPC) AS OsnPDV, SUM(PDVIznos) AS IznPDV 
FROM          dbo.VPRStavke AS rs LEFT OUTER JOIN 
dbo.VPRGlava AS rg ON rs.ID = rg.ID 
WHERE      (PDVStopa = 0) AND (rg.PDVOslID =0) 
GROUP BY rs.ID) AS rsNE ON rg.ID = rsNE.ID LEFT OUTER JOIN 
(SELECT     rs.ID, SUM(rs.Kolicina * rs.VPC) AS OslIznos 
FROM          dbo.VPRStavke AS rs LEFT OUTER JOIN 
dbo.VPRGlava AS rg ON rs.ID = rg.ID 
WHERE      (rg.PDVOslID = 8) 
GROUP BY rs.ID) AS oslT ON rg.ID = oslT.ID LEFT OUTER JOIN 
(SELECT     rs.ID, SUM(rs.Kolicina * rs.VPC) AS OslIznos 
FROM          dbo.VPRStavke AS rs LEFT OUTER JOIN 
dbo.VPRGlava AS rg ON rs.ID = rg.ID 
WHERE      (rg.PDVOslID <> 0) AND (rg.PDVOslID <> 8) 
GROUP BY rs.ID) AS oslO ON rg.ID = oslO.ID LEFT OUTER JOIN 
(SELECT     rs.ID, SUM(rs.Kolicina * rs.nc) AS nv, SUM(rs.Kolicina * rs.mpc) AS mpv,SUM((rs.Kolicina * rs.mpc)*(rs.PDVStopa/(100+rs.PDVStopa))) AS pdv_ukalk 
FROM          dbo.VPRStavke AS rs LEFT OUTER JOIN 
dbo.Artikli AS a ON rs.IDArtikla = a.ID 
WHERE  a.vrsta IN (9,96) 
GROUP BY rs.ID) trg ON rg.id=trg.id 
LEFT OUTER JOIN 
(SELECT     ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd 
FROM          dbo.Lock 
GROUP BY MT) AS l ON rg.MT = l.MT 
LEFT OUTER JOIN mt ON rg.mt=mt.mt 
-- WHERE     (rg.Datum > ISNULL(l.locd, '1900-01-01')) 
ORDER BY rg.MT, rg.Broj "
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The plain DROP errors when the procedure does not exist yet; that error is ignored and the
    ''' CREATE still runs.
    ''' </summary>
    Public Sub prc_THOR_get_partner()

        Dim sSQL As String = "DROP PROCEDURE [dbo].[THOR_get_partner]"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' HR_partner is 'T' when id_drzave is NULL or 1 and 'F' for any other value, so id_drzave
        ' 3 gives 'F'. a.* returns every Adresar column, so the result shape follows that table.
        sSQL = "CREATE PROCEDURE [dbo].[THOR_get_partner] 
-- Add the parameters for the stored procedure here 
@id BIGINT 
AS 
BEGIN 
-- SET NOCOUNT ON added to prevent extra result sets from 
-- interfering with SELECT statements. 
SET NOCOUNT ON; 
-- Insert statements for procedure here 
SELECT a.*,d.Drzava,CASE WHEN ISNULL(a.id_drzave,1)=1 THEN 'T' ELSE 'F' END HR_partner 
FROM adresar a 
LEFT JOIN dbo.Drzave d ON a.id_drzave=d.ID 
WHERE a.id=@id 
END "

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Replaces THOR_upis_lock, which stores a lock date for one MT or for all of them.
    ''' </summary>
    Public Sub prc_THOR_upis_lock()

        Dim sSQL As String = "DROP PROCEDURE [dbo].[THOR_upis_lock]"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' The SELECT from dbo.MT inserts one Lock row per matching MT: only @MT itself, or every
        ' MT row when @MT is 0. Each row records GETDATE(), a fixed user text and @datum as
        ' LockDatum. An @MT with no row in dbo.MT inserts nothing.
        sSQL = "CREATE PROCEDURE [dbo].[THOR_upis_lock] 
-- Add the parameters for the stored procedure here 
@MT BIGINT , 
@datum AS DATETIME 
AS 
BEGIN 
-- SET NOCOUNT ON added to prevent extra result sets from 
-- interfering with SELECT statements. 
SET NOCOUNT ON; 
-- Insert statements for procedure here 
INSERT INTO dbo.Lock( MT ,DatumZakljucivanja ,UserZakljucivanja ,LockDatum) 
SELECT mt,GETDATE(),'THOR import',@datum 
FROM dbo.MT 
WHERE mt=@mt OR @mt=0 
END "

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

    End Sub

    
    ''' <summary>
    ''' Adds Tipka, TipkaTekst and TipkaBoja to Odjeli only when INFORMATION_SCHEMA shows them
    ''' absent, so repeated runs change nothing. NOT NULL with a DEFAULT fills existing rows with 0
    ''' or an empty string. The command joins the module's mTransaction. If myConnection is Nothing,
    ''' ExecuteNonQuery throws and the Catch hides it.
    ''' </summary>
    Private Sub Odjeli_BrzeTipke(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim myCMD As SqlClient.SqlCommand

        '-------- 08.12.2010 -----------------------------------------------------------------------------------------------
        myCMD = New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 lets each ALTER run without a time limit on large tables.
        myCMD.CommandTimeout = 0

        ' All three statements share one Try, so an error in one skips the ones after it without
        ' any report.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'Tipka') ALTER TABLE Odjeli ADD Tipka int NOT NULL DEFAULT 0"
            myCMD.CommandText = sSQL
            myCMD.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'TipkaTekst') ALTER TABLE Odjeli ADD TipkaTekst nvarchar(30) NOT NULL DEFAULT ''"
            myCMD.CommandText = sSQL
            myCMD.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'TipkaBoja') ALTER TABLE Odjeli ADD TipkaBoja int NOT NULL DEFAULT 0"
            myCMD.CommandText = sSQL
            myCMD.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces DajSmartHotelPromet, which returns H_Stavke line items with their tax details for a
    ''' reservation or a guest.
    ''' </summary>
    Public Sub prc_DajSmartHotelPromet()

        Dim sSQL As String = "DROP PROCEDURE [dbo].[DajSmartHotelPromet]"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' With both parameters 0 the WHERE returns no rows. With both set, a row matches either
        ' value. DatumRacuna is the date in style 104 followed by a space and hg.sat. PDVTip is
        ' 'NEO' whenever the tax name does not start with 'PDV', including when no tax row exists,
        ' because LEFT of NULL never equals 'PDV'. More than one H_Porezi row of the same
        ' VrstaPoreza for an item repeats that item line.
        sSQL = "CREATE PROCEDURE [dbo].[DajSmartHotelPromet] 
-- Add the parameters for the stored procedure here 
@idrezervacije bigint = 0, 
@idgosta bigint = 0 
AS 
BEGIN 
SET NOCOUNT ON; 
SELECT hg.id,hs.BrStavke,hg.IDSobe,hg.IDRezervacije,hg.BrojGosta IDGosta,a.Odjel,o.Naziv NazivOdjela,convert(nvarchar(10),hg.DatumRacuna,104)+' '+hg.sat DatumRacuna, a.Sifra SifraStavke, 
a.Naziv NazivStavke,a.NazivKasa NazivStavkeKasa,j.NazivJMJ JMJ,hs.Kolicina,hs.MPC,hs.Popust PopustStavke,hg.Popust PopustGlave,hs.Iznos IznosStavke, 
CASE WHEN LEFT(pdv.Naziv,3)='PDV' THEN 'PDV' ELSE 'NEO' END PDVTip, ISNULL(hpdv.Stopa,0) PDVStopa,ISNULL(hpdv.Osnovica,0) PDVOsnovica,ISNULL(hpdv.IznosPoreza,0) PDVIznos, 
ISNULL(pp.id,0) PNPTip,ISNULL(pp.Naziv,'') PNPTipNaziv ,ISNULL(hpppt.Stopa,0) PNPStopa,ISNULL(hpppt.Osnovica,0) PNPOsnovica,ISNULL(hpppt.IznosPoreza,0) PNPIznos 
FROM dbo.H_Stavke hs 
INNER JOIN dbo.H_Glava hg ON hs.ID=hg.ID 
LEFT JOIN (SELECT * FROM dbo.H_Porezi WHERE VrstaPoreza=0) hpdv ON hs.id=hpdv.id AND hs.BrStavke=hpdv.BrStavke 
LEFT JOIN (SELECT * FROM dbo.H_Porezi WHERE VrstaPoreza=1) hpppt ON hs.id=hpppt.id AND hs.BrStavke=hpppt.BrStavke 
LEFT JOIN dbo.PoreziPP pp ON hpppt.PorezID = pp.ID 
LEFT JOIN dbo.PoreziPDV pdv ON hpdv.PorezID=pdv.ID 
LEFT JOIN dbo.Artikli a ON hs.IDArtikla=a.ID 
LEFT JOIN dbo.Odjeli o ON a.Odjel=o.ID 
LEFT JOIN dbo.JMJ j ON a.JMJ=j.IDJMJ 
WHERE (@idrezervacije<>0 OR @idgosta<>0) AND ((@idrezervacije<>0 AND hg.IDRezervacije=@idrezervacije) OR (@idgosta<>0 AND hg.BrojGosta=@idgosta)) 
END "

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces ZakljuciAzbarPromet, which moves AzbarSN rows for one MT and Kasa into AzbarSZ and
    ''' then deletes them.
    ''' </summary>
    Public Sub prc_ZakljuciAzbarPromet()
        Dim sSQL As String = "DROP PROCEDURE [dbo].[ZakljuciAzbarPromet]"

        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' The INSERT and DELETE run in one transaction, and XACT_ABORT ON rolls both back on any
        ' runtime error. UPDLOCK with HOLDLOCK keeps the selected key range locked until commit,
        ' so rows added for the same MT and Kasa during the call cannot be deleted without first
        ' being copied. Kolicina is the row count per Port, IDArtikla, azNlu, azSize and Istoceno
        ' group. If Z has more than one open row for the current year, the DatumFisk subquery
        ' fails and everything rolls back. If it has none, DatumFisk is NULL.
        sSQL = "CREATE PROCEDURE [dbo].[ZakljuciAzbarPromet] 
-- Add the parameters for the stored procedure here 
@mt BIGINT , 
@kasa BIGINT 
AS 
BEGIN 
-- SET NOCOUNT ON added to prevent extra result sets from 
-- interfering with SELECT statements. 
SET NOCOUNT ON; 
-- Insert statements for procedure here 
SET XACT_ABORT ON; 
BEGIN TRANSACTION; 
INSERT INTO AzbarSZ (MT,Kasa,Port,IDArtikla,Kolicina,azNlu,azSize,Z,DatumFisk,Istoceno) 
Select @mt as MT,@kasa as Kasa,Port,IDArtikla,count(ID) as Kolicina,azNlu,azSize, 
(select max(Z) from RacuniG where MT=@mt and Kasa=@kasa) as Z, 
(select Datum from Z where MT=@mt and Godina=YEAR(GETDATE()) and Otvoreno=1) as DatumFisk,Istoceno 
from AzbarSN WITH (UPDLOCK, HOLDLOCK) where MT=@mt and Kasa=@kasa 
group by MT,Kasa,Port,IDArtikla,azNlu,azSize,Istoceno; 
DELETE FROM AzbarSN where MT=@mt and Kasa=@kasa 
COMMIT TRANSACTION; 
end "
        ' As elsewhere, a failed CREATE is ignored, so after the earlier drop the procedure may be
        ' missing with no error reported.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

End Module
