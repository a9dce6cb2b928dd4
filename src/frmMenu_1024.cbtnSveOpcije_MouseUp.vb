' Handles a mouse-up on the all-options button by attaching picked options to one order line in
' the grid. It uses the first selected row, or the last row when none is selected. It reads that
' article's Hrana flag and five option flags from Artikli and, when any flag is nonzero, asks
' frmProsireneOpcije_sve.OdabraneOpcije for the chosen group and option pairs. Those pairs are
' written into the OpcijaIDGrupeN and OpcijaIDN columns of the row in Narudzbe. They are copied to
' NarudzbeCook when the NarudzbeCook setting is "1". Every write reuses one SqlCommand bound to
' the shared myConnection and mTransaction.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Menu
Imports GRCMidCSC
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlCommand
Imports System.ServiceModel.OperationContractAttribute
Imports WMPLib
Imports System.ServiceProcess
Imports System.Net.Sockets
Imports System.Windows.Forms

Imports SmartRestoran.Framework
Imports SmartRestoran.Model
Imports SmartRestoran.Teren

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Private Sub cbtnSveOpcije_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnSveOpcije.MouseUp
        ' LogoutTimer runs before the empty-grid check, so it is called on every press, even one
        ' that changes nothing.
        LogoutTimer()

        ' With no rows there is no order line to update, and the last-row fallback below would
        ' index Rows(-1).
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub

        Dim tmp As DataTable
        Dim Dt As DataTable = Nothing
        Dim SQLc As SqlCommand
        Dim RedOdabran As Boolean = False
        Dim idHrane As Long

        Dim i As Integer 'va ponude dodavanje 30.11.2011
        Dim j As Integer

        'ako je selektovana bar jedna narudzba
        For i = 0 To dgvNarudzba.Rows.Count - 1 'ovo u slucaju da se ne selekuje none vec da se selekuju samo artikli
            ' Only a row whose Selected flag is set counts here; if no row is flagged, every
            ' lookup below falls back to the last grid row.
            If dgvNarudzba.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next

        idHrane = 0

        ' The same choice, SelectedRows(0) or the last row, is repeated in every UPDATE below, so
        ' both branches must keep reading the same row for the ID.
        If RedOdabran Then
            ' The article ID must exist in Artikli, because tmp.Rows(0) is read below without a
            ' row-count check.
            tmp = SelectResult("Select Hrana,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("IDartikla").Value), False, Nothing)
            idHrane = dgvNarudzba.SelectedRows(0).Cells("IDartikla").Value
        Else
            tmp = SelectResult("Select Hrana,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("IDArtikla").Value), False, Nothing) 'resenje
            idHrane = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("IDArtikla").Value
        End If

        ' If all five option flags are 0, the article offers no options, so no picker opens and no
        ' row is written. And evaluates all five comparisons, so each column must hold a value
        ' comparable with 0.
        If tmp.Rows(0).Item("Opcija1") = 0 And tmp.Rows(0).Item("Opcija2") = 0 And tmp.Rows(0).Item("Opcija3") = 0 And tmp.Rows(0).Item("Opcija4") = 0 And tmp.Rows(0).Item("Opcija5") = 0 Then Exit Sub

        ' odabir da li je hrana ili pice
        If tmp.Rows(0).Item("Hrana") = True Then
            ' The Hrana flag selects the first argument: 1 when True, 2 otherwise, passed together
            ' with the article ID.
            Dt = frmProsireneOpcije_sve.OdabraneOpcije(1, idHrane)
        Else
            Dt = frmProsireneOpcije_sve.OdabraneOpcije(2, idHrane)
        End If

        ' Nothing leaves the order row untouched, while an empty table below clears all five
        ' slots, so these two results mean different things.
        If IsNothing(Dt) Then Exit Sub
        ' CommandText is replaced before each ExecuteNonQuery, so every UPDATE below runs on the
        ' same connection and inside mTransaction.
        SQLc = New SqlCommand("", myConnection, mTransaction)

        ' An empty result resets all ten option columns of the chosen order row to 0.
        If (Dt.Rows.Count = 0) Then
            If RedOdabran Then  'resenje 
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0  where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                ' The NarudzbeCook copy is written only when the setting reads "1". With the
                ' default "0", a missing setting skips it. The same ID keys both tables.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0  where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If
            Else
                ' Same reset as above, keyed by the ID of the last grid row because no row was
                ' selected.
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0  where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0  where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If
            End If
        Else
            ' Dt row k goes into slot k+1 as a group and option pair. Dt must have IDGrupe and
            ' IDOpcije columns that convert to Long. Only slots up to Dt.Rows.Count are written,
            ' and higher slots are reset to 0 with slot 1. Rows after the fifth are ignored.
            If RedOdabran Then  'resem
                ' Worked case: Dt rows (IDGrupe 3, IDOpcije 7) and (4, 9). This statement sets
                ' slot 1 to 3/7 and slots 2 to 5 to 0. The next writes slot 2 as 4/9, then the
                ' count check exits, leaving slots 3 to 5 at 0.
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe1=" & CLng(Dt.Rows(0).Item("IDGrupe")) & ", " &
                                   "OpcijaID1=" & CLng(Dt.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    ' The cook table gets the same slot 1 values and resets as Narudzbe, keyed by
                    ' the same order ID.
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=" & CLng(Dt.Rows(0).Item("IDGrupe")) & ", " &
                        "OpcijaID1=" & CLng(Dt.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' Each count check stops once Dt's rows are used up; the rest of the slots keep
                ' the zeros written with slot 1.
                If Dt.Rows.Count = 1 Then Exit Sub

                ' Slot-by-slot statements set only their own pair, so they depend on the slot 1
                ' statement having run first to clear stale values.
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe2=" & CLng(Dt.Rows(1).Item("IDGrupe")) & ", " &
                   "OpcijaID2=" & CLng(Dt.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe2=" & CLng(Dt.Rows(1).Item("IDGrupe")) & ", " &
                       "OpcijaID2=" & CLng(Dt.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A two-row result ends here, so slots 3 to 5 are written only for larger results.
                If Dt.Rows.Count = 2 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe3=" & CLng(Dt.Rows(2).Item("IDGrupe")) & ", " &
                    "OpcijaID3=" & CLng(Dt.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe3=" & CLng(Dt.Rows(2).Item("IDGrupe")) & ", " &
                        "OpcijaID3=" & CLng(Dt.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A three-row result ends here, before Dt.Rows(3) is read.
                If Dt.Rows.Count = 3 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe4=" & CLng(Dt.Rows(3).Item("IDGrupe")) & ", " &
                    "OpcijaID4=" & CLng(Dt.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe4=" & CLng(Dt.Rows(3).Item("IDGrupe")) & ", " &
                        "OpcijaID4=" & CLng(Dt.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A four-row result ends here. A fifth row fills slot 5, and any further rows are
                ' never read.
                If Dt.Rows.Count = 4 Then Exit Sub

                ' Slot 5 is the last pair the table holds.
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe5=" & CLng(Dt.Rows(4).Item("IDGrupe")) & ", " &
                    "OpcijaID5=" & CLng(Dt.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe5=" & CLng(Dt.Rows(4).Item("IDGrupe")) & ", " &
                        "OpcijaID5=" & CLng(Dt.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If
                'kraj
            Else 'resenje
                ' Same five-slot sequence as the selected-row branch, but every statement is keyed
                ' by the ID of the last grid row.
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe1=" & CLng(Dt.Rows(0).Item("IDGrupe")) & ", " &
                                   "OpcijaID1=" & CLng(Dt.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=" & CLng(Dt.Rows(0).Item("IDGrupe")) & ", " &
                        "OpcijaID1=" & CLng(Dt.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If


                ' The early exits here mirror the selected-row branch, so a one-row result leaves
                ' slots 2 to 5 at 0.
                If Dt.Rows.Count = 1 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe2=" & CLng(Dt.Rows(1).Item("IDGrupe")) & ", " &
                   "OpcijaID2=" & CLng(Dt.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe2=" & CLng(Dt.Rows(1).Item("IDGrupe")) & ", " &
                       "OpcijaID2=" & CLng(Dt.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A two-row result ends here, after slots 1 and 2 are written to both tables as
                ' configured.
                If Dt.Rows.Count = 2 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe3=" & CLng(Dt.Rows(2).Item("IDGrupe")) & ", " &
                    "OpcijaID3=" & CLng(Dt.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe3=" & CLng(Dt.Rows(2).Item("IDGrupe")) & ", " &
                        "OpcijaID3=" & CLng(Dt.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A three-row result ends here, after slot 3 is written.
                If Dt.Rows.Count = 3 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe4=" & CLng(Dt.Rows(3).Item("IDGrupe")) & ", " &
                    "OpcijaID4=" & CLng(Dt.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe4=" & CLng(Dt.Rows(3).Item("IDGrupe")) & ", " &
                        "OpcijaID4=" & CLng(Dt.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If

                ' A four-row result ends here; only a fifth row reaches slot 5 below.
                If Dt.Rows.Count = 4 Then Exit Sub

                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe5=" & CLng(Dt.Rows(4).Item("IDGrupe")) & ", " &
                    "OpcijaID5=" & CLng(Dt.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                SQLc.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe5=" & CLng(Dt.Rows(4).Item("IDGrupe")) & ", " &
                        "OpcijaID5=" & CLng(Dt.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                    SQLc.ExecuteNonQuery()
                End If
            End If
            ' This line runs only when Dt has five or more rows. Counts 1 to 4 exit earlier, and
            ' the empty-table branch is outside this block, so in those cases the grid selection
            ' is left as it was.
            dgvNarudzba.ClearSelection()
        End If

    End Sub

End Class
