''' <summary>
''' Program set-up for the administrator: the main "Param" settings of this computer, every
''' stored "Param" setting (new rows add settings) and the program options of this till in
''' app_opcije (read by read_opt). On a database without operators SPREMI goes on to the
''' first-run steps (frmOperatori with Tag "PRVO_POKRETANJE", then frmMT, frmMT_Kasa and
''' frm_setup_cloud).
''' </summary>
Public Class frmSetup

    ''' <summary>
    ''' Every value under the "Param" section as Kljuc/Vrijednost rows; after AcceptChanges only
    ''' rows edited or added in the grid are Added or Modified, and btnSpremi writes back only
    ''' those.
    ''' </summary>
    Private dtParametri As DataTable
    ''' <summary>
    ''' The app_opcije rows of the till given by the saved MT, BrKase and PodBrKase; each row's
    ''' state after loading decides whether saving inserts it or updates it.
    ''' </summary>
    Private dtOpcije As DataTable

    ''' <summary>
    ''' The combo lists are filled and the country list is bound before UcitajOsnovno, because it
    ''' selects entries in them by index and by value.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The colours follow the saved mode, not the combo, so choosing another mode changes them
        ' only when the form is next opened.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each tp As TabPage In tcPostavke.TabPages
                tp.BackColor = Color.LightSteelBlue
                For Each ctl As Control In tp.Controls
                    ' Only labels and check boxes placed directly on a tab page are recoloured;
                    ' controls inside nested containers keep their colours.
                    If TypeOf ctl Is Label Or TypeOf ctl Is CheckBox Then ctl.ForeColor = Color.MidnightBlue
                Next
            Next
            btnSpremi.BackColor = Color.LightSteelBlue
            btnSpremi.ForeColor = Color.MidnightBlue
            btnOdustani.BackColor = Color.LightSteelBlue
            btnOdustani.ForeColor = Color.MidnightBlue
        End If

        cboNacinRada.Items.Clear()
        ' The list position is what gets saved as NacinRada, so "0 - Trgovina" at index 0 stores
        ' "0"; the order of the items must not change.
        cboNacinRada.Items.AddRange(New Object() {"0 - Trgovina", "1 - Ugostiteljstvo (touch)", "2 - Ugostiteljstvo (tipkovnica)"})
        cboFiskalniPrinter.Items.Clear()
        ' As with NacinRada, the index is saved as FiskalniPrinter, so the eight entries give 0 to
        ' 7, the range UcitajOsnovno clamps to.
        cboFiskalniPrinter.Items.AddRange(New Object() {"0 - Schalter SP-300 / Custom", "1 - Elmicro FP-10 / Eltrade", "2 - Sam4s / Tring", "3 - Tremol / Daruma / Tring ZFP",
                                                       "4 - Elmicro FP-F5D", "5 - Tring XML", "6 - WWS", "7 - Suprema"})
        cboPOSPrinter.Items.Clear()
        For Each prn As String In Printing.PrinterSettings.InstalledPrinters
            cboPOSPrinter.Items.Add(prn)
        Next
        ' If the query returns Nothing the combo stays unbound, so UcitajOsnovno skips the country
        ' and btnSpremi does not save Drzava.
        Dim dtDrzave As DataTable = SelectResult("Select ID, Drzava from Drzave order by ID", False, Nothing)
        If dtDrzave IsNot Nothing Then
            cboDrzava.DisplayMember = "Drzava"
            cboDrzava.ValueMember = "ID"
            cboDrzava.DataSource = dtDrzave
        End If

        UcitajOsnovno()
        UcitajParametre()
        UcitajOpcije()
    End Sub

    Private Sub frmSetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Esc takes the same path as Odustani and reopens the previous screen.
        If e.KeyCode = Keys.Escape Then btnOdustani_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reads from the per-user VB settings store and returns the default when the key is absent.
    ''' </summary>
    Private Function Param(ByVal kljuc As String, ByVal pretpostavljeno As String) As String
        Return GetSetting(myEXEname, "Param", kljuc, pretpostavljeno)
    End Function

    Private Sub UcitajOsnovno()
        ' Val turns non-numeric text into 0, and a NumericUpDown throws when given a value outside
        ' its Minimum and Maximum.
        nudMT.Value = Val(Param("MT", "0"))
        nudBrKase.Value = Val(Param("BrKase", "0"))
        nudPodBrKase.Value = Val(Param("PodBrKase", "1"))
        nudDefStol.Value = Val(Param("DefStol", "999"))
        ' A saved "5" selects index 2 and "-1" selects index 0, so the SelectedIndex assignment
        ' cannot go out of range.
        cboNacinRada.SelectedIndex = Math.Min(2, Math.Max(0, CInt(Val(Param("NacinRada", "1")))))
        cboFiskalniPrinter.SelectedIndex = Math.Min(7, Math.Max(0, CInt(Val(Param("FiskalniPrinter", "0")))))
        If cboDrzava.DataSource IsNot Nothing Then cboDrzava.SelectedValue = CInt(Val(Param("Drzava", "0")))
        txtPathFiskalniPrinter.Text = Param("PathFiskalniPrinter", "C:\T1994")
        cboPOSPrinter.Text = Param("POSPrinter", "")
        ' A box is checked only when the stored text is exactly "1"; any other text shows as
        ' unchecked and is saved back as "0".
        chkFiskalnaBlagajna.Checked = Param("FiskalnaBlagajna", "0") = "1"
        chkRacuniRAWIspis.Checked = Param("RacuniRAWIspis", "1") = "1"
        chkOtvaranjeLadiceNakonIspisa.Checked = Param("OtvaranjeLadiceNakonIspisa", "1") = "1"
        chkBezStolova.Checked = Param("BezStolova", "0") = "1"
        chkDostava.Checked = Param("Dostava", "0") = "1"
        chkGrafickiPrikazStolova.Checked = Param("GrafickiPrikazStolova", "0") = "1"
    End Sub

    ''' <summary>
    ''' The table is rebuilt on each call, so reloading after a save discards the grid's row states
    ''' and starts clean.
    ''' </summary>
    Private Sub UcitajParametre()
        dtParametri = New DataTable("Parametri")
        dtParametri.Columns.Add("Kljuc", GetType(String))
        dtParametri.Columns.Add("Vrijednost", GetType(String))
        ' GetAllSettings returns Nothing when the section holds no keys; otherwise each array row
        ' is (name, value).
        Dim svi(,) As String = GetAllSettings(myEXEname, "Param")
        If svi IsNot Nothing Then
            For i As Integer = 0 To svi.GetUpperBound(0)
                dtParametri.Rows.Add(svi(i, 0), svi(i, 1))
            Next
        End If
        ' The sort affects only the view the grid shows; the table keeps the order GetAllSettings
        ' returned.
        dtParametri.DefaultView.Sort = "Kljuc"
        dtParametri.AcceptChanges()
        dgvParametri.DataSource = dtParametri
    End Sub

    ''' <summary>
    ''' The till key comes from the saved Param values, not from the fields on screen, and the
    ''' command runs under mTransaction.
    ''' </summary>
    Private Function KomandaOpcije(ByVal sql As String) As SqlClient.SqlCommand
        Dim cmd As New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@MT", CInt(Val(Param("MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(Param("BrKase", "0"))))
        cmd.Parameters.AddWithValue("@Podbr", CInt(Val(Param("PodBrKase", "1"))))
        Return cmd
    End Function

    ''' <summary>
    ''' When the load fails, the warning is shown and the grid is still bound to the new empty
    ''' table, so rows from an earlier load disappear.
    ''' </summary>
    Private Sub UcitajOpcije()
        dtOpcije = New DataTable("Opcije")
        Try
            Dim da As New SqlClient.SqlDataAdapter(KomandaOpcije("Select Aplikacija, BrOpcije, Naziv, Opcija from app_opcije where MT=@MT and Kasa=@Kasa and Podbr=@Podbr order by Aplikacija, BrOpcije"))
            da.Fill(dtOpcije)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Opcije programa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
        dtOpcije.AcceptChanges()
        dgvOpcije.DataSource = dtOpcije
    End Sub

    Private Sub dgvParametri_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvParametri.DataBindingComplete
        ' A stored setting keeps its name; only new rows take one.
        For Each r As DataGridViewRow In dgvParametri.Rows
            If Not r.IsNewRow Then r.Cells("Kljuc").ReadOnly = True
        Next
    End Sub

    Private Sub dgvOpcije_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOpcije.DataBindingComplete
        ' An existing option keeps its key (Aplikacija, BrOpcije).
        For Each r As DataGridViewRow In dgvOpcije.Rows
            If Not r.IsNewRow Then
                r.Cells("Aplikacija").ReadOnly = True
                r.Cells("BrOpcije").ReadOnly = True
            End If
        Next
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        If moj_msgbox(My.Resources.Jeste_li_sigurni, "Postavke programa", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        ' Committing the open cell edits first makes the last typed value reach the DataTable, so
        ' its RowState counts that edit.
        dgvParametri.EndEdit()
        dgvOpcije.EndEdit()
        Me.Validate()

        ' Changed rows of the full list go first, so the fields of the first tab win for their keys.
        For Each r As DataRow In dtParametri.Rows
            If r.RowState = DataRowState.Added Or r.RowState = DataRowState.Modified Then
                If Trim("" & r("Kljuc").ToString) <> "" Then SaveSetting(myEXEname, "Param", Trim(r("Kljuc").ToString), "" & r("Vrijednost").ToString)
            End If
        Next

        ' These run after the grid rows and overwrite any of the same keys. KomandaOpcije reads
        ' them back below, so the options are written to the till as just entered.
        SaveSetting(myEXEname, "Param", "MT", CInt(nudMT.Value).ToString)
        SaveSetting(myEXEname, "Param", "BrKase", CInt(nudBrKase.Value).ToString)
        SaveSetting(myEXEname, "Param", "PodBrKase", CInt(nudPodBrKase.Value).ToString)
        SaveSetting(myEXEname, "Param", "DefStol", CInt(nudDefStol.Value).ToString)
        ' When nothing is selected (index -1), the stored value is left unchanged.
        If cboNacinRada.SelectedIndex >= 0 Then SaveSetting(myEXEname, "Param", "NacinRada", cboNacinRada.SelectedIndex.ToString)
        If cboFiskalniPrinter.SelectedIndex >= 0 Then SaveSetting(myEXEname, "Param", "FiskalniPrinter", cboFiskalniPrinter.SelectedIndex.ToString)
        If cboDrzava.SelectedValue IsNot Nothing Then SaveSetting(myEXEname, "Param", "Drzava", cboDrzava.SelectedValue.ToString)
        SaveSetting(myEXEname, "Param", "PathFiskalniPrinter", txtPathFiskalniPrinter.Text)
        SaveSetting(myEXEname, "Param", "POSPrinter", cboPOSPrinter.Text)
        SaveSetting(myEXEname, "Param", "FiskalnaBlagajna", IIf(chkFiskalnaBlagajna.Checked, "1", "0"))
        SaveSetting(myEXEname, "Param", "RacuniRAWIspis", IIf(chkRacuniRAWIspis.Checked, "1", "0"))
        SaveSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", IIf(chkOtvaranjeLadiceNakonIspisa.Checked, "1", "0"))
        SaveSetting(myEXEname, "Param", "BezStolova", IIf(chkBezStolova.Checked, "1", "0"))
        SaveSetting(myEXEname, "Param", "Dostava", IIf(chkDostava.Checked, "1", "0"))
        SaveSetting(myEXEname, "Param", "GrafickiPrikazStolova", IIf(chkGrafickiPrikazStolova.Checked, "1", "0"))

        ' Options belong to the till as now set (MT, BrKase, PodBrKase).
        Try
            For Each r As DataRow In dtOpcije.Rows
                ' An added row is written as delete-then-insert, so a key that already exists for
                ' this till is replaced instead of duplicated. Rows without Aplikacija or BrOpcije
                ' are passed over.
                If r.RowState = DataRowState.Added Then
                    If IsDBNull(r("Aplikacija")) Or IsDBNull(r("BrOpcije")) Then Continue For
                    Dim cmd As SqlClient.SqlCommand = KomandaOpcije("DELETE FROM app_opcije WHERE Aplikacija=@Aplikacija and MT=@MT and Kasa=@Kasa and Podbr=@Podbr and BrOpcije=@BrOpcije; " &
                                                                    "INSERT INTO app_opcije (Aplikacija, MT, Kasa, Podbr, BrOpcije, Naziv, Opcija) VALUES (@Aplikacija, @MT, @Kasa, @Podbr, @BrOpcije, @Naziv, @Opcija)")
                    cmd.Parameters.AddWithValue("@Aplikacija", r("Aplikacija"))
                    cmd.Parameters.AddWithValue("@BrOpcije", r("BrOpcije"))
                    ' A missing name is stored as "--no name--" and a missing option value as "0".
                    cmd.Parameters.AddWithValue("@Naziv", IIf(IsDBNull(r("Naziv")), "--no name--", r("Naziv")))
                    cmd.Parameters.AddWithValue("@Opcija", IIf(IsDBNull(r("Opcija")), "0", r("Opcija")))
                    cmd.ExecuteNonQuery()
                ElseIf r.RowState = DataRowState.Modified Then
                    ' The key cells are read-only for loaded rows, so the WHERE clause finds the
                    ' row that was loaded, unless MT, BrKase or PodBrKase changed in this same
                    ' save. Then it targets the new till and updates only a row with the same key
                    ' there.
                    Dim cmd As SqlClient.SqlCommand = KomandaOpcije("UPDATE app_opcije SET Naziv=@Naziv, Opcija=@Opcija WHERE Aplikacija=@Aplikacija and MT=@MT and Kasa=@Kasa and Podbr=@Podbr and BrOpcije=@BrOpcije")
                    cmd.Parameters.AddWithValue("@Aplikacija", r("Aplikacija"))
                    cmd.Parameters.AddWithValue("@BrOpcije", r("BrOpcije"))
                    cmd.Parameters.AddWithValue("@Naziv", IIf(IsDBNull(r("Naziv")), "--no name--", r("Naziv")))
                    cmd.Parameters.AddWithValue("@Opcija", IIf(IsDBNull(r("Opcija")), "0", r("Opcija")))
                    cmd.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            ' The loop stops at the first failing row, after earlier rows and all Param settings
            ' have already been written. Exiting skips the success message and the reload, so the
            ' grids keep the edits.
            moj_msgbox(ex.Message, "Opcije programa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        Poruka(My.Resources.OSNOVNE_POSTAVKE_USPJEŠNO_SPRE)

        ' A database without operators continues with the first-run steps.
        Dim dt As DataTable = SelectResult("Select count(*) as Br from Operateri where isnull(AD,0) = 0", False, Nothing)
        ' The count covers operators whose AD is null or 0. If the query returns Nothing or no
        ' row, the form stays open and reloads.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("Br") = 0 Then
            ' The Tag marks this as the first run for frmOperatori, and this form closes once that
            ' one is shown.
            frmOperatori.Tag = "PRVO_POKRETANJE"
            frmOperatori.Show()
            Me.Close()
            Exit Sub
        End If
        ' Reloading marks everything unchanged, so the next save writes only new edits, and the
        ' options grid then shows the till that was just saved.
        UcitajParametre()
        UcitajOpcije()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Retail mode came from the login form, the other modes from frmOstaleFunkcije.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmLogin.Show() Else frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

End Class
