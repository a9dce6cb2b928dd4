' Lets a cashier enter a counted amount for each active payment type and then close their shift.
' On load, the grid gets one zero-amount row per payment type. The settlement button (or F4)
' rejects a zero grid total and asks for confirmation. It then either runs one of the fiscal
' printer routines or calls ObracunKase, optionally saves the grid through ObracunNovcanika, and
' marks the operator's receipts as closed, all on the shared connection and transaction. The label
' lblA decides which form is shown on exit.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Public Class frmObracunBlagajnika
    Private Sub btnKraj_Click(sender As Object, e As EventArgs) Handles btnKraj.Click
        ' When lblA holds "1", the form was opened from the per-waiter overview and returns there;
        ' any other value returns to the other-functions form.
        If lblA.Text = "1" Then
            My.Forms.frmPregledPoKonobarima.Show()
        Else
            My.Forms.frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub frmObracunBlagajnika_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F4 runs the settlement and Escape runs the exit button. Any exception from either
        ' handler is swallowed, so a failed key action leaves the form as it is.
        Try
            If e.KeyCode = Keys.F4 Then
                btnObracunKonobara_Click(sender, e)
            ElseIf e.KeyCode = Keys.Escape Then
                btnKraj_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmObracunBlagajnika_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dtVrstePlacanja As DataTable
        Dim newDataRow(3) As Object
        Dim i As Integer

        ' Rows are removed from the last index down, so removing one row does not shift the
        ' indices still to be visited.
        For i = DataGridView1.RowCount - 1 To 0 Step -1
            DataGridView1.Rows.Remove(DataGridView1.Rows(i))
        Next i

        'dohvat podataka i postavljanje prikaza datagrida
        dtVrstePlacanja = SelectResult("Select ID, Naziv, 0 as Iznos from VrstePlacanja where aktivno=1 order by ID", False, Nothing)
        ' Each active payment type becomes one grid row with its ID, name and an amount of 0, in
        ' ID order; the user later overwrites the amount.
        For i = 0 To dtVrstePlacanja.Rows.Count - 1
            newDataRow(0) = dtVrstePlacanja.Rows(i).Item("ID")
            newDataRow(1) = dtVrstePlacanja.Rows(i).Item("Naziv")
            newDataRow(2) = 0
            DataGridView1.Rows.Add(newDataRow)
        Next i

        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Height = 534
        Me.Width = 728
        ' Builds a rounded-rectangle outline from four 90-degree arcs, each 40x40 (a 20-pixel
        ' corner radius), joined by straight edges, and clips the borderless 728x534 window to it.
        Dim oPath As New GraphicsPath
        oPath.StartFigure()
        oPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        oPath.AddLine(40, 0, Me.Width - 40, 0)
        oPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        oPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        oPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        oPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        oPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        oPath.CloseFigure()
        Me.Region = New Region(oPath)
        oPath.Dispose()

        ' The Esc and F4 hint labels are shown only when the NacinRada setting is "2".
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If


    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' The entered value is written to the first selected row, not necessarily to the row of
        ' the clicked cell.
        DataGridView1.SelectedRows(0).Cells("Iznos").Value = My.Forms.frmKolicina.Num(True, My.Resources.UNESITE_IZNOS, False, 0, False, True, False, -1, -1, False)
    End Sub

    Private Sub btnObracunKonobara_Click(sender As Object, e As EventArgs) Handles btnObracunKonobara.Click
        'zaključenje i obračun konobara
        Dim myCommand As SqlCommand
        Dim i As Integer
        Dim brNovcanika As Long
        Dim iznosBlagajne As Decimal

        'provjera da li je barem jedan redak unesen
        For i = 0 To DataGridView1.Rows.Count - 1
            ' Sums the entered amounts of all rows. Only a total of exactly 0 is rejected, so
            ' amounts of 50 and -50 would also count as nothing entered.
            iznosBlagajne = iznosBlagajne + DataGridView1.Rows(i).Cells("Iznos").Value
        Next

        If iznosBlagajne = 0 Then
            moj_msgbox(My.Resources.Niste_unijeli_vrijednost_novča, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The confirmation defaults to No (Button2), so pressing Enter does not settle by
        ' accident.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Obračun_blagajnika, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The command joins the shared connection and transaction, so its updates belong to the
        ' same unit of work as ObracunNovcanika's inserts.
        myCommand = New SqlCommand("", myConnection, mTransaction)

        Try
            ' A fiscal printer is used only when the fiscal setting is "1" and KasaPrebacena is
            ' False. The FiskalniPrinter setting, "0" to "3", picks the printing routine, and any
            ' other value prints nothing.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then 'Custom
                    FiskalniIspisObracunOperatera_0()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then 'EltradeTS230
                    FiskalniIspisObracunOperatera_1()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then 'EltradeTS1000
                    FiskalniIspisObracunOperatera_2()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then 'Daruma DR-700
                    FiskalniIspisObracunOperatera_3()
                End If
            Else
                ' Adding the setting strings to 0 turns them into numbers. The argument after the
                ' False is True only when the form was opened from the per-waiter overview.
                ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), 0 + GetSetting(myEXEname, "Param", "BrKase", "0"), 0, "01011000", "01011000", True, 0, False, IIf(lblA.Text = "1", True, False), "", False, False)
            End If

            If GetSetting(myEXEname, "Param", "UnosNovcanika", "0") = "1" Then
                brNovcanika = 0
                ' The MT and BrKase setting strings are converted to Long when passed. The
                ' returned key, or 0 on failure, decides whether the receipts are closed.
                brNovcanika = ObracunNovcanika(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), myID)
                If brNovcanika = 0 Then Exit Sub
                ' Only this operator's receipts that are not yet closed and have no cash record
                ' get stamped with the new record key, so earlier records keep their own receipts.
                myCommand.CommandText = "Update RacuniG set KonobarZakljucen = 1, IDNovcanika=" & brNovcanika & " where Konobar=" & myID & " and MT=@MT and Kasa=@Kasa and KonobarZakljucen=0 and IDNovcanika=0"
                myCommand.Parameters.AddWithValue("@MT", CLng(GetSetting(myEXEname, "Param", "MT", "0")))
                myCommand.Parameters.AddWithValue("@Kasa", CLng(GetSetting(myEXEname, "Param", "BrKase", "0")))
                myCommand.ExecuteNonQuery()
            Else
                ' Without cash entry, every receipt of this operator at this location and register
                ' is flagged closed, whatever its previous state.
                myCommand.CommandText = "Update RacuniG set KonobarZakljucen = 1 where Konobar=" & myID & " and MT=@MT and Kasa=@Kasa"
                myCommand.Parameters.AddWithValue("@MT", CLng(GetSetting(myEXEname, "Param", "MT", "0")))
                myCommand.Parameters.AddWithValue("@Kasa", CLng(GetSetting(myEXEname, "Param", "BrKase", "0")))
                myCommand.ExecuteNonQuery()
            End If

            Poruka(My.Resources.BLAGAJNIK0 & myName & My.Resources._ZAKLJUČEN)

            If lblA.Text = "1" Then
                My.Forms.frmPregledPoKonobarima.Prikaz()
                My.Forms.frmPregledPoKonobarima.Show()
            Else
                My.Forms.frmOstaleFunkcije.Show()
            End If


            Me.Close()
        Catch ex As Exception
            ' On any error the form stays open, so the user can retry or exit.
            myCommand = Nothing
            moj_msgbox(ex.Message, My.Resources.Zaključenje_blagajnika, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Function ObracunNovcanika(MT As Long, Kasa As Long, Operater As Integer) As Long
        Dim myCommand As SqlCommand
        Dim SQLS As String = ""
        Dim dtZadnjiRB As DataTable
        Dim KeyField, RBr As Long
        Dim i As Integer
        Dim zaglavljeUpisano As Boolean = False

        myCommand = New SqlCommand("", myConnection, mTransaction)
        dtZadnjiRB = Nothing
        RBr = 0
        KeyField = 0

        Try
            ' The sequence number is per location and register: the current maximum RB plus one,
            ' or 1 when there are no records yet.
            dtZadnjiRB = SelectResult("Select max(RB) as RB from NovcanikG where MT=" & MT & " and Kasa=" & Kasa, False, Nothing)
            If IsDBNull(dtZadnjiRB.Rows(0).Item("RB")) Then
                RBr = 1
            Else
                RBr = dtZadnjiRB.Rows(0).Item("RB") + 1
            End If

            ' The key joins the last 3 digits of MT, the 3rd and 4th digits of the year, the last
            ' 3 digits of Kasa and the RB, each zero-padded. For example, MT=5, Kasa=12 and RB=7
            ' give "005", the year digits, "012" and "0000000007". The 18 digits fit in a Long.
            KeyField = Strings.Right(MT, 3).ToString.PadLeft(3, "0") & Mid(Date.Now.Year, 3, 2).ToString.PadLeft(2, "0") & Strings.Right(Kasa, 3).ToString.PadLeft(3, "0") & Strings.Right(RBr, 10).ToString.PadLeft(10, "0")

            For i = 0 To DataGridView1.RowCount - 1
                ' The header row is inserted once, on the first pass. Every grid row, zero amounts
                ' included, then gets a detail row under the same key.
                If i = 0 Then
                    SQLS = "INSERT INTO NovcanikG (ID,MT,Kasa,RB,DatumZaklj,UserZaklj,Operater) Values (" & KeyField & "," & MT & "," & Kasa & "," & _
                      RBr & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@UserZaklj," & Operater & ")"

                    myCommand.CommandText = SQLS
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@UserZaklj", "" & myUserName)
                    myCommand.ExecuteNonQuery()
                    zaglavljeUpisano = True
                End If

                ' A comma in the amount is replaced with a dot so the value can be used as a
                ' numeric literal in the SQL text.
                SQLS = "INSERT INTO NovcanikS (ID,IDPlacanja,NazivPlacanja,Iznos) Values (" & KeyField & "," & DataGridView1.Rows(i).Cells("ID").Value & _
                    ",@NazivPlacanja," & Replace(DataGridView1.Rows(i).Cells("Iznos").Value, ",", ".") & ")"

                myCommand.CommandText = SQLS
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@NazivPlacanja", "" & DataGridView1.Rows(i).Cells("Naziv").Value)
                myCommand.ExecuteNonQuery()
            Next

            ObracunNovcanika = KeyField
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_OBRAČUNA_ & vbNewLine & vbNewLine & ex.Message, My.Resources.OBRAČUN_DJELATNIKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            ' Cleanup runs only if the header was written: the detail rows and header under the
            ' key are deleted, and any error during cleanup is ignored.
            If zaglavljeUpisano Then
                Try
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@ID", KeyField)
                    myCommand.CommandText = "DELETE FROM NovcanikS WHERE ID=@ID"
                    myCommand.ExecuteNonQuery()
                    myCommand.CommandText = "DELETE FROM NovcanikG WHERE ID=@ID"
                    myCommand.ExecuteNonQuery()
                Catch
                End Try
            End If
            ' 0 means the save failed. The caller then stops without closing the receipts.
            ObracunNovcanika = 0
        End Try

    End Function


    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter opens the amount prompt for the selected row. Errors, such as having no
                ' selected row, are swallowed.
                DataGridView1.SelectedRows(0).Cells("Iznos").Value = My.Forms.frmKolicina.Num(True, My.Resources.UNESITE_IZNOS, False, 0, False, True, False, -1, -1, False)
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
