''' <summary>
''' Sums the amounts of receipts not yet closed for the register and location stored in the
''' settings, grouped by payment type, and shows them in a grid with a grand total. Loading the form
''' runs Prikaz first. It then makes the form borderless with rounded corners. OK or Escape reopens
''' frmOstaleFunkcije and closes this form.
''' </summary>
Public Class frmPregledPrometaPoPlacanjima

    Sub Prikaz()
        Dim dtPonude As DataTable = Nothing
        ' When DozvolaOK(307, myID, False) returns False, only receipts whose Operater is myID are
        ' summed; otherwise receipts from all operators count. Adding 0 to the setting strings
        ' turns them into numbers, so a non-numeric setting throws here.
        If DozvolaOK(307, myID, False) = False Then
            dtPonude = SelectResult("select VrstePlacanja.ID, VrstePlacanja.Naziv, SUM(Iznos) as Iznos from RacuniG inner Join RacuniP on RacuniG.ID=RacuniP.ID left join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID where racuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.KonobarZakljucen = 0  and RacuniG.Operater = " & myID & " group by VrstePlacanja.ID, VrstePlacanja.Naziv ", False, Nothing)
        Else
            dtPonude = SelectResult("select VrstePlacanja.ID, VrstePlacanja.Naziv, SUM(Iznos) as Iznos from RacuniG inner Join RacuniP on RacuniG.ID=RacuniP.ID left join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID where racuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.KonobarZakljucen = 0  group by VrstePlacanja.ID, VrstePlacanja.Naziv ", False, Nothing)
        End If

        DataGridView1.DataSource = dtPonude
        DataGridView1.ClearSelection()
        Dim i As Integer
        Dim Iznos As Decimal = 0
        ' The grand total adds the grouped rows after binding, so rows 100.00 and 50.50 give
        ' 150.50. The label format then shows 1234.5 as "1,234.50", with separators taken from the
        ' current culture.
        For i = 0 To DataGridView1.RowCount - 1
            Iznos = Iznos + DataGridView1.Rows(i).Cells("Iznos").Value
        Next
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub frmPregledPrometaPoPlacanjima_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape behaves like OK, and any exception it raises is swallowed.
            If e.KeyCode = Keys.Escape Then
                btnOK_Click(sender, e)

            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub frmPregledPrometaPoPlacanjima_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Prikaz()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' The size must be fixed before the path is built, because the arcs and lines take their
        ' positions from Width and Height. Each corner is an arc in a 40-pixel square.
        Height = 473
        Width = 505

        Dim path As New System.Drawing.Drawing2D.GraphicsPath()

        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        path.AddLine(40, 0, Width - 40, 0)
        path.AddArc(New Rectangle(Width - 40, 0, 40, 40), -90, 90)
        path.AddLine(Width, 40, Width, Height - 40)
        path.AddArc(New Rectangle((Width - 40), (Height - 40), 40, 40), 0, 90)
        path.AddLine(Width - 40, Height, 40, Height)
        path.AddArc(New Rectangle(0, Height - 40, 40, 40), 90, 90)
        path.CloseFigure()
        Me.Region = New Region(path)

        ' Only mode "2" shows the Escape hint.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
        Else
            lblEsc.Visible = False
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
