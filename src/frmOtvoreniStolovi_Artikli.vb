''' <summary>
''' Loads summed quantities of ordered articles for one location and register into DataGridView1,
''' pages through them, and prints them either as a raw text receipt or through the print object p.
''' Quantities are either summed per sold article or broken down into ingredients through the normg
''' and norms tables. Button1, and either radio button changing, call Prikazi with the rbProdajni
''' state and the nudTipStola value. Prikazi builds one SQL string from the table type, DozvolaOK
''' permission results and the article kind, then binds the SelectResult output to the grid.
''' btnIspis reads the NazivArtikla and Kolicina cells straight from the grid, so it prints whatever
''' was last loaded, or only headers if nothing was.
''' </summary>
Public Class frmOtvoreniStolovi_Artikli

    ''' <summary>
    ''' frmOtvoreniStolovi_1024 is shown through its default instance before this form closes, so
    ''' the other view is already on screen when this one goes away.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        frmOtvoreniStolovi_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints the rows now in DataGridView1 after a Yes/No confirmation. The title comes from
    ''' nudTipStola and the second header line from rbProdajni, while the RacuniRAWIspis setting
    ''' chooses between raw text and the print object.
    ''' </summary>
    Private Sub btnIspis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspis.Click

        ' Answering No leaves without printing. MessageBoxDefaultButton.Button1 makes the first
        ' button, Yes, the default, so Enter confirms.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Ispis, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ' OTVORENI_STOLOVI0 remains the title for any nudTipStola value outside 1 to 4, since no
        ' branch below replaces it then.
        Dim Naslov As String = My.Resources.OTVORENI_STOLOVI0
        If nudTipStola.Value = 1 Then
            Naslov = My.Resources.REGULARNI_OTV_STOLOVI
        ElseIf nudTipStola.Value = 2 Then
            Naslov = My.Resources.VIP_OTVORENI_STOLOVI
        ElseIf nudTipStola.Value = 3 Then
            Naslov = My.Resources.SVI_OTVORENI_STOLOVI
        ElseIf nudTipStola.Value = 4 Then
            Naslov = My.Resources.OTVORENE_DOSTAVE
        End If


        ' GetSetting returns "1" when RacuniRAWIspis has never been stored, so the raw text path
        ' is taken unless the setting holds another value.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            Dim ispis As String = ""
            ' The header holds the title and the current time in day.month.year hour:minute form.
            ' It ends with a bare line feed, not CR LF, like every line of the raw text.
            ispis = Naslov + " (" & Format(Date.Now, "dd.MM.yyyy HH:mm") & ")" & vbLf

            ' IIf evaluates both resource strings but appends only the one that matches
            ' rbProdajni, followed by _ARTIKLI.
            ispis = ispis & IIf(rbProdajni.Checked, My.Resources.PRODAJNI, My.Resources.NABAVNI) & My.Resources._ARTIKLI & vbLf

            ispis += vbLf & vbLf

            ' Each grid row becomes one fixed-width line: the trimmed name cut to 25 characters
            ' and padded to 30, then the quantity right-aligned in 10, for 40 characters before
            ' the line feed. Example: a name of 6 characters gets 24 trailing spaces, and a
            ' quantity of 2 formats as 2.000 with 5 leading spaces. A name longer than 25
            ' characters still leaves at least 5 spaces before the number.
            For i As Integer = 0 To DataGridView1.RowCount - 1
                ispis += Mid(Trim(DataGridView1.Rows(i).Cells("NazivArtikla").Value), 1, 25).ToString.PadRight(30, " ")
                ' A DBNull quantity prints as 0.000 instead of reaching Format as a null. The
                ' comma in the pattern is the group placeholder, so 1234.5 shows as 1,234.500 when
                ' the current culture groups with a comma.
                ispis += Format(IIf(IsDBNull(DataGridView1.Rows(i).Cells("Kolicina").Value), 0, DataGridView1.Rows(i).Cells("Kolicina").Value), "#,##0.000").ToString.PadLeft(10, " ") & vbLf
            Next

            ' The article body and the closing block from KrajIspisa go out in two separate
            ' POSIspis calls. Both pass False and an empty string as the remaining arguments.
            POSIspis(ispis, False, "")
            POSIspis(KrajIspisa(), False, "")

        Else

            ' This path draws through the shared object p. It sets its own bold 10-point Arial
            ' Narrow font first, so it does not depend on a font left by earlier printing.
            p.Font = New Font("Arial Narrow", 10, FontStyle.Bold)

            p.CurrentX = 0
            ' Two empty lines go before the header and two after the article-kind line. The raw
            ' path has no blank lines before its header.
            p.Print()
            p.Print()
            p.Print(Naslov & " (" & Format(Date.Now, "dd.MM.yyyy HH:mm") & ") ")
            p.Print(IIf(rbProdajni.Checked, My.Resources.PRODAJNI, My.Resources.NABAVNI) & My.Resources._ARTIKLI)
            p.Print()
            p.Print()

            ' Names here are cut at 30 characters rather than 25, and POSDesno places the quantity
            ' instead of padding. CurrentX is reset to 0 at the start of every row so each name
            ' starts at the left margin.
            For i As Integer = 0 To DataGridView1.RowCount - 1
                p.CurrentX = 0
                p.Write(Mid(Trim(DataGridView1.Rows(i).Cells("NazivArtikla").Value), 1, 30))
                POSDesno(Format(IIf(IsDBNull(DataGridView1.Rows(i).Cells("Kolicina").Value), 0, DataGridView1.Rows(i).Cells("Kolicina").Value), "#,##0.000"))
            Next
            ' EndDoc runs once after the loop and closes the document that the Print, Write and
            ' POSDesno calls above built up.
            p.EndDoc()

        End If

    End Sub

    ''' <summary>
    ''' The IIf reduces to rbProdajni.Checked. The Decimal value of nudTipStola is narrowed to
    ''' Integer when it is passed to Prikazi's TipStola parameter.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Prikazi(IIf(rbProdajni.Checked, True, False), nudTipStola.Value)
    End Sub

    ''' <summary>
    ''' Chooses one SQL statement and binds its result to the grid. With ProdajniArtikli True it
    ''' sums Narudzbe.Kolicina per article. With False it expands each ordered article through normg
    ''' and norms and sums NormativNeto times Kolicina per ingredient. TipStola picks the filter on
    ''' table number against the DefStol setting and on Dostava, and for types 1 to 3 DozvolaOK
    ''' results choose among variants.
    ''' </summary>
    Private Sub Prikazi(ByVal ProdajniArtikli As Boolean, ByVal TipStola As Integer)
        ' sql stays empty when no branch assigns it, for instance TipStola outside 1 to 4, or type
        ' 2 without permission 359. The empty string still goes to SelectResult, and anything that
        ' call throws is handled by the Catch below.
        Dim sql As String = ""

        Try

            ' Type 1 covers tables numbered at or below DefStol, which defaults to 999. Only the
            ' sales statements in this branch also require Dostava = 0.
            If TipStola = 1 Then
                ' With permission 258 the statements count every operator's orders on this
                ' location and register. Without it the Else branch adds Narudzbe.Operater = myID,
                ' so only this operator's orders count.
                If DozvolaOK(258, myID, False) Then
                    If ProdajniArtikli Then
                        ' The sales statements read MT and BrKase straight from the settings, with
                        ' "0" as the default for each. The ingredient statements use myMT and
                        ' myKasa instead.
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv order by Naziv"

                    Else
                        ' The batch first checks whether normg holds any rows for myMT. If so,
                        ' only norms with that mt are used; otherwise the rows stored with mt = -1
                        ' serve as the shared set. Example: 3 ordered units of an article whose
                        ' norm lists an ingredient at 0.2 add 0.6 to that ingredient's total.
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & vbLf & "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "
                    End If
                Else
                    If ProdajniArtikli Then
                        ' Same sales statement as above, narrowed by Narudzbe.Operater = myID.
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.Operater = " & myID & " and Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv order by Naziv"

                    Else
                        ' Ingredient statement narrowed to myID's orders. The left join to
                        ' operateri adds no selected column, and the operator filter is applied on
                        ' Narudzbe.Operater.
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "left join operateri on narudzbe.Operater = operateri.id " & vbLf & _
                              "where Narudzbe.Operater = " & myID & " and normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "left join operateri on narudzbe.Operater = operateri.id " & vbLf & _
                              "where Narudzbe.Operater = " & myID & " and normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "
                    End If
                End If

            ElseIf TipStola = 2 Then
                ' Type 2 covers tables numbered above DefStol and needs permission 359. Without
                ' that permission no statement is built.
                If DozvolaOK(359, myID, False) Then
                    If ProdajniArtikli Then
                        ' The sales variant also requires Dostava = 0, while the ingredient
                        ' variant below filters on Stol only.
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol > " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv order by Naziv"

                    Else
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol >" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol >" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If
                End If
            ElseIf TipStola = 3 Then
                ' Type 3 is decided by the combination of permissions 258, 359 and 380. And does
                ' not short-circuit, so each condition calls DozvolaOK for every operand, and each
                ' later ElseIf calls it again.
                If DozvolaOK(258, myID, False) And DozvolaOK(359, myID, False) And DozvolaOK(380, myID, False) Then
                    If ProdajniArtikli Then
                        ' All three permissions: neither Stol nor Dostava is filtered, so every
                        ' order on this location and register is summed.
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " group by IDArtikla,Naziv order by Naziv"

                    Else
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " " & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " " & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If

                ElseIf DozvolaOK(258, myID, False) And Not DozvolaOK(359, myID, False) And Not DozvolaOK(380, myID, False) Then
                    ' Only 258 of the three: tables up to DefStol, and neither variant filters on
                    ' Dostava.
                    If ProdajniArtikli Then
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " group by IDArtikla,Naziv order by Naziv"

                    Else
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If

                ElseIf DozvolaOK(258, myID, False) And DozvolaOK(359, myID, False) And Not DozvolaOK(380, myID, False) Then
                    ' 258 and 359 without 380: any table number. The sales variant requires
                    ' Dostava = 0 and the ingredient variant does not.
                    If ProdajniArtikli Then
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv order by Naziv"

                    Else
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " " & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " " & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If

                ElseIf DozvolaOK(258, myID, False) And Not DozvolaOK(359, myID, False) And DozvolaOK(380, myID, False) Then
                    If ProdajniArtikli Then
                        ' 258 and 380 without 359: UNION ALL adds all Dostava = 1 rows to the
                        ' low-table, non-delivery rows. Each half is grouped on its own, so an
                        ' article found in both halves appears twice. ORDER BY Naziv sorts the
                        ' combined set.
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv  UNION ALL select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Dostava = 1 group by IDArtikla,Naziv order by Naziv"
                    Else
                        ' Here the same two sets are merged by an OR inside one query, so each
                        ' ingredient yields a single summed row.
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and (Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " or Narudzbe.Dostava=1) " & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and (Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " or Narudzbe.Dostava=1) " & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If
                Else
                    ' Reached by every combination without permission 258, including none of the
                    ' three or 359 and 380 together. It falls back to tables up to DefStol with
                    ' Dostava = 0 in both variants.
                    If ProdajniArtikli Then
                        sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava = 0 group by IDArtikla,Naziv order by Naziv"

                    Else
                        sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=" & myMT & " " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava=0 " & vbLf & _
                              "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end " & vbLf & _
                              "else " & vbLf & _
                              "begin " & vbLf & _
                              "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                              "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                              "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                              "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                              "where normg.mt=-1 " & vbLf & _
                              "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol <=" & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & " and Narudzbe.Dostava=0 " & vbLf & _
                              "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                              "end "

                    End If
                End If
            ElseIf TipStola = 4 Then
                ' Type 4 runs no permission check and lists only rows with Dostava = 1, whatever
                ' the table number.
                If ProdajniArtikli Then
                    sql = "select idArtikla,naziv,sum(Kolicina) Kolicina from Narudzbe  Left JOIN Operateri on Narudzbe.Operater=Operateri.ID where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Dostava=1 group by IDArtikla,Naziv order by Naziv"

                Else
                    sql = "if exists(select normg.idartikla from normG where mt=" & myMT & ") " & vbLf & _
                          "begin " & vbLf & _
                          "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                          "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                          "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                          "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                          "where normg.mt=" & myMT & " " & vbLf & _
                          "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Dostava=1 " & vbLf & _
                          "group by norms.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                          "end " & vbLf & _
                          "else " & vbLf & _
                          "begin " & vbLf & _
                          "select IDSastojka idArtikla, Artikli.naziv, sum(NormativNeto*Kolicina) Kolicina " & vbLf & _
                          "from normg inner join norms on normg.idNorm = norms.idNorm " & vbLf & _
                          "inner join Narudzbe on normg.idartikla = narudzbe.IDArtikla " & vbLf & _
                          "inner join artikli on norms.idsastojka = artikli.ID " & vbLf & _
                          "where normg.mt=-1 " & vbLf & _
                          "and Narudzbe.MT= " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Dostava=1 " & vbLf & _
                          "group by normS.IDSastojka,Artikli.Naziv order by Artikli.Naziv " & vbLf & _
                          "end "

                End If
            End If

            ' The query result replaces the grid's data source. ClearSelection then removes the
            ' highlight the grid gives its current row.
            DataGridView1.DataSource = SelectResult(sql, False, Nothing)
            DataGridView1.ClearSelection()
        Catch ex As Exception
            ' Any exception while building or running the statement is shown together with its
            ' message, including a DefStol setting that Convert.ToInt32 cannot parse. An exception
            ' before the assignment above leaves the grid showing its previous data.
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU & vbCrLf & vbCrLf & ex.Message, My.Resources.OTVORENI_STOLOVI0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Changing this radio button reloads the grid through Button1_Click, so the list follows the
    ''' selection without a separate refresh.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reloads the grid the same way. By the time CheckedChanged fires, rbProdajni.Checked already
    ''' holds the new state that Button1_Click reads.
    ''' </summary>
    Private Sub rbProdajni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProdajni.CheckedChanged
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Selection is cleared again after binding completes, because the grid can select its first
    ''' cell when new data arrives after the ClearSelection call in Prikazi.
    ''' </summary>
    Private Sub DataGridView1_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' No data is loaded when the form opens. The grid stays empty until Button1 or a radio button
    ''' change calls Prikazi.
    ''' </summary>
    Private Sub frmOtvoreniStolovi_Artikli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Scrolls up by 18 rows and stops at the top. From first visible index 10 it goes to 0, and
    ''' from 40 it goes to 22.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' With no rows there is no index to scroll to, so the handler leaves before touching
        ' FirstDisplayedScrollingRowIndex.
        If DataGridView1.RowCount = 0 Then Exit Sub

        If DataGridView1.FirstDisplayedScrollingRowIndex <= 18 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex -= 18
        End If

    End Sub

    ''' <summary>
    ''' Scrolls down by 18 rows only when the new first index stays below the row count. With 50
    ''' rows, 0 goes to 18 and 18 goes to 36. From 36 nothing happens, because 36 + 18 = 54 is not
    ''' below 50.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If DataGridView1.RowCount = 0 Then Exit Sub

        ' The check compares against Rows.Count, so the last full step can leave fewer than 18
        ' rows below the new first visible row.
        If DataGridView1.FirstDisplayedScrollingRowIndex + 18 >= DataGridView1.Rows.Count Then Exit Sub

        DataGridView1.FirstDisplayedScrollingRowIndex += 18

    End Sub
End Class
