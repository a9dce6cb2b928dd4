' Holds three separate actions of the till form: a voucher key that finds this till's voucher
' articles and hands one to Narudzba, a prepaid top-up that calls the card service, records a
' pay-in and then confirms it, and a plain-text confirmation for a table moved to a VIP table. All
' three read site and till numbers through GetSetting and run their commands on the form's shared
' myConnection and mTransaction. Ispis_VIPStol finds its batch through stol_old and vip_time,
' which PrebaciNarNaVIPStol stamps, so it prints something only after such a move.
Imports System.Data.SqlClient

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Function key BON: orders a voucher article (Artikli.ArtikliBON), which Narudzba books as a
    ''' negative line. With one voucher article in this till's price list it is taken at once;
    ''' with several, the article is picked from the article list and must be a voucher article.
    ''' </summary>
    Private Sub FunkBon()
        LogoutTimer()
        Dim tbl As New DataTable
        Try
            ' Only articles that are active and have an active price-list entry for this site and
            ' till are listed, so a voucher article without a price on this till is never offered.
            Dim cmd As New SqlCommand("Select Artikli.ID from Artikli inner join Cjenik on Cjenik.IDArtikla=Artikli.ID where Artikli.ArtikliBON=1 and Artikli.Aktivan=1 " &
                                      "and Cjenik.Aktivan=1 and Cjenik.MT=@MT and Cjenik.Kasa=@Kasa order by Artikli.Naziv", myConnection, mTransaction)
            ' Val turns a non-numeric setting into 0, which matches no rows and leads to the
            ' "article does not exist" message below.
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
        Catch ex As Exception
            ' A failed lookup shows the error and orders nothing.
            moj_msgbox(ex.Message, My.Resources.BON, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        If tbl.Rows.Count = 0 Then
            Poruka(My.Resources.ARTIKL_NE_POSTOJI)
            My.Application.DoEvents()
            Exit Sub
        End If

        Dim IDArtikla As Long
        ' With exactly one voucher article there is no prompt.
        If tbl.Rows.Count = 1 Then
            IDArtikla = CLng(tbl.Rows(0)("ID"))
        Else
            ' Prefixing "" turns a Nothing result into an empty string, and Val gives 0 for it,
            ' which is treated as a cancelled pick.
            IDArtikla = CLng(Val("" & frmFindPLU.FindPLUUGO()))
            If IDArtikla = 0 Then Exit Sub
            ' The picked ID must be among the voucher rows loaded above, so an ordinary article
            ' chosen from the list is rejected.
            If tbl.Select("ID=" & IDArtikla).Length = 0 Then
                Poruka(My.Resources.ODABERITE_ARTIKL)
                My.Application.DoEvents()
                Exit Sub
            End If
        End If
        Narudzba(IDArtikla, False, 0, False, "", False)
        ' Resets the quantity field, so the next line starts at quantity 1.
        Me.txtKol.Text = "1"
    End Sub

    ''' <summary>
    ''' Books a prepaid top-up (a negative amount reverses one): the card service credits the card,
    ''' the money taken is entered as a pay-in (UplateIsplate) of the internal till with the card
    ''' number and the payment type chosen, and the service is given the pay-in number to confirm.
    ''' </summary>
    Private Sub PrepaidUplata(ByVal Kartica As String, ByVal Iznos As Decimal, ByVal IDArtikla As Object, ByVal NazivArtikla As String, ByVal IDArtiklaRacuna As Object, ByVal NacinPlacanja As Integer)
        ' A zero amount or a payment type of -1 returns at once, with no message and no call to
        ' the card service.
        If Iznos = 0 Or NacinPlacanja = -1 Then Exit Sub
        ' The sign travels in the message type and the service always gets the absolute amount, so
        ' -20.00 is sent as type "1" with 20.00.
        Dim VrstaPoruke As String = IIf(Iznos > 0, "0", "1")
        Dim IznosAbs As Decimal = Math.Abs(Iznos)
        Dim dtb As DataTable

        ' This False call is paired with a True call on every exit path below.
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        Try
            dtb = prepaid_transakcija(Kartica, VrstaPoruke, myName, IznosAbs, "", "", False, IznosAbs)
            ' Any missing, empty, null or non-1 status stops here, before anything is written to
            ' UplateIsplate.
            If IsNothing(dtb) OrElse dtb.Rows.Count = 0 OrElse IsDBNull(dtb.Rows(0)("Status")) OrElse dtb.Rows(0)("Status") <> 1 Then
                poruka_radim(True, "", "")
                PosDisp("", "", "", "", My.Resources.GREŠKA_PRI_PROVJERI, False)
                moj_msgbox(My.Resources.GREŠKA_PRI_UPLATI_NA_PREPAID_K, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim mMT As Long = CLng(Val(GetSetting(myEXEname, "Param", "MT", "0")))
            Dim mKasaInt As Long = CLng(Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0")))
            Dim mZ As Integer = Zadnji_Z(Year(DatumZBO))
            ' Pay-in numbers run per site, internal till and year, starting at 1 when none exist
            ' yet.
            Dim cmd As New SqlCommand("Select isnull(MAX(Broj),0) from UplateIsplate where MT=@MT and Kasa=@Kasa and Godina=@Godina", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", mMT)
            ' The internal till is stored as text, so till 2 is looked up as "BLAG2".
            cmd.Parameters.AddWithValue("@Kasa", "BLAG" & mKasaInt)
            cmd.Parameters.AddWithValue("@Godina", Year(DatumZBO()))
            Dim NoviBroj As Long = CLng(cmd.ExecuteScalar()) + 1
            ' The ID joins site (5 digits), internal till (3), the year's last two digits, Z (3)
            ' and number (5); site 12, till 2, Z 45 and number 7 give 00012, 002, yy, 045, 00007.
            ' PadLeft never truncates, so a wider value lengthens the ID and shifts the later
            ' fields.
            Dim NoviID As Long = CLng(mMT.ToString.PadLeft(5, "0") & mKasaInt.ToString.PadLeft(3, "0") & Mid(Year(DatumZBO()), 3, 2) & mZ.ToString.PadLeft(3, "0") & NoviBroj.ToString.PadLeft(5, "0"))

            ' The command is reused, so the @MT and @Kasa values added for the lookup also feed
            ' this insert, and the year needs the new name @Godina2 because @Godina is still
            ' attached.
            cmd.CommandText = "INSERT INTO UplateIsplate (ID,MT,Kasa,Z,Datum,Godina,Broj,Operater,Uplata,IDUplateIsplate,Napomena,IDKartice,ImeOsobe,IDVrstePlacanja,IznosUplata,IznosIsplata,ZKI,JIR,Storno,StornoVezaID,OperaterStorno,RazlogStorna) " &
                              "VALUES (@ID,@MT,@Kasa,@Z,@Datum,@Godina2,@Broj,@Operater,@Uplata,0,@Napomena,@Kartica,@Ime,@Placanje,@IznosUplata,@IznosIsplata,'','',0,0,0,'')"
            cmd.Parameters.AddWithValue("@ID", NoviID)
            cmd.Parameters.AddWithValue("@Z", mZ)
            cmd.Parameters.AddWithValue("@Datum", Date.Now)
            cmd.Parameters.AddWithValue("@Godina2", Year(DatumZBO()))
            cmd.Parameters.AddWithValue("@Broj", NoviBroj)
            cmd.Parameters.AddWithValue("@Operater", myID)
            ' A top-up stores Uplata true with the amount in IznosUplata, and a reversal of -20.00
            ' stores Uplata false with 20.00 in IznosIsplata.
            cmd.Parameters.AddWithValue("@Uplata", Iznos > 0)
            cmd.Parameters.AddWithValue("@Napomena", "" & NazivArtikla)
            cmd.Parameters.AddWithValue("@Kartica", Kartica)
            cmd.Parameters.AddWithValue("@Ime", ("" & dtb.Rows(0)("ImeOsobe").ToString & " " & dtb.Rows(0)("PrezimeOsobe").ToString).Trim)
            cmd.Parameters.AddWithValue("@Placanje", NacinPlacanja)
            cmd.Parameters.AddWithValue("@IznosUplata", IIf(Iznos > 0, IznosAbs, 0D))
            cmd.Parameters.AddWithValue("@IznosIsplata", IIf(Iznos > 0, 0D, IznosAbs))
            cmd.ExecuteNonQuery()

            ' The service gets the authorisation code from the first call and the new pay-in ID as
            ' its reference, and this runs only after the insert has succeeded.
            prepaid_potvrda(Kartica, "" & dtb.Rows(0)("AuthCode").ToString, VrstaPoruke, myName, IznosAbs, "", "", NoviID.ToString, 0D, 0D, 0D, IznosAbs)

            poruka_radim(True, "", "")
            PosDisp("", Format(IznosAbs, "#,##0.00"), "", "", IIf(Iznos > 0, "UPLATA", "STORNO UPLATE"), False)
        Catch ex As Exception
            ' Any exception closes the busy message and clears the customer display before the
            ' error is shown.
            poruka_radim(True, "", "")
            PosDisp("", "", "", "", "", False)
            moj_msgbox(My.Resources.GREŠKA_PRI_UPLATI_NA_PREPAID_K & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Raw-text form of Ispis_VIPStolWIN: the confirmation for the items just moved from a table to
    ''' a VIP table (the last order moved from this table onto it, with its not yet printed lines,
    ''' summed by name, price and discount) on the receipt printer. The lines are then marked printed.
    ''' </summary>
    Public Sub Ispis_VIPStol(ByVal stol As Integer, ByVal vip_stol As Integer)
        Dim zapis As String = ""
        Dim Crta As String = New String("-"c, myPrinter.ZnakovaUredu)
        Try
            Dim cmd As New SqlCommand("select isnull(max(DatumZatvaranja),'1900-01-01') from Z where otvoreno=0 and mt=@MT", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", myMT)
            ' Uses the same cut-off and batch lookup as Ispis_VIPStolWIN, but with parameters; the
            ' Z query filters on myMT, while the Narudzbe queries use the MT setting.
            Dim DatumZ As Date = CDate(cmd.ExecuteScalar())

            cmd.CommandText = "select isnull(max(BrojNarudzbe),0) from Narudzbe where vip_time > @DatumZ and stol_old=@Stol and stol=@VipStol and MT=@MTp and Kasa=@Kasa"
            cmd.Parameters.AddWithValue("@DatumZ", DatumZ)
            cmd.Parameters.AddWithValue("@Stol", stol)
            cmd.Parameters.AddWithValue("@VipStol", vip_stol)
            cmd.Parameters.AddWithValue("@MTp", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            ' With no moved batch this is 0, and unlike Ispis_VIPStolWIN there is no early exit,
            ' so a header and a zero total are still printed.
            Dim narudzba_br As Integer = CInt(cmd.ExecuteScalar())

            Dim rst As New DataTable
            cmd.CommandText = "Select Naziv,SUM(Isnull(Kolicina,0)) as Kolicina, Cijena,Popust,sum((Kolicina*Cijena)-abs(Kolicina*Cijena*popust/100)) as Iznos FROM Narudzbe " &
                              "where stol=@VipStol AND MT=@MTp and Kasa=@Kasa and BrojNarudzbe=@Br and ispisano = 0 group by Naziv,Cijena,Popust order by Naziv"
            cmd.Parameters.AddWithValue("@Br", narudzba_br)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                rst.Load(reader)
            End Using

            If GetSetting(myEXEname, "Param", "TipPonude", "0") = "0" Then
                zapis &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
            End If
            ' Here only mode 2 drops the title, and the register, date, operator and table lines
            ' below are printed in every mode.
            If GetSetting(myEXEname, "Param", "TipPonude", "0") <> "2" Then
                zapis &= ESC2String(myPrinter.ESCBold) & POS_Sredina(GetSetting(myEXEname, "Param", "TekstPredracuna", My.Resources._P_O_N_U_D_A), True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                zapis &= Crta & vbLf
            End If
            zapis &= My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0") & vbLf
            zapis &= My.Resources.Datum & Format(Now, "dd.MM.yyyy HH:mm:ss") & vbLf
            zapis &= myName & vbLf
            zapis &= My.Resources.STOL1 & IIf(GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1", NazivStola(stol), stol.ToString) & vbLf
            ' Unlike the Windows form, this also prints the VIP table the items went to.
            zapis &= My.Resources.VIP_STOL & " " & IIf(GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1", NazivStola(vip_stol), vip_stol.ToString) & vbLf
            zapis &= Crta & vbLf

            Dim Ukupno As Decimal = 0
            For kk As Integer = 0 To rst.Rows.Count - 1
                ' The item name is cut to one printer row.
                zapis &= Mid(rst.Rows(kk)("Naziv").ToString, 1, myPrinter.ZnakovaUredu) & vbLf
                ' Quantity is padded to 8 and price to 9; on a 40-character row, "2 x 10.00" with
                ' 15% builds a 27-character text, so 17.00 is padded to 13 and ends at column 40.
                Dim red As String = IspisKolicineDecimale(CDec(rst.Rows(kk)("Kolicina"))).ToString.PadLeft(8) & " x " & Format(rst.Rows(kk)("Cijena"), "#,##0.00").PadLeft(9)
                If rst.Rows(kk)("Popust") <> 0 Then red &= (" " & Format(rst.Rows(kk)("Popust"), "#,##0.00") & "%")
                ' PadLeft never shortens, so when the left part fills the row the amount follows
                ' it after at least one space instead of being right-aligned.
                zapis &= red & Format(rst.Rows(kk)("Iznos"), "#,##0.00").PadLeft(Math.Max(myPrinter.ZnakovaUredu - red.Length, 1)) & vbLf
                ' The total is the sum of the printed rows, not the form's amount label.
                Ukupno += CDec(rst.Rows(kk)("Iznos"))
            Next
            zapis &= Crta & vbLf
            zapis &= ESC2String(myPrinter.ESCBold) & My.Resources.UKUPNO & Format(Ukupno, "#,##0.00").PadLeft(Math.Max(myPrinter.ZnakovaUredu - My.Resources.UKUPNO.Length, 1)) & ESC2String(myPrinter.ESCUnBold) & vbLf

            zapis &= POSIspis(KrajIspisa(), True, "")
            ' Header, items and ending are sent as one block, so any earlier failure prints
            ' nothing at all.
            POSIspis(zapis, False, "")

            ' Clearing the parameters lets the same names be reused, with @MT now taken from the
            ' MT setting instead of myMT.
            cmd.Parameters.Clear()
            cmd.CommandText = "update narudzbe set ispisano=1 where MT=@MT and Kasa=@Kasa and BrojNarudzbe=@Br and stol=@VipStol"
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Br", narudzba_br)
            cmd.Parameters.AddWithValue("@VipStol", vip_stol)
            ' The lines are marked printed only after the print call, so a failure before this
            ' point leaves them unprinted for another try.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_POTVRDE_KONZ, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
