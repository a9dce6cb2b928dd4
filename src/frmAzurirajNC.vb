Public Class frmAzurirajNC
    Dim myDataTable As New DataTable("SKLKartica")
    ''' <summary>
    ''' MT value read from the application's saved settings under Param/MT, defaulting to "0",
    ''' converted to Long once when the form is created. Every query in this form filters on it, so
    ''' a settings change made while the form is open is not seen here.
    ''' </summary>
    Dim mMT As Long = GetSetting(myEXEname, "Param", "MT", "0")

    ''' <summary>
    ''' Suggests a date range: the start is the day after the lock with the highest RB for this MT
    ''' (a lock on the 31st gives the 1st of the next month), or the first of January of the current
    ''' year when no lock exists.
    ''' </summary>
    Private Sub frmAzurirajNC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim resTable As DataTable

        Try
            resTable = SelectResult("Select * from Lock where MT=" & mMT & " order by RB desc", False, Nothing)

            If resTable.Rows.Count > 0 Then
                ' AddDays(1) makes the suggested start the first day after the locked period, not
                ' the lock day itself.
                dtpOd.Value = Convert.ToDateTime(resTable.Rows(0).Item("LockDatum")).AddDays(1)
            Else
                dtpOd.Value = DateSerial(Date.Now.Year, 1, 1)
            End If
        Catch ex As Exception

        End Try
        ' Set outside the Try, so the end date is today's date (time stripped) even when the lock
        ' query throws.
        dtpDo.Value = Date.Now.Date
    End Sub

    ''' <summary>
    ''' Recomputes ProizvodnjaS.NC for this MT as the sum of NormativNetto*NC over the matching
    ''' ProizvodnjaN rows with the same id and BrStavke. For example, normative rows 0.5×4 and 2×1.5
    ''' give 5. It runs on the shared myConnection inside mTransaction, and it only touches
    ''' production documents closed between the newest lock and the end of dtpDo's day.
    ''' </summary>
    Private Sub AzurirajProizvodnju()
        Dim command As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim resTable As DataTable
        Dim mDateOdLock As DateTime = dtpOd.Value

        '************** AŽURIRANJE PROIZVODNJE ****************

        Try
            resTable = SelectResult("Select * from Lock where MT=" & mMT & " order by RB desc", False, Nothing)

            If resTable.Rows.Count > 0 Then
                ' Unlike the Load handler, this uses the raw LockDatum without adding a day, and
                ' it replaces the user's start date whenever any lock exists.
                mDateOdLock = resTable.Rows(0).Item("LockDatum")
            Else
                mDateOdLock = dtpOd.Value
            End If
            ' The inner join means ProizvodnjaS rows with no normative rows keep their old NC. The
            ' upper bound is forced to 23:59:59 of dtpDo's day so that documents closed on the
            ' last day are included.
            command.CommandText = "update C SET C.NC = A.SumOfAmount" & _
                                                 " from ProizvodnjaS C" & _
                                                 " Inner Join ( Select Sum(NormativNetto*NC) As SumOfAmount,id, BrStavke" & _
                                                 " From ProizvodnjaN" & _
                                                 " where Id in (Select ID from ProizvodnjaG where MT=" & mMT & " and ProizvodnjaG.DatumZaklj between '" & Format(mDateOdLock, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')" & _
                                                 " Group By id,BrStavke) As A on A.id = C.idGlave and A.BrStavke=C.BrStavke"
            command.ExecuteNonQuery()

        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.GREŠKA_PRI_AŽURIRANJU_PROIZVOD, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

        ' The progress and status reset runs after both success and failure, because it sits
        ' outside the Try.
        lblStatus.Text = ""
        pbAzuriranje.Visible = False
        pbAzuriranje.Value = 0
        lblNazivArtikla.Text = ""

    End Sub

    ''' <summary>
    ''' Entry point for the update. It checks ZBO_Z for this MT, requires both dates to fall in the
    ''' same year, asks for confirmation, and then repeats the chosen update nudBrojAzuriranja
    ''' times. An exception in any pass stops the remaining passes.
    ''' </summary>
    Private Sub btnAzuriraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAzuriraj.Click
        Dim i As Decimal
        ' If ZBO_Z returns Nothing for this MT, nothing is updated and the user only gets the
        ' FISKALNI_DAN_NIJE_OTVOREN message.
        If ZBO_Z(mMT) = Nothing Then
            Poruka(My.Resources.FISKALNI_DAN_NIJE_OTVOREN)
            Exit Sub
        End If

        ' Blocks any range that crosses a year boundary. Both branches below then work within a
        ' single calendar year, and AzurirajTrgovacki/AzurirajUgo build their article lists from
        ' the first of January of the start year.
        If dtpOd.Value.Year <> dtpDo.Value.Year Then
            moj_msgbox(My.Resources.NABAVNU_CIJENU_MOŽETE_AŽURIRAT, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            If moj_msgbox(My.Resources.ŽELITE_LI_AŽURIRATI_NC, My.Resources.AŽURIRANJE_NC, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then
                Exit Sub
            End If

            Try
                ' Runs Value passes, with the label showing them 1-based. A value of 3 runs passes
                ' 1, 2 and 3, and a value of 0 runs none.
                For i = 0 To nudBrojAzuriranja.Value - 1
                    lblCount.Text = CStr(i + 1)
                    My.Application.DoEvents()

                    ' Because the years were checked to be equal, testing only dtpOd decides the
                    ' branch for the whole range. Years before 2014 use the per-article routines,
                    ' and later years use AzurirajNCNew.
                    If Year(dtpOd.Value) < 2014 Then
                        ' If none of the three radio buttons is checked, the pass does nothing.
                        If rbSve.Checked Then
                            AzurirajTrgovacki()
                            AzurirajUgo()
                        ElseIf rbTrgovina.Checked Then
                            AzurirajTrgovacki()
                        ElseIf rbUgostiteljstvo.Checked Then
                            AzurirajUgo()
                        End If
                    Else
                        poruka_radim(False, "", "")
                        My.Application.DoEvents()

                        ' Reads MT from the settings again instead of using mMT. It is the same
                        ' key, so the value matches unless the setting changed after the form
                        ' opened. The range passed is the raw picker values, not the adjusted
                        ' start date that the older branch computes.
                        AzurirajNCNew(GetSetting(myEXEname, "Param", "MT", "0"), dtpOd.Value, dtpDo.Value, False)
                        poruka_radim(True, "", "")
                    End If
                Next
            Catch ex As Exception
                ' Repeats the poruka_radim(True, ...) call that normally follows AzurirajNCNew, so
                ' the False/True pairing is kept even when a pass throws.
                poruka_radim(True, "", "")
                moj_msgbox(ex.Message, My.Resources.AŽURIRANJE_NC, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Finds an effective start date, collects every article of type 9 or 96 that appears in any of
    ''' nine document sources for this MT this year, and calls AzurirajNC for each one. The progress
    ''' bar and the label show which article is being processed.
    ''' </summary>
    Private Sub AzurirajTrgovacki()
        Dim I As Long
        Dim mDateOdLock, MDateOdInventure, MDateOd As DateTime
        Dim sqlQuery As String = ""
        Dim comand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        comand.CommandTimeout = 0
        Dim resTable, dT, dT2 As DataTable
        MDateOd = dtpOd.Value
        Dim lock, inventura As Boolean
        lock = False
        inventura = False

        Try

            ' The input group boxes stay disabled while the routine runs, and DoEvents only
            ' repaints the form. Both the normal path and the Catch path re-enable them.
            GroupBox1.Enabled = False
            GroupBox3.Enabled = False

            lblStatus.Text = My.Resources.Ažuriram_trgovačke_artikle

            pbAzuriranje.Visible = True
            My.Application.DoEvents()
            pbAzuriranje.Value = 0
            dT2 = Nothing
            ' Finds the newest lock on or before dtpDo, ordered by LockDatum. The Load handler
            ' instead orders by RB, so the two can pick different rows.
            dT2 = SelectResult("Select RB,LockDatum from Lock where MT=" & mMT & " and LockDatum <= '" & Format(dtpDo.Value, "yyyy-MM-dd HH:mm:ss") & "' order by LockDatum DESC", False, Nothing)

            If dT2.Rows.Count > 0 Then
                lock = True
                mDateOdLock = dT2.Rows(0).Item("LockDatum")
            End If

            dT = Nothing
            ' Closed, non-cancelled inventories with VrstaInventure=1 whose closing date falls
            ' inside the picked range. The join returns one row per inventory item, and only the
            ' Datum of the first row (the newest Datum) is used.
            dT = SelectResult(" Select InventuraG.ID, InventuraG.Datum, InventuraS.KolicinaPoslije, InventuraS.NC" & _
" from InventuraG " & _
" inner join InventuraS on InventuraG.ID= InventuraS.ID " & _
" where InventuraG.mt = " & mMT & " and InventuraG.zakljuceno=1 and InventuraG.storno=0 " & _
" and InventuraG.VrstaInventure=1 " & _
" and InventuraG.DatumZaklj >= '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' " & _
" and InventuraG.DatumZaklj <= '" & Format(dtpDo.Value, "yyyy-MM-dd HH:mm:ss") & "' " & _
" order by Datum desc ", False, Nothing)

            If dT.Rows.Count > 0 Then
                inventura = True
                MDateOdInventure = dT.Rows(0).Item("Datum")
            End If

            ' The start becomes the later of the lock date and the inventory date, but never
            ' earlier than dtpOd. With neither found, it stays at dtpOd. For example, with dtpOd
            ' on the 1st, a lock on the 15th of the previous month and an inventory on the 10th,
            ' the result is the 10th. A lone lock before the 1st is raised to the 1st.
            If lock = True And inventura = True Then
                ' The ElseIf covers every case the If does not, so one of the two assignments
                ' always runs.
                If mDateOdLock >= MDateOdInventure Then
                    MDateOd = mDateOdLock
                ElseIf mDateOdLock < MDateOdInventure Then
                    MDateOd = MDateOdInventure
                End If
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            ElseIf lock = True And inventura = False Then
                MDateOd = mDateOdLock
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            ElseIf lock = False And inventura = True Then
                MDateOd = MDateOdInventure
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            End If

            ' The union starts from the first of January of MDateOd's year rather than from
            ' MDateOd, so articles moved earlier in the year are still included. MedjusklG rows
            ' are matched on Otpremno when Ulaz=0 and on Dopremno when Ulaz=1, and MprGlava is
            ' filtered on Datum instead of DatumZaklj. The outer GROUP BY collapses duplicates
            ' from different sources, so each article appears once, ordered by ID.
            sqlQuery = " select Artikli.Naziv, Artikli.Porez, Artikli.Ambalaza, X.IDartikla" & _
                       " from Artikli" & _
                       " INNER JOIN " & _
                       "(select IDArtikla from PrimkeS where IDGlave in" & _
                       " (Select Id from PrimkeG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from MedjusklS where IDGlave in (Select ID from MedjusklG where (Ulaz=0) and (Otpremno=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from MedjusklS where IDGlave in (Select ID from MedjusklG where (Ulaz=1) and (Dopremno=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all " & _
                       " select IDArtikla from OtpisS where IDGlave in (Select ID from OtpisG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from PovratS  where IDGlave in (Select ID from PovratG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from OtpremnicaS  where ID in (Select ID from OtpremnicaG  where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from InventuraS  where ID in (Select ID from InventuraG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from MprStavke where ID in (Select ID from MprGlava where (MT=" & mMT & ") and (Datum between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from ProizvodnjaS  where IDGlave in (Select ID from ProizvodnjaG  where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " ) X on Artikli.ID=X.IDArtikla" & _
                       " where (Artikli.Vrsta = 9 or Artikli.Vrsta = 96) group by X.IDArtikla, Artikli.Porez, Artikli.Ambalaza, Artikli.Naziv order by IDArtikla "

            resTable = SelectResult(sqlQuery, False, Nothing)
            ' The bar's Maximum equals the row count, while Value goes from 0 to count-1 in the
            ' loop. An empty result gives Maximum 0 and skips the loop.
            pbAzuriranje.Maximum = resTable.Rows.Count

            For I = 0 To resTable.Rows.Count - 1
                pbAzuriranje.Value = I
                lblNazivArtikla.Text = My.Resources.IDArtikla & resTable.Rows(I).Item("IDArtikla") & My.Resources._Ažuriram & I & " / " & resTable.Rows.Count
                My.Application.DoEvents()

                ' Passes the adjusted start as a DateTime and the end as a string set to 23:59:59
                ' of dtpDo's day. Each article's update is a separate call, so earlier articles
                ' stay updated if a later one throws.
                AzurirajNC(mMT, resTable.Rows(I).Item("IDArtikla"), MDateOd, Format(dtpDo.Value, "yyyy-MM-dd 23:59:59"), True)
            Next

            GroupBox1.Enabled = True
            GroupBox3.Enabled = True
            lblNazivArtikla.Text = ""


        Catch ex As Exception

            ' Any failure ends the whole article loop. The UI is restored here and the message
            ' names the trade-article update.
            GroupBox1.Enabled = True
            GroupBox3.Enabled = True
            lblNazivArtikla.Text = ""
            moj_msgbox(ex.Message, My.Resources.AŽURIRANJE_NC_TRGOVAČKI_ARTIKL, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)


        End Try
        ' These resets run on both paths because they sit after End Try.
        lblStatus.Text = ""
        pbAzuriranje.Visible = False
        pbAzuriranje.Value = 0
    End Sub
    ''' <summary>
    ''' Same start-date rule as AzurirajTrgovacki, but for articles of type 2. The sources also
    ''' include ingredients (IDSastojka from MprNorm and ProizvodnjaN). After the per-article
    ''' AzurirajNC calls, six set-based updates push the costs upward in a fixed order. Production
    ''' items are summed from their normatives, those values are copied into MPRNorm and RacuniN,
    ''' and then MPRStavke and RacuniS are zeroed and rebuilt from their norm rows.
    ''' </summary>
    Private Sub AzurirajUgo()
        Dim I As Long
        Dim mDateOdLock, MDateOdInventure, MDateOd As DateTime
        Dim sqlQuery As String = ""
        Dim comand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        comand.CommandTimeout = 0
        Dim resTable, dT, dT2 As DataTable
        MDateOd = dtpOd.Value
        Dim lock, inventura As Boolean
        lock = False
        inventura = False

        Try

            GroupBox1.Enabled = False
            GroupBox3.Enabled = False

            lblStatus.Text = My.Resources.Ažuriram_ugostiteljske_artikle

            pbAzuriranje.Visible = True
            My.Application.DoEvents()
            pbAzuriranje.Value = 0

            dT2 = Nothing
            ' Latest lock on or before dtpDo, chosen exactly as in AzurirajTrgovacki.
            dT2 = SelectResult("Select RB,LockDatum from Lock where MT=" & mMT & " and LockDatum <= '" & Format(dtpDo.Value, "yyyy-MM-dd HH:mm:ss") & "' order by LockDatum DESC", False, Nothing)

            If dT2.Rows.Count > 0 Then
                lock = True
                mDateOdLock = dT2.Rows(0).Item("LockDatum")
            End If

            dT = Nothing
            dT = SelectResult(" Select InventuraG.ID, InventuraG.Datum, InventuraS.KolicinaPoslije, InventuraS.NC" & _
" from InventuraG " & _
" inner join InventuraS on InventuraG.ID= InventuraS.ID " & _
" where InventuraG.mt = " & mMT & " and InventuraG.zakljuceno=1 and InventuraG.storno=0 " & _
" and InventuraG.VrstaInventure=1 " & _
" and InventuraG.DatumZaklj >= '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' " & _
" and InventuraG.DatumZaklj <= '" & Format(dtpDo.Value, "yyyy-MM-dd HH:mm:ss") & "' " & _
" order by Datum desc ", False, Nothing)

            If dT.Rows.Count > 0 Then
                inventura = True
                MDateOdInventure = dT.Rows(0).Item("Datum")
            End If

            ' Uses the same rule as the trade routine: the later of the lock and inventory dates,
            ' but never before dtpOd.
            If lock = True And inventura = True Then
                If mDateOdLock >= MDateOdInventure Then
                    MDateOd = mDateOdLock
                ElseIf mDateOdLock < MDateOdInventure Then
                    MDateOd = MDateOdInventure
                End If
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            ElseIf lock = True And inventura = False Then
                MDateOd = mDateOdLock
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            ElseIf lock = False And inventura = True Then
                MDateOd = MDateOdInventure
                If MDateOd < dtpOd.Value Then MDateOd = dtpOd.Value
            End If

            ' Ingredient IDs are aliased to IDArtikla, so that ingredients used only in norms or
            ' production still get their cost recomputed before the totals below are built.
            sqlQuery = " select Artikli.Naziv, Artikli.Porez, Artikli.Ambalaza, X.IDartikla" & _
                       " from Artikli" & _
                       " INNER JOIN " & _
                       "(select IDArtikla from PrimkeS where IDGlave in" & _
                       " (Select Id from PrimkeG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from MedjusklS where IDGlave in (Select ID from MedjusklG where (Ulaz=0) and (Otpremno=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from MedjusklS where IDGlave in (Select ID from MedjusklG where (Ulaz=1) and (Dopremno=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all " & _
                       " select IDArtikla from OtpisS where IDGlave in (Select ID from OtpisG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from PovratS  where IDGlave in (Select ID from PovratG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from OtpremnicaS  where ID in (Select ID from OtpremnicaG  where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDArtikla from InventuraS  where ID in (Select ID from InventuraG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDSastojka as IDArtikla from MprNorm where ID in (Select ID from MprGlava where (MT=" & mMT & ") and (Datum between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDSastojka" & _
                       " union all" & _
                       " select IDArtikla from MprStavke where ID in (Select ID from MprGlava where (MT=" & mMT & ") and (Datum between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " union all" & _
                       " select IDSastojka as IDArtikla from ProizvodnjaN where ID in (Select ID from ProizvodnjaG where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDSastojka" & _
                       " union all" & _
                       " select IDArtikla from ProizvodnjaS  where IDGlave in (Select ID from ProizvodnjaG  where (MT=" & mMT & ") and (DatumZaklj between '" & Format(DateSerial(MDateOd.Year, 1, 1), "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')) group by IDArtikla" & _
                       " ) X" & _
                       " on Artikli.ID=X.IDArtikla" & _
                       " where Artikli.vrsta=2" & _
                       " group by X.IDArtikla, Artikli.Porez, Artikli.Ambalaza, Artikli.Naziv" & _
                       " order by IDArtikla "

            resTable = SelectResult(sqlQuery, False, Nothing)
            pbAzuriranje.Maximum = resTable.Rows.Count

            For I = 0 To resTable.Rows.Count - 1
                pbAzuriranje.Value = I
                lblNazivArtikla.Text = My.Resources.IDArtikla & resTable.Rows(I).Item("IDArtikla") & My.Resources._Ažuriram & I & " / " & resTable.Rows.Count
                My.Application.DoEvents()

                ' The ingredient costs must be updated here before the statements below. Each of
                ' those statements reads NC values written by the previous steps.
                AzurirajNC(mMT, resTable.Rows(I).Item("IDArtikla"), MDateOd, Format(dtpDo.Value, "yyyy-MM-dd 23:59:59"), True)
            Next

            poruka_radim(False, "", "")
            My.Application.DoEvents()

            ' Starts at MDateOd, whereas AzurirajProizvodnju starts at the lock date. ISNULL turns
            ' a sum of all-NULL NC values into 0, and items with no ProizvodnjaN rows are still
            ' skipped because of the inner join.
            comand.CommandText = "update C SET C.NC = isnull(A.SumOfAmount,0)" & _
                                                 " from ProizvodnjaS C" & _
                                                 " Inner Join ( Select Sum(NormativNetto*NC) As SumOfAmount,id, BrStavke" & _
                                                 " From ProizvodnjaN" & _
                                                 " where Id in (Select ID from ProizvodnjaG where MT=" & mMT & " and ProizvodnjaG.DatumZaklj between '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')" & _
                                                 " Group By id,BrStavke) As A on A.id = C.idGlave and A.BrStavke=C.BrStavke"

            comand.ExecuteNonQuery()
            ' Copies each production item's recomputed NC into MPRNorm rows whose IDSastojka is
            ' that article, limited to production and MPRGlava documents dated inside the window.
            ' It must run after the ProizvodnjaS update above.
            comand.CommandText = " UPDATE dbo.MPRNorm SET NC = isnull(x.NormNC,0)" & _
                                 " from MPRNorm inner join " & _
                                 " (Select ProizvodnjaS.IDArtikla, NC as NormNC" & _
                                 " from ProizvodnjaS " & _
                                 " where ProizvodnjaS.IDGlave in (Select ProizvodnjaG.ID" & _
                                 " from ProizvodnjaG " & _
                                 " where MT = " & mMT & " and Datum between '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                                 " Group By ProizvodnjaG.ID))x " & _
                                 " on MPRNorm.IDSastojka = x.IDArtikla" & _
                                 " INNER JOIN dbo.MPRGlava" & _
                                 " ON mprglava.id=dbo.MPRNorm.Id" & _
                                 " WHERE mprglava.mt=" & mMT & " AND dbo.MPRGlava.datum" & _
                                 " between '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "'"
            comand.ExecuteNonQuery()
            ' Zeroes NC on every MPRStavke row in the window except types 9 and 96, so that rows
            ' with no norms end at 0 rather than keeping an old value. The lower bound here is
            ' midnight of MDateOd's day, not its full timestamp.
            comand.CommandText = " UPDATE MPRStavke SET MPRStavke.NC = 0 " & _
                                 " where MPRStavke.ID in " & _
                                 " (Select MPRGlava.ID" & _
                                 " from MPRGlava " & _
                                 " where MPRGlava.MT = " & mMT & " and MPRGlava.Datum between '" & Format(MDateOd, "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')" & _
                                 " and (MPRStavke.Vrsta <> 9 and MPRStavke.Vrsta <> 96)"
            comand.ExecuteNonQuery()
            ' For each (ID, BrStavke), NormNC is the sum of Normativ*NC, multiplied by kolicina as
            ' well when the highest article type among its norm rows is 4. For example, norms
            ' 0.2×10 and 1×3 give 5. When that highest type is 9, 96 or 93, no CASE branch
            ' matches, and ISNULL stores 0.
            comand.CommandText = " UPDATE dbo.MPRStavke SET NC = isnull(x.NormNC,0)" & _
                                 " from MPRStavke inner join" & _
                                 " (Select MPRNorm.ID,MPRNorm.BrStavke," & _
                                 " CASE WHEN (MAX(artikli.vrsta)<>4 and MAX(artikli.vrsta)<>9 and MAX(artikli.vrsta)<>96 and MAX(artikli.vrsta)<>93) THEN Sum(ISNULL(Normativ,0)*ISNULL(NC,0)) WHEN MAX(artikli.vrsta)=4 then Sum(ISNULL(Normativ,0)*ISNULL(NC,0)*ISNULL(kolicina,0)) END as NormNC" & _
                                 " from MPRNorm" & _
                                 " LEFT JOIN Artikli ON MPRNorm.IDArtikla = Artikli.ID" & _
                                 " where MPRNorm.ID in" & _
                                 " (Select MPRGlava.ID" & _
                                 " from MPRGlava" & _
                                 " where MT= " & mMT & " and Datum between '" & Format(MDateOd, "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "'" & _
                                 " Group By MPRGlava.ID)" & _
                                 " group by MPRNorm.ID,MPRNorm.BrStavke)x" & _
                                 " on MPRStavke.ID = x.Id and MPRStavke.BrStavke = x.BrStavke"
            comand.ExecuteNonQuery()
            ' Same copy as for MPRNorm, applied to RacuniN rows whose IDSastojka was produced in
            ' the window, limited to RacuniG documents of this MT dated inside it.
            comand.CommandText = " UPDATE dbo.RacuniN SET NC = isnull(x.NormNC,0)" & _
                                 " from RacuniN inner join " & _
                                 " (Select ProizvodnjaS.IDArtikla, NC as NormNC" & _
                                 " from ProizvodnjaS " & _
                                 " where ProizvodnjaS.IDGlave in (Select ProizvodnjaG.ID" & _
                                 " from ProizvodnjaG " & _
                                 " where MT = " & mMT & " and Datum between '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                                 " Group By ProizvodnjaG.ID))x " & _
                                 " on RacuniN.IDSastojka = x.IDArtikla" & _
                                 " INNER JOIN dbo.RacuniG" & _
                                 " ON RacuniG.id=dbo.RacuniN.Id" & _
                                 " WHERE RacuniG.mt=" & mMT & " AND dbo.RacuniG.datum" & _
                                 " between '" & Format(MDateOd, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "'"
            comand.ExecuteNonQuery()
            ' Zeroes RacuniS rows in the window except types 9 and 96, so that the recompute below
            ' starts from 0 for rows without RacuniN entries.
            comand.CommandText = " UPDATE RacuniS SET RacuniS.NC = 0 " & _
                                 " where RacuniS.ID in " & _
                                 " (Select RacuniG.ID" & _
                                 " from RacuniG " & _
                                 " where RacuniG.MT = " & mMT & " and RacuniG.Datum between '" & Format(MDateOd, "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "')" & _
                                 " and (RacuniS.Vrsta <> 9 and RacuniS.Vrsta <> 96)"
            comand.ExecuteNonQuery()
            ' Same CASE rule as for MPRStavke, applied per RacuniS (ID, BrStavke) from its RacuniN
            ' rows.
            comand.CommandText = " UPDATE dbo.RacuniS SET NC = isnull(x.NormNC,0)" & _
                                 " from RacuniS inner join" & _
                                 " (Select RacuniN.ID,RacuniN.BrStavke," & _
                                 " CASE WHEN (MAX(artikli.vrsta)<>4 and MAX(artikli.vrsta)<>9 and MAX(artikli.vrsta)<>96 and MAX(artikli.vrsta)<>93) THEN Sum(ISNULL(Normativ,0)*ISNULL(NC,0)) WHEN MAX(artikli.vrsta)=4 then Sum(ISNULL(Normativ,0)*ISNULL(NC,0)*ISNULL(kolicina,0)) END as NormNC" & _
                                 " from RacuniN" & _
                                 " LEFT JOIN Artikli ON RacuniN.IDArtikla = Artikli.ID" & _
                                 " where RacuniN.ID in" & _
                                 " (Select RacuniG.ID" & _
                                 " from RacuniG" & _
                                 " where MT= " & mMT & " and Datum between '" & Format(MDateOd, "yyyy-MM-dd") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & "'" & _
                                 " Group By RacuniG.ID)" & _
                                 " group by RacuniN.ID,RacuniN.BrStavke)x" & _
                                 " on RacuniS.ID = x.Id and RacuniS.BrStavke = x.BrStavke"
            comand.ExecuteNonQuery()


            '************************************
            GroupBox1.Enabled = True
            GroupBox3.Enabled = True
            lblNazivArtikla.Text = ""
            ' Closes the poruka_radim(False, ...) call made before the set-based updates. The
            ' Catch path repeats it, so the pair is also closed after an error.
            poruka_radim(True, "", "")

        Catch ex As Exception

            ' Runs even if the failure happened in the article loop, before the matching
            ' poruka_radim(False, ...) call was reached.
            poruka_radim(True, "", "")

            GroupBox1.Enabled = True
            GroupBox3.Enabled = True
            lblNazivArtikla.Text = ""
            moj_msgbox(ex.Message, My.Resources.AŽURIRANJE_NC_UGO_ARTIKLI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)


        End Try
        lblStatus.Text = ""
        pbAzuriranje.Visible = False
        pbAzuriranje.Value = 0
    End Sub


    ''' <summary>
    ''' Returns the NC and MPC of closed, non-cancelled Kalkulacije rows for one article and MT,
    ''' closed strictly before mDatumDo, newest first. Row 0 is therefore the latest one. When there
    ''' are no rows, or the query throws, it returns Nothing, so callers must check for Nothing
    ''' before reading Rows.
    ''' </summary>
    Private Function ZadnjaKalkulacijaNC(ByVal mt As Integer, ByVal idartikla As Long, ByVal mDatumDo As DateTime) As DataTable
        Dim RTable As DataTable = Nothing
        Dim dT As DataTable

        Try
            dT = SelectResult(" Select KalkulacijeS.NC, KalkulacijeS.MPC" & _
                                " From KalkulacijeS inner join KalkulacijeG on KalkulacijeS.ID=KalkulacijeG.ID " & _
                                " where KalkulacijeG.DatumZaklj < '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "' and KalkulacijeG.Zakljuceno=1 " & _
                                " and KalkulacijeG.Storno=0" & _
                                " and KalkulacijeG.MT=" & mt & _
                                " and KalkulacijeS.IDArtikla=" & idartikla & _
                                " order by KalkulacijeG.DatumZaklj DESC ", False, Nothing)

            ' An empty table is turned into Nothing, so that "no rows" and "error" look the same
            ' to the caller.
            If dT.Rows.Count = 0 Then
                dT = Nothing
            End If
            RTable = dT
            dT = Nothing
        Catch ex As Exception
            Return RTable
        End Try

        Return RTable

    End Function

    ''' <summary>
    ''' Shows frmRobno before closing, so that the user returns to that form.
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        frmRobno.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gets a date string from the numeric date dialog and converts it with IzrDatum. It is then
    ''' formatted as dd.MM.yyyy and assigned back through VB's implicit string-to-Date conversion,
    ''' which uses the current culture and drops any time part.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim nudatum As String = ""
        nudatum = frmKolicina.NumDatum(False, My.Resources.DATUM_OD, False, 0D, False, False)
        dtpOd.Value = Format(IzrDatum(nudatum), "dd.MM.yyyy")
    End Sub
    ''' <summary>
    ''' Same as the start-date button but for dtpDo. The update later extends the end to 23:59:59 of
    ''' this day.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim nudatum As String = ""
        nudatum = frmKolicina.NumDatum(False, My.Resources.DATUM_DO, False, 0D, False, False)
        dtpDo.Value = Format(IzrDatum(nudatum), "dd.MM.yyyy")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Sets the number of update passes. NumericUpDown.Value throws ArgumentOutOfRangeException
        ' if the entered number is outside the control's Minimum and Maximum.
        nudBrojAzuriranja.Value = frmKolicina.Num(False, My.Resources.BROJ_PONAVLJANJA, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
