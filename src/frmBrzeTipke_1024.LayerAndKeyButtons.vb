' Lets the user pick a quick key and edit how it looks. Choosing one of four layer buttons
' highlights that layer and calls Postavi with its number. Clicking any key-position button loads
' that key's saved Favoriti row for the current layer and position, and the MT and BrKase
' settings. The row's colors and text go into btnBoja and txtTekst, and its article is selected in
' dgvArtikli. Separate buttons page the article grid five rows at a time or apply a color pair
' chosen in frmBojaTipki.
Imports System.Net.Mail
Imports System.Math

Partial Public Class frmBrzeTipke_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvArtikli As System.Windows.Forms.DataGridView
    Friend WithEvents btnBoja As System.Windows.Forms.Button
    Friend WithEvents txtTekst As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtPretraga As System.Windows.Forms.TextBox

    ''' <summary>
    ''' One handler serves all four layer buttons and only recolors them. It may run for both the
    ''' button being unchecked and the one being checked, and each run gives the same result. If no
    ''' layer is checked, no case matches and the colors stay as they are.
    ''' </summary>
    Private Sub rbLayer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer4.CheckedChanged, rbLayer3.CheckedChanged, rbLayer2.CheckedChanged, rbLayer1.CheckedChanged

        ' Select Case True runs only the first case whose condition is true, so a single layer's
        ' branch applies.
        Select Case True
            Case rbLayer1.Checked = True
                ' The checked layer gets a light background and dark text, and every other layer
                ' gets the reverse. Each branch writes all eight colors, so leftover colors never
                ' remain.
                rbLayer1.BackColor = Color.FromArgb(255, 255, 192)
                rbLayer1.ForeColor = Color.FromArgb(64, 0, 0)
                rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
            Case rbLayer2.Checked = True
                rbLayer2.BackColor = Color.FromArgb(255, 255, 192)
                rbLayer2.ForeColor = Color.FromArgb(64, 0, 0)
                rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
            Case rbLayer3.Checked = True
                rbLayer3.BackColor = Color.FromArgb(255, 255, 192)
                rbLayer3.ForeColor = Color.FromArgb(64, 0, 0)
                rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
            Case rbLayer4.Checked = True
                rbLayer4.BackColor = Color.FromArgb(255, 255, 192)
                rbLayer4.ForeColor = Color.FromArgb(64, 0, 0)
                rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
                rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
                rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
        End Select

    End Sub

    ''' <summary>
    ''' Layer 1 reacts to Click, while layers 2–4 react to CheckedChanged.
    ''' </summary>
    Private Sub rbLayer1_Click(sender As Object, e As EventArgs) Handles rbLayer1.Click
        Postavi(1)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when this button loses its check, so Postavi(2) runs when
    ''' switching away from layer 2 as well as onto it.
    ''' </summary>
    Private Sub rbLayer2_CheckedChanged(sender As Object, e As EventArgs) Handles rbLayer2.CheckedChanged

        Postavi(2)

    End Sub

    Private Sub rbLayer3_CheckedChanged(sender As Object, e As EventArgs) Handles rbLayer3.CheckedChanged
        Postavi(3)
    End Sub

    Private Sub rbLayer4_CheckedChanged(sender As Object, e As EventArgs) Handles rbLayer4.CheckedChanged
        Postavi(4)
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub


    ''' <summary>
    ''' One handler serves every key-position button. It shows the stored settings for the clicked
    ''' position within the current layer.
    ''' </summary>
    Private Sub RadioButton_Click(sender As Object, e As EventArgs) Handles RadioButton20.Click, RadioButton19.Click, RadioButton18.Click, RadioButton17.Click, RadioButton16.Click, RadioButton15.Click, RadioButton14.Click, RadioButton13.Click, RadioButton12.Click, RadioButton11.Click, RadioButton10.Click, RadioButton9.Click, RadioButton8.Click, RadioButton7.Click, RadioButton6.Click, RadioButton5.Click, RadioButton4.Click, RadioButton3.Click, RadioButton2.Click, RadioButton1.Click, RadioButton30.Click, RadioButton29.Click, RadioButton28.Click, RadioButton27.Click, RadioButton26.Click, RadioButton25.Click, RadioButton24.Click, RadioButton23.Click, RadioButton22.Click, RadioButton21.Click, RadioButton120.Click, RadioButton119.Click, RadioButton118.Click, RadioButton117.Click, RadioButton116.Click, RadioButton115.Click, RadioButton114.Click, RadioButton113.Click, RadioButton112.Click, RadioButton111.Click, RadioButton110.Click, RadioButton109.Click, RadioButton108.Click, RadioButton107.Click, RadioButton106.Click, RadioButton105.Click, RadioButton104.Click, RadioButton103.Click, RadioButton102.Click, RadioButton101.Click, RadioButton100.Click, RadioButton99.Click, RadioButton98.Click, RadioButton97.Click, RadioButton96.Click, RadioButton95.Click, RadioButton94.Click, RadioButton93.Click, RadioButton92.Click, RadioButton91.Click, RadioButton90.Click, RadioButton89.Click, RadioButton88.Click, RadioButton87.Click, RadioButton86.Click, RadioButton85.Click, RadioButton84.Click, RadioButton83.Click, RadioButton82.Click, RadioButton81.Click, RadioButton80.Click, RadioButton79.Click, RadioButton78.Click, RadioButton77.Click, RadioButton76.Click, RadioButton75.Click, RadioButton74.Click, RadioButton73.Click, RadioButton72.Click, RadioButton71.Click, RadioButton70.Click, RadioButton69.Click, RadioButton68.Click, RadioButton124.Click, RadioButton123.Click, RadioButton122.Click, RadioButton121.Click, RadioButton31.Click, RadioButton32.Click, RadioButton33.Click, RadioButton34.Click, RadioButton35.Click, RadioButton36.Click, RadioButton37.Click, RadioButton38.Click, RadioButton39.Click, RadioButton40.Click, RadioButton41.Click, RadioButton42.Click, RadioButton43.Click, RadioButton44.Click, RadioButton45.Click, RadioButton46.Click, RadioButton47.Click, RadioButton48.Click, RadioButton49.Click, RadioButton50.Click, RadioButton51.Click, RadioButton52.Click, RadioButton53.Click, RadioButton54.Click, RadioButton55.Click, RadioButton56.Click, RadioButton57.Click, RadioButton58.Click, RadioButton59.Click, RadioButton60.Click, RadioButton61.Click, RadioButton62.Click, RadioButton63.Click, RadioButton64.Click, RadioButton65.Click, RadioButton66.Click, RadioButton67.Click, RadioButton125.Click, RadioButton126.Click, RadioButton127.Click, RadioButton128.Click, RadioButton129.Click, RadioButton130.Click, RadioButton131.Click, RadioButton132.Click, RadioButton133.Click, RadioButton134.Click, RadioButton135.Click

        txtPretraga.Clear()

        Dim oDS As DataTable
        Dim CheckGrupa As String = ""
        Dim CheckTeam As String = ""

        ' The layer and position, together with the MT and BrKase settings, identify a single
        ' Favoriti row.
        Dim pos As Integer = NađiPoziciju()
        Dim layer As Integer = NađiLayer()

        Try
            ' Settings are read with GetSetting and fall back to "0". All values are joined
            ' straight into the SQL text. For example, MT=2, BrKase=1, layer 3 and position 17
            ' give "...where MT=2 and Kasa=1 and Mali=1 and Layer=3 and Pozicija=17".
            oDS = SelectResult("Select * from Favoriti where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and " &
                                   "Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Mali=1 and " &
                                   "Layer=" & layer & " and Pozicija=" & pos, False, Nothing)
            ' Only the first returned row is used. If no row comes back, the key is treated as
            ' unset.
            If oDS.Rows.Count > 0 Then

                ' Colors are stored as integer ARGB values. Color.FromArgb(Int32) turns them back
                ' into colors, so -16777216 gives opaque black.
                btnBoja.BackColor = Color.FromArgb(CInt(oDS.Rows(0)("Boja")))
                btnBoja.ForeColor = Color.FromArgb(CInt(oDS.Rows(0)("boja_teksta")))

                ' A DBNull in Tekst cannot convert to String. It would throw, and the outer Catch
                ' would then show the error.
                txtTekst.Text = oDS.Rows(0)("Tekst")

                ' Errors while searching the grid are swallowed, so a missing or mismatched
                ' article only leaves the selection unchanged.
                Try
                    If dgvArtikli.RowCount > 0 Then
                        For i As Integer = 0 To dgvArtikli.RowCount - 1

                            ' Column 0 holds the article ID. Both sides are Object, so the
                            ' comparison is late-bound.
                            If dgvArtikli.Rows(i).Cells(0).Value = oDS.Rows(0)("IDArtikla") Then
                                dgvArtikli.ClearSelection()
                                dgvArtikli.Rows(i).Selected = True
                                ' The match is scrolled to sit three rows below the top when
                                ' possible. Row 10 makes row 7 the first visible row, and row 2
                                ' scrolls to the top.
                                If i >= 3 Then
                                    dgvArtikli.FirstDisplayedScrollingRowIndex = i - 3
                                Else
                                    dgvArtikli.FirstDisplayedScrollingRowIndex = 0
                                End If
                                ' The jump leaves the loop at the first match, so later duplicate
                                ' IDs are ignored.
                                GoTo aa
                            End If

                        Next
                    End If
aa:
                Catch ex As Exception

                End Try
            Else
                ' With no saved key, the preview returns to the system button color, black text
                ' and empty text.
                btnBoja.BackColor = Color.FromName("ButtonFace")
                btnBoja.ForeColor = Color.Black
                txtTekst.Text = ""
            End If

        Catch ex As Exception
            ' Query failures are reported to the user rather than propagated.
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    ''' <summary>
    ''' Pages up five rows and clamps at the top. From first visible row 12 the grid shows row 7,
    ''' and from row 3 it shows row 0.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp

        ' An empty grid has no row to scroll to, so nothing is done.
        If Me.dgvArtikli.RowCount = 0 Then Exit Sub

        If dgvArtikli.FirstDisplayedScrollingRowIndex <= 5 Then
            dgvArtikli.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvArtikli.FirstDisplayedScrollingRowIndex = dgvArtikli.FirstDisplayedScrollingRowIndex - 5
        End If

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp

        If Me.dgvArtikli.RowCount = 0 Then Exit Sub

        ' The grid moves down only if the target index is still a real row. With 20 rows, index 14
        ' moves to 19, while index 15 stays put.
        If dgvArtikli.FirstDisplayedScrollingRowIndex + 5 >= dgvArtikli.Rows.Count Then
            Exit Sub
        Else
            dgvArtikli.FirstDisplayedScrollingRowIndex = dgvArtikli.FirstDisplayedScrollingRowIndex + 5
        End If

    End Sub

    Private Sub btn_predef_tipke_Click(sender As Object, e As EventArgs) Handles btn_predef_tipke.Click

        ' An empty answer means no color was chosen, and the current colors are kept.
        Dim odg As String = frmBojaTipki.boja_tipke()
        If odg = "" Then Exit Sub

        ' The answer is "background;foreground" as two integer ARGB values, and only those first
        ' two parts are read.
        Dim boje() As String = Split(odg, ";")

        btnBoja.BackColor = Color.FromArgb(CInt(boje(0)))
        btnBoja.ForeColor = Color.FromArgb(CInt(boje(1)))


    End Sub


End Class
