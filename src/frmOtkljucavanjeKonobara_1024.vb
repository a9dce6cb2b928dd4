' Lists waiters whose bills are marked locked and lets the user tick some and unlock them. Load
' fills the grid with one row per waiter on bills with KonobarZakljucen = 1. The unlock button
' walks every row and, for each ticked one, runs two updates on the shared connection and
' transaction. Both updates are scoped to the MT and register number read from settings.
Imports System.Data.SqlClient
Public Class frmOtkljucavanjeKonobara_1024
    Private Sub frmOtkljucavanjeKonobara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mySqlQuery As String
        mySqlQuery = " select RacuniG.Konobar as IDKonobara, Operateri.ImeOperatera as NazivKonobara from RacuniG " & _
                     " left join Operateri on RacuniG.Konobar=Operateri.ID " & _
                     " where KonobarZakljucen = 1 " & _
                     " group by RacuniG.Konobar, Operateri.ImeOperatera"
        ' The left join keeps waiters with no Operateri record (empty name), and grouping gives
        ' one row per waiter.
        dgvKonobari.DataSource = SelectResult(mySqlQuery, False, Nothing)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub dgvKonobari_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKonobari.CellContentClick
        If e.ColumnIndex = 0 Then
            ' Clicking column 0 flips chk on the first selected row, which is not necessarily
            ' e.RowIndex.
            If dgvKonobari.SelectedRows(0).Cells("chk").Value = True Then
                dgvKonobari.SelectedRows(0).Cells("chk").Value = False
            Else : dgvKonobari.SelectedRows(0).Cells("chk").Value = True
            End If
        End If
    End Sub

    Private Sub btnOtkljucaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtkljucaj.Click
        Dim cmdGroup As New SqlCommand("", myConnection, mTransaction)
        Try
            For i As Integer = 0 To dgvKonobari.Rows.Count - 1
                If dgvKonobari.Rows(i).Cells("chk").Value = True Then
                    ' One command object serves every ticked row, so parameters are cleared before
                    ' each row's set is added.
                    cmdGroup.Parameters.Clear()
                    cmdGroup.Parameters.AddWithValue("@DatumOtklj", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                    cmdGroup.Parameters.AddWithValue("@UserOtklj", myUserName)
                    ' MT and register number fall back to "0" when no setting is stored.
                    cmdGroup.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                    cmdGroup.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                    cmdGroup.Parameters.AddWithValue("@Konobar", If(dgvKonobari.Rows(i).Cells("IDKonobara").Value, DBNull.Value))
                    ' This must run before the RacuniG update, because its subquery finds the
                    ' waiter's wallets through RacuniG.IDNovcanika, which the next statement sets
                    ' to 0.
                    cmdGroup.CommandText = "UPDATE NovcanikG SET DatumOtklj=@DatumOtklj,UserOtklj=@UserOtklj" & _
                                           ",SmartCommStatus=1" & _
                                           " where NovcanikG.MT=@MT" & _
                                           " and NovcanikG.Kasa=@Kasa" & _
                                           " and NovcanikG.ID in (Select IDNovcanika from RacuniG where Konobar=@Konobar and RacuniG.MT=@MT and RacuniG.Kasa=@Kasa group by IDNovcanika)"
                    cmdGroup.ExecuteNonQuery()

                    cmdGroup.CommandText = "UPDATE RacuniG Set KonobarZakljucen = 0, IDNovcanika=0 where Konobar = @Konobar and MT=@MT and Kasa=@Kasa"
                    cmdGroup.ExecuteNonQuery()
                End If
            Next
            Poruka(My.Resources.ODABRANI_BLAGAJNIK_OTKLJUČAN)
            frmOstaleFunkcije.Show()
            Me.Close()
        Catch ex As Exception
            ' Any failure stops the loop and leaves the form open; statements already executed for
            ' earlier rows are not undone here.
            moj_msgbox(ex.Message, My.Resources.Otključavanje_blagajnika, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
