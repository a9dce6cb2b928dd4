Imports System.Data.SqlClient

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the lines of both lists back in order of order number and line number after lines
    ''' were moved between the table (dgvNaStolu) and the bill (dgvZaNaplatu).
    ''' </summary>
    Private Sub Grid()
        Try
            dgvNaStolu.Sort(New RedoslijedStavki("N", "RB"))
            dgvZaNaplatu.Sort(New RedoslijedStavki("N1", "RB1"))
        Catch ex As Exception
        End Try
        dgvNaStolu.ClearSelection()
    End Sub

    Private Class RedoslijedStavki
        Implements System.Collections.IComparer

        Private ReadOnly mNarudzba As String
        Private ReadOnly mStavka As String

        Public Sub New(ByVal Narudzba As String, ByVal Stavka As String)
            mNarudzba = Narudzba
            mStavka = Stavka
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim r1 As DataGridViewRow = CType(x, DataGridViewRow)
            Dim r2 As DataGridViewRow = CType(y, DataGridViewRow)
            Dim c As Integer = Val("" & r1.Cells(mNarudzba).Value).CompareTo(Val("" & r2.Cells(mNarudzba).Value))
            If c = 0 Then c = Val("" & r1.Cells(mStavka).Value).CompareTo(Val("" & r2.Cells(mStavka).Value))
            Return c
        End Function
    End Class

    ''' <summary>
    ''' Spreads the bill amount typed at the till over the lines to be paid, in proportion to their
    ''' amounts (the last line takes the rounding difference), with the discount removed. The grid
    ''' always changes; Narudzbe is written only when Azuriraj is True.
    ''' </summary>
    Private Function Cent_AzurirajNarudzbeOpenPrice(ByVal mIznos As Decimal, ByVal Azuriraj As Boolean) As Boolean
        Dim Cmd As New SqlCommand("", myConnection, mTransaction)
        Try
            If dgvZaNaplatu.RowCount = 0 Then Return False
            Dim Ukupno As Decimal = 0
            For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                Ukupno += CDec(Val("" & dgvZaNaplatu.Rows(i).Cells("Cijena1").Value))
            Next
            Dim Ostatak As Decimal = mIznos
            For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                Dim NoviIznos As Decimal
                If i = dgvZaNaplatu.RowCount - 1 Then
                    NoviIznos = Ostatak
                ElseIf Ukupno <> 0 Then
                    NoviIznos = Math.Round(mIznos * CDec(Val("" & dgvZaNaplatu.Rows(i).Cells("Cijena1").Value)) / Ukupno, 2)
                Else
                    NoviIznos = Math.Round(mIznos / dgvZaNaplatu.RowCount, 2)
                End If
                Ostatak -= NoviIznos
                dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = NoviIznos
                dgvZaNaplatu.Rows(i).Cells("Popust1").Value = 0
                Dim Kolicina As Decimal = CDec(Val("" & dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value))
                If Azuriraj And Kolicina <> 0 Then
                    Cmd.CommandText = "UPDATE Narudzbe SET Popust = 0, Cijena = @Cijena where ID = @ID"
                    Cmd.Parameters.Clear()
                    Cmd.Parameters.AddWithValue("@Cijena", Math.Round(NoviIznos / Kolicina, 4))
                    Cmd.Parameters.AddWithValue("@ID", CLng(dgvZaNaplatu.Rows(i).Cells("ID1").Value))
                    Cmd.ExecuteNonQuery()
                End If
            Next
            Iznos()
            Return True
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any() = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NARUDŽBI0 & vbNewLine & ex.Message, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Amount of one order line: with Sve True the line total after discount, otherwise only its
    ''' deposit (Ambalaza times quantity), the part a loyalty limit does not count.
    ''' </summary>
    Private Function DajIznoseStavkiNarudzbe(ByVal IDNarudzbe As Long, ByVal Sve As Boolean) As Decimal
        Dim cmd As New SqlCommand(IIf(Sve, "Select isnull(round(Kolicina*Cijena,2)-round(Kolicina*Cijena*Popust/100,2),0) from Narudzbe where ID=@ID",
                                           "Select isnull(Kolicina*Ambalaza,0) from Narudzbe where ID=@ID"), myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", IDNarudzbe)
        Dim rez As Object = cmd.ExecuteScalar()
        If rez Is Nothing OrElse IsDBNull(rez) Then Return 0
        Return CDec(rez)
    End Function

    ''' <summary>
    ''' Checks a loyalty card's spending limits (LoyalityCard.LimitIznos per day, LimitIznosM per
    ''' month) against what the card spent (LoyalityPrometG/S) plus this bill. Returns the card
    ''' number, 1 or 0 for the day limit on the amount without deposit and on the whole amount, the
    ''' same for the month, the amount still free for the day, and "OK" when every limit holds.
    ''' </summary>
    Private Function DajLoyalityPodatke(ByVal Kartica As String, ByVal Datum As Date, ByVal IznosPovratna As Decimal, ByVal IznosBezPovratne As Decimal,
                                        ByVal IznosPovratna2 As Decimal, ByVal MT As Long, ByVal Kasa As Long, ByVal Z As Long) As String()
        Dim rez() As String = New String(6) {Kartica, "0", "0", "0", "0", "0", "NOK"}
        Try
            Dim cmd As New SqlCommand("Select LimitIznos, LimitIznosM, Aktivan from LoyalityCard where Kartica=@Kartica", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@Kartica", Kartica)
            Dim tbl As New DataTable
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
            If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("Aktivan") = False Then Return rez

            Dim LimitDan As Decimal = tbl.Rows(0)("LimitIznos")
            Dim LimitMjesec As Decimal = tbl.Rows(0)("LimitIznosM")
            Dim Potroseno As String = "Select isnull(sum(s.Kolicina*s.MPC*(1-s.Popust/100)),0) from LoyalityPrometG g inner join LoyalityPrometS s on g.ID=s.ID " &
                                      "where g.Kartica=@Kartica and g.Datum>=@Od and g.Datum<@Do"
            Dim Dan As Date = Datum.Date
            Dim Mjesec As New Date(Datum.Year, Datum.Month, 1)
            cmd.CommandText = Potroseno
            cmd.Parameters.AddWithValue("@Od", Dan)
            cmd.Parameters.AddWithValue("@Do", Dan.AddDays(1))
            Dim PotrosenoDan As Decimal = CDec(cmd.ExecuteScalar())
            cmd.Parameters("@Od").Value = Mjesec
            cmd.Parameters("@Do").Value = Mjesec.AddMonths(1)
            Dim PotrosenoMjesec As Decimal = CDec(cmd.ExecuteScalar())

            Dim Ukupno As Decimal = IznosBezPovratne + IznosPovratna
            rez(1) = IIf(LimitDan = 0 OrElse PotrosenoDan + IznosBezPovratne <= LimitDan, "1", "0")
            rez(2) = IIf(LimitDan = 0 OrElse PotrosenoDan + Ukupno <= LimitDan, "1", "0")
            rez(3) = IIf(LimitMjesec = 0 OrElse PotrosenoMjesec + IznosBezPovratne <= LimitMjesec, "1", "0")
            rez(4) = IIf(LimitMjesec = 0 OrElse PotrosenoMjesec + Ukupno <= LimitMjesec, "1", "0")
            rez(5) = IIf(LimitDan = 0, "0", (LimitDan - PotrosenoDan).ToString)
            If rez(1) = "1" And rez(2) = "1" And rez(3) = "1" And rez(4) = "1" Then rez(6) = "OK"
        Catch ex As Exception
        End Try
        Return rez
    End Function

    ''' <summary>
    ''' Records the receipt's items against the loyalty card: a LoyalityPrometG head keyed by the
    ''' receipt ID and one LoyalityPrometS line per item, taken from the closed (MPRStavke) or open
    ''' (RacuniS) receipt lines.
    ''' </summary>
    Private Function SpremiLoyalityPromet(ByVal IDRacuna As Long, ByVal Kartica As String, ByVal Zakljuceni As Boolean, ByVal Napomena As String) As Boolean
        Try
            Dim cmd As New SqlCommand("DELETE FROM LoyalityPrometS WHERE ID=@ID; DELETE FROM LoyalityPrometG WHERE ID=@ID; " &
                                      "INSERT INTO LoyalityPrometG (ID, Kartica, MT, Datum, Operater) VALUES (@ID, @Kartica, @MT, @Datum, @Operater); " &
                                      "INSERT INTO LoyalityPrometS (ID, IDArtikla, Kolicina, MPC, Popust) SELECT ID, IDArtikla, Kolicina, MPC, Popust FROM " &
                                      IIf(Zakljuceni, "MPRStavke", "RacuniS") & " WHERE ID=@ID", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@ID", IDRacuna)
            cmd.Parameters.AddWithValue("@Kartica", Kartica)
            cmd.Parameters.AddWithValue("@MT", CLng(nudMT.Value))
            cmd.Parameters.AddWithValue("@Datum", Date.Now)
            cmd.Parameters.AddWithValue("@Operater", CInt(nudIDOperatera.Value))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the points a bill earns on a card that collects points: the amount divided by the
    ''' amount per point (BodUlaz) of the card's point settings valid on the business date.
    ''' </summary>
    Private Function PribrojiLoyalityBodove(ByVal Kartica As String, ByVal Iznos As Decimal) As Boolean
        Try
            Dim tbl As New DataTable
            Dim cmd As New SqlCommand("Select SkupljaBodove from LoyalityCard where Kartica=@Kartica", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@Kartica", Kartica)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
            If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("SkupljaBodove") = False Then Return True

            tbl = New DataTable
            cmd.CommandText = "Select BodUlaz from LoyalityPostavkeBodovi where Kartica=@Kartica and @Datum >= VrijediOd and @Datum <= VrijediDo"
            cmd.Parameters.AddWithValue("@Datum", DatumZBO().Date)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
            If tbl.Rows.Count = 0 OrElse CDec(tbl.Rows(0)("BodUlaz")) = 0 Then Return True

            Dim Bodovi As Long = Convert.ToInt64(Math.Floor(Iznos / CDec(tbl.Rows(0)("BodUlaz"))))
            If Bodovi <= 0 Then Return True
            cmd.Parameters.Clear()
            cmd.CommandText = "IF EXISTS (SELECT * FROM LoyalityBodovi WHERE Kartica=@Kartica AND MT=@MT) " &
                              "UPDATE LoyalityBodovi SET UkupnoBodova=UkupnoBodova+@Bodovi WHERE Kartica=@Kartica AND MT=@MT " &
                              "ELSE INSERT INTO LoyalityBodovi (Kartica, MT, UkupnoBodova) VALUES (@Kartica, @MT, @Bodovi)"
            cmd.Parameters.AddWithValue("@Kartica", Kartica)
            cmd.Parameters.AddWithValue("@MT", CLng(nudMT.Value))
            cmd.Parameters.AddWithValue("@Bodovi", Bodovi)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Free items of the loyalty card on this bill (the bill screen's own LoyalityGratis; the call
    ''' reached the database upgrade's routine of the same name). An article that the card's prices
    ''' for this MT mark Gratis (CjenikLoyality.Gratis, every nGratis-th unit free) gives a unit free
    ''' when the units the card bought before (LoyalityPrometS) and on this bill line reach one more
    ''' nGratis than the free units it was given (LoyalityGratis). That unit goes to an order line of
    ''' its own at a 100 % discount, added to the bill as a free line (DodajZaNaplatuGratis) that the
    ''' payment books (SpremiLoyalityGratis).
    ''' </summary>
    Private Sub LoyalityGratis(ByVal Kartica As String)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@Kartica", Kartica)
        cmd.Parameters.AddWithValue("@MT", CInt(nudMT.Value))
        cmd.Parameters.Add("@IDArtikla", SqlDbType.BigInt)
        cmd.Parameters.Add("@ID", SqlDbType.BigInt)
        For iRow As Integer = dgvZaNaplatu.RowCount - 1 To 0 Step -1
            Dim red As DataGridViewRow = dgvZaNaplatu.Rows(iRow)
            Dim kolicina As Decimal = CDec(red.Cells("Kolicina1").Value)
            If Val("" & red.Cells("nGratis").Value) > 0 Or kolicina < 1 Then Continue For
            cmd.Parameters("@IDArtikla").Value = CLng(red.Cells("IDArtikla1").Value)
            cmd.Parameters("@ID").Value = CLng(red.Cells("ID1").Value)
            cmd.CommandText = "Select isnull(max(nGratis),0) from CjenikLoyality where LoyalityKartica=@Kartica and MT=@MT and IDArtikla=@IDArtikla and Odjel=0 and Gratis=1"
            Dim n As Integer = CInt(cmd.ExecuteScalar())
            If n <= 0 Then Continue For
            cmd.CommandText = "Select isnull(sum(LoyalityPrometS.Kolicina),0) from LoyalityPrometS inner join LoyalityPrometG on LoyalityPrometG.ID=LoyalityPrometS.ID where LoyalityPrometG.Kartica=@Kartica and LoyalityPrometG.MT=@MT and LoyalityPrometS.IDArtikla=@IDArtikla"
            Dim kupljeno As Decimal = CDec(cmd.ExecuteScalar()) + kolicina
            cmd.CommandText = "Select count(*) from LoyalityGratis where Kartica=@Kartica and MT=@MT and IDArtikla=@IDArtikla"
            If Int(kupljeno / n) <= CInt(cmd.ExecuteScalar()) Then Continue For

            If kolicina = 1 Then
                red.Cells("nGratis").Value = n
                red.Cells("Cijena1").Value = 0
                cmd.CommandText = "UPDATE Narudzbe SET Popust=100 where ID=@ID"
                cmd.ExecuteNonQuery()
            Else
                ' The free unit is copied off the order line with quantity 1; the line keeps the rest. The copy
                ' takes the order's next line number (BrStavke), by which the payment finds the bill's lines (RB1).
                cmd.CommandText = "Select max(n.BrStavke)+1 from Narudzbe n inner join Narudzbe o on o.MT=n.MT and o.Kasa=n.Kasa and o.Stol=n.Stol and o.BrojNarudzbe=n.BrojNarudzbe where o.ID=@ID"
                Dim stavka As Integer = CInt(cmd.ExecuteScalar())
                Dim narudzba As DataTable = SelectResult("Select * from Narudzbe where ID=" & CLng(red.Cells("ID1").Value), False, Nothing)
                Dim kolone = narudzba.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.ToUpper <> "ID").ToList()
                Dim kopija As New SqlCommand("INSERT INTO Narudzbe (" & String.Join(",", kolone.Select(Function(c) "[" & c.ColumnName & "]")) & ") VALUES (" &
                                             String.Join(",", kolone.Select(Function(c, i) "@p" & i)) & "); SELECT SCOPE_IDENTITY()", myConnection, mTransaction)
                For i As Integer = 0 To kolone.Count - 1
                    Dim v As Object = narudzba.Rows(0)(kolone(i))
                    If kolone(i).ColumnName.ToUpper = "KOLICINA" Or kolone(i).ColumnName.ToUpper = "ZA_NAPLATU" Then v = 1D
                    If kolone(i).ColumnName.ToUpper = "POPUST" Then v = 100D
                    If kolone(i).ColumnName.ToUpper = "BRSTAVKE" Then v = stavka
                    kopija.Parameters.AddWithValue("@p" & i, v)
                Next
                Dim noviID As Long = CLng(kopija.ExecuteScalar())
                cmd.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina-1 where ID=@ID"
                cmd.ExecuteNonQuery()
                red.Cells("Cijena1").Value = CDec(red.Cells("Cijena1").Value) / kolicina * (kolicina - 1)
                red.Cells("Kolicina1").Value = kolicina - 1
                DodajZaNaplatuGratis(iRow, n, noviID, 1, 0)
                dgvZaNaplatu.Rows(dgvZaNaplatu.RowCount - 1).Cells("RB1").Value = stavka
            End If
        Next
    End Sub

End Class
