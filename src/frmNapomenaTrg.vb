' Lets the user view and edit one text for a receipt: the Napomena of a RacuniG header row, the
' Napomena of a RacuniS item row, or an item description stored across the Opis1 to Opis5 columns
' of RacuniS. The NacinRada registry setting and chkOtvoreniOpis together choose which query loads
' the text and which update saves it. Shown directly, the form saves through ok inside a
' transaction on the shared connection. Through DodatniOpis, it is shown modally and the text
' comes back as a one-row table of five 255-character parts. mbCancel tells DodatniOpis whether to
' build that table, and mbUcitano stops the text being reloaded while the form stays open.
Imports System.Data.SqlClient
Imports System.Threading

Public Class frmNapomenaTrg
    ''' <summary>
    ''' Set True only by btnOdustani in description mode and False only by ok's first branch;
    ''' DodatniOpis reads it after ShowDialog returns.
    ''' </summary>
    Dim mbCancel As Boolean
    Dim mbUcitano As Boolean
    ''' <summary>
    ''' Set by DodatniOpis; when True, Load keeps MaxLength at 255 even though chkOtvoreniOpis is
    ''' checked.
    ''' </summary>
    Dim mbNapomenaUGlavi As Boolean

#Region " Events "
    ''' <summary>
    ''' This runs on every activation, but the box is loaded only once per opening of the form,
    ''' so text being edited is kept when the form regains focus.
    ''' </summary>
    Private Sub frmNapomenaTrg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If mbUcitano = False Then
            mbUcitano = True
            UcitajNapomenu()
        End If

    End Sub
    Private Sub frmNapomenaTrg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmKasa.dgvKasa.ClearSelection()
        ' Resetting here lets the next opening of the form load the stored text again.
        mbUcitano = False
    End Sub
    ''' <summary>
    ''' Escape works in two steps: the first press clears a non-empty box, and a press on an empty
    ''' box closes the form, but only while cancelling is enabled.
    ''' </summary>
    Private Sub frmNapomenaTrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.F4 Then
            btnOK_Click(sender, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
            If btnOdustani.Enabled = True Then
                btnOdustani_Click(sender, e)
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape And txtNapomena.Text <> "" Then
            txtNapomena.Clear()
            txtNapomena.Focus()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape And txtNapomena.Text = "" Then
            If btnOdustani.Enabled = True Then
                Me.Close()
            End If
        End If

    End Sub
#End Region

#Region " SubVoids and Functions"

    ''' <summary>
    ''' Reads nothing unless NacinRada is "0"; otherwise the box keeps what Load left, which is
    ''' empty. A nonzero nudBrStavke selects an item row by ID and BrStavke, and zero selects the
    ''' receipt header.
    ''' </summary>
    Private Sub UcitajNapomenu()

        Try
            Dim dtTmp As DataTable = Nothing
            ' The default "1" means a missing registry value skips both database branches.
            If chkOtvoreniOpis.Checked = False And GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
                If nudBrStavke.Value <> 0 Then
                    dtTmp = SelectResult("Select Napomena from RacuniS where ID=" & nudIDRacuna.Value & " and BrStavke=" & nudBrStavke.Value, False, Nothing)
                Else
                    dtTmp = SelectResult("Select Napomena from RacuniG where ID=" & nudIDRacuna.Value, False, Nothing)
                End If
                If dtTmp.Rows.Count = 0 Then
                    txtNapomena.Clear()
                    txtNapomena.Focus()
                    Exit Sub
                End If
                txtNapomena.Text = dtTmp.Rows(0).Item("Napomena")

                'ZA SMARTPOS
            ElseIf chkOtvoreniOpis.Checked = True And GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
                ' The Opis columns exist only on item rows, so with BrStavke zero dtTmp stays
                ' Nothing and the check below clears the box.
                If nudBrStavke.Value <> 0 Then
                    dtTmp = SelectResult("Select Opis1,Opis2,Opis3,Opis4,Opis5 from RacuniS where ID=" & nudIDRacuna.Value & " and BrStavke=" & nudBrStavke.Value, False, Nothing)
                End If
                If dtTmp Is Nothing OrElse dtTmp.Rows.Count = 0 Then
                    txtNapomena.Clear()
                    txtNapomena.Focus()
                    Exit Sub
                End If

                ' The parts are joined with no separator. Because ok trims each 255-character
                ' slice before saving, spaces that fell at a slice boundary do not come back.
                txtNapomena.Text = dtTmp.Rows(0).Item("Opis1") & dtTmp.Rows(0).Item("Opis2") & dtTmp.Rows(0).Item("Opis3") & dtTmp.Rows(0).Item("Opis4") & dtTmp.Rows(0).Item("Opis5")
            End If

            txtNapomena.Focus()
        Catch ex As Exception
            ' The receipt ID is appended so the message shows which receipt failed.
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_NAPOMENE & nudIDRacuna.Value, My.Resources.NAPOMENA_NA_RAČUNU, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
#End Region

#Region " Buttons "
    Private Sub frmNapomenaTrg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
            'ZA SMARTPOS(RAZLIKA SAMO SU BOJE)

            Me.BackColor = Color.LightSteelBlue

            Dim ctl As Object
            For Each ctl In Me.Controls

                ' Only top-level controls and the direct children of a GroupBox are recoloured;
                ' controls nested deeper keep their colours.
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                ElseIf TypeOf ctl Is GroupBox Then
                    For Each ctlG As Object In ctl.controls
                        ctlG.forecolor = Color.MidnightBlue
                    Next ctlG
                End If

            Next ctl

        End If

        txtNapomena.Clear()
        ' 1275 is five Opis columns of 255 characters each. DodatniOpis sets chkOtvoreniOpis
        ' before ShowDialog, so this check already sees the caller's mode.
        If chkOtvoreniOpis.Checked = False Or mbNapomenaUGlavi = True Then
            txtNapomena.MaxLength = 255
        Else
            txtNapomena.MaxLength = 1275
        End If

        UcitajNapomenu()
        ' Set after loading so the Activated event that follows Load does not load a second time.
        mbUcitano = True

    End Sub
    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdustani.Click

        ' In description mode the form is disposed with mbCancel True, so DodatniOpis returns
        ' Nothing instead of a table.
        If chkOtvoreniOpis.Checked = True Then
            mbCancel = True
            Me.Dispose()
        Else
            Me.Close()
        End If

    End Sub
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        txtNapomena.Text = frmTipkovnica.ABC(False, False, False, False, True, "")
        txtNapomena.Select()
    End Sub
    Public Sub ok()
        Dim myQuery As String = ""
        ' A new command is built on each call, so the @Napomena parameter added below is never
        ' duplicated when ok is retried after a failure.
        Dim myCommand As SqlCommand = New SqlCommand(myQuery, modPCKasa.myConnection, modPCKasa.mTransaction)

        ' When NacinRada is not "0", or the line number is zero, the description is not written here.
        ' The dialog closes with mbCancel False and DodatniOpis returns the split text to the caller.
        If chkOtvoreniOpis.Checked = True And (GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") <> "0" Or nudBrStavke.Value = 0) Then
            mbCancel = False
            Me.Close()
        ElseIf chkOtvoreniOpis.Checked = True And GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
            Dim Opis1 As String = ""
            Dim Opis2 As String = ""
            Dim Opis3 As String = ""
            Dim Opis4 As String = ""
            Dim Opis5 As String = ""

            ' Mid is 1-based, so the slices cover characters 1–255, 256–510, 511–765, 766–1020 and
            ' 1021–1275. For a 600-character text, Opis3 gets characters 511–600 and Opis4 and
            ' Opis5 are empty strings.
            Opis1 = Trim(Mid(txtNapomena.Text, 1, 255))
            Opis2 = Trim(Mid(txtNapomena.Text, 256, 255))
            Opis3 = Trim(Mid(txtNapomena.Text, 511, 255))
            Opis4 = Trim(Mid(txtNapomena.Text, 766, 255))
            Opis5 = Trim(Mid(txtNapomena.Text, 1021, 255))

            ' A text longer than 1275 characters is rejected and the dialog stays open, so nothing
            ' is written.
            If Len(txtNapomena.Text) > 1275 Then
                Poruka(My.Resources.PREDUGAČAK_TEKST_MAX_1275_ZNAK)
                txtNapomena.Focus()
                Exit Sub
            End If

            Try
                mTransaction = myConnection.BeginTransaction

                myCommand.Transaction = mTransaction
                ' The first branch already handles BrStavke zero, so this condition always holds
                ' here.
                If nudBrStavke.Value <> 0 Then
                    ' The values are concatenated into SQL literals, so each single quote is
                    ' doubled.
                    myQuery = "UPDATE RacuniS SET Opis1='" & Replace(Opis1, "'", "''") & "', Opis2 ='" & Replace(Opis2, "'", "''") & "', Opis3 ='" & Replace(Opis3, "'", "''") & "', Opis4 ='" & Replace(Opis4, "'", "''") & "', Opis5 ='" & Replace(Opis5, "'", "''") & "' where ID=" & nudIDRacuna.Value & " and BrStavke=" & nudBrStavke.Value
                End If

                myCommand.CommandText = myQuery
                myCommand.ExecuteNonQuery()
                mTransaction.Commit()
                mTransaction = Nothing

                Me.Close()

            Catch ex As Exception
                ' The shared transaction field is rolled back and cleared so later code does not
                ' reuse a finished transaction. The form stays open for another try.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_DODATNOG_, My.Resources.DODATNI_OPIS, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try

        Else

            ' Reached whenever chkOtvoreniOpis is unchecked, whatever NacinRada is. The text
            ' travels as a parameter, so no quote doubling is needed.
            Try
                mTransaction = myConnection.BeginTransaction

                myCommand.Transaction = mTransaction
                If nudBrStavke.Value <> 0 Then
                    myQuery = "UPDATE RacuniS SET Napomena=@Napomena where ID=" & nudIDRacuna.Value & " and BrStavke=" & nudBrStavke.Value
                Else
                    myQuery = "UPDATE RacuniG SET Napomena=@Napomena where ID=" & nudIDRacuna.Value
                End If

                myCommand.CommandText = myQuery
                myCommand.Parameters.AddWithValue("@Napomena", txtNapomena.Text)
                myCommand.ExecuteNonQuery()
                mTransaction.Commit()
                mTransaction = Nothing

                Me.Close()

            Catch ex As Exception
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_NAPOMENE, My.Resources.NAPOMENA_NA_RAČUNU, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ok()
    End Sub
    ''' <summary>
    ''' Configures the form, shows it modally and, unless it was cancelled, returns the text split
    ''' into a one-row table. It returns Nothing when the text is empty or longer than 1275
    ''' characters.
    ''' </summary>
    Public Function DodatniOpis(ByVal DodatniOpisArtikla As Boolean, Optional ByVal NapomenaUGlaviRacuna As Boolean = False, Optional ByVal TekstNapomene As String = "") As DataTable

        If DodatniOpisArtikla = True Then
            chkOtvoreniOpis.Checked = True
        Else
            chkOtvoreniOpis.Checked = False
        End If

        Dim dtTmp As DataTable
        dtTmp = New DataTable("dtTmp")

        Dim Opis1 As DataColumn
        Opis1 = New DataColumn("Opis1", GetType(System.String))

        Dim Opis2 As DataColumn
        Opis2 = New DataColumn("Opis2", GetType(System.String))

        Dim Opis3 As DataColumn
        Opis3 = New DataColumn("Opis3", GetType(System.String))

        Dim Opis4 As DataColumn
        Opis4 = New DataColumn("Opis4", GetType(System.String))

        Dim Opis5 As DataColumn
        Opis5 = New DataColumn("Opis5", GetType(System.String))

        dtTmp.Columns.Add(Opis1)
        dtTmp.Columns.Add(Opis2)
        dtTmp.Columns.Add(Opis3)
        dtTmp.Columns.Add(Opis4)
        dtTmp.Columns.Add(Opis5)

        If TekstNapomene <> "" Then
            lblTekst.Text = TekstNapomene
        Else
            lblTekst.Text = My.Resources.DODATNI_OPIS_ARTIKLA
        End If

        mbNapomenaUGlavi = NapomenaUGlaviRacuna
        ' A note for the receipt header fits a single 255-character column.
        If NapomenaUGlaviRacuna = True Then
            txtNapomena.MaxLength = 255
        End If

        Try
            ' Any exception raised while the dialog is shown is swallowed, and the result is still
            ' built from the text box below.
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        If mbCancel = False Then
            ' With the split, the dialog's 1275-character limit and this check, no part ever
            ' exceeds its 255-character column.
            If Len(txtNapomena.Text) > 1275 Then
                Poruka(My.Resources.PREDUGAČAK_TEKST_MAX_1275_ZNAK)
                Application.DoEvents()
                Thread.Sleep(1000)
                txtNapomena.Focus()
                Me.Dispose()
                Return Nothing
            ElseIf Len(txtNapomena.Text) = 0 Then
                Return Nothing
            End If

            Dim newRow As DataRow = dtTmp.NewRow()
            newRow("Opis1") = Trim(Mid(txtNapomena.Text, 1, 255))
            newRow("Opis2") = Trim(Mid(txtNapomena.Text, 256, 255))
            newRow("Opis3") = Trim(Mid(txtNapomena.Text, 511, 255))
            newRow("Opis4") = Trim(Mid(txtNapomena.Text, 766, 255))
            newRow("Opis5") = Trim(Mid(txtNapomena.Text, 1021, 255))
            dtTmp.Rows.Add(newRow)

            Return dtTmp

        Else
            Me.Dispose()
            Return Nothing
        End If

    End Function
#End Region

End Class
