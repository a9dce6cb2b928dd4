''' <summary>
''' Moves order lines from one table (Stol) to another at the same MT and cash register (Kasa). The
''' move is planned first in two grids and then written to the database. Prikaži fills dgvNaStolu
''' with the source table's Narudzbe rows and dgvNaNovomStolu with the target's, tagging each row
''' with a BioNaStolu flag of 0 or 1. The Dodaj and Vrati buttons move whole rows, whole orders or
''' part quantities between the grids, and each one calls Iznos to refresh both totals. btnOK then
''' applies the grids to Narudzbe and, when the NarudzbeCook setting is "1", to the cook tables;
''' after that it renumbers the source lines, prints and opens the next form. Both grids are filled
''' with the same eight values per row, the target grid's column names carry a 1 suffix, and the row
''' ID is the only link back to the stored line.
''' </summary>
Public Class frmPremjestaj_1024
    ''' <summary>
    ''' Loads both grids from Narudzbe for the configured MT and Kasa, ordered by order number and
    ''' line number. Column 6 is the BioNaStolu flag: 0 for lines from the source table, 1 for lines
    ''' already on the target table. The Vrati buttons and btnOK act only on flag-0 rows, so a
    ''' flag-1 row can never be sent back or copied a second time.
    ''' </summary>
    Private Sub Prikaži(ByVal StariStol As Integer, ByVal NoviStol As Integer)
        Try
            ' One buffer is reused for every row; each slot is reassigned before the next
            ' Rows.Add, so rows added earlier keep their own values.
            Dim MasivPodataka(7) As Object
            Dim dt As DataTable
            Dim i As Integer
            ' MT and Kasa are read from the application's saved settings, with "0" as the default
            ' when a key is missing.
            dt = SelectResult("Select BrojNarudzbe as N, BrStavke as RB, IDArtikla, Naziv,Kolicina,Cijena,ID from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & StariStol & " Order by BrojNarudzbe,BrStavke", False, Nothing)

            For i = 0 To dt.Rows.Count - 1
                MasivPodataka(0) = dt.Rows(i).Item("N")
                MasivPodataka(1) = dt.Rows(i).Item("RB")
                MasivPodataka(2) = dt.Rows(i).Item("IDArtikla")
                MasivPodataka(3) = dt.Rows(i).Item("Naziv")
                MasivPodataka(4) = dt.Rows(i).Item("Kolicina")
                MasivPodataka(5) = dt.Rows(i).Item("Cijena")
                MasivPodataka(6) = 0 'bio na stolu
                MasivPodataka(7) = dt.Rows(i).Item("ID")

                dgvNaStolu.Rows.Add(MasivPodataka)
            Next

            dt = SelectResult("Select BrojNarudzbe as N, BrStavke as RB, IDArtikla, Naziv,Kolicina,Cijena,ID from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & NoviStol & " Order by BrojNarudzbe,BrStavke", False, Nothing)

            For i = 0 To dt.Rows.Count - 1
                MasivPodataka(0) = dt.Rows(i).Item("N")
                MasivPodataka(1) = dt.Rows(i).Item("RB")
                MasivPodataka(2) = dt.Rows(i).Item("IDArtikla")
                MasivPodataka(3) = dt.Rows(i).Item("Naziv")
                MasivPodataka(4) = dt.Rows(i).Item("Kolicina")
                MasivPodataka(5) = dt.Rows(i).Item("Cijena")
                MasivPodataka(6) = 1 'vec bio na stolu
                MasivPodataka(7) = dt.Rows(i).Item("ID")

                dgvNaNovomStolu.Rows.Add(MasivPodataka)
            Next

            ' When option 220 reads "1", the lines already on the target table are hidden, so the
            ' grid shows only what is being moved. Iznos skips hidden rows, so the target total
            ' then counts only the moved lines.
            If read_opt(1, 220, False) = "1" Then
                For i = 0 To dgvNaNovomStolu.RowCount - 1
                    dgvNaNovomStolu.Rows(i).Visible = False
                Next
            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, "Greška pri prikazu stolova ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' This call sits after the Try block, so the totals are refreshed even when loading failed
        ' part-way through.
        Iznos()
    End Sub

    Private Sub frmPremjestaj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The guest panel is shown only when the GostSpavaKodDrugoga setting is "1" and a guest or
        ' partner ID is non-zero. btnOK later checks this panel's visibility to decide whether to
        ' offer the confirmation print.
        Dim PrikaziGostaSpavaKodDrugoga As Boolean = GetSetting(myEXEname, "Param", "GostSpavaKodDrugoga", "0") = "1" And (Not (nudIDGosta.Value = 0) Or Not (nudIDPartnera.Value = 0))
        If PrikaziGostaSpavaKodDrugoga Then
            pnlGostSpavaKodDrugoga.Visible = True
        Else
            pnlGostSpavaKodDrugoga.Visible = False
        End If

        ' The table numbers come from label text through implicit conversion, so both labels must
        ' hold whole numbers before the form loads.
        Dim novi As Integer = lblNoviStol.Text
        Dim stari As Integer = lblStariStol.Text
        ' Delivery orders are stored under table numbers offset by 100000; for example, delivery 7
        ' is read as table 100007. btnOK and btnNazad apply the same offset.
        If lblDostava.Visible Then
            novi += 100000
            stari += 100000
        End If
        Prikaži(stari, novi)
    End Sub

    ''' <summary>
    ''' Recomputes each total as the sum of quantity times price over its grid and shows it with two
    ''' decimals and thousands grouping. For example, rows of 2 × 3.50 and 1 × 10.00 give 17.00,
    ''' written with the culture's separators. Hidden rows in the target grid are left out. Each
    ''' loop has its own empty Catch, so a bad cell value leaves that label at its previous text
    ''' without affecting the other total.
    ''' </summary>
    Private Sub Iznos()
        Dim iznosST As Decimal = 0
        Dim iznosLT As Decimal = 0
        Try
            For i = 0 To dgvNaStolu.Rows.Count - 1
                iznosST += (dgvNaStolu.Rows(i).Cells("Kolicina").Value * dgvNaStolu.Rows(i).Cells("Cijena").Value)
            Next
            lblIznosStariStol.Text = Format(iznosST, "#,##0.00")
        Catch ex As Exception
        End Try
        Try
            For i = 0 To dgvNaNovomStolu.Rows.Count - 1
                If dgvNaNovomStolu.Rows(i).Visible = True Then iznosLT += (dgvNaNovomStolu.Rows(i).Cells("Kolicina1").Value * dgvNaNovomStolu.Rows(i).Cells("Cijena1").Value)
            Next
            lblIznosNoviStol.Text = Format(iznosLT, "#,##0.00")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves every source row to the target grid. The loop count is fixed when the loop starts, and
    ''' each pass copies row 0 and then removes it. The rows therefore arrive in their original
    ''' order, and the source grid ends up empty.
    ''' </summary>
    Private Sub btnSveDodaj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnSveDodaj.MouseUp
        Dim i As Integer
        Dim MasivPodataka(7) As Object
        If dgvNaStolu.Rows.Count = 0 Then Exit Sub
        For i = 0 To dgvNaStolu.Rows.Count - 1
            MasivPodataka(0) = dgvNaStolu.Rows(0).Cells("N").Value
            MasivPodataka(1) = dgvNaStolu.Rows(0).Cells("RB").Value
            MasivPodataka(2) = dgvNaStolu.Rows(0).Cells("IDArtikla").Value
            MasivPodataka(3) = dgvNaStolu.Rows(0).Cells("Naziv").Value
            MasivPodataka(4) = dgvNaStolu.Rows(0).Cells("Kolicina").Value
            MasivPodataka(5) = dgvNaStolu.Rows(0).Cells("Cijena").Value
            MasivPodataka(6) = dgvNaStolu.Rows(0).Cells("BioNaStolu").Value
            MasivPodataka(7) = dgvNaStolu.Rows(0).Cells("ID").Value
            dgvNaNovomStolu.Rows.Add(MasivPodataka)
            dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(0))
        Next
        Iznos()
    End Sub

    ''' <summary>
    ''' Sends rows back starting from the bottom of the target grid, copying only rows with
    ''' BioNaStolu1 = 0. Each moved row is appended to the source grid, so the returned rows arrive
    ''' there in reverse of their target-grid order.
    ''' </summary>
    Private Sub btnSveVrati_MouseUp(sender As Object, e As MouseEventArgs) Handles btnSveVrati.MouseUp
        Dim i As Integer
        Dim MasivPodataka(7) As Object
        If dgvNaNovomStolu.Rows.Count = 0 Then Exit Sub
        For i = dgvNaNovomStolu.Rows.Count - 1 To 0 Step -1
            If dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("BioNaStolu1").Value = 0 Then
                MasivPodataka(0) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("N1").Value
                MasivPodataka(1) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("RB1").Value
                MasivPodataka(2) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("IDArtikla1").Value
                MasivPodataka(3) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("Naziv1").Value
                MasivPodataka(4) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("Kolicina1").Value
                MasivPodataka(5) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("Cijena1").Value
                MasivPodataka(6) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("BioNaStolu1").Value
                MasivPodataka(7) = dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1).Cells("ID1").Value
                dgvNaStolu.Rows.Add(MasivPodataka)
                dgvNaNovomStolu.Rows.Remove(dgvNaNovomStolu.Rows(dgvNaNovomStolu.Rows.Count - 1))
            End If
        Next
        Iznos()
    End Sub

    ''' <summary>
    ''' Moves the first selected source row whole, keeping its ID and flag so that btnOK can find
    ''' the Narudzbe row to copy.
    ''' </summary>
    Private Sub btnArtiklDodaj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnArtiklDodaj.MouseUp
        Dim MasivPodataka(7) As Object
        If dgvNaStolu.SelectedRows.Count = 0 Then Exit Sub
        MasivPodataka(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
        MasivPodataka(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
        MasivPodataka(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
        MasivPodataka(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
        MasivPodataka(4) = dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value
        MasivPodataka(5) = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value
        MasivPodataka(6) = dgvNaStolu.SelectedRows(0).Cells("BioNaStolu").Value
        MasivPodataka(7) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
        dgvNaNovomStolu.Rows.Add(MasivPodataka)
        dgvNaStolu.Rows.Remove(dgvNaStolu.SelectedRows(0))
        ' Clears the current cell in the target grid after the new row is added.
        dgvNaNovomStolu.CurrentCell = Nothing
        Iznos()
    End Sub

    ''' <summary>
    ''' Returns the selected target row only if it came from the source table. For a flag-1 row
    ''' nothing moves, though the totals are still refreshed.
    ''' </summary>
    Private Sub btnArtiklVrati_MouseUp(sender As Object, e As MouseEventArgs) Handles btnArtiklVrati.MouseUp
        Dim MasivPodataka(7) As Object
        If dgvNaNovomStolu.SelectedRows.Count = 0 Then Exit Sub
        If dgvNaNovomStolu.SelectedRows(0).Cells("BioNaStolu1").Value = 0 Then
            MasivPodataka(0) = dgvNaNovomStolu.SelectedRows(0).Cells("N1").Value
            MasivPodataka(1) = dgvNaNovomStolu.SelectedRows(0).Cells("RB1").Value
            MasivPodataka(2) = dgvNaNovomStolu.SelectedRows(0).Cells("IDArtikla1").Value
            MasivPodataka(3) = dgvNaNovomStolu.SelectedRows(0).Cells("Naziv1").Value
            MasivPodataka(4) = dgvNaNovomStolu.SelectedRows(0).Cells("Kolicina1").Value
            MasivPodataka(5) = dgvNaNovomStolu.SelectedRows(0).Cells("Cijena1").Value
            MasivPodataka(6) = dgvNaNovomStolu.SelectedRows(0).Cells("BioNaStolu1").Value
            MasivPodataka(7) = dgvNaNovomStolu.SelectedRows(0).Cells("ID1").Value
            dgvNaStolu.Rows.Add(MasivPodataka)
            dgvNaNovomStolu.Rows.Remove(dgvNaNovomStolu.SelectedRows(0))
        End If
        Iznos()
    End Sub

    ''' <summary>
    ''' Writes the planned move to the database, then prints and switches forms. The steps run in
    ''' this order: the guest/partner record; the next order number and operator for the target; one
    ''' transaction that copies the moved lines and fixes the source quantities; a second
    ''' transaction that renumbers the source lines; and finally the prints, the log entry and the
    ''' next form. Nothing happens when the target grid is empty.
    ''' </summary>
    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        If dgvNaNovomStolu.Rows.Count = 0 Then Exit Sub

        Dim i, j, IDOperatera, IDZ As Integer
        Dim MasivPodataka(7) As Object
        Dim NoviID As Long
        Dim IzvorOstaje As Boolean
        'provjera
        Dim br, x As Integer
        Dim NoviStol, StariStol As Integer
        Dim dt As DataTable
        ' The command is created with whatever mTransaction holds at this point. It is given the
        ' real transaction only after BeginTransaction further down.
        Dim sqlcommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' i is the line number (BrStavke) for the next copied line within the new order, starting
        ' at 1.
        i = 1
        j = 1
        NoviStol = lblNoviStol.Text
        StariStol = lblStariStol.Text

        If lblDostava.Visible Then
            NoviStol += 100000
            StariStol += 100000
        End If
        'Postavljanje rezervacije u oznaceni stol
        Dim dtGostPartner As DataTable = SelectResult("Select * from GostiPartneri where IDGosta=" & nudIDGosta.Value, False, Nothing)
        ' The guest lookup filters on IDGosta alone. With no match, a row is inserted for the
        ' target table; otherwise the guest's row for this MT and Kasa is moved to the target
        ' table with the current partner. These statements run before BeginTransaction and outside
        ' the Try, so the Rollback in the Catch does not undo them.
        If dtGostPartner.Rows.Count = 0 Then
            Dim s As String
            s = " Insert into GostiPartneri (MT,Kasa,Stol,IDGosta,IDPartnera) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & NoviStol & "," & nudIDGosta.Value & "," & nudIDPartnera.Value & ")"
            sqlcommand.CommandText = s
            sqlcommand.ExecuteNonQuery()
        Else
            Dim s As String = " Update GostiPartneri SET Stol=" & NoviStol & ", IDPartnera=" & nudIDPartnera.Value & " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and IDGosta=" & nudIDGosta.Value
            sqlcommand.CommandText = s
            sqlcommand.ExecuteNonQuery()
        End If

        'trazimo broj narudzbe i operatera u da ubacimo podatke
        Dim dt1 As DataTable = SelectResult("Select Max(BrojNarudzbe) as Br from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & NoviStol, False, Nothing)
        ' Max returns NULL when the target table has no lines, and the moved lines then start
        ' order 1. Otherwise they form a new order after the highest one; for example, highest 4
        ' gives order 5. Every moved line shares this one order number.
        If IsDBNull(dt1.Rows(0).Item("Br")) Then
            IDZ = 1
        Else
            IDZ = dt1.Rows(0).Item("Br") + 1
        End If
        ' The operator of the target's existing lines is kept, taken from the first row returned.
        ' An empty target table takes the current user's myID instead.
        Dim dt2 As DataTable = SelectResult("Select Operater from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & NoviStol, False, Nothing)
        If dt2.Rows.Count = 0 Then
            IDOperatera = myID
        Else
            IDOperatera = dt2.Rows(0).Item("Operater")
        End If

        ' From here on, the copies, deletions and quantity fixes share one transaction, so a
        ' failure in any of them rolls all of them back in the Catch.
        mTransaction = myConnection.BeginTransaction
        sqlcommand.Transaction = mTransaction

        Try
            'Prebacivanje artikala
            For j = 0 To dgvNaNovomStolu.Rows.Count - 1
                ' Only lines from the source table are copied; flag-1 rows are already on the
                ' target table.
                If dgvNaNovomStolu.Rows(j).Cells("BioNaStolu1").Value = 0 Then

                    ' The new row copies every column of the source row with that ID, except Stol,
                    ' BrojNarudzbe, BrStavke, Operater and Kolicina. Kolicina comes from the grid,
                    ' so a partial move writes only the moved amount. Replace turns a comma
                    ' decimal separator in the grid value into the dot the SQL needs; for example,
                    ' "1,500" becomes 1.500.
                    Dim s As String = " INSERT INTO [dbo].[Narudzbe] " & "([MT],[Kasa],[Stol],[BrojNarudzbe],[BrStavke],[Vrijeme],[Operater],[Tanjur],[IDArtikla],[Naziv],[Kolicina],[Cijena],[Vrsta]" & ",[Printer] ,[PDV],[PP],[Ispisano],[OmanFax],[Fax_J],[OpcijaIDGrupe1],[OpcijaID1],[OpcijaIDGrupe2],[OpcijaID2],[OpcijaIDGrupe3],[OpcijaID3] " & ",[OpcijaIDGrupe4],[OpcijaID4],[OpcijaIDGrupe5],[OpcijaID5],[IDRacuna],[UpdateID],[Stolica],[Ambalaza],[Status],[Fax],[Dostava] " & ",[VrstaCijene],[NazivAkcije],[ID_HH],[Popust],[IDVeza],[VrijemeKucanja],[Predracun],[Opis1],[Opis2],[Opis3],[Opis4],[Opis5],[RBNar],[IDKonobar]) " & "(Select MT,Kasa," & NoviStol & " as Stol," & IDZ & " as BrojNarudzbe," & i & " as BrStavke, Vrijeme," & IDOperatera & " as Operater,Tanjur,IDArtikla,Naziv," & Replace(dgvNaNovomStolu.Rows(j).Cells("Kolicina1").Value, ",", ".") & " as Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax," & " Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5," & " IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun," & " Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar" & " from Narudzbe where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value & "); " & "SELECT ID FROM Narudzbe WHERE (ID = SCOPE_IDENTITY())"
                    sqlcommand.CommandText = s
                    ' The trailing SELECT returns the new row's ID (SCOPE_IDENTITY). NoviID then ties
                    ' the menu and cook copies to that new row.
                    NoviID = sqlcommand.ExecuteScalar

                    ' Menu lines are keyed by the Narudzbe row ID, so the copies get NoviID as their
                    ' ID.
                    s = " INSERT INTO [dbo].[NarudzbeMenu] " & "([MT],[Kasa],[Stol],[BrojNarudzbe],[BrStavkeNarudzbe],[BrStavkeMenu],[IDMenu],[IDArtikla],[Kolicina],[Grupa],[PDVID],[PPID],[ID]) " & "(Select MT,Kasa," & NoviStol & " as Stol," & IDZ & " as BrojNarudzbe," & i & " as BrStavkeNarudzbe,BrStavkeMenu," & " IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID," & NoviID & " as ID from NarudzbeMenu where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value & ")"
                    sqlcommand.CommandText = s
                    sqlcommand.ExecuteNonQuery()

                    ' The cook tables are written only when the NarudzbeCook setting is "1". Their
                    ' copies also take NoviID as their ID, so they stay keyed to the new Narudzbe
                    ' row just like the menu copies.
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then

                        s = " INSERT INTO [dbo].[NarudzbeCook] " & "([MT],[Kasa],[Stol],[BrojNarudzbe],[BrStavke],[Vrijeme],[Operater],[Tanjur],[IDArtikla],[Naziv],[Kolicina],[Cijena], " & "[Vrsta],[Printer],[PDV],[PP],[Ispisano],[OmanFax],[Fax_J],[OpcijaIDGrupe1],[OpcijaID1],[OpcijaIDGrupe2],[OpcijaID2], " & "[OpcijaIDGrupe3],[OpcijaID3],[OpcijaIDGrupe4],[OpcijaID4],[OpcijaIDGrupe5],[OpcijaID5],[IDRacuna],[UpdateID], " & "[Stolica],[Ambalaza],[Status],[Fax],[Dostava],[ID],[IDVeza],[VrijemePripreme],[VrijemeBrisanja],[VrijemeKucanja],[IDKonobar]) " & "(Select MT,Kasa," & NoviStol & " as Stol," & IDZ & " as BrojNarudzbe," & i & " as BrStavke,Vrijeme," & IDOperatera & " as Operater,Tanjur,IDArtikla,Naziv," & Replace(dgvNaNovomStolu.Rows(j).Cells("Kolicina1").Value, ",", ".") & " as Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax," & " Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID," & " Stolica,Ambalaza,Status,Fax,Dostava," & NoviID & " as ID,IDVeza,VrijemePripreme,VrijemeBrisanja,VrijemeKucanja,IDKonobar" & " from NarudzbeCook where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value & ")"
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()

                        s = " INSERT INTO [dbo].[NarudzbeMenuCook] " & "([MT],[Kasa],[Stol],[BrojNarudzbe],[BrStavkeNarudzbe],[BrStavkeMenu],[IDMenu],[IDArtikla],[Kolicina],[Grupa],[PDVID],[PPID],[ID]) " & "(Select MT,Kasa," & NoviStol & " as Stol," & IDZ & " as BrojNarudzbe," & i & " as BrStavkeNarudzbe,BrStavkeMenu,IDMenu," & " IDArtikla,Kolicina,Grupa,PDVID,PPID," & NoviID & " as ID from NarudzbeMenuCook where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value & ")"
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()
                    End If

                    ' This counter advances only for copied rows, so the moved lines get line
                    ' numbers 1, 2, 3 and so on with no gaps.
                    i += 1

                    ' If the same ID is still in the old-table grid, only part of the quantity
                    ' moved, so the source row stays. The source also stays while a later
                    ' new-table row with the same ID has yet to be copied. Otherwise the whole row
                    ' moved and the source rows are deleted.
                    IzvorOstaje = False
                    For tl = 0 To dgvNaStolu.RowCount - 1
                        If dgvNaNovomStolu.Rows(j).Cells("ID1").Value = dgvNaStolu.Rows(tl).Cells("ID").Value Then
                            IzvorOstaje = True
                            Exit For
                        End If
                    Next
                    For tl = j + 1 To dgvNaNovomStolu.RowCount - 1
                        If dgvNaNovomStolu.Rows(j).Cells("ID1").Value = dgvNaNovomStolu.Rows(tl).Cells("ID1").Value Then
                            IzvorOstaje = True
                            Exit For
                        End If
                    Next
                    ' The menu and cook rows share the source line's ID, so they are deleted
                    ' together with it.
                    If IzvorOstaje = False Then
                        s = "DELETE FROM Narudzbe where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()
                        s = "DELETE FROM NarudzbeMenu where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()

                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            s = "DELETE FROM NarudzbeCook where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value
                            sqlcommand.CommandText = s
                            sqlcommand.ExecuteNonQuery()
                            s = "DELETE FROM NarudzbeMenuCook where ID=" & dgvNaNovomStolu.Rows(j).Cells("ID1").Value
                            sqlcommand.CommandText = s
                            sqlcommand.ExecuteNonQuery()
                        End If
                    End If
                End If
            Next
            '-----------------------------------------------------KRAJ-------------------------------------------------------------

            'Brisanje sa Stola
            For j = 0 To dgvNaStolu.Rows.Count - 1
                ' Each flag-0 row left in the source grid has its stored quantity zeroed here, and
                ' the next loop then adds the grid's quantity, so the database ends up holding the
                ' grid value. For a line of 5 with 2 moved, the grid shows 3: the stored 5 becomes
                ' 0 and then 3. Lines moved whole were deleted above and no longer appear in this
                ' grid.
                If dgvNaStolu.Rows(j).Cells("BioNaStolu").Value = 0 Then
                    Dim s As String = "UPDATE Narudzbe set Kolicina=0 where ID=" & dgvNaStolu.Rows(j).Cells("ID").Value
                    sqlcommand.CommandText = s
                    sqlcommand.ExecuteNonQuery()
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        s = "UPDATE NarudzbeCook set Kolicina=0 where ID=" & dgvNaStolu.Rows(j).Cells("ID").Value
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()
                    End If
                End If
            Next

            'Spajanje
            For j = 0 To dgvNaStolu.Rows.Count - 1
                If dgvNaStolu.Rows(j).Cells("BioNaStolu").Value = 0 Then
                    ' The comma-to-dot Replace works as in the copy insert; for example, "3,000"
                    ' becomes 3.000.
                    Dim s As String = "UPDATE Narudzbe set Kolicina=Kolicina+" & Replace(dgvNaStolu.Rows(j).Cells("Kolicina").Value, ",", ".") & " where ID=" & dgvNaStolu.Rows(j).Cells("ID").Value
                    sqlcommand.CommandText = s
                    sqlcommand.ExecuteNonQuery()
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        s = "UPDATE NarudzbeCook set Kolicina=Kolicina+" & Replace(dgvNaStolu.Rows(j).Cells("Kolicina").Value, ",", ".") & " where ID=" & dgvNaStolu.Rows(j).Cells("ID").Value
                        sqlcommand.CommandText = s
                        sqlcommand.ExecuteNonQuery()
                    End If
                End If
            Next

            ' The first transaction ends here. mTransaction is cleared so that the Catch does not
            ' try to roll back a committed transaction.
            mTransaction.Commit()
            mTransaction = Nothing

            'dt broj narudzbe i stavke
            Dim s1_3 As String = "Select ID, BrojNarudzbe, Brstavke from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & StariStol & " Order By BrojNarudzbe, Brstavke"

            ' The lines still on the source table are read after the commit, so the list reflects
            ' the deletions and quantity changes made above.
            dt = SelectResult(s1_3, False, Nothing)
            ' A second transaction covers only the renumbering; the moved lines are already
            ' committed at this point.
            mTransaction = myConnection.BeginTransaction
            sqlcommand.Transaction = mTransaction
            Dim BrStavke As Integer = 1
            For br = 0 To dt.Rows.Count - 1
                ' x starts at the first row's order number, so the first comparison does not reset
                ' the counter.
                If br = 0 Then x = dt.Rows(br).Item("BrojNarudzbe")
                If x <> dt.Rows(br).Item("BrojNarudzbe") Then BrStavke = 1
                sqlcommand.CommandText = "Update Narudzbe set BrStavke=" & BrStavke & " where id=" & dt.Rows(br).Item("ID")
                sqlcommand.ExecuteNonQuery()
                sqlcommand.CommandText = "Update NarudzbeMenu set BrStavkeNarudzbe=" & BrStavke & " where id=" & dt.Rows(br).Item("ID")
                sqlcommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    sqlcommand.CommandText = "Update NarudzbeCook set BrStavke=" & BrStavke & " where id=" & dt.Rows(br).Item("ID")
                    sqlcommand.ExecuteNonQuery()
                    sqlcommand.CommandText = "Update NarudzbeMenuCook set BrStavkeNarudzbe=" & BrStavke & " where id=" & dt.Rows(br).Item("ID")
                    sqlcommand.ExecuteNonQuery()
                End If
                x = dt.Rows(br).Item("BrojNarudzbe")
                BrStavke += 1
            Next
            mTransaction.Commit()
            mTransaction = Nothing

            'STAMPA ADISIONA NOVOG STOLA
            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                ' In table-less mode with fnParking set, the target's unprinted lines (Ispisano =
                ' 0) are printed as a consumption slip, repeated PrimjerakaKonzumacije times.
                If fnParking Then
                    Dim dt_3 As DataTable
                    Dim BrojPrimjerakaKonzumacije As Integer
                    ' The left join keeps lines whose operator has no match in Operateri; the
                    ' print call below names such an operator "Administrator".
                    s1_3 = "Select SUM(Narudzbe.Kolicina * Narudzbe.cijena)-(SUM(Narudzbe.Kolicina * Narudzbe.cijena)* Narudzbe.Popust/100) as iznos, Narudzbe.Naziv, Narudzbe.Kolicina, Narudzbe.Cijena * (1-(Narudzbe.Popust/100)) as Cijena, Operateri.ImeOperatera from Narudzbe left join Operateri on Operateri.ID = Narudzbe.Operater where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol = " & NoviStol & " and Narudzbe.Ispisano = 0 group by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke, Narudzbe.Naziv, Narudzbe.Kolicina, Narudzbe.Cijena, Operateri.ImeOperatera,Narudzbe.Popust order by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke"
                    dt_3 = SelectResult(s1_3, False, Nothing)
                    If dt_3.Rows.Count > 0 Then
                        ' The copy count is read from settings with "1" as the default. The first
                        ' row of dt_3 supplies the operator name for every copy.
                        BrojPrimjerakaKonzumacije = GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1")
                        For i = 1 To BrojPrimjerakaKonzumacije
                            IspisKonzumacijeParking(dt_3, NoviStol, IIf(IsDBNull(dt_3.Rows(0).Item("ImeOperatera")), "Administrator", dt_3.Rows(0).Item("ImeOperatera")))
                        Next
                    End If
                End If
            End If


            '------------------------------------------STAMPA narudzbe novog STOLA nakon premjestaja--------------------------
            myStol = NoviStol:    myBrojNarudzbe = IDZ:    myKopija = False:     myImeOperatera = myName
            ' The print routines find the target through the globals set just above. Copies after
            ' the first are marked with myKopija, and only the last copy passes True where the
            ' earlier copies pass False.
            Dim BrojPrimjeraka As Integer = GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1")
            For i = 1 To BrojPrimjeraka
                If i > 1 Then myKopija = True Else myKopija = False
                ' The NarudzbeRAWIspis setting chooses between the two print routines.
                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If i = BrojPrimjeraka Then
                        PrintNarudzbeRAW(0, 0, True, False, False)
                    Else
                        PrintNarudzbeRAW(0, 0, False, False, False)
                    End If
                Else
                    If i = BrojPrimjeraka Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)
                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0, False, False, "", False)
                    End If
                End If
            Next
            'Izmjena
            If pnlGostSpavaKodDrugoga.Visible Then
                Dim potvrda As Boolean
                ' The confirmation print is offered only when Load showed the guest panel.
                potvrda = moj_msgbox(My.Resources.ŽELITE_ISPISATI_POTVRDU_KONZUM, My.Resources.ISPIS_POTVRDE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes
                If potvrda = True Then
                    Dim dtIspisUGostSpavaje As New DataTable("dt")
                    Dim ColumnNazivArtikla As New DataColumn("Naziv1", GetType(String))
                    Dim ColumnKolicina As New DataColumn("Kolicina1", GetType(Decimal))
                    Dim ColumnCijena As New DataColumn("Cijena1", GetType(Decimal))
                    Dim dwIspisUGostSpavaje As DataRow
                    Dim IznosNoveRezervacije As Decimal = 0
                    Dim IznosDoSadaRezervacije As Decimal = 0

                    dtIspisUGostSpavaje.Columns.Add(ColumnNazivArtikla)
                    dtIspisUGostSpavaje.Columns.Add(ColumnKolicina)
                    dtIspisUGostSpavaje.Columns.Add(ColumnCijena)

                    ' The slip lists only the moved lines. IznosNoveRezervacije is their total,
                    ' while the loop below sums every row of the target grid, hidden or not.
                    ' Moving 2 × 3.00 onto a table that already held 10.00 gives 6.00 and 16.00.
                    For i = 0 To dgvNaNovomStolu.Rows.Count - 1
                        If dgvNaNovomStolu.Rows(i).Cells("BioNaStolu1").Value = 0 Then
                            dwIspisUGostSpavaje = dtIspisUGostSpavaje.NewRow()
                            dwIspisUGostSpavaje("Naziv1") = dgvNaNovomStolu.Rows(i).Cells("Naziv1").Value
                            dwIspisUGostSpavaje("Kolicina1") = dgvNaNovomStolu.Rows(i).Cells("Kolicina1").Value
                            dwIspisUGostSpavaje("Cijena1") = dgvNaNovomStolu.Rows(i).Cells("Cijena1").Value
                            dtIspisUGostSpavaje.Rows.Add(dwIspisUGostSpavaje)
                            IznosNoveRezervacije += (dgvNaNovomStolu.Rows(i).Cells("Kolicina1").Value * dgvNaNovomStolu.Rows(i).Cells("Cijena1").Value)
                        End If
                    Next

                    For i = 0 To dgvNaNovomStolu.Rows.Count - 1
                        IznosDoSadaRezervacije += (dgvNaNovomStolu.Rows(i).Cells("Kolicina1").Value * dgvNaNovomStolu.Rows(i).Cells("Cijena1").Value)
                    Next

                    ' The confirmation is printed twice, once for each value of i.
                    For i = 0 To 1
                        IspisKonzumacijeGostSpavaKodDrugoga(dtIspisUGostSpavaje, nudIDGosta.Value, IznosNoveRezervacije, IznosDoSadaRezervacije, NoviStol)
                    Next
                End If
            End If

            '------------------------------------------STAMPA premjestaja--------------------------
            Try
                ' A failing move notice is ignored, so the log entry and the form switch still
                ' happen. The last argument is True when the source grid is empty, meaning
                ' everything was moved.
                IspisiObavijestOPremjestaju(StariStol, NoviStol, IIf(dgvNaStolu.RowCount = 0, True, False))
            Catch ex As Exception
            End Try

            ' The log names each table by its label text when there is any, otherwise by its
            ' number, including the 100000 delivery offset.
            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.PREMJEŠTAJ_SA_STOLA & IIf(Len(lblNazivStariStol.Text) > 0, lblNazivStariStol.Text, StariStol.ToString) & My.Resources._NA_STOL & IIf(Len(lblNazivNoviStol.Text) > 0, lblNazivNoviStol.Text, NoviStol.ToString))

            'prebacivanje na novi stol
            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                ' In table-less mode the cash form reopens on the target table.
                frmKasaUgo_1024.lblStol.Text = NoviStol
                frmKasaUgo_1024.Show()
            ElseIf GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                ' With the graphic table plan, delivery orders return to frmStol and dine-in
                ' orders return to the plan.
                If mDostava = True Then
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                Else
                    frmPlanStolova.Show()
                    Me.Close()
                End If
            Else
                frmStol.lblDjelatnik.Text = myName
                frmStol.Show()
                Me.Close()
            End If
            Me.Close()

        Catch ex As Exception
            ' Only a still-open transaction is rolled back. After the first Commit, mTransaction
            ' is either Nothing or the renumbering transaction, so moves that were already
            ' committed stay in place.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.PREMJEŠTAJ, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the move and reopens the cash form on the source table, applying the delivery
    ''' offset, without writing anything.
    ''' </summary>
    Private Sub btnNazad_MouseUp(sender As Object, e As MouseEventArgs) Handles btnNazad.MouseUp
        Dim stol As Integer = lblStariStol.Text
        If lblDostava.Visible Then stol += 100000
        frmKasaUgo_1024.lblStol.Text = stol.ToString
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves a whole order by its number. frmKolicina.Num asks for the number, and 0 cancels. The
    ''' first loop copies the matching rows in order; the second removes them from the bottom up,
    ''' because removing a row shifts the indices of the rows after it.
    ''' </summary>
    Private Sub btnNarudzbaDodaj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnNarudzbaDodaj.MouseUp
        Dim p, br As Integer
        Dim MasivPodataka(7) As Object
        If dgvNaStolu.Rows.Count = 0 Then Exit Sub
        br = frmKolicina.Num(False, My.Resources.BROJ_NARUDŽBE, False, 0D, False, False, False, -1L, -1D, False)
        If br = 0 Then Exit Sub
        For p = 0 To dgvNaStolu.RowCount - 1
            If dgvNaStolu.Rows(p).Cells("N").Value = br Then
                MasivPodataka(0) = dgvNaStolu.Rows(p).Cells("N").Value
                MasivPodataka(1) = dgvNaStolu.Rows(p).Cells("RB").Value
                MasivPodataka(2) = dgvNaStolu.Rows(p).Cells("IDArtikla").Value
                MasivPodataka(3) = dgvNaStolu.Rows(p).Cells("Naziv").Value
                MasivPodataka(4) = dgvNaStolu.Rows(p).Cells("Kolicina").Value
                MasivPodataka(5) = dgvNaStolu.Rows(p).Cells("Cijena").Value
                MasivPodataka(6) = dgvNaStolu.Rows(p).Cells("BioNaStolu").Value
                MasivPodataka(7) = dgvNaStolu.Rows(p).Cells("ID").Value
                dgvNaNovomStolu.Rows.Add(MasivPodataka)
            End If
        Next
        For p = dgvNaStolu.RowCount - 1 To 0 Step -1
            If dgvNaStolu.Rows(p).Cells("N").Value = br Then dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(p))
        Next
        dgvNaNovomStolu.ClearSelection()
        Iznos()
    End Sub

    ''' <summary>
    ''' Works like btnNarudzbaDodaj in the other direction, but only for rows with BioNaStolu1 = 0.
    ''' Lines already on the target table stay even when their order number matches.
    ''' </summary>
    Private Sub btnNarudzbaVrati_MouseUp(sender As Object, e As MouseEventArgs) Handles btnNarudzbaVrati.MouseUp
        Dim p, br As Integer
        Dim MasivPodataka(7) As Object
        If dgvNaNovomStolu.Rows.Count = 0 Then Exit Sub
        br = frmKolicina.Num(False, My.Resources.BROJ_NARUDŽBE, False, 0D, False, False, False, -1L, -1D, False)
        If br = 0 Then Exit Sub
        For p = 0 To dgvNaNovomStolu.RowCount - 1
            If dgvNaNovomStolu.Rows(p).Cells("N1").Value = br AndAlso dgvNaNovomStolu.Rows(p).Cells("BioNaStolu1").Value = 0 Then
                MasivPodataka(0) = dgvNaNovomStolu.Rows(p).Cells("N1").Value
                MasivPodataka(1) = dgvNaNovomStolu.Rows(p).Cells("RB1").Value
                MasivPodataka(2) = dgvNaNovomStolu.Rows(p).Cells("IDArtikla1").Value
                MasivPodataka(3) = dgvNaNovomStolu.Rows(p).Cells("Naziv1").Value
                MasivPodataka(4) = dgvNaNovomStolu.Rows(p).Cells("Kolicina1").Value
                MasivPodataka(5) = dgvNaNovomStolu.Rows(p).Cells("Cijena1").Value
                MasivPodataka(6) = dgvNaNovomStolu.Rows(p).Cells("BioNaStolu1").Value
                MasivPodataka(7) = dgvNaNovomStolu.Rows(p).Cells("ID1").Value
                dgvNaStolu.Rows.Add(MasivPodataka)
            End If
        Next
        For p = dgvNaNovomStolu.RowCount - 1 To 0 Step -1
            If dgvNaNovomStolu.Rows(p).Cells("N1").Value = br AndAlso dgvNaNovomStolu.Rows(p).Cells("BioNaStolu1").Value = 0 Then dgvNaNovomStolu.Rows.Remove(dgvNaNovomStolu.Rows(p))
        Next
        Iznos()
    End Sub

    ''' <summary>
    ''' Moves part of the selected line's quantity. The entered amount is formatted with three
    ''' decimals before it is compared or stored.
    ''' </summary>
    Private Sub btnKolicinaDodaj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnKolicinaDodaj.MouseUp
        Dim MasivPodataka(7) As Object
        If dgvNaStolu.SelectedRows.Count = 0 Then Exit Sub
        MasivPodataka(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
        MasivPodataka(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
        MasivPodataka(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
        MasivPodataka(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
        MasivPodataka(4) = Format(frmKolicina.Num(True, My.Resources.KOLIČINA1, False, 0D, False, False, False, -1L, -1D, False), "#,##0.000")
        ' A result of "0,000" cancels the move, and an amount above the line's quantity is ignored
        ' without a message.
        If MasivPodataka(4) = "0,000" Then Exit Sub
        If CDec(MasivPodataka(4)) > CDec(dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value) Then Exit Sub
        ' An amount equal to the whole quantity moves the row through PrebaciSve. Otherwise a new
        ' target row gets the entered amount and the source row keeps the rest.
        If MasivPodataka(4) = dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value Then
            PrebaciSve()
        Else
            MasivPodataka(5) = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value
            MasivPodataka(6) = dgvNaStolu.SelectedRows(0).Cells("BioNaStolu").Value
            MasivPodataka(7) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
            ' For example, a line of 5 with 2 entered leaves 3,000 on the source row. Both rows
            ' keep the same ID, which btnOK relies on to keep the source row and rewrite its
            ' quantity.
            dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value = Format(dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value - CDec(MasivPodataka(4)), "#,##0.000")
            dgvNaNovomStolu.Rows.Add(MasivPodataka)
            dgvNaNovomStolu.CurrentCell = Nothing
            Iznos()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected source row whole, like btnArtiklDodaj; btnKolicinaDodaj calls it when the
    ''' entered amount equals the line's quantity.
    ''' </summary>
    Private Sub PrebaciSve()
        Dim MasivPodataka(7) As Object
        If dgvNaStolu.SelectedRows.Count = 0 Then Exit Sub
        MasivPodataka(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
        MasivPodataka(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
        MasivPodataka(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
        MasivPodataka(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
        MasivPodataka(4) = dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value
        MasivPodataka(5) = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value
        MasivPodataka(6) = dgvNaStolu.SelectedRows(0).Cells("BioNaStolu").Value
        MasivPodataka(7) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
        dgvNaNovomStolu.Rows.Add(MasivPodataka)
        dgvNaStolu.Rows.Remove(dgvNaStolu.SelectedRows(0))
        dgvNaNovomStolu.CurrentCell = Nothing
        Iznos()
    End Sub

    ''' <summary>
    ''' Pages the source grid up by 21 rows, stopping at the top.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp
        If dgvNaStolu.RowCount = 0 Then Exit Sub
        If dgvNaStolu.FirstDisplayedScrollingRowIndex <= 21 Then
            dgvNaStolu.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvNaStolu.FirstDisplayedScrollingRowIndex -= 21
        End If
    End Sub

    ''' <summary>
    ''' Pages the source grid down by 21 rows, doing nothing when the next page would start at or
    ''' past the last row.
    ''' </summary>
    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp
        If dgvNaStolu.RowCount = 0 Then Exit Sub
        If dgvNaStolu.FirstDisplayedScrollingRowIndex + 21 >= dgvNaStolu.Rows.Count Then Exit Sub
        dgvNaStolu.FirstDisplayedScrollingRowIndex += 21
    End Sub

    ''' <summary>
    ''' Pages the target grid up by 21 rows, stopping at the top.
    ''' </summary>
    Private Sub btnUP1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP1.MouseUp
        If dgvNaNovomStolu.RowCount = 0 Then Exit Sub
        If dgvNaNovomStolu.FirstDisplayedScrollingRowIndex <= 21 Then
            dgvNaNovomStolu.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvNaNovomStolu.FirstDisplayedScrollingRowIndex -= 21
        End If
    End Sub

    ''' <summary>
    ''' Pages the target grid down by 21 rows, doing nothing when the next page would start at or
    ''' past the last row.
    ''' </summary>
    Private Sub btnDown1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown1.MouseUp
        If dgvNaNovomStolu.RowCount = 0 Then Exit Sub
        If dgvNaNovomStolu.FirstDisplayedScrollingRowIndex + 21 >= dgvNaNovomStolu.Rows.Count Then Exit Sub
        dgvNaNovomStolu.FirstDisplayedScrollingRowIndex += 21
    End Sub

    Private Sub btnSveDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnSveDodaj.ClickButtonArea

    End Sub

    Private Sub btnArtiklDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnArtiklDodaj.ClickButtonArea

    End Sub

    Private Sub btnArtiklVrati_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnArtiklVrati.ClickButtonArea

    End Sub

    Private Sub btnNarudzbaDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnNarudzbaDodaj.ClickButtonArea

    End Sub

    Private Sub btnNarudzbaVrati_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnNarudzbaVrati.ClickButtonArea

    End Sub

    Private Sub btnKolicinaDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnKolicinaDodaj.ClickButtonArea

    End Sub

    Private Sub btnSveVrati_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnSveVrati.ClickButtonArea

    End Sub

    Private Sub btnUP_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnUP.ClickButtonArea

    End Sub

    Private Sub btnOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub

    Private Sub btnNazad_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnNazad.ClickButtonArea

    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub
End Class
