' Finds and repairs cash-register receipts that still have no JIR. Both routines read RacuniG
' rows, tagged Zakljuceni 0, and MPRGlava rows, tagged Zakljuceni 1, side by side through UNION
' ALL. Each is restricted to the MT and BrKase settings, plus BrKaseInt when Prepaid is not "0",
' and both first build the same payment-type filter from VrstePlacanja. ImaNeposlanihRacunaUPU
' reports the time of the oldest receipt that has a ZKI but no JIR. NaknadnoKreirajZKI writes a
' ZKI into receipts that have neither, so those receipts can then match the first routine's query.
' Neither routine lets an exception escape its Try block.
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports System.Math
Imports DevExpress.XtraReports.UI
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.ServiceModel

Partial Module modPCKasa
    ''' <summary>
    ''' Returns the date plus time of the oldest matching receipt that has no JIR, or 2000-01-01
    ''' when none is found or anything fails, so callers must treat that date as "nothing pending".
    ''' </summary>
    Public Function ImaNeposlanihRacunaUPU() As Date
        Try
            Dim PomForma As String = ""
            Dim dtVrste As DataTable = Nothing
            ' Payment types flagged SlanjeUPU=1 are listed by ID; their IDs are OR-ed into the
            ' filter built below.
            dtVrste = SelectResult("Select ID from VrstePlacanja where SlanjeUPU=1 order by ID", True, Nothing)

            ' When the lookup yields Nothing, a closed connection is opened for later calls. The
            ' next dtVrste.Rows access then throws, so this run still ends in the outer handler's
            ' 2000-01-01 fallback.
            If IsNothing(dtVrste) Then
                Try
                    If myConnection.State = ConnectionState.Closed Then myConnection.Open() Else Return DateSerial(2000, 1, 1)
                Catch ex As Exception
                    Return DateSerial(2000, 1, 1)
                End Try

            End If
            ' PomForma is an unclosed fragment: every query below appends " VrstePlacanja.Vrsta=0
            ' or VrstePlacanja.Vrsta=1)" to finish it. For IDs 3 and 7 the result is "(ID = 3 or
            ' ID = 7 or Vrsta=0 or Vrsta=1)".
            If dtVrste.Rows.Count > 0 Then
                For i As Integer = 0 To dtVrste.Rows.Count - 1
                    ' With a single flagged type the trailing " or " must be added at once,
                    ' because the last-row branch is never reached. For ID 3 this gives "
                    ' (VrstePlacanja.ID = 3 or ".
                    If dtVrste.Rows.Count = 1 Then
                        PomForma = " (VrstePlacanja.ID = " & dtVrste.Rows(i)("ID") & " or "
                        Exit For
                    ElseIf i = 0 Then
                        ' The first of several IDs opens the parenthesis. Middle IDs add " or ID =
                        ' n", and only the last adds the trailing " or " that the appended Vrsta
                        ' condition needs.
                        PomForma = " (VrstePlacanja.ID = " & dtVrste.Rows(i)("ID")
                    ElseIf i = dtVrste.Rows.Count - 1 Then
                        PomForma = PomForma & " or VrstePlacanja.ID = " & dtVrste.Rows(i)("ID") & " or "
                    Else
                        PomForma = PomForma & " or VrstePlacanja.ID = " & dtVrste.Rows(i)("ID")
                    End If
                Next
            Else
                ' With no flagged types the clause becomes "(Vrsta not 2–5) and (Vrsta=0 or
                ' Vrsta=1)". In effect, only payment kinds 0 and 1 match.
                PomForma = " (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5) and ("
            End If
            Dim dtSvi As DataTable = Nothing
            ' Prepaid "0" queries only the BrKase register. Any other value also covers BrKaseInt
            ' in the Drzava "0" case. A Drzava value other than "0" or "2" leaves dtSvi as
            ' Nothing, and the outer handler then returns the fallback.
            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "0" Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    ' Drzava "0" requires a non-empty ZKI that is not '$' and a receipt date from
                    ' 2013-01-01 on. The UNION takes column names from its first SELECT, which is
                    ' why ORDER BY DatumRacuna also sorts the MPRGlava rows aliased VrijemeRacuna.
                    dtSvi = SelectResult("Select RacuniG.ID, RacuniG.ZKI, RacuniG.DatumRacuna+RacuniG.Sat DatumRacuna, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select MPRGlava.ID, MPRGlava.ZKI, MprGlava.DatumRacuna+MprGlava.Sat VrijemeRacuna, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) order by DatumRacuna", True, Nothing)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' For Drzava "2" the ZKI test is true for any non-null ZKI, so empty ZKI
                    ' values also match. Receipts count only from 2015-12-30.
                    dtSvi = SelectResult("Select RacuniG.ID, RacuniG.ZKI,  RacuniG.DatumRacuna+RacuniG.Sat DatumRacuna, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and (RacuniG.ZKI <> '' or RacuniG.ZKI = '') and RacuniG.Datum >= '2015-12-30 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select MPRGlava.ID, MPRGlava.ZKI,  MprGlava.DatumRacuna+MprGlava.Sat VrijemeRacuna, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and (MPRGlava.ZKI <> '' or MPRGlava.ZKI = '') and MPRGlava.Datum >= '2015-12-30 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) order by DatumRacuna", True, Nothing)
                End If
            Else
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    ' The same two SELECTs are repeated for the BrKaseInt register, giving four
                    ' UNION ALL parts that are sorted together.
                    dtSvi = SelectResult("Select RacuniG.ID, RacuniG.ZKI, RacuniG.DatumRacuna+RacuniG.Sat DatumRacuna, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select MPRGlava.ID, MPRGlava.ZKI, MprGlava.DatumRacuna+MprGlava.Sat VrijemeRacuna, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select RacuniG.ID, RacuniG.ZKI,  RacuniG.DatumRacuna+RacuniG.Sat DatumRacuna, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select MPRGlava.ID, MPRGlava.ZKI,  MprGlava.DatumRacuna+MprGlava.Sat VrijemeRacuna, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) order by DatumRacuna", True, Nothing)
                ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' In Prepaid mode Drzava "2" still queries only BrKase, unlike the Drzava "0"
                    ' branch above.
                    dtSvi = SelectResult("Select RacuniG.ID, RacuniG.ZKI,  RacuniG.DatumRacuna+RacuniG.Sat DatumRacuna, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and (RacuniG.ZKI <> '' or RacuniG.ZKI = '') and RacuniG.Datum >= '2015-12-30 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) UNION ALL Select MPRGlava.ID, MPRGlava.ZKI,  MprGlava.DatumRacuna+MprGlava.Sat VrijemeRacuna, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and (MPRGlava.ZKI <> '' or MPRGlava.ZKI = '') and MPRGlava.Datum >= '2015-12-30 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) order by DatumRacuna", True, Nothing)
                End If
            End If

            ' Because the rows are sorted by ascending DatumRacuna, row 0 is the oldest pending
            ' receipt.
            If dtSvi.Rows.Count > 0 Then
                Return CDate(dtSvi.Rows(0)("DatumRacuna"))
            Else
                Return DateSerial(2000, 1, 1)
            End If
        Catch ex As Exception
            Return DateSerial(2000, 1, 1)
        End Try
    End Function
    ''' <summary>
    ''' Computes and stores a ZKI for every matching receipt of this register that has neither a ZKI
    ''' nor a JIR. Rows are processed in date, time and receipt-number order. Any error ends the
    ''' loop and is shown to the user in a message box.
    ''' </summary>
    Public Sub NaknadnoKreirajZKI()
        Try
            Dim dt As DataTable = Nothing
            Dim PomForma As String = ""
            Dim SqlStmt, ZKIkod As String
            Dim CMD As SqlCommand
            Dim dtVrste As DataTable = Nothing
            Dim Datum As Date
            Dim BrRac As Long
            Dim MT As Integer
            Dim Kasa As Integer
            Dim Iznos As Decimal
            ' The payment-type filter is built exactly as in ImaNeposlanihRacunaUPU and ends with
            ' the same unclosed " or ". Here there is no Nothing check, so a failed lookup goes
            ' straight to the Catch.
            dtVrste = SelectResult("Select ID from VrstePlacanja where SlanjeUPU=1 order by ID", False, Nothing)
            If dtVrste.Rows.Count > 0 Then
                For i As Integer = 0 To dtVrste.Rows.Count - 1
                    If dtVrste.Rows.Count = 1 Then
                        PomForma = " (VrstePlacanja.ID = " & dtVrste.Rows(i)("ID") & " or "
                        Exit For
                    ElseIf i = 0 Then
                        PomForma = " (VrstePlacanja.ID = " & dtVrste.Rows(i)("ID")
                    ElseIf i = dtVrste.Rows.Count - 1 Then
                        PomForma = PomForma & " or VrstePlacanja.ID = " & dtVrste.Rows(i)("ID") & " or "
                    Else
                        PomForma = PomForma & " or VrstePlacanja.ID = " & dtVrste.Rows(i)("ID")
                    End If
                Next
            Else
                PomForma = " (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5) and ("
            End If
            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "0" Then
                ' Each receipt's Iznos is the SUM of only the payment rows that pass the
                ' VrstePlacanja filter, because WHERE is applied before GROUP BY. This total is
                ' what goes into the ZKI calculation.
                dt = SelectResult(" Select MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, SUM(MPRPlacanja.Iznos) as Iznos, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI = '' and MPRGlava.Datum >= '2013-01-01 00:00:00' and" & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun UNION ALL Select RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, SUM(RacuniP.Iznos) as Iznos, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI = '' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun order by DatumRacuna,Sat,BrRacuna", False, Nothing)
            Else
                ' Prepaid mode adds the same two grouped SELECTs for the BrKaseInt register. All
                ' four parts are ordered together by date, time and receipt number.
                dt = SelectResult(" Select MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, SUM(MPRPlacanja.Iznos) as Iznos, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI = '' and MPRGlava.Datum >= '2013-01-01 00:00:00' and" & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun UNION ALL Select RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, SUM(RacuniP.Iznos) as Iznos, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI = '' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun UNION ALL  Select MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, SUM(MPRPlacanja.Iznos) as Iznos, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun, 1 as Zakljuceni from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI = '' and MPRGlava.Datum >= '2013-01-01 00:00:00' and" & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun UNION ALL Select RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, SUM(RacuniP.Iznos) as Iznos, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun, 0 as Zakljuceni from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa = " & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI = '' and RacuniG.Datum >= '2013-01-01 00:00:00' and " & PomForma & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) group by RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun order by DatumRacuna,Sat,BrRacuna", False, Nothing)
            End If
            ' With nothing to repair the routine returns before creating a command.
            If dt.Rows.Count = 0 Then Exit Sub
            SqlStmt = ""
            ' One command object on the shared connection and transaction is reused for every
            ' update. Its text and parameters are replaced on each iteration.
            CMD = New SqlCommand("", myConnection, mTransaction)
            ZKIkod = ""
            For i As Integer = 0 To dt.Rows.Count - 1
                ' The date part of DatumRacuna is formatted as yyyy-MM-dd, joined with the Sat
                ' value as text, and parsed back with CDate, which uses the current culture. The
                ' result is the receipt time passed to the ZKI calculation.
                Datum = CDate(Format(dt.Rows(i)("DatumRacuna"), "yyyy-MM-dd") & " " & dt.Rows(i)("Sat"))
                BrRac = CLng(dt.Rows(i)("BrRacuna"))
                MT = CInt(dt.Rows(i)("MT"))
                Kasa = CInt(dt.Rows(i)("Kasa"))
                Iznos = CDec(dt.Rows(i)("Iznos"))
                ' The receipt number, the register number, the summed amount and the FiskMTOznaka
                ' label of the MT go into modFiskal.ZKI together with that time.
                ZKIkod = modFiskal.ZKI(Datum, BrRac, FiskMTOznaka(MT), Kasa, Iznos)
                ' An empty result leaves the receipt untouched. It will be picked up again on the
                ' next call, since its ZKI stays empty.
                If ZKIkod <> "" Then
                    ' Zakljuceni tells which table the row came from: 1 means MPRGlava and 0 means
                    ' RacuniG. The ID is only unique within its own table.
                    If dt.Rows(i)("Zakljuceni") = 1 Then
                        SqlStmt = "UPDATE MPRGlava SET ZKI = @ZKI where ID = @ID"
                        CMD.CommandText = SqlStmt
                        CMD.Parameters.Clear()
                        CMD.Parameters.AddWithValue("@ZKI", ZKIkod)
                        CMD.Parameters.AddWithValue("@ID", dt.Rows(i)("ID"))
                        CMD.ExecuteNonQuery()
                    Else
                        ' Parameterised updates keep the computed code out of the SQL text.
                        ' Updates already executed before a failure are not undone in this
                        ' routine.
                        SqlStmt = "UPDATE RacuniG SET ZKI = @ZKI where ID = @ID"
                        CMD.CommandText = SqlStmt
                        CMD.Parameters.Clear()
                        CMD.Parameters.AddWithValue("@ZKI", ZKIkod)
                        CMD.Parameters.AddWithValue("@ID", dt.Rows(i)("ID"))
                        CMD.ExecuteNonQuery()
                    End If
                End If
            Next
        Catch ex As Exception
            ' poruka_radim is called with True and empty texts before the message box is shown.
            ' The message then combines a localized resource text with the exception message.
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_NAKNADNOM_GENERIRAN & vbCrLf & vbCrLf & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Module
