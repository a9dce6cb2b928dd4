''' <summary>
''' Shows a department's logo and up to ten article pictures, and mirrors the till grid of
''' frmKasaUgo_1024 with a running total. prikaz_odjela first swaps this form in for
''' frm_big_screen_main when that form is open. It then loads the logo, clears the ten picture boxes
''' and fills them from the images table in sort order. Image and query errors are swallowed, so
''' missing pictures simply stay blank. Once Load enables Timer1, each tick rebinds the grid,
''' scrolls it and recomputes the total.
''' </summary>
Public Class frm_big_screen

    Public Sub grid()

    End Sub
    Public Sub prikaz_odjela(id_odjela As Integer)

        If Application.OpenForms.OfType(Of frm_big_screen_main)().Any() Then
            frm_big_screen_main.Close()
            ' UBound gives the last index of AllScreens, so the form moves to the last monitor, or
            ' to the primary one when only one exists.
            Location = System.Windows.Forms.Screen.AllScreens(UBound(System.Windows.Forms.Screen.AllScreens)).Bounds.Location
            Show()
        End If

        pb_logo.Image = Nothing
        ' The same command object is reused below for each article image.
        Dim cmd As New SqlClient.SqlCommand("select image from images where mjesto_primjene=1 and id_primjene= " & id_odjela, myConnection, mTransaction)

        Try
            pb_logo.Image = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
        Catch ex As Exception
        End Try


        Dim dt As DataTable = Nothing
        Dim c As PictureBox = Nothing
        Try

            ' All ten boxes are cleared so that pictures from a previous department don't linger
            ' when this one has fewer articles.
            For i As Integer = 1 To 10
                c = Controls("pb_" & i.ToString)
                c.Image = Nothing
            Next




            ' Articles with no Sortiranje row get RB 0 and sort first.
            dt = SelectResult("Select x.ID,isnull(Sortiranje.RB,0) as RB  FROM (Select Artikli.ID " & _
                  "from Artikli inner join cjenik on Artikli.ID=cjenik.IDArtikla " & _
                  "where Cjenik.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Cjenik.Aktivan=1 and Cjenik.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2 and Artikli.Aktivan=1 and Odjel =" & id_odjela & ")x " & _
                  "left join Sortiranje on x.ID=Sortiranje.IDArtikla and Sortiranje.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Sortiranje.BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Sortiranje.PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0") & " order by RB", False, Nothing)

            If dt.Rows.Count = 0 Then Exit Sub
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Row i goes to pb_(i+1), for example row 2 to pb_3, so rows past the tenth have
                ' no box.
                If i = 10 Then Exit Sub
                cmd.CommandText = "select image from images where mjesto_primjene=2 and id_primjene= " & dt.Rows(i).Item("ID")
                c = Controls("pb_" & (i + 1).ToString)
                Try
                    c.Image = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception
        End Try


    End Sub


    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        dg_big_screen.DataSource = frmKasaUgo_1024.dgvKasaUgo.DataSource

        If Me.dg_big_screen.RowCount > 4 Then
            ' With 10 rows the first displayed index becomes 6, which keeps the last four rows in
            ' view.
            Me.dg_big_screen.FirstDisplayedScrollingRowIndex = Me.dg_big_screen.RowCount - 4
        End If

        Dim iznos As Decimal = 0
        For i As Integer = 0 To dg_big_screen.RowCount - 1
            iznos += dg_big_screen.Rows(i).Cells("iznos").Value
        Next

        lbl_ukupno.Text = Format(iznos, "#,##0.00")

        dg_big_screen.ClearSelection()
    End Sub

    Private Sub pb_logo_Click(sender As System.Object, e As System.EventArgs) Handles pb_logo.Click

    End Sub
    Private Sub frm_big_screen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub

    Private Sub pb_2_Click(sender As System.Object, e As System.EventArgs) Handles pb_2.Click

    End Sub
End Class
