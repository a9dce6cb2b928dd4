' Moves the order rows of one table onto a VIP table, then prints the batch just moved.
' PrebaciNarNaVIPStol copies each row of the source table under a fresh order number on the VIP
' table inside one transaction. Each copy is stamped with the source table and the time, and the
' original is deleted; when the NarudzbeCook setting is on, the matching NarudzbeCook rows go the
' same way. Ispis_VIPStolWIN finds that batch through those stamps, prints its unprinted items
' grouped by name, price and discount, and then flags the batch as printed. Both methods share the
' form's connection and its mTransaction field, which the move sets and then clears.
Imports System.Data.SqlClient

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the unprinted items of the newest batch moved from stol onto vip_stol, then flags
    ''' that batch as printed. The TipPonude setting chooses the layout: 0 adds a company header and
    ''' a title, and 1 adds the title only. 3 adds the title and a table line in place of the till,
    ''' date, operator and time block, while 2 adds none of these. Any exception is caught and shown
    ''' in a message box.
    ''' </summary>
    Public Sub Ispis_VIPStolWIN(ByVal stol As Integer, ByVal vip_stol As Integer)

        Dim vBrojNarudzbe As Integer = 0
        Dim rsl As DataTable = Nothing
        Dim ponudaTekst As String = ""
        Dim PriznatiPopust As Boolean = False
        Dim TekstZImeVlasnikaStola As String = ""
        Dim dtZ As DataTable = Nothing
        Dim SqlAktZaduzeni As String
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim VrijemePonude As Date = Now

        Dim NazivGrafickiPrikaz As String = ""


        Try

            ' Only closed Z records of this site count. Their newest closing time is the lower
            ' bound, so batches moved before the last closing are ignored.
            Dim dmaxdt As DataTable = SelectResult("select isnull(max(DatumZatvaranja),'1900-01-01') datum from Z where otvoreno=0 and mt=" & myMT, False, Nothing)

            ' Finds the order number of the latest batch moved from this table onto this VIP table
            ' since the last closed Z for this site. It relies on stol_old and vip_time, which
            ' PrebaciNarNaVIPStol stamps on every moved row. With no closed Z, the cut-off is
            ' 1900-01-01, so every moved batch counts. With no moved rows, the number is 0.
            Dim dtmaxBrojnar As DataTable = SelectResult("select isnull(max(BrojNarudzbe),0) Br from Narudzbe where vip_time > '" & Format(dmaxdt.Rows(0).Item("datum"), "yyyy-MM-dd HH:mm:ss") & "' and stol_old=" & stol & " and stol=" & vip_stol & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)

            Dim narudzba_br As Integer = dtmaxBrojnar.Rows(0).Item("Br")
            Dim rst As DataTable
            rst = Nothing
            ' Rows with the same Naziv, Cijena and Popust merge into one line. The discount is
            ' subtracted as an absolute value: 2 at 10.00 with 10 percent gives 20.00 - 2.00 =
            ' 18.00, and -1 at 10.00 with 10 percent gives -10.00 - 1.00 = -11.00.
            SqlAktZaduzeni = " Select Naziv,SUM(Isnull(Kolicina,0)) as Kolicina, Cijena,Popust,sum((Kolicina*Cijena)-abs(Kolicina*Cijena*popust/100)) as Iznos FROM Narudzbe where stol=" & vip_stol & " AND MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                " and BrojNarudzbe=" & narudzba_br & " and ispisano = 0 " &
                " group by Naziv,Cijena,Popust order by Naziv"
            rst = SelectResult(SqlAktZaduzeni, False, Nothing)
            ' With no unprinted rows the method leaves before any output starts, so the update at
            ' the end is skipped too.
            If rst.Rows.Count = 0 Then
                Exit Sub
            End If
            If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then NazivGrafickiPrikaz = NazivStola(stol)
            p.Font = New Font("Arial narrow", 10, FontStyle.Bold)

            If GetSetting(myEXEname, "Param", "TipPonude", "0") = "0" Then
                ponudaTekst &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
            End If

            If GetSetting(myEXEname, "Param", "TipPonude", "0") = "0" Or GetSetting(myEXEname, "Param", "TipPonude", "0") = "1" Or GetSetting(myEXEname, "Param", "TipPonude", "0") = "3" Then
                p.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                POS_Sredina(GetSetting(myEXEname, "Param", "TekstPredracuna", My.Resources._P_O_N_U_D_A), False, myPrinter.ZnakovaUredu, False, False)
                POSCrtaWIN(True)
            End If
            p.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
            If GetSetting(myEXEname, "Param", "TipPonude", "0") <> "2" And GetSetting(myEXEname, "Param", "TipPonude", "0") <> "3" Then

                ' Below 40 characters a line, the shorter date label is used and the till number
                ' is padded to 3 instead of 5.
                If myPrinter.ZnakovaUredu >= 40 Then
                    p.Write(My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(5))
                    p.CurrentX = 1000
                    POSDesno(My.Resources.Datum & Format(Now, "dd.MM.yyyy").ToString)
                Else
                    p.Write(My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(3))
                    p.CurrentX = 1000
                    POSDesno(My.Resources.Dat & Format(Now, "dd.MM.yyyy").ToString)
                End If
                p.Write(myName)
                POSDesno(Format(VrijemePonude, "HH:mm:ss"))
                p.Write(My.Resources.STOL1)
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    POSDesno(NazivGrafickiPrikaz)
                Else
                    POSDesno(stol)
                End If
                POSCrtaWIN(True)
            End If

            If GetSetting(myEXEname, "Param", "TipPonude", "0") = "3" Then
                p.Write(My.Resources.STOL1)
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    POSDesno(NazivGrafickiPrikaz)
                Else
                    POSDesno(stol)
                End If
                POSCrtaWIN(True)
            End If
            ' The name and customer are looked up for the source table stol, not the VIP table. A
            ' KupacID of -1 prints the stored name, while any other ID prints the customer block;
            ' if that ID has no address row, only the rule is drawn. An empty name skips the whole
            ' block.
            If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                SqlAktZaduzeni = " SELECT Naziv as NazivStola,KupacID from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "1") & " and Stol = " & stol
                dtZ = SelectResult(SqlAktZaduzeni, False, Nothing)
                If dtZ.Rows.Count > 0 Then
                    If Len(dtZ.Rows(0).Item("NazivStola")) <> 0 Then
                        If dtZ.Rows(0).Item("KupacID") <> -1 Then
                            Dim drkup As DataTable = Nothing
                            drkup = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & dtZ.Rows(0).Item("KupacID"), False, Nothing)

                            If drkup.Rows.Count > 0 Then
                                p.Write(My.Resources.Kupac)
                                p.Write(ESC2String(myPrinter.ESCBold) & POS_Sredina(drkup.Rows(0).Item("Naziv").ToString, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold))
                                p.Write(POS_Sredina(drkup.Rows(0).Item("Adresa").ToString, False, myPrinter.ZnakovaUredu, False, False))
                                p.Write(POS_Sredina(drkup.Rows(0).Item("PTT").ToString & " " & drkup.Rows(0).Item("Grad").ToString, False, myPrinter.ZnakovaUredu, False, False))
                                p.Write(POS_Sredina(drkup.Rows(0).Item("PB").ToString(), False, myPrinter.ZnakovaUredu, False, False))
                            End If
                            POSCrtaWIN(True)
                        Else
                            p.Write(dtZ.Rows(0).Item("NazivStola").ToString())
                            POSCrtaWIN(True)

                        End If
                    End If
                End If
            End If

            ' Each grouped row takes two lines: the name, then the quantity, the price
            ' right-aligned to 2000, the discount right-aligned to 3000 and the amount at the
            ' right edge. The discount position is set for every row, but the percentage is
            ' written only when it is non-zero.
            For kk As Integer = 0 To rst.Rows.Count - 1
                p.Write(rst.Rows(kk).Item("Naziv").ToString)
                p.Print()

                p.CurrentX = 500
                p.Write(IspisKolicineDecimale(CDec(rst.Rows(kk).Item("Kolicina"))).ToString)
                p.Write("   x")
                p.CurrentX = 2000 - (p.TextWidth(Format((rst.Rows(kk).Item("Cijena")), "#,##0.00").ToString))
                p.Write(Format(rst.Rows(kk).Item("Cijena"), "#,##0.00").ToString)

                p.CurrentX = 3000 - (p.TextWidth(Format((rst.Rows(kk).Item("Popust")), "#,##0.00").ToString & " %"))
                If rst.Rows(kk).Item("Popust") <> 0 Then
                    p.Write(Format(rst.Rows(kk).Item("Popust"), "#,##0.00").ToString & " %")
                End If
                POSDesno(Format((rst.Rows(kk).Item("Iznos")), "#,##0.00").ToString)

            Next
            Dim dblIznos As Decimal

            ' The total comes from the lblIznos label, not from the rows printed above. Text that
            ' does not convert to Decimal raises an error, which ends in the Catch.
            dblIznos = lblIznos.Text
            POSCrtaWIN(True)

            p.FontSize = 20
            p.Write(My.Resources.UKUPNO)
            POSDesno(Format(dblIznos, "#,##0.00").ToString)
            If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then

                ' Only the newest rate by DatumOrg is used, and the currency label is the first
                ' three characters of NazivValute. A total of 75.00 at a rate of 7.5 prints 10.00,
                ' while a rate of 0 makes the division fail and ends in the Catch.
                Dim DrTecaj As DataTable = SelectResult("Select NazivValute, Tecaj from Tecaj order by DatumOrg DESC", False, Nothing)
                If DrTecaj.Rows.Count > 0 Then
                    Dim dblTecaj1 As Decimal = DrTecaj.Rows(0).Item("Tecaj")
                    Dim strValuta1 As String = Microsoft.VisualBasic.Mid(DrTecaj.Rows(0).Item("NazivValute"), 1, 3)

                    If GetSetting(myEXEname, "Param", "DrugaValutaBold", "0") = "1" Then p.FontSize = 20 Else p.FontSize = 10
                    p.Write(My.Resources.TOTAL & strValuta1)
                    POSDesno(Format((dblIznos / dblTecaj1), "#,##0.00").ToString)

                End If
            End If

            If GetSetting(myEXEname, "Param", "TipPonude", "0") = "0" Then
                ponudaTekst &= POSIspis(Trailer(False, False, "", False, 0), True, "")
            End If
            ponudaTekst &= POSIspis(KrajIspisa(), True, "")

            p.EndDoc()

            ' Marks the whole order as printed, so a repeated call finds no unprinted rows and
            ' prints nothing. This runs after the trailer and EndDoc, so a failure before it
            ' leaves the items unprinted and they can be printed again.
            SqlAktZaduzeni = "update narudzbe set ispisano=1 where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                " and BrojNarudzbe=" & narudzba_br &
                " and stol=" & vip_stol

            ' The update uses whatever mTransaction holds at this point; after a successful
            ' PrebaciNarNaVIPStol that field is Nothing.
            cmd = New SqlClient.SqlCommand(SqlAktZaduzeni, myConnection, mTransaction)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_POTVRDE_KONZ,
                       My.Resources.GREŠKA4,
                       MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    ''' <summary>
    ''' Moves every row of Stol onto VIPStol as one new order and returns True. On any error it
    ''' rolls back, shows the message and returns False. All rows of the source table move together,
    ''' whatever their own order numbers, and are numbered 1, 2, 3 and on in the order the select
    ''' returns them.
    ''' </summary>
    Private Function PrebaciNarNaVIPStol(ByVal Stol As Integer, ByVal VIPStol As Integer) As Boolean

        Dim SqlAktZaduzeni As String
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim vBrojNarudzbe As Integer
        Dim i As Integer
        Dim newInsertedId As Long = 0
        Dim rs As DataTable = Nothing
        Dim sqlstr_temp As String = ""
        Try
            ' The transaction is kept in the shared mTransaction field, so every copy and delete
            ' commits or rolls back as a unit. The field is cleared again on both paths.
            mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
            cmd.Transaction = mTransaction
            ' The new order number is one past the highest on the VIP table: with orders 1 to 4
            ' there it is 5, and with none it is 1.
            SqlAktZaduzeni = "Select isnull(Max(BrojNarudzbe),0) + 1 as BrojNarudzbe from Narudzbe where MT = " & GetSetting(myEXEname, "Param", "MT", "1") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "1") & " and Stol = " & VIPStol
            rs = SelectResult(SqlAktZaduzeni, False, Nothing)
            vBrojNarudzbe = rs.Rows(0)("BrojNarudzbe")

            SqlAktZaduzeni = "Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "1") &
                    " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") &
                    " and Stol=" & Stol

            rs = SelectResult(SqlAktZaduzeni, False, Nothing)
            For i = 0 To rs.Rows.Count - 1
                ' The copy keeps the row's data but takes the VIP table, the new order number,
                ' item number i + 1 and the operator myID. Ispisano is 1 when the form's Tag is
                ' VIP_VRACENO, which leaves Ispis_VIPStolWIN nothing to print, and 0 otherwise.
                ' The trailing SELECT returns the new row's identity.
                sqlstr_temp = " INSERT INTO Narudzbe (MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,stol_old,vip_time,podstol,orderman_snr,malaporcija) " &
                    "Select MT,Kasa," & VIPStol & " stol," & vBrojNarudzbe & " BrojNarudzbe," & i + 1 & " BrStavke,Vrijeme," & myID & ",Tanjur" &
                    ",IDArtikla,Naziv,kolicina,Cijena,Vrsta,Printer" &
                    ",PDV,PP," & IIf(Me.Tag = "VIP_VRACENO", 1, 0) & ",OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1" &
                    ",OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4" &
                    ",OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza" &
                    ",Status,Fax,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja" &
                    ",Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,stol old_stol,getdate(),podstol,orderman_snr,malaporcija" &
                    " from Narudzbe where ID = " & rs.Rows(i).Item("ID") & ";" &
                    " SELECT ID FROM Narudzbe WHERE (ID = SCOPE_IDENTITY())"

                cmd.CommandText = sqlstr_temp
                newInsertedId = cmd.ExecuteScalar()

                ' The original is deleted only after its copy has been inserted in the same
                ' transaction.
                sqlstr_temp = " DELETE from Narudzbe Where ID = " & rs.Rows(i).Item("ID")
                cmd.CommandText = sqlstr_temp
                cmd.ExecuteNonQuery()

                ' The NarudzbeCook copy takes newInsertedId as its ID, so it stays matched to the
                ' moved Narudzbe row, and it records the old table in stol_old.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    'prebaci iz cook-a
                    sqlstr_temp = " INSERT INTO NarudzbeCook (ID,Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta," &
                     " Printer,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                     " OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrijemeKucanja,IDKonobar,stol_old,vip_time,malaporcija) " &
                     "Select " & newInsertedId & "," & VIPStol & "," & i + 1 & ",Stolica," & vBrojNarudzbe & ",Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta," &
                     " Printer,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                     " OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrijemeKucanja,IDKonobar,stol,getdate(),malaporcija" &
                     " from NarudzbeCook where ID = " & rs.Rows(i).Item("ID")
                    cmd.CommandText = sqlstr_temp
                    cmd.ExecuteNonQuery()

                    sqlstr_temp = " DELETE from NarudzbeCook Where ID = " & rs.Rows(i).Item("ID")
                    cmd.CommandText = sqlstr_temp
                    cmd.ExecuteNonQuery()
                End If

            Next i
            mTransaction.Commit()
            mTransaction = Nothing

            ' Tag is reset only on success, so after a failure a VIP_VRACENO mark still applies to
            ' the next attempt.
            Me.Tag = ""
            Return True
        Catch ex As Exception
            ' The rollback undoes every copy and delete made so far, leaving the source table as
            ' it was.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function


End Class
