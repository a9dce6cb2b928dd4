' Builds the favourites grid of item buttons for one layer, switches the half-half controls on or
' off from the newest order line, highlights the chosen department button, pages through
' departments, steps a sequence counter from 1 to 5, and attaches a faxed image or a typed note to
' an order line. Every database query is limited to the location and register read from the MT and
' BrKase settings, and runs on myConnection inside mTransaction. PrikažiFavorite fills
' MyControlArray so that index i is favourite position i, and ProvjeriPolPol reads entries 0 to 4
' of that same array by Tag. The fax and note handlers write to the selected grid row, or to the
' last row when none is selected, and repeat the update in NarudzbeCook when the NarudzbeCook
' setting is "1".
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports Gma.QrCodeNet.Encoding


Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the favourite buttons for the given layer. Each of positions 0 to 49 gets its own
    ''' query, and each position adds exactly one button, so MyControlArray(i) always matches
    ''' position i, including positions with no item.
    ''' </summary>
    Sub PrikažiFavorite(ByVal Layer As Integer)

        Dim SqlRead1 As String = ""
        Dim k As Integer = 1
        Dim l As Integer = 0
        Dim rst1 As DataTable

        Dim ib As Integer

        ' Calls Remove 51 times before up to 50 new buttons are added, so buttons from the
        ' previously shown layer do not remain in the array.
        For ib = 0 To 50
            MyControlArray.Remove()
        Next
        nudPrikazaniOdjel.Value = 0
        btnLayer1.Visible = True
        btnLayer2.Visible = True
        btnLayer3.Visible = True
        btnLayer4.Visible = True

        nudprikazaniodjel.Value = 0
        Dim fnt As System.Drawing.Font
        fnt = New System.Drawing.Font("Arial Narrow", 10, FontStyle.Bold)


        ' k is the row (1 to 5) and l is the column, so position i lands at row i Mod 5 + 1 and
        ' column i \ 5. For example, i = 7 gives k = 3 and l = 1, which on a wide screen places
        ' the button at x = 65*1+35 = 100 and y = 105*3+90 = 405.
        For i As Integer = 0 To 49

            ' The query matches the position, the layer and Mali = 0, and requires an active
            ' price-list entry (Cjenik.Aktivan = 1) for the same MT and register. It also returns
            ' Artikli.aktivan so inactive items can be shown but disabled. Only the first returned
            ' row is used.
            SqlRead1 = " select x.Pozicija,x.IDArtikla,x.Tekst,x.Boja,x.Font,x.SlikaDa, Artikli.aktivan from (select Pozicija,Favoriti.IDArtikla,Tekst,Boja,Font,SlikaDA from Favoriti inner join cjenik on  Favoriti.idArtikla=cjenik.IDArtikla where Favoriti.Mali=0 and Pozicija=" & i & " and Layer=" & Layer & " AND Cjenik.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Favoriti.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Favoriti.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND Cjenik.Aktivan=1 and Cjenik.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ") X inner join Artikli on X.IDArtikla=Artikli.ID "

            rst1 = SelectResult(SqlRead1, False, Nothing)

            If rst1.Rows.Count = 0 Then     'Ako artikl ne postoji u tom layeru dodaj prazni gumb sa identičnom pozicijom i vidljivošću false radi raspoznavanja tipki.

                ' Screens at least 1024 wide get 65x100 buttons on a 65/105 pitch. Smaller screens
                ' get 50x73 buttons on a 50/75 pitch.
                If RezolucijaW >= 1024 Then
                    MyControlArray.AddNewButton(65 * l + 35, 105 * k + 90, 65, 100, "", 0, 0)
                Else
                    MyControlArray.AddNewButton(50 * l + 35, 75 * k + 65, 50, 73, "", 0, 0)
                End If
                ' The click handler is attached to hidden placeholders as well, so every index in
                ' the array carries the same handler.
                AddHandler MyControlArray(i).MouseUp, AddressOf PLUGumb_Klik
                MyControlArray(i).Visible = False

                MyControlArray(i).Cursor = Cursors.Hand
            Else                       'Ako postoji popuni gumb pripadajućim parametrima
                If RezolucijaW >= 1024 Then
                    MyControlArray.AddNewButton(65 * l + 35, 105 * k + 90, 65, 100, rst1.Rows(0)("Tekst"), rst1.Rows(0)("IDArtikla"), 0)
                Else
                    MyControlArray.AddNewButton(50 * l + 35, 75 * k + 65, 50, 73, rst1.Rows(0)("Tekst"), rst1.Rows(0)("IDArtikla"), 0)
                End If
                AddHandler MyControlArray(i).MouseUp, AddressOf PLUGumb_Klik
                MyControlArray(i).Cursor = Cursors.Hand
                Dim ciFont As Single = CType(GetSetting(myEXEname, "Param", "FontVelicinaBrze", CStr(8.25!)), Single)
                Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu_1024))
                Dim fb As New CButtonLib.cBlendItems()
                ' Picture favourites show no text. Their image is read by a second query with the
                ' same Mali, layer, MT and register filters, converted from the returned byte
                ' array, and stretched over the button.
                If rst1.Rows(0)("SlikaDA") = True Then
                    MyControlArray(i).Text = ""

                    Dim Cmd As New System.Data.SqlClient.SqlCommand("select Slika from Favoriti where Mali=0 and Pozicija= @Pozicija and Layer=" & Layer & " and MT= " & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), myConnection, mTransaction)
                    Cmd.Parameters.AddWithValue("@Pozicija", i)

                    MyControlArray(i).BackgroundImage = System.Drawing.Image.FromStream(New System.IO.MemoryStream(CType(Cmd.ExecuteScalar(), Byte())))
                    MyControlArray(i).BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
                Else

                    With fb
                        ' The gradient keeps dark red at both edges and uses the stored Boja
                        ' value, read as an ARGB integer, for the middle band from 0.13 to 0.87 of
                        ' the height.
                        .iColor = New Color() {System.Drawing.Color.FromArgb(64, 0, 0), System.Drawing.Color.FromArgb(rst1.Rows(0)("Boja")), System.Drawing.Color.FromArgb(rst1.Rows(0)("Boja")), System.Drawing.Color.FromArgb(64, 0, 0)}
                        .iPoint = New Single() {0.0!, 0.1296296!, 0.8672839!, 1.0!}
                    End With

                    MyControlArray(i).ColorFillBlend = fb
                    MyControlArray(i).Corners.All = CType(5, Short)
                    MyControlArray(i).Corners.LowerLeft = CType(5, Short)
                    MyControlArray(i).Corners.LowerRight = CType(5, Short)
                    MyControlArray(i).Corners.UpperLeft = CType(5, Short)
                    MyControlArray(i).Corners.UpperRight = CType(5, Short)
                    MyControlArray(i).FillType = CButtonLib.CButton.eFillType.GradientLinear
                    MyControlArray(i).FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                    MyControlArray(i).FocalPoints.CenterPtX = 0.6190476!
                    MyControlArray(i).FocalPoints.CenterPtY = 0.6086956!
                    MyControlArray(i).FocalPoints.FocusPtX = 0.0!
                    MyControlArray(i).FocalPoints.FocusPtY = 0.0!
                    MyControlArray(i).ForeColor = System.Drawing.Color.FromArgb(64, 0, 0)
                    MyControlArray(i).Image = Nothing
                    MyControlArray(i).ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
                    MyControlArray(i).ImageIndex = 0

                    MyControlArray(i).ImageSize = New System.Drawing.Size(16, 16)
                    MyControlArray(i).Shape = CButtonLib.CButton.eShape.Ellipse
                    MyControlArray(i).SideImage = Nothing
                    MyControlArray(i).TextShadowShow = False

                    MyControlArray(i).UseMnemonic = True


                    MyControlArray(i).Font = fnt

                End If


                ' An item that is inactive in Artikli still gets its button and look, but the
                ' button is disabled.
                If rst1.Rows(0)("Aktivan") = False Then
                    MyControlArray(i).Enabled = False
                End If
            End If

            ' Moves down one row and wraps to the next column after row 5. After position 49 the
            ' column becomes 10, so the exit test ends the loop just as the For bound would.
            k += 1
            If k > 5 Then
                k = 1
                l += 1
            End If

            If l > 9 Then
                Exit For
            End If

        Next i
        rst1 = Nothing
    End Sub

    ''' <summary>
    ''' Decides from the newest line of the current table and order (highest BrStavke) whether
    ''' half-half mode is active and which buttons are visible. A Stolica value above zero marks a
    ''' half-half line. The number of lines sharing that Stolica tells whether the pair is still
    ''' missing its second half.
    ''' </summary>
    Sub ProvjeriPolPol()

        Dim artiklID As Long
        Dim Stolica As Integer = 0
        Dim BojaCrna As System.Drawing.Color = System.Drawing.Color.FromArgb(64, 0, 0)
        Dim BojaZuta As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 192)
        ' Adding 0 to each value forces it to a number before concatenation, so the table and
        ' order labels must hold numeric text.
        Dim rst1 As DataTable = SelectResult("Select IDartikla,Stolica from Narudzbe where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0 + lblStol.Text & " and BrojNarudzbe = " & 0 + lblNarudzba.Text & " order by BrStavke DESC", False, Nothing)


        ' An empty order turns half-half mode off and resets the seat label to "0".
        If rst1.Rows.Count = 0 Then
            cbtnPolPol.Visible = False
            fnPolPol = False
            lblPolaPola.Visible = fnPolPol
            lblStolica.Text = "0"
            Exit Sub
        End If

        artiklID = rst1.Rows(0)("IDArtikla")
        Stolica = rst1.Rows(0)("Stolica")

        ' For a half-half line, the order lines with the same Stolica are counted. One line means
        ' the pair is still open, two means the pair is complete, and any other count falls
        ' through to the item's own half-half flag.
        If Stolica > 0 Then
            rst1 = SelectResult("Select * from Narudzbe  where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text & " and BrojNarudzbe=" & lblNarudzba.Text & " and Stolica=" & Stolica & " order by BrStavke DESC", False, Nothing)

            ' With only the first half entered, the mode stays on, delete and quantity are hidden,
            ' and yellow highlighting is applied to entries 0 to 4 whose Tag is 12.
            If rst1.Rows.Count = 1 Then
                fnPolPol = True
                lblPolaPola.Visible = fnPolPol
                cbtnPolPol.Visible = True
                lblStolica.Text = rst1.Rows(0)("Stolica")
                For k As Integer = 0 To 4
                    If MyControlArray(k).Tag = 12 Then

                        MyControlArray(k).Visible = True
                        MyControlArray(k).BackColor = BojaZuta
                        MyControlArray(k).ForeColor = BojaCrna
                    End If
                Next
                cbtnBrisi.Visible = False
                cbtnKolicina.Visible = False
            Else
                fnPolPol = False
                lblPolaPola.Visible = fnPolPol
                lblStolica.Text = "0"
                ' On narrow screens both delete buttons stay hidden even after half-half mode
                ' ends.
                If RezolucijaW >= 1024 Then
                    cbtnBrisi.Visible = True
                    cbtnBrisiSve.Visible = True
                    cbtnMalaPorcija.Visible = False
                Else
                    cbtnBrisi.Visible = False
                    cbtnBrisiSve.Visible = False
                    cbtnMalaPorcija.Visible = False
                End If
                cbtnKolicina.Visible = True

                ' A completed pair hides the half-half button and leaves immediately, without
                ' checking the item's flag.
                If rst1.Rows.Count = 2 Then
                    cbtnPolPol.Visible = False
                    lblStolica.Text = "0"
                    Exit Sub
                Else

                    rst1 = SelectResult("Select PolaPola from Artikli_Dodatno where PolaPola=1 and IDArtikla=" & artiklID, False, Nothing)
                    If rst1.Rows.Count > 0 Then
                        cbtnPolPol.Visible = True
                    Else
                        cbtnPolPol.Visible = False
                        lblStolica.Text = "0"
                    End If
                End If
            End If


        Else

            ' For an ordinary line, the half-half button is offered only when Artikli_Dodatno
            ' flags that item with PolaPola = 1.
            rst1 = SelectResult("Select PolaPola from Artikli_Dodatno where PolaPola=1 and IDArtikla=" & artiklID, False, Nothing)
            If rst1.Rows.Count > 0 Then
                cbtnPolPol.Visible = True
            Else
                cbtnPolPol.Visible = False
                lblStolica.Text = "0"
            End If
            cbtnKolicina.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Moves to the next page of departments and redraws them through PostaviOdjele. No upper limit
    ''' on OdjelPage is applied here.
    ''' </summary>
    Private Sub cbtnOdjelDown_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjelDown.MouseUp

        OdjelPage = OdjelPage + 1

        PostaviOdjele()

    End Sub

    ''' <summary>
    ''' Resets all 20 department buttons to the pale yellow gradient, then gives only the button
    ''' numbered brojOdjela the green gradient. Any number outside 1 to 20 leaves every button in
    ''' the reset colour. The same blend object is shared by all the reset buttons.
    ''' </summary>
    Private Sub SrediOdjel(ByVal brojOdjela As Integer)

        'prvo postavim klasičan dio za gradient
        Dim myWhiteColor As New CButtonLib.cBlendItems


        With myWhiteColor
            .iColor = New Color() {System.Drawing.Color.FromArgb(64, 0, 0), System.Drawing.Color.FromArgb(238, 232, 170), System.Drawing.Color.FromArgb(238, 232, 170), System.Drawing.Color.FromArgb(64, 0, 0)}
            .iPoint = New Single() {0, 0.25, 0.7901235, 1}
        End With

        cbtnOdjel1.ColorFillBlend = myWhiteColor

        cbtnOdjel2.ColorFillBlend = myWhiteColor

        cbtnOdjel3.ColorFillBlend = myWhiteColor

        cbtnOdjel4.ColorFillBlend = myWhiteColor

        cbtnOdjel5.ColorFillBlend = myWhiteColor

        cbtnOdjel6.ColorFillBlend = myWhiteColor

        cbtnOdjel7.ColorFillBlend = myWhiteColor

        cbtnOdjel8.ColorFillBlend = myWhiteColor

        cbtnOdjel9.ColorFillBlend = myWhiteColor

        cbtnOdjel10.ColorFillBlend = myWhiteColor

        cbtnOdjel11.ColorFillBlend = myWhiteColor

        cbtnOdjel12.ColorFillBlend = myWhiteColor

        cbtnOdjel13.ColorFillBlend = myWhiteColor

        cbtnOdjel14.ColorFillBlend = myWhiteColor

        cbtnOdjel15.ColorFillBlend = myWhiteColor

        cbtnOdjel16.ColorFillBlend = myWhiteColor

        cbtnOdjel17.ColorFillBlend = myWhiteColor

        cbtnOdjel18.ColorFillBlend = myWhiteColor

        cbtnOdjel19.ColorFillBlend = myWhiteColor

        cbtnOdjel20.ColorFillBlend = myWhiteColor


        'sada napravim drugu varijablu, da bi imao dvije, 
        'prvu za trenutni element liste koju mijenjam u kolor boje koju 
        'želim označiti u grupi, drugu za sve ostale 
        'elemente grupe koje vraćam na originalnu boju
        Dim myBlueColor As New CButtonLib.cBlendItems

        'postavljam kolor boje

        With myBlueColor
            .iColor = New Color() {System.Drawing.Color.FromArgb(64, 0, 0), System.Drawing.Color.FromArgb(154, 205, 50), System.Drawing.Color.FromArgb(154, 205, 50), System.Drawing.Color.FromArgb(64, 0, 0)}
            .iPoint = New Single() {0, 0.25, 0.7901235, 1}
        End With

        Select Case brojOdjela
            Case 1

                cbtnOdjel1.ColorFillBlend = myBlueColor

            Case 2

                cbtnOdjel2.ColorFillBlend = myBlueColor

            Case 3

                cbtnOdjel3.ColorFillBlend = myBlueColor

            Case 4

                cbtnOdjel4.ColorFillBlend = myBlueColor

            Case 5

                cbtnOdjel5.ColorFillBlend = myBlueColor

            Case 6

                cbtnOdjel6.ColorFillBlend = myBlueColor

            Case 7

                cbtnOdjel7.ColorFillBlend = myBlueColor

            Case 8

                cbtnOdjel8.ColorFillBlend = myBlueColor

            Case 9

                cbtnOdjel9.ColorFillBlend = myBlueColor

            Case 10

                cbtnOdjel10.ColorFillBlend = myBlueColor

            Case 11

                cbtnOdjel11.ColorFillBlend = myBlueColor

            Case 12

                cbtnOdjel12.ColorFillBlend = myBlueColor

            Case 13

                cbtnOdjel13.ColorFillBlend = myBlueColor

            Case 14

                cbtnOdjel14.ColorFillBlend = myBlueColor

            Case 15

                cbtnOdjel15.ColorFillBlend = myBlueColor

            Case 16

                cbtnOdjel16.ColorFillBlend = myBlueColor

            Case 17

                cbtnOdjel17.ColorFillBlend = myBlueColor

            Case 18

                cbtnOdjel18.ColorFillBlend = myBlueColor

            Case 19

                cbtnOdjel19.ColorFillBlend = myBlueColor

            Case 20

                cbtnOdjel20.ColorFillBlend = myBlueColor

            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Moves back one page, but never below page 0.
    ''' </summary>
    Private Sub cbtnOdjelUp_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjelUp.MouseUp

        If OdjelPage > 0 Then
            OdjelPage = OdjelPage - 1
        Else
            OdjelPage = 0
        End If

        PostaviOdjele()

    End Sub

    ''' <summary>
    ''' The text is converted to a number, decremented and written back. If the result drops below
    ''' 1, it is set to "1". For example, "1" becomes 0 and then "1" again.
    ''' </summary>
    Private Sub btnSlijedMinus_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSlijedMinus.MouseUp
        LogoutTimer()
        btnSlijed.Text -= 1
        If btnSlijed.Text < 1 Then
            btnSlijed.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' Counts up in the same way, with an upper limit of 5.
    ''' </summary>
    Private Sub btnSlijedPlus_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSlijedPlus.MouseUp
        LogoutTimer()
        btnSlijed.Text += 1
        If btnSlijed.Text > 5 Then
            btnSlijed.Text = "5"
        End If
    End Sub
    ''' <summary>
    ''' Always opens layer 1. Its border is marked yellow and the other three are set to white
    ''' before BojeLayers and PrikažiFavorite run.
    ''' </summary>
    Private Sub btnFavoriti_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnFavoriti.MouseUp
        LogoutTimer()
        btnLayer1.BorderColor = System.Drawing.Color.Yellow
        btnLayer2.BorderColor = System.Drawing.Color.White
        btnLayer3.BorderColor = System.Drawing.Color.White
        btnLayer4.BorderColor = System.Drawing.Color.White
        BojeLayers()
        PrikažiFavorite(1)

    End Sub

    ''' <summary>
    ''' Loads the department whose value is stored in the button's Tag, then highlights button 6 as
    ''' the selected department.
    ''' </summary>
    Private Sub cbtnOdjel6_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel6.MouseUp
        PrikažiOdjel(cbtnOdjel6.Tag, 0)
        SrediOdjel(6)
    End Sub

    ''' <summary>
    ''' Stores a faxed image as JPEG bytes on one order line and sets its FAX_J flag to 1. If
    ''' frmFax.Fax returns Nothing, nothing is written.
    ''' </summary>
    Private Sub cbtnFax_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnFax.MouseUp

        LogoutTimer()
        If dgvNarudzba.RowCount = 0 Then Exit Sub

        'trazim selektiran red
        Dim redIndex As Integer = 0
        Dim oSelektRed As Boolean = False
        ' After this loop, redIndex is the first selected row, or Rows.Count when no row is
        ' selected. In this handler it is used only to name the SQL parameter.
        For redIndex = 0 To dgvNarudzba.Rows.Count - 1
            If dgvNarudzba.Rows(redIndex).Selected = True Then
                oSelektRed = True
                Exit For
            End If
        Next

        Dim fax As Image = frmFax.Fax()
        If IsNothing(fax) Then Exit Sub

        Dim Cmd As New System.Data.SqlClient.SqlCommand("", myConnection, mTransaction)

        Dim image_byteA As Byte()

        ' The bytes travel as an Image-typed parameter. The row ID is added into the statement as
        ' text.
        Dim fx As New System.Data.SqlClient.SqlParameter("@ImgByteA" & redIndex, SqlDbType.Image)
        Dim mstream As New System.IO.MemoryStream()
        fax.Save(mstream, System.Drawing.Imaging.ImageFormat.Jpeg)
        image_byteA = mstream.ToArray()

        fx.Value = image_byteA
        Cmd.Parameters.Add(fx)

        ' With a selection the first selected row is updated; otherwise the last grid row receives
        ' the fax.
        If oSelektRed = True Then       'Ako je uzet artikl radi se update selektranog reda
            Cmd.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & fx.ParameterName & " where ID=" & dgvNarudzba.SelectedRows(0).Cells("ID").Value
            Cmd.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                Cmd.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & fx.ParameterName & " where ID=" & dgvNarudzba.SelectedRows(0).Cells("ID").Value
                Cmd.ExecuteNonQuery()
            End If
        Else                            'ako nema artikla radi se update zadnjeg reda
            Cmd.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & fx.ParameterName & " where ID=" & dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value
            Cmd.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                Cmd.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & fx.ParameterName & " where ID=" & dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Cells("ID").Value
                Cmd.ExecuteNonQuery()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Saves a typed note into the OmanFaX column of the selected order line, or of the last line
    ''' when none is selected.
    ''' </summary>
    Private Sub cbtnABC_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnABC.MouseUp

        LogoutTimer()
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub

        'trazim selektiran red
        Dim redIndex As Integer
        Dim oSelektRed As Boolean = False
        For redIndex = 0 To dgvNarudzba.Rows.Count - 1
            If dgvNarudzba.Rows(redIndex).Selected = True Then
                oSelektRed = True
                Exit For
            End If
        Next

        Dim Comment As String = ""


        Comment = frmTipkovnica.ABC(False, True, True, True, False, "")
        ' A String compared with Nothing is also equal to an empty string, so both a cancelled and
        ' a blank entry end the handler without writing.
        If Comment = Nothing Then Exit Sub

        Dim Cmd As New System.Data.SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim IdNarudzba As Long = 0
        If oSelektRed = True Then       'Ako je uzet artikl radi se update selektranog reda
            IdNarudzba = dgvNarudzba.SelectedRows(0).Cells("ID").Value
            ' Clearing CurrentCell removes the grid's current cell once the target ID has been
            ' read.
            dgvNarudzba.CurrentCell = Nothing
        Else                            'ako nema artikla radi se update zadnjeg reda
            IdNarudzba = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value
            dgvNarudzba.CurrentCell = Nothing
        End If

        ' Any database error is shown in a message box. If the NarudzbeCook update fails, the
        ' Narudzbe update has already been executed.
        Try
            Cmd.Parameters.AddWithValue("@OmanFax", Comment)
            Cmd.CommandText = "Update Narudzbe Set OmanFaX=@OmanFax where id=" & IdNarudzba
            Cmd.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                Cmd.CommandText = "Update NarudzbeCook Set OmanFaX=@OmanFax where id=" & IdNarudzba
                Cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
