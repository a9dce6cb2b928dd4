' Loads and shows item records in an editing form. On load it clears the shared option array
' mOpcijeArtikl, fills the item grid and binds the lookup combo boxes to database tables, then
' shows or hides controls according to stored settings. Entering a grid row copies that row's
' columns into the edit controls. It then runs further queries keyed by the item ID for options,
' extra flags, EAN, prices and sub-numbers, and refills mOpcijeArtikl. Function keys route to the
' same handlers as the new, save and cancel buttons.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports CrystalDecisions.Shared
Imports System.IO
Imports SmartPOS.modPCKasa
Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exceptions from the called button handlers are swallowed by the empty Catch, so a failing
    ''' save or new entry started from a key shows nothing here.
    ''' </summary>
    Private Sub frmArtikli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.F1 Then
                ' Focus moves to the grid only when it has rows, so F1 on an empty list does
                ' nothing.
                If DataGridView1.RowCount > 0 Then DataGridView1.Focus()

            ElseIf e.KeyCode = Keys.F2 Then
                ' The KeyEventArgs is passed where EventArgs is expected; this works because
                ' KeyEventArgs derives from EventArgs.
                btnNoviUnos_Click(sender, e)
            ElseIf e.KeyCode = Keys.F4 Then
                btnSpremi_Click(sender, e)
            ElseIf e.KeyCode = Keys.Escape Then
                btnOdustani_Click(sender, e)
            ElseIf e.KeyCode = Keys.F3 Then
                txtNaziv.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets slots 0 to 5 of mOpcijeArtikl. RowEnter fills slots 0 to 4 with Opcija1 to Opcija5
    ''' and slot 5 with the ObvezneOpcije flag as 1 or 0, so the array needs at least six elements.
    ''' </summary>
    Private Sub PrazniOpcije()
        mOpcijeArtikl(0) = 0
        mOpcijeArtikl(1) = 0
        mOpcijeArtikl(2) = 0
        mOpcijeArtikl(3) = 0
        mOpcijeArtikl(4) = 0
        mOpcijeArtikl(5) = 0
    End Sub
    Private Sub frmArtikli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before the grid is filled, so the option array starts empty even if no row is ever
        ' entered.
        PrazniOpcije()
        cboSortVrstaArtikla.SelectedIndex = 0

        Try
            NapuniGrid(999, txtInput.Text)
            cboOdjel.DataSource = SelectResult("Select ID,Naziv from Odjeli order by Naziv", False, Nothing)
            cboOdjel.ValueMember = "ID"
            cboOdjel.DisplayMember = "Naziv"
            ' SelectedIndex = 0 throws on an empty lookup table. The Catch then shows the message,
            ' and every later setup step (other combos, EAN, sub-number and tab visibility) is
            ' skipped.
            cboOdjel.SelectedIndex = 0


            cboPDV.DataSource = SelectResult("Select ID,Naziv from PoreziPDV order by ID", False, Nothing)
            cboPDV.ValueMember = "ID"
            cboPDV.DisplayMember = "Naziv"
            cboPDV.SelectedIndex = 0

            ' cboPDV2 gets its own DataTable rather than sharing cboPDV's. With separate data
            ' sources the two combos keep separate positions and can show different rates.
            cboPDV2.DataSource = SelectResult("Select ID,Naziv from PoreziPDV order by ID", False, Nothing)
            cboPDV2.ValueMember = "ID"
            cboPDV2.DisplayMember = "Naziv"
            cboPDV2.SelectedIndex = 0

            cboPP.DataSource = SelectResult("Select PoreziPP.ID,PoreziPP.Naziv from PoreziPP order by ID", False, Nothing)
            cboPP.ValueMember = "ID"
            cboPP.DisplayMember = "Naziv"
            cboOdjel.SelectedIndex = 0

            cboJMJ.DataSource = SelectResult("Select IDJMJ,NazivJMJ from JMJ order by IDJMJ", False, Nothing)
            cboJMJ.ValueMember = "IDJMJ"
            cboJMJ.DisplayMember = "NazivJMJ"
            cboJMJ.SelectedIndex = 0
            ' GetSetting falls back to "0" when the setting is missing. With "1", manual EAN entry
            ' is switched off and btnNoviUnos_Click fills the code from ZadnjaSifra instead.
            If GetSetting(myEXEname, "Param", "AutoEAN", "0") = "1" Then
                txtEAN.Enabled = False
                btnEAN.Enabled = False
            Else
                txtEAN.Enabled = True
                btnEAN.Enabled = True
            End If
            cboPrinter.SelectedIndex = 0

            ' Podbroj KASE
            If mod_app_options.read_opt(1, 203, False) = "1" Then
                lbl_podbroj_kase.Visible = True
                txt_podbroj_kase.Visible = True
            Else
                lbl_podbroj_kase.Visible = False
                txt_podbroj_kase.Visible = False
            End If
            ' The tab is removed from the collection, not disposed. Its controls are still
            ' assigned by RowEnter even when the tab is hidden.
            If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "0" Then
                TabControl1.TabPages.Remove(Smartnet)
            End If

        Catch ex As Exception
            ' Any failing step ends here with a message box, and the steps after it do not run for
            ' this load.
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    Private Sub DataGridView1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        ' Everything reads the entered row; an error ends in the empty Catch and leaves the later
        ' fields showing the previous item. A grid refilled by NapuniGrid enters its first row
        ' before any row is selected; the item shown (just saved) then stays.
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Try
            ' Every later query in this handler keys on nudIDartikla.Value, so it must be set
            ' first. A NumericUpDown throws if the ID lies outside its Minimum and Maximum range,
            ' which ends in the outer Catch.
            nudIDartikla.Value = CType(DataGridView1.Rows(e.RowIndex).Cells("IDArtikla").Value, Decimal)
            txtNaziv.Text = DataGridView1.Rows(e.RowIndex).Cells("Naziv").Value
            txtNazivKasa.Text = DataGridView1.Rows(e.RowIndex).Cells("NazivKasa").Value
            txtStraniNaziv.Text = DataGridView1.Rows(e.RowIndex).Cells("StraniNaziv").Value
            cboOdjel.SelectedValue = DataGridView1.Rows(e.RowIndex).Cells("Odjel").Value
            cboPDV.SelectedValue = DataGridView1.Rows(e.RowIndex).Cells("Porez").Value
            cboPP.SelectedValue = DataGridView1.Rows(e.RowIndex).Cells("PP").Value
            cboPrinter.Text = DataGridView1.Rows(e.RowIndex).Cells("Printer").Value
            cboPDV2.SelectedValue = DataGridView1.Rows(e.RowIndex).Cells("Porez2").Value
            nudAmbalaza.Value = CType(DataGridView1.Rows(e.RowIndex).Cells("Ambalaza").Value, Decimal)
            chkSlike.Checked = DataGridView1.Rows(e.RowIndex).Cells("Slika").Value
            chkArtiklKaoPoruka.Checked = DataGridView1.Rows(e.RowIndex).Cells("PredefPoruka").Value
            cboJMJ.SelectedValue = DataGridView1.Rows(e.RowIndex).Cells("JMJ").Value
            chk_obavezna_registracija_medija.Checked = DataGridView1.Rows(e.RowIndex).Cells("obavezna_registracija_medija").Value
            ' A DBNull in vanjski_id cannot convert to Decimal. It throws, and every field from
            ' here on keeps the previous item's values.
            nud_vanjski_id.Value = DataGridView1.Rows(e.RowIndex).Cells("vanjski_id").Value
            ' Any value other than True, including False, selects the alternative button. The same
            ' holds for Aktivan below.
            If DataGridView1.Rows(e.RowIndex).Cells("Hrana").Value = True Then rbHrana.Checked = True Else rbPice.Checked = True

            If DataGridView1.Rows(e.RowIndex).Cells("Aktivan").Value = True Then rbAktivanDA.Checked = True Else rbAktivanNE.Checked = True

            If DataGridView1.Rows(e.RowIndex).Cells("Slika").Value = True Then
                chkSlike.Checked = True
                btnSlike.Visible = True
                picKasa.Image = Nothing
                ' The picture is read in a separate query on the shared connection and
                ' transaction. The inner Try means a NULL picture (DirectCast of DBNull to Byte()
                ' fails) or unreadable image data only leaves picKasa empty, and the handler
                ' continues.
                Dim query As New SqlCommand("select Picture from Artikli where ID= " & nudIDartikla.Value, myConnection, mTransaction)
                Try
                    picKasa.Image = Image.FromStream(New System.IO.MemoryStream(DirectCast(query.ExecuteScalar(), Byte())))
                Catch ex As Exception

                End Try
            Else
                chkSlike.Checked = False
                btnSlike.Visible = False
                picKasa.Image = Nothing
            End If

            ' Saving is enabled only for Vrsta 0, 1, 2 or 9. For any other value no radio button
            ' is changed, so the one from the previous item stays checked, and save is disabled.
            btnSpremi.Enabled = True
            If DataGridView1.Rows(e.RowIndex).Cells("Vrsta").Value = 0 Then
                rbProdajni.Checked = True
            ElseIf DataGridView1.Rows(e.RowIndex).Cells("Vrsta").Value = 1 Then
                rbUsluga.Checked = True
            ElseIf DataGridView1.Rows(e.RowIndex).Cells("Vrsta").Value = 2 Then
                rbSastojak.Checked = True
            ElseIf DataGridView1.Rows(e.RowIndex).Cells("Vrsta").Value = 9 Then
                rbTrgovacki.Checked = True
            Else
                btnSpremi.Enabled = False
            End If

            Dim dtOpcija As DataTable = Nothing
            ' Rows(0) assumes the item still exists in Artikli. An empty result throws, and the
            ' rest of the handler is skipped.
            dtOpcija = SelectResult("Select Opcija1,Opcija2,Opcija3,Opcija4,Opcija5,ObvezneOpcije,Orderman,MiniBar from Artikli where ID=" & DataGridView1.Rows(e.RowIndex).Cells("IDArtikla").Value, False, Nothing)
            mOpcijeArtikl(0) = dtOpcija.Rows(0)("Opcija1")
            mOpcijeArtikl(1) = dtOpcija.Rows(0)("Opcija2")
            mOpcijeArtikl(2) = dtOpcija.Rows(0)("Opcija3")
            mOpcijeArtikl(3) = dtOpcija.Rows(0)("Opcija4")
            mOpcijeArtikl(4) = dtOpcija.Rows(0)("Opcija5")
            ' The Boolean ObvezneOpcije is stored as 1 or 0, so slot 5 holds a number like the
            ' other slots.
            mOpcijeArtikl(5) = IIf(dtOpcija.Rows(0)("ObvezneOpcije") = True, 1, 0)
            chkOrderman.Checked = dtOpcija.Rows(0)("Orderman")
            chkMiniBar.Checked = dtOpcija.Rows(0)("MiniBar")

            dtOpcija = SelectResult("Select DozvoljenPopust,PolaPola,OtvoreniOpis,gantner_id, gantner_id_prekoracenja, gantner_postpaid, multiplikator_kolicine, gantner_min_kol, gantner_max_kol, dozvoljena_pansionska_prehrana from Artikli_Dodatno where IDArtikla=" & nudIDartikla.Value, False, Nothing)
            ' An Artikli_Dodatno row is optional. Without one, the flags default to off and both
            ' quantity limits to 1 rather than 0.
            If dtOpcija.Rows.Count = 0 Then
                chkDozvoljenPopust.Checked = False
                chkPolaPola.Checked = False
                chkOtvoreniOpis.Checked = False
                nud_gantner_id_artikla_prekoracenja.Value = 0
                nud_gantner_id.Value = 0
                chk_gantner_postpaid.Checked = False
                nud_multiplikator_kolicine.Value = 0
                gantner_min_kol.Value = 1
                gantner_max_kol.Value = 1
                chk_dozvoljena_pansionska_prehrana.Checked = False
            Else
                chkDozvoljenPopust.Checked = dtOpcija.Rows(0)("DozvoljenPopust")
                chkPolaPola.Checked = dtOpcija.Rows(0)("PolaPola")
                chkOtvoreniOpis.Checked = dtOpcija.Rows(0)("OtvoreniOpis")
                nud_gantner_id_artikla_prekoracenja.Value = dtOpcija.Rows(0)("gantner_id_prekoracenja")
                nud_gantner_id.Value = dtOpcija.Rows(0)("gantner_id")
                chk_gantner_postpaid.Checked = dtOpcija.Rows(0)("gantner_postpaid")
                nud_multiplikator_kolicine.Value = IIf(dtOpcija.Rows(0)("multiplikator_kolicine") = 0, 0, dtOpcija.Rows(0)("multiplikator_kolicine"))
                gantner_min_kol.Value = dtOpcija.Rows(0)("gantner_min_kol")
                gantner_max_kol.Value = dtOpcija.Rows(0)("gantner_max_kol")
                chk_dozvoljena_pansionska_prehrana.Checked = dtOpcija.Rows(0)("dozvoljena_pansionska_prehrana")
            End If

            ' If an item has several EAN rows, only the first one returned is shown.
            dtOpcija = SelectResult("Select EAN from EAN where IDArtikla=" & nudIDartikla.Value, False, Nothing)
            If dtOpcija.Rows.Count > 0 Then
                txtEAN.Text = dtOpcija.Rows(0)("EAN")
            Else
                txtEAN.Clear()
            End If

            ' 0 + string makes VB convert the setting to a number, so a setting of "3" gives 3. A
            ' non-numeric setting throws and ends in the outer Catch. Prices come only from the
            ' row for this location and register, and no such row means all prices 0 and open
            ' price off.
            dtOpcija = SelectResult("Select MPC1, MPC3, MPC4, MPC5, OtvorenaCijena from Cjenik where IDArtikla=" & nudIDartikla.Value & " and MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & "And Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)

            If dtOpcija.Rows.Count = 0 Then
                nudCijena.Value = 0
                nudMPC3.Value = 0
                nudMPC4.Value = 0
                nudMPC5.Value = 0
                chkOtvorenaCijena.Checked = False
            Else
                nudCijena.Value = dtOpcija.Rows(0)("MPC1")
                nudMPC3.Value = dtOpcija.Rows(0)("MPC3")
                nudMPC4.Value = dtOpcija.Rows(0)("MPC4")
                nudMPC5.Value = dtOpcija.Rows(0)("MPC5")
                chkOtvorenaCijena.Checked = dtOpcija.Rows(0)("OtvorenaCijena")

            End If

            ' This query uses myMT and myKasa rather than re-reading the settings. The sub-numbers
            ' are joined with commas: rows 4 and 7 give "4,7", and no rows give an empty box.
            dtOpcija = SelectResult("select * from cjenik_podbroj where mt=" & myMT & " and kasa=" & myKasa & " and idartikla=" & nudIDartikla.Value, False, Nothing)
            Dim ss As String = ""
            For i As Integer = 0 To dtOpcija.Rows.Count - 1
                If i = 0 Then
                    ss = dtOpcija.Rows(i)("podbroj")
                Else
                    ss = ss & "," & dtOpcija.Rows(i)("podbroj")
                End If
            Next
            txt_podbroj_kase.Text = ss
            dtOpcija = Nothing
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The Escape key also lands here, so leaving always reopens frmOstaleFunkcije before this form
    ''' closes.
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        My.Forms.frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' After Prazni, when AutoEAN is "1", the EAN box (disabled for typing at load) gets its value
    ''' from ZadnjaSifra. Otherwise it is left to the user.
    ''' </summary>
    Private Sub btnNoviUnos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Prazni()
        If GetSetting(myEXEname, "Param", "AutoEAN", "0") = "1" Then txtEAN.Text = ZadnjaSifra()
    End Sub

End Class
