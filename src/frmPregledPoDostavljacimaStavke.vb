''' <summary>
''' Lists the bills whose Dostavljac column matches a given value for the MT and BrKase settings,
''' each with its total and an address text, in dgvDostava. A caller passes the value and a display
''' name to Prikaz. Prikaz fills lblImeDostavljaca, queries RacuniG joined with RacuniS, and copies
''' each result row into a new four-column table that it binds to the grid. An error inside Prikaz
''' is caught and shown in a message box, so no new table is bound. btnOK closes the form.
''' </summary>
Public Class frmPregledPoDostavljacimaStavke


    Private Sub frmPregledPoDostavljacimaStavke_Load(sender As Object, e As EventArgs) Handles Me.Load
       
    End Sub

    Sub Prikaz(Dostavljac As Integer, DostavljacIme As String)
        lblImeDostavljaca.Text = DostavljacIme
        Dim MyDataTable As DataTable = Nothing
        Try
            Dim NazivStola As String = ""
            Dim MyDataTable2 As New DataTable
            Dim MyDataColumn_ID2 As _
                New DataColumn("ID", GetType(Long))
            Dim MyDataColumn_BrRacuna2 As _
                New DataColumn("BrRacuna", GetType(Long))
            Dim MyDataColumn_Iznos2 As _
                New DataColumn("Iznos", GetType(Decimal))
            Dim MyDataColumn_Adresa As _
                New DataColumn("Adresa", GetType(String))

            MyDataTable2.Columns.Add(MyDataColumn_ID2)
            MyDataTable2.Columns.Add(MyDataColumn_BrRacuna2)
            MyDataTable2.Columns.Add(MyDataColumn_Iznos2)
            MyDataTable2.Columns.Add(MyDataColumn_Adresa)


            ' Iznos sums each item's quantity times price, less the item discount and then the
            ' bill discount. For example, Kolicina 2, MPC 10, item Popust 10 and bill Popust 5
            ' give 2*10*0.9*0.95 = 17.1 for that item. Grouping by bill gives one row per bill,
            ' ordered by BrRacuna.
            MyDataTable = SelectResult(" Select RacuniG.ID, RacuniG.BrRacuna, SUM(RacuniS.Kolicina*RacuniS.MPC*(1-(RacuniS.Popust/100))*(1-(RacuniG.Popust/100))) as Iznos,RacuniG.NazivStola from RacuniG inner join RacuniS on RacuniG.ID=RacuniS.ID where RacuniG.MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and RacuniG.Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and RacuniG.Dostavljac=" & Dostavljac.ToString & " group by RacuniG.ID,RacuniG.BrRacuna,RacuniG.NazivStola order by RacuniG.BrRacuna", False, Nothing)

            For i As Integer = 0 To MyDataTable.Rows.Count - 1
                ' A NazivStola starting with ¤ holds address keys instead of readable text. Any
                ' other value is shown unchanged.
                If Microsoft.VisualBasic.Left(MyDataTable.Rows(i)("NazivStola"), 1) = "¤" Then
                    ' NazivStola is reused on every pass. Resetting it here means a failed address
                    ' lookup shows an empty address rather than the previous bill's address.
                    NazivStola = ""
                    Dim polje() As Object = New Object(1) {}
                    ' The text after the marker is split on commas into ID and ID2. For example,
                    ' "¤12,3" gives polje(0)="12" and polje(1)="3".
                    polje = Split(Mid(MyDataTable.Rows(i)("NazivStola"), 2), ",")
                    Dim MyDataTable_Adresa As DataTable = Nothing
                    MyDataTable_Adresa = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "1")) & " and AdresarDostava.Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "1")) & " and AdresarDostavaDodatno.ID=" & CLng(polje(0)) & " and AdresarDostavaDodatno.ID2=" & CLng(polje(1)), False, Nothing)

                    If MyDataTable_Adresa.Rows.Count > 0 Then
                        ' The address text is built from the first matching row only. It runs over
                        ' four lines: phone and name, then street and city, then the two notes.
                        NazivStola = "Tel: " & MyDataTable_Adresa.Rows(0)("BrojTelefona") & ", " & MyDataTable_Adresa.Rows(0)("Naziv") & vbNewLine & MyDataTable_Adresa.Rows(0)("Adresa") & ", " & MyDataTable_Adresa.Rows(0)("Grad") & vbNewLine & MyDataTable_Adresa.Rows(0)("Napomena1") & vbNewLine & MyDataTable_Adresa.Rows(0)("Napomena2")
                    End If
                Else
                    NazivStola = MyDataTable.Rows(i)("NazivStola").ToString
                End If
                Dim Row_New2 As DataRow = MyDataTable2.NewRow
                Row_New2("ID") = MyDataTable.Rows(i)("ID")
                Row_New2("BrRacuna") = MyDataTable.Rows(i)("BrRacuna")
                Row_New2("Iznos") = MyDataTable.Rows(i)("Iznos")
                Row_New2("Adresa") = NazivStola
                MyDataTable2.Rows.Add(Row_New2)

            Next i

            ' Binding the built table fires DataBindingComplete.
            dgvDostava.DataSource = MyDataTable2

        Catch Exc As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_STAVKI_DOST + vbNewLine + vbNewLine + Exc.Message, My.Resources.PREGLED_STAVKI_DOSTAVLJAČA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub dgvDostava_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDostava.CellContentClick

    End Sub

    Private Sub dgvDostava_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvDostava.DataBindingComplete
        ' Clears the selection the grid makes after binding, so no bill starts out highlighted.
        dgvDostava.ClearSelection()

    End Sub
End Class
