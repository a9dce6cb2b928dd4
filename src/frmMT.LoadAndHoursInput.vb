' Loads one record of the MT table, selected by myMT, from SQL Server into the form's controls,
' and lets the user set the opening and closing times for each weekday through a numeric input
' dialog. frmMT_Load first applies the colour scheme from the NacinRada registry setting and sets
' the visibility of the fiscal-send button. It then requires SmartPOS.tom next to the executable,
' builds the connection string from decrypted settings, reads the row into a DataTable and copies
' its columns into the controls. Button13 to Button26 each overwrite one day's From or To picker
' with today's date plus the time the user enters, and several inputs advance focus on Enter.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmMT
    Inherits System.Windows.Forms.Form

#Region "Pomocne funkcije"

    ''' <summary>
    ''' Sending a Tab keystroke moves focus to the next control in tab order, so Enter works like
    ''' Tab while filling in the fields; the other KeyDown handlers below do the same.
    ''' </summary>
    Private Sub txtGrad_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtGrad.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtGrad_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtGrad.TextChanged

    End Sub

    Private Sub txtOpcina_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOpcina.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOpcina_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOpcina.TextChanged

    End Sub

    Private Sub txtDrzava_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDrzava.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtDrzava_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDrzava.TextChanged

    End Sub

    Private Sub txtTel1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTel1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtTel1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTel1.TextChanged

    End Sub

    Private Sub txtTel2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTel2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtTel2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTel2.TextChanged

    End Sub

    Private Sub txtFax_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtFax_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFax.TextChanged

    End Sub

    Private Sub cboVrsta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboVrsta.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboVrsta_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboVrsta.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The NumericUpDown gets the same Enter-to-Tab handling as the text boxes.
    ''' </summary>
    Private Sub nudIDMTVanjski_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles nudIDMTVanjski.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudIDMTVanjski_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudIDMTVanjski.ValueChanged

    End Sub

#End Region

#Region "Izrada"

    Private Sub frmMT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' NacinRada "0" gives the alternate colour scheme; a missing setting defaults to "1" and
        ' leaves the designer colours.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Only top-level Labels, Buttons and CheckBoxes are recoloured, plus every direct
            ' child of a top-level GroupBox whatever its type; controls nested deeper, or inside
            ' other containers, keep their colours.
            For Each ctrl In Me.Controls
                If TypeOf ctrl Is Label Or TypeOf ctrl Is Button Or TypeOf ctrl Is CheckBox Then
                    ctrl.forecolor = Color.MidnightBlue
                ElseIf TypeOf ctrl Is GroupBox Then
                    For Each ctrl1 In ctrl.controls
                        ctrl1.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
        End If

        ' On the first run (Tag "PRVO_POKRETANJE") the send button is always hidden; otherwise it
        ' is shown only when myFiskalizirano is True.
        If Me.Tag = "PRVO_POKRETANJE" Then
            btnSaljiRadnoVrijeme.Visible = False
        Else
            btnSaljiRadnoVrijeme.Visible = myFiskalizirano
        End If
        chkZatvoriPP.Visible = False

        If gbOsnPodaci.Enabled = False Then
            chkZatvoriPP.Visible = False
        End If


        ' Application.Exit returns to the caller instead of stopping this method, so Exit Sub is
        ' what keeps the rest of Load from running, including the file read below that would fail
        ' on the missing file.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\SmartPOS.tom") = False Then
            moj_msgbox(My.Resources.NEDOSTAJE_SmartPOS_tom, "MT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If
        Dim Conn As String = ""
        ' The connection and command are created with an empty connection string; the real one is
        ' assigned just before the connection is opened.
        Dim cn As New SqlConnection(Conn)
        Dim cmd As New SqlCommand("", cn)

        Dim Retci(4) As String
        Dim sr As New StreamReader(Application.StartupPath & "\SmartPOS.tom")
        Retci = Split(sr.ReadLine, "@")
        Conn = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;" & _
        "User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"

        sr.Close()

        cn.ConnectionString = Conn

        ' Set before the query, so the form shows the requested id even when no matching row
        ' exists.
        Me.nudID.Value = myMT

        ' The registry string is converted implicitly to an index; with the default "1" the second
        ' item is selected, and a non-numeric value raises an exception.
        Me.cboNacinRada.SelectedIndex = GetSetting(myEXEname, "Param", "NacinRada", "1")


        If cn.State = ConnectionState.Closed Then cn.Open()
        Dim dtMT As New DataTable
        Dim SQL As String = ""

        ' Only the first row of the result is used below.
        SQL = "Select * from MT where MT=" & myMT
        cmd.CommandText = SQL
        ' Applies to this query only, while the connection string allows 100 seconds for opening
        ' the connection.
        cmd.CommandTimeout = 30
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        dtMT.Load(dr)
        dr.Close()
        dr = Nothing
        ' The command is disposed and the connection closed as soon as the rows are in dtMT, so
        ' everything below works on the in-memory table.
        cmd.Dispose()
        cmd = Nothing
        If cn.State = ConnectionState.Open Then cn.Close()
        ' With no matching row every field keeps its designer default, and only nudID shows myMT.
        If dtMT.Rows.Count > 0 Then
            ' NULL in the name, address, town, country, phone and fax columns, PTT or Vrsta reads as
            ' empty; the other columns are converted implicitly. A number outside a NumericUpDown's
            ' Minimum/Maximum raises ArgumentOutOfRangeException and the remaining fields are left
            ' unfilled.
            Me.nudID.Value = dtMT.Rows(0)("MT")
            Me.txtNaziv.Text = "" & dtMT.Rows(0)("NazivMT")
            Me.nudIDMTVanjski.Value = dtMT.Rows(0)("IDMTVanjski")
            Me.txtAdresa.Text = "" & dtMT.Rows(0)("Adresa")
            ' Val takes the leading number of the text, so "10000 Zagreb" gives 10000, and an
            ' empty value or NULL gives 0.
            Me.nudPTT.Value = Val("" & dtMT.Rows(0)("PTT"))
            Me.txtGrad.Text = "" & dtMT.Rows(0)("Grad")
            Me.txtDrzava.Text = "" & dtMT.Rows(0)("Drzava")
            Me.txtTel1.Text = "" & dtMT.Rows(0)("Tel1")
            Me.txtTel2.Text = "" & dtMT.Rows(0)("Tel2")
            Me.txtFax.Text = "" & dtMT.Rows(0)("Fax")
            ' Vrsta is 1-based in the table and the combo index is 0-based. For example, Vrsta 3
            ' selects index 2, and Vrsta 0 or NULL gives -1, which clears the selection.
            Me.cboVrsta.SelectedIndex = Val("" & dtMT.Rows(0)("Vrsta")) - 1
            ' From here on the columns are assigned without the "" & prefix, so a NULL in any of
            ' them cannot be converted and raises an exception, leaving the later fields unfilled.
            Me.txtKucniBroj.Text = dtMT.Rows(0)("KucniBroj")
            Me.txtDodatakKucnomBroju.Text = dtMT.Rows(0)("DodatakKucniBroj")
            Me.txtOpcina.Text = dtMT.Rows(0)("Opcina")

            ' Each picker receives the full stored DateTime, date part included; a value outside
            ' the picker's MinDate/MaxDate raises an exception.
            Me.dtpPonOd.Value = dtMT.Rows(0)("PonOd")
            Me.dtpUtoOd.Value = dtMT.Rows(0)("UtoOd")
            Me.dtpSriOd.Value = dtMT.Rows(0)("SriOd")
            Me.dtpCetOd.Value = dtMT.Rows(0)("CetOd")
            Me.dtpPetOd.Value = dtMT.Rows(0)("PetOd")
            Me.dtpSubOd.Value = dtMT.Rows(0)("SubOd")
            Me.dtpNedOd.Value = dtMT.Rows(0)("NedOd")
            Me.dtpPonDo.Value = dtMT.Rows(0)("PonDo")
            Me.dtpUtoDo.Value = dtMT.Rows(0)("UtoDo")
            Me.dtpSriDo.Value = dtMT.Rows(0)("SriDo")
            Me.dtpCetDo.Value = dtMT.Rows(0)("CetDo")
            Me.dtpPetDo.Value = dtMT.Rows(0)("PetDo")
            Me.dtpSubDo.Value = dtMT.Rows(0)("SubDo")
            Me.dtpNedDo.Value = dtMT.Rows(0)("NedDo")

            ' The column value is converted implicitly to Boolean.
            Me.chkOstaliTipovi.Checked = dtMT.Rows(0)("OstaliTipovi")
            Me.txtOpisRadnoVrijeme.Text = dtMT.Rows(0)("OpisRadnoVrijeme")
            Me.txtFiskalnaOznaka.Text = dtMT.Rows(0)("MTFiskalnaOznaka")
            Me.txtkatOpcina.Text = dtMT.Rows(0)("BrojKatOpcine")
            Me.txtCestica.Text = dtMT.Rows(0)("BrojCestice")
            Me.txtPodCestica.Text = dtMT.Rows(0)("BrojPodCestice")
            Me.txtPokretna.Text = dtMT.Rows(0)("TipPokretne")

        End If

        ' Only Drzava "2" shows pnlSLO; any other value, including the default "0", hides it.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            pnlSLO.Visible = True
        Else
            pnlSLO.Visible = False
        End If
        ' Reset to the current date and time on every load and not read from the MT row.
        dtpDatumPrimjene.Value = Date.Now()

    End Sub

#End Region

    ''' <summary>
    ''' Button13 to Button19 set the From time for Monday to Sunday, and Button20 to Button26 set
    ''' the To time in the same day order.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The prompt labelled with the day's resource text returns a number, IzrSat turns it into
        ' text, and that text is appended to today's date; the combined string is then converted
        ' implicitly to a Date using the current culture, so the picker keeps only the entered
        ' time on today's date, and text that cannot be parsed raises an exception.
        dtpPonOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PON_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Same pattern as Monday, for Tuesday's opening time.
        dtpUtoOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.UTO_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        dtpSriOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SRI_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' The resource name uses the letter Č exactly as it is spelled in the resources.
        dtpCetOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.ČET_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        dtpPetOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PET_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        dtpSubOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SUB_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' Sunday's From value is the last of the seven opening times.
        dtpNedOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.NED_OD, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' The To buttons mirror the From buttons and write to the Do pickers with the same
        ' date-plus-entered-time rule.
        dtpPonDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PON_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        dtpUtoDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.UTO_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        dtpSriDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SRI_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Thursday's closing time uses the Č resource name, like its opening counterpart.
        dtpCetDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.ČET_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        dtpPetDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PET_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        dtpSubDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SUB_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' Sunday's closing time; any To time set here can be earlier than its From time, since
        ' none of these handlers compares the two.
        dtpNedDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.NED_DO, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

End Class
