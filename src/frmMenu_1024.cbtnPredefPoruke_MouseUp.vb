' When the predefined-messages button is released, the handler attaches a predefined message to
' one order line in dgvNarudzba. The target is the selected row if there is one, otherwise the
' last row, and lines with a non-zero ID_Veza are refused. Whether the target's article is food
' decides which message set frmPredefPoruke.FindPoruka offers. The returned string is split into
' an article ID, a text and a flag. With the flag False the text goes into OmanFax of the existing
' line; with it True the following lines are renumbered and a new line carrying the message is
' inserted after the target, and when the NarudzbeCook setting is "1" each of these writes is
' repeated on the cook tables.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports SmartPOS.My.Resources

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Private Sub cbtnPredefPoruke_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnPredefPoruke.MouseUp
        ' Runs before the empty-grid check, so it is called on every release of the button, even
        ' when nothing else happens.
        LogoutTimer()

        ' With no rows there is nothing to attach to, and the last-row lookups below would index
        ' row -1.
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub
        ' The loop only sets bSelected; the target row itself is read later through
        ' SelectedRows(0), or through the last row when nothing is selected.
        Dim bSelected As Boolean = False
        For n As Integer = 0 To dgvNarudzba.Rows.Count - 1
            If dgvNarudzba.Rows(n).Selected = True Then
                bSelected = True
                Exit For
            End If
        Next
        Dim tblArtikla As DataTable = Nothing
        Dim bHrana As Boolean = False
        Dim bDostava As Boolean = False
        ' One command bound to the shared myConnection and mTransaction is reused for every
        ' statement below by replacing CommandText.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        If bSelected = True Then
            ' Lines with a non-zero ID_Veza are rejected with the ARTIKL_JE_VEZAN message, and
            ' CurrentCell is cleared before leaving.
            If dgvNarudzba.SelectedRows(0).Cells("ID_Veza").Value <> 0 Then
                Poruka(ARTIKL_JE_VEZAN)
                My.Application.DoEvents()
                dgvNarudzba.CurrentCell = Nothing
                Exit Sub
            End If
        Else
            If dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID_Veza").Value <> 0 Then
                Poruka(ARTIKL_JE_VEZAN)
                My.Application.DoEvents()
                dgvNarudzba.CurrentCell = Nothing
                Exit Sub
            End If
        End If
        If bSelected Then
            tblArtikla = SelectResult("select Hrana from Artikli where ID=" & dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value, False, Nothing)
        Else
            tblArtikla = SelectResult("select Hrana from Artikli where ID=" & dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("IDArtikla").Value, False, Nothing)
        End If
        If tblArtikla.Rows(0).Item("Hrana") = True Then
            bHrana = True
        Else
            bHrana = False
        End If
        ' Message set 2 is requested for food articles and set 1 for all others.
        Dim sPoruka As String = frmPredefPoruke.FindPoruka(IIf(bHrana, 2, 1))


        ' If no message comes back, nothing is written and PrikazNarudzbe is not called.
        If sPoruka = Nothing Then Exit Sub

        ' The message is three fields separated by "ł": article ID, text and flag. For example,
        ' "12łNo onionsłFalse" gives IDArtikla 12, SamoPoruka "No onions" and bDostava False; with
        ' fewer than three fields the indexing fails.
        Dim poruke As String() = Split(sPoruka, "ł")
        Dim IDArtikla As Long = CLng(poruke(0))
        Dim SamoPoruka As String = poruke(1)
        bDostava = CBool(poruke(2))

        ' Flag False: the text is stored in OmanFax of the existing line, with single quotes
        ' doubled so it stays inside the SQL literal.
        If bDostava = False Then
            If bSelected Then
                cmd.CommandText = "Update Narudzbe set OmanFax='" & Replace(SamoPoruka, "'", "''") & "' where ID=" & dgvNarudzba.SelectedRows(0).Cells("ID").Value
                cmd.ExecuteNonQuery()
                ' GetSetting reads the stored application setting; when NarudzbeCook is "1", the
                ' same OmanFax update is applied to the NarudzbeCook row with the same ID.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    cmd.CommandText = "Update NarudzbeCook set OmanFax='" & Replace(SamoPoruka, "'", "''") & "' where ID=" & dgvNarudzba.SelectedRows(0).Cells("ID").Value
                    cmd.ExecuteNonQuery()
                End If
            Else
                cmd.CommandText = "Update Narudzbe set OmanFax='" & Replace(SamoPoruka, "'", "''") & "' where ID=" & dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value
                cmd.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    cmd.CommandText = "Update NarudzbeCook set OmanFax='" & Replace(SamoPoruka, "'", "''") & "' where ID=" & dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value
                    cmd.ExecuteNonQuery()
                End If
            End If
        Else
            If bSelected = True Then
                cmd.CommandText = "Update Narudzbe set BrStavke=BrStavke+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavke > " & IIf(bSelected, dgvNarudzba.SelectedRows(0).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
            Else
                cmd.CommandText = "Update Narudzbe set BrStavke=BrStavke+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavke > " & IIf(bSelected, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
            End If
            cmd.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                If bSelected Then
                    cmd.CommandText = "Update NarudzbeCook set BrStavke=BrStavke+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavke > " & IIf(bSelected, dgvNarudzba.SelectedRows(0).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
                    cmd.ExecuteNonQuery()
                    ' NarudzbeMenuCook numbers its rows in BrStavkeNarudzbe, so it is shifted with
                    ' the same threshold to stay aligned with the renumbered lines.
                    cmd.CommandText = "Update NarudzbeMenuCook set BrStavkeNarudzbe=BrStavkeNarudzbe+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavkeNarudzbe > " & IIf(bSelected, dgvNarudzba.SelectedRows(0).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
                    cmd.ExecuteNonQuery()
                Else
                    cmd.CommandText = "Update NarudzbeCook set BrStavke=BrStavke+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavke > " & IIf(bSelected, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "Update NarudzbeMenuCook set BrStavkeNarudzbe=BrStavkeNarudzbe+1 where  MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CDbl(lblStol.Text) & " and BrojNarudzbe=" & CDbl(lblNarudzba.Text) & " and BrStavkeNarudzbe > " & IIf(bSelected, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("BrStavke").Value)
                    cmd.ExecuteNonQuery()
                End If
            End If


            ' The price string from NadjiCijenu is split on ";". Fields 0 to 4 feed Cijena,
            ' VrstaCijene, ID_HH, Popust and NazivAkcije in the insert. Decimal commas are
            ' replaced with periods so the values form valid SQL numbers.
            Dim sCijena As String() = Split(NadjiCijenu(IDArtikla, False, False, False), ";")

            ' Vrsta, Porez (written as PDV), PP and Ambalaza come from the message's own article;
            ' the remaining values are copied from the target line.
            Dim tblAlat As DataTable = SelectResult("Select Vrsta,Porez,PP,Ambalaza from Artikli where id=" & IDArtikla, False, Nothing)

            ' tblArtikla is reused here to hold the whole target line of Narudzbe.
            If bSelected Then
                tblArtikla = SelectResult("Select * from Narudzbe where id=" & IIf(bSelected, dgvNarudzba.SelectedRows(0).Cells("ID").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value), False, Nothing)
            Else
                tblArtikla = SelectResult("Select * from Narudzbe where id=" & IIf(bSelected, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value, dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value), False, Nothing)
            End If
            Dim ID As Long = 0
            ' The new line takes BrStavke target+1 and copies the target's Vrijeme, Operater,
            ' Tanjur, Kolicina, Printer, Ispisano, Stolica, Status and Dostava. Naziv is the
            ' message text, IDVeza is the target's ID, and VrijemeKucanja is the current time. The
            ' batch ends with a SELECT on SCOPE_IDENTITY(), which returns the row just inserted.
            cmd.CommandText = ("Insert into Narudzbe (MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla," & _
                               "Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,Stolica,Ambalaza,Status,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja) " & _
                               "VALUES (" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & ", " & _
                               CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & ", " & _
                               CDbl(lblStol.Text) & ", " & _
                               CDbl(lblNarudzba.Text) & ", " & _
                               tblArtikla.Rows(0).Item("BrStavke") + 1 & ", '" & _
                               Format(tblArtikla.Rows(0).Item("Vrijeme"), "yyyy-MM-dd HH:mm:ss") & "', " & _
                               tblArtikla.Rows(0).Item("Operater") & ", " & _
                               tblArtikla.Rows(0).Item("Tanjur") & ", " & _
                               IDArtikla & ", '" & _
                               Replace(SamoPoruka, "'", "''") & "', " & _
                               Replace(CStr(tblArtikla.Rows(0).Item("Kolicina")), ",", ".") & ", " & _
                               Replace(sCijena(0), ",", ".") & ", " & _
                               tblAlat.Rows(0).Item("Vrsta") & ", " & _
                               tblArtikla.Rows(0).Item("Printer") & ", " & _
                               tblAlat.Rows(0).Item("Porez") & ", " & _
                               tblAlat.Rows(0).Item("PP") & ", " & _
                               IIf(tblArtikla.Rows(0).Item("Ispisano") = True, 1, 0) & ", " & _
                               tblArtikla.Rows(0).Item("Stolica") & ", " & _
                               Replace(CStr(tblAlat.Rows(0).Item("Ambalaza")), ",", ".") & ", " & _
                               tblArtikla.Rows(0).Item("Status") & ", " & _
                               IIf(tblArtikla.Rows(0).Item("Dostava"), 1, 0) & ", " & _
                               Replace(sCijena(1), ",", ".") & ", '" & _
                               Replace(sCijena(4), "'", "''") & "', " & _
                               Replace(sCijena(2), ",", ".") & ", " & _
                               Replace(sCijena(3), ",", ".") & ", " & _
                               tblArtikla.Rows(0).Item("ID") & ",'" & _
                               Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "') ;" &
                               "SELECT ID,MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla,Naziv," &
                               "Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,Stolica,Ambalaza,Status,Dostava,VrstaCijene," &
                               "NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja from Narudzbe where (ID=SCOPE_IDENTITY())"
                              )
            ' ExecuteScalar returns the first column of the trailing SELECT, which is the new
            ' line's identity ID.
            ID = CLng(cmd.ExecuteScalar())
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' The cook copy is written with the explicit ID from Narudzbe so that the two rows
                ' match. It leaves out VrstaCijene, NazivAkcije, ID_HH and Popust.
                cmd.CommandText = ("Insert into NarudzbeCook (ID,MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla," & _
                                  "Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,Stolica,Ambalaza,Status,Dostava,IDVeza,VrijemeKucanja) " & _
                                  "VALUES (" & ID & "," &
                                  CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & ", " & _
                                  CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & ", " & _
                                  CDbl(lblStol.Text) & ", " & _
                                  CDbl(lblNarudzba.Text) & ", " & _
                                  tblArtikla.Rows(0).Item("BrStavke") + 1 & ", '" & _
                                  Format(tblArtikla.Rows(0).Item("Vrijeme"), "yyyy-MM-dd HH:mm:ss") & "', " & _
                                  tblArtikla.Rows(0).Item("Operater") & ", " & _
                                  tblArtikla.Rows(0).Item("Tanjur") & ", " & _
                                  IDArtikla & ", '" & _
                                  Replace(SamoPoruka, "'", "''") & "', " & _
                                  Replace(CStr(tblArtikla.Rows(0).Item("Kolicina")), ",", ".") & ", " & _
                                  Replace(sCijena(0), ",", ".") & ", " & _
                                  tblAlat.Rows(0).Item("Vrsta") & ", " & _
                                  tblArtikla.Rows(0).Item("Printer") & ", " & _
                                  tblAlat.Rows(0).Item("Porez") & ", " & _
                                  tblAlat.Rows(0).Item("PP") & ", " & _
                                  IIf(tblArtikla.Rows(0).Item("Ispisano") = True, 1, 0) & ", " & _
                                  tblArtikla.Rows(0).Item("Stolica") & ", " & _
                                  Replace(CStr(tblAlat.Rows(0).Item("Ambalaza")), ",", ".") & ", " & _
                                  tblArtikla.Rows(0).Item("Status") & ", " & _
                                  IIf(tblArtikla.Rows(0).Item("Dostava"), 1, 0) & ", " & _
                                  tblArtikla.Rows(0).Item("ID") & ",'" & _
                                  Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                                 )
                cmd.ExecuteNonQuery()
            End If
        End If
        ' Reached after either branch, so the grid is redrawn after an OmanFax update as well as
        ' after an insert.
        PrikazNarudzbe()
    End Sub

End Class
