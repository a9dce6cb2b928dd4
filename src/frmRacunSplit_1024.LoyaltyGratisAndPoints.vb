' Handles loyalty cards while a bill is split: it adds gratis item rows to the dgvZaNaplatu grid,
' saves those rows as free items, and works out a discount from the card's points.
' SpremiLoyalityGratis goes through the grid and, for each gratis row, writes a LoyalityGratis
' record and sets that order line's discount to 100. IskoristiLoyalityBodove reads the card, its
' settings and its point balance, asks how many points to use, and passes the answer to
' SkiniBodove, which turns the points into a percentage of lblIznos. The card number comes from
' btnLoyality.Tag, and the location from nudMT. The database work uses the shared myConnection and
' mTransaction.
Imports System.Data.SqlClient
Imports BigInteger
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.IO.File
Imports System.IO.Ports

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents nudIDOperatera As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' SkiniBodove writes the number of points to redeem into this label.
    ''' </summary>
    Friend WithEvents lblBodovi As System.Windows.Forms.Label
    Friend WithEvents N1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDVeza1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' SpremiLoyalityGratis reads this column to decide which rows are free items.
    ''' </summary>
    Friend WithEvents nGratis As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Inside this sub, the parameter nGratis hides the nGratis column field, so the name means the
    ''' integer that was passed in.
    ''' </summary>
    Private Sub DodajZaNaplatuGratis(ByVal mIndex As Integer, ByVal nGratis As Integer, ByVal mID As Long, ByVal mKolicina As Decimal, ByVal mCijena As Decimal)

        If dgvZaNaplatu.RowCount = 0 Then Exit Sub

        ' The new row copies N1, IDArtikla1, Naziv1 and IDVeza1 from row mIndex and is numbered
        ' Count + 1. Its amount is Round(quantity × price, 2), and any "." in it is swapped for
        ' ",", so quantity 2 at price 1.255 shows as "2,51".
        dgvZaNaplatu.Rows.Add(dgvZaNaplatu.Rows(mIndex).Cells("N1").Value, dgvZaNaplatu.Rows.Count + 1, dgvZaNaplatu.Rows(mIndex).Cells("IDArtikla1").Value, dgvZaNaplatu.Rows(mIndex).Cells("Naziv1").Value, Strings.Replace(mKolicina, ".", ","), Strings.Replace(Math.Round(mKolicina * mCijena, 2), ".", ","), mID, dgvZaNaplatu.Rows(mIndex).Cells("IDVeza1").Value, nGratis)

        dgvZaNaplatu.ClearSelection()
        Iznos()
    End Sub

    Private Sub SpremiLoyalityGratis()

        If dgvZaNaplatu.RowCount = 0 Then Exit Sub
        Dim myupita As String = ""

        Dim cmdUpit As New SqlCommand(myupita, myConnection, mTransaction)
        ' The caller runs this before its own transaction, so the rows get one of their own and
        ' are undone together when one of them fails.
        Dim mVlastita As Boolean = IsNothing(mTransaction)
        Try
            If mVlastita Then mTransaction = myConnection.BeginTransaction : cmdUpit.Transaction = mTransaction
            For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                ' Rows with nGratis 0 or -1 are skipped. Every other value writes one insert and
                ' one update.
                If dgvZaNaplatu.Rows(i).Cells("nGratis").Value <> 0 And dgvZaNaplatu.Rows(i).Cells("nGratis").Value <> -1 Then
                    myupita = "INSERT INTO LoyalityGratis (Kartica,MT,Datum,Operater,IDArtikla,Gratis,nGratis) Values (@Kartica,@MT,@Datum,@Operater,@IDArtikla,1,@nGratis)"

                    cmdUpit.CommandText = myupita
                    cmdUpit.Parameters.Clear()
                    ' Appending "" turns a Tag of Nothing into an empty string.
                    cmdUpit.Parameters.AddWithValue("@Kartica", btnLoyality.Tag & "")
                    cmdUpit.Parameters.AddWithValue("@MT", nudMT.Value)
                    ' The date is sent as a yyyy-MM-dd string taken from DatumZBO().
                    cmdUpit.Parameters.AddWithValue("@Datum", Format(DatumZBO(), "yyyy-MM-dd"))
                    cmdUpit.Parameters.AddWithValue("@Operater", nudIDOperatera.Value)
                    cmdUpit.Parameters.AddWithValue("@IDArtikla", dgvZaNaplatu.Rows(i).Cells("IDArtikla1").Value)
                    cmdUpit.Parameters.AddWithValue("@nGratis", dgvZaNaplatu.Rows(i).Cells("nGratis").Value)
                    cmdUpit.ExecuteNonQuery()

                    ' A 100 percent discount on the order line (matched by ID1) makes the item
                    ' free.
                    myupita = "UPDATE Narudzbe SET Popust = 100 where ID = @ID"
                    cmdUpit.CommandText = myupita
                    cmdUpit.Parameters.Clear()
                    cmdUpit.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(i).Cells("ID1").Value)
                    cmdUpit.ExecuteNonQuery()

                End If
            Next
            ' mTransaction is cleared after the commit, so the next caller does not take a
            ' finished transaction for an open one.
            If mVlastita Then mTransaction.Commit() : mTransaction = Nothing

        Catch ex As Exception
            ' The null check covers a failure in BeginTransaction itself, when there is nothing to
            ' roll back.
            If mVlastita AndAlso Not IsNothing(mTransaction) Then mTransaction.Rollback() : mTransaction = Nothing
            If Application.OpenForms.OfType(Of pnl_radim).Any() Then
                poruka_radim(True, "", "")
            End If
            ' The error is shown here and not rethrown, so the caller continues. Commands that
            ' already ran were rolled back above.
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_LOYALITY_, My.Resources.LOYALITY_GRATIS, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub IskoristiLoyalityBodove(ByVal Kartica As String, ByVal Iznos As Decimal)

        Dim myupita As String = ""

        Dim cmdUpit As New SqlCommand(myupita, myConnection, mTransaction)

        Try
            ' A Tag of "" or "XX" means no card, so nothing runs. The queries below use the
            ' Kartica parameter, not the Tag.
            If btnLoyality.Tag <> "" And btnLoyality.Tag <> "XX" Then

                Dim Tabela As DataTable = Nothing
                Dim TabelaBodovi As DataTable = Nothing
                Dim TabelaPostavke As DataTable = Nothing

                Tabela = SelectResult("Select LoyalityCard.SkupljaBodove, LoyalityCard.NazivKorisnika,LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad, LoyalityCard.EmailKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard where Kartica='" & Strings.Replace(Kartica, "'", "''") & "'", False, Nothing)

                If Tabela.Rows.Count > 0 Then
                    If Tabela.Rows(0).Item("SkupljaBodove") = True Then

                        Dim BodovaZaSkinuti As Integer = 0
                        Dim MinPotrosnja As Integer = 0
                        Dim BodUlaz As Integer = 0
                        Dim Izlaz As Integer = 0
                        Dim KorisnickaPoruka As String = ""
                        Dim Bodovi As Integer = 0
                        Dim Poruka As String = ""

                        ' Only settings whose VrijediOd–VrijediDo range contains today are read.
                        ' Ordering by ID DESC means row 0 is the newest of them.
                        TabelaPostavke = SelectResult("Select * from LoyalityPostavkeBodovi where Kartica='" & Strings.Replace(Kartica, "'", "''") & "' and '" & Format(DatumZBO(), "yyyy-MM-dd") & "' >= VrijediOd and '" & Format(DatumZBO(), "yyyy-MM-dd") & "' <= VrijediDo order by ID DESC", False, Nothing)

                        If TabelaPostavke.Rows.Count = 0 Then
                            modPCKasa.Poruka(My.Resources.NEMA_LOYALITY_POSTAVKI_BODOVAN + vbNewLine + vbNewLine + My.Resources.BODOVI_NEĆE_BITI_PRIDODANI)
                            My.Application.DoEvents()
                            Exit Sub
                        End If

                        BodUlaz = TabelaPostavke.Rows(0).Item("BodUlaz")

                        TabelaBodovi = SelectResult("Select LoyalityBodovi.UkupnoBodova from LoyalityBodovi where LoyalityBodovi.MT = " & nudMT.Value & " and LoyalityBodovi.Kartica='" & Strings.Replace(Kartica, "'", "''") & "'", False, Nothing)

                        MinPotrosnja = TabelaPostavke.Rows(0).Item("MinPotrosnja")
                        Izlaz = TabelaPostavke.Rows(0).Item("BodIzlaz")
                        ' Convert.ToInt64 rounds to the nearest integer, and halves go to the even
                        ' number. For example, Iznos 12.5 with BodIzlaz 10 gives 125.
                        BodovaZaSkinuti = Convert.ToInt64(Iznos * Izlaz)

                        ' If the card has no balance row at this MT, the points come from this
                        ' bill instead: Iznos / BodUlaz.
                        If TabelaBodovi.Rows.Count = 0 Then
                            Bodovi = Convert.ToInt64(Iznos / BodUlaz)
                        Else
                            Bodovi = TabelaBodovi.Rows(0).Item("UkupnoBodova")
                        End If

                        ' The comparison is strict, so a balance equal to MinPotrosnja cannot be
                        ' used.
                        If Bodovi > MinPotrosnja Then    '----------da li ima dovoljno bodova da bi se saldo mogao iskoristiti

                            KorisnickaPoruka = "Korisnik je sakupio " & Bodovi & " bod(a)(ova)"
                            Poruka = Tabela.Rows(0).Item("NazivKorisnika") & vbNewLine & Tabela.Rows(0).Item("AdresaKorisnika") & vbNewLine & Tabela.Rows(0).Item("PTT") & ", " & Tabela.Rows(0).Item("Grad") & vbNewLine & Tabela.Rows(0).Item("EmailKorisnika") & vbNewLine & Format(Tabela.Rows(0).Item("VrijediDo"), "dd.MM.yyyy") & vbNewLine & Tabela.Rows(0).Item("Napomena")

                            ' The value offered is the smaller of the balance and the points this
                            ' bill can take. With 80 points and BodovaZaSkinuti 125, it offers 80.
                            ' Whatever the dialog returns goes straight to SkiniBodove.
                            SkiniBodove(frmLoyalityBodovi.IskoristiLoyalityBodove(Poruka, KorisnickaPoruka, My.Resources.UNESITE_BROJ_BODOVA_KOJE_ŽELIT, Bodovi, IIf(Bodovi >= BodovaZaSkinuti, BodovaZaSkinuti, Bodovi)), Izlaz)

                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any() Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_ISKORIŠTAVANJU_BODO & vbNewLine & vbNewLine & ex.Message, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub SkiniBodove(ByVal BodovaZaSkinuti As Integer, ByVal BodIzlaz As Integer)

        ' A value of -1 means no points are taken, and the labels keep their current values.
        If BodovaZaSkinuti = -1 Then Exit Sub

        Dim IznosRacuna As Decimal = 0
        Dim PostotakPopusta As Decimal = 0
        Dim myupita As String = ""

        Dim cmdUpit As New SqlCommand(myupita, myConnection, mTransaction)

        Dim T1 As DataTable = Nothing
        Try
            ' lblIznos.Text is parsed with the current culture's number format.
            IznosRacuna = Convert.ToDecimal(lblIznos.Text)
            ' Points divided by BodIzlaz give money, which is then taken as a percentage of the
            ' bill. For example, 80 points with BodIzlaz 10 gives 8, and on a bill of 40 that is
            ' 20%. If the bill or BodIzlaz is zero, the Double arithmetic gives infinity,
            ' Convert.ToDecimal throws, and the catch below shows the error.
            PostotakPopusta = Convert.ToDecimal(BodovaZaSkinuti / BodIzlaz / IznosRacuna * 100)

            lblBodoviPopust.Text = PostotakPopusta
            lblBodovi.Text = BodovaZaSkinuti

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any() Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_FUNKCIJI_SkiniBodov & vbNewLine & vbNewLine & ex.Message, My.Resources.SKINI_BODOVE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

End Class
