' Takes the table number typed on the keypad, checks it against DefStol, permissions and locks,
' and opens the till form on that table. For a delivery, the till opens on the number plus 100000.
' In parking mode without tables, it also moves all open orders from lblStariStol's table to the
' entered one under a new order number, then prints the order and consumption slips. The other
' handlers allocate the next delivery number, send a message to the kitchen, or leave the form.
' The flag mDostava is set by the keypad and grid handlers, and it decides which path Potvrda
' takes.
Imports System.Data.SqlClient

Partial Public Class frmStol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the till form has been shown. It returns False when a check fails, and
    ''' also on the paths that leave through Exit Function, which yields the default False.
    ''' </summary>
    Public Function Potvrda() As Boolean
        Dim Stl As Integer
        Try
            ' Convert.ToInt32 rejects empty text, decimals such as "5.5" and values outside the
            ' Integer range. These cases show the wrong-input message before any other check runs.
            Stl = Convert.ToInt32(txtStol.Text)
        Catch ex As Exception
            Poruka(My.Resources.POGREŠAN_UNOS)
            Return False
        End Try
        If Not IsNumeric(txtStol.Text) Then
            Poruka(My.Resources.POGREŠAN_UNOS)
            Return False
        End If
        ' With BezStolova set to "1", a number above DefStol (999 by default) is just cleared,
        ' with no message. Otherwise such a number, for example 1200, needs permission 359 or a
        ' successful authorisation prompt.
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            If Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) < Convert.ToInt32(txtStol.Text) Then
                txtStol.Clear()
                txtStol.Focus()
                Return False
            End If
        Else
            If CDbl(txtStol.Text) > CDbl(GetSetting(myEXEname, "Param", "DefStol", "999")) Then
                If Not DozvolaOK(359, myID, False) Then
                    If frmAutorizacijaInput.Autorizacija(359) = False Then
                        Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                        My.Application.DoEvents()
                        txtStol.Clear()
                        txtStol.Focus()
                        Return False
                    End If
                End If
            End If
        End If
        ' A negative entry such as "-5" passes the conversions above, so it is caught here.
        If CDbl(txtStol.Text) < 0 Then
            txtStol.Clear()
            Poruka(My.Resources.Pogrešan_unos0)
            My.Application.DoEvents()
            Return False
        End If

        ' A delivery needs permission 264. The till then gets the display number plus 100000, so 7
        ' becomes 100007, which matches the offset used in the delivery list.
        If mDostava Then
            If Not DozvolaOK(264, myID, True) Then Exit Function
            frmKasaUgo_1024.lblStol.Text = CType(CDbl(txtStol.Text) + 100000, String)
            frmKasaUgo_1024.Show()
            Return True
        End If
        If Not mDostava Then
            If Not IsNumeric(txtStol.Text) Then Exit Function
            If txtStol.Text = "" Then Exit Function
            ' A table owned by another operator can only be opened with permission 275.
            If VlasnikStola(CInt(txtStol.Text)) <> myID Then
                If Not DozvolaOK(275, myID, True) Then
                    Poruka(My.Resources.NIJE_VAŠ_STOL)
                    My.Application.DoEvents()
                    Return False
                End If
            End If
            'Zalokaj stol
            Try
                ' Exceptions from the lock calls are ignored, so the flow goes on to the till. If
                ' StolZalokan reports the table as taken, the user is told another waiter is using
                ' it and Potvrda returns False.
                Dim MyStl As Integer = CInt(txtStol.Text)
                If mDostava Then
                    If StolZalokan(MyStl + 100000) Then
                        Poruka(My.Resources.STOL_KORISTI_DRUGI_KONOBAR)
                        My.Application.DoEvents()
                        Return False
                    End If
                    If MyStl <> "-147896" Then ZalokajStol(MyStl + 100000)
                Else
                    If StolZalokan(MyStl) Then
                        Poruka(My.Resources.STOL_KORISTI_DRUGI_KONOBAR)
                        My.Application.DoEvents()
                        Return False
                    End If
                    If MyStl <> "-147896" Then ZalokajStol(MyStl)
                End If
            Catch ex As Exception
            End Try
            'provjeri račun
            Dim myPrac As Boolean = False
            ' The bound table list is scanned for a row of this table with a non-zero Predracun.
            ' The result reaches the till through lblPredracun as "1" or "0".
            If dg1.RowCount > 0 Then
                Dim i As Integer
                For i = 0 To dg1.RowCount - 1
                    If dg1.Rows(i).Cells("Predracun").Value <> 0 And dg1.Rows(i).Cells("Stol").Value = txtStol.Text Then
                        myPrac = True
                        Exit For
                    End If
                Next
            End If
            If myPrac Then frmKasaUgo_1024.lblPredracun.Text = "1" Else frmKasaUgo_1024.lblPredracun.Text = "0"
            ' provjeri limit samo kod parkinga koji nema stolova
            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" And fnParking Then
                Dim myTSelect As DataTable
                myTSelect = SelectResult("Select isnull(sum(kolicina*cijena),0) Iznos from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                         & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and stol=" & lblStariStol.Text, False, Nothing)
                If myTSelect.Rows(0).Item("iznos") > 0 Then
                    If Not provjeri_dnevni_mjesecni_limit(myTSelect.Rows(0).Item("iznos"), 0) Then Return False
                End If
                ' izmjeni u narudzbama i narudzbec - mijenja stol u počeku broja stola
                Dim myUpdate As String = ""
                Dim myCom As New SqlCommand("", myConnection, mTransaction)
                Dim mySelect1, mySelect2 As DataTable
                Dim myNova, i As Integer
                myNova = 0
                ' All lines of the old table are moved into one new order on the entered table.
                ' myNova is one above the highest BrojNarudzbe already there, or 1 if there is
                ' none. For example, if the target already has orders up to 3 and three lines
                ' move, they become order 4 with BrStavke 1, 2 and 3.
                mySelect1 = SelectResult("Select ID, BrojNarudzbe, Vrsta from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                         & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and stol=" & lblStariStol.Text, False, Nothing)
                mySelect2 = SelectResult("Select max(BrojNarudzbe) as Nar from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                        & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and stol=" & txtStol.Text, False, Nothing)
                If IsDBNull(mySelect2.Rows(0).Item("Nar")) Then myNova = 1 Else myNova = mySelect2.Rows(0).Item("Nar") + 1
                For i = 0 To mySelect1.Rows.Count - 1
                    ' The same command object is reused for up to four updates per line, so its
                    ' parameters are rebuilt on each pass.
                    myCom.Parameters.Clear()
                    myCom.Parameters.AddWithValue("@NoviStol", txtStol.Text)
                    myCom.Parameters.AddWithValue("@StariStol", lblStariStol.Text)
                    myCom.Parameters.AddWithValue("@ID", mySelect1.Rows(i).Item("ID"))
                    myCom.Parameters.AddWithValue("@BrojNarudzbe", mySelect1.Rows(i).Item("BrojNarudzbe"))
                    ' Each update matches the line by old table, ID and old order number. The same
                    ' renumbering is applied to NarudzbeCook, and menu lines (Vrsta 4) also update
                    ' NarudzbeMenu and NarudzbeMenuCook, through BrStavkeNarudzbe.
                    myUpdate = " UPDATE Narudzbe SET Stol = @NoviStol, " & _
                               "BrojNarudzbe=" & CStr(myNova) & ", " & _
                               "BrStavke = " & CStr(i + 1) & _
                               " Where Stol = @StariStol" & _
                               " and ID  = @ID" & _
                               " and BrojNarudzbe = @BrojNarudzbe"
                    myCom.CommandText = myUpdate
                    myCom.ExecuteNonQuery()
                    myUpdate = " UPDATE NarudzbeCook SET Stol = @NoviStol, " & _
                               "BrojNarudzbe=" & CStr(myNova) & ", BrStavke = " & CStr(i + 1) & _
                               " Where Stol = @StariStol" & _
                               " and ID  = @ID" & _
                               " and BrojNarudzbe = @BrojNarudzbe"
                    myCom.CommandText = myUpdate
                    myCom.ExecuteNonQuery()
                    If mySelect1.Rows(i).Item("Vrsta") = 4 Then
                        myUpdate = " UPDATE NarudzbeMenu SET Stol = @NoviStol, " & _
                                   "BrojNarudzbe=" & CStr(myNova) & ", BrStavkeNarudzbe = " & CStr(i + 1) & _
                                   " Where Stol = @StariStol" & _
                                   " and ID  = @ID" & _
                                   " and BrojNarudzbe = @BrojNarudzbe"
                        myCom.CommandText = myUpdate
                        myCom.ExecuteNonQuery()
                        myUpdate = " UPDATE NarudzbeMenuCook SET Stol = @NoviStol, " & _
                                   "BrojNarudzbe=" & CStr(myNova) & ", BrStavkeNarudzbe = " & CStr(i + 1) & _
                                   " Where Stol = @StariStol" & _
                                   " and ID  = @ID" & _
                                   " and BrojNarudzbe = @BrojNarudzbe"
                        myCom.CommandText = myUpdate
                        myCom.ExecuteNonQuery()
                    End If
                Next
                ' The moved order is read back with discounted line amounts and prices, plus the
                ' operator name. This result feeds the consumption slip. No rows means nothing was
                ' moved, and the flow drops through to the ordinary till path.
                mySelect1 = SelectResult("Select SUM(Narudzbe.Kolicina * Narudzbe.cijena)-(SUM(Narudzbe.Kolicina * Narudzbe.cijena)* Narudzbe.Popust/100) as iznos, Narudzbe.Naziv, Narudzbe.Kolicina, " &
                                         "Narudzbe.Cijena * (1-(Narudzbe.Popust/100)) as Cijena, Operateri.ImeOperatera " &
                                         "from Narudzbe " &
                                         "left join Operateri on Operateri.ID = Narudzbe.Operater " &
                                         "where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                                         " and Narudzbe.Stol = " & txtStol.Text & " and Narudzbe.BrojNarudzbe = " & CStr(myNova) & " " & _
                                         "group by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke, Narudzbe.Naziv, Narudzbe.Kolicina, Narudzbe.Cijena,Narudzbe.Popust, Operateri.ImeOperatera,Narudzbe.Popust " &
                                         "order by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke", False, Nothing)
                If mySelect1.Rows.Count > 0 Then
                    ' The order is printed BrojPrimjerakaNarudzbe times. Copies after the first
                    ' set myKopija, and only the last copy's call passes True where the earlier
                    ' calls pass False.
                    Dim Primjeraka As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))
                    myStol = CInt(txtStol.Text) ' PrintNarudzbe reads the table from myStol, as every other caller sets it
                    For i = 1 To Primjeraka
                        myKopija = If(i > 1, True, False)
                        If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                            If i = Primjeraka Then PrintNarudzbeRAW(CInt(txtStol.Text), myNova, True, False, False) Else PrintNarudzbeRAW(CInt(txtStol.Text), myNova, False, False, False)
                        Else
                            'myNova ima broj narudžbe za koji vade podaci
                            If i = Primjeraka Then PrintNarudzbe(myMT, myKasa, CInt(txtStol.Text), myNova, True, False, "", False) Else PrintNarudzbe(myMT, myKasa, CInt(txtStol.Text), myNova, False, False, "", False)
                        End If
                    Next
                    Dim PrimjeraciKonzumacije As Integer = CInt(GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1"))
                    'Ispis konzumacije
                    For i = 1 To PrimjeraciKonzumacije
                        ' When the first line has no matching operator, the slip shows
                        ' "Administrator".
                        IspisKonzumacijeParking(mySelect1, CInt(txtStol.Text), IIf(IsDBNull(mySelect1.Rows(0).Item("ImeOperatera")), "Administrator", mySelect1.Rows(0).Item("ImeOperatera")))
                    Next
                    ' Unless myPogledajParkingStol is set, the flow ends here. It returns to login
                    ' when PrijavaNakonSvakeNarudzbe is "1". Otherwise it shows the till on
                    ' DefStol with the entered table displayed. Either way it clears fnParking.
                    If Not myPogledajParkingStol Then
                        If GetSetting(myEXEname, "Param", "PrijavaNakonSvakeNarudzbe", "0") = "1" Then
                            frmLoginUGO.Show()
                            Me.Close()
                        Else
                            frmKasaUgo_1024.lblStol.Text = GetSetting(myEXEname, "Param", "DefStol", "999")
                            frmKasaUgo_1024.Prikaz()
                            frmKasaUgo_1024.PrikažiStol(CInt(txtStol.Text), "", "", True, False, -1)
                            frmKasaUgo_1024.Show()
                        End If
                        fnParking = False
                        Return True
                    End If
                End If
            End If
            ' The ordinary path opens the till on the typed table number.
            frmKasaUgo_1024.lblStol.Text = txtStol.Text
            frmKasaUgo_1024.Show()
            Return True
        End If
    End Function

    Private Sub btnPoruka_clickbuttonarea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPoruka.ClickButtonArea
        LogoutTimer()

        ' A valid table number goes with the kitchen message, and an empty or non-numeric entry
        ' sends -1 instead.
        If Len(txtStol.Text) > 0 And IsNumeric(txtStol.Text) Then
            PorukaKuhinji(Convert.ToInt32(txtStol.Text), -1, -1)
        Else
            PorukaKuhinji(-1, -1, -1)
        End If
    End Sub

    Private Sub btnDostava_clickbuttonarea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDostava.ClickButtonArea
        If Not DozvolaOK(264, myID, True) Then Exit Sub
        Dim myTSelect, myTSelect1 As DataTable
        Dim DefStol As Integer, myStol1, myStol2 As Integer
        ' The next delivery number is one above the highest Stol of 100000 or more across both
        ' open orders and bills. It is 100001 when neither table has one. For example, if Narudzbe
        ' holds up to 100012 and RacuniG up to 100015, the result is 100016.
        myTSelect = SelectResult("Select Max(Stol) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                 & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol >= 100000 ", False, Nothing)
        myTSelect1 = SelectResult("Select Max(Stol) as MaxBr from RacuniG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                 & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol >= 100000 ", False, Nothing)
        If IsDBNull(myTSelect.Rows(0).Item("MaxBr")) Then
            myStol1 = 100001
        Else
            myStol1 = myTSelect.Rows(0).Item("MaxBr") + 1
        End If
        If IsDBNull(myTSelect1.Rows(0).Item("MaxBr")) Then
            myStol2 = 100001
        Else
            myStol2 = myTSelect1.Rows(0).Item("MaxBr") + 1
        End If
        If myStol1 >= myStol2 Then
            DefStol = myStol1
        Else
            DefStol = myStol2
        End If
        frmKasaUgo_1024.lblStol.Text = CStr(DefStol)
        ' mDostava is set before the lock check, so it stays True even when the check below stops
        ' the handler.
        mDostava = True
        If mDostava Then
            If StolZalokan(DefStol) Then
                Poruka(My.Resources.STOL_KORISTI_DRUGI_KONOBAR)
                My.Application.DoEvents()
                Exit Sub
            End If
            If txtStol.Text <> "-147896" Then ZalokajStol(DefStol)
        End If
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the new-data indicator clears delivery mode and returns to login.
    ''' </summary>
    Private Sub CButton1_clickbuttonarea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPodaci1.ClickButtonArea
        LogoutTimer()
        mDostava = False
        frmLoginUGO.Show()
        Me.Close()
    End Sub

    Private Sub btnIzlaz_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.ClickButtonArea
        ' In parking mode, exit goes back to the till on DefStol and clears fnParking. Otherwise
        ' it clears delivery mode and returns to login.
        If Not fnParking Then
            mDostava = False
            frmLoginUGO.Show()
            Me.Close()
        Else
            fnParking = False
            frmKasaUgo_1024.lblStol.Text = GetSetting(myEXEname, "Param", "DefStol", "999")
            frmKasaUgo_1024.Show()
            Me.Close()
        End If
    End Sub
End Class
