' Closes and cancels bills on the cash-register form and resolves typed or scanned codes into
' articles. Virman turns the open bill (nudIDRacuna) into a partner-billed sale: it reads the next
' BrojR1 and BrojFakture numbers and the payment type, then writes the header and payment rows in
' one transaction on the shared myConnection/mTransaction. After that it runs optional fiscal
' steps, prints, and resets the form. Article lookup tries the EAN table, then EANZbirni, then the
' Vaga prefix rules, and each writes nudIDArtikla (and sometimes nudKolicinaZbirno) for
' PripremiStavku to use. PoništiRačun deletes the open bill from five tables in one transaction,
' and the button handlers gate these actions by permission and settings.
Imports System.Data.SqlClient
Imports Tring.Fiscal
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IdentityModel
Imports System.Linq.Expressions
Imports System.Net.Security
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native
Imports DevExpress
Imports DevExpress.XtraReports.UI

Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as four guarded stages in order: BrojR1 lookup, payment-type lookup, BrojFakture
    ''' lookup, then the writes. A failure or missing data in any of the first three stages shows a
    ''' message and leaves without writing anything.
    ''' </summary>
    Private Sub Virman()
        Dim BrojFaktureVirman As Int64
        Dim ZadnjiR1 As Integer
        Dim MaxVirmanR1Referenca As Long
        Dim MaxRacunR1Virman As Long
        Dim IDPlacanja As Integer
        ' A zero partner means none is chosen, so nothing is numbered or written.
        Dim IDPartnera As Int64 = nudIDPartnera.Value
        If IDPartnera = 0 Then
            Exit Sub
        End If

        Dim q As String = ""
        ' The command starts with empty text and whatever mTransaction holds now; its Transaction
        ' is replaced at the BeginTransaction step before any command runs.
        Dim myCommand As New SqlCommand(q, myConnection, mTransaction)
        Dim Datum As Date = DatumZBO()
        Dim Godina As Integer = Year(Datum)
        Try
            ' The next BrojR1 is one past the highest for this year and MT in RacuniG, falling
            ' back to MprGlava when RacuniG has none or only zero. For example, RacuniG max 0 and
            ' MprGlava max 41 give 42, and both null give 1.
            Dim dtVIRR1 As DataTable = SelectResult("SELECT MAX(BrojR1) as ZadnjiR1 from RacuniG WHERE Godina=" & Year(DatumZBO()) & " AND MT=" & nudMT.Value)
            ' OrElse short-circuits, so a DBNull value is never compared with 0.
            If IsDBNull(dtVIRR1.Rows(0)("ZadnjiR1")) OrElse dtVIRR1.Rows(0)("ZadnjiR1") = 0 Then

                dtVIRR1 = SelectResult("SELECT MAX(BrojR1) as ZadnjiR1 from MprGlava WHERE Godina=" & Year(DatumZBO()) & " AND MT=" & nudMT.Value)
                If IsDBNull(dtVIRR1.Rows(0)("ZadnjiR1")) Then
                    ZadnjiR1 = 1
                Else
                    ZadnjiR1 = dtVIRR1.Rows(0)("ZadnjiR1") + 1
                End If
            Else
                ZadnjiR1 = dtVIRR1.Rows(0)("ZadnjiR1") + 1
            End If

            dtVIRR1 = Nothing
        Catch ex As Exception
            moj_msgbox("Greška kod pronalaska zadnjeg virmanskog računa !", "Greška")
            Exit Sub
        End Try

        Try
            ' The first VrstePlacanja row with Vrsta=3 supplies IDPlacanja; with no such row the
            ' user is warned and nothing is written.
            Dim dtIDPlacanja As DataTable = SelectResult("Select * from VrstePlacanja where Vrsta=3")
            If dtIDPlacanja.Rows.Count() = 0 Then
                moj_msgbox(My.Resources.Virmansko_plaćanje_nije_postav, My.Resources.ISPIS_RAČUNA)
                Exit Sub
            Else
                IDPlacanja = dtIDPlacanja.Rows(0)("ID")
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA8 & vbNewLine & ex.Message, My.Resources.GREŠKA4)
            Exit Sub
        End Try

        Try
            ' BrojFakture is one past the larger of the two maxima for the same MT and year. For
            ' example, mprglava 17 and RacuniG 20 give 21, and both empty give 1.
            q = "Select max(BrojFakture) as ZadnjaFaktura from mprglava where MT=" & nudMT.Value & " and Godina=" & Year(Datum)
            Dim dtZadFakturaM As DataTable = SelectResult(q)
            If IsDBNull(dtZadFakturaM.Rows(0)(0)) Then
                MaxVirmanR1Referenca = 0
            Else
                MaxVirmanR1Referenca = dtZadFakturaM.Rows(0)(0)
            End If

            q = "Select max(BrojFakture) as ZadnjaFaktura from RacuniG where MT=" & nudMT.Value & " and Godina=" & Year(Datum)
            Dim dtZadFakturaR As DataTable = SelectResult(q)
            If IsDBNull(dtZadFakturaR.Rows(0)(0)) OrElse dtZadFakturaR.Rows(0)(0) = 0 Then
                MaxRacunR1Virman = 0
            Else
                MaxRacunR1Virman = dtZadFakturaR.Rows(0)(0)
            End If

            ' The two branches are complementary, so BrojFaktureVirman is always set when this
            ' block completes.
            If MaxVirmanR1Referenca >= MaxRacunR1Virman Then
                BrojFaktureVirman = MaxVirmanR1Referenca + 1
            ElseIf MaxVirmanR1Referenca < MaxRacunR1Virman Then
                BrojFaktureVirman = MaxRacunR1Virman + 1
            End If

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA8 & q & vbNewLine & ex.Message, My.Resources.GREŠKA4)
            Exit Sub
        End Try

        Try
            Dim ZKI As String = ""
            Dim DatumRacuna As Date = Date.Now
            ' Only the RacuniG header update and the RacuniP payment insert belong to this
            ' transaction. The later ZKI and ParagonBrRacun updates run after the commit, so a
            ' failure there does not undo the invoicing.
            mTransaction = myConnection.BeginTransaction
            myCommand.Transaction = mTransaction
            ' Marks the bill as invoiced for the partner, stamps the current time and the user
            ' name (quotes doubled), and stores both new numbers.
            myCommand.CommandText = "UPDATE RacuniG set BrojR1=" & ZadnjiR1 & ", Kupac=" & IDPartnera & ", Fakturirano=1, DatumFakture='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', UserFakture='" & Replace(myName, "'", "''") & "', BrojFakture=" & BrojFaktureVirman & " WHERE ID=" & nudIDRacuna.Value
            myCommand.ExecuteNonQuery()

            ' The amount is parsed from the label under the current culture, and its string form
            ' has commas turned into points so SQL reads a decimal literal. For example, 12,50 is
            ' written as 12.50.
            myCommand.CommandText = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos) VALUES (" & nudIDRacuna.Value & "," & IDPlacanja & "," & Replace(Convert.ToDecimal(lblIznosRacuna.Text), ",", ".") & ")"
            myCommand.ExecuteNonQuery()

            mTransaction.Commit()
            mTransaction = Nothing

            ' Fiscal steps apply only to payment types that VrstaPlacanjaSeFiskalizira accepts.
            ' For Drzava "0", ZKI is built from the bill's BrRacuna, the MT and BrKase settings
            ' and the amount with two decimals. An empty ZKI stops here, after the commit, so the
            ' bill stays invoiced but is not printed.
            If VrstaPlacanjaSeFiskalizira(IDPlacanja) Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If myFiskalizirano Then
                        Dim dtBrRacun As DataTable = Nothing

                        dtBrRacun = SelectResult("select RacuniG.BrRacuna from RacuniG where RacuniG.ID = " & nudIDRacuna.Value)
                        ZKI = modFiskal.ZKI(DatumRacuna, dtBrRacun.Rows(0)("BrRacuna"), FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(lblIznosRacuna.Text), "#,##0.00"))
                        If ZKI = "" Then
                            moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN & vbNewLine & vbNewLine & My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If

                ' Stores the pending paragon number on the bill and clears both paragon fields so
                ' the next bill starts without them. Drzava "0" then calls FiscalRacun with the
                ' bill's IDorg, "2" calls FiscalRacunSLO, and any other value makes no fiscal
                ' call.
                If myFiskalizirano Then
                    myCommand.CommandText = "UPDATE RacuniG SET ParagonBrRacun='" & Replace(myParagonBlokRacun, "'", "''") & "' WHERE ID=" & nudIDRacuna.Value
                    myCommand.ExecuteNonQuery()

                    myParagonBlok = False
                    myParagonBlokRacun = ""

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        Dim dt As DataTable = SelectResult("select IDorg from RacuniG where id=" & nudIDRacuna.Value)
                        Call FiscalRacun(nudIDRacuna.Value, ZKI, False, False, dt.Rows(0)("idOrg"))
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Call modFiscalSLO.FiscalRacunSLO(nudIDRacuna.Value, False)
                    End If
                End If

                ' The ZKI is saved after the fiscal call, and a failure here is only reported;
                ' printing still follows.
                Try
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        If myFiskalizirano Then
                            myCommand.CommandText = "UPDATE RacuniG SET ZKI='" & ZKI & "' where ID=" & nudIDRacuna.Value
                            myCommand.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    moj_msgbox(My.Resources.GREŠKA_PRI_UPISU_ZKI_U_RAČUN_I & nudIDRacuna.Value, My.Resources.AŽURIRANJE_ZKI, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try

            End If
            ' With IspisKompletnogRacuna at "0", the end-of-bill text goes to the POS printer. It
            ' is preceded by the drawer-open escape when OtvaranjeLadiceNakonIspisa is "1", which
            ' is the default.
            If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
                Dim s As String

                s = ""
                If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                    s = s & POSIspis(ESC2String(myPrinter.ESCLadica), True)
                Else
                    s = s
                End If
                s = s & IspisKrajaRačuna(nudIDRacuna.Value, False, False)
                POSIspis(s & KrajIspisa)
            End If

            Dim KopijaRacuna As Integer = 1
            ' The copy count comes from PrimjerakaVirmana, defaulting to 1; 0 prints none. A
            ' non-numeric value makes CInt throw into the catch below after the data is already
            ' committed.
            KopijaRacuna = CInt(GetSetting(myEXEname, "Param", "PrimjerakaVirmana", "1"))
            For i = 1 To KopijaRacuna
                ' The tax-free flag passed to printing is true only when btnBezPoreza.Tag is "1".
                IspisRačuna(nudIDRacuna.Value, False, False, False, False, False, True, False, "", False, IIf(btnBezPoreza.Tag = "1", True, False), False, False, False, False, Nothing, False, False)
            Next

            ' Resets the form for the next sale: clears the bill id and the tax-free toggle,
            ' starts a new item and removes the partner.
            nudIDRacuna.Value = 0
            btnBezPoreza.Tag = "0"
            btnBezPoreza.BackColor = Color.Transparent

            NovaStavka()
            BrisiPartnera()

        Catch ex As Exception
            ' A rollback happens only when the failure came before the commit, while mTransaction
            ' is still set.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_VIRMANSKO, My.Resources.GREŠKA4)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the preview ("Pr") fields. Quantity returns to 1, and IDPDV and Vrsta are set to 99
    ''' rather than 0.
    ''' </summary>
    Public Sub ČistiPrethodni()
        txtPrKolicina.Text = "1"
        lblPr_EAN.Text = Nothing
        lblPR_Naziv.Text = Nothing
        lblPrMPC.Text = Nothing
        lblPrIznos.Text = Nothing
        lblPrPopust.Text = Nothing
        nudPR_Ambalaza.Value = 0
        nudPR_IDArtikla.Value = 0
        nudPR_IDPDV.Value = 99
        nudPR_NC.Value = 0
        nudPR_Vrsta.Value = 99
        nudZalihaArtikla.Value = 0
    End Sub

    ''' <summary>
    ''' Exact match of txtEAN in EAN, with quotes doubled. On a hit the first row's IDArtikla goes
    ''' to nudIDArtikla; on a miss nudIDArtikla keeps its old value.
    ''' </summary>
    Private Function NađiArtikl_EAN() As Boolean
        Dim dt As DataTable
        Dim Pronađeno = False
        dt = SelectResult("Select * from EAN where EAN='" & Replace(txtEAN.Text, "'", "''") & "'")
        If dt.Rows.Count > 0 Then
            nudIDArtikla.Value = dt.Rows(0).Item("IDArtikla")
            Pronađeno = True

        Else

        End If



        Return Pronađeno
    End Function

    ''' <summary>
    ''' Maps a collective code to a member EAN and quantity. txtEAN is overwritten with the member
    ''' EAN before the EAN lookup, so it stays changed even if that lookup misses.
    ''' </summary>
    Private Function NađiArtikl_EANZbirni() As Boolean

        Dim dt As DataTable
        Dim Pronađeno = False
        dt = SelectResult("Select * from EANZbirni where ZbirniEAN='" & Replace(txtEAN.Text, "'", "''") & "'")

        If dt.Rows.Count > 0 Then
            nudKolicinaZbirno.Value = dt.Rows(0).Item("Kolicina")
            txtEAN.Text = dt.Rows(0).Item("EAN")
            Pronađeno = NađiArtikl_EAN()
        End If

        Return Pronađeno
    End Function

    ''' <summary>
    ''' Handles 13-character codes only. Vaga rows are read in descending Flag order, and the first
    ''' Flag that prefixes the code is used. With Flag length p and ZnamSifre d, characters p+1..p+d
    ''' hold the article code, characters p+d+1..12 hold the quantity in thousandths, and character
    ''' 13 is ignored.
    ''' </summary>
    Private Function NađiArtikl_Vaga() As Boolean
        Dim Pronađeno = False
        If Len(txtEAN.Text) <> 13 Then
            Exit Function
        End If
        Dim dt As DataTable
        dt = SelectResult("Select * from Vaga order by Flag DESC")
        If dt.Rows.Count > 0 Then
            Dim podudara As Integer
            Dim i As Integer
            Dim d As Integer
            For i = 0 To dt.Rows.Count - 1
                If dt.Rows(i).Item("Flag") = Mid(txtEAN.Text, 1, Len(dt.Rows(i).Item("Flag"))) Then
                    podudara = Len(dt.Rows(i).Item("Flag"))
                    d = dt.Rows(i).Item("ZnamSifre")
                    ' Example with Flag "21", d=5 and code 2100123004507: Mid(8,5) gives "00450",
                    ' so the quantity is 450/1000 = 0.45.
                    nudKolicinaZbirno.Value = Convert.ToInt64(Mid(txtEAN.Text, podudara + d + 1, 12 - podudara - d)) / 1000
                    If IsNumeric(txtEAN.Text) Then
                        ' Adding to 0 makes the code numeric and drops leading zeros: "00123"
                        ' becomes 123.
                        txtEAN.Text = 0 + Mid(txtEAN.Text, podudara + 1, d)
                    End If
                    Pronađeno = NađiArtikl_EAN()
                    If Not Pronađeno Then
                        ' If the stripped code is not found, the lookup is retried with the Flag
                        ' in front, for example "21123".
                        txtEAN.Text = dt.Rows(i).Item("Flag") + txtEAN.Text
                        Pronađeno = NađiArtikl_EAN()
                    End If
                    ' Only the first matching Flag is tried, even when both lookups for it miss.
                    Exit For
                End If
            Next
        End If

        Return Pronađeno
    End Function


    ''' <summary>
    ''' Deletes the child tables before RacuniG inside one transaction, so a failure leaves the bill
    ''' intact. A zero id does nothing. After the commit the id is cleared, and a cancellation slip
    ''' is printed when IspisKompletnogRacuna is "0".
    ''' </summary>
    Public Sub PoništiRačun()
        If nudIDRacuna.Value = 0 Then
            Exit Sub
        Else
            With New SqlCommand("", myConnection, mTransaction)
                Try
                    mTransaction = myConnection.BeginTransaction
                    .Transaction = mTransaction
                    .CommandText = "DELETE FROM RacuniIdent WHERE ID=" & nudIDRacuna.Value
                    .ExecuteNonQuery()
                    .CommandText = "DELETE FROM RacuniS WHERE ID=" & nudIDRacuna.Value
                    .ExecuteNonQuery()
                    .CommandText = "DELETE FROM RacuniP WHERE ID=" & nudIDRacuna.Value
                    .ExecuteNonQuery()
                    .CommandText = "DELETE FROM RacuniPorezi WHERE ID=" & nudIDRacuna.Value
                    .ExecuteNonQuery()
                    .CommandText = "DELETE FROM RacuniG WHERE ID=" & nudIDRacuna.Value
                    .ExecuteNonQuery()
                    mTransaction.Commit()
                    mTransaction = Nothing
                    nudIDRacuna.Value = 0
                    If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
                        POSIspis(RačunPoništen())
                        POSIspis(KrajIspisa)
                    End If
                    NovaStavka()
                    Poruka(My.Resources.RAČUN_PONIŠTEN)
                Catch ex As Exception
                    If mTransaction IsNot Nothing Then mTransaction.Rollback()
                    mTransaction = Nothing
                    moj_msgbox(My.Resources.GREŠKA_PRI_PONIŠTENJU_RAČUNA, My.Resources.Poništenje_računa)
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Assigning Nothing to the Decimal Value sets it to 0 before the default instance of the form
    ''' is shown.
    ''' </summary>
    Public Sub R1_ZaZadnjiRačun()
        frmAdresarR1Evidencijski.nudIDRacuna.Value = Nothing
        frmAdresarR1Evidencijski.Show()
    End Sub

    ''' <summary>
    ''' With empty txtEAN, the picker chooses the article, and a result of 0 means nothing was
    ''' chosen. txtEAN stays empty, so the code block below is then skipped. Otherwise the three
    ''' lookups run in order; if all miss, a message is shown and the item is reset.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        txtEAN.Select()

        If Len(txtEAN.Text) = 0 Then
            nudIDArtikla.Value = frmFindPLU.FindPLU(9, 96, 1, "", 3)

            If nudIDArtikla.Value = 0 Then Exit Sub
            nudKolicinaZbirno.Value = 1
            PripremiStavku()
        End If

        If Len(txtEAN.Text) > 0 Then
            If Not NađiArtikl_EAN() Then
                If Not NađiArtikl_EANZbirni() Then
                    If Not NađiArtikl_Vaga() Then
                        Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL0)
                        NovaStavka()
                        Exit Sub
                    End If
                End If
            End If

            PripremiStavku()
        End If

        NovaStavka()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Moves a numeric entry into the quantity box with five decimals in the current culture's
        ' format, then clears the code box for the next scan.
        If IsNumeric(txtEAN.Text) = False Then Exit Sub
        txtKolicina.Text = Format(Convert.ToDecimal(txtEAN.Text), "#,##0.00000")
        txtEAN.Text = Nothing
        txtEAN.Focus()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        txtEAN.Select()

        ČistiPrethodni()
        NovaStavka()
    End Sub

    ''' <summary>
    ''' Runs only on an empty grid and with permission 202: it clears the partner and preview, then
    ''' opens the R1 form.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        txtEAN.Select()

        If dgvKasa.RowCount > 0 Then
            Exit Sub
        ElseIf Not DozvolaOK(202, myID) Then
            Exit Sub
        Else
            BrisiPartnera()
            ČistiPrethodni()
            R1_ZaZadnjiRačun()
            NovaStavka()
        End If
    End Sub

    ''' <summary>
    ''' Requires permission 203. The pending item is saved and reset before the empty-grid check,
    ''' and cancellation needs a Yes; afterwards the customer display is blanked.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If Not DozvolaOK(203, myID) Then
            Exit Sub
        Else
            txtEAN.Select()
            SpremiPrethodni()
            NovaStavka()
            If dgvKasa.RowCount = 0 Then Exit Sub
            If moj_msgbox(My.Resources.ŽELITE_LI_PONIŠTITI_CIJELI_RAČ, My.Resources.Poništenje_računa, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            Else
                BrisiPartnera()
                Call PoništiRačun()
                PosDisp("", "", "", "", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requires permission 204. With a fiscal register enabled and KasaPrebacena False,
    ''' FiskalniPrinter "0" to "3" selects the drawer routine, and other values open nothing.
    ''' Otherwise the ESC drawer command is sent only when OtvaranjeLadiceNakonIspisa is "1".
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If Not DozvolaOK(204, myID) Then
            Exit Sub
        Else
            txtEAN.Select()

            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    Call FiskalniIspisLadica_0()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    Call FiskalniIspisLadica_1()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    Call FiskalniIspisLadica_2()
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    Call FiskalniIspisLadica_3()
                End If
            Else
                If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                    POSIspis(ESC2String(myPrinter.ESCLadica))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Text from the on-screen keyboard is placed in txtEAN, and a non-empty entry is followed by
    ''' CR LF keystrokes sent to the focused box.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        txtEAN.Text = frmTipkovnica.ABC
        txtEAN.Select()
        If txtEAN.Text <> "" Then SendKeys.Send(vbCrLf)
    End Sub

    ''' <summary>
    ''' Each keypad digit button appends its digit to txtEAN and returns focus there, so typing and
    ''' scanning can continue.
    ''' </summary>
    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        txtEAN.Text = txtEAN.Text + "1"
        txtEAN.Focus()
    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        txtEAN.Text = txtEAN.Text + "2"
        txtEAN.Focus()
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        txtEAN.Text = txtEAN.Text + "3"
        txtEAN.Focus()
    End Sub

    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        txtEAN.Text = txtEAN.Text + "4"
        txtEAN.Focus()
    End Sub

    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        txtEAN.Text = txtEAN.Text + "5"
        txtEAN.Focus()
    End Sub

    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        txtEAN.Text = txtEAN.Text + "6"
        txtEAN.Focus()
    End Sub

    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        txtEAN.Text = txtEAN.Text + "7"
        txtEAN.Focus()
    End Sub

    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        txtEAN.Text = txtEAN.Text + "8"
        txtEAN.Focus()
    End Sub


End Class
