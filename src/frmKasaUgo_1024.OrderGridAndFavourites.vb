Imports System.Data.SqlClient

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the order lines of the table in lblStol into dgvKasaUgo, only those of the chosen
    ''' sub-table when btn_podstol_all.Tag names one, and shows the total of the whole table in
    ''' lblIznos. Each line's amount is rounded to 2 places after its discount, as on the receipt.
    ''' </summary>
    Public Sub Prikaz()
        Dim tbl As New DataTable
        Dim Podstol As Integer = CInt(Val("" & btn_podstol_all.Tag))
        Dim Stol As Long = CLng(Val(lblStol.Text))
        Try
            Dim cmd As New SqlCommand("Select Stol,BrojNarudzbe,Tanjur,BrStavke,Stolica,Naziv,Kolicina,Cijena," &
                                      "round(Kolicina*Cijena,2)-round(Kolicina*Cijena*Popust/100,2) as Iznos,Vrijeme,Operater,IDArtikla,Vrsta,Printer,PDV,PP,Ispisano,OmanFax," &
                                      "OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5," &
                                      "Popust,ID,ArtikliBON,ArtikliPOVRAT,IDVeza from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol" &
                                      IIf(Podstol > 0, " and podstol=@Podstol", "") & " order by BrojNarudzbe,BrStavke", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Stol", Stol)
            cmd.Parameters.AddWithValue("@Podstol", Podstol)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
            dgvKasaUgo.DataSource = tbl
            dgvKasaUgo.ClearSelection()

            Dim Uk As Object
            cmd = New SqlCommand("Select isnull(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),0) as Izn from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Stol", Stol)
            Uk = cmd.ExecuteScalar()
            lblIznos.Text = Format(IIf(IsDBNull(Uk) OrElse IsNothing(Uk), 0, Uk), "#,##0.00")
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the half-and-half function keys (code 12).
    ''' </summary>
    Private Sub buttonPolPolVisible(ByVal Vidljiv As Boolean)
        For i As Integer = 0 To MyControlArray.Count - 1
            If CType(MyControlArray.Item(i), Control).Tag = 12 Then
                MyControlArray.Item(i).Visible = Vidljiv
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works out from the last line of the current order whether a half-and-half pair is open:
    ''' a seat (Stolica) holding one line waits for its second half, so the half-and-half keys stay
    ''' lit and deleting is hidden until the pair is complete. Otherwise the keys are offered only
    ''' when the last article is flagged PolaPola in Artikli_Dodatno.
    ''' </summary>
    Private Sub ProvjeriPolPol()
        Dim BojaCrna As System.Drawing.Color = System.Drawing.Color.FromArgb(64, 0, 0)
        Dim BojaZuta As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 192)
        Dim rst1 As DataTable = UpitPolPol("Select IDArtikla,Stolica from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol and BrojNarudzbe=@Narudzba order by BrStavke DESC", 0)

        If rst1.Rows.Count = 0 Then
            buttonPolPolVisible(False)
            fnPolPol = False
            lblStolica.Text = "0"
            Exit Sub
        End If

        Dim artiklID As Long = rst1.Rows(0)("IDArtikla")
        Dim Stolica As Integer = rst1.Rows(0)("Stolica")

        If Stolica > 0 Then
            rst1 = UpitPolPol("Select ID from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol and BrojNarudzbe=@Narudzba and Stolica=@Stolica", Stolica)
            If rst1.Rows.Count = 1 Then
                fnPolPol = True
                lblStolica.Text = Stolica
                For i As Integer = 0 To MyControlArray.Count - 1
                    If CType(MyControlArray.Item(i), Control).Tag = 12 Then
                        MyControlArray.Item(i).Visible = True
                        MyControlArray.Item(i).BackColor = BojaZuta
                        MyControlArray.Item(i).ForeColor = BojaCrna
                    End If
                Next
                btnBrisi.Visible = False
                Exit Sub
            End If
            fnPolPol = False
            lblStolica.Text = "0"
            btnBrisi.Visible = True
            If rst1.Rows.Count = 2 Then
                buttonPolPolVisible(False)
                Exit Sub
            End If
        End If

        rst1 = UpitPolPol("Select PolaPola from Artikli_Dodatno where PolaPola=1 and IDArtikla=@IDArtikla", 0, artiklID)
        If rst1.Rows.Count > 0 Then
            buttonPolPolVisible(True)
        Else
            buttonPolPolVisible(False)
            lblStolica.Text = "0"
        End If
    End Sub

    Private Function UpitPolPol(ByVal SqlString As String, ByVal Stolica As Integer, Optional ByVal IDArtikla As Long = 0) As DataTable
        Dim tbl As New DataTable
        Dim cmd As New SqlCommand(SqlString, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
        cmd.Parameters.AddWithValue("@Stol", CLng(Val(lblStol.Text)))
        cmd.Parameters.AddWithValue("@Narudzba", CLng(Val(lblNarudzba.Text)))
        cmd.Parameters.AddWithValue("@Stolica", Stolica)
        cmd.Parameters.AddWithValue("@IDArtikla", IDArtikla)
        Using reader As SqlDataReader = cmd.ExecuteReader()
            tbl.Load(reader)
        End Using
        Return tbl
    End Function

    ''' <summary>
    ''' Creates the quick-pick buttons of gbFavoriti, one per slot of mButtonFavorit, 15 to a row,
    ''' and fills layer 1 and the department keys (Postavi); PrikaziOdjel fills them with a
    ''' department's articles; a click orders the article held in the button's Tag.
    ''' </summary>
    Private Sub PostaviFavorite()
        For i As Integer = 0 To mButtonFavorit.Length - 1
            If mButtonFavorit(i) Is Nothing Then
                mButtonFavorit(i) = New CButtonLib.CButton
                mButtonFavorit(i).Location = New Point(3 + (i Mod 15) * 68, 12 + (i \ 15) * 50)
                mButtonFavorit(i).Size = New Size(63, 46)
                mButtonFavorit(i).Tag = 0
                mButtonFavorit(i).Text = ""
                mButtonFavorit(i).Visible = False
                gbFavoriti.Controls.Add(mButtonFavorit(i))
                AddHandler mButtonFavorit(i).ClickButtonArea, AddressOf Favorit_Klik
            End If
        Next
        Postavi(1)
    End Sub

    Private Sub Favorit_Klik(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        LogoutTimer()
        Dim IDArtikla As Long = CLng(Val("" & CType(sender, Control).Tag))
        If IDArtikla = 0 Then Exit Sub
        Narudzba(IDArtikla, False, 0, False, "", False)
        Me.txtKol.Text = "1"
    End Sub

    ''' <summary>
    ''' Empties every quick-pick button before a layer of favourites or a department is shown.
    ''' </summary>
    Private Sub NultoPostavljanje()
        For i As Integer = 0 To mButtonFavorit.Length - 1
            If Not mButtonFavorit(i) Is Nothing Then
                mButtonFavorit(i).Tag = 0
                mButtonFavorit(i).Text = ""
                mButtonFavorit(i).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads a prepaid card and shows its state and balance (frmPrepaidStanje), after the same card
    ''' check FunkPrepaidUplata makes.
    ''' </summary>
    Private Sub FunkPrepaidStanje()
        Try
            PosDisp("", "", "", "", My.Resources.PRISLONITE_KARTICU, False)
            Dim tmp_loyalty As String = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)
            If mod_app_options.read_opt(1, 242, False) = "1" Then
                tmp_loyalty = RFIDConvert(tmp_loyalty)
            End If
            If Len(tmp_loyalty) = 0 Then
                PosDisp("", lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
                Exit Sub
            End If

            poruka_radim(False, "", "")
            My.Application.DoEvents()
            Dim dtb As DataTable = prepaid_transakcija(tmp_loyalty, 2, myName, 0D, "", "", False, 0D)
            poruka_radim(True, "", "")

            If IsNothing(dtb) Then
                PosDisp("", "", "", "", My.Resources.GREŠKA_PRI_PROVJERI, False)
                moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Dim frm As New frmPrepaidStanje(dtb)
            frm.ShowDialog()
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
