' Sends the MT row for a business premises, or a request to close it, through FiscalMT or
' SLO_PoslovniProstor, and handles the form controls around that. SaljiPoslovniProstor loads the
' row, builds a working-hours string and picks a branch from the Drzava registry setting. It
' returns True only when that branch reports success. The close checkbox calls it after three
' confirmations, then writes the closing date and user to the MT row through the form's shared
' connection and transaction. The button handlers fill or clear text boxes.
Imports System.Xml
Imports System.Data.SqlClient
Imports SmartFiskalSLO.Alati

Partial Public Class frmMT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ZatvoriPoslovniProstor picks closing over registering. Each exit clears the working
    ''' indicator with poruka_radim(True) except when Drzava is neither "0" nor "2". In that case no
    ''' branch runs and the function returns its default False with no message.
    ''' </summary>
    Private Function SaljiPoslovniProstor(ByVal mMT As Integer, ByVal DatumPrimjene As Date, Optional ByVal ZatvoriPoslovniProstor As Boolean = False) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()
        ' The indicator opened here is closed with poruka_radim(True, "", "") on every shown
        ' Return path. DoEvents lets the form repaint before the thread blocks for two seconds.
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        Threading.Thread.Sleep(2000)

        Try
            Dim myTable As DataTable = Nothing
            ' The row is read for the MT passed in mMT.
            myTable = SelectResult("Select * from MT where MT=" & CLng(mMT), False, Nothing)
            ' An unknown MT stops the function here, before anything is sent.
            If myTable.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.MJESTO_TROŠKA_NE_POSTOJI_U_TAB & vbCrLf & vbCrLf & My.Resources.UNESITE_MJESTO_TROŠKA, My.Resources.PROVJERA_MT, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Return False
            End If

            Dim RadnoVrijeme As String = ""
            ' Free text in OpisRadnoVrijeme takes priority over the per-day times. If PonOd is
            ' 08:00 and PonDo is 16:00, the Monday part becomes the PON resource followed by
            ' "08:00-16:00". The other six days are appended the same way with their own resource
            ' prefixes.
            If myTable.Rows(0).Item("OpisRadnoVrijeme") <> "" Then
                RadnoVrijeme = myTable.Rows(0).Item("OpisRadnoVrijeme")
            Else
                RadnoVrijeme = My.Resources.PON & Format(myTable.Rows(0).Item("PonOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("PonDo"), "HH:mm")
                RadnoVrijeme += My.Resources._UTO & Format(myTable.Rows(0).Item("UtoOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("UtoDo"), "HH:mm")
                RadnoVrijeme += My.Resources._SRI & Format(myTable.Rows(0).Item("SriOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("SriDo"), "HH:mm")
                RadnoVrijeme += My.Resources._ČET & Format(myTable.Rows(0).Item("CetOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("CetDo"), "HH:mm")
                RadnoVrijeme += My.Resources._PET & Format(myTable.Rows(0).Item("PetOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("PetDo"), "HH:mm")
                RadnoVrijeme += My.Resources._SUB & Format(myTable.Rows(0).Item("SubOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("SubDo"), "HH:mm")
                RadnoVrijeme += My.Resources._NED & Format(myTable.Rows(0).Item("NedOd"), "HH:mm") & "-" & Format(myTable.Rows(0).Item("NedDo"), "HH:mm")
            End If

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then 'RH    
                ' The address fields, the hours string, the date and the close flag are passed
                ' from the row unchanged. Success here is judged only by FiscalMT returning a
                ' document rather than Nothing.
                xmlDoc = FiscalMT(mOIBKorisnika, FiskMTOznaka(myTable.Rows(0).Item("MT")), myTable.Rows(0).Item("Adresa"), myTable.Rows(0).Item("KucniBroj"), myTable.Rows(0).Item("DodatakKucniBroj"), myTable.Rows(0).Item("PTT"), myTable.Rows(0).Item("Grad"), myTable.Rows(0).Item("Opcina"), RadnoVrijeme, DatumPrimjene, myTable.Rows(0).Item("OstaliTipovi"), ZatvoriPoslovniProstor)
                If Not IsNothing(xmlDoc) Then
                    poruka_radim(True, "", "")
                    My.Application.DoEvents()
                    Return True
                Else
                    poruka_radim(True, "", "")
                    My.Application.DoEvents()
                    moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'SLOVENIJA
                ' The argument after the empty string is the negation of ZatvoriPoslovniProstor,
                ' so it is True when registering and False when closing. The reply is read as
                ' semicolon-separated fields.
                Dim oddaj As String = SLO_PoslovniProstor(myConnection.ConnectionString, myTable.Rows(0).Item("MT"), mOIBKorisnika, myCertDEMO, "", IIf(ZatvoriPoslovniProstor = True, False, True), "", DatumPrimjene)
                Dim str() As String = Split(oddaj, ";")
                ' The second field must be exactly "OK", and the third field is shown as the error
                ' text otherwise. For "x;OK" the call succeeds. A reply with fewer fields throws
                ' when indexed, lands in the Catch block and returns False.
                If str(1) = "OK" Then
                    poruka_radim(True, "", "")
                    My.Application.DoEvents()
                    Return True
                Else
                    poruka_radim(True, "", "")
                    My.Application.DoEvents()
                    moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE & vbCrLf & vbCrLf & str(2), My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            End If
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    Private Sub chkOstaliTipovi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOstaliTipovi.CheckedChanged
        ' The same text box serves as a description instead of an address when the premises is of
        ' the other type, so only its label changes.
        If chkOstaliTipovi.Checked Then
            lblAdresa.Text = My.Resources.Opis
        Else
            lblAdresa.Text = My.Resources.Adresa
        End If
    End Sub

    Private Sub chkZatvoriPP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkZatvoriPP.CheckedChanged
        Dim myComm As String = ""
        ' The command joins the form's existing transaction on myConnection. CommandTimeout 0 lets
        ' the update wait without a time limit.
        Dim myCOmmand As New SqlCommand("", myConnection, mTransaction)
        myCOmmand.CommandTimeout = 0
        ' Unchecking the box takes no action. Each refusal below sets Checked back to False, which
        ' raises this handler again, but that second call falls through at this test.
        If chkZatvoriPP.Checked Then 'iskljucim 
            If moj_msgbox(My.Resources.ZATVARANJE_POSLOVNOG_PROSTORA & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.ZATVARANJE_PP, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                If moj_msgbox(My.Resources.ZATVARANJE_POSLOVNOG_PROSTORA & vbCrLf & vbCrLf & My.Resources.UKOLIKO_STE_STVARNO_SIGURNI_PR, My.Resources.ZATVARANJE_PP, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    ' The third gate requires the typed text to equal the literal shown in the
                    ' prompt.
                    If InputBox(My.Resources.UPIŠITE_TEKST_KOJI_SE_NALAZI_U & vbCrLf & My.Resources.PAZITE_NA_MALA_I_VELIKA_SLOVA & vbCrLf & vbCrLf & "( ZatVaRaM )", My.Resources.ZATVARANJE_PP) = "ZatVaRaM" Then
                        ' The update runs only after SaljiPoslovniProstor reports success, with
                        ' the current time as the application date.
                        If SaljiPoslovniProstor(nudID.Value, Date.Now, True) Then
                            myComm = "UPDATE MT SET DatumZatvaranjaPP=@DatumZatvaranjaPP, UserZatvaranjaPP=@UserZatvaranjaPP where MT=@MT"
                            myCOmmand.CommandText = myComm
                            ' The timestamp is passed as a formatted "yyyy-MM-dd HH:mm:ss" string,
                            ' and a Nothing user name is stored as an empty string.
                            myCOmmand.Parameters.AddWithValue("@DatumZatvaranjaPP", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                            myCOmmand.Parameters.AddWithValue("@UserZatvaranjaPP", If(myUserName, ""))
                            myCOmmand.Parameters.AddWithValue("@MT", nudID.Value)
                            myCOmmand.ExecuteNonQuery()
                            moj_msgbox(My.Resources.POSLOVNI_PROSTOR_JE_USPJEŠNO_Z, My.Resources.ZATVARANJE_POSLOVNOG_PROSTORA0, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            ' After a successful close the whole application exits rather than
                            ' returning to the form.
                            Application.Exit()
                        Else
                            chkZatvoriPP.Checked = False
                            Exit Sub
                        End If
                    Else
                        chkZatvoriPP.Checked = False
                        Exit Sub
                    End If
                Else
                    chkZatvoriPP.Checked = False
                    Exit Sub
                End If
            Else
                chkZatvoriPP.Checked = False
                Exit Sub
            End If
        End If
    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        ' This differs from the other keyboard buttons only in the fifth argument, True. Whatever
        ' ABC returns replaces the hours description.
        txtOpisRadnoVrijeme.Text = frmTipkovnica.ABC(False, False, False, False, True, "")
    End Sub

    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        txtOpisRadnoVrijeme.Clear()
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        ' The fiscal label, cadastral municipality, parcel, sub-parcel and mobile-premises boxes
        ' are each filled the same way, by overwriting them with ABC's result.
        txtFiskalnaOznaka.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        txtkatOpcina.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs) Handles Button32.Click
        txtCestica.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click
        txtPodCestica.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        txtPokretna.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

End Class
