' Three actions work on the receipt selected in the dgvGlave grid: printing a copy, reversing
' (storno) it, and issuing a later R1 receipt. Each reads the selected row's ID cell, so a row
' must be selected before any query runs. The copy and R1 actions check the user's permission with
' DozvolaOK and check that the fiscal day is open through DatumZBO, where 2000-01-01 means no open
' day. StornirajRacun does its database writes in one transaction kept in the shared mTransaction
' field and commits before any printing. Printing and fiscal paths are chosen from settings read
' with GetSetting.
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports OposLineDisplay_1_7_Lib
Imports System.Data.SqlClient
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Forms


Partial Public Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    Private Sub btnKopija_Click(sender As System.Object, e As System.EventArgs) Handles btnKopija.Click

        Dim rs As DataTable

        ' NacinRada "0" needs the KopijaFiskR permission, and any other value, including the
        ' default "1", needs KopijaFiskR_O; a refused permission ends the handler.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            If DozvolaOK(Dozvola.KopijaFiskR, myID, True) = False Then Exit Sub
        Else
            If DozvolaOK(Dozvola.KopijaFiskR_O, myID, True) = False Then Exit Sub
        End If

        Dim zbo As Date
        zbo = DateSerial(2000, 1, 1)

        ' DatumZBO's result replaces the preset value, and 2000-01-01 is the value that means no
        ' fiscal day is open.
        zbo = DatumZBO()
        If zbo = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If

        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Return
        Else
            ' Only the first result row is read, so when a receipt has several payment rows, the
            ' first row's Vrsta decides the A4 test below.
            rs = SelectResult("Select MPRGlava.Dostava, MPRGlava.BezPoreza, VrstePlacanja.Vrsta from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.ID = " & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)

            If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                ' With A4 printing on, payment Vrsta 3 still prints the normal receipt; every
                ' other payment type prints on A4 using the MT and BrKase settings.
                If rs.Rows(0)("Vrsta") = 3 Then

                    IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, True, False, True, True, False, "", rs.Rows(0)("Dostava"), rs.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

                Else


                    IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), dgvGlave.SelectedRows(0).Cells("ID").Value, GetSetting(myEXEname, "Param", "BrKase", "0"), True, True)

                End If

            Else

                ' The StolNaRacunu setting becomes the second argument, True when it is "1", which
                ' is also the default.
                IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, True, False, True, True, False, "", rs.Rows(0)("Dostava"), rs.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

            End If


            Exit Sub

        End If


    End Sub

    ''' <summary>
    ''' Reverses the receipt selected in the grid by appending negated copies of its item, tax and
    ''' RacuniN rows, zeroing its payments and marking the header, then prints the result.
    ''' mStornoVezaID is written to the header's StornoVezaID.
    ''' </summary>
    Public Sub StornirajRacun(ByVal mStornoVezaID As Long)


        Dim mNoviBrojStavke As Long
        ' The command is built before the transaction exists, so the assignment after
        ' BeginTransaction is what binds it to this transaction.
        Dim mComm As New SqlCommand("", myConnection, mTransaction)
        Dim rs As DataTable
        Dim mTxt As String = ""
        Dim zbo As Date

        zbo = DatumZBO()


        ' The transaction is kept in the shared field so the Catch block can roll it back.
        mTransaction = myConnection.BeginTransaction


        mComm.Transaction = mTransaction


        Try
            'STORNACIJA JE JEDNAKA KAO ŠTO DA JE SE RAČUN ČISTO PREPISAO POTOM 
            'UMJESTO jedinicaMJere NARAVNO USLA INVERZIJA IZNOSA I KOLIČINA :)


            'računamo koji je broj posljednje stavke, pa radimo novu inverziju 
            mTxt = "SELECT MAX(BrStavke) AS BrojStavke FROM RacuniS WHERE ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
            ' MAX(BrStavke) gives the offset for the negated copies. For example, items 1 to 3
            ' give MAX 3, so the copies become items 4 to 6. A receipt with no items returns NULL,
            ' which is treated as 0.
            rs = SelectResult(mTxt, False, Nothing)
            If IsDBNull(rs.Rows(0)("BrojStavke")) Then
                mNoviBrojStavke = 0
            Else
                mNoviBrojStavke = rs.Rows(0)("BrojStavke")
            End If

            'Prvo RacuniG
            'računamo ".Value" valjda će uvijek biti na ispravnom mjestu vezano za odabrani red u gridu :)
            mTxt = "Update Racunig set Storno=" & Replace(CStr(CDec(dgvGlave.SelectedRows(0).Cells("Iznos").Value)), ",", ".") & " , StornoVezaID = " & mStornoVezaID & " where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)

            ' Storno is set to the grid's Iznos value. Any decimal comma is changed to a point so
            ' the SQL literal parses, for example 12,50 becomes 12.50.
            mComm.CommandText = mTxt
            mComm.ExecuteNonQuery()

            'onda ide RacuniS
            mTxt = "INSERT INTO RacuniS " & _
                   "(ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,Iznos,VrstaCijene,NazivAkcije ) " & _
                   "SELECT ID,BrStavke+" & mNoviBrojStavke & ",IDArtikla,Vrsta,-Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,-Iznos,VrstaCijene,NazivAkcije " & _
                   "from RacuniS WHERE ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
            ' The copied items keep every column except the shifted BrStavke and the negated
            ' Kolicina and Iznos, so each original item and its copy net to zero.
            mComm.CommandText = mTxt
            mComm.ExecuteNonQuery()


            ' Payments are set to zero rather than copied as negatives.
            mTxt = "Update RacuniP set Iznos=0 where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
            mComm.CommandText = mTxt
            mComm.ExecuteNonQuery()

            'onda RacuniPorezi
            mTxt = "INSERT INTO RacuniPorezi(ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) " & _
                   "Select ID,BrStavke+" & mNoviBrojStavke & ",VrstaPoreza,PorezID,-Osnovica,Stopa,-IznosPoreza " & _
                   "From RacuniPorezi WHERE ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
            ' Tax rows use the same BrStavke offset as the items, so each negated tax row matches
            ' its negated item. The rate stays the same, and only the base and the tax amount
            ' change sign.
            mComm.CommandText = mTxt
            mComm.ExecuteNonQuery()

            'i RacuniN
            mTxt = "INSERT INTO RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                   "Select ID,BrStavke+" & mNoviBrojStavke & ",-Kolicina,IDArtikla,IDSastojka,Normativ,NC " & _
                   "From RacuniN WHERE ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value)
            ' RacuniN rows are copied with negated quantity, and the other values are kept as they
            ' were.
            mComm.CommandText = mTxt
            mComm.ExecuteNonQuery()

            ' The commit comes before printing, so a printing error that reaches the Catch finds
            ' mTransaction set to Nothing. The reversal then stays in the database and only the
            ' error message is shown.
            mTransaction.Commit()
            mTransaction = Nothing

            ' Fiscal printing needs both FiskalnaBlagajna "1" and KasaPrebacena False.
            ' FiskalniPrinter values not listed below, such as "4", print nothing.
            If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And (KasaPrebacena = False) Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    Call FiskalniIspisFiskalniRacun_0(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    Call FiskalniIspisFiskalniRacun_1(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    Call FiskalniIspisFiskalniRacun_2(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    Call FiskalniIspisFiskalniRacun_3(dgvGlave.SelectedRows(0).Cells("ID").Value, True, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                    Call FiskalniIspisFiskalniRacun_5(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                    Call FiskalniIspisFiskalniRacun_6(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                    Call FiskalniIspisFiskalniRacun_7(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
                End If
            Else
                'ipak nakon storna uvijek ispiši storno račun na printer koji inače ispisuje račune
                rs = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
                ' Without fiscal printing, the reversed receipt still goes to the normal receipt
                ' printer. It uses different flag arguments from the copy printout.
                IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", rs.Rows(0)("Dostava"), rs.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)

            End If

        Catch ex As Exception
            ' The rollback is needed only when the failure came before the commit, because after
            ' the commit the field is already Nothing.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
            End If
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub '' OVO JE GADNO ALI MORAM NAŽALOST SVE VRATIT ;-)
        End Try

    End Sub

    ''' <summary>
    ''' Handles a later R1 receipt. With fiscal printer 6, this button only fiscalizes a receipt
    ''' that was not yet fiscalized. Otherwise it runs the branch, day, permission and receipt-state
    ''' checks and then hands the work to R1_Provjera.
    ''' </summary>
    Private Sub btnR1_Click(sender As System.Object, e As System.EventArgs) Handles btnR1.Click

        Dim rs, rs2 As DataTable


        ' Printer 6 is handled on its own here and always leaves the handler. The R1 checks below
        ' never run for it.
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6 Then
            If dgvGlave.SelectedRows.Count = 0 Then
                Poruka("ODABERITE RAČUN !")
                Exit Sub
            End If

            rs2 = SelectResult("select MOL_brojTransakcije from MprGlava where id=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
            If rs2.Rows.Count > 0 Then
                ' A MOL_brojTransakcije of 0 means no transaction number is stored yet, so the
                ' receipt is fiscalized and the grid is reloaded through Prikaz.
                If rs2.Rows(0)("MOL_brojTransakcije") = 0 Then
                    ' poruka_radim is called with False before the fiscal call and True after it,
                    ' wrapping the work.
                    poruka_radim(False, "", "")

                    FiskalniIspisFiskalniRacun_6(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
                    Call Prikaz()
                    poruka_radim(True, "", "")
                    Exit Sub
                End If
            End If

            ' This message is also shown when the header query returns no row.
            moj_msgbox("Račun je već fiskaliziran !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        'dal se smije izvesti radnja ako POSLOVNICA ODAVNO ZATVORENA
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            ' The check uses the MT setting, whose default here is "1", unlike the "0" default
            ' used in the copy handler.
            moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim zbo As Date
        zbo = DateSerial(2000, 1, 1)

        zbo = DatumZBO()
        If zbo = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' A myID of 99999999 ends the handler with no message.
        If myID = 99999999 Then
            Exit Sub
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            ' As in the copy handler, NacinRada "0" selects the FiskR_U permission and any other
            ' value selects FiskR_U_O.
            If DozvolaOK(Dozvola.FiskR_U, myID, True) = False Then Exit Sub
        Else
            If DozvolaOK(Dozvola.FiskR_U_O, myID, True) = False Then Exit Sub
        End If

        'dal je račun odabran
        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If

        'ovako se dolazi da li je račun već stornirani
        rs = Nothing
        rs = SelectResult("Select Storno,PrepaidStatus from MPRGlava where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)

        ' A prepaid receipt is refused before the storno check, so when both are set, only the
        ' prepaid message is shown.
        If rs.Rows(0)("PrepaidStatus") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_NAPLAĆEN_PRE & vbCrLf & vbCrLf & My.Resources.RAČUN_NE_MOŽETE_MIJENJATI, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If rs.Rows(0)("Storno") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_STORNIRAN, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Only a Yes answer continues to R1_Provjera.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.NAKNADNI_R1_RAČUN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If

        R1_Provjera()

    End Sub
End Class
