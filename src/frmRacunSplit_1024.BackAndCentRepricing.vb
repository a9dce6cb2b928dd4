' Handles leaving the split form, a two-state toggle on btnR1, and repricing of the rows in
' dgvNaStolu and dgvZaNaplatu from the Cjenik table. All database work runs on myConnection inside
' mTransaction, and every lookup goes through SelectParam, which fills a DataTable from a
' parameterized query. On leaving, if the register was switched, the rows in dgvZaNaplatu get a
' new BrojNarudzbe and the temporary MT and Kasa, and the Tmp settings become the live MT and
' BrKase. CentSplitStavke only changes grid values, while CentNaplata also writes Cijena and
' Popust back to Narudzbe; both end by calling Iznos.
Imports System.Data.SqlClient

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid of rows whose ID, IDartikla, Kolicina and Cijena cells are read and written here.
    ''' </summary>
    Friend WithEvents dgvNaStolu As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Two-state button whose Tag ("0" or "1") holds its state; the labels below supply its text
    ''' for each state.
    ''' </summary>
    Friend WithEvents btnR1 As CButtonLib.CButton
    Friend WithEvents lblbtnR1 As System.Windows.Forms.Label
    Friend WithEvents lblbtnBezR1 As System.Windows.Forms.Label

    Private Sub btnNazad_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNazad.MouseUp
        Dim strIns As String
        Dim myCook As SqlCommand
        ' Renumbering runs only when Drzava is "1", KasaPrebacena is set and TmpMT is not "0"; all
        ' three must hold.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
            If KasaPrebacena Then
                If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
                    Dim NoviBroj As Integer
                    strIns = ""
                    ' Built on the form's connection and transaction, so each update below joins
                    ' mTransaction.
                    myCook = New SqlCommand("", myConnection, mTransaction)

                    Dim dtTmp As DataTable = Nothing
                    ' Max() with no GROUP BY returns one row even when nothing matches, so Rows(0)
                    ' exists and holds DBNull in that case.
                    dtTmp = SelectParam("Select max(BrojNarudzbe) as Br from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol", New SqlParameter("@MT", GetSetting(myEXEname, "Param", "TmpMT", "0")), New SqlParameter("@Kasa", GetSetting(myEXEname, "Param", "TmpBrKase", "0")), New SqlParameter("@Stol", Me.lblStol.Text))
                    ' Example: no earlier rows for this MT, Kasa and Stol gives 1; a max of 7
                    ' gives 8.
                    If IsDBNull(dtTmp.Rows(0)("Br")) Then
                        NoviBroj = 1
                    Else
                        NoviBroj = dtTmp.Rows(0)("Br") + 1
                    End If


                    Dim I As Integer
                    If dgvZaNaplatu.RowCount > 0 Then
                        ' Each row gets BrStavke I + 1, so three rows become items 1, 2 and 3
                        ' under the same NoviBroj.
                        For I = 0 To dgvZaNaplatu.RowCount - 1
                            ' The one command is reused, so old parameters must be cleared before
                            ' adding this row's.
                            myCook.Parameters.Clear()
                            myCook.Parameters.AddWithValue("@BrojNarudzbe", NoviBroj)
                            myCook.Parameters.AddWithValue("@BrStavke", I + 1)
                            myCook.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
                            myCook.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
                            ' The ID1 cell of the row is the key for every table updated in this
                            ' iteration.
                            myCook.Parameters.AddWithValue("@ID", Me.dgvZaNaplatu.Rows(I).Cells("ID1").Value)
                            strIns = "UPDATE Narudzbe SET BrojNarudzbe=@BrojNarudzbe, BrStavke=@BrStavke, MT=@MT, Kasa=@Kasa where ID=@ID"
                            myCook.CommandText = strIns
                            myCook.ExecuteNonQuery()
                            strIns = "UPDATE NarudzbeMenu SET BrojNarudzbe=@BrojNarudzbe, BrStavkeNarudzbe=@BrStavke, MT=@MT, Kasa=@Kasa where ID=@ID"
                            myCook.CommandText = strIns
                            myCook.ExecuteNonQuery()

                            ' The Cook tables are updated only when the NarudzbeCook setting is
                            ' "1".
                            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                                strIns = "UPDATE NarudzbeCook SET BrojNarudzbe=@BrojNarudzbe, BrStavke=@BrStavke, MT=@MT, Kasa=@Kasa where ID=@ID"
                                myCook.CommandText = strIns
                                myCook.ExecuteNonQuery()
                                strIns = "UPDATE NarudzbeMenuCook SET BrojNarudzbe=@BrojNarudzbe, BrStavkeNarudzbe=@BrStavke, MT=@MT, Kasa=@Kasa where ID=@ID"
                                myCook.CommandText = strIns
                                myCook.ExecuteNonQuery()
                            End If
                        Next
                    End If
                    ' This runs after the loop because the loop reads TmpMT and TmpBrKase on each
                    ' row; deleting them first would give "0" to every update.
                    SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
                    SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
                    DeleteSetting(myEXEname, "Param", "TmpMT")
                    DeleteSetting(myEXEname, "Param", "TmpBrKase")
                    ' Rerun after the settings change so the Init routines load data for the new
                    ' MT and BrKase.
                    InitPoruka()
                    InitPoreza()
                    InitKase(1)
                    InitOpcija()
                    ' Cleared so a later Back click does not renumber again.
                    KasaPrebacena = False


                End If
            End If
        End If

        'skidanje loyality
        If mod_app_options.read_opt(eApp_Options.LoyalityOn_OFF, 204, False) = "1" Then
            Try
                ' A non-empty Tag on btnLoyality marks applied loyalty; then Popust is reset to 0
                ' for every row in both grids.
                If btnLoyality.Tag <> "" Then

                    Dim strUpdate As String
                    Dim myCommand As SqlCommand
                    strUpdate = ""

                    myCommand = New SqlCommand("", myConnection, mTransaction)

                    Dim ID As Integer
                    ' ID here is a row index, not a database ID; the key comes from the row's ID
                    ' cell.
                    For ID = 0 To dgvNaStolu.RowCount - 1

                        strUpdate = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                        myCommand.Parameters.Clear()
                        myCommand.Parameters.AddWithValue("@ID", dgvNaStolu.Rows(ID).Cells("ID").Value)
                        myCommand.CommandText = strUpdate
                        myCommand.ExecuteNonQuery()

                    Next

                    For ID = 0 To dgvZaNaplatu.RowCount - 1
                        strUpdate = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                        myCommand.Parameters.Clear()
                        myCommand.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(ID).Cells("ID1").Value)
                        myCommand.CommandText = strUpdate
                        myCommand.ExecuteNonQuery()

                    Next
                End If
            Catch ex As Exception
                ' Errors are shown, not rethrown, so the form still goes on to frmKasaUgo_1024.
                MsgBox(ex.Message)
            End Try
        End If
        ' The table label is copied to the default instance of frmKasaUgo_1024 before it is shown
        ' and this form closes.
        frmKasaUgo_1024.lblStol.Text = Me.lblStol.Text
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Flips between two states: Tag "0" becomes "1" with a green centre and lblbtnR1 text;
    ''' otherwise back to "0" with a dark red centre and lblbtnBezR1 text.
    ''' </summary>
    Private Sub btnR1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnR1.MouseUp

        Dim pCO As New CButtonLib.cBlendItems
        If btnR1.Tag = "0" Then
            pCO.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            ' Stops at 0, about 0.506 and 1 put the middle colour near the centre of the gradient.
            pCO.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
            btnR1.ColorFillBlend = pCO
            btnR1.Tag = "1"
            btnR1.Text = lblbtnR1.Text
        Else
            pCO.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            pCO.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
            btnR1.ColorFillBlend = pCO
            btnR1.Tag = "0"
            btnR1.Text = lblbtnBezR1.Text
        End If


    End Sub
    ''' <summary>
    ''' Reprices both grids without saving: for each row, the price column MPC plus myCentTipCijene
    ''' is read, MPC1 is used when it is 0, and Cijena becomes Kolicina times that price. Example:
    ''' tier 2, MPC2 = 0, MPC1 = 10, Kolicina 3 gives 30.
    ''' </summary>
    Sub CentSplitStavke()
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim dtTemp As DataTable
        Dim I, J As Integer

        For I = 0 To dgvNaStolu.RowCount - 1
            ' The column name is built by joining myCentTipCijene to "MPC"; MT and Kasa come from
            ' the nudMT and nudBrKase controls.
            dtTemp = SelectParam("Select MPC" & myCentTipCijene.ToString & " as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvNaStolu.Rows(I).Cells("IDartikla").Value))
            If dtTemp.Rows.Count > 0 Then
                ' A zero in the chosen tier falls back to MPC1, the first tier.
                If dtTemp.Rows(0)("Cijena") = 0 Then
                    dtTemp = SelectParam("Select MPC1 as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvNaStolu.Rows(I).Cells("IDartikla").Value))
                End If
                dgvNaStolu.Rows(I).Cells("Cijena").Value = dgvNaStolu.Rows(I).Cells("Kolicina").Value * dtTemp.Rows(0)("Cijena")
            End If

            ' A non-zero increase overwrites the value set above. Example: price 10,
            ' myCentPovecanjeCijene 15, Kolicina 2 gives (10 + 1.5) * 2 = 23. With no Cjenik row
            ' the cell keeps its old value.
            If myCentPovecanjeCijene <> 0 AndAlso dtTemp.Rows.Count > 0 Then
                dgvNaStolu.Rows(I).Cells("Cijena").Value = (dtTemp.Rows(0)("Cijena") + dtTemp.Rows(0)("Cijena") * myCentPovecanjeCijene / 100) * dgvNaStolu.Rows(I).Cells("Kolicina").Value
            End If
        Next

        ' Same steps as above for dgvZaNaplatu, whose cells carry a "1" suffix.
        For J = 0 To dgvZaNaplatu.RowCount - 1
            dtTemp = SelectParam("Select MPC" & myCentTipCijene.ToString & " as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvZaNaplatu.Rows(J).Cells("IDartikla1").Value))
            If dtTemp.Rows.Count > 0 Then
                If dtTemp.Rows(0)("Cijena") = 0 Then
                    dtTemp = SelectParam("Select MPC1 as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvZaNaplatu.Rows(J).Cells("IDartikla1").Value))
                End If
                dgvZaNaplatu.Rows(J).Cells("Cijena1").Value = dgvZaNaplatu.Rows(J).Cells("Kolicina1").Value * dtTemp.Rows(0)("Cijena")
            End If

            If myCentPovecanjeCijene <> 0 AndAlso dtTemp.Rows.Count > 0 Then
                dgvZaNaplatu.Rows(J).Cells("Cijena1").Value = (dtTemp.Rows(0)("Cijena") + dtTemp.Rows(0)("Cijena") * myCentPovecanjeCijene / 100) * dgvZaNaplatu.Rows(J).Cells("Kolicina1").Value
            End If
        Next

        ' Called once after both grids are updated.
        Iznos()
    End Sub

    ''' <summary>
    ''' Reprices only dgvZaNaplatu and also saves to Narudzbe, using the same tier lookup and MPC1
    ''' fallback as CentSplitStavke.
    ''' </summary>
    Sub CentNaplata()
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim dtTemp As DataTable
        Dim J As Integer
        Dim strUpdate As String

        For J = 0 To dgvZaNaplatu.RowCount - 1
            dtTemp = SelectParam("Select MPC" & myCentTipCijene.ToString & " as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvZaNaplatu.Rows(J).Cells("IDartikla1").Value))
            If dtTemp.Rows.Count > 0 Then
                If dtTemp.Rows(0)("Cijena") = 0 Then
                    dtTemp = SelectParam("Select MPC1 as Cijena from Cjenik where MT=@MT and Kasa=@Kasa and IDArtikla=@IDArtikla", New SqlParameter("@MT", Me.nudMT.Value), New SqlParameter("@Kasa", Me.nudBrKase.Value), New SqlParameter("@IDArtikla", dgvZaNaplatu.Rows(J).Cells("IDartikla1").Value))
                End If
                dgvZaNaplatu.Rows(J).Cells("Cijena1").Value = dgvZaNaplatu.Rows(J).Cells("Kolicina1").Value * dtTemp.Rows(0)("Cijena")
                strUpdate = "UPDATE Narudzbe SET Cijena = @Cijena where ID = @ID"
                myCommand.Parameters.Clear()
                ' The unit price is saved, while the grid holds quantity times price; example:
                ' price 10, Kolicina 3 saves 10 and shows 30.
                myCommand.Parameters.AddWithValue("@Cijena", dtTemp.Rows(0)("Cijena"))
                myCommand.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(J).Cells("ID1").Value)
                myCommand.CommandText = strUpdate
                myCommand.ExecuteNonQuery()
            End If

            ' With an increase, the grid shows the raised total, but Narudzbe keeps the base price
            ' in Cijena and the percentage in Popust.
            If myCentPovecanjeCijene <> 0 AndAlso dtTemp.Rows.Count > 0 Then
                dgvZaNaplatu.Rows(J).Cells("Cijena1").Value = (dtTemp.Rows(0)("Cijena") + dtTemp.Rows(0)("Cijena") * myCentPovecanjeCijene / 100) * dgvZaNaplatu.Rows(J).Cells("Kolicina1").Value
                strUpdate = "UPDATE Narudzbe SET Popust = @Popust where ID = @ID"
                myCommand.Parameters.Clear()
                ' The price change is negated, so 15 is stored as -15 and -15 is stored as 15.
                myCommand.Parameters.AddWithValue("@Popust", -myCentPovecanjeCijene)
                myCommand.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(J).Cells("ID1").Value)
                myCommand.CommandText = strUpdate
                myCommand.ExecuteNonQuery()
            End If
        Next

        ' Called after every row is repriced and saved.
        Iznos()
    End Sub

    ''' <summary>
    ''' Runs strSelect with the given parameters on the form's connection and transaction and
    ''' returns the filled table; a query with no matches returns a table with zero rows, which
    ''' callers check through Rows.Count.
    ''' </summary>
    Private Function SelectParam(ByVal strSelect As String, ByVal ParamArray parametri() As SqlParameter) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlCommand(strSelect, myConnection, mTransaction)
            cmd.Parameters.AddRange(parametri)
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function


End Class
