' Lets the cashier attach extended options to one order line in the dgvKasaUgo grid and saves them
' to the Narudzbe table, and also to NarudzbeCook when the NarudzbeCook registry setting is "1".
' FunkSveOpcije first picks the target line: SelectedRows item 0 when any row is selected,
' otherwise the last grid row. It then reads that article's Hrana flag and its five Opcija columns
' from Artikli. Next it calls frmProsireneOpcije_sve.OdabraneOpcije with mode 1 for Hrana articles
' and mode 2 for all others. The table that call returns decides the writes: Nothing changes
' nothing, an empty table zeroes all five option slots, and returned rows fill the slots in order,
' every statement running on myConnection within mTransaction.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. It returns without touching the database when the grid is empty, when
    ''' the article has no options, or when the picker returns Nothing. LogoutTimer is called before
    ''' any of these early exits.
    ''' </summary>
    Sub FunkSveOpcije()
        LogoutTimer()

        Dim komanda As SqlClient.SqlCommand
        Dim TmpArtikal As Long
        Dim TmpPrikaz As Boolean
        Dim TmpRes1, TmpTable As DataTable
        Dim i As Integer

        ' With no rows there is no order line to edit, and the last-row fallback below would index
        ' row -1.
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub

        TmpPrikaz = False
        TmpTable = Nothing

        ' This loop only records whether any row is selected and stops at the first hit. The row
        ' that is actually edited is taken later from SelectedRows, not from i.
        For i = 0 To dgvKasaUgo.Rows.Count - 1
            If dgvKasaUgo.Rows(i).Selected() Then
                TmpPrikaz = True
                Exit For
            End If
        Next

        TmpArtikal = 0
        ' TmpPrikaz fixes the target for the rest of the method: True means SelectedRows item 0,
        ' False means the last grid row. Every later UPDATE repeats this same choice, so both
        ' branches must stay in step.
        If TmpPrikaz = True Then
            ' The article ID is read from the IDartikla cell and concatenated into the SQL text.
            ' The checks below read Rows(0) without checking the count, so this lookup must return
            ' a row.
            TmpRes1 = SelectResult("Select Hrana,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("IDartikla").Value), False, Nothing)
            TmpArtikal = dgvKasaUgo.SelectedRows.Item(0).Cells("IDartikla").Value
        Else
            TmpRes1 = SelectResult("Select Hrana,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value), False, Nothing)
            TmpArtikal = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value
        End If

        'NemaOpcija
        If TmpRes1.Rows(0).Item("Opcija1") = 0 And TmpRes1.Rows(0).Item("Opcija2") = 0 And TmpRes1.Rows(0).Item("Opcija3") = 0 And TmpRes1.Rows(0).Item("Opcija4") = 0 And TmpRes1.Rows(0).Item("Opcija5") = 0 Then
            ' Reached only when all five Opcija columns equal 0. A single nonzero column, for
            ' example Opcija3 = 2 with the rest 0, is enough to go on and open the picker.
            Exit Sub
        End If

        ' The mode passed to OdabraneOpcije comes only from the Hrana flag: True gives 1, and any
        ' other value gives 2. The article ID is passed along in both cases.
        If TmpRes1.Rows(0).Item("Hrana") = True Then
            TmpTable = frmProsireneOpcije_sve.OdabraneOpcije(1, TmpArtikal)
        Else
            TmpTable = frmProsireneOpcije_sve.OdabraneOpcije(2, TmpArtikal)
        End If

        ' Nothing leaves the stored options as they are. An empty table is handled differently and
        ' clears them in the branch below.
        If IsNothing(TmpTable) Then
            Exit Sub
        End If

        ' One command object is reused for every statement, and only CommandText changes between
        ' the ExecuteNonQuery calls. Every statement runs on myConnection inside mTransaction.
        komanda = New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' An empty pick zeroes all ten option columns of the target order row. That row is found
        ' by the grid's ID cell, not by the article ID used for the Artikli lookup.
        If TmpTable.Rows.Count = 0 Then
            If TmpPrikaz = True Then
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 " & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                ' VB GetSetting reads the Param/NarudzbeCook value stored under myEXEname. Only
                ' "1" adds the NarudzbeCook write, and a missing value defaults to "0", which
                ' skips it.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 " & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If
            Else
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 " & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=0, OpcijaID1=0, OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0 " & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If
            End If

            ' Leaving here also skips the ClearSelection call at the end of the method.
            Exit Sub
        Else
            ' Picked row n goes to slot n+1, and each Narudzbe update is followed by the matching
            ' NarudzbeCook update. Writing stops once every returned row has a slot. For example,
            ' two picks write slots 1 and 2 and leave slots 3 to 5 cleared to 0. Any rows
            ' past the fifth are ignored.
            If TmpPrikaz = True Then

                ' The slot 1 statement also clears slots 2 to 5. Each later statement sets only the
                ' two columns of its own slot.
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe1=" & CLng(TmpTable.Rows(0).Item("IDGrupe")) & ", " & "OpcijaID1=" & CLng(TmpTable.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0" & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=" & CLng(TmpTable.Rows(0).Item("IDGrupe")) & ", " & "OpcijaID1=" & CLng(TmpTable.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0" & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If


                ' Each count check stops right after the last returned row is written. For
                ' example, three picks write slots 1, 2 and 3 and leave at the Rows.Count = 3
                ' check, before slot 4 would read Rows(3), which does not exist.
                If TmpTable.Rows.Count = 1 Then
                    Exit Sub
                End If

                ' This statement and every later one rely on the slot 1 statement above having run
                ' first in this same call. That earlier statement is the only one that reset slots
                ' 2 to 5 on this order row.
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe2=" & CLng(TmpTable.Rows(1).Item("IDGrupe")) & ", " & "OpcijaID2=" & CLng(TmpTable.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                ' The registry value is read again before every mirror write. Each
                ' Narudzbe/NarudzbeCook pair therefore checks the setting on its own.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe2=" & CLng(TmpTable.Rows(1).Item("IDGrupe")) & ", " & "OpcijaID2=" & CLng(TmpTable.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                If TmpTable.Rows.Count = 2 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe3=" & CLng(TmpTable.Rows(2).Item("IDGrupe")) & ", " & "OpcijaID3=" & CLng(TmpTable.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe3=" & CLng(TmpTable.Rows(2).Item("IDGrupe")) & ", " & "OpcijaID3=" & CLng(TmpTable.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                If TmpTable.Rows.Count = 3 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe4=" & CLng(TmpTable.Rows(3).Item("IDGrupe")) & ", " & "OpcijaID4=" & CLng(TmpTable.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe4=" & CLng(TmpTable.Rows(3).Item("IDGrupe")) & ", " & "OpcijaID4=" & CLng(TmpTable.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                ' With four picks the method stops here, so slot 5 keeps the 0 written by the slot
                ' 1 statement.
                If TmpTable.Rows.Count = 4 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe5=" & CLng(TmpTable.Rows(4).Item("IDGrupe")) & ", " & "OpcijaID5=" & CLng(TmpTable.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe5=" & CLng(TmpTable.Rows(4).Item("IDGrupe")) & ", " & "OpcijaID5=" & CLng(TmpTable.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.SelectedRows.Item(0).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

            Else
                ' Runs the same slot sequence as the selected-row branch, but every WHERE clause
                ' uses the ID cell of the last grid row. Any change to how slots are written has
                ' to be made in both branches.
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe1=" & CLng(TmpTable.Rows(0).Item("IDGrupe")) & ", " & "OpcijaID1=" & CLng(TmpTable.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0" & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe1=" & CLng(TmpTable.Rows(0).Item("IDGrupe")) & ", " & "OpcijaID1=" & CLng(TmpTable.Rows(0).Item("IDOpcije")) & ", OpcijaIDGrupe2=0, OpcijaID2=0, OpcijaIDGrupe3=0, OpcijaID3=0, OpcijaIDGrupe4=0, OpcijaID4=0, OpcijaIDGrupe5=0, OpcijaID5=0" & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                ' A single pick ends here, with slots 2 to 5 of the last row already zeroed by the
                ' statement above.
                If TmpTable.Rows.Count = 1 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe2=" & CLng(TmpTable.Rows(1).Item("IDGrupe")) & ", " & "OpcijaID2=" & CLng(TmpTable.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe2=" & CLng(TmpTable.Rows(1).Item("IDGrupe")) & ", " & "OpcijaID2=" & CLng(TmpTable.Rows(1).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If


                If TmpTable.Rows.Count = 2 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe3=" & CLng(TmpTable.Rows(2).Item("IDGrupe")) & ", " & "OpcijaID3=" & CLng(TmpTable.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe3=" & CLng(TmpTable.Rows(2).Item("IDGrupe")) & ", " & "OpcijaID3=" & CLng(TmpTable.Rows(2).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                If TmpTable.Rows.Count = 3 Then
                    Exit Sub
                End If

                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe4=" & CLng(TmpTable.Rows(3).Item("IDGrupe")) & ", " & "OpcijaID4=" & CLng(TmpTable.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe4=" & CLng(TmpTable.Rows(3).Item("IDGrupe")) & ", " & "OpcijaID4=" & CLng(TmpTable.Rows(3).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If

                If TmpTable.Rows.Count = 4 Then
                    Exit Sub
                End If

                ' Slot 5 reads Rows(4). Only this path goes on to the ClearSelection call after
                ' the branches.
                komanda.CommandText = "Update Narudzbe set OpcijaIDGrupe5=" & CLng(TmpTable.Rows(4).Item("IDGrupe")) & ", " & "OpcijaID5=" & CLng(TmpTable.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                komanda.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    komanda.CommandText = "Update NarudzbeCook set OpcijaIDGrupe5=" & CLng(TmpTable.Rows(4).Item("IDGrupe")) & ", " & "OpcijaID5=" & CLng(TmpTable.Rows(4).Item("IDOpcije")) & " where ID=" & CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)

                    komanda.ExecuteNonQuery()
                End If
            End If
        End If
            ' Reached only when five or more rows were returned, because every shorter path leaves
            ' through an Exit Sub. The grid selection is cleared only in that case.
            dgvKasaUgo.ClearSelection()

    End Sub

End Class
