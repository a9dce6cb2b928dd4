' Handles code and barcode entry at the register and links a delivery address book entry to the
' current table. A registry setting picks how keys in txtEAN work. In single-step mode, a number
' followed by * or an arrow key becomes the quantity, and Enter finds the item and orders it. In
' two-step mode, the code and then the quantity are collected over two Enter presses, held in
' mSifraRucniUnos, mKolicinaRucniUnos and mIDArtiklaRucniUnos until Narudzba is called. The phone
' button writes the chosen entry's phone and name into the table's StoloviNaziv row on the shared
' connection and transaction.
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Tring.Fiscal
Imports System.Security.Cryptography.X509Certificates
Imports RestSharp
Imports System.Threading.Thread

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Private Sub txtEAN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEAN.KeyDown
        ' A value of "1", also the default when the setting is absent, selects single-step mode;
        ' any other value selects the two-step code-then-quantity mode.
        If GetSetting(myEXEname, "Param", "RucniUnosSifreKolicinaSifra", "1") = "1" Then
            Dim IDArtikla As Integer
            Dim dt As DataTable
            Dim bStopBrojenja As Boolean = False
            Dim bKtoStoZavKraj As Boolean = False
            Dim lBrojac As Integer = 0

            Select Case e.KeyCode
                ' Stores the typed number as the quantity for the next item, so "3" becomes
                ' "3.000" with culture separators. Non-numeric text leaves both boxes unchanged.
                Case Keys.Multiply, Keys.Left, Keys.Up, Keys.Right, Keys.Down
                    If IsNumeric(txtEAN.Text) = False Then Exit Sub
                    txtKol.Text = Format(Convert.ToDecimal(txtEAN.Text), "#,##0.000")
                    txtEAN.Text = Nothing

                Case Keys.Escape

                    ' Escape drops any pending quantity back to one unit and restores the
                    ' manual-entry label.
                    txtKol.Text = "1"
                    txtEAN.Clear()
                    lblNazivArtikla.Text = My.Resources.RUČNI_UNOS
                    txtEAN.Focus()

                Case Keys.Enter

                    ' An empty entry opens the lookup dialog directly, and a code missing from EAN
                    ' falls back to the same dialog with the typed text. A returned ID of 0 counts
                    ' as cancelled, and nothing is ordered.
                    If Len(txtEAN.Text) = 0 Then
                        IDArtikla = frmFindPLU.FindPLUUGO(0, 4, 9, txtEAN.Text, 96, True)
                        If IDArtikla = 0 Then
                            txtEAN.Clear()
                            Exit Sub
                        End If
                    Else
                        ' Apostrophes are doubled so the code stays inside the SQL literal. When
                        ' several rows match, the first one is used.
                        dt = SelectResult("Select IDArtikla from EAN where EAN='" & txtEAN.Text.Replace("'", "''") & "'", False, Nothing)
                        If dt.Rows.Count = 0 Then
                            IDArtikla = frmFindPLU.FindPLUUGO(0, 4, 9, txtEAN.Text, 96, True)
                            If IDArtikla = 0 Then
                                txtEAN.Clear()
                                Exit Sub
                            End If
                        Else
                            IDArtikla = dt.Rows(0).Item("IDArtikla")
                        End If
                    End If
                    Narudzba(IDArtikla, False, 0, False, "", False)
                    ' The quantity resets to 1 after each order, so the next scan defaults to one
                    ' unit.
                    txtKol.Text = "1"
                    txtEAN.Clear()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter
                    'Unos šifre proizvoda
                    If Len(txtEAN.Text) = 0 Then Exit Sub
                    ' First Enter: the code is looked up, the name is shown and the ID is
                    ' remembered. The box is then prefilled with "1" and selected, so the next
                    ' Enter accepts one unit, or typing overwrites it.
                    If mSifraRucniUnos = False Then
                        Dim dtArtikl As DataTable = SelectResult("Select Artikli.Naziv, EAN.IDArtikla from EAN inner join Artikli on Artikli.ID = EAN.IDArtikla where EAN.EAN='" & txtEAN.Text.Replace("'", "''") & "'", False, Nothing)
                        ' An unknown code clears the box and label without setting any flag, so
                        ' the code step simply repeats.
                        If dtArtikl.Rows.Count = 0 Then
                            txtEAN.Clear()
                            lblNazivArtikla.Text = ""
                            Exit Sub
                        Else
                            lblNazivArtikla.Text = dtArtikl.Rows(0).Item("Naziv")
                            mIDArtiklaRucniUnos = dtArtikl.Rows(0).Item("IDArtikla")
                            mSifraRucniUnos = True
                            txtKol.Text = txtEAN.Text
                            txtEAN.Text = "1"
                            txtEAN.SelectAll()
                        End If
                        'Unos količine
                    ElseIf mSifraRucniUnos = True And mKolicinaRucniUnos = False Then
                        ' Second Enter: a non-numeric quantity is ignored and the flags stay as
                        ' they are, so the user can retype it.
                        If IsNumeric(txtEAN.Text) = False Then Exit Sub
                        txtKol.Text = Format(Convert.ToDecimal(txtEAN.Text), "#,##0.000")
                        mKolicinaRucniUnos = True
                    End If
            End Select

            'Ako imamo i šifru i kolčinu, možemo napraviti narudžbu
            If mSifraRucniUnos = True And mKolicinaRucniUnos = True Then
                ' Both flags are true only after the quantity step. Ordering then clears all three
                ' fields, so the next Enter starts again at the code step.
                Narudzba(mIDArtiklaRucniUnos, False, 0, False, "", False)
                mSifraRucniUnos = False
                mKolicinaRucniUnos = False
                mIDArtiklaRucniUnos = 0
                txtKol.Text = "1"
                txtEAN.Clear()
                lblNazivArtikla.Text = My.Resources.RUČNI_UNOS
            End If
        End If
    End Sub

    Private Sub txtEAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAN.LostFocus
        ' Pulling focus back keeps the entry box as the target for scanner input.
        txtEAN.Focus()
    End Sub
    Private Sub btnTelefon_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTelefon.ClickButtonArea
        Dim command As SqlCommand
        Dim StoloviNaziv As DataTable = Nothing
        Dim AdresarDostava As DataTable = Nothing
        Dim VarrData(1) As Object
        Dim BrojTelefona As String = ""
        Dim BrTel As String = Nothing
        Dim NazivStola As String = ""
        ' The command runs on the shared connection inside mTransaction. A timeout of 0 lets it
        ' wait without a limit.
        command = New SqlCommand("", myConnection, mTransaction)
        command.CommandTimeout = 0

        Try

            ' Nothing means the dialog was cancelled. Otherwise the result is "ID,ID2", which is
            ' split on the comma into VarrData(0) and VarrData(1).
            BrTel = frmFindAdresarDostava.FindAdresarDostava()
            If IsNothing(BrTel) Then Exit Sub

            VarrData = Split(BrTel, ",")

            ' Whether a row already exists for this MT, register and table decides between insert
            ' and update below.
            StoloviNaziv = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text, False, Nothing)


            If StoloviNaziv.Rows.Count = 0 Then ' AK Stol nema naziv
                AdresarDostava = SelectResult("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & VarrData(0) & " and AdresarDostavaDodatno.ID2=" & VarrData(1), False, Nothing)

                If AdresarDostava.Rows.Count > 0 Then
                    ' The label is the phone number, a dash and at most the first 40 characters of
                    ' the name. For example, "012345" and "Main Street Shop" give "012345-Main
                    ' Street Shop"; "???" is used when no entry matches.
                    BrojTelefona = AdresarDostava.Rows(0).Item("BrojTelefona") & "-" & Mid(AdresarDostava.Rows(0).Item("Naziv"), 1, 40)
                Else
                    BrojTelefona = "???"
                End If

                ' A new row stores -1 for KupacID and OperID, the ID pair as the text "ID,ID2",
                ' and the current IDPoziva.
                NazivStola = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID, AdresarDostava, IDPoziva ) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & lblStol.Text & ",'" & BrojTelefona.Replace("'", "''") & "',-1,-1,'" & VarrData(0) & "," & VarrData(1) & "','" & IDPoziva & "')"
                command.CommandText = NazivStola
                command.ExecuteNonQuery()
            Else
                AdresarDostava = SelectResult("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & VarrData(0) & " and AdresarDostavaDodatno.ID2=" & VarrData(1), False, Nothing)

                If AdresarDostava.Rows.Count > 0 Then
                    BrojTelefona = AdresarDostava.Rows(0).Item("BrojTelefona") & "-" & Mid(AdresarDostava.Rows(0).Item("Naziv"), 1, 40)
                Else
                    BrojTelefona = "???"
                End If

                ' The update changes only Naziv and AdresarDostava, so KupacID, OperID and
                ' IDPoziva keep their earlier values.
                NazivStola = " UPDATE StoloviNaziv SET Naziv='" & BrojTelefona.Replace("'", "''") & "'," & " AdresarDostava='" & VarrData(0) & "," & VarrData(1) & "'" & " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text
                command.CommandText = NazivStola
                command.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' Any failure in the lookup or the write is reported in a message box; nothing is
            ' rolled back here.
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_NAZIVA_STOLA & vbNewLine & vbNewLine & ex.Message, My.Resources.STOL2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
End Class
