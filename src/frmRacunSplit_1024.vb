' Sets up nine payment buttons and keeps a payable total on screen. PrikazPlacanja reads one
' TipkePlacanja row per button number for the MT and cash-register numbers stored in the
' application's registry settings. From that row it sets each button's caption, its Tag (the
' IDPlacanja value) and whether it is visible. When the row asks for a picture, it calls
' CitanjeSlike, which loads the image bytes from VrstePlacanja onto the same button. Separately,
' Iznos sums the grid's Cijena1 column, applies a percentage discount and a fixed deduction, and
' shows the result on the form and on the POS display.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.SqlClient
Imports System.IO.IsolatedStorage

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid of items to be charged; Iznos walks every row of it and adds up the Cijena1 cells.
    ''' </summary>
    Friend WithEvents dgvZaNaplatu As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A CButton used purely as the total display; Iznos writes the formatted amount into its Text,
    ''' and that same text is sent to PosDisp.
    ''' </summary>
    Friend WithEvents lblIznos As CButtonLib.CButton
    ''' <summary>
    ''' Payment buttons 1 to 9 map to BrTipke 1 to 9 in TipkePlacanja; each Tag ends up holding the
    ''' IDPlacanja of its row.
    ''' </summary>
    Friend WithEvents btnPlacanje1 As CButtonLib.CButton
    Friend WithEvents btnPlacanje5 As CButtonLib.CButton
    Friend WithEvents btnPlacanje9 As CButtonLib.CButton
    Friend WithEvents btnPlacanje8 As CButtonLib.CButton
    Friend WithEvents btnPlacanje7 As CButtonLib.CButton
    Friend WithEvents btnPlacanje6 As CButtonLib.CButton
    Friend WithEvents btnPlacanje4 As CButtonLib.CButton
    Friend WithEvents btnPlacanje3 As CButtonLib.CButton
    Friend WithEvents btnPlacanje2 As CButtonLib.CButton
    ''' <summary>
    ''' Its Text must parse as a decimal in the current culture; Iznos treats it as a percentage
    ''' taken off the summed total.
    ''' </summary>
    Friend WithEvents lblBodoviPopust As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Iznos looks this column up by the name "Cijena1", so the column name and that string must
    ''' stay in step.
    ''' </summary>
    Friend WithEvents Cijena1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Its Tag holds an amount that Iznos subtracts after the percentage discount has been applied.
    ''' </summary>
    Friend WithEvents btnMojCaffe As CButtonLib.CButton

    ''' <summary>
    ''' Runs one query per button number, 1 through 9, and updates only the matching button, so each
    ''' button reflects its own configuration row independently of the others.
    ''' </summary>
    Public Sub PrikazPlacanja()
        Dim dt As DataTable = Nothing
        For i = 1 To 9 Step +1
            If i = 1 Then
                ' MT and BrKase come from GetSetting with a default of "0"; Val turns a missing or
                ' non-numeric value into 0. If several rows match, only the first one is used.
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje1.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje1.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje1.Visible = True
                    ' The picture is loaded only when PrikazSlike is true; passing i lets
                    ' CitanjeSlike pick the same button this branch just configured.
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    ' With no configuration row for this button number, the button is hidden, so
                    ' absent rows simply leave gaps in the payment keypad.
                    btnPlacanje1.Visible = False
                End If
            ElseIf i = 2 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje2.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje2.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje2.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje2.Visible = False
                End If
            ElseIf i = 3 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje3.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje3.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje3.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje3.Visible = False
                End If
            ElseIf i = 4 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)

                If dt.Rows.Count > 0 Then
                    btnPlacanje4.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje4.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje4.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje4.Visible = False
                End If
            ElseIf i = 5 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje5.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje5.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje5.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje5.Visible = False
                End If
            ElseIf i = 6 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje6.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje6.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje6.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje6.Visible = False
                End If
            ElseIf i = 7 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje7.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje7.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje7.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje7.Visible = False
                End If
            ElseIf i = 8 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje8.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje8.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje8.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje8.Visible = False
                End If
            ElseIf i = 9 Then
                dt = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & i & " and MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
                If dt.Rows.Count > 0 Then
                    btnPlacanje9.Text = "" & dt.Rows(0).Item("TekstTipke")
                    btnPlacanje9.Tag = dt.Rows(0).Item("IDPlacanja")
                    btnPlacanje9.Visible = True
                    If dt.Rows(0).Item("PrikazSlike") = True Then
                        CitanjeSlike(dt.Rows(0).Item("IDPlacanja"), i)
                    End If
                Else
                    btnPlacanje9.Visible = False
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Loads the Slika bytes of one VrstePlacanja row and sets them as the background of the button
    ''' chosen by BrojTipke (1 to 9). Any other number executes no query. Any failure, such as a
    ''' closed connection, a missing row or bytes that are not an image, is swallowed by the Catch.
    ''' </summary>
    Sub CitanjeSlike(IDPlacanja As Integer, BrojTipke As Integer)

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(myconnection.ConnectionString)
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("select Slika from VrstePlacanja where ID= @IDPlacanja", conn)
        cmd.Parameters.AddWithValue("@IDPlacanja", IDPlacanja)
        Try
            ' The query runs only if clsTrySQLConnect.QuickOpen reports success; otherwise the
            ' button keeps whatever image it already had.
            If clsTrySQLConnect.QuickOpen(conn, 3) Then
                If BrojTipke = 1 Then
                    ' Clearing the image first means a failed load leaves the button with no
                    ' picture rather than the previous one.
                    btnPlacanje1.BackgroundImage = Nothing
                    ' A NULL Slika comes back as DBNull, and the cast to Byte() throws, ending up
                    ' in the Catch. Image.FromStream needs its stream to stay open for the image's
                    ' lifetime, so this MemoryStream must not be disposed while the button shows
                    ' it.
                    btnPlacanje1.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 2 Then
                    btnPlacanje2.BackgroundImage = Nothing
                    btnPlacanje2.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 3 Then
                    btnPlacanje3.BackgroundImage = Nothing
                    btnPlacanje3.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 4 Then
                    btnPlacanje4.BackgroundImage = Nothing
                    btnPlacanje4.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 5 Then
                    btnPlacanje5.BackgroundImage = Nothing
                    btnPlacanje5.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 6 Then
                    btnPlacanje6.BackgroundImage = Nothing
                    btnPlacanje6.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 7 Then
                    btnPlacanje7.BackgroundImage = Nothing
                    btnPlacanje7.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 8 Then
                    btnPlacanje8.BackgroundImage = Nothing
                    btnPlacanje8.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                ElseIf BrojTipke = 9 Then
                    btnPlacanje9.BackgroundImage = Nothing
                    btnPlacanje9.BackgroundImage = Image.FromStream(New MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                End If
            End If
        Catch ex As Exception

        Finally
            ' The connection is closed whether the load succeeded or threw, because it is created
            ' fresh on every call.
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds the amount due from the grid, then applies the discount percentage and the
    ''' btnMojCaffe deduction. If any step throws, for example because lblBodoviPopust is not
    ''' numeric, the Catch leaves lblIznos and the display unchanged.
    ''' </summary>
    Sub Iznos() 'Saberi i prikaži iznos
        Dim g As Integer
        Try

            Dim Total As Decimal
            ' Total starts at 0, so an empty grid yields 0 before the discount and deduction.
            For g = 0 To dgvZaNaplatu.Rows.Count - 1
                Total = Total + dgvZaNaplatu.Rows(g).Cells("Cijena1").Value
            Next

            ' Example: rows 10.00 and 5.50 give 15.50; with lblBodoviPopust showing "10", 15.50 -
            ' 1.55 = 13.95.
            Total = Total - (Total * Convert.ToDecimal(lblBodoviPopust.Text) / 100)
            ' Continuing the example with btnMojCaffe.Tag = 2, 13.95 - 2 = 11.95, shown as
            ' "11.95"; 1234.5 would show as "1,234.50", using the culture's separators.
            lblIznos.Text = Format(Total - btnMojCaffe.Tag, "#,##0.00")
            ' Sends the shown total, together with the UKUPAN_IZNOS resource text padded with
            ' spaces to 20 characters, to the customer display via PosDisp.
            PosDisp("", lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "), False)  'iznos na display
        Catch ex As Exception

        End Try
    End Sub
End Class
