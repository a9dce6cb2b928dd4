''' <summary>
''' Keeps one open return document per type, TRG or UGO, for the MT setting and the year of
''' DatumZBO, stored as a PovratG header with PovratS lines. The radio buttons choose the type that
''' every button works on, and nudIDTrg or nudIDUgo hold the open header ID that all SQL statements
''' read. PrikaziPovrat finds the open header, binds the matching active articles to dgvPovrat and
''' copies the saved quantities onto them. Clicking grid cells asks for quantities through
''' frmKolicina.Num, and Spremi writes each change at once as an insert, update or delete of a line.
''' btnKreiraj creates a header with a composed ID, btnBrisi removes lines and header, and
''' btnPotvrdi refreshes TRG line prices, calls ZakljuciPovrat and prints, all through myConnection
''' within mTransaction.
''' </summary>
Public Class frmPovrat
#Region "Variable"
    ''' <summary>
    ''' Set to True for the duration of PrikaziPovrat and back to False at its end or on error; the
    ''' radio click handlers skip loading while it is True.
    ''' </summary>
    Dim mPovratPrikazan As Boolean = False
#End Region

#Region "Properties"
#End Region

#Region "Events"
#End Region

#Region "Methods"
#End Region

    ''' <summary>
    ''' Nothing needs saving on cancel, because every grid edit was already written to PovratS by
    ''' Spremi at the moment it was made.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        frmDokumentiZaCentralu.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Starts with all IDs at 0, an empty grid and neither radio button checked, so no type is
    ''' chosen and Create and Delete stay disabled until a radio click runs PrikaziPovrat.
    ''' </summary>
    Private Sub frmPovrat_Load(sender As Object, e As EventArgs) Handles Me.Load
        nudBrojDok.Value = 0
        nudIDTrg.Value = 0
        nudIDUgo.Value = 0
        Dim dt As New DataTable("dtTmp")

        Dim col As DataColumn = New DataColumn("IDArtikla", GetType(Int64))
        dt.Columns.Add(col)

        col = New DataColumn("NazivArtikla", GetType(String))
        dt.Columns.Add(col)

        ' A table with only IDArtikla and NazivArtikla and no rows gives a grid without rows until
        ' PrikaziPovrat binds the article list.
        dgvPovrat.DataSource = dt
        dgvPovrat.ClearSelection()
        dt = Nothing

        btnKreiraj.Enabled = False
        btnBrisi.Enabled = False
        rbTRGArtikli.Checked = False
        rbUGOArtikli.Checked = False
    End Sub

    ''' <summary>
    ''' Scans every row for a selected cell in Nesukladno, KolicinaUk or KolicinaNesukladno; because
    ''' of the ElseIf order, a selected Nesukladno cell wins over the quantity cells of the same
    ''' row. Each accepted change is saved at once through Spremi with the row's IDArtikla, total
    ''' and nonconforming quantity, and any exception only shows the save error.
    ''' </summary>
    Private Sub dgvPovrat_Click(sender As Object, e As EventArgs) Handles dgvPovrat.Click
        Try
            If dgvPovrat.RowCount > 0 Then
                For i As Integer = 0 To dgvPovrat.Rows.Count - 1
                    If dgvPovrat.Rows(i).Cells("Nesukladno").Selected Then 'ulazak u nesukladnu kolicinu
                        ' A nonconforming amount needs a total first, so with a zero total the
                        ' tick is refused and nothing is saved.
                        If dgvPovrat.Rows(i).Cells("KolicinaUk").Value = 0 Then
                            Poruka(My.Resources.UKUPNA_KOLIČINA_MORA_BITI_VEĆA)
                            Exit Sub
                        End If
                        ' The tick toggles: an unticked cell is ticked and asks for an amount,
                        ' while a ticked cell is cleared together with its amount.
                        If dgvPovrat.Rows(i).Cells("Nesukladno").Value = False Then 'ako nije stavljena kvačica
                            dgvPovrat.Rows(i).Cells("Nesukladno").Value = True
                            ' The current KolicinaNesukladno is passed in as the starting value,
                            ' and the number frmKolicina.Num returns replaces it.
                            dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = frmKolicina.Num(True, My.Resources.KOLIČINA_NESUKLADNO, False, CDec(dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value), False, False, True, dgvPovrat.Rows(i).Cells("IDArtikla").Value, -1D, False)
                            ' Entering 0 leaves nothing nonconforming, so the tick is taken back
                            ' and 0 is saved.
                            If dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0 Then
                                dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                            End If
                            ' Example: with a total of 4, an entered 6 resets the cell to 0,
                            ' clears the tick and leaves before Spremi, so nothing is written for
                            ' this click.
                            If dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value > dgvPovrat.Rows(i).Cells("KolicinaUk").Value Then
                                dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0
                                dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                                Poruka(My.Resources.NESUKLADNO_NE_SMIJE_BITI_VEĆE_)
                                Exit Sub
                            End If
                        Else
                            ' Unticking zeroes the amount, and the Spremi call below stores 0 as
                            ' the nonconforming quantity.
                            dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                            dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0
                        End If
                        Spremi(dgvPovrat.Rows(i).Cells("IDArtikla").Value, dgvPovrat.Rows(i).Cells("KolicinaUk").Value, dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value)
                    ElseIf dgvPovrat.Rows(i).Cells("KolicinaUk").Selected Then 'ulazak u ukupnu kolicinu
                        ' The current total is offered as the starting value of the quantity
                        ' entry.
                        dgvPovrat.Rows(i).Cells("KolicinaUk").Value = frmKolicina.Num(True, My.Resources.KOLIČINA_UKUPNO, False, CDec(dgvPovrat.Rows(i).Cells("KolicinaUk").Value), False, False, True, dgvPovrat.Rows(i).Cells("IDArtikla").Value, -1D, False)
                        ' A zero total also clears the nonconforming part, so Spremi receives 0
                        ' and 0 and removes the stored line.
                        If dgvPovrat.Rows(i).Cells("KolicinaUk").Value = 0 Then
                            dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                            dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0
                        End If

                        ' Lowering the total below the nonconforming amount resets the latter, but
                        ' unlike the tick branch this does not exit. Example: total 5 with 3
                        ' nonconforming, changed to 2, saves 2 and 0.
                        If dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value > dgvPovrat.Rows(i).Cells("KolicinaUk").Value Then
                            dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0
                            dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                            Poruka(My.Resources.NESUKLADNO_NE_SMIJE_BITI_VEĆE_)
                        End If
                        Spremi(dgvPovrat.Rows(i).Cells("IDArtikla").Value, dgvPovrat.Rows(i).Cells("KolicinaUk").Value, dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value)
                    ElseIf dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Selected And dgvPovrat.Rows(i).Cells("Nesukladno").Value = False Then 'slucaj kad pritisne na nesukladno bez kvacice kod oznake nesukladno
                        Poruka(My.Resources.OZNAČITE_NESUKLADNO)
                    ElseIf dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Selected And dgvPovrat.Rows(i).Cells("KolicinaUK").Value <= 0 Then
                        Poruka(My.Resources.UKUPNA_KOLIČINA_MORA_BITI_VEĆA)
                    ElseIf dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Selected And dgvPovrat.Rows(i).Cells("Nesukladno").Value = True And dgvPovrat.Rows(i).Cells("KolicinaUK").Value > 0 Then
                        ' Same entry and check as the tick branch, except that an over-large value
                        ' is reset and the line is still saved with 0 nonconforming.
                        dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = frmKolicina.Num(True, My.Resources.KOLIČINA_NESUKLADNO, False, CDec(dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value), False, False, True, dgvPovrat.Rows(i).Cells("IDArtikla").Value, -1D, False)
                        If dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value > dgvPovrat.Rows(i).Cells("KolicinaUk").Value Then
                            dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value = 0
                            dgvPovrat.Rows(i).Cells("Nesukladno").Value = False
                            Poruka(My.Resources.NESUKLADNO_NE_SMIJE_BITI_VEĆE_)
                        End If
                        Spremi(dgvPovrat.Rows(i).Cells("IDArtikla").Value, dgvPovrat.Rows(i).Cells("KolicinaUk").Value, dgvPovrat.Rows(i).Cells("KolicinaNesukladno").Value)
                    End If
                Next
            End If
        Catch ex As Exception
            ' One error message covers failures in the quantity entry, in the comparisons and in
            ' Spremi alike.
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_STAVKE, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Scrolls the grid one row per press; moving above the first row raises an exception that the
    ''' empty Catch ignores.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Try
            If dgvPovrat.RowCount > 1 Then dgvPovrat.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moving past the last row raises an exception that the empty Catch ignores.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Try
            If dgvPovrat.RowCount > 1 Then dgvPovrat.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highest BrStavke under the given header, so a new line gets the next number.
    ''' </summary>
    Private Function RedniBroj(mIDDok As Long) As Integer
        Dim dt As DataTable = Nothing
        Try
            ' MAX over no rows gives one NULL row, which is read as 0, so the first line of a
            ' header gets BrStavke 1; a failed query also yields 0.
            dt = SelectResult("Select max(BrStavke) as RB from PovratS where IDGlave=" & mIDDok, False, Nothing)
            If IsDBNull(dt.Rows(0)("RB")) Then
                RedniBroj = 0
            Else
                RedniBroj = dt.Rows(0)("RB")
            End If
            dt = Nothing
        Catch ex As Exception
            dt = Nothing
            RedniBroj = 0
        End Try
    End Function

    ''' <summary>
    ''' Inserts, updates or deletes the single PovratS line of one article under the open header of
    ''' the checked type. Both quantities zero means remove the line, or skip when there is none.
    ''' Returns True when no exception occurred and False after showing the error.
    ''' </summary>
    Private Function Spremi(mIDArtikla As Long, mKolicinaUk As Decimal, mKolicinaNesukladno As Decimal) As Boolean
        '###############################################################################################################################################################################################################
        '###############################################################################################################################################################################################################
        'nalaženje cijene
        Dim tCijena(5) As Object
        ' Only the first ';'-separated field of the NadjiCijenu result is used, stored as MPC and
        ' as the base of PDVIznos in the TRG insert.
        tCijena = Split(NadjiCijenu(mIDArtikla, True, False, False), ";")

        Dim dtTmp As DataTable = Nothing

        Dim komanda As String = ""
        ' The command is bound to the shared connection and transaction once, and each branch only
        ' swaps CommandText.
        Dim sqlkmd As New SqlClient.SqlCommand(komanda, myConnection, mTransaction)

        Try
            If rbTRGArtikli.Checked Then 'trgovacki
                ' Only the first row of the result is used, so one line per article is expected
                ' under a header.
                dtTmp = SelectResult("Select * from PovratS where IDGlave=" & nudIDTrg.Value & " and IDArtikla=" & mIDArtikla, False, Nothing)
                If dtTmp.Rows.Count = 0 Then 'ne postoji stavka
                    ' An empty entry for an article that has no line needs no row at all.
                    If mKolicinaUk = 0 And mKolicinaNesukladno = 0 Then 'ako se stavlja prazna stavka na storno
                        Exit Try
                    End If
                    ' New TRG line: BrStavke is RedniBroj plus 1, NC, Marza and MarzaIznos are 0,
                    ' and EAN is empty. PDVIznos is (price minus mAmbalaza) times rate / 100; for
                    ' example, price 10, packaging 0.5 and rate 25 give 9.5 × 0.25 = 2.375.
                    ' Replace changes a decimal comma from culture-dependent formatting into a
                    ' dot, so 2,5 goes to SQL as 2.5.
                    komanda = "INSERT INTO PovratS " &
                                "(IDGlave, " &
                                "BrStavke, " &
                                "IDArtikla, " &
                                "Kolicina, " &
                                "NC, " &
                                "Marza, " &
                                "MarzaIznos, " &
                                "PDVID, " &
                                "PDVStopa, " &
                                "PDVIznos, " &
                                "Ambalaza, " &
                                "MPC, " &
                                "EAN, " &
                                "KolicinaNesukladno) " &
                                "VALUES (" & nudIDTrg.Value & "," &
                                         RedniBroj(Convert.ToInt64(nudIDTrg.Value)) + 1 & "," &
                                         mIDArtikla & "," &
                                         Replace(mKolicinaUk, ",", ".") & ",0,0,0," &
                                         mPDVID(mIDArtikla, False) & "," &
                                         Replace(StopaPoreza(mPDVID(mIDArtikla, False)), ",", ".") & "," &
                                         Replace((tCijena(0) - mAmbalaza(mIDArtikla)) * (StopaPoreza(mPDVID(mIDArtikla, False)) / 100), ",", ".") & "," &
                                         Replace(mAmbalaza(mIDArtikla), ",", ".") & "," &
                                         Replace(tCijena(0), ",", ".") & ",''," &
                                         Replace(mKolicinaNesukladno, ",", ".") & ")"

                    sqlkmd.CommandText = komanda
                    sqlkmd.ExecuteNonQuery()
                Else
                    If mKolicinaUk = 0 And mKolicinaNesukladno = 0 Then 'ako se stavlja prazna stavka na storno
                        komanda = "DELETE FROM PovratS WHERE IDGlave = " & nudIDTrg.Value & " AND BrStavke = " & dtTmp.Rows(0)("BrStavke") & ";" &
                                  "UPDATE PovratS set BrStavke=BrStavke-1 where IDGlave=" & nudIDTrg.Value & " and BrStavke >" & dtTmp.Rows(0)("BrStavke")
                        sqlkmd.CommandText = komanda
                        sqlkmd.ExecuteNonQuery()
                    Else
                        ' Only the two quantities change; prices and tax stay as inserted until
                        ' btnPotvrdi refreshes them for TRG.
                        komanda = "UPDATE PovratS SET " &
                                  "Kolicina = " & Replace(mKolicinaUk, ",", ".") & "," &
                                  "KolicinaNesukladno = " & Replace(mKolicinaNesukladno, ",", ".") &
                                  "WHERE IDGlave = " & nudIDTrg.Value & " AND BrStavke = " & dtTmp.Rows(0)("BrStavke")
                        sqlkmd.CommandText = komanda
                        sqlkmd.ExecuteNonQuery()
                    End If

                End If
            ElseIf rbUGOArtikli.Checked Then 'ugo
                ' Same lookup under the open UGO header.
                dtTmp = SelectResult("Select * from PovratS where IDGlave=" & nudIDUgo.Value & " and IDArtikla=" & mIDArtikla, False, Nothing)
                If dtTmp.Rows.Count = 0 Then 'ne postoji stavka
                    If mKolicinaUk = 0 And mKolicinaNesukladno = 0 Then 'ako se stavlja prazna stavka na storno
                        Exit Try
                    End If
                    ' New UGO line: UnesenaKolicina repeats the total, UdioJMJ is 1, NC,
                    ' FakturnaCijena, UnesenaCijena and PDVIznos are 0, and no price from tCijena
                    ' is stored.
                    komanda = "INSERT INTO PovratS " &
                                "(IDGlave, " &
                                "BrStavke, " &
                                "IDArtikla, " &
                                "Kolicina, " &
                                "NC, " &
                                "FakturnaCijena, " &
                                "UnesenaKolicina, " &
                                "UnesenaCijena, " &
                                "UdioJMJ, " &
                                "PDVID, " &
                                "PDVStopa, " &
                                "PDVIznos, " &
                                "EAN, " &
                                "KolicinaNesukladno) " &
                                "VALUES (" & nudIDUgo.Value & "," &
                                         RedniBroj(Convert.ToInt64(nudIDUgo.Value)) + 1 & "," &
                                         mIDArtikla & "," &
                                         Replace(mKolicinaUk, ",", ".") & ",0,0," &
                                         Replace(mKolicinaUk, ",", ".") & ",0,1," &
                                         mPDVID(mIDArtikla, False) & "," &
                                         Replace(StopaPoreza(mPDVID(mIDArtikla, False)), ",", ".") & "," &
                                         "0,''," &
                                         Replace(mKolicinaNesukladno, ",", ".") & ")"

                    sqlkmd.CommandText = komanda
                    sqlkmd.ExecuteNonQuery()
                Else
                    If mKolicinaUk = 0 And mKolicinaNesukladno = 0 Then 'ako se stavlja prazna stavka na storno
                        ' Same delete and renumbering as in the TRG branch.
                        komanda = "DELETE FROM PovratS WHERE IDGlave = " & nudIDUgo.Value & " AND BrStavke = " & dtTmp.Rows(0)("BrStavke") & ";" &
                                  "UPDATE PovratS set BrStavke=BrStavke-1 where IDGlave=" & nudIDUgo.Value & " and BrStavke >" & dtTmp.Rows(0)("BrStavke")
                        sqlkmd.CommandText = komanda
                        sqlkmd.ExecuteNonQuery()
                    Else
                        ' Only the quantities of the existing UGO line are replaced.
                        komanda = "UPDATE PovratS SET " &
                                  "Kolicina = " & Replace(mKolicinaUk, ",", ".") & "," &
                                  "KolicinaNesukladno = " & Replace(mKolicinaNesukladno, ",", ".") &
                                  "WHERE IDGlave = " & nudIDUgo.Value & " AND BrStavke = " & dtTmp.Rows(0)("BrStavke")
                        sqlkmd.CommandText = komanda
                        sqlkmd.ExecuteNonQuery()
                    End If

                End If
            End If
            dtTmp = Nothing
            ' Also True when neither radio button is checked, since then no statement runs.
            Spremi = True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_STAVKE, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Spremi = False
        End Try
    End Function


    ''' <summary>
    ''' Creates a PovratG header for the checked type after confirmation, unless one is already
    ''' open, and then reloads the grid through PrikaziPovrat.
    ''' </summary>
    Private Sub btnKreiraj_Click(sender As Object, e As EventArgs) Handles btnKreiraj.Click
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.KREIRANJE_POVRATA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim komanda As String = ""
        Dim sqlkmd As New SqlClient.SqlCommand(komanda, myConnection, mTransaction)

        Dim BrVeza As Int64 = 0
        Try
            If rbTRGArtikli.Checked Then 'trgovacki
                ' A non-zero ID means an open TRG header is already loaded, and only one is
                ' allowed at a time.
                If nudIDTrg.Value <> 0 Then
                    Poruka(My.Resources.DOKUMENT_JE_VEĆ_OTVOREN)
                    Exit Sub
                End If
                ' The next BrojPovrata continues from the highest one for this MT, year and type.
                nudBrojDok.Value = ZadnjiPovratTrg() + 1
                ' The ID joins the MT padded to 5 digits, the last two year digits, a marker 1 and
                ' the number padded to 10 digits. Example: MT 12, year digits 24, number 7 gives
                ' the text 000122410000000007, stored as 122410000000007.
                BrVeza = (GetSetting(myEXEname, "Param", "MT", "0").ToString.PadLeft(5, "0")) & (Mid(DateAndTime.Year(DatumZBO), 3, 2).PadLeft(2, "0")) & ("1" & nudBrojDok.Value.ToString.PadLeft(10, "0"))

                ' IDENTITY_INSERT is switched on so the composed ID is stored instead of an
                ' identity-generated one; Zakljuceno, Storno and both Export flags start at 0 and
                ' VrstaSkladista is 'T'.
                komanda = "SET IDENTITY_INSERT PovratG ON; " &
                      "INSERT INTO PovratG " &
                      "(ID, " &
                      "MT, " &
                      "Godina, " &
                      "BrojPovrata, " &
                      "Datum, " &
                      "PartnerID, " &
                      "Napomena, " &
                      "Zakljuceno, " &
                      "Storno, " &
                      "VrstaSkladista, " &
                      "UserOrg, " &
                      "DatumOrg, " &
                      "Z, " &
                      "ExportZaklj, " &
                      "ExportStorno) " &
                      " VALUES (" & BrVeza & "," &
                       GetSetting(myEXEname, "Param", "MT", "0") & "," &
                      Year(DatumZBO) & "," &
                      nudBrojDok.Value & ",'" &
                      Format(DatumZBO, "yyyy-MM-dd HH:mm:ss") & "'," &
                      Dobavljac("300") & "," &
                     "'TRGOVAČKI POVRAT',0,0,'T'," &
                    "@UserOrg,'" &
                   Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                   ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ",0,0); SET IDENTITY_INSERT PovratG OFF"
                sqlkmd.CommandText = komanda
                ' Only the user name goes in as a parameter; every other value is built into the
                ' SQL text.
                sqlkmd.Parameters.AddWithValue("@UserOrg", My.User.Name)
                sqlkmd.ExecuteNonQuery()

                ' Storing the ID makes later Spremi calls attach lines to this header and blocks a
                ' second creation.
                nudIDTrg.Value = BrVeza
                PrikaziPovrat(True)
            ElseIf rbUGOArtikli.Checked Then 'ugo
                If nudIDUgo.Value <> 0 Then
                    Poruka(My.Resources.DOKUMENT_JE_VEĆ_OTVOREN)
                    Exit Sub
                End If
                nudBrojDok.Value = ZadnjiPovratUgo() + 1
                ' Same layout with marker 0, so TRG and UGO headers that share a number still get
                ' different IDs.
                BrVeza = (GetSetting(myEXEname, "Param", "MT", "0").ToString.PadLeft(5, "0")) & (Mid(DateAndTime.Year(DatumZBO), 3, 2).PadLeft(2, "0")) & ("0" & nudBrojDok.Value.ToString.PadLeft(10, "0"))

                ' Same header insert as TRG, with VrstaSkladista 'U' and its own Napomena.
                komanda = "SET IDENTITY_INSERT PovratG ON; " &
                      "INSERT INTO PovratG " &
                      "(ID, " &
                      "MT, " &
                      "Godina, " &
                      "BrojPovrata, " &
                      "Datum, " &
                      "PartnerID, " &
                      "Napomena, " &
                      "Zakljuceno, " &
                      "Storno, " &
                      "VrstaSkladista, " &
                      "UserOrg, " &
                      "DatumOrg, " &
                      "Z, " &
                      "ExportZaklj, " &
                      "ExportStorno) " &
                      " VALUES (" & BrVeza & "," &
                       GetSetting(myEXEname, "Param", "MT", "0") & "," &
                      Year(DatumZBO) & "," &
                      nudBrojDok.Value & ",'" &
                      Format(DatumZBO, "yyyy-MM-dd HH:mm:ss") & "'," &
                      Dobavljac("300") & "," &
                     "'UGOSTITELJSKI POVRAT',0,0,'U'," &
                    "@UserOrg,'" &
                   Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                   ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ",0,0); SET IDENTITY_INSERT PovratG OFF"
                sqlkmd.CommandText = komanda
                sqlkmd.Parameters.AddWithValue("@UserOrg", My.User.Name)
                sqlkmd.ExecuteNonQuery()

                nudIDUgo.Value = BrVeza
                PrikaziPovrat(False)
            End If

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_KREIRANJU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Highest TRG BrojPovrata for this MT and year, so numbering starts again at 1 for each year;
    ''' NULL or a failed query gives 0.
    ''' </summary>
    Private Function ZadnjiPovratTrg() As Int64
        Dim dt As DataTable = Nothing
        Try
            dt = SelectResult("Select Max(BrojPovrata) as Br from PovratG where VrstaSkladista = 'T' and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And Godina = " & Year(DatumZBO), False, Nothing)
            If IsDBNull(dt.Rows(0)("Br")) Then
                ZadnjiPovratTrg = 0
            Else
                ZadnjiPovratTrg = dt.Rows(0)("Br")
            End If
            dt = Nothing
        Catch ex As Exception
            dt = Nothing
            ZadnjiPovratTrg = 0
        End Try
    End Function

    ''' <summary>
    ''' Same as ZadnjiPovratTrg, for VrstaSkladista 'U'.
    ''' </summary>
    Private Function ZadnjiPovratUgo() As Int64
        Dim dt As DataTable = Nothing
        Try
            dt = SelectResult("Select Max(BrojPovrata) as Br from PovratG where VrstaSkladista = 'U' and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And Godina = " & Year(DatumZBO), False, Nothing)
            If IsDBNull(dt.Rows(0)("Br")) Then
                ZadnjiPovratUgo = 0
            Else
                ZadnjiPovratUgo = dt.Rows(0)("Br")
            End If
            dt = Nothing
        Catch ex As Exception
            dt = Nothing
            ZadnjiPovratUgo = 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the Adresar ID whose VanjskiID matches the given text, or 0 when no row matches or
    ''' the query fails.
    ''' </summary>
    Private Function Dobavljac(ByVal VanjskiID As String) As Long
        Dim dtTemp As DataTable = Nothing
        Try
            dtTemp = SelectResult("Select ID from Adresar where VanjskiID='" & VanjskiID & "'", False, Nothing)
            If dtTemp.Rows.Count = 0 Then
                Dobavljac = 0
            Else
                Dobavljac = dtTemp.Rows(0)("ID")
            End If
            dtTemp = Nothing
        Catch ex As Exception
            dtTemp = Nothing
            Dobavljac = 0
        End Try
    End Function

    ''' <summary>
    ''' Loads the TRG document only when the click leaves the button checked and no load is running.
    ''' </summary>
    Private Sub rbTRGArtikli_Click(sender As Object, e As EventArgs) Handles rbTRGArtikli.Click
        If rbTRGArtikli.Checked Then
            If mPovratPrikazan = False Then
                PrikaziPovrat(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same for UGO.
    ''' </summary>
    Private Sub rbUGOArtikli_Click(sender As Object, e As EventArgs) Handles rbUGOArtikli.Click
        If rbUGOArtikli.Checked Then
            If mPovratPrikazan = False Then
                PrikaziPovrat(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the open header of the chosen type into the form and fills the grid. With no open
    ''' header, it allows Create, zeroes all IDs and binds an empty table. Otherwise it binds the
    ''' active articles of the department and copies the saved quantities onto them.
    ''' </summary>
    Private Sub PrikaziPovrat(TRGPovrat As Boolean)
        mPovratPrikazan = True

        Dim dtDokument As DataTable = Nothing
        Dim dtArtikli As DataTable = Nothing
        Dim dtPovrat As DataTable = Nothing
        ' This empty two-column table is bound when no open header exists.
        Dim dt As New DataTable("dtTmp")
        Dim col As DataColumn = New DataColumn("IDArtikla", GetType(Int64))
        dt.Columns.Add(col)
        col = New DataColumn("NazivArtikla", GetType(String))
        dt.Columns.Add(col)
        Try
            If TRGPovrat Then
                ' Zakljuceno=0 limits the search to headers not yet closed; after btnPotvrdi
                ' closes one, this finds none and the form returns to the create state.
                dtDokument = SelectResult("Select ID, BrojPovrata from PovratG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " And Godina = " & Year(DatumZBO) & " and VrstaSkladista='T' and Zakljuceno=0", False, Nothing)
                If dtDokument.Rows.Count = 0 Then
                    btnKreiraj.Enabled = True
                    btnBrisi.Enabled = False
                    nudBrojDok.Value = 0
                    nudIDTrg.Value = 0
                    nudIDUgo.Value = 0
                    dgvPovrat.DataSource = dt
                    dgvPovrat.ClearSelection()
                Else
                    btnKreiraj.Enabled = False
                    btnBrisi.Enabled = True
                    ' If several open headers match, only the first row returned is used.
                    nudIDTrg.Value = dtDokument.Rows(0)("ID")
                    nudBrojDok.Value = dtDokument.Rows(0)("BrojPovrata")
                    ' TRG lists only articles with Vrsta 9 in the department returned by
                    ' frmOdjeliDokumenti.PostaviOdjele, ordered by name.
                    dtArtikli = SelectResult("Select ID as IDArtikla, Naziv as NazivArtikla from Artikli where Aktivan=1 and Odjel = " & frmOdjeliDokumenti.PostaviOdjele(True, False) & " and Vrsta = 9 order by Naziv", False, Nothing)
                    dgvPovrat.DataSource = dtArtikli
                    dgvPovrat.ClearSelection()
                    ' The left join keeps lines whose article is missing, but such lines find no
                    ' grid row below and are not shown.
                    dtPovrat = SelectResult("Select Artikli.ID, Artikli.Naziv as NazivArtikla, PovratS.Kolicina as KolicinaUk, PovratS.KolicinaNesukladno from PovratS left join Artikli on PovratS.IDArtikla=Artikli.ID where IDGlave=" & dtDokument.Rows(0)("ID") & " order by Artikli.Naziv ", False, Nothing)
                    If dtPovrat.Rows.Count <> 0 Then

                        ' Each saved line is matched to grid rows by article ID, so quantities
                        ' appear only for articles present in the list.
                        For i As Integer = 0 To dtPovrat.Rows.Count - 1
                            For j As Integer = 0 To dgvPovrat.Rows.Count - 1
                                If dgvPovrat.Rows(j).Cells("IDArtikla").Value = dtPovrat.Rows(i)("ID") Then
                                    dgvPovrat.Rows(j).Cells("KolicinaUk").Value = dtPovrat.Rows(i)("KolicinaUk")
                                    dgvPovrat.Rows(j).Cells("KolicinaNesukladno").Value = dtPovrat.Rows(i)("KolicinaNesukladno")
                                    ' The tick is derived from the stored amount: any
                                    ' nonconforming quantity above 0 shows as ticked.
                                    If dtPovrat.Rows(i)("KolicinaNesukladno") > 0 Then
                                        dgvPovrat.Rows(j).Cells("Nesukladno").Value = True
                                    Else
                                        dgvPovrat.Rows(j).Cells("Nesukladno").Value = False
                                    End If
                                End If
                            Next
                        Next

                    End If
                    dtArtikli = Nothing
                    dtPovrat = Nothing

                    dtDokument = Nothing
                End If

            Else
                If TRGPovrat = False Then
                    ' The UGO search mirrors TRG with VrstaSkladista 'U'.
                    dtDokument = SelectResult("Select ID, BrojPovrata from PovratG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " And Godina = " & Year(DatumZBO) & " and VrstaSkladista='U' and Zakljuceno=0", False, Nothing)
                    If dtDokument.Rows.Count = 0 Then
                        btnKreiraj.Enabled = True
                        btnBrisi.Enabled = False
                        nudBrojDok.Value = 0
                        nudIDTrg.Value = 0
                        nudIDUgo.Value = 0
                        dgvPovrat.DataSource = dt
                        dgvPovrat.ClearSelection()
                    Else
                        btnKreiraj.Enabled = False
                        btnBrisi.Enabled = True
                        nudIDUgo.Value = dtDokument.Rows(0)("ID")
                        nudBrojDok.Value = dtDokument.Rows(0)("BrojPovrata")
                        ' UGO lists articles whose Vrsta is neither 0 nor 9, so its list never
                        ' overlaps the TRG list.
                        dtArtikli = SelectResult("Select ID as IDArtikla, Naziv as NazivArtikla from Artikli where Aktivan=1 and Odjel = " & frmOdjeliDokumenti.PostaviOdjele(False, False) & " and Vrsta <> 0 and Vrsta <> 9 order by Naziv", False, Nothing)
                        dgvPovrat.DataSource = dtArtikli
                        dgvPovrat.ClearSelection()
                        dtPovrat = SelectResult("Select Artikli.ID, Artikli.Naziv as NazivArtikla, PovratS.Kolicina as KolicinaUk, PovratS.KolicinaNesukladno from PovratS left join Artikli on PovratS.IDArtikla=Artikli.ID where IDGlave=" & dtDokument.Rows(0)("ID") & " order by Artikli.Naziv ", False, Nothing)
                        If dtPovrat.Rows.Count <> 0 Then

                            For i As Integer = 0 To dtPovrat.Rows.Count - 1
                                For j As Integer = 0 To dgvPovrat.Rows.Count - 1
                                    If dgvPovrat.Rows(j).Cells("IDArtikla").Value = dtPovrat.Rows(i)("ID") Then
                                        dgvPovrat.Rows(j).Cells("KolicinaUk").Value = dtPovrat.Rows(i)("KolicinaUk")
                                        dgvPovrat.Rows(j).Cells("KolicinaNesukladno").Value = dtPovrat.Rows(i)("KolicinaNesukladno")
                                        If dtPovrat.Rows(i)("KolicinaNesukladno") > 0 Then
                                            dgvPovrat.Rows(j).Cells("Nesukladno").Value = True
                                        Else
                                            dgvPovrat.Rows(j).Cells("Nesukladno").Value = False
                                        End If
                                    End If
                                Next
                            Next
                        End If
                        dtArtikli = Nothing
                        dtPovrat = Nothing

                        dtDokument = Nothing
                    End If
                End If
            End If
            dt = Nothing
            ' Reset on both the success and the error path, so the radio clicks can load again.
            mPovratPrikazan = False
        Catch ex As Exception
            dt = Nothing
            dtArtikli = Nothing
            dtPovrat = Nothing
            dtDokument = Nothing
            mPovratPrikazan = False
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, swapping the two colour pairs so the checked one shows light
    ''' background with dark text and the other the reverse.
    ''' </summary>
    Private Sub rbTRGArtikli_CheckedChanged(sender As Object, e As EventArgs) Handles rbTRGArtikli.CheckedChanged, rbUGOArtikli.CheckedChanged
        If rbTRGArtikli.Checked Then
            rbTRGArtikli.BackColor = Color.FromArgb(255, 255, 192)
            rbTRGArtikli.ForeColor = Color.FromArgb(64, 0, 0)
            rbUGOArtikli.BackColor = Color.FromArgb(64, 0, 0)
            rbUGOArtikli.ForeColor = Color.FromArgb(255, 255, 192)
        ElseIf rbUGOArtikli.Checked Then
            rbUGOArtikli.BackColor = Color.FromArgb(255, 255, 192)
            rbUGOArtikli.ForeColor = Color.FromArgb(64, 0, 0)
            rbTRGArtikli.BackColor = Color.FromArgb(64, 0, 0)
            rbTRGArtikli.ForeColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the open document of the checked type after confirmation, then reloads, which leaves
    ''' the form in the create state.
    ''' </summary>
    Private Sub btnBrisi_Click(sender As Object, e As EventArgs) Handles btnBrisi.Click
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE_POVRATA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim komanda As String = ""
        Dim sqlkmd As New SqlClient.SqlCommand(komanda, myConnection, mTransaction)

        Try

            If rbTRGArtikli.Checked Then 'TRG
                ' Lines are removed before their header, so a failure between the two statements
                ' cannot leave lines pointing at a missing header.
                komanda = "DELETE FROM PovratS where IDGlave=" & nudIDTrg.Value
                sqlkmd.CommandText = komanda
                sqlkmd.ExecuteNonQuery()
                komanda = "DELETE FROM PovratG where ID=" & nudIDTrg.Value
                sqlkmd.CommandText = komanda
                sqlkmd.ExecuteNonQuery()
                PrikaziPovrat(True)
            ElseIf rbUGOArtikli.Checked Then 'UGO
                komanda = "DELETE FROM PovratS where IDGlave=" & nudIDUgo.Value
                sqlkmd.CommandText = komanda
                sqlkmd.ExecuteNonQuery()
                komanda = "DELETE FROM PovratG where ID=" & nudIDUgo.Value
                sqlkmd.CommandText = komanda
                sqlkmd.ExecuteNonQuery()

                PrikaziPovrat(False)
            End If
            Poruka(My.Resources.POVRAT_USPJEŠNO_OBRISAN)

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the open document of the checked type; a grid without rows means there is nothing to
    ''' print.
    ''' </summary>
    Private Sub btnIspis_Click(sender As Object, e As EventArgs) Handles btnIspis.Click
        Try
            If dgvPovrat.Rows.Count = 0 Then
                Poruka(My.Resources.NEMA_STAVAKA_ZA_ISPIS)
                Exit Sub
            End If
            ' When TRG is not checked, the UGO ID is used.
            IspisPovrata(IIf(rbTRGArtikli.Checked, nudIDTrg.Value, nudIDUgo.Value))
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the open document of the checked type after confirmation: TRG lines get fresh tax and
    ''' price values, ZakljuciPovrat closes the header, the document is printed and the form
    ''' reloads.
    ''' </summary>
    Private Sub btnPotvrdi_Click(sender As Object, e As EventArgs) Handles btnPotvrdi.Click
        ' The grid holds every listed article, so this check passes even with no saved lines; the
        ' PovratS query below is the real check.
        If dgvPovrat.Rows.Count = 0 Then 'prazan grid
            Poruka(My.Resources.NEMA_STAVAKA_ZA_PRIJENOS)
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.ZAKLJUČENJE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
            Exit Sub
        End If
        '###############################################################################################################################################################################################################
        '###############################################################################################################################################################################################################
        'nalaženje cijene
        Dim tCijena(5) As Object
        ' DoEvents lets the busy message paint before the database work blocks the form.
        poruka_radim(False, "", "")
        Application.DoEvents()
        Dim dtTemp As DataTable = Nothing

        Dim komanda As String = ""
        Dim sqlkmd As New SqlClient.SqlCommand(komanda, myConnection, mTransaction)

        Try

            If rbTRGArtikli.Checked Then 'trg

                ' Lines are read from the database rather than the grid, since only lines saved by
                ' Spremi will be closed.
                dtTemp = SelectResult("Select IDArtikla from PovratS where IDGlave=" & nudIDTrg.Value, False, Nothing)

                If dtTemp.Rows.Count = 0 Then
                    poruka_radim(True, "", "")
                    Poruka(My.Resources.NEMA_STAVAKA_ZA_PRIJENOS)
                    dtTemp = Nothing
                    Exit Sub
                End If

                For i As Integer = 0 To dtTemp.Rows.Count - 1
                    ' Tax and price are recomputed at closing, so prices that changed since the
                    ' lines were entered are used. Example: a new price 12 with packaging 0.5 and
                    ' rate 25 gives a PDVIznos of 11.5 × 0.25 = 2.875.
                    tCijena = Split(NadjiCijenu(dtTemp.Rows(i)("IDArtikla"), True, False, False), ";")
                    komanda = "UPDATE PovratS SET " &
                                " PDVID = " & mPDVID(dtTemp.Rows(i)("IDArtikla"), False) & "," &
                                " PDVStopa = " & Replace(StopaPoreza(mPDVID(dtTemp.Rows(i)("IDArtikla"), False)), ",", ".") & "," &
                                " PDVIznos = " & Replace((tCijena(0) - mAmbalaza(dtTemp.Rows(i)("IDArtikla"))) * (StopaPoreza(mPDVID(dtTemp.Rows(i)("IDArtikla"), False)) / 100), ",", ".") & "," &
                                " Ambalaza = " & Replace(mAmbalaza(dtTemp.Rows(i)("IDArtikla")), ",", ".") & "," &
                                " MPC = " & Replace(tCijena(0), ",", ".") &
                                " where IDGlave=" & nudIDTrg.Value & " and IDArtikla=" & dtTemp.Rows(i)("IDArtikla")

                    sqlkmd.CommandText = komanda
                    sqlkmd.ExecuteNonQuery()
                Next

                dtTemp = Nothing
            ElseIf rbUGOArtikli.Checked Then 'ugo
                ' UGO lines keep the values set at insert; only their presence is checked.
                dtTemp = SelectResult("Select IDArtikla from PovratS where IDGlave=" & nudIDUgo.Value, False, Nothing)

                If dtTemp.Rows.Count = 0 Then
                    poruka_radim(True, "", "")
                    Poruka(My.Resources.NEMA_STAVAKA_ZA_PRIJENOS)
                    dtTemp = Nothing
                    Exit Sub
                End If
            End If

            ' The first argument is the header ID of the checked type, and the third argument
            ' tells whether it is TRG.
            If ZakljuciPovrat(IIf(rbTRGArtikli.Checked, nudIDTrg.Value, nudIDUgo.Value), False, IIf(rbTRGArtikli.Checked, True, False), False) = True Then
                ' Printing has its own Try, so a print failure shows its own message while the
                ' closing still counts as successful.
                Try
                    IspisPovrata(IIf(rbTRGArtikli.Checked, nudIDTrg.Value, nudIDUgo.Value))
                Catch ex As Exception
                    moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
                ' Reloading finds no open header of this type, so the form moves to the create
                ' state.
                PrikaziPovrat(IIf(rbTRGArtikli.Checked, True, False))
                poruka_radim(True, "", "")
                Poruka(My.Resources.POVRAT_USPJEŠNO_ZAKLJUČEN_I_PO)
            Else
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            ' This Catch hides the busy message and shows the closing error.
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_POVRATA, My.Resources.POVRAT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    Private Sub dgvPovrat_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPovrat.CellContentClick

    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub dgvPovrat_ClientSizeChanged(sender As Object, e As EventArgs) Handles dgvPovrat.ClientSizeChanged

    End Sub
End Class
