' Moves order lines between two grids on a bill-splitting form: dgvNaStolu, the items still on the
' table, and dgvZaNaplatu, the items picked for payment. A grid row is handled as a 12-value array
' in one fixed column order. A transfer copies the cells into that array, adds a row to the other
' grid and removes the source row. Most handlers then call Grid() and Iznos() to refresh the
' layout and totals, and every transfer handler refuses to run while lblIznos is shown in red.
' SkiniPorez recalculates the prices of the rows picked for payment when tax exemption is on.
' PrebaciPonuduNaDefiniraniStol moves database order rows onto a configured table, using the
' shared connection and transaction.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports SPDBLib.SPDB
Imports System.IO.Ports

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a comma-separated list of Narudzbe IDs and moves them to the table named by the
    ''' StolPonuda setting, under a new order number. Each ID is copied by INSERT…SELECT with Stol,
    ''' BrojNarudzbe and BrStavke replaced, and the original row is then deleted. For example, with
    ''' IDs "15,17" and a current maximum order number of 4, both copies get order 5 with items 1
    ''' and 2. All statements run on mTransaction, so the caller decides whether to commit or roll
    ''' back.
    ''' </summary>
    Private Sub PrebaciPonuduNaDefiniraniStol(ByVal mIDNar As String)
        ' An empty list returns before any database access.
        If mIDNar = "" Then Exit Sub

        Dim StrSQL As String = ""
        Dim CMD As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable = Nothing
        Dim RBR As Integer

        Try
            ' isnull turns "no orders yet" into 0, so the first order on that table gets number 1.
            ' MT, Kasa and the target table come from the application's stored settings, with
            ' defaults "1", "1" and 0.
            dt = SelectResult(" Select isnull(Max(BrojNarudzbe),0) as BrojNarudzbe from Narudzbe where MT = " & GetSetting(myEXEname, "Param", "MT", "1") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "1") & " and Stol = " & Convert.ToInt32(GetSetting(myEXEname, "Param", "StolPonuda", "0")), False, Nothing)
            RBR = dt.Rows(0).Item("BrojNarudzbe") + 1


            Dim MyArray() As String
            Dim I As Integer = 0
            ' Split does not trim, so each piece is passed to @ID exactly as it appears between
            ' the commas.
            MyArray = Split(mIDNar, ",")

            For i = 0 To MyArray.Length - 1

                ' Every column except Stol, BrojNarudzbe and BrStavke is copied from the source
                ' row. BrStavke is i + 1, so items are numbered in the order the IDs were listed.
                StrSQL = " INSERT INTO Narudzbe (MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater            ,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV            ,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2            ,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4            ,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza            ,Status,Fax,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust            ,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4            ,Opis5,RBNar)" & _
                "      Select MT,Kasa," & Convert.ToInt32(GetSetting(myEXEname, "Param", "StolPonuda", "0")) & "," & RBR & "," & (i + 1) & ",Vrijeme,Operater,Tanjur" & _
                "            ,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer" & _
                "            ,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1" & _
                "            ,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4" & _
                "            ,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza" & _
                "            ,Status,Fax,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja" & _
                "            ,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar from Narudzbe where ID = @ID"

                CMD.CommandText = StrSQL
                ' The command is reused for each ID, so old parameters must be cleared before the
                ' new @ID is added.
                CMD.Parameters.Clear()
                CMD.Parameters.AddWithValue("@ID", MyArray(i))
                CMD.ExecuteNonQuery()
                ' The DELETE reuses the @ID parameter added for the INSERT, so it has to follow
                ' the INSERT without clearing the parameters in between.
                StrSQL = " DELETE from Narudzbe Where ID = @ID"
                CMD.CommandText = StrSQL
                CMD.ExecuteNonQuery()

            Next

        Catch ex As Exception
            ' Rethrows with the original stack, so the caller sees the failure and can undo the
            ' transaction.
            Throw
        End Try


    End Sub
    ''' <summary>
    ''' Acts only when btnOslobođenoPoreza.Tag is "1". For each row picked for payment, it reloads
    ''' the price data from Narudzbe and passes it to mIzracunajFinParametre. The IznosKodOsl result
    ''' is written into the Cijena1 cell. Iznos() runs either way, so the total is refreshed even
    ''' when nothing was recalculated.
    ''' </summary>
    Public Sub SkiniPorez()

        Dim DT As DataTable = Nothing
        Dim MDT As DataTable
        Dim pDTRacunJedanPorez As DataTable
        Dim mPDVStopa As Decimal
        Dim mPDVNaknada As Decimal
        Dim MCijena As Decimal
        Dim mIznos As Decimal
        Dim Bk As Boolean = False
        Dim mPDVRate As Decimal
        Dim i As Integer
        If btnOslobođenoPoreza.Tag = "1" Then
            ' A tag of "0" uses the PDV stored on the order row. Any other value takes the
            ' article's rate from mPDVID with the True flag.
            If btnDostavaDrugiPorez.Tag = "0" Then
                Bk = False
            Else
                Bk = True
            End If
            For i = 0 To dgvZaNaplatu.RowCount - 1
                MCijena = 0
                mIznos = 0
                ' The row's ID1 value is concatenated into the query. If no Narudzbe row matches,
                ' Rows(0) raises an exception.
                DT = SelectResult("Select Cijena, Popust, PDV, PP, Ambalaza from Narudzbe where ID = " & dgvZaNaplatu.Rows(i).Cells("ID1").Value, False, Nothing)
                MCijena = DT.Rows(0).Item("Cijena")
                If Bk = False Then
                    pDTRacunJedanPorez = mIzracunajFinParametre(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, MCijena, DT.Rows(0).Item("Ambalaza"), PDVStopa(DT.Rows(0).Item("PDV")), PPStopa(PPID(dgvZaNaplatu.Rows(i).Cells("IDartikla1").Value), GetSetting(myEXEname, "Param", "MT", "0")), DT.Rows(0).Item("Popust"), 0, IIf(mSUSPDV = 0, False, True), True, True)
                Else
                    pDTRacunJedanPorez = mIzracunajFinParametre(dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value, MCijena, DT.Rows(0).Item("Ambalaza"), PDVStopa(mPDVID(dgvZaNaplatu.Rows(i).Cells("IDartikla1").Value, True)), PPStopa(PPID(dgvZaNaplatu.Rows(i).Cells("IDartikla1").Value), GetSetting(myEXEname, "Param", "MT", "0")), DT.Rows(0).Item("Popust"), 0, IIf(mSUSPDV = 0, False, True), True, True)
                End If

                ' Cijena1 gets the line amount from the calculation, not a unit price. The grids'
                ' price column holds line totals, as btnKolicinaDodaj's division by Kolicina also
                ' assumes.
                mIznos = pDTRacunJedanPorez.Rows(0).Item("IznosKodOsl")

                dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = mIznos

            Next

        End If
        Iznos()

    End Sub
    ''' <summary>
    ''' Moves every table row to the payment grid, then lays the grids out again.
    ''' </summary>
    Private Sub btnSveDodaj_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSveDodaj.MouseUp
        DodajSve()
        Grid()
    End Sub

    ''' <summary>
    ''' Moves all rows from dgvNaStolu to dgvZaNaplatu. It always reads and removes Rows(0), because
    ''' each removal shifts the next row to the top. It does not call Grid(), which the caller does
    ''' afterwards.
    ''' </summary>
    Private Sub DodajSve()
        Dim MyArray() As Object
        Dim I As Integer = 0

        If dgvNaStolu.Rows.Count = 0 Then Exit Sub
        ' A red total acts as a lock; every transfer in this form checks it before moving
        ' anything.
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        ' Indices 0 to 11 give 12 slots, matching the column order in which the receiving grid
        ' expects its values.
        ReDim MyArray(11)

        ' The loop bound is taken once at the start, so it runs the original row count even though
        ' rows are removed on each pass.
        For i = 0 To dgvNaStolu.Rows.Count - 1
            MyArray(0) = dgvNaStolu.Rows(0).Cells("N").Value
            MyArray(1) = dgvNaStolu.Rows(0).Cells("RB").Value
            MyArray(2) = dgvNaStolu.Rows(0).Cells("IDArtikla").Value
            MyArray(3) = dgvNaStolu.Rows(0).Cells("Naziv").Value
            MyArray(4) = dgvNaStolu.Rows(0).Cells("Kolicina").Value
            MyArray(5) = dgvNaStolu.Rows(0).Cells("Cijena").Value
            MyArray(6) = dgvNaStolu.Rows(0).Cells("ID").Value
            MyArray(7) = dgvNaStolu.Rows(0).Cells("IDVeza").Value
            MyArray(8) = dgvNaStolu.Rows(0).Cells("nGratis0").Value
            MyArray(9) = dgvNaStolu.Rows(0).Cells("Odjel").Value
            MyArray(10) = dgvNaStolu.Rows(0).Cells("Popust").Value
            MyArray(11) = dgvNaStolu.Rows(0).Cells("ArtikliBON").Value
            ' Rows.Add copies the array values into a new row, so the same array can be refilled
            ' on the next pass.
            dgvZaNaplatu.Rows.Add(MyArray)
            dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(0))
        Next

        Iznos()

    End Sub
    ''' <summary>
    ''' The reverse of DodajSve: it moves every payment row back to the table, reading the
    ''' "1"-suffixed columns, and nGratis instead of nGratis0.
    ''' </summary>
    Private Sub btnSveVrati_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSveVrati.MouseUp
        Dim MyArray() As Object
        Dim I As Integer = 0

        If dgvZaNaplatu.Rows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        ReDim MyArray(11)

        For i = 0 To dgvZaNaplatu.Rows.Count - 1
            MyArray(0) = dgvZaNaplatu.Rows(0).Cells("N1").Value
            MyArray(1) = dgvZaNaplatu.Rows(0).Cells("RB1").Value
            MyArray(2) = dgvZaNaplatu.Rows(0).Cells("IDArtikla1").Value
            MyArray(3) = dgvZaNaplatu.Rows(0).Cells("Naziv1").Value
            MyArray(4) = dgvZaNaplatu.Rows(0).Cells("Kolicina1").Value
            MyArray(5) = dgvZaNaplatu.Rows(0).Cells("Cijena1").Value
            MyArray(6) = dgvZaNaplatu.Rows(0).Cells("ID1").Value
            MyArray(7) = dgvZaNaplatu.Rows(0).Cells("IDVeza1").Value
            MyArray(8) = dgvZaNaplatu.Rows(0).Cells("nGratis").Value
            MyArray(9) = dgvZaNaplatu.Rows(0).Cells("Odjel1").Value
            MyArray(10) = dgvZaNaplatu.Rows(0).Cells("Popust1").Value
            MyArray(11) = dgvZaNaplatu.Rows(0).Cells("ArtikliBON1").Value
            dgvNaStolu.Rows.Add(MyArray)
            dgvZaNaplatu.Rows.Remove(dgvZaNaplatu.Rows(0))
        Next

        Grid()
        Iznos()
    End Sub
    ''' <summary>
    ''' Splits part of the selected table row into the payment grid. The unit price is Cijena /
    ''' Kolicina, and the user enters the quantity to move. For example, Cijena 30 and Kolicina 3
    ''' give a unit price of 10; moving 1 adds a row with 1.000 and 10 and leaves 2.000 and 20 on
    ''' the table. Both rows keep the same ID.
    ''' </summary>
    Private Sub btnKolicinaDodaj_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKolicinaDodaj.MouseUp
        Dim MyArray() As Object
        Dim Cijena1 As Decimal
        Dim Kol As Integer
        Dim IDVeza As Long
        Dim IDArtikla As Long
        Dim RbrTanjura As Long
        Dim StrSQL As String

        If dgvNaStolu.SelectedRows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        ReDim MyArray(11)
        Cijena1 = 0

        Cijena1 = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value / dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value
        MyArray(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
        MyArray(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
        MyArray(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
        MyArray(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
        ' The entered quantity is stored as text with three decimals, so later comparisons convert
        ' it back with Convert.ToDecimal.
        MyArray(4) = Format(frmKolicina.Num(True, My.Resources.KOLIČINA1, False, 0D, False, False, False, -1L, -1D, False), "#,##0.000")

        ' A quantity above the row's quantity is rejected with a message. Moving exactly the full
        ' quantity is handed to PrebaciSve, which also brings along the linked rows.
        If Convert.ToDecimal(MyArray(4)) > Convert.ToDecimal(dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value) Then
            Poruka(My.Resources.PREVELIKA_KOLIČINA)
            ' Lets the UI process pending messages before the handler returns.
            My.Application.DoEvents()
            Exit Sub
        ElseIf Convert.ToDecimal(MyArray(4)) = Convert.ToDecimal(dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value) Then
            PrebaciSve()
            Exit Sub
        End If

        MyArray(5) = (Cijena1 * Convert.ToDecimal(MyArray(4)))
        MyArray(6) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
        MyArray(7) = dgvNaStolu.SelectedRows(0).Cells("IDVeza").Value
        MyArray(8) = dgvNaStolu.SelectedRows(0).Cells("nGratis0").Value
        MyArray(9) = dgvNaStolu.SelectedRows(0).Cells("Odjel").Value
        MyArray(10) = dgvNaStolu.SelectedRows(0).Cells("Popust").Value
        MyArray(11) = dgvNaStolu.SelectedRows(0).Cells("ArtikliBON").Value

        ' The remaining price is reduced by the same amount given to the new row, so the two parts
        ' still add up to the original line total.
        dgvNaStolu.SelectedRows(0).Cells("Cijena").Value = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value - (Cijena1 * Convert.ToDecimal(MyArray(4)))
        dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value = Format(dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value - Convert.ToDecimal(MyArray(4)), "#,##0.000")

        dgvZaNaplatu.Rows.Add(MyArray)

        ' Clears the current cell so no row in the payment grid is left highlighted after the add.
        dgvZaNaplatu.CurrentCell = Nothing

        Grid()

        Iznos()
    End Sub
    ''' <summary>
    ''' Moves the selected table row to the payment grid, together with every remaining row whose
    ''' IDVeza equals the selected row's ID. This keeps linked lines with their parent. It does not
    ''' call Grid().
    ''' </summary>
    Private Sub PrebaciSve()
        Dim MyArray() As Object
        Dim i As Integer
        Dim IDVeza As Long

        ReDim MyArray(11)

        ' The ID is captured before the row is removed, because the selection is gone afterwards.
        IDVeza = dgvNaStolu.SelectedRows(0).Cells("ID").Value

        MyArray(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
        MyArray(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
        MyArray(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
        MyArray(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
        MyArray(4) = dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value
        MyArray(5) = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value
        MyArray(6) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
        MyArray(7) = dgvNaStolu.SelectedRows(0).Cells("IDVeza").Value
        MyArray(8) = dgvNaStolu.SelectedRows(0).Cells("nGratis0").Value
        MyArray(9) = dgvNaStolu.SelectedRows(0).Cells("Odjel").Value
        MyArray(10) = dgvNaStolu.SelectedRows(0).Cells("Popust").Value
        MyArray(11) = dgvNaStolu.SelectedRows(0).Cells("ArtikliBON").Value

        dgvZaNaplatu.Rows.Add(MyArray)
        dgvNaStolu.Rows.Remove(dgvNaStolu.SelectedRows(0))

        ' Walks backwards, so removing row i does not shift rows that are still to be checked.
        For i = dgvNaStolu.Rows.Count - 1 To 0 Step -1
            If dgvNaStolu.Rows(i).Cells("IDVeza").Value = IDVeza Then
                MyArray(0) = dgvNaStolu.Rows(i).Cells("N").Value
                MyArray(1) = dgvNaStolu.Rows(i).Cells("RB").Value
                MyArray(2) = dgvNaStolu.Rows(i).Cells("IDArtikla").Value
                MyArray(3) = dgvNaStolu.Rows(i).Cells("Naziv").Value
                MyArray(4) = dgvNaStolu.Rows(i).Cells("Kolicina").Value
                MyArray(5) = dgvNaStolu.Rows(i).Cells("Cijena").Value
                MyArray(6) = dgvNaStolu.Rows(i).Cells("ID").Value
                MyArray(7) = dgvNaStolu.Rows(i).Cells("IDVeza").Value
                MyArray(8) = dgvNaStolu.Rows(i).Cells("nGratis0").Value
                MyArray(9) = dgvNaStolu.Rows(i).Cells("Odjel").Value
                MyArray(10) = dgvNaStolu.Rows(i).Cells("Popust").Value
                MyArray(11) = dgvNaStolu.Rows(i).Cells("ArtikliBON").Value
                dgvZaNaplatu.Rows.Add(MyArray)
                dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(i))
            End If
        Next

        dgvZaNaplatu.CurrentCell = Nothing

        Iznos()
    End Sub
    ''' <summary>
    ''' Returns every payment row belonging to the order number the user enters; 0 cancels. Matching
    ''' rows are first copied forward, which keeps their order, and then removed in a second
    ''' backward pass so the indices stay valid.
    ''' </summary>
    Private Sub btnNarudzbaVrati_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNarudzbaVrati.MouseUp
        Dim MyArray() As Object
        Dim Brojac As Integer
        Dim Narudzba As Integer
        Dim I As Integer

        If dgvZaNaplatu.Rows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        Narudzba = Convert.ToInt32(frmKolicina.Num(False, My.Resources.BROJ_NARUDŽBE, False, 0D, False, False, False, -1L, -1D, False))

        If Narudzba = 0 Then Exit Sub

        ReDim MyArray(11)

        'za dodati
        For i = 0 To dgvZaNaplatu.RowCount - 1
            ' Compares the N1 column with the entered order number; rows from other orders stay in
            ' the payment grid.
            If dgvZaNaplatu.Rows(i).Cells("N1").Value = Narudzba Then
                MyArray(0) = dgvZaNaplatu.Rows(i).Cells("N1").Value
                MyArray(1) = dgvZaNaplatu.Rows(i).Cells("RB1").Value
                MyArray(2) = dgvZaNaplatu.Rows(i).Cells("IDArtikla1").Value
                MyArray(3) = dgvZaNaplatu.Rows(i).Cells("Naziv1").Value
                MyArray(4) = dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value
                MyArray(5) = dgvZaNaplatu.Rows(i).Cells("Cijena1").Value
                MyArray(6) = dgvZaNaplatu.Rows(i).Cells("ID1").Value
                MyArray(7) = dgvZaNaplatu.Rows(i).Cells("IDVeza1").Value
                MyArray(8) = dgvZaNaplatu.Rows(i).Cells("nGratis").Value
                MyArray(9) = dgvZaNaplatu.Rows(i).Cells("Odjel1").Value
                MyArray(10) = dgvZaNaplatu.Rows(i).Cells("Popust1").Value
                MyArray(11) = dgvZaNaplatu.Rows(i).Cells("ArtikliBON1").Value
                dgvNaStolu.Rows.Add(MyArray)
            End If
        Next

        'za brisati

        For i = dgvZaNaplatu.RowCount - 1 To 0 Step -1
            If dgvZaNaplatu.Rows(i).Cells("N1").Value = Narudzba Then
                dgvZaNaplatu.Rows.Remove(dgvZaNaplatu.Rows(i))
            End If
        Next

        Grid()
        Iznos()
    End Sub
    ''' <summary>
    ''' The mirror of btnNarudzbaVrati: it moves all table rows with the entered order number to the
    ''' payment grid. The rows are copied forward first and removed backward afterwards.
    ''' </summary>
    Private Sub btnNarudzbaDodaj_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNarudzbaDodaj.MouseUp
        Dim MyArray() As Object
        Dim Brojac As Integer
        Dim Narudzba As Integer
        Dim i As Integer

        If dgvNaStolu.Rows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        Narudzba = Convert.ToInt32(frmKolicina.Num(False, My.Resources.BROJ_NARUDŽBE, False, 0D, False, False, False, -1L, -1D, False))

        If Narudzba = 0 Then Exit Sub

        ReDim MyArray(11)

        'za dodati
        For i = 0 To dgvNaStolu.RowCount - 1
            If dgvNaStolu.Rows(i).Cells("N").Value = Narudzba Then
                MyArray(0) = dgvNaStolu.Rows(i).Cells("N").Value
                MyArray(1) = dgvNaStolu.Rows(i).Cells("RB").Value
                MyArray(2) = dgvNaStolu.Rows(i).Cells("IDArtikla").Value
                MyArray(3) = dgvNaStolu.Rows(i).Cells("Naziv").Value
                MyArray(4) = dgvNaStolu.Rows(i).Cells("Kolicina").Value
                MyArray(5) = dgvNaStolu.Rows(i).Cells("Cijena").Value
                MyArray(6) = dgvNaStolu.Rows(i).Cells("ID").Value
                MyArray(7) = dgvNaStolu.Rows(i).Cells("IDVeza").Value
                MyArray(8) = dgvNaStolu.Rows(i).Cells("nGratis0").Value
                MyArray(9) = dgvNaStolu.Rows(i).Cells("Odjel").Value
                MyArray(10) = dgvNaStolu.Rows(i).Cells("Popust").Value
                MyArray(11) = dgvNaStolu.Rows(i).Cells("ArtikliBON").Value
                dgvZaNaplatu.Rows.Add(MyArray)
            End If
        Next

        'za brisati

        For i = dgvNaStolu.RowCount - 1 To 0 Step -1
            If dgvNaStolu.Rows(i).Cells("N").Value = Narudzba Then
                dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(i))
            End If
        Next

        Grid()
        ' Clears the selection so the newly added payment rows do not stay highlighted.
        dgvZaNaplatu.ClearSelection()
        Iznos()

    End Sub


End Class
