' Windows form for entering three kinds of goods documents, Primke, Povrat and Otpis. The numeric
' Tag on lblNazivDokumenta picks the kind, and each kind uses a header table ending in G and an
' item table ending in S. A header row is created only when its first item is saved; from then on
' nudIDPrimke holds its ID, and every later item, partner, note or date change targets that
' header. Prikaz reloads the item grid and readies the fields for the next item, while NovaPrimka
' resets everything and proposes the next free document number for the MT setting and year. Every
' write runs as a SqlCommand on the shared myConnection and mTransaction.
Imports System.Data.SqlClient

Public Class frmPrimka

    ''' <summary>
    ''' Keyboard shortcuts mirror the buttons: Escape shows frmRobno and closes this form, F2 starts
    ''' a new document, and F3 runs the same print path as btnIspis.
    ''' </summary>
    Private Sub frmPrimka_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            frmRobno.Show()
            Close()
        End If
        If e.KeyCode = Keys.F2 Then
            NovaPrimka()
            ' Focus goes to the year button, so the first thing offered after a reset is the
            ' choice of year and, through it, the document number.
            btnGodina.Focus()
        End If

        If e.KeyCode = Keys.F3 Then
            btnIspis_Click(sender, e)
        End If
    End Sub

    Private Sub frmPrimka_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' A NacinRada setting of "0" restyles the form and switches the button captions to
        ' resources that name their shortcut keys; any other value, including the default "1",
        ' keeps the designer look.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            btnNovaPrimka.Text = My.Resources.F2_Novi_unos
            btnIspis.Text = My.Resources.F3_Ispis
            btnOdustani.Text = My.Resources.ESC_Odustani

            Dim ctl As Object
            ' ctl is a late-bound Object so one loop can set colours on any control type; GroupBox
            ' children are recoloured one level deep, and controls nested deeper are not visited.
            For Each ctl In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                    ctl.backcolor = Color.Transparent
                ElseIf TypeOf ctl Is GroupBox Then
                    ctl.forecolor = Color.MidnightBlue
                    Dim ctl2
                    For Each ctl2 In ctl.controls
                        ctl2.backcolor = Color.Transparent
                        ctl2.forecolor = Color.MidnightBlue
                    Next
                ElseIf TypeOf ctl Is TextBox Or TypeOf ctl Is NumericUpDown Then
                    ctl.forecolor = Color.MidnightBlue
                    ctl.backcolor = Color.WhiteSmoke
                ElseIf TypeOf ctl Is DataGridView Then
                    ctl.BackgroundColor = Color.WhiteSmoke
                    ctl.GridColor = Color.LightSteelBlue
                    ctl.DefaultCellStyle.ForeColor = Color.MidnightBlue
                    ctl.DefaultCellStyle.BackColor = Color.WhiteSmoke
                    ctl.DefaultCellStyle.SelectionBackColor = Color.MidnightBlue
                    ctl.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
                End If
            Next

        End If

        ' Every opening of the form starts on a fresh, unsaved document.
        NovaPrimka()

    End Sub

    ''' <summary>
    ''' Resets the entry fields to an unsaved document (nudIDPrimke 0, item 1, the current year and
    ''' today's date) and proposes the next document number for the current kind.
    ''' </summary>
    Sub NovaPrimka()
        nudGodina.Value = Now.Year
        nudRB.Value = 1
        nudIDPrimke.Value = 0
        nudIDArtikla.Value = 0
        lblNaziv.Text = ""
        nudDobavljac.Value = 0
        lblDobavljac.Text = ""
        lblNaziv.Text = ""
        txtDokument.Text = ""
        lblDatum.Text = Format(Now, "dd.MM.yyyy")

        Dim mTbl, mFld2 As String
        Dim res As DataTable

        mTbl = ""
        mFld2 = ""

        ' Tags 1, 2 and 3 choose the table prefix and the column that holds the document number.
        If lblNazivDokumenta.Tag = 1 Then
            mTbl = "Primke"
            mFld2 = "BrojPrimke"
        Else
            If lblNazivDokumenta.Tag = 2 Then
                mTbl = "Povrat"
                mFld2 = "BrojPovrata"
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    mTbl = "Otpis"
                    mFld2 = "BrojOtpisa"
                End If
            End If
        End If

        ' The proposed number is the highest existing number for this MT setting and year plus
        ' one: a max of 41 gives 42. MAX over no rows returns NULL, which gives 1.
        res = SelectResult("Select max(" & mFld2 & ") as Uk  From " & mTbl & "G where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and  Godina=" & nudGodina.Value, False, Nothing)
        If IsDBNull(res.Rows(0)("Uk")) Then
            nudBroj.Value = 1
        Else
            nudBroj.Value = res.Rows(0)("Uk") + 1
        End If

        ' IDGlave = -1 matches no header, so the grid is bound to the item columns with zero rows.
        DataGridView1.DataSource = SelectResult("Select BrStavke, IDArtikla, Naziv, Kolicina  From " & mTbl & "S LEFT Join Artikli on " & mTbl & "S.IDArtikla = Artikli.ID  where " & mTbl & "S.IDGlave=-1", False, Nothing)

        nudGodina.Value = Now.Year
        nudRB.Value = 1
        nudIDPrimke.Value = 0
        nudIDArtikla.Value = 0
        lblNaziv.Text = ""
        nudDobavljac.Value = 0
        lblDobavljac.Text = ""
        lblNaziv.Text = ""
        txtDokument.Text = ""
        lblDatum.Text = Format(Now, "dd.MM.yyyy")
    End Sub

    ''' <summary>
    ''' Recomputes only the proposed document number for table prefix mTbl and number column mFld,
    ''' using the same max-plus-one rule as NovaPrimka; btnGodina calls it after the year changes.
    ''' </summary>
    Private Sub PostaviDokument(ByVal mTbl As String, ByVal mFld As String)
        Dim res As DataTable
        res = SelectResult("Select max(" & mFld & ") as Uk  From " & mTbl & "G where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and  Godina=" & nudGodina.Value, False, Nothing)
        If IsDBNull(res.Rows(0)("Uk")) Then
            nudBroj.Value = 1
        Else
            nudBroj.Value = res.Rows(0)("Uk") + 1
        End If
    End Sub

    ''' <summary>
    ''' Saves the item in the entry fields, first creating the document header if the current
    ''' document has no ID yet.
    ''' </summary>
    Private Sub btnSpremiStavku_Click(sender As System.Object, e As System.EventArgs) Handles btnSpremiStavku.Click

        ' Otpis (Tag 3) has no partner, so only the other two kinds require one; an article and a
        ' nonzero quantity are required for every kind, and no data is written until these checks
        ' pass.
        If lblNazivDokumenta.Tag <> 3 Then
            If nudDobavljac.Value = 0 Then
                Poruka(My.Resources.DOBAVLJAČ)
                Exit Sub
            End If
        End If

        If nudIDArtikla.Value = 0 Then
            Poruka(My.Resources.ARTIKL1)
            Exit Sub
        End If

        If nudKolicina.Value = 0 Then
            Poruka(My.Resources.KOLIČINA2)
            Exit Sub
        End If

        Dim mTbl, mFld, mFld2, mUNC As String

        mTbl = ""
        mFld = ""
        mFld2 = ""


        ' Here mFld2 is the header's free-text column that receives txtDokument: Otpremnica for
        ' Primke and Napomena for the other two kinds.
        If lblNazivDokumenta.Tag = 1 Then
            mTbl = "Primke"
            mFld = "BrojPrimke"
            mFld2 = "Otpremnica"

        Else
            If lblNazivDokumenta.Tag = 2 Then
                mTbl = "Povrat"
                mFld = "BrojPovrata"
                mFld2 = "Napomena"
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    mTbl = "Otpis"
                    mFld = "BrojOtpisa"
                    mFld2 = "Napomena"
                End If
            End If
        End If

        Dim vals(3)
        ' The VrstaSkladista value written to the header follows the same NacinRada setting that
        ' drives the styling: "0" gives "T", and anything else gives "U".
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            mUNC = "T"
        Else
            mUNC = "U"
        End If

        vals(0) = nudRB.Value
        vals(1) = nudIDArtikla.Value
        vals(2) = lblNaziv.Text
        vals(3) = nudKolicina.Value

        ' One command object is reused for the header insert and the item insert, both on the
        ' shared connection and transaction.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)

        Try
            ' A zero nudIDPrimke means no header exists yet, so this first item also creates the
            ' header; later items go straight to the item insert.
            If nudIDPrimke.Value = 0 Then
                ' The header ID is built from digits instead of being generated by the identity
                ' column. It joins MT padded to five digits, the last two digits of the year, a
                ' literal 0, and the document number padded to ten digits. For MT 1, a year ending
                ' in 31 and number 7, the text is 00001310000000007, which converts to the Long
                ' 1310000000007.
                Dim MT = GetSetting(myEXEname, "Param", "MT", "1").PadLeft(5, "0")
                Dim Godina = Mid(nudGodina.Value, 3, 2).PadLeft(2, "0")
                Dim Zero = "0"
                Dim Broj As Decimal = nudBroj.Value
                Dim ID As Long = MT & Godina & Zero & Broj.ToString.PadLeft(10, "0")
                ' IDENTITY_INSERT is switched on around the insert because the ID column is given
                ' explicitly. The header is written with Zakljuceno 1 and Storno 0, and the Otpis
                ' variant has no PartnerID column. Apostrophes in the note are doubled so the text
                ' stays inside its SQL literal.
                If lblNazivDokumenta.Tag = 3 Then 'OTPISI
                    cmd.CommandText = "SET IDENTITY_INSERT " & mTbl & "G ON; INSERT INTO " & mTbl & "G (ID,MT,Godina," & mFld & ",Datum," & mFld2 & ",Zakljuceno,Storno,VrstaSkladista,UserOrg,DatumOrg,UserZaklj,DatumZaklj,RealDatumZaklj) VALUES (" & ID & "," & GetSetting(myEXEname, "Param", "MT", "1") & "," & nudGodina.Value & "," & nudBroj.Value & ",'" & Format(IzrDatum(lblDatum.Text), "yyyy-MM-dd") & "','" & Replace(txtDokument.Text, "'", "''") & "',1,0,'" & mUNC & "','" & myUserName & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','" & myUserName & "','" & Format(IzrDatum(lblDatum.Text), "yyyy-MM-dd") & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'); SET IDENTITY_INSERT " & mTbl & "G OFF"
                Else
                    cmd.CommandText = "SET IDENTITY_INSERT " & mTbl & "G ON; INSERT INTO " & mTbl & "G (ID,MT,Godina," & mFld & ",Datum,PartnerID," & mFld2 & ",Zakljuceno,Storno,VrstaSkladista,UserOrg,DatumOrg,UserZaklj,DatumZaklj,RealDatumZaklj) VALUES (" & ID & "," & GetSetting(myEXEname, "Param", "MT", "1") & "," & nudGodina.Value & "," & nudBroj.Value & ",'" & Format(IzrDatum(lblDatum.Text), "yyyy-MM-dd") & "'," & nudDobavljac.Value & ",'" & Replace(txtDokument.Text, "'", "''") & "',1,0,'" & mUNC & "','" & myUserName & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','" & myUserName & "','" & Format(IzrDatum(lblDatum.Text), "yyyy-MM-dd") & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'); SET IDENTITY_INSERT " & mTbl & "G OFF"
                End If
                cmd.ExecuteNonQuery()
                ' nudIDPrimke is set straight after the header insert, so if the item insert below
                ' fails, a retry reuses this header instead of creating a second one.
                nudIDPrimke.Value = ID

            End If

            ' Decimal-to-text conversion follows the current culture, which may use a comma;
            ' replacing it with a period keeps SQL numeric syntax, so 2,5 becomes 2.5. The same
            ' quantity goes into UnesenaKolicina and Kolicina, with UdioJMJ fixed at 1.
            cmd.CommandText = "INSERT INTO " & mTbl & "S (IDGlave,BrStavke,IDArtikla,UnesenaKolicina,UdioJMJ,Kolicina) VALUES (" & nudIDPrimke.Value & "," & nudRB.Value & "," & nudIDArtikla.Value & "," & Replace(nudKolicina.Value, ",", ".") & ",1," & Replace(nudKolicina.Value, ",", ".") & ")"
            cmd.ExecuteNonQuery()
            ' Prikaz reloads the grid and clears the article and quantity, and focus returns to
            ' the article button for the next item.
            Prikaz()
            btnArtikl.Focus()

        Catch ex As Exception
            ' A failure in either insert is shown to the user, and the entry fields keep their
            ' values.
            moj_msgbox(ex.Message, My.Resources.Greška_pri_snimanju0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

        End Try

    End Sub

    ''' <summary>
    ''' Reloads the current document's items ordered by item number and prepares the next entry:
    ''' with three items shown, nudRB becomes 4, and the article, name and quantity are cleared.
    ''' </summary>
    Sub Prikaz()
        Dim mTbl As String = ""

        If lblNazivDokumenta.Tag = 1 Then
            mTbl = "Primke"
        Else
            If lblNazivDokumenta.Tag = 2 Then
                mTbl = "Povrat"
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    mTbl = "Otpis"
                End If
            End If
        End If

        DataGridView1.DataSource = SelectResult("Select BrStavke, IDArtikla, Naziv, Kolicina From " & mTbl & "S LEFT Join Artikli on " & mTbl & "S.IDArtikla=Artikli.ID where " & mTbl & "S.IDGlave=" & nudIDPrimke.Value & " order by BrStavke", False, Nothing)
        ' nudRB is derived from the row count, so it matches the next free item number only while
        ' numbers run 1..n without gaps, which the delete handler maintains by renumbering.
        nudRB.Value = DataGridView1.RowCount + 1

        nudIDArtikla.Value = 0
        lblNaziv.Text = ""
        nudKolicina.Value = 0
        DataGridView1.ClearSelection()
    End Sub

    Private Sub btnNovaPrimka_Click(sender As System.Object, e As System.EventArgs) Handles btnNovaPrimka.Click
        ' Same action as the F2 key.
        NovaPrimka()
        btnGodina.Focus()
    End Sub

    Private Sub btnBriši_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub lblNazivDokumenta_Click(sender As System.Object, e As System.EventArgs) Handles lblNazivDokumenta.Click
    End Sub

    ''' <summary>
    ''' A click in the first column deletes that item after confirmation and renumbers the rest. If
    ''' no items remain, it also offers to delete the header.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If e.ColumnIndex = 0 Then
            Dim mTbl As String = ""
            If lblNazivDokumenta.Tag = 1 Then
                mTbl = "Primke"
            Else
                If lblNazivDokumenta.Tag = 2 Then
                    mTbl = "Povrat"
                Else
                    If lblNazivDokumenta.Tag = 3 Then
                        mTbl = "Otpis"
                    End If
                End If
            End If

            ' Answering No leaves before anything is deleted.
            If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Brisanje_stavke, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

            Dim cmd1 As New SqlCommand("", myConnection, mTransaction)
            ' The item number is read from the column named RB in the first selected row, so the
            ' clicked row must also be the selected row when this runs.
            cmd1.CommandText = "Delete from " & mTbl & "S where IDGlave=" & nudIDPrimke.Value & " and BrStavke=" & DataGridView1.SelectedRows(0).Cells("RB").Value
            cmd1.ExecuteNonQuery()

            ' Closes the gap left by the deleted item: deleting item 2 of 4 turns items 3 and 4
            ' into 2 and 3.
            cmd1.CommandText = "Update " & mTbl & "S set BrStavke=BrStavke-1 where IDGlave=" & nudIDPrimke.Value & " and BrStavke > " & DataGridView1.SelectedRows(0).Cells("RB").Value
            cmd1.ExecuteNonQuery()
            Prikaz()

            ' Once the last item is gone, the user may delete the empty header and start a new
            ' document; answering No keeps the empty header under the same ID.
            If DataGridView1.RowCount = 0 Then
                If moj_msgbox(My.Resources.Brisati_broj_dokumenta, My.Resources.Zadnja_stavka, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                cmd1.CommandText = "Delete from " & mTbl & "G where id=" & nudIDPrimke.Value
                cmd1.ExecuteNonQuery()
                NovaPrimka()
            End If
        End If
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As System.EventArgs) Handles DataGridView1.Click
    End Sub

    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click
        ' Same action as the Escape key.
        frmRobno.Show()
        Close()
    End Sub

    ''' <summary>
    ''' Pages the grid up by 11 rows and clamps at the top: a first visible row of 15 becomes 4, and
    ''' any index of 11 or less becomes 0.
    ''' </summary>
    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click
        If DataGridView1.RowCount = 0 Then Exit Sub
        If DataGridView1.FirstDisplayedScrollingRowIndex <= 11 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex -= 11
        End If
    End Sub

    ''' <summary>
    ''' Pages down by 11 rows only when the target row exists: with 20 rows, a first visible row of
    ''' 4 moves to 15, but 10 stays because 21 is past the end.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If DataGridView1.RowCount = 0 Then Exit Sub
        If DataGridView1.FirstDisplayedScrollingRowIndex + 11 >= DataGridView1.Rows.Count Then Exit Sub
        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex + 11
    End Sub

    Private Sub btnKolicina_Click(sender As System.Object, e As System.EventArgs) Handles btnKolicina.Click
        ' Quantity is entered through the numeric entry form frmKolicina; the Tab keystroke then
        ' moves focus to the next control.
        nudKolicina.Value = frmKolicina.Num(True, "Količina", False, 0D, False, False, False, -1L, -1D, False)
        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnArtikl_Click(sender As System.Object, e As System.EventArgs) Handles btnArtikl.Click

        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            ' The article picker depends on NacinRada. The returned ID is copied to nudArtikl, and
            ' its name is looked up in Artikli, showing ??? when no row matches.
            nudIDArtikla.Value = frmFindPLU.FindPLU(9, 96, 93, "", 999)
        Else
            nudIDArtikla.Value = frmFindPLU.FindPLUUGO(ePlu_Tip.PLUSirovine, 3, 999, "", 999, False)
        End If

        nudArtikl.Value = nudIDArtikla.Value
        Dim resArtikl As DataTable
        resArtikl = SelectResult("Select Naziv From Artikli where id=" & nudIDArtikla.Value, False, Nothing)
        If resArtikl.Rows.Count = 0 Then
            lblNaziv.Text = "???"
        Else
            lblNaziv.Text = resArtikl.Rows(0)("Naziv")
        End If

        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnDobavljac_Click(sender As System.Object, e As System.EventArgs) Handles btnDobavljac.Click
        ' The table prefix is chosen before picking the partner because the header update below
        ' needs it.
        Dim mTbl As String = ""

        If lblNazivDokumenta.Tag = 1 Then
            mTbl = "Primke"
        Else
            If lblNazivDokumenta.Tag = 2 Then
                mTbl = "Povrat"
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    mTbl = "Otpis"
                End If
            End If
        End If
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            nudDobavljac.Value = frmFindKupac.FindKupac(True, True)
        Else
            nudDobavljac.Value = frmFindKupac.FindKupac(True, True)
        End If
        Dim resKupac As DataTable
        ' The label shows NazivTvrtke from Adresar for the chosen ID, or ??? when no row matches.
        resKupac = SelectResult("Select NazivTvrtke From Adresar where id=" & nudDobavljac.Value, False, Nothing)
        If resKupac.Rows.Count = 0 Then
            lblDobavljac.Text = "???"
        Else
            lblDobavljac.Text = resKupac.Rows(0)("NazivTvrtke")
        End If

        ' For a saved document, the partner change reaches the header only if the user confirms;
        ' either way the fields keep the new partner. For an unsaved document, the value is
        ' written later by the header insert.
        If nudIDPrimke.Value <> 0 Then
            If moj_msgbox(My.Resources.Spremiti_promjene, My.Resources.Promjena_partnera, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            Dim cmd As New SqlCommand("Update " & mTbl & "G set PartnerID=" & nudDobavljac.Value & " where ID=" & nudIDPrimke.Value, myConnection, mTransaction)
            cmd.ExecuteNonQuery()
        End If
        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnDokument_Click(sender As System.Object, e As System.EventArgs) Handles btnDokument.Click
        ' The text comes from the on-screen keyboard form frmTipkovnica.
        txtDokument.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
        Dim mTbl As String = ""

        ' Here mTbl holds the header table, the set keyword and the column, so the update below is
        ' completed by appending the value.
        If lblNazivDokumenta.Tag = 1 Then
            mTbl = "PrimkeG set Otpremnica "
        Else
            If lblNazivDokumenta.Tag = 2 Then
                mTbl = "PovratG set Napomena "
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    mTbl = "OtpisG set Napomena "
                End If
            End If
        End If
        ' Same confirm-then-update pattern as the partner: without confirmation only the field
        ' changes, and an unsaved document picks the text up when its header is created.
        If nudIDPrimke.Value <> 0 Then
            If moj_msgbox(My.Resources.Spremiti_promjene, My.Resources.Promjena_dokumenta, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            Dim cmd As New SqlCommand("Update " & mTbl & "='" & Replace(txtDokument.Text, "'", "''") & "' where ID=" & nudIDPrimke.Value, myConnection, mTransaction)
            cmd.ExecuteNonQuery()
        End If
        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnGodina_Click(sender As System.Object, e As System.EventArgs) Handles btnGodina.Click
        ' After a year is picked, the proposed document number is recomputed for that year.
        nudGodina.Value = frmKolicina.Num(False, "Godina", False, Now.Year, False, False, False, -1L, Now.Year, False)
        If lblNazivDokumenta.Tag = 1 Then
            PostaviDokument("Primke", "BrojPrimke")
        Else
            If lblNazivDokumenta.Tag = 2 Then
                PostaviDokument("Povrat", "BrojPovrata")
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    PostaviDokument("Otpis", "BrojOtpisa")
                End If
            End If
        End If
        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnBroj_Click(sender As System.Object, e As System.EventArgs) Handles btnBroj.Click
        ' Entering a number loads the document with that MT setting, year and number; when none
        ' exists, the form switches to an unsaved document that will use this number.
        nudBroj.Value = frmKolicina.Num(False, "Broj dokumenta", False, nudBroj.Value, False, False, False, -1L, nudBroj.Value, False)

        Dim res As DataTable = Nothing
        Dim mSQL As String = Nothing

        If lblNazivDokumenta.Tag = 1 Then
            mSQL = "Select PrimkeG.ID, Datum, PartnerID, Otpremnica as Tekst, NazivTvrtke from PrimkeG LEFT JOIN Adresar on PrimkeG.PartnerID = Adresar.ID where MT = " & GetSetting(myEXEname, "Param", "MT", "1") & " and Godina=" & nudGodina.Value & " and BrojPrimke=" & nudBroj.Value
        Else
            If lblNazivDokumenta.Tag = 2 Then
                mSQL = "Select PovratG.ID, PovratG.Datum, PovratG.PartnerID, PovratG.Napomena as Tekst, Adresar.NazivTvrtke from PovratG LEFT JOIN Adresar on PovratG.PartnerID = Adresar.ID where MT = " & GetSetting(myEXEname, "Param", "MT", "1") & " and Godina=" & nudGodina.Value & " and BrojPovrata=" & nudBroj.Value
            Else
                If lblNazivDokumenta.Tag = 3 Then
                    ' The Otpis query returns no partner columns, which is why the partner fields
                    ' are skipped for Tag 3 below.
                    mSQL = "Select OtpisG.ID, Datum, Napomena as Tekst from OtpisG  where MT = " & GetSetting(myEXEname, "Param", "MT", "1") & " and Godina=" & nudGodina.Value & " and BrojOtpisa=" & nudBroj.Value
                End If
            End If
        End If

        res = SelectResult(mSQL, False, Nothing)
        ' With no match nudIDPrimke stays 0, so the next saved item creates a header with the
        ' entered number.
        If res.Rows.Count = 0 Then
            nudIDPrimke.Value = 0
            If lblNazivDokumenta.Tag <> 3 Then
                nudDobavljac.Value = 0
                lblDobavljac.Text = ""
            End If
            txtDokument.Text = ""
            lblDatum.Text = Format(Now, "dd.MM.yyyy")
        Else
            nudIDPrimke.Value = res.Rows(0)("ID")
            If lblNazivDokumenta.Tag <> 3 Then
                nudDobavljac.Value = res.Rows(0)("PartnerID")
                ' Concatenating with "" turns a DBNull NazivTvrtke from the LEFT JOIN into an
                ' empty string.
                lblDobavljac.Text = "" & res.Rows(0)("NazivTvrtke")
            End If
            txtDokument.Text = res.Rows(0)("Tekst")
            lblDatum.Text = Format(res.Rows(0)("Datum"), "dd.MM.yyyy")
        End If

        ' Prikaz loads the items for the found ID, or an empty grid for ID 0.
        Prikaz()

        SendKeys.Send(vbTab)
    End Sub

    Private Sub btnDatum_Click(sender As System.Object, e As System.EventArgs) Handles btnDatum.Click
        Dim mDatum As String = ""
        ' A picked value equal to DateSerial(1900,1,1) is treated as an invalid date and leaves
        ' lblDatum unchanged.
        mDatum = IzrDatum(frmKolicina.NumDatum(False, My.Resources.DATUM0, False, 0D, False, False))
        If CDate(mDatum) = DateSerial(1900, 1, 1) Then
            Poruka(My.Resources.GREŠKA_U_DATUMU)
            My.Application.DoEvents()
            Exit Sub
        End If
        lblDatum.Text = mDatum


        ' For a saved document, a confirmed change writes the new date to both Datum and
        ' DatumZaklj and stamps RealDatumZaklj with the current time.
        If nudIDPrimke.Value <> 0 Then
            If moj_msgbox(My.Resources.Spremiti_promjene, My.Resources.Promjena_datuma, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            Dim mSQL As String = ""
            If lblNazivDokumenta.Tag = 1 Then
                mSQL = "Update PrimkeG set Datum='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', DatumZaklj='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', RealDatumZaklj='" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudIDPrimke.Value
            Else
                If lblNazivDokumenta.Tag = 2 Then
                    mSQL = "Update PovratG set Datum='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', DatumZaklj='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', RealDatumZaklj='" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudIDPrimke.Value
                Else
                    If lblNazivDokumenta.Tag = 3 Then
                        mSQL = "Update OtpisG set Datum='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', DatumZaklj='" & Format(Convert.ToDateTime(mDatum), "yyyy-MM-dd") & "', RealDatumZaklj='" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudIDPrimke.Value
                    End If
                End If
            End If
            cmd.CommandText = mSQL
            cmd.ExecuteNonQuery()

        End If
        SendKeys.Send(vbTab)
    End Sub


    Private Sub btnIspis_Click(sender As System.Object, e As System.EventArgs) Handles btnIspis.Click
        ' Yes (6) prints an A4 report from the grid's current data, No (7) calls
        ' IspisRobnihDokumenata with the document kind and header ID, and Cancel or closing the
        ' box does nothing.
        Dim odgovor = moj_msgbox(My.Resources.ISPIS_NA_A4, My.Resources.ODABIR_ISPISA, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Dim IspisA4 As Boolean

        If odgovor = 6 Then
            IspisA4 = True
        ElseIf odgovor = 7 Then
            IspisA4 = False
        Else
            Exit Sub
        End If

        If IspisA4 Then
            ' The poruka_radim(False, ...) call is matched by poruka_radim(True, ...) on both the
            ' normal and the error path of the Try; DoEvents lets the form repaint before the
            ' report is built.
            poruka_radim(False, "", "")

            My.Application.DoEvents()

            Try
                Dim mNazivMT As String = ""
                Dim resNazivMT As DataTable

                resNazivMT = SelectResult("Select NazivMT from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
                ' The MT name on the report stays an empty string when the MT table has no
                ' matching row.
                If resNazivMT.Rows.Count > 0 Then mNazivMT = resNazivMT.Rows(0)("NazivMT")

                Dim rptRobni = New rptRobniDokumenti

                ' The report prints whatever the grid is bound to, which is the item list as last
                ' loaded by Prikaz or NovaPrimka.
                rptRobni.SetDataSource(DataGridView1.DataSource)
                frmCR.CrystalReportViewer1.ReportSource = rptRobni


                rptRobni.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                rptRobni.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                rptRobni.SetParameterValue("Tel", mTelefon)
                rptRobni.SetParameterValue("Fax", mFax)
                rptRobni.SetParameterValue("Ziro", mZiro)
                rptRobni.SetParameterValue("MB", mOIBKorisnika)

                rptRobni.SetParameterValue("mTel", My.Resources.Telefon)
                rptRobni.SetParameterValue("mFax", My.Resources.Fax)
                rptRobni.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                rptRobni.SetParameterValue("mMB", My.Resources.OIB)

                rptRobni.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Now, "dd.MM.yyyy HH:mm:ss"))


                rptRobni.SetParameterValue("MT", mNazivMT)
                ' The document number prints as number/year, for example 42/2031.
                rptRobni.SetParameterValue("Broj", nudBroj.Value & "/" & nudGodina.Value)
                rptRobni.SetParameterValue("Datum", lblDatum.Text)
                rptRobni.SetParameterValue("VrstaDokumenta", lblNazivDokumenta.Text)

                ' For Otpis the partner field is collapsed to zero width, and its parameter is
                ' still given an empty value.
                If lblNazivDokumenta.Tag <> 3 Then
                    rptRobni.SetParameterValue("Dobavljac", lblDobavljac.Text)
                Else
                    rptRobni.Section1.ReportObjects.Item("txtDobavljac").Width = 0
                    rptRobni.SetParameterValue("Dobavljac", "")
                End If
                rptRobni.SetParameterValue("Napomena", txtDokument.Text)

                poruka_radim(True, "", "")
                frmCR.WindowState = FormWindowState.Maximized
                frmCR.ShowDialog()
                poruka_radim(True, "", "")

            Catch ex As Exception
                poruka_radim(True, "", "")
                moj_msgbox(ex.Message, My.Resources.ODABIR_ISPISA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try

        Else

            ' The non-A4 print receives only the document kind and header ID, so it reads the
            ' document from the database rather than from the form.
            IspisRobnihDokumenata(lblNazivDokumenta.Tag, nudIDPrimke.Value)

        End If
    End Sub


End Class
