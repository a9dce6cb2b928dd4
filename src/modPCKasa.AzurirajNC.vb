' Recomputes the weighted average purchase price (NC) of one article at one location (mt) and
' writes it into the document lines dated inside a window. It returns that price together with the
' closing stock balance. AzurirajNC first picks a starting point and seed figures from the latest
' lock snapshot or the latest closed full inventory. It then replays every stock movement since
' that point through one UNION ALL query, building a card with a running balance and averaging the
' price over the incoming rows. The UPDATE statements share one transaction on the module-level
' myConnection and mTransaction, and a locked period or any exception yields Nothing.
Imports SmartPOS.Utils
Imports System.Reflection
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Partial Module modPCKasa
    ''' <summary>
    ''' On success the function returns a one-row table with columns NC and Saldo. mt and idartikla
    ''' are concatenated into the SQL text as plain numbers. OdDatuma sets the default start year
    ''' and also the exclusive lower bound for the updates. DoDatuma is the inclusive upper bound
    ''' for both reads and updates. Passing GledajLock = False skips the lock check and the snapshot
    ''' seed entirely.
    ''' </summary>
    Public Function AzurirajNC(mt As Long, idartikla As Long, OdDatuma As Date, DoDatuma As Date, Optional GledajLock As Boolean = True) As DataTable
        ' Result table, built only after the updates have committed.
        Dim dtInvK As New DataTable
        ' Holds the stock card for this run only; it is used to derive the balance and the average
        ' and is not returned.
        Dim dtKartica As New DataTable("SKLKartica")
        Dim dtPom As DataTable
        Dim dtPom1 As DataTable
        Dim sqlOrder As String
        ' The movement window starts by default on the first day of OdDatuma's year at midnight.
        ' Without a lock or an inventory, the whole year up to DoDatuma is replayed from zero
        ' stock.
        Dim StartKalk As Date = DateSerial(OdDatuma.Year, 1, 1)
        Dim cmd As SqlClient.SqlCommand
        ' This copy is kept because StartKalk is moved by the lock and inventory steps, while the
        ' updates still use the caller's OdDatuma as their lower bound.
        Dim DatumPocStanja As Date = OdDatuma
        ' ZalihaPom carries the running stock balance and ends as the returned Saldo; NCPom
        ' carries the price that is written and returned.
        Dim ZalihaPom As Decimal
        Dim NCPom As Decimal
        Dim ima_lock As Boolean = False
        Dim sql As String = ""
        ' The command is bound to whatever mTransaction holds at entry; its Transaction is
        ' reassigned once the update transaction starts.
        cmd = New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        sqlOrder = ""

        ' NCUkupno is the running stock value (quantity times price) and ZalihaUkupno the running
        ' quantity; their ratio becomes the new price. Both stay zero when no seed is found.
        Dim NCUkupno As Decimal = 0.0
        Dim ZalihaUkupno As Decimal = 0.0

        Try


            ' Rows(0) assumes the article exists; an unknown ID throws and ends in the error path.
            dtPom = SelectResult("Select Uskladjenje from Artikli where ID=" & idartikla, False, Nothing)
            ' The flag chooses the sort key. Datum1 is the document date cut to the day, so with 0
            ' all movements of one day are grouped and sorted by Ident: receipts (0) come before
            ' issues (1), then full inventories (9) and their cancellations (10). Otherwise the
            ' full timestamp decides and Ident only breaks ties.
            If dtPom.Rows(0)("Uskladjenje") = 0 Then
                sqlOrder = " Order by Datum1, Ident"
            Else
                sqlOrder = " Order by Datum, Ident"
            End If
            ' With the check on, a lock dated at or after DoDatuma marks the period as closed. The
            ' function then returns Nothing at once, before any transaction is opened and without
            ' showing a message.
            If GledajLock = True Then

                ' Dates go into the SQL as text in the form yyyy-MM-dd HH:mm:ss with a 24-hour
                ' clock, the same pattern every query in this function uses.
                dtPom = SelectResult("Select * from Lock where MT=" & mt & " and LockDatum >= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "'", False, Nothing)
                If dtPom.Rows.Count > 0 Then
                    Return Nothing
                Else
                    ' Otherwise the most recent lock at or before DoDatuma becomes the new start.
                    ' Its per-article snapshot in LockPodaci supplies the opening quantity and
                    ' price.
                    dtPom = SelectResult("Select RB,LockDatum from Lock where MT=" & mt & " and LockDatum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' order by LockDatum DESC", False, Nothing)
                    If dtPom.Rows.Count > 0 Then
                        ima_lock = True
                        ' LockDatum includes its time, so the replay starts at that exact moment.
                        ' Movements stamped at that moment are included because every bound below
                        ' is inclusive.
                        StartKalk = dtPom.Rows(0)("LockDatum")
                        Dim LockID As Integer = dtPom.Rows(0)("RB")
                        dtPom = SelectResult("Select * from LockPodaci where rb=" & LockID & " and IDArtikla=" & idartikla, False, Nothing)

                        If dtPom.Rows.Count > 0 Then


                            ZalihaPom = dtPom.Rows(0)("Zaliha")
                            ZalihaUkupno = dtPom.Rows(0)("Zaliha")
                            ' The opening value is price times quantity; for example, a snapshot
                            ' of 10 at 2.50 gives NCUkupno 25 and ZalihaUkupno 10.
                            NCUkupno = dtPom.Rows(0)("NC") * dtPom.Rows(0)("Zaliha")
                            NCPom = dtPom.Rows(0)("NC")
                        Else
                            ' A lock without a row for this article seeds zero stock and zero
                            ' price, so the average comes only from receipts after the lock.
                            ZalihaPom = 0
                            ZalihaUkupno = 0
                            NCUkupno = 0
                            NCPom = 0

                        End If


                    End If
                End If

            End If

            ' The latest closed, non-cancelled full inventory (VrstaInventure=1) whose closing
            ' date lies between the current start and DoDatuma overrides any lock seed. Its
            ' counted quantity and its price become the opening figures. Ordering by Datum
            ' descending makes Rows(0) the latest one.
            dtPom1 = SelectResult(" Select InventuraG.ID, InventuraG.Datum, InventuraS.KolicinaPoslije, InventuraS.NC from InventuraG  inner join InventuraS on InventuraG.ID= InventuraS.ID  where InventuraG.mt = " & mt & " and InventuraG.zakljuceno=1 and InventuraG.storno=0  and InventuraS.IDArtikla=" & idartikla & " and InventuraG.VrstaInventure=1  and InventuraG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "'  and InventuraG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "'  order by Datum desc ", False, Nothing)
            If dtPom1.Rows.Count > 0 Then

                ' The movement window is moved to this inventory's Datum, so movements before it
                ' are not replayed.
                StartKalk = dtPom1.Rows(0)("Datum")
                ZalihaPom = dtPom1.Rows(0)("KolicinaPoslije")
                ZalihaUkupno = dtPom1.Rows(0)("KolicinaPoslije")
                NCUkupno = dtPom1.Rows(0)("NC") * dtPom1.Rows(0)("KolicinaPoslije")
                NCPom = dtPom1.Rows(0)("NC")
            End If

            ' Every union branch returns the same columns. Ident is the in-day sort key, Dok a
            ' label, Dok1 a numeric document type from 0 to 25, and Datum1 the date without time.
            ' Cancellation branches date the row by DatumStorno and negate the quantities, so an
            ' original and its cancellation inside the window net to zero. Full inventory rows put
            ' the counted quantity in Ulaz and the prior quantity in Izlaz. Till receipts combine
            ' DatumRacuna's day with Datum's time (style 108), and normative branches book
            ' quantity times normative as an issue of the ingredient.
            sql = "SELECT 9 as Ident, InventuraG.Godina, 'INVENTURA' as Dok,0 as Dok1, InventuraG.BrInventure as BrDok,InventuraG.DatumZaklj as Datum, cast(CONVERT(varchar,InventuraG.DatumZaklj,101)as DateTime) as Datum1, InventuraS.KolicinaPoslije as Ulaz, InventuraS.KolicinaPrije AS Izlaz, InventuraS.NC,  InventuraS.MPC, 0 As Saldo, InventuraG.ID " &
            "FROM InventuraG INNER JOIN InventuraS ON InventuraG.ID = InventuraS.ID " &
            "WHERE (InventuraG.MT = " & mt & ") and InventuraG.Zakljuceno = 1 AND VrstaInventure=1 And (InventuraS.IDArtikla = " & idartikla & ") and InventuraG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and InventuraG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 10 as Ident,InventuraG.Godina, 'INVENTURA - STORNO' as Dok,1 as Dok1, InventuraG.BrInventure as BrDok,InventuraG.DatumStorno as Datum, cast(CONVERT(varchar,InventuraG.DatumStorno,101)as DateTime) as Datum1, -InventuraS.KolicinaPoslije as Ulaz, -InventuraS.KolicinaPrije AS Izlaz, InventuraS.NC,  InventuraS.MPC, 0 As Saldo, InventuraG.ID " &
            "FROM InventuraG INNER JOIN InventuraS ON InventuraG.ID = InventuraS.ID " &
            "WHERE (InventuraG.Zakljuceno=1) and (InventuraG.Storno=1) AND VrstaInventure=1 and (InventuraG.MT = " & mt & ") And (InventuraS.IDArtikla = " & idartikla & ") and InventuraG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and InventuraG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,MedjusklG.Godina,  'MEĐUSKLADIŠNI IZLAZ' as Dok,2 as Dok1, RBMedjuSkl as BrDok,MedjusklG.DatumZaklj as Datum, cast(CONVERT(varchar,MedjusklG.DatumZaklj,101)as DateTime) as Datum1, 0 as Ulaz, MedjusklS.Kolicina as Izlaz, MedjusklS.NC, MedjusklS.MPC, 0 As Saldo, MedjusklG.ID " &
            "FROM MedjusklS INNER JOIN  MedjusklG ON MedjusklS.IDGlave = MedjusklG.ID " &
            "WHERE (MedjuSklG.Zakljuceno=1) AND (Otpremno = " & mt & ") AND (MedjusklS.IDArtikla = " & idartikla & ") and (Ulaz=0) and MedjuSklG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and MedjuSklG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,MedjusklG.Godina,  'MEĐUSKLADIŠNI IZLAZ - STORNO' as Dok,3 as Dok1, RBMedjuSkl as BrDok,MedjusklG.DatumStorno as Datum, cast(CONVERT(varchar,MedjusklG.DatumStorno,101)as DateTime) as Datum1, 0 as Ulaz, -MedjusklS.Kolicina as Izlaz, MedjusklS.NC, MedjusklS.MPC, 0 As Saldo, MedjusklG.ID " &
            "FROM MedjusklS INNER JOIN  MedjusklG ON MedjusklS.IDGlave = MedjusklG.ID " &
            "WHERE (MedjuSklG.Zakljuceno=1) and (MedjuSklG.Storno=1) AND (Otpremno = " & mt & ") AND (MedjusklS.IDArtikla = " & idartikla & ") and (Ulaz=0) and MedjuSklG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and MedjuSklG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident,MedjusklG.Godina,  'MEĐUSKLADIŠNI ULAZ' as Dok,4 as Dok1, RBMedjuSkl as BrDok,MedjusklG.DatumZaklj as Datum, cast(CONVERT(varchar,MedjusklG.DatumZaklj,101)as DateTime) as Datum1, MedjusklS.Kolicina as Ulaz, 0 as Izlaz , MedjusklS.NC, MedjusklS.MPC, 0 As Saldo, MedjusklG.ID " &
            "FROM MedjusklS INNER JOIN MedjusklG ON MedjusklS.IDGlave = MedjusklG.ID " &
            "WHERE (MedjuSklG.Zakljuceno=1) AND (Dopremno = " & mt & ") AND (MedjusklS.IDArtikla = " & idartikla & ") and (Ulaz=1) and MedjuSklG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and MedjuSklG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident,MedjusklG.Godina,  'MEĐUSKLADIŠNI ULAZ - STORNO' as Dok,5 as Dok1, RBMedjuSkl as BrDok,MedjusklG.DatumStorno as Datum, cast(CONVERT(varchar,MedjusklG.DatumStorno,101)as DateTime) as Datum1, -MedjusklS.Kolicina as Ulaz, 0 as Izlaz , MedjusklS.NC, MedjusklS.MPC, 0 As Saldo, MedjusklG.ID " &
            "FROM MedjusklS INNER JOIN MedjusklG ON MedjusklS.IDGlave = MedjusklG.ID " &
            "WHERE (MedjuSklG.Zakljuceno=1) and (MedjuSklG.Storno=1) AND (Dopremno = " & mt & ") AND (MedjusklS.IDArtikla = " & idartikla & ") and (Ulaz=1) and MedjuSklG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and MedjuSklG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,MPRGlava.Godina,  'RAČUN - KASA' as Dok,6 as Dok1, MPRGlava.BrRacuna as BrDok,MprGlava.Datum as Datum, cast(CONVERT(varchar,MprGlava.Datum,101)as DateTime) as Datum1, 0 as ulaz, MPRStavke.Kolicina as Izlaz, MPRStavke.NC, MPRStavke.MPC, 0 As Saldo, MPRGlava.ID " &
            "FROM MPRGlava INNER JOIN MPRStavke ON MPRGlava.ID = MPRStavke.ID " &
            "WHERE (MPRGlava.MT = " & mt & ") AND (MPRStavke.IDArtikla = " & idartikla & ")and cast(CONVERT(varchar,MprGlava.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,MprGlava.Datum,108)as DateTime) >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and cast(CONVERT(varchar,MprGlava.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,MprGlava.Datum,108)as DateTime) <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,RacuniG.Godina,  'RAČUN - KASA' as Dok,7 as Dok1, RacuniG.BrRacuna as BrDok,RacuniG.Datum as Datum, cast(CONVERT(varchar,RacuniG.Datum,101)as DateTime) as Datum1, 0 as ulaz, RacuniS.Kolicina as Izlaz, RacuniS.NC, RacuniS.MPC, 0 As Saldo, RacuniG.ID " &
            "FROM RacuniG INNER JOIN RacuniS ON RacuniG.ID = RacuniS.ID " &
            "WHERE (RacuniG.MT = " & mt & ") AND (RacuniS.IDArtikla = " & idartikla & ")and cast(CONVERT(varchar,RacuniG.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,RacuniG.Datum,108)as DateTime) >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and cast(CONVERT(varchar,RacuniG.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,RacuniG.Datum,108)as DateTime) <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,OtpisG.Godina,  'OTPIS ROBE' as Dok,8 as Dok1, OtpisG.BrojOtpisa as BrDok,OtpisG.DatumZaklj as Datum, cast(CONVERT(varchar,OtpisG.DatumZaklj,101)as DateTime) as Datum1, 0 as ulaz, OtpisS.Kolicina as Izlaz, OtpisS.NC, OtpisS.MPC, 0 As Saldo, OtpisG.ID " &
            "FROM OtpisG INNER JOIN OtpisS ON OtpisG.ID = OtpisS.IDGlave " &
            "WHERE (OtpisG.Zakljuceno=1) AND (OtpisG.MT = " & mt & ") AND (OtpisS.IDArtikla = " & idartikla & ")and OtpisG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and OtpisG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,OtpisG.Godina,  'OTPIS ROBE - STORNO' as Dok,9 as Dok1, OtpisG.BrojOtpisa as BrDok,OtpisG.DatumStorno as Datum, cast(CONVERT(varchar,OtpisG.DatumStorno,101)as DateTime) as Datum1, 0 as ulaz, -OtpisS.Kolicina as Izlaz, OtpisS.NC, OtpisS.MPC, 0 As Saldo, OtpisG.ID " &
            "FROM OtpisG INNER JOIN OtpisS ON OtpisG.ID = OtpisS.IDGlave " &
            "WHERE (OtpisG.Zakljuceno=1) AND (OtpisG.Storno=1) AND (OtpisG.MT = " & mt & ") AND (OtpisS.IDArtikla = " & idartikla & ")and OtpisG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and OtpisG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,PovratG.Godina,  'POVRAT ROBE' as Dok,10 as Dok1, PovratG.BrojPovrata as BrDok,PovratG.DatumZaklj as Datum, cast(CONVERT(varchar,PovratG.DatumZaklj,101)as DateTime) as Datum1, -PovratS.Kolicina as ulaz, 0 as Izlaz, PovratS.NC, PovratS.MPC, 0 As Saldo, PovratG.ID " &
            "FROM PovratG INNER JOIN PovratS ON PovratG.ID = PovratS.IDGlave " &
            "WHERE (PovratG.Zakljuceno=1) AND (PovratG.MT = " & mt & ") AND (PovratS.IDArtikla = " & idartikla & ")and PovratG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and PovratG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,PovratG.Godina,  'POVRAT ROBE - STORNO' as Dok,11 as Dok1, PovratG.BrojPovrata as BrDok,PovratG.DatumStorno as Datum, cast(CONVERT(varchar,PovratG.DatumStorno,101)as DateTime) as Datum1, PovratS.Kolicina as ulaz, 0 as Izlaz, PovratS.NC, PovratS.MPC, 0 As Saldo, PovratG.ID " &
            "FROM PovratG INNER JOIN PovratS ON PovratG.ID = PovratS.IDGlave " &
            "WHERE (PovratG.Zakljuceno=1) AND (PovratG.Storno=1) AND (PovratG.MT = " & mt & ") AND (PovratS.IDArtikla = " & idartikla & ")and PovratG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and PovratG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident,PrimkeG.Godina,  'PRIMKA' as Dok,12 as Dok1, PrimkeG.BrojPrimke as BrDok,PrimkeG.DatumZaklj as Datum, cast(CONVERT(varchar,PrimkeG.DatumZaklj,101)as DateTime) as Datum1, PrimkeS.Kolicina as ulaz, 0 as Izlaz, PrimkeS.NC, PrimkeS.MPC, 0 As Saldo, PrimkeG.ID " &
            "FROM PrimkeG INNER JOIN PrimkeS ON PrimkeG.ID = PrimkeS.IDGlave " &
            "WHERE (PrimkeG.Zakljuceno=1) AND (PrimkeG.MT = " & mt & ") AND (PrimkeS.IDArtikla = " & idartikla & ")and PrimkeG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and PrimkeG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,PrimkeG.Godina,  'PRIMKA - STORNO' as Dok,13 as Dok1, PrimkeG.BrojPrimke as BrDok,PrimkeG.DatumStorno as Datum, cast(CONVERT(varchar,PrimkeG.DatumStorno,101)as DateTime) as Datum1, -PrimkeS.Kolicina as ulaz, 0 as Izlaz, PrimkeS.NC, PrimkeS.MPC, 0 As Saldo, PrimkeG.ID " &
            "FROM PrimkeG INNER JOIN PrimkeS ON PrimkeG.ID = PrimkeS.IDGlave " &
            "WHERE (PrimkeG.Zakljuceno=1) AND (PrimkeG.Storno=1) AND (PrimkeG.MT = " & mt & ") AND (PrimkeS.IDArtikla = " & idartikla & ")and PrimkeG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and PrimkeG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident,ProizvodnjaG.Godina,  'SASTAVNICA' as Dok,14 as Dok1, ProizvodnjaG.BrojProizvodnje as BrDok,ProizvodnjaG.DatumZaklj as Datum, cast(CONVERT(varchar,ProizvodnjaG.DatumZaklj,101)as DateTime) as Datum1, ProizvodnjaS.Kolicina as ulaz, 0 as Izlaz, ProizvodnjaS.NC as NC, ProizvodnjaS.MPC, 0 As Saldo, ProizvodnjaG.ID " &
            "FROM ProizvodnjaG INNER JOIN ProizvodnjaS ON ProizvodnjaG.ID = ProizvodnjaS.IDGlave " &
            "WHERE (ProizvodnjaG.Zakljuceno=1) AND (ProizvodnjaG.MT = " & mt & ") AND (ProizvodnjaS.IDArtikla = " & idartikla & ")and ProizvodnjaG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,ProizvodnjaG.Godina,  'SASTAVNICA - STORNO' as Dok,15 as Dok1, ProizvodnjaG.BrojProizvodnje as BrDok,ProizvodnjaG.DatumStorno as Datum, cast(CONVERT(varchar,ProizvodnjaG.DatumStorno,101)as DateTime) as Datum1, -ProizvodnjaS.Kolicina as ulaz, 0 as Izlaz, ProizvodnjaS.NC as NC, ProizvodnjaS.MPC, 0 As Saldo, ProizvodnjaG.ID " &
            "FROM ProizvodnjaG INNER JOIN ProizvodnjaS ON ProizvodnjaG.ID = ProizvodnjaS.IDGlave " &
            "WHERE (ProizvodnjaG.Zakljuceno=1) AND (ProizvodnjaG.Storno=1) and (ProizvodnjaG.MT = " & mt & ") AND (ProizvodnjaS.IDArtikla = " & idartikla & ")and ProizvodnjaG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,ProizvodnjaG.Godina,  'SASTAVNICA' as Dok,16 as Dok1, ProizvodnjaG.BrojProizvodnje as BrDok,ProizvodnjaG.DatumZaklj as Datum, cast(CONVERT(varchar,ProizvodnjaG.DatumZaklj,101)as DateTime) as Datum1, 0 as ulaz, (ProizvodnjaN.Kolicina*ProizvodnjaN.NormativNetto) as Izlaz, ProizvodnjaN.NC, ProizvodnjaN.MPC, 0 As Saldo, ProizvodnjaG.ID " &
            "FROM ProizvodnjaG INNER JOIN ProizvodnjaN ON ProizvodnjaG.ID = ProizvodnjaN.ID " &
            "WHERE (ProizvodnjaG.Zakljuceno=1) AND (ProizvodnjaG.MT = " & mt & ") AND (ProizvodnjaN.IDSastojka = " & idartikla & ")and ProizvodnjaG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,ProizvodnjaG.Godina,  'SASTAVNICA - STORNO' as Dok,17 as Dok1, ProizvodnjaG.BrojProizvodnje as BrDok,ProizvodnjaG.DatumStorno as Datum, cast(CONVERT(varchar,ProizvodnjaG.DatumStorno,101)as DateTime) as Datum1, 0 as ulaz, -(ProizvodnjaN.Kolicina*ProizvodnjaN.NormativNetto) as Izlaz, ProizvodnjaN.NC, ProizvodnjaN.MPC, 0 As Saldo, ProizvodnjaG.ID " &
            "FROM ProizvodnjaG INNER JOIN ProizvodnjaN ON ProizvodnjaG.ID = ProizvodnjaN.ID " &
            "WHERE (ProizvodnjaG.Zakljuceno=1) AND (ProizvodnjaG.Storno=1) and (ProizvodnjaG.MT = " & mt & ") AND (ProizvodnjaN.IDSastojka = " & idartikla & ")and ProizvodnjaG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,MPRGlava.Godina,  'RAČUN - KASA' as Dok,18 as Dok1, MPRGlava.BrRacuna as BrDok,MprGlava.Datum as Datum, cast(CONVERT(varchar,MprGlava.Datum,101)as DateTime) as Datum1, 0 as ulaz, MPRNorm.Kolicina * MPRNorm.Normativ as Izlaz, MPRNorm.NC, 0 as MPC, 0 As Saldo, MPRGlava.ID " &
            "FROM MPRGlava INNER JOIN MPRNorm ON MPRGlava.ID = MPRNorm.ID " &
            "WHERE (MPRGlava.MT = " & mt & ") AND (MPRNorm.IDSastojka = " & idartikla & ")and MPRGlava.Datum >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and MPRGlava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,RacuniG.Godina,  'RAČUN - KASA' as Dok,19 as Dok1, RacuniG.BrRacuna as BrDok,RacuniG.Datum as Datum, cast(CONVERT(varchar,RacuniG.Datum,101)as DateTime) as Datum1, 0 as ulaz, RacuniN.Kolicina * RacuniN.Normativ as Izlaz, RacuniN.NC, 0 as MPC, 0 As Saldo, RacuniG.ID " &
            "FROM RacuniG INNER JOIN RacuniN ON RacuniG.ID = RacuniN.ID " &
            "WHERE (RacuniG.MT = " & mt & ") AND (RacuniN.IDSastojka = " & idartikla & ")and RacuniG.Datum >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and RacuniG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,OtpremnicaG.Godina,  'VELEPRODAJNI RAČUN' as Dok,20 as Dok1, OtpremnicaG.Broj as BrDok,OtpremnicaG.DatumZaklj as Datum, cast(CONVERT(varchar,OtpremnicaG.DatumZaklj,101)as DateTime) as Datum1, 0 as ulaz, OtpremnicaS.Kolicina as Izlaz, OtpremnicaS.NC, OtpremnicaS.MPC as MPC, 0 As Saldo, OtpremnicaG.ID " &
            "FROM OtpremnicaG INNER JOIN OtpremnicaS ON OtpremnicaG.ID = OtpremnicaS.ID " &
            "WHERE (OtpremnicaG.Zakljuceno=1) AND (OtpremnicaG.MT = " & mt & ") AND (OtpremnicaS.IDArtikla = " & idartikla & ")and OtpremnicaG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and OtpremnicaG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,OtpremnicaG.Godina,  'VELEPRODAJNI RAČUN - STORNO' as Dok,21 as Dok1, OtpremnicaG.Broj as BrDok,OtpremnicaG.DatumStorno as Datum, cast(CONVERT(varchar,OtpremnicaG.DatumStorno,101)as DateTime) as datum1, 0 as ulaz, -OtpremnicaS.Kolicina as Izlaz, OtpremnicaS.NC, OtpremnicaS.MPC as MPC, 0 As Saldo, OtpremnicaG.ID " &
            "FROM OtpremnicaG INNER JOIN OtpremnicaS ON OtpremnicaG.ID = OtpremnicaS.ID " &
            "WHERE (OtpremnicaG.Zakljuceno=1) AND (OtpremnicaG.Storno=1) and (OtpremnicaG.MT = " & mt & ") AND (OtpremnicaS.IDArtikla = " & idartikla & ")and OtpremnicaG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and OtpremnicaG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident, InventuraG.Godina, 'INVENTURA USKLAĐENJE' as Dok,22 as Dok1, InventuraG.BrInventure as BrDok,InventuraG.DatumZaklj as Datum, cast(CONVERT(varchar,InventuraG.DatumZaklj,101)as DateTime) as Datum1, InventuraS.KolicinaPoslije as Ulaz, 0 AS Izlaz, InventuraS.NC,  InventuraS.MPC, 0 As Saldo, InventuraG.ID " &
            "FROM InventuraG INNER JOIN InventuraS ON InventuraG.ID = InventuraS.ID " &
            "WHERE (InventuraG.MT = " & mt & ") AND InventuraG.Zakljuceno=1 and VrstaInventure=0 And (InventuraS.IDArtikla = " & idartikla & ") and InventuraG.DatumZaklj >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and InventuraG.DatumZaklj <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 0 as Ident,InventuraG.Godina, 'INVENTURA USKLAĐENJE - STORNO' as Dok,23 as Dok1, InventuraG.BrInventure as BrDok,InventuraG.DatumStorno as Datum, cast(CONVERT(varchar,InventuraG.DatumStorno,101)as DateTime) as Datum1, -InventuraS.KolicinaPoslije as Ulaz, 0 AS Izlaz, InventuraS.NC,  InventuraS.MPC, 0 As Saldo, InventuraG.ID " &
            "FROM InventuraG INNER JOIN InventuraS ON InventuraG.ID = InventuraS.ID " &
            "WHERE (InventuraG.Zakljuceno=1) and (InventuraG.Storno=1) AND VrstaInventure=0 and (InventuraG.MT = " & mt & ") And (InventuraS.IDArtikla = " & idartikla & ") and InventuraG.DatumStorno >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and InventuraG.DatumStorno <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,H_Glava.Godina,  'RAČUN - KASA HOTEL' as Dok,24 as Dok1, H_Glava.BrRacuna as BrDok,H_Glava.Datum as Datum, cast(CONVERT(varchar,H_Glava.Datum,101)as DateTime) as Datum1, 0 as ulaz, H_Stavke.Kolicina as Izlaz, H_Stavke.NC, H_Stavke.MPC, 0 As Saldo, H_Glava.ID " &
            "FROM H_Glava INNER JOIN H_Stavke ON H_Glava.ID = H_Stavke.ID " &
            "WHERE (H_Glava.MT = " & mt & ") AND (H_Stavke.IDArtikla = " & idartikla & ")and cast(CONVERT(varchar,H_Glava.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,H_Glava.Datum,108)as DateTime) >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and cast(CONVERT(varchar,H_Glava.DatumRacuna,101)as DateTime) + cast(CONVERT(varchar,H_Glava.Datum,108)as DateTime) <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " &
            "UNION ALL " &
            "SELECT 1 as Ident,H_Glava.Godina,  'RAČUN - KASA HOTEL' as Dok,25 as Dok1, H_Glava.BrRacuna as BrDok,H_Glava.Datum as Datum, cast(CONVERT(varchar,H_Glava.Datum,101)as DateTime) as Datum1, 0 as ulaz, H_Norm.Kolicina * H_Norm.Normativ as Izlaz, H_Norm.NC, 0 as MPC, 0 As Saldo, H_Glava.ID " &
            "FROM H_Glava INNER JOIN H_Norm ON H_Glava.ID = H_Norm.ID " &
            "WHERE (H_Glava.MT = " & mt & ") AND (H_Norm.IDSastojka = " & idartikla & ")and H_Glava.Datum >= '" & Format(StartKalk, "yyyy-MM-dd HH:mm:ss") & "' and H_Glava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' " & sqlOrder

            ' The ORDER BY appended at the end of the string applies to the whole union, so rows
            ' arrive in the order the running balance below depends on.
            dtPom1 = SelectResult(sql, False, Nothing)

            ' dtKartica is created empty above, so the column set is built here. The names must
            ' match those the price loop reads back: DokumentID, Ulaz, NC and Saldo.
            If dtKartica.Columns.Count = 0 Then
                Dim colBroj As DataColumn = New DataColumn("Broj", GetType(Long))
                Dim colDokument As DataColumn = New DataColumn("Dokument", GetType(String))
                Dim colDokumentID As DataColumn = New DataColumn("DokumentID", GetType(Long))
                Dim colDatum As DataColumn = New DataColumn("Datum", GetType(Date))
                Dim colUlaz As DataColumn = New DataColumn("Ulaz", GetType(Decimal))
                Dim colIzlaz As DataColumn = New DataColumn("Izlaz", GetType(Decimal))
                Dim colMPC As DataColumn = New DataColumn("MPC", GetType(Decimal))
                Dim colSaldo As DataColumn = New DataColumn("Saldo", GetType(Decimal))
                Dim colNC As DataColumn = New DataColumn("NC", GetType(Decimal))
                Dim colIdent As DataColumn = New DataColumn("Ident", GetType(Integer))
                Dim colDokID As DataColumn = New DataColumn("ID", GetType(Long))
                dtKartica.Columns.Add(colBroj)
                dtKartica.Columns.Add(colDokument)
                dtKartica.Columns.Add(colDokumentID)
                dtKartica.Columns.Add(colDatum)
                dtKartica.Columns.Add(colUlaz)
                dtKartica.Columns.Add(colIzlaz)
                dtKartica.Columns.Add(colMPC)
                dtKartica.Columns.Add(colSaldo)
                dtKartica.Columns.Add(colNC)
                dtKartica.Columns.Add(colIdent)
                dtKartica.Columns.Add(colDokID)
            Else
                dtKartica.Clear()
            End If
            Dim i As Integer
            ' Rows are processed in query order; each row's balance depends on the previous one.
            For i = 0 To dtPom1.Rows.Count - 1
                ' A row that throws ends the run in the error path, so nothing is written. If
                ' the exception comes after the balance line, ZalihaPom already includes that row.
                Try
                    ' Full inventories and inventory adjustments reset the balance to the counted
                    ' quantity, while every other row, cancellations included, adds Ulaz minus
                    ' Izlaz. For example, a balance of 12 followed by an inventory counting 10
                    ' (with 12 before) gives 10. That inventory's later cancellation adds -10 and
                    ' subtracts -12, which returns the balance to 12.
                    If dtPom1.Rows(i)("Dok") <> "INVENTURA" And dtPom1.Rows(i)("Dok") <> "POČETNO STANJE" And dtPom1.Rows(i)("Dok") <> "INVENTURA USKLAĐENJE" Then
                        ZalihaPom = ZalihaPom + dtPom1.Rows(i)("Ulaz") - dtPom1.Rows(i)("Izlaz")
                    Else
                        ZalihaPom = dtPom1.Rows(i)("Ulaz")
                    End If
                    Dim drInvK As DataRow = dtKartica.NewRow
                    ' The card keeps the day-only date Datum1, not the full timestamp.
                    drInvK("Datum") = dtPom1.Rows(i)("Datum1")
                    drInvK("Dokument") = dtPom1.Rows(i)("Dok")
                    ' DokumentID stores Dok1, the numeric type the price loop tests. The label
                    ' alone would not suffice, since 'RAČUN - KASA' is shared by types 6, 7, 18
                    ' and 19.
                    drInvK("DokumentID") = dtPom1.Rows(i)("Dok1")
                    drInvK("Broj") = dtPom1.Rows(i)("BrDok")
                    drInvK("Ulaz") = dtPom1.Rows(i)("Ulaz")
                    drInvK("Izlaz") = dtPom1.Rows(i)("Izlaz")
                    drInvK("MPC") = dtPom1.Rows(i)("MPC")
                    ' Saldo holds the balance after this row, and the second loop reads it back.
                    drInvK("Saldo") = ZalihaPom
                    drInvK("NC") = dtPom1.Rows(i)("NC")
                    drInvK("Ident") = dtPom1.Rows(i)("Ident")
                    drInvK("ID") = dtPom1.Rows(i)("ID")
                    dtKartica.Rows.Add(drInvK)
                Catch ex As Exception
                    Throw
                End Try
            Next

            ' Updates run from just after OdDatuma, not from StartKalk, so documents between the
            ' lock or inventory and OdDatuma keep their current price.
            Dim datPocStanja As Date = DatumPocStanja

            ' All updates share one transaction stored in the module field mTransaction, so they
            ' commit together or are rolled back together by the Catch block.
            mTransaction = myConnection.BeginTransaction
            cmd.Transaction = mTransaction
            Dim i1 As Integer


            For i1 = 0 To dtKartica.Rows.Count - 1

                ' Only receipts and their cancellations carry price into the average:
                ' inter-warehouse receipts (4, 5), primke (12, 13), production output (14, 15) and
                ' returns (10, 11). Cancellations and returns carry a negative Ulaz, so they
                ' remove their quantity and value. Issues, inventories and adjustments leave the
                ' average unchanged.
                If dtKartica.Rows(i1)("DokumentID") = 4 Or dtKartica.Rows(i1)("DokumentID") = 5 _
           Or dtKartica.Rows(i1)("DokumentID") = 12 Or dtKartica.Rows(i1)("DokumentID") = 13 _
           Or dtKartica.Rows(i1)("DokumentID") = 14 Or dtKartica.Rows(i1)("DokumentID") = 15 Or dtKartica.Rows(i1)("DokumentID") = 10 Or dtKartica.Rows(i1)("DokumentID") = 11 Then
                    ZalihaUkupno += dtKartica.Rows(i1)("ulaz")
                    ' Continuing the seed example, 10 units worth 25 plus a receipt of 20 at 4.00
                    ' (worth 80) gives 30 units worth 105.
                    NCUkupno += dtKartica.Rows(i1)("ulaz") * dtKartica.Rows(i1)("NC")
                End If

                ' After the loop ZalihaPom is the last row's balance; with no rows it keeps the
                ' seed quantity.
                ZalihaPom = dtKartica.Rows(i1)("Saldo")
            Next

            ' When the net quantity is zero the division is skipped and NCPom keeps the seed
            ' price, or 0 if there was no seed. In the example above, 105 / 30 gives 3.50.
            If ZalihaUkupno <> 0 Then
                NCPom = NCUkupno / ZalihaUkupno

            End If
            'odavde vrsi azuriranje


            sql = " UPDATE InventuraS SET NC=" & Replace(NCPom, ",", ".") & " where InventuraS.id in ( select id from InventuraG where InventuraG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and Zakljuceno=0 and InventuraG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and InventuraG.MT=" & mt & ") and InventuraS.IDArtikla=" & idartikla
            ' Every update writes the same NCPom to lines of this location and article whose
            ' header Datum is after OdDatuma and up to DoDatuma. Replace swaps a comma decimal
            ' separator for a point, so 3,5 produced under a comma culture becomes 3.5 in the SQL.
            ' Inventory lines change only while their inventory is still open (Zakljuceno=0).
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' Only outgoing inter-warehouse documents from this location (Ulaz=0, matched on
            ' Otpremno) get the new price; incoming ones keep their own.
            sql = " UPDATE MedjusklS SET NC=" & Replace(NCPom, ",", ".") & " where MedjusklS.idglave in ( select id from MedjusklG where MedjusklG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and MedjusklG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and MedjusklG.Ulaz=0 and MedjusklG.Otpremno=" & mt & ") and MedjusklS.IDArtikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' Write-off lines are matched by header date and location, with no closing-state
            ' filter.
            sql = " UPDATE OtpisS SET NC=" & Replace(NCPom, ",", ".") & " where OtpisS.idglave in ( select id from OtpisG where OtpisG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and OtpisG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and  OtpisG.MT=" & mt & ") and OtpisS.IDArtikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' For production, both the ingredient lines (ProizvodnjaN by IDSastojka) and the
            ' output lines (ProizvodnjaS by IDArtikla) receive the price.
            sql = " UPDATE ProizvodnjaN SET NC=" & Replace(NCPom, ",", ".") & " where ProizvodnjaN.id in ( select id from ProizvodnjaG where ProizvodnjaG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.MT=" & mt & ") and ProizvodnjaN.IDSastojka=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()


            sql = " UPDATE ProizvodnjaS SET NC=" & Replace(NCPom, ",", ".") & " where ProizvodnjaS.IDGlave in ( select id from ProizvodnjaG where ProizvodnjaG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and ProizvodnjaG.MT=" & mt & ") and ProizvodnjaS.IDArtikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()


            ' For the RacuniG documents, normative lines are matched by IDSastojka here and item
            ' lines by IDArtikla further down.
            sql = " UPDATE RacuniN SET NC=" & Replace(NCPom, ",", ".") & " where RacuniN.id in ( select id from RacuniG where RacuniG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and RacuniG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and RacuniG.MT=" & mt & ") and RacuniN.IDSastojka=" & idartikla

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' The MPRGlava normative lines follow the same split as RacuniN: the ingredient is
            ' matched through IDSastojka.
            sql = " UPDATE MPRNorm SET NC=" & Replace(NCPom, ",", ".") & " where MPRNorm.id in ( select id from MPRGlava where MPRGlava.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and MPRGlava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and MPRGlava.MT=" & mt & ") and MPRNorm.IDSastojka=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()


            sql = " UPDATE RacuniS SET NC=" & Replace(NCPom, ",", ".") & " where RacuniS.id in ( select id from RacuniG where RacuniG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and RacuniG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and RacuniG.MT=" & mt & ") and RacuniS.IDArtikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()



            ' Item lines of MPRGlava and, below, H_Glava are filtered on the header's Datum column
            ' alone, while the movement query uses DatumRacuna combined with Datum's time.
            sql = " UPDATE MPRStavke SET NC=" & Replace(NCPom, ",", ".") & " where MPRStavke.id in ( select id from MPRGlava where MPRGlava.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and MPRGlava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and MPRGlava.MT=" & mt & ") and MPRStavke.IDartikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()


            sql = " UPDATE H_Stavke SET NC=" & Replace(NCPom, ",", ".") & " where H_Stavke.id in ( select id from H_Glava where H_Glava.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and H_Glava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and H_Glava.MT=" & mt & ") and H_Stavke.IDartikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()


            ' Hotel normative lines take the price for the ingredient, as in the other normative
            ' tables.
            sql = " UPDATE H_Norm SET NC=" & Replace(NCPom, ",", ".") & " where H_Norm.id in ( select id from H_Glava where H_Glava.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and H_Glava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and H_Glava.MT=" & mt & ") and H_Norm.IDSastojka=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' VPRStavke lines are priced through VPRGlava by date and location like the others.
            sql = " UPDATE VPRStavke SET NC=" & Replace(NCPom, ",", ".") & " where VPRStavke.id in ( select id from VPRGlava where VPRGlava.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and VPRGlava.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and VPRGlava.MT=" & mt & ") and VPRStavke.IDartikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            sql = " UPDATE OtpremnicaS SET NC=" & Replace(NCPom, ",", ".") & " where OtpremnicaS.id in ( select id from OtpremnicaG where OtpremnicaG.Datum > '" & Format(datPocStanja, "yyyy-MM-dd HH:mm:ss") & "' and OtpremnicaG.Datum <= '" & Format(DoDatuma, "yyyy-MM-dd HH:mm:ss") & "' and OtpremnicaG.MT=" & mt & ") and OtpremnicaS.IDartikla=" & idartikla
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            ' The commit is followed by clearing the field, so the Catch block cannot roll back a
            ' transaction that has already been committed.
            mTransaction.Commit()
            mTransaction = Nothing
            ' The result is a fresh one-row table: NC is the new price and Saldo the closing
            ' balance.
            Dim colNC1 As DataColumn = New DataColumn("NC", GetType(Decimal))
            Dim colSaldo1 As DataColumn = New DataColumn("Saldo", GetType(Decimal))

            dtInvK.Columns.Add(colNC1)
            dtInvK.Columns.Add(colSaldo1)
            Dim drInvK1 As DataRow = dtInvK.NewRow
            drInvK1("NC") = NCPom
            drInvK1("Saldo") = ZalihaPom
            dtInvK.Rows.Add(drInvK1)

            Return dtInvK
        Catch ex As Exception
            ' Rolls back whatever transaction mTransaction holds and clears it, so a failure in
            ' any update leaves all document prices as they were.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            ' If a pnl_radim form is open, poruka_radim is called with True before the message box
            ' appears.
            If (Application.OpenForms().OfType(Of pnl_radim)().Any) Then poruka_radim(True, "", "")
            ' The message lists the location, the article and the end date next to the exception
            ' text.
            moj_msgbox(My.Resources.Greška_AžurirajNC + vbCrLf +
                        My.Resources.MT0 & mt & vbCrLf +
                        My.Resources.IDArtikla & idartikla & vbCrLf +
                        My.Resources.DoDatuma & DoDatuma & vbCrLf +
                        ex.Message, My.Resources.AžurirajNC, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            ' Callers get Nothing both here and for a locked period; only this path shows a
            ' message.
            Return Nothing
        End Try
    End Function

End Module
