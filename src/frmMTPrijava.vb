' Shows a modal form for entering or editing one row of the MT table in SQL Server. Load builds a
' connection string from four settings passed through Decrypt, reads the row whose MT equals myMT
' and copies its columns into the controls. A caller runs PrijavaMT, which opens the form with
' ShowDialog; the buttons beside the fields fill them from frmTipkovnica.ABC or frmKolicina.Num,
' and btnPrijaviMT closes the form only once a name and an address are entered. The mbCancel field
' carries that outcome back to PrijavaMT, which asks for confirmation, then inserts or updates the
' row keyed by nudID and saves that number as the MT setting.
Imports System.Data.SqlClient
Public Class frmMTPrijava
    Private mIDDistributera As Long
    Private mIDKorisnika As Long
    Private mmApp As Integer
    ''' <summary>
    ''' PrijavaMT sets this to True before each ShowDialog, so an earlier accepted dialog cannot
    ''' carry over into a later call; only btnPrijaviMT_Click sets it to False.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Returns True only after the INSERT or UPDATE ran and MT was saved in the settings; a cancel,
    ''' a No answer or an error all give False.
    ''' </summary>
    Public Function PrijavaMT() As Boolean
        ' An exception raised while the dialog is shown is caught here, and the call ends with
        ' False.
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            Return False
        End Try
        ' mbCancel is only False after btnPrijaviMT was pressed with a name and an address, so any
        ' other way of closing the dialog skips the save.
        If Not mbCancel Then
            Try
                If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.POTVRDA_FISKALIZACIJE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.No Then
                    Return Nothing
                End If
                ' Application.Exit only asks the message loops to end, so the call returns False
                ' right after it.
                If Not My.Computer.FileSystem.FileExists(myEXEname & ".tom") Then
                    moj_msgbox(My.Resources.NEDOSTAJE_SmartPOS_tom, My.Resources.MT)
                    Application.Exit()
                    Return False
                End If

                ' The SqlConnection is created with an empty string and gets its real connection
                ' string further down, before Open is called.
                Dim strCon As String = ""
                Dim conSQL As New SqlConnection(strCon)
                Dim cmdSQL As New SqlCommand("", conSQL)
                Dim strConStampa() As String
                ' Split below returns a new array that replaces this one, so the number of parts
                ' follows the line read, not the bound of 4 given here.
                ReDim strConStampa(4)

                Dim myStream As IO.StreamReader
                ' This reads the same myEXEname & ".tom" file that the check above looks for.
                myStream = New IO.StreamReader(myEXEname & ".tom")
                ' Only the first line of the file is read, and it is cut at every "@".
                strConStampa = Split(myStream.ReadLine(), "@")

                ' Connect Timeout is the number of seconds allowed for opening the connection;
                ' each command gets its own 30-second CommandTimeout below.
                strCon = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"

                myStream.Close()
                conSQL.ConnectionString = strCon
                If conSQL.State = ConnectionState.Closed Then conSQL.Open()
                Dim dtbSQL As New DataTable
                Dim strSQL As String = ""
                ' The Finally block disposes the command and connection whether or not the SQL
                ' succeeds. An SQL error still reaches the outer Catch, which shows ex.Message and
                ' returns False, so SaveSetting is skipped when the write fails.
                Try
                ' The lookup uses the current nudID value, not myMT. If the operator changed the
                ' number, the form therefore inserts a new row for it or overwrites an existing
                ' one, instead of updating the row that Load showed.
                strSQL = "Select * from MT where MT=" & nudID.Value
                cmdSQL.CommandText = strSQL
                cmdSQL.CommandTimeout = 30
                Dim DataReader As SqlDataReader = cmdSQL.ExecuteReader()
                dtbSQL.Load(DataReader)
                DataReader.Close()
                DataReader = Nothing
                ' The twelve parameters are added once to the same command object that ran the
                ' SELECT. Because the INSERT and the UPDATE only change CommandText on cmdSQL,
                ' both find all twelve placeholders already bound. The SELECT has no placeholders,
                ' so adding the parameters after it does no harm.
                cmdSQL.Parameters.AddWithValue("@NazivMT", txtNaziv.Text)
                ' My.User.Name supplies the user written to UserOrg on insert and to UserLast on
                ' update.
                cmdSQL.Parameters.AddWithValue("@UserName", My.User.Name)
                cmdSQL.Parameters.AddWithValue("@Adresa", txtAdresa.Text)
                cmdSQL.Parameters.AddWithValue("@Grad", txtGrad.Text)
                cmdSQL.Parameters.AddWithValue("@Drzava", txtDrzava.Text)
                cmdSQL.Parameters.AddWithValue("@Tel1", txtTel1.Text)
                cmdSQL.Parameters.AddWithValue("@Tel2", txtTel2.Text)
                cmdSQL.Parameters.AddWithValue("@Fax", txtFax.Text)
                cmdSQL.Parameters.AddWithValue("@KucniBroj", txtKucniBroj.Text)
                cmdSQL.Parameters.AddWithValue("@DodatakKucniBroj", txtDodatakKucnomBroju.Text)
                cmdSQL.Parameters.AddWithValue("@Opcina", txtOpcina.Text)
                cmdSQL.Parameters.AddWithValue("@OpisRadnoVrijeme", txtOpisRadnoVrijeme.Text)
                ' No row for this MT gives an INSERT, which fills UserOrg and DatumOrg. An
                ' existing row gives an UPDATE, which writes UserLast and DatumLast and leaves the
                ' creation columns as they were.
                If dtbSQL.Rows.Count = 0 Then
                    ' Numbers, dates and the checkbox are put straight into the SQL text, and the
                    ' typed text goes through parameters. Vrsta is stored as SelectedIndex + 1:
                    ' the second list item (index 1) becomes 2, and no selection (-1) becomes 0.
                    ' Each time picker's full date and time is written as 'yyyy-MM-dd HH:mm:ss',
                    ' and OstaliTipovi is written as 1 when the box is checked and 0 when it is
                    ' not.
                    strSQL = " INSERT INTO MT ( MT,NazivMT,IDMTVanjski,UserOrg,DatumOrg,Adresa,PTT,Grad,Drzava,Tel1,Tel2,Fax,Vrsta, PonOd,UtoOd,SriOd,CetOd,PetOd,SubOd,NedOd,PonDo,UtoDo,SriDo,CetDo,PetDo,SubDo,NedDo,KucniBroj,DodatakKucniBroj,Opcina,OstaliTipovi,OpisRadnoVrijeme) " & _
                    " VALUES ( " & nudID.Value & ",@NazivMT," & nudIDMTVanjski.Value & ",@UserName,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@Adresa," & nudPTT.Value & ",@Grad,@Drzava,@Tel1,@Tel2,@Fax," & cboVrsta.SelectedIndex + 1 & ",'" & Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "',@KucniBroj,@DodatakKucniBroj,@Opcina," & IIf(chkOstaliTipovi.Checked, 1, 0) & ",@OpisRadnoVrijeme)"
                    cmdSQL.CommandText = strSQL
                    cmdSQL.ExecuteNonQuery()
                Else
                    ' The UPDATE sets the same columns as the INSERT, except that it writes
                    ' UserLast and DatumLast instead of UserOrg and DatumOrg, and it matches the
                    ' row by nudID in the WHERE clause.
                    strSQL = " UPDATE MT " & _
                          " SET NazivMT = @NazivMT," & _
                          " IDMTVanjski = " & nudIDMTVanjski.Value & "," & _
                          " UserLast = @UserName," & _
                          " DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " Adresa = @Adresa," & _
                         " PTT = " & nudPTT.Value & "," & _
                         " Grad = @Grad," & _
                         " Drzava = @Drzava," & _
                         " Tel1 = @Tel1," & _
                         " Tel2 = @Tel2," & _
                         " Fax = @Fax," & _
                         " Vrsta = " & cboVrsta.SelectedIndex + 1 & "," & _
                         " PonOd = '" & Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " UtoOd = '" & Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " SriOd = '" & Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " CetOd = '" & Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " PetOd = '" & Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " SubOd = '" & Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " NedOd = '" & Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " PonDo = '" & Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " UtoDo = '" & Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " SriDo = '" & Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " CetDo = '" & Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " PetDo = '" & Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " SubDo = '" & Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " NedDo = '" & Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                         " KucniBroj = @KucniBroj," & _
                         " DodatakKucniBroj = @DodatakKucniBroj," & _
                         " Opcina = @Opcina," & _
                         " OstaliTipovi = " & IIf(chkOstaliTipovi.Checked, 1, 0) & "," & _
                         " OpisRadnoVrijeme=@OpisRadnoVrijeme" & _
                         " where MT = " & nudID.Value
                    cmdSQL.CommandText = strSQL
                    cmdSQL.ExecuteNonQuery()
                End If
                If conSQL.State = ConnectionState.Open Then conSQL.Close()
                Finally
                    cmdSQL.Dispose()
                    conSQL.Dispose()
                End Try
                ' The MT value is stored with SaveSetting under myEXEname, section Param, and this
                ' runs only after the INSERT or UPDATE completed without an exception.
                SaveSetting(myEXEname, "Param", "MT", nudID.Value)
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_MJESTA_TROŠKA & vbNewLine & vbNewLine & ex.Message, My.Resources.MJESTA_TROŠKA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return False
            End Try
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub btnPrijaviMT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrijaviMT.Click
        ' The name and address checks run while the dialog is still open; a blank field keeps it
        ' open with what was entered.
        If Len(txtNaziv.Text) = 0 Then
            ' DoEvents lets Poruka's output be painted before the UI thread sleeps for 1500 ms;
            ' the form does not respond during that pause, and focus then returns to the empty
            ' field.
            Poruka(My.Resources.OBAVEZNO_UNESITE_NAZIV_MJESTA_)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1500)
            txtNaziv.Focus()
            Exit Sub
        End If
        If Len(txtAdresa.Text) = 0 Then
            Poruka(My.Resources.OBAVEZNO_UNESITE_ADRESU)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1500)
            txtAdresa.Focus()
            Exit Sub
        End If
        mbCancel = False
        ' Closing a form opened with ShowDialog ends that call, so control goes back to PrijavaMT
        ' with mbCancel already set to False.
        Me.Close()
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Closing the form any other way also leaves mbCancel at the True value that PrijavaMT
        ' set.
        mbCancel = True
        Me.Close()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Whatever string ABC returns replaces the current text, even when it is empty; each of
        ' the text buttons below works this way for its own field.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtAdresa.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtDodatakKucnomBroju.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        txtGrad.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        txtOpcina.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        txtDrzava.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        txtTel1.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        txtTel2.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        txtFax.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The number returned by Num is converted to text for the house-number field.
        txtKucniBroj.Text = frmKolicina.Num(False, My.Resources.KUĆNI_BROJ, False, 0, False, False, False, -1, -1, False)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Assigning to a NumericUpDown's Value throws ArgumentOutOfRangeException when the number
        ' is outside its Minimum and Maximum; the same applies to nudIDMTVanjski below.
        nudPTT.Value = frmKolicina.Num(False, My.Resources.POŠTANSKI_BROJ, False, 0, False, False, False, -1, -1, False)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        nudIDMTVanjski.Value = frmKolicina.Num(False, My.Resources.VANJSKI_ID_MT, False, 0, False, False, False, -1, -1, False)
    End Sub
    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        ' Enter is turned into a Tab keystroke, so focus moves to the next control in tab order;
        ' every KeyDown handler below does the same for its control.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged
    End Sub
    Private Sub txtAdresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdresa.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtAdresa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresa.TextChanged

    End Sub
    Private Sub txtKucniBroj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKucniBroj.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtKucniBroj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKucniBroj.TextChanged

    End Sub
    Private Sub txtDodatakKucnomBroju_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDodatakKucnomBroju.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtDodatakKucnomBroju_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDodatakKucnomBroju.TextChanged
    End Sub
    Private Sub nudPTT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudPTT.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub nudPTT_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPTT.ValueChanged
    End Sub
    Private Sub txtGrad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrad.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtGrad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrad.TextChanged
    End Sub
    Private Sub txtOpcina_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpcina.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtOpcina_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOpcina.TextChanged
    End Sub
    Private Sub txtDrzava_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrzava.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtDrzava_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrzava.TextChanged
    End Sub
    Private Sub txtTel1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel1.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtTel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel1.TextChanged
    End Sub
    Private Sub txtTel2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel2.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtTel2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel2.TextChanged
    End Sub
    Private Sub txtFax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub txtFax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFax.TextChanged
    End Sub
    Private Sub cboVrsta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboVrsta.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
    Private Sub cboVrsta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVrsta.SelectedIndexChanged
    End Sub
    Private Sub nudIDMTVanjski_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudIDMTVanjski.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudIDMTVanjski_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDMTVanjski.ValueChanged

    End Sub

    Private Sub frmMTPrijava_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NacinRada defaults to "1" when it is missing, and only the value "0" switches to the
        ' LightSteelBlue colour scheme.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Only labels, buttons and checkboxes placed directly on the form, plus the direct
            ' children of a GroupBox, are recoloured; controls nested one level deeper keep their
            ' colours. The loop variables are untyped, so ForeColor is resolved at run time.
            For Each childcontrol In Me.Controls
                If TypeOf childcontrol Is Label Or TypeOf childcontrol Is Button Or TypeOf childcontrol Is CheckBox Then
                    childcontrol.forecolor = Color.MidnightBlue
                ElseIf TypeOf childcontrol Is GroupBox Then
                    For Each child2 In childcontrol.controls
                        child2.forecolor = Color.MidnightBlue
                    Next
                End If
            Next

        End If
        ' Application.Exit does not stop this handler, so it is left right after the call.
        If Not My.Computer.FileSystem.FileExists(myEXEname.ToString & ".tom") Then
            moj_msgbox(My.Resources.NEDOSTAJE_SmartPOS_tom, My.Resources.MT)
            Application.Exit()
            Exit Sub
        End If

        ' The connection is built the same way as in PrijavaMT, but the .tom file is only checked
        ' for here, not read.
        Dim strCon As String = ""
        Dim conSQL As New SqlConnection(strCon)
        Dim cmdSQL As New SqlCommand("", conSQL)

        strCon = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"

        conSQL.ConnectionString = strCon
        If conSQL.State = ConnectionState.Closed Then
            conSQL.Open()
        End If
        Dim dtbSQL As New DataTable
        Dim strSQL As String = ""
        Try
        ' Load reads the record for myMT, while PrijavaMT later checks and writes the record for
        ' nudID, which the operator can change. With no record yet, nudID keeps myMT.
        nudID.Value = myMT
        ' myMT is put into the SQL text as a number, just as nudID is in PrijavaMT.
        strSQL = "Select * from MT where MT=" & myMT
        cmdSQL.CommandText = strSQL
        cmdSQL.CommandTimeout = 30
        Dim DataReader As SqlDataReader = cmdSQL.ExecuteReader()
        dtbSQL.Load(DataReader)
        DataReader.Close()
        DataReader = Nothing
        ' The command is disposed here, and the Finally block disposes the connection even if the
        ' query throws.
        cmdSQL.Dispose()
        cmdSQL = Nothing
        If conSQL.State = ConnectionState.Open Then
            conSQL.Close()
        End If
        Finally
            conSQL.Dispose()
        End Try

        ' Only the first row is used. Each column read below is assigned directly, so these lines
        ' expect non-NULL values in every column.
        If dtbSQL.Rows.Count > 0 Then
            nudID.Value = dtbSQL.Rows(0).Item("MT")
            txtNaziv.Text = dtbSQL.Rows(0).Item("NazivMT")
            nudIDMTVanjski.Value = dtbSQL.Rows(0).Item("IDMTVanjski")
            txtAdresa.Text = dtbSQL.Rows(0).Item("Adresa")
            nudPTT.Value = dtbSQL.Rows(0).Item("PTT")
            txtGrad.Text = dtbSQL.Rows(0).Item("Grad")
            txtDrzava.Text = dtbSQL.Rows(0).Item("Drzava")
            txtTel1.Text = dtbSQL.Rows(0).Item("Tel1")
            txtTel2.Text = dtbSQL.Rows(0).Item("Tel2")
            txtFax.Text = dtbSQL.Rows(0).Item("Fax")
            ' This undoes the + 1 applied when saving: a stored 3 selects index 2, and a stored 0
            ' gives -1, which means no selection.
            cboVrsta.SelectedIndex = dtbSQL.Rows(0).Item("Vrsta") - 1
            txtKucniBroj.Text = dtbSQL.Rows(0).Item("KucniBroj")
            txtDodatakKucnomBroju.Text = dtbSQL.Rows(0).Item("DodatakKucniBroj")
            txtOpcina.Text = dtbSQL.Rows(0).Item("Opcina")
            dtpPonOd.Value = dtbSQL.Rows(0).Item("PonOd")
            dtpUtoOd.Value = dtbSQL.Rows(0).Item("UtoOd")
            dtpSriOd.Value = dtbSQL.Rows(0).Item("SriOd")
            dtpCetOd.Value = dtbSQL.Rows(0).Item("CetOd")
            dtpPetOd.Value = dtbSQL.Rows(0).Item("PetOd")
            dtpSubOd.Value = dtbSQL.Rows(0).Item("SubOd")
            dtpNedOd.Value = dtbSQL.Rows(0).Item("NedOd")
            dtpPonDo.Value = dtbSQL.Rows(0).Item("PonDo")
            dtpUtoDo.Value = dtbSQL.Rows(0).Item("UtoDo")
            dtpSriDo.Value = dtbSQL.Rows(0).Item("SriDo")
            dtpCetDo.Value = dtbSQL.Rows(0).Item("CetDo")
            dtpPetDo.Value = dtbSQL.Rows(0).Item("PetDo")
            dtpSubDo.Value = dtbSQL.Rows(0).Item("SubDo")
            dtpNedDo.Value = dtbSQL.Rows(0).Item("NedDo")
            chkOstaliTipovi.Checked = dtbSQL.Rows(0).Item("OstaliTipovi")
            txtOpisRadnoVrijeme.Text = dtbSQL.Rows(0).Item("OpisRadnoVrijeme")

            ' These five columns are only read: the INSERT and UPDATE in PrijavaMT do not include
            ' them.
            txtFiskalnaOznaka.Text = dtbSQL.Rows(0).Item("MTFiskalnaOznaka")
            txtkatOpcina.Text = dtbSQL.Rows(0).Item("BrojKatOpcine")
            txtCestica.Text = dtbSQL.Rows(0).Item("BrojCestice")
            txtPodCestica.Text = dtbSQL.Rows(0).Item("BrojPodCestice")
            txtPokretna.Text = dtbSQL.Rows(0).Item("TipPokretne")
        End If
        ' Drzava defaults to "0" when missing, and the panel is shown only for the value "2".
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            pnlSLO.Visible = True
        Else
            pnlSLO.Visible = False
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Today's date from DateSerial is joined as text with IzrSat's result, and the string is
        ' converted back to Date when it is assigned, so it has to parse in the current culture.
        ' Each of the fourteen time buttons follows this pattern for its own picker and prompt.
        dtpPonOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PON_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        dtpUtoOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.UTO_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        dtpSriOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SRI_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        dtpCetOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.ČET_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        dtpPetOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PET_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        dtpSubOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SUB_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        dtpNedOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.NED_OD, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        dtpPonDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PON_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        dtpUtoDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.UTO_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        dtpSriDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SRI_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        dtpCetDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.ČET_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        dtpPetDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.PET_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        dtpSubDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.SUB_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        dtpNedDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.Now.Day) & " " & IzrSat(frmKolicina.Num(False, My.Resources.NED_DO, False, 0, False, False, False, -1, -1, False))
    End Sub
    Private Sub chkOstaliTipovi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOstaliTipovi.CheckedChanged
        ' The checkbox only changes the caption; the text is still stored in the Adresa column
        ' either way, and the address check on btnPrijaviMT still applies.
        If chkOstaliTipovi.Checked Then
            lblAdresa.Text = My.Resources.Opis
        Else
            lblAdresa.Text = My.Resources.Adresa
        End If
    End Sub
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' Unlike the other text buttons, this one passes True as the fifth argument to ABC.
        txtOpisRadnoVrijeme.Text = frmTipkovnica.ABC(False, False, False, False, True, "")
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        ' The emptied field is saved as an empty string through @OpisRadnoVrijeme.
        txtOpisRadnoVrijeme.Clear()
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        ' txtFiskalnaOznaka is shown from MTFiskalnaOznaka, but PrijavaMT does not write this text
        ' back.
        txtFiskalnaOznaka.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
End Class
