''' <summary>
''' Shows the details of one order line as a borderless dialog with rounded corners. A caller passes
''' the table, seat, order number and line number to InfoNarudzbe. InfoNarudzbe reads the matching
''' Narudzbe row, looks up the operator name and up to five option names, and builds the text in
''' lblinfo. It then opens the form modally, or closes it if no row matches. The Load handler only
''' shapes the window, and Button3 clears the text and closes. Calling ShowDialog directly would
''' show an empty label, because the text is filled only in InfoNarudzbe.
''' </summary>
Public Class frmDetaljiNarudzbe
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The text is cleared before closing. InfoNarudzbe starts again with a plain assignment,
        ' so the next call does not carry text over either way.
        lblinfo.Text = Nothing
        Me.Close()
    End Sub
    Private Sub frmDetaljiNarudzbe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Maknem bar
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' The size is fixed before the path is built, because every arc and line below is placed
        ' from Me.Width and Me.Height. At 841x418 the right-hand corner boxes start at x=801 and
        ' the bottom ones at y=378.
        Me.Height = 418
        Me.Width = 841
       
        'Zaobljeni uglovi
        Dim gPath As New System.Drawing.Drawing2D.GraphicsPath
        gPath.StartFigure()
        ' Each corner is a 90-degree arc inside a 40x40 box. The path runs clockwise from the
        ' top-left: 180 to 270 degrees here, then -90, 0 and 90 for the other corners.
        gPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gPath.AddLine(40, 0, Me.Width - 40, 0)
        gPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        gPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        gPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        gPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        gPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        gPath.CloseFigure()
        ' The form is clipped to the path, so the cut-off corner areas are neither drawn nor
        ' clickable.
        Me.Region = New Region(gPath)
        gPath.Dispose()

    End Sub

    Public Sub InfoNarudzbe(ByVal Stol As Integer, ByVal Stolica As Integer, ByVal BrNarudzbe As Integer, ByVal RBNarudzbe As Integer)
        Dim tblPom As DataTable

        ' Table, order number and line number, together with myMT and myKasa, narrow the query to
        ' one order line. Only Rows(0) is read after this. The Stolica argument is not used in the
        ' query.
        tblPom = SelectResult("Select * from Narudzbe where MT= " & myMT & " and Kasa=" & myKasa & " and Stol=" & Stol & " AND BrojNarudzbe=" & BrNarudzbe & " AND BrStavke=" & RBNarudzbe, False, Nothing)
        ' With no matching row the form closes before ShowDialog is reached, so the caller gets no
        ' window.
        If tblPom.Rows.Count = 0 Then
            tblPom = Nothing
            Me.Close()
            Exit Sub
        End If

        ' Each later item is appended after vbCrLf, so every detail sits on its own line, with a
        ' resource text in front of it.
        lblinfo.Text = My.Resources.Stol & Stol
        lblinfo.Text += vbCrLf & My.Resources.Slijed & tblPom.Rows(0)("Tanjur").ToString
        lblinfo.Text += vbCrLf & My.Resources.Vrijeme_narudžbe & tblPom.Rows(0)("Vrijeme").ToString

        Dim tblPom1 As DataTable
        ' The row's Operater value is used as the ID in Operateri. If nothing is found, only the
        ' Konobar resource text is shown, without a name.
        tblPom1 = SelectResult("Select ImeOperatera from Operateri where ID=" & tblPom.Rows(0)("Operater"), False, Nothing)
        If tblPom1.Rows.Count = 0 Then
            lblinfo.Text += vbCrLf & My.Resources.Konobar
        Else
            lblinfo.Text += vbCrLf & My.Resources.Konobar0 & tblPom1.Rows(0)("ImeOperatera").ToString
        End If


        ' Each of the five option slots stores a group ID and an option ID. An option ID of 0
        ' means the slot is empty: no lookup is made and no line is added. If the lookup finds
        ' nothing, the Opcija_N text is shown without a name.
        If tblPom.Rows(0)("OpcijaID1") <> 0 Then
            tblPom1 = SelectResult("Select * from OpcijeArtiklaGastro WHERE IDGrupe=" & tblPom.Rows(0)("OpcijaIDGrupe1") & " and IDOpcije=" & tblPom.Rows(0)("OpcijaID1"), False, Nothing)
            If tblPom1.Rows.Count = 0 Then
                lblinfo.Text += vbCrLf & My.Resources.Opcija_1
            Else
                lblinfo.Text += vbCrLf & My.Resources.Opcija_10 & tblPom1.Rows(0)("NazivOpcije").ToString
            End If
        End If

        If tblPom.Rows(0)("OpcijaID2") <> 0 Then
            tblPom1 = SelectResult("Select * from OpcijeArtiklaGastro WHERE IDGrupe=" & tblPom.Rows(0)("OpcijaIDGrupe2") & " and IDOpcije=" & tblPom.Rows(0)("OpcijaID2"), False, Nothing)
            If tblPom1.Rows.Count = 0 Then
                lblinfo.Text += vbCrLf & My.Resources.Opcija_2
            Else
                lblinfo.Text += vbCrLf & My.Resources.Opcija_20 & tblPom1.Rows(0)("NazivOpcije").ToString
            End If
        End If

        If tblPom.Rows(0)("OpcijaID3") <> 0 Then
            tblPom1 = SelectResult("Select * from OpcijeArtiklaGastro WHERE IDGrupe=" & tblPom.Rows(0)("OpcijaIDGrupe3") & " and IDOpcije=" & tblPom.Rows(0)("OpcijaID3"), False, Nothing)
            If tblPom1.Rows.Count = 0 Then
                lblinfo.Text += vbCrLf & My.Resources.Opcija_3
            Else
                lblinfo.Text += vbCrLf & My.Resources.Opcija_30 & tblPom1.Rows(0)("NazivOpcije").ToString
            End If
        End If

        If tblPom.Rows(0)("OpcijaID4") <> 0 Then
            tblPom1 = SelectResult("Select * from OpcijeArtiklaGastro WHERE IDGrupe=" & tblPom.Rows(0)("OpcijaIDGrupe4") & " and IDOpcije=" & tblPom.Rows(0)("OpcijaID4"), False, Nothing)
            If tblPom1.Rows.Count = 0 Then
                lblinfo.Text += vbCrLf & My.Resources.Opcija_4
            Else
                lblinfo.Text += vbCrLf & My.Resources.Opcija_40 & tblPom1.Rows(0)("NazivOpcije").ToString
            End If
        End If

        If tblPom.Rows(0)("OpcijaID5") <> 0 Then
            tblPom1 = SelectResult("Select * from OpcijeArtiklaGastro WHERE IDGrupe=" & tblPom.Rows(0)("OpcijaIDGrupe5") & " and IDOpcije=" & tblPom.Rows(0)("OpcijaID5"), False, Nothing)
            If tblPom1.Rows.Count = 0 Then
                lblinfo.Text += vbCrLf & My.Resources.Opcija_5
            Else
                lblinfo.Text += vbCrLf & My.Resources.Opcija_50 & tblPom1.Rows(0)("NazivOpcije").ToString
            End If
        End If

        ' The Ispisano flag picks between the printed and not-printed status texts.
        If tblPom.Rows(0)("Ispisano") = True Then
            lblinfo.Text += vbCrLf & My.Resources.Status_ISPISANO
        Else
            lblinfo.Text += vbCrLf & My.Resources.Status_NIJE_ISPISANO
        End If

        ' OmanFax gets a separator line and its own block only when it is non-empty.
        If Len(tblPom.Rows(0)("OmanFax")) > 0 Then
            lblinfo.Text += vbCrLf & "========================================"
            lblinfo.Text = lblinfo.Text & vbCrLf & tblPom.Rows(0)("OmanFax")
        End If

        ' Only Opis1 is tested. Once it has text, Opis2 to Opis5 are appended too, each on its own
        ' line, even when they are empty.
        If Len(tblPom.Rows(0)("Opis1")) > 0 Then
            lblinfo.Text += vbCrLf & "========================================"
            lblinfo.Text = lblinfo.Text & vbCrLf & tblPom.Rows(0)("Opis1") & vbCrLf & tblPom.Rows(0)("Opis2") & vbCrLf & tblPom.Rows(0)("Opis3") & vbCrLf & tblPom.Rows(0)("Opis4") & vbCrLf & tblPom.Rows(0)("Opis5")
        End If

        ' The form is shown modally at the very end, so InfoNarudzbe returns only after the user
        ' closes the dialog.
        Me.ShowDialog()

    End Sub
End Class
