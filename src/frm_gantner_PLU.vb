' Fetches the products from the SNAC facade service, keeps those not deactivated and lets the user
' pick one in a modal grid, returning "ProductId,Postpaid". mbCancel is preset before ShowDialog
' and cleared only by btnOdaberi with a row selected; a double-click on a data row takes the same
' path.
Imports System.ServiceModel

''' <summary>
''' Picks a Gantner product (PLU) from the SNAC facade service for an article.
''' </summary>
Public Class frm_gantner_PLU

    ''' <summary>
    ''' Read after ShowDialog returns; True means the caller gets "".
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Lists the active products of the service and returns "ProductId,Postpaid" of the chosen
    ''' one, or "" when cancelled or when the service cannot be reached.
    ''' </summary>
    Public Function gantner_find_plu() As String
        Dim dt As New DataTable
        dt.Columns.Add("ProductId", GetType(Integer))
        dt.Columns.Add("ProductCode", GetType(String))
        dt.Columns.Add("ProductName", GetType(String))
        dt.Columns.Add("Postpaid", GetType(Boolean))
        Dim ws As SmartNET_web_service.SNACFacadeServiceClient = Nothing
        Try
            Dim myBasicBinding As New ServiceModel.BasicHttpBinding(ServiceModel.BasicHttpSecurityMode.None)
            ' The endpoint address comes from the Param/SNACFacadeServiceClient setting; any
            ' failure from here on ends in the Catch with "".
            Dim myDefAdr As New ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
            ws = New SmartNET_web_service.SNACFacadeServiceClient(myBasicBinding, myDefAdr)
            Dim proizvodi = ws.ProductGetAll()
            ws.Close()
            If proizvodi IsNot Nothing AndAlso proizvodi.ProductRows IsNot Nothing Then
                For Each p As SmartNET_web_service.Product In proizvodi.ProductRows
                    ' A missing Postpaid value counts as False.
                    If Not p.Deactivated Then dt.Rows.Add(p.ProductId, p.ProductCode, p.ProductName, p.Postpaid.GetValueOrDefault(False))
                Next
            End If
        Catch ex As Exception
            frmKasaUgo_1024.gantner_zatvori_klijent(ws)
            moj_msgbox(ex.Message, My.Resources.GANTNER, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End Try

        dgvPLU.DataSource = dt
        ' Nothing starts selected, so btnOdaberi does nothing until the user picks a row.
        dgvPLU.ClearSelection()
        ' Closing the window any other way leaves this True.
        mbCancel = True
        ShowDialog()

        If mbCancel OrElse dgvPLU.SelectedRows.Count = 0 Then Return ""
        ' For example, product 17 marked postpaid gives "17,True".
        Return dgvPLU.SelectedRows(0).Cells("ProductId").Value.ToString & "," & CBool(dgvPLU.SelectedRows(0).Cells("Postpaid").Value).ToString
    End Function

    Private Sub btnOdaberi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOdaberi.Click
        If dgvPLU.SelectedRows.Count = 0 Then Exit Sub
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvPLU_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPLU.CellDoubleClick
        ' Row index -1 is the header row, so double-clicks on it are ignored.
        If e.RowIndex >= 0 Then btnOdaberi_Click(sender, e)
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

End Class
