''' <summary>
''' Pop-up of the function keys of one group (FunkTipkeGrupe), one button per function.
''' </summary>
Public Class frmFunkcijskeTipkeGrupe

    Private mFunkcija As Integer

    ''' <summary>
    ''' Shows a button for each function stored for group Grupa on this till, as the comma list of
    ''' function numbers that frmFindFunkTipke builds (numbers are 1-based positions in its
    ''' cboFunk list). Returns the chosen number, or 0 when cancelled or the group is empty.
    ''' </summary>
    Public Function Funkcije(ByVal Grupa As Integer) As Integer
        Dim dt As New DataTable
        Using cmd As New SqlClient.SqlCommand("Select Funk from FunkTipkeGrupe where MT=@p0 and Kasa=@p1 and FunkGrupaID=@p2", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@p0", CInt(GetSetting(myEXEname, "Param", "MT", "0")))
            cmd.Parameters.AddWithValue("@p1", CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
            cmd.Parameters.AddWithValue("@p2", Grupa)
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        If dt.Rows.Count = 0 OrElse Trim("" & dt.Rows(0)("Funk")) = "" Then Return 0

        pnlFunkcije.Controls.Clear()
        For Each s As String In Split(dt.Rows(0)("Funk"), ",")
            If Not IsNumeric(s) Then Continue For
            Dim btn As New CButtonLib.CButton
            btn.Size = New Size(146, 70)
            btn.Tag = CInt(s)
            btn.Text = If(CInt(s) >= 1 And CInt(s) <= frmFindFunkTipke.cboFunk.Items.Count, frmFindFunkTipke.cboFunk.Items(CInt(s) - 1), s)
            btn.Font = btnOdustani.Font
            btn.ForeColor = btnOdustani.ForeColor
            btn.FillType = btnOdustani.FillType
            btn.ColorFillSolid = btnOdustani.ColorFillSolid
            btn.BorderColor = btnOdustani.BorderColor
            AddHandler btn.ClickButtonArea, AddressOf Funkcija_ClickButtonArea
            pnlFunkcije.Controls.Add(btn)
        Next

        mFunkcija = 0
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mFunkcija = 0
        End Try
        Return mFunkcija
    End Function

    Private Sub Funkcija_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mFunkcija = Sender.Tag
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mFunkcija = 0
        Me.Close()
    End Sub
End Class
