' Records inventory counts at a till. Each scanned or picked article is resolved to an article ID,
' shown with its name and retail price, and inserted as a row into TMP_InventuraSKase, keyed by
' MT, Kasa, BrListe and RB. Enter in txtEAN runs a fixed chain: the EAN lookups, then
' PrikažiArtikl, then NovaStavka, which inserts, refreshes the grid and works out the next RB.
' NovaLista, PostaviListu, ListaMinus and ListaPlus move between list numbers. All methods share
' the numeric controls as state, so NovaLista must load MT and Kasa before any list query is
' meaningful.
Option Explicit On
Public Class frmInventura

    ''' <summary>
    ''' Escape on the form does the same as Escape in txtEAN and btnIzlaz: it reopens frmIzbornik
    ''' and closes this form.
    ''' </summary>
    Private Sub frmInventura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            frmIzbornik.Show()
            Me.Close()

        End If

    End Sub

    Private Sub frmInventura_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When permission 218 is refused, NovaLista never runs, so MT, Kasa and BrListe keep their
        ' designer values and the grid stays unbound.
        If DozvolaOK(218, myID, True) = False Then Exit Sub
        NovaLista()

    End Sub

    Private Sub txtEAN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEAN.KeyDown
        Dim rTbl As DataTable

        If e.KeyCode = Keys.Enter Then
            If Len(txtEAN.Text) = 0 Then 'Nema EAN-a, biramo artikl s liste!
                ' A return of 0 means nothing was picked, and the handler stops with the fields
                ' untouched.
                nudIDArtikla.Value = frmFindPLU.FindPLU(9, 999, 999, "", 999)
                If nudIDArtikla.Value = 0 Then Exit Sub
                nudKolicinaZbirno.Value = 1
                ' The picked article's first EAN row is copied into txtEAN so the normal lookup
                ' chain below runs. If the article has no EAN, the text stays empty, the chain is
                ' skipped and the picked ID goes straight to PrikažiArtikl.
                rTbl = SelectResult("select * from EAN where IDArtikla=" & nudIDArtikla.Value, False, Nothing)
                If rTbl.Rows.Count > 0 Then
                    txtEAN.Text = rTbl.Rows(0).Item("EAN")
                End If
                rTbl = Nothing
            End If
            If Len(txtEAN.Text) > 0 Then
                ' The order matters: plain EAN, then bundle code, then scale label. The later two
                ' rewrite txtEAN and nudKolicinaZbirno before calling NađiArtikl_EAN. When all
                ' three fail, NovaStavka is still called, only to clear the inputs.
                If NađiArtikl_EAN() = False Then ' Trazenje po EAN
                    If NađiArtikl_EANZbirni() = False Then 'Traženje po zbirnom
                        If NađiArtikl_Vaga() = False Then
                            Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL0)
                            NovaStavka()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            PrikažiArtikl()
            NovaStavka()
        ElseIf e.KeyCode = Keys.Multiply Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Up _
                                        Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Down Then
            ' A numeric text followed by * or an arrow key becomes the per-item quantity, which
            ' NovaStavka stores as Kolicina. The text is then cleared for the next scan.
            If Not IsNumeric(txtEAN.Text) Then Exit Sub
            nudKolicina.Value = Format(Convert.ToDecimal(txtEAN.Text), "#,##0.00000")
            txtEAN.Text = Nothing

        ElseIf e.KeyCode = Keys.Escape Then 'ESC
            frmIzbornik.Show()
            Me.Close()

        ElseIf e.KeyCode = Keys.F4 Then 'Piše minus
            ListaMinus()
        ElseIf e.KeyCode = Keys.F5 Then 'Piše plus
            ListaPlus()
        ElseIf e.KeyCode = Keys.F8 Then

            ' F8 starts a new list under the same permission check as loading.
            If DozvolaOK(218, myID, True) = False Then Exit Sub
            NovaLista()

        End If

    End Sub

    Private Function NađiArtikl_EAN() As Boolean
        'Tražimo EAN u tabeli EAN.Ako ga nađemo vratiti IDArtikla
        NađiArtikl_EAN = False
        Dim rTbl As DataTable
        ' The match is exact, with quotes doubled for the SQL literal, and the first row wins.
        ' With no row the function keeps its default of False.
        rTbl = SelectResult("Select * from EAN where EAN='" & Replace(txtEAN.Text, "'", "''") & "'", False, Nothing)
        If rTbl.Rows.Count > 0 Then
            nudIDArtikla.Value = rTbl.Rows(0).Item("IDArtikla")
            Return True
        End If
    End Function

    Private Function NađiArtikl_EANZbirni() As Boolean
        'Tražimo EAN zbirni u tabeli EANZbirni.Ako ga nađemo vratiti Količinu i EAN poslan u zbirnoj poruci
        NađiArtikl_EANZbirni = False
        Dim rTbl As DataTable
        ' A bundle code maps to an inner EAN and a multiplier. If the inner EAN is not found, the
        ' caller goes on to the scale lookup with the rewritten text and the multiplier already
        ' set.
        rTbl = SelectResult("Select * from EANZbirni where ZbirniEAN='" & Replace(txtEAN.Text, "'", "''") & "'", False, Nothing)
        If rTbl.Rows.Count > 0 Then
            nudKolicinaZbirno.Value = rTbl.Rows(0).Item("Kolicina")
            txtEAN.Text = rTbl.Rows(0).Item("EAN")
            Return NađiArtikl_EAN()
        End If
    End Function

    ''' <summary>
    ''' Reads a 13-character scale label. The label starts with a Flag from table Vaga, followed by
    ''' ZnamSifre digits of article code, then the weight up to position 12. The 13th character is
    ''' left out. Rows are tried in descending Flag order, and the loop stops at the first
    ''' match.
    ''' </summary>
    Private Function NađiArtikl_Vaga() As Boolean
        'Tražimo EAN vage u tabeli Vaga.Ako ga nađemo vratiti Količinu i šifru artikla iz EAN-a vage
        NađiArtikl_Vaga = False
        ' Any code that is not exactly 13 characters is not treated as a scale label, and False is
        ' returned.
        If Len(txtEAN.Text) <> 13 Then Exit Function
        Dim dTbl As DataTable, i As Integer
        Dim DuljinaFlaga As Integer, ZS As Integer
        dTbl = SelectResult("Select * from Vaga order by Flag DESC", False, Nothing)
        If dTbl.Rows.Count > 0 Then

            For i = 0 To dTbl.Rows.Count - 1

                ' The row's Flag is compared with a prefix of the same length, and only the first
                ' matching row is used, because of Exit For below.
                If dTbl.Rows(i).Item("Flag") = Mid(txtEAN.Text, 1, Len(dTbl.Rows(i).Item("Flag"))) Then
                    DuljinaFlaga = Len(dTbl.Rows(i).Item("Flag"))
                    ZS = dTbl.Rows(i).Item("ZnamSifre")
                    ' Worked example: with Flag "27" and ZnamSifre 5, the code "2712345001254"
                    ' gives the article code "12345" and the weight digits "00125" (positions 8 to
                    ' 12, length 12-2-5 = 5). This yields 0.125.
                    nudKolicinaZbirno.Value = Convert.ToInt64(Mid(txtEAN.Text, DuljinaFlaga + ZS + 1, 12 - DuljinaFlaga - ZS)) / 1000
                    ' Adding 0 turns the code digits into a number, so leading zeros are dropped
                    ' before the text is used as the EAN key. This only happens when the whole
                    ' text is numeric.
                    If IsNumeric(txtEAN.Text) Then txtEAN.Text = 0 + Mid(txtEAN.Text, DuljinaFlaga + 1, ZS)
                    NađiArtikl_Vaga = NađiArtikl_EAN()
                    ' If the bare code is not an EAN, a second lookup is made after prepending the
                    ' row's Flag.
                    If NađiArtikl_Vaga = False Then
                        txtEAN.Text = dTbl.Rows(i).Item("Flag") + txtEAN.Text
                        NađiArtikl_Vaga = NađiArtikl_EAN()
                    End If
                    Exit For
                End If
            Next i
        End If

    End Function

    Private Sub NovaStavka()
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim dTbl As DataTable
        Dim Upit As String = ""
        ' Nothing is written unless an article ID was resolved. The reset at the end always runs.
        If nudIDArtikla.Value <> 0 Then

            'Upis od task-a
            Try
                ' The command is bound to the shared connection and mTransaction now; its text is
                ' set once the duplicate check decides.
                cmd = New SqlClient.SqlCommand(Upit, myConnection, mTransaction)
                ' Duplicate guard: if a row with this MT, Kasa, RB and BrListe already exists, no
                ' insert happens and the scan is silently not stored.
                dTbl = SelectResult("Select * from TMP_InventuraSKase where MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " and RB=" & nudRB.Value & " and BrListe=" & nudBrListe.Value, False, Nothing)
                If dTbl.Rows.Count = 0 Then
                    ' Decimal commas become dots so the numbers are valid SQL literals under a
                    ' comma-decimal culture. Apostrophes in the name become spaces, and quotes in
                    ' the EAN are doubled. KalkulacijaOk is 0 when PrikažiArtikl found no price.
                    ' Trg is always 1.
                    Upit = "insert into TMP_InventuraSKase (MT,Kasa,RB,IDArtikla,Naziv,KolicinaZbirno,Kolicina,MPC,KalkulacijaOk,EAN,BrListe,Trg) VALUES (" & nudMT.Value & "," & nudBrKase.Value & "," & nudRB.Value & "," & nudIDArtikla.Value & ",'" & Replace(lblNaziv.Text, "'", " ") & "'," & Replace(nudKolicinaZbirno.Value, ",", ".") & "," & Replace(nudKolicina.Value, ",", ".") & "," & Replace(nudCijena.Value, ",", ".") & "," & IIf(lblKalkNOK.Visible, 0, 1) & ",'" & Replace(txtEAN.Text, "'", "''") & "'," & nudBrListe.Value & ",1)"
                Else
                    Upit = ""
                End If
                cmd.CommandText = Upit
                If Upit <> "" Then cmd.ExecuteNonQuery()

                ' The grid is reloaded for the current list. UkKol multiplies the two quantities,
                ' so a scale weight of 0.125 counted twice shows 0.25.
                dTbl = SelectResult("SELECT MT,RB,Naziv,KolicinaZbirno as KolZbir,Kolicina as Kol ,KolicinaZbirno*Kolicina as UkKol, MPC,IDArtikla, KalkulacijaOK, EAN,Kasa,BrListe  from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " AND BrListe=" & nudBrListe.Value & " ORDER BY RB", False, Nothing)
                dgvInvKasa.DataSource = dTbl
                Debug.Print(dTbl.Rows.Count)
                ' Clearing the current cell lets the grid scroll freely, and scrolling to the last
                ' row keeps the newest line visible.
                dgvInvKasa.CurrentCell = Nothing
                If dgvInvKasa.RowCount > 1 Then
                    dgvInvKasa.FirstDisplayedScrollingRowIndex = dgvInvKasa.RowCount - 1
                End If
                ' The next RB is the list's highest RB plus one, or 1 for an empty list. NovaLista
                ' and PostaviListu use the same rule.
                dTbl = SelectResult("Select Max(RB) as MaxRB from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " and BrListe=" & nudBrListe.Value, False, Nothing)
                If IsDBNull(dTbl.Rows(0).Item("MaxRB")) = False Then
                    nudRB.Value = dTbl.Rows(0).Item("MaxRB") + 1
                Else
                    nudRB.Value = 1
                End If

                dTbl = Nothing
            Catch ex As Exception
                ' On an error the message is shown and the inputs below are still reset, so that
                ' scan is lost.
                moj_msgbox(My.Resources.Greška5 & vbCrLf & ex.Message, My.Resources.GREŠKA_UNOSA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
        ' The quantities go back to 1, so a typed quantity or a bundle or scale multiplier applies
        ' to one scan only.
        nudIDArtikla.Value = 0
        nudKolicinaZbirno.Value = 1
        nudKolicina.Value = 1
        txtEAN.Text = Nothing
        lblNaziv.Text = Nothing
    End Sub

    Private Sub PrikažiArtikl()
        'Traži cijenu, naziv, i prikazuje. AKo cijena 0 prikazuje da je kalk_ok=0
        Dim rTbl As DataTable
        ' Without an article ID the name and price are left as they are.
        If nudIDArtikla.Value = 0 Then Exit Sub

        rTbl = SelectResult("Select Naziv from Artikli where ID=" & nudIDArtikla.Value, False, Nothing)
        If rTbl.Rows.Count > 0 Then
            lblNaziv.Text = rTbl.Rows(0).Item("Naziv")
        Else
            lblNaziv.Text = Nothing
        End If

        ' When ZadnjaMpcTRG returns no row for this MT, the DatumZBO date and the article, the
        ' price becomes 0 and lblKalkNOK is shown. NovaStavka reads that label to store
        ' KalkulacijaOk.
        rTbl = ZadnjaMpcTRG(nudMT.Value, DatumZBO(), nudIDArtikla.Value, Nothing)
        If rTbl.Rows.Count = 0 Then
            lblKalkNOK.Visible = True
            nudCijena.Value = 0
        Else
            lblKalkNOK.Visible = False
            nudCijena.Value = rTbl.Rows(0).Item("MPC")
        End If

        rTbl = Nothing
    End Sub

    Private Sub txtEAN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAN.TextChanged
        ' Pressing * runs the quantity branch in KeyDown, which clears the text. The * character
        ' then arrives alone and is removed here.
        If txtEAN.Text = "*" Then
            txtEAN.Text = Nothing
        End If
    End Sub

    Public Sub NovaLista()
        Try
            ' MT and Kasa come from the Param settings under myEXEname, with "0" as the default.
            nudBrKase.Value = GetSetting(myEXEname, "Param", "BrKase", "0")
            nudMT.Value = GetSetting(myEXEname, "Param", "MT", "0")
            lblKalkNOK.Visible = False
            Dim dTbl As DataTable
            ' The new list number is the highest stored BrListe plus one, or 1 when none exist.
            ' Setting it also fires ValueChanged and so runs PostaviListu.
            dTbl = SelectResult("Select Max(BrListe) as Max from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value, False, Nothing)
            If IsDBNull(dTbl.Rows(0).Item("Max")) = True Then
                nudBrListe.Value = 1
            Else
                nudBrListe.Value = dTbl.Rows(0).Item("Max") + 1
            End If


            dTbl = SelectResult("Select MT,RB,Naziv,KolicinaZbirno as KolZbir,Kolicina as Kol ,KolicinaZbirno*Kolicina as UkKol, MPC,IDArtikla, KalkulacijaOK, EAN,Kasa,BrListe  from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " AND BrListe=" & nudBrListe.Value & " ORDER BY RB", False, Nothing)
            dgvInvKasa.DataSource = dTbl
            dgvInvKasa.CurrentCell = Nothing
            If dgvInvKasa.RowCount > 1 Then
                dgvInvKasa.FirstDisplayedScrollingRowIndex = dgvInvKasa.RowCount - 1
            End If

            dTbl = SelectResult("Select Max(RB) as MaxRB from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " and BrListe=" & nudBrListe.Value, False, Nothing)
            If IsDBNull(dTbl.Rows(0).Item("MaxRB")) = False Then
                nudRB.Value = dTbl.Rows(0).Item("MaxRB") + 1
            Else
                nudRB.Value = 1
            End If

            dTbl = Nothing
            txtEAN.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNovaLista_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNovaLista.Click
        If DozvolaOK(218, myID, True) = False Then Exit Sub
        NovaLista()
    End Sub

    Private Sub nudBrListe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudBrListe.KeyDown
        If e.KeyCode = Keys.F8 Then
            If DozvolaOK(218, myID, True) = False Then Exit Sub
            NovaLista()
        End If
    End Sub

    Private Sub nudBrListe_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBrListe.ValueChanged
        PostaviListu()
    End Sub

    Public Sub PostaviListu()

        Try


            Dim dTbl As DataTable
            dTbl = SelectResult("Select MT,RB,Naziv,KolicinaZbirno as KolZbir,Kolicina as Kol ,KolicinaZbirno*Kolicina as UkKol, MPC,IDArtikla, KalkulacijaOK, EAN,Kasa,BrListe  from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " AND BrListe=" & nudBrListe.Value & " ORDER BY RB", False, Nothing)
            ' A list number with no rows is replaced by the next new list number, so stepping onto
            ' an empty number lands on a fresh list. Setting the value re-enters this method
            ' through ValueChanged.
            If dTbl.Rows.Count = 0 Then
                dTbl = SelectResult("Select Max(BrListe) as Max from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value, False, Nothing)
                If IsDBNull(dTbl.Rows(0).Item("Max")) = True Then
                    nudBrListe.Value = 1
                Else
                    nudBrListe.Value = dTbl.Rows(0).Item("Max") + 1
                End If

                dTbl = SelectResult("Select MT,RB,Naziv,KolicinaZbirno as KolZbir,Kolicina as Kol ,KolicinaZbirno*Kolicina as UkKol, MPC,IDArtikla, KalkulacijaOK, EAN,Kasa,BrListe  from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " AND BrListe=" & nudBrListe.Value & " ORDER BY RB", False, Nothing)
            End If
            dgvInvKasa.DataSource = dTbl
            dgvInvKasa.CurrentCell = Nothing
            If dgvInvKasa.RowCount > 1 Then
                dgvInvKasa.FirstDisplayedScrollingRowIndex = dgvInvKasa.RowCount - 1
            End If

            dTbl = SelectResult("Select Max(RB) as MaxRB from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value & " and BrListe=" & nudBrListe.Value, False, Nothing)
            If IsDBNull(dTbl.Rows(0).Item("MaxRB")) = False Then
                nudRB.Value = dTbl.Rows(0).Item("MaxRB") + 1
            Else
                nudRB.Value = 1
            End If

            dTbl = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Public Sub ListaMinus()
        ' List numbers never go below 1.
        If nudBrListe.Value = 1 Then Exit Sub
        nudBrListe.Value -= 1
        PostaviListu()
    End Sub

    Public Sub ListaPlus()
        Dim Max As Integer
        Dim dTbl As DataTable
        dTbl = SelectResult("Select Max(BrListe) as Max from TMP_InventuraSKase WHERE MT=" & nudMT.Value & " AND Kasa=" & nudBrKase.Value, False, Nothing)
        If IsDBNull(dTbl.Rows(0).Item("Max")) = True Then
            Max = 1
        Else
            Max = dTbl.Rows(0).Item("Max") + 1
        End If
        ' The upper bound is one past the highest stored list: with lists 1 to 3 saved, ListaPlus
        ' stops at 4.
        If nudBrListe.Value = Max Then Exit Sub
        nudBrListe.Value += 1
        PostaviListu()
    End Sub

    Private Sub btnIzlaz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIzlaz.Click
        frmIzbornik.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Both arrow buttons only return focus to the scan field.
        txtEAN.Select()

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        txtEAN.Select()

    End Sub
End Class
