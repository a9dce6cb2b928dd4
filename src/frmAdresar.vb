' Windows Forms screen for keeping the Adresar table of business partners, with a searchable name
' list on the left and an edit form for one partner. Picking a row in dgAdresar loads that partner
' through Prikazi, btnNoviUnos clears the form through Prazni, and btnSpremi writes the form back.
' When a central connection is configured, the save first registers the record with a remote WCF
' service and reuses the ID and gg_uid it returns locally. nudID is the shared state for all of
' this: zero means the form holds a new partner, and any other value is the ID of the row being
' edited.
Imports System.Data.SqlClient
Imports System.ServiceModel

Public Class frmAdresar

    ''' <summary>
    ''' Closes the screen and reopens one of two menu forms, chosen by the NacinRada registry
    ''' setting. A missing setting reads as "1", so frmOstaleFunkcije is shown unless the value is
    ''' exactly "0".
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmMaticniPodaciTRG.Show()
        Else
            frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the form in up to three stages. An optional call to the central service supplies the
    ''' ID and gg_uid. A local INSERT or UPDATE then runs inside a transaction. Finally the grid is
    ''' reloaded and the saved row is reselected. nudID chooses between insert and edit, and after
    ''' an insert it receives the new ID.
    ''' </summary>
    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        Call poruka_radim(False, "", "")
        Dim id_tvrtke As String
        Dim sql As String
        Dim cmd As SqlClient.SqlCommand
        Dim dt As DataTable
        Dim vr_ob As Integer
        ' Different permission codes guard creating and editing. A False answer from DozvolaOK
        ' ends the save before anything is written.
        If nudID.Value = 0 Then
            If DozvolaOK(17, myID, True) = False Then Exit Sub
        Else
            If DozvolaOK(18, myID, True) = False Then Exit Sub
        End If
        ' VB string comparison treats Nothing and "" as equal, so these checks also catch an empty
        ' box. MB is optional and only normalised to "", while PB and the name are required.
        If txtMB.Text = Nothing Then txtMB.Text = ""
        If txtPB.Text = Nothing Then
            Call Poruka(My.Resources.UPIŠITE_OIB_TVRTKE)
            txtPB.Select(0, Len(txtPB.Text))
            txtPB.Focus()
            Exit Sub
        End If

        If txtNaziv.Text = Nothing Then
            Call Poruka(My.Resources.UPIŠITE_NAZIV_TVRTKE)
            txtNaziv.Select(0, Len(txtNaziv.Text))
            txtNaziv.Focus()
            Exit Sub
        End If

        sql = ""
        dt = New DataTable
        ' The command is built here so the optional Orderman update can use it. It gets its real
        ' transaction only after the service call, once mTransaction is opened below.
        cmd = New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        ' Runs on its own before the save transaction starts. A later rollback therefore does not
        ' undo this update.
        If chkKupac.Checked Then
            sql = "UPDATE Orderman SET PotrebanInit=1"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End If
        id_tvrtke = ""

        Dim id_uid As Guid
        id_uid = Nothing

        Dim vraceniPodaci As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa() = Nothing
        Dim postavke_dt As DataTable

        ' Looks for a central connection: a udaljeneKonekcije row flagged Centrala whose iddb is
        ' not the local one listed in config. With no such row the service block is skipped,
        ' vraceniPodaci stays Nothing, and the record is saved with a locally generated ID.
        postavke_dt = SelectResult("select baza,lozinka password from udaljeneKonekcije where Centrala=1 and iddb not in (select iddb from config)", False, Nothing)
        If postavke_dt.Rows.Count > 0 Then
            ' Builds the service client by hand. It uses message-level security with a user name
            ' and password: the user name comes from mOIBKorisnika and the password from the
            ' connection row. The service certificate is checked by chain trust, and the operation
            ' timeout is 15 minutes.
            Dim bnd As WSHttpBinding
            Dim epa As EndpointAddress
            Dim smartweb As SmartPOS.srv_maticni_podaci.SmartServisWebClient
            bnd = New WSHttpBinding()
            epa = New EndpointAddress(New Uri("http://server00.example:12309/SmartServisWeb.svc/SmartServisWeb"), EndpointIdentity.CreateDnsIdentity("BDC"))
            smartweb = New SmartPOS.srv_maticni_podaci.SmartServisWebClient(bnd, epa)

            bnd.Security.Mode = SecurityMode.Message
            ' Both size limits are raised to Int32.MaxValue (2147483647), so large replies are not
            ' cut off by the default quotas.
            bnd.MaxReceivedMessageSize = 2147483647
            bnd.ReaderQuotas.MaxStringContentLength = Int32.MaxValue

            bnd.Security.Message.ClientCredentialType = MessageCredentialType.UserName

            smartweb.ClientCredentials.UserName.UserName = mOIBKorisnika
            smartweb.ClientCredentials.UserName.Password = postavke_dt.Rows(0).Item("password")

            smartweb.ClientCredentials.ServiceCertificate.Authentication.CertificateValidationMode = ServiceModel.Security.X509CertificateValidationMode.ChainTrust

            smartweb.InnerChannel.OperationTimeout = New System.TimeSpan(0, 15, 0)

            Try
            ' When editing, the local row's gg_uid is read first and sent as the first parameter,
            ' so the service can match the existing central record. This assumes the local row
            ' with this ID still exists; otherwise Rows(0) throws.
            If nudID.Value <> 0 Then
                Dim dt_1 As DataTable
                dt_1 = SelectResult("Select gg_uid from Adresar where id=" & nudID.Value, False, Nothing)
                id_uid = dt_1.Rows(0).Item("gg_uid")
            End If

            ' A new partner sends only pb, nazivtvrtke, adresa, ptt, grad and drzava. The second
            ' array names the columns wanted back, id and gg_uid, which are read by position
            ' further down as items 0 and 1.
            If nudID.Value = 0 Then
                vraceniPodaci = smartweb.DodajZapis(postavke_dt.Rows(0).Item("baza"), New SmartPOS.srv_maticni_podaci.ZapisDodavanjaZapisa With {.NazivTablice = "Adresar", .Podaci = New SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa() _
                                               {New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "pb", .Vrijednost = txtPB.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "nazivtvrtke", .Vrijednost = txtNaziv.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "adresa", .Vrijednost = txtAdresa.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "ptt", .Vrijednost = txtPTT.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "grad", .Vrijednost = txtGrad.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "drzava", .Vrijednost = txtDržava.Text}
                                               }}, {New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "id"}, New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "gg_uid"}})
            Else

                ' The edit call is the same DodajZapis operation with the same six fields,
                ' preceded by the stored gg_uid.
                vraceniPodaci = smartweb.DodajZapis(postavke_dt.Rows(0).Item("baza"), New SmartPOS.srv_maticni_podaci.ZapisDodavanjaZapisa With {.NazivTablice = "Adresar", .Podaci = New SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa() _
                                              {New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "gg_uid", .Vrijednost = id_uid},
                                              New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "pb", .Vrijednost = txtPB.Text},
                                              New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "nazivtvrtke", .Vrijednost = txtNaziv.Text},
                                              New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "adresa", .Vrijednost = txtAdresa.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "ptt", .Vrijednost = txtPTT.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "grad", .Vrijednost = txtGrad.Text},
                                               New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "drzava", .Vrijednost = txtDržava.Text}
                                              }}, {New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "id"}, New srv_maticni_podaci.ParametarDodavanjaZapisa With {.Naziv = "gg_uid"}})
            End If
            Finally
                ' A faulted channel cannot be closed cleanly, so it is aborted instead. This runs
                ' whether the call succeeded or threw. A service exception still leaves the
                ' handler, and no local write happens.
                If smartweb.State = CommunicationState.Faulted Then smartweb.Abort() Else smartweb.Close()
            End Try
        End If
        ' An empty reply counts as an unreachable central database. The exception is raised
        ' outside any Try in this handler, before the local transaction exists. Otherwise the
        ' returned id and gg_uid replace the local values and decide which INSERT form is used
        ' below.
        If Not IsNothing(vraceniPodaci) Then
            If vraceniPodaci.Length = 0 Then
                Throw New Exception("Nedostupna centralna baza !!!")
            End If
            id_tvrtke = vraceniPodaci(0).Vrijednost.ToString
            id_uid = vraceniPodaci(1).Vrijednost
        End If

        ' Only the local Adresar write runs inside this ReadCommitted transaction. It is committed
        ' after the INSERT or UPDATE, or rolled back in the Catch below.
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        cmd.Transaction = mTransaction

        Try
            ' Maps the tax-payer radio buttons to the stored VrstaObveznika code. If none is
            ' checked, vr_ob keeps its default of 0, the same as rbNijePDV. Prikazi reverses this
            ' mapping.
            If rbNijePDV.Checked Then
                vr_ob = 0
            ElseIf rbR1.Checked Then
                vr_ob = 1
            ElseIf rbR2.Checked Then
                vr_ob = 2
            ElseIf rbInozemniPartner.Checked Then
                vr_ob = 9
            End If
            If nudID.Value = 0 Then
                ' With no central ID, SQL Server assigns the identity. The trailing SELECT with
                ' SCOPE_IDENTITY returns the new ID to ExecuteScalar in the same batch. Text
                ' values have single quotes doubled, so O'Hara is written as 'O''Hara'. The PTT
                ' box is stored in both PTT and PTT2.
                If id_tvrtke = "" Then
                    sql = "INSERT INTO Adresar (MB, PB, NazivTvrtke, Adresa, PTT, Grad, Drzava, " &
     "KontaktOsoba, Tel1, Tel2, Tel3, Fax, Email, URL, Ziro1, Ziro2, " &
     "Rabat, Odgoda, Kupac, Dobavljac, VrstaObveznika, UserOrg, " &
     "DatumOrg, IDPartneraVanjski, Aktivan, RazlogNeaktivnosti,IDPartneraVanjski2,PTT2,id_drzave" &
     ") VALUES ('" & Replace(txtMB.Text, "'", "''") & "','" & Replace(txtPB.Text, "'", "''") &
     "','" & Replace(txtNaziv.Text, "'", "''") & "','" & Replace(txtAdresa.Text, "'", "''") &
     "','" & Replace(txtPTT.Text, "'", "''") & "','" & Replace(txtGrad.Text, "'", "''") &
     "','" & Replace(txtDržava.Text, "'", "''") & "','" & Replace(txtKontakt.Text, "'", "''") &
     "','" & Replace(txtTel1.Text, "'", "''") & "','" & Replace(txtTel2.Text, "'", "''") &
     "','" & Replace(txtTel3.Text, "'", "''") & "','" & Replace(txtFax.Text, "'", "''") &
     "','" & Replace(txtEmail.Text, "'", "''") & "','" & Replace(txtURL.Text, "'", "''") &
     "','" & Replace(txtZiro1.Text, "'", "''") & "','" & Replace(txtZiro2.Text, "'", "''") &
     "'," & Replace(nudRabat.Value, ",", ".") & "," & nudOdgoda.Value & "," &
     IIf(chkKupac.Checked, 1, 0) & "," & IIf(chkDobavljac.Checked, 1, 0) & "," & vr_ob &
     ",'" & Replace(My.User.Name, "'", "''") & "'" & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & nudVanjskiID.Value & "," & IIf(rbAktivanDA.Checked, 1, 0) & ",'" & Replace(txtRazlogNeaktivnosti.Text, "'", "''") & "','" & Replace(txtVanjskiID2.Text, "'", "''") &
     "','" & Replace(txtPTT.Text, "'", "''") & "'," & nudIDDrzave.Value & "); " &
     "SELECT ID FROM Adresar WHERE (ID = SCOPE_IDENTITY())"
                Else
                    ' With a central ID, IDENTITY_INSERT is switched on for this batch so the row
                    ' keeps the same ID and gg_uid as the central record. It is switched off again
                    ' before the closing SELECT.
                    sql = "SET IDENTITY_INSERT Adresar ON ; INSERT INTO Adresar (ID, MB, PB, NazivTvrtke, Adresa, PTT, Grad, Drzava, " &
     "KontaktOsoba, Tel1, Tel2, Tel3, Fax, Email, URL, Ziro1, Ziro2, " &
     "Rabat, Odgoda, Kupac, Dobavljac, VrstaObveznika, UserOrg, " &
     "DatumOrg, IDPartneraVanjski, Aktivan, RazlogNeaktivnosti,IDPartneraVanjski2,PTT2,id_drzave,gg_uid" &
     ") VALUES ('" & id_tvrtke.Trim & "','" & Replace(txtMB.Text, "'", "''") & "','" & Replace(txtPB.Text, "'", "''") &
     "','" & Replace(txtNaziv.Text, "'", "''") & "','" & Replace(txtAdresa.Text, "'", "''") &
     "','" & Replace(txtPTT.Text, "'", "''") & "','" & Replace(txtGrad.Text, "'", "''") &
     "','" & Replace(txtDržava.Text, "'", "''") & "','" & Replace(txtKontakt.Text, "'", "''") &
     "','" & Replace(txtTel1.Text, "'", "''") & "','" & Replace(txtTel2.Text, "'", "''") &
     "','" & Replace(txtTel3.Text, "'", "''") & "','" & Replace(txtFax.Text, "'", "''") &
     "','" & Replace(txtEmail.Text, "'", "''") & "','" & Replace(txtURL.Text, "'", "''") &
     "','" & Replace(txtZiro1.Text, "'", "''") & "','" & Replace(txtZiro2.Text, "'", "''") &
     "'," & Replace(nudRabat.Value, ",", ".") & "," & nudOdgoda.Value & "," &
     IIf(chkKupac.Checked, 1, 0) & "," & IIf(chkDobavljac.Checked, 1, 0) & "," & vr_ob &
     ",'" & Replace(My.User.Name, "'", "''") & "'" & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & nudVanjskiID.Value & "," & IIf(rbAktivanDA.Checked, 1, 0) & ",'" & Replace(txtRazlogNeaktivnosti.Text, "'", "''") & "','" & Replace(txtVanjskiID2.Text, "'", "''") &
     "','" & Replace(txtPTT.Text, "'", "''") & "'," & nudIDDrzave.Value & ",'" & id_uid.ToString & "'); " & "SET IDENTITY_INSERT Adresar OFF ;" &
     "select id from Adresar where (ID=SCOPE_IDENTITY())"
                End If
                cmd.CommandText = sql
                ' Storing the returned ID in nudID turns the form into edit mode for this partner,
                ' so a second click on Save updates the row instead of inserting a duplicate.
                nudID.Value = cmd.ExecuteScalar
                cmd = Nothing
            Else
                ' Rewrites every column from the form for the row whose ID is in nudID. The
                ' quoting, Rabat and date rules match the INSERT.
                sql = "Update Adresar SET MB = '" & Replace(txtMB.Text, "'", "''") &
"', PB = '" & Replace(txtPB.Text, "'", "''") &
"', NazivTvrtke = '" & Replace(txtNaziv.Text, "'", "''") &
"', " &
"Adresa = '" & Replace(txtAdresa.Text, "'", "''") &
"', PTT = '" & Replace(txtPTT.Text, "'", "''") &
"', Grad = '" & Replace(txtGrad.Text, "'", "''") &
"', " &
"Drzava = '" & Replace(txtDržava.Text, "'", "''") &
"', KontaktOsoba = '" & Replace(txtKontakt.Text, "'", "''") &
"', Tel1 = '" & Replace(txtTel1.Text, "'", "''") &
"', " &
"Tel2 = '" & Replace(txtTel2.Text, "'", "''") &
"', Tel3 = '" & Replace(txtTel3.Text, "'", "''") &
"', Fax = '" & Replace(txtFax.Text, "'", "''") &
"', Email = '" & Replace(txtEmail.Text, "'", "''") &
"', " &
"URL = '" & Replace(txtURL.Text, "'", "''") &
"', Ziro1 = '" & Replace(txtZiro1.Text, "'", "''") &
"', Ziro2 = '" & Replace(txtZiro2.Text, "'", "''") &
"', Rabat = " & Replace(nudRabat.Value, ",", ".") &
", " &
"Odgoda = " & nudOdgoda.Value &
", Kupac = " & IIf(chkKupac.Checked, 1, 0) &
", Dobavljac = " & IIf(chkDobavljac.Checked, 1, 0) &
", VrstaObveznika = " & vr_ob &
", UserLast = '" & Replace(My.User.Name, "'", "''") & "', DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', IDPartneraVanjski = " & nudVanjskiID.Value &
", Aktivan =" & IIf(rbAktivanDA.Checked, 1, 0) &
", RazlogNeaktivnosti ='" & Replace(txtRazlogNeaktivnosti.Text, "'", "''") &
"', IDPartneraVanjski2 ='" & Replace(txtVanjskiID2.Text, "'", "''") &
"', PTT2='" & Replace(txtPTT.Text, "'", "''") &
"', id_drzave=" & nudIDDrzave.Value &
" WHERE ID = " & nudID.Value
                cmd.CommandText = sql 'update
                cmd.ExecuteNonQuery()
                cmd = Nothing
            End If


            ' After the commit mTransaction is cleared, which leaves later commands on this
            ' connection without a transaction.
            mTransaction.Commit()
            mTransaction = Nothing
            dt = Nothing
            lblID.Text = nudID.Value
            ' The full list is reloaded, then searched for the saved ID, so the row is shown even
            ' if a search filter was active before.
            Call UcitajAdresar()
            Try
                ' The grid value is compared with lblID's text under VB's loose comparison. When
                ' it matches, the row is selected and scrolled to sit three rows below the top
                ' where possible. For example, row 10 gives first visible row 7, and row 2 gives
                ' 0. Any error in this step is ignored, because the data is already saved.
                If dgAdresar.RowCount > 0 And IsNumeric(lblID.Text) Then
                    Dim i As Integer
                    For i = 0 To dgAdresar.RowCount - 1
                        If dgAdresar.Rows(i).Cells("ID").Value = lblID.Text Then
                            dgAdresar.ClearSelection()
                            dgAdresar.Rows(i).Selected = True
                            If i >= 3 Then
                                dgAdresar.FirstDisplayedScrollingRowIndex = i - 3
                            Else
                                dgAdresar.FirstDisplayedScrollingRowIndex = 0
                            End If
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
            Call poruka_radim(True, "", "")
            Call Poruka(My.Resources.PODACI_SPREMLJENI)
            ' DoEvents lets pending window messages, such as repainting the confirmation, run
            ' before the form blocks for two seconds. Focus then moves to the New Entry button.
            My.Application.DoEvents()
            Threading.Thread.Sleep(2000)
            btnNoviUnos.Focus()
        Catch ex As Exception
            ' Undoes the local INSERT or UPDATE. A record already created through the service is
            ' not removed here. The error text from the database is added to the message.
            mTransaction.Rollback()
            mTransaction = Nothing
            Call moj_msgbox(My.Resources.GREŠKA_PROVJERITE_PODATKE & vbNewLine & ex.Message, My.Resources.Spremanje_adresara, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub frmAdresar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = 116 Then 'F5
            txtPretraga.Select(0, Len(txtPretraga.Text))
            txtPretraga.Focus()
        ElseIf e.KeyCode = 119 Then 'F8
            Call UcitajAdresar()
        End If
    End Sub

    ''' <summary>
    ''' In NacinRada mode "0" the form switches to a steel-blue theme. Only top-level labels,
    ''' buttons and check boxes, and the direct children of group boxes, get the dark text colour.
    ''' Deeper nesting is not reached. The list is loaded in every mode.
    ''' </summary>
    Private Sub frmAdresar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each c In Me.Controls
                If TypeOf (c) Is Label Or TypeOf (c) Is Button Or TypeOf (c) Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                ElseIf TypeOf (c) Is GroupBox Then
                    For Each c1 In c.controls
                        c1.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
            dgAdresar.BackgroundColor = Color.LightSteelBlue
            btnBriši.BackColor = Color.LightSteelBlue
            btnNoviUnos.BackColor = Color.LightSteelBlue
            btnOdustani.BackColor = Color.LightSteelBlue
            btnSpremi.BackColor = Color.LightSteelBlue
            btnSviArtikli.BackColor = Color.LightSteelBlue
            GroupBox1.BackColor = Color.LightSteelBlue
            GroupBox2.BackColor = Color.LightSteelBlue
            GroupBox3.BackColor = Color.LightSteelBlue
            GroupBox6.BackColor = Color.LightSteelBlue
        End If

        Call UcitajAdresar()
    End Sub

    ''' <summary>
    ''' Filters the list on every keystroke by name prefix. Typed quotes are doubled. Characters
    ''' such as % and _ keep their LIKE meaning, so "A_" matches any two-character start that begins
    ''' with A. The hidden first column is ID, so the column layout depends on the order of the
    ''' SELECT list.
    ''' </summary>
    Private Sub txtPretraga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretraga.TextChanged
        dgAdresar.DataSource = SelectResult("Select ID,NazivTvrtke from Adresar where NazivTvrtke like '" & Replace(txtPretraga.Text, "'", "''") & "%' order by NazivTvrtke", False, Nothing)
        dgAdresar.Columns(0).Visible = False
        dgAdresar.Columns(1).Width = 260
    End Sub

    ''' <summary>
    ''' Loads one Adresar row into the form. Prazni runs first, so an unknown ID leaves a blank form
    ''' with nudID at 0. Most text columns are joined to "" so a NULL shows as empty text. PTT falls
    ''' back to 0, and Rabat and Odgoda fall back to 0. MB, PB, Kupac, Dobavljac, Aktivan,
    ''' RazlogNeaktivnosti, IDPartneraVanjski2 and id_drzave are assigned directly. If one of these
    ''' throws, the error message is shown and the fields filled so far stay on screen.
    ''' </summary>
    Sub Prikazi(ByVal ID As Long)
        Call Prazni()
        Dim dt As DataTable
        Try
            dt = SelectResult("Select * from Adresar where ID=" & ID, False, Nothing)
            If dt.Rows.Count = 0 Then
                dt = Nothing
                Exit Sub
            Else
                nudID.Value = dt.Rows(0)("ID")
                txtMB.Text = dt.Rows(0)("MB")
                txtPB.Text = dt.Rows(0)("PB")
                txtNaziv.Text = "" & dt.Rows(0)("NazivTvrtke")
                txtAdresa.Text = "" & dt.Rows(0)("Adresa")
                txtPTT.Text = IIf(IsDBNull(dt.Rows(0)("PTT")), 0, dt.Rows(0)("PTT"))
                txtGrad.Text = "" & dt.Rows(0)("Grad")
                txtDržava.Text = "" & dt.Rows(0)("Drzava")
                txtKontakt.Text = "" & dt.Rows(0)("KontaktOsoba")
                txtTel1.Text = "" & dt.Rows(0)("Tel1")
                txtTel2.Text = "" & dt.Rows(0)("Tel2")
                txtTel3.Text = "" & dt.Rows(0)("Tel3")
                txtFax.Text = "" & dt.Rows(0)("Fax")
                txtEmail.Text = "" & dt.Rows(0)("Email")
                txtURL.Text = "" & dt.Rows(0)("URL")
                txtZiro1.Text = "" & dt.Rows(0)("Ziro1")
                txtZiro2.Text = "" & dt.Rows(0)("Ziro2")
                nudRabat.Value = IIf(IsDBNull(dt.Rows(0)("Rabat")), 0, dt.Rows(0)("Rabat"))
                nudOdgoda.Value = IIf(IsDBNull(dt.Rows(0)("Odgoda")), 0, dt.Rows(0)("Odgoda"))
                chkKupac.Checked = dt.Rows(0)("Kupac")
                chkDobavljac.Checked = dt.Rows(0)("Dobavljac")
                ' Reverses the save mapping: NULL and 1 select R1, 2 selects R2, 9 selects the
                ' foreign-partner option, and any other value selects "not a VAT payer".
                If IsDBNull(dt.Rows(0)("VrstaObveznika")) Then
                    rbR1.Checked = True
                Else
                    If dt.Rows(0)("VrstaObveznika") = 1 Then
                        rbR1.Checked = True
                    ElseIf dt.Rows(0)("VrstaObveznika") = 2 Then
                        rbR2.Checked = True
                    ElseIf dt.Rows(0)("VrstaObveznika") = 9 Then
                        rbInozemniPartner.Checked = True
                    Else
                        rbNijePDV.Checked = True
                    End If
                End If
                ' Prefixing "0" turns NULL into "0", which converts to 0. A value such as 45
                ' becomes "045", which converts back to 45.
                nudVanjskiID.Value = 0 & dt.Rows(0)("IDPartneraVanjski")
                ' Setting both buttons runs the rbAktivan handlers. These show the matching
                ' picture, and choosing active also clears and disables the reason box. The reason
                ' is then filled from the row on the next line.
                If dt.Rows(0)("Aktivan") = True Then
                    rbAktivanDA.Checked = True
                    rbAktivanNE.Checked = False
                Else
                    rbAktivanDA.Checked = False
                    rbAktivanNE.Checked = True
                End If
                txtRazlogNeaktivnosti.Text = dt.Rows(0)("RazlogNeaktivnosti")
                txtVanjskiID2.Text = dt.Rows(0)("IDPartneraVanjski2")
                nudIDDrzave.Value = dt.Rows(0)("id_drzave")
            End If
        Catch ex As Exception
            Call Poruka(My.Resources.GREŠKA_PRI_PRIKAZU)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form to a new, unsaved partner. nudID = 0 is what btnSpremi reads as "insert".
    ''' The defaults are supplier checked, customer unchecked and tax type R1. The Aktivan buttons
    ''' and the inactivity reason are left as they were.
    ''' </summary>
    Sub Prazni()
        nudID.Value = 0
        txtMB.Text = Nothing
        txtPB.Text = Nothing
        txtNaziv.Text = Nothing
        txtAdresa.Text = Nothing
        txtPTT.Clear()
        txtGrad.Text = Nothing
        txtDržava.Text = Nothing
        txtKontakt.Text = Nothing
        txtTel1.Text = Nothing
        txtTel2.Text = Nothing
        txtTel3.Text = Nothing
        txtFax.Text = Nothing
        txtEmail.Text = Nothing
        txtURL.Text = Nothing
        txtZiro1.Text = Nothing
        txtZiro2.Text = Nothing
        nudRabat.Value = 0
        nudOdgoda.Value = 0
        chkKupac.Checked = False
        chkDobavljac.Checked = True
        rbR1.Checked = True
        nudVanjskiID.Value = 0
        txtVanjskiID2.Text = Nothing
        nudIDDrzave.Value = 0
    End Sub

    Private Sub dgAdresar_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAdresar.CellContentClick


    End Sub

    ''' <summary>
    ''' Shows the clicked partner. With no selected row, SelectedRows(0) throws, and that error is
    ''' ignored.
    ''' </summary>
    Private Sub dgAdresar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgAdresar.Click
        Try
            Call Prikazi(dgAdresar.SelectedRows(0).Cells("ID").Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Public, so other forms can start a new entry. lblID is cleared along with the fields, and
    ''' the cursor goes to MB.
    ''' </summary>
    Public Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        lblID.Text = ""
        Call Prazni()
        txtMB.Select(0, Len(txtMB.Text))
        txtMB.Focus()
    End Sub


    ''' <summary>
    ''' The text boxes share a pattern. Gaining focus turns the box pale yellow and selects its
    ''' text, so typing replaces it. Losing focus turns it white again.
    ''' </summary>
    Private Sub txtNaziv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.GotFocus
        txtNaziv.BackColor = Color.FromArgb(255, 255, 192)
        txtNaziv.Select(0, Len(txtNaziv.Text))
        txtNaziv.Focus()
    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        ' Enter is turned into Tab, so Enter moves to the next control in tab order. Many fields
        ' below repeat this.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    ''' <summary>
    ''' The name is required. Leaving it empty shows a warning and puts focus back, so the box stays
    ''' yellow until a name is typed.
    ''' </summary>
    Private Sub txtNaziv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.LostFocus
        If Len(txtNaziv.Text) = 0 Then
            Call Poruka(My.Resources.UPIŠITE_NAZIV_TVRTKE)
            txtNaziv.Select(0, Len(txtNaziv.Text))
            txtNaziv.Focus()
        Else
            txtNaziv.BackColor = Color.White
        End If
    End Sub

    Private Sub txtNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged

    End Sub

    Private Sub txtAdresa_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdresa.GotFocus
        txtAdresa.BackColor = Color.FromArgb(255, 255, 192)
        txtAdresa.Select(0, Len(txtAdresa.Text))
        txtAdresa.Focus()
    End Sub

    Private Sub txtAdresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdresa.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtAdresa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdresa.LostFocus
        txtAdresa.BackColor = Color.White
    End Sub

    Private Sub txtGrad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrad.GotFocus
        txtGrad.BackColor = Color.FromArgb(255, 255, 192)
        txtGrad.Select(0, Len(txtGrad.Text))
        txtGrad.Focus()
    End Sub

    Private Sub txtGrad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrad.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtGrad_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrad.LostFocus
        txtGrad.BackColor = Color.White
    End Sub

    Private Sub txtGrad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrad.TextChanged

    End Sub

    Private Sub txtDržava_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDržava.GotFocus
        txtDržava.BackColor = Color.FromArgb(255, 255, 192)
        txtDržava.Select(0, Len(txtDržava.Text))
        txtDržava.Focus()
    End Sub

    Private Sub txtDržava_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDržava.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtDržava_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDržava.LostFocus
        txtDržava.BackColor = Color.White
    End Sub

    Private Sub txtDržava_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDržava.TextChanged

    End Sub

    Private Sub txtKontakt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKontakt.GotFocus
        txtKontakt.BackColor = Color.FromArgb(255, 255, 192)
        txtKontakt.Select(0, Len(txtKontakt.Text))
        txtKontakt.Focus()
    End Sub

    Private Sub txtKontakt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKontakt.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtKontakt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKontakt.LostFocus
        txtKontakt.BackColor = Color.White
    End Sub

    Private Sub txtKontakt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKontakt.TextChanged

    End Sub

    Private Sub txtTel1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel1.GotFocus
        txtTel1.BackColor = Color.FromArgb(255, 255, 192)
        txtTel1.Select(0, Len(txtTel1.Text))
        txtTel1.Focus()
    End Sub

    Private Sub txtTel1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel1.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtTel1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel1.LostFocus
        txtTel1.BackColor = Color.White
    End Sub

    Private Sub txtTel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel1.TextChanged

    End Sub

    Private Sub txtTel2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel2.GotFocus
        txtTel2.BackColor = Color.FromArgb(255, 255, 192)
        txtTel2.Select(0, Len(txtTel2.Text))
        txtTel2.Focus()
    End Sub

    Private Sub txtTel2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel2.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtTel2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel2.LostFocus
        txtTel2.BackColor = Color.White
    End Sub

    Private Sub txtTel2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel2.TextChanged

    End Sub

    Private Sub txtTel3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel3.GotFocus
        txtTel3.BackColor = Color.FromArgb(255, 255, 192)
        txtTel3.Select(0, Len(txtTel3.Text))
        txtTel3.Focus()
    End Sub

    Private Sub txtTel3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel3.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtTel3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTel3.LostFocus
        txtTel3.BackColor = Color.White
    End Sub

    Private Sub txtTel3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel3.TextChanged

    End Sub

    Private Sub txtFax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.GotFocus
        txtFax.BackColor = Color.FromArgb(255, 255, 192)
        txtFax.Select(0, Len(txtFax.Text))
        txtFax.Focus()
    End Sub

    Private Sub txtFax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtFax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.LostFocus
        txtFax.BackColor = Color.White
    End Sub

    Private Sub txtFax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFax.TextChanged

    End Sub

    Private Sub txtEmail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.GotFocus
        txtEmail.BackColor = Color.FromArgb(255, 255, 192)
        txtEmail.Select(0, Len(txtEmail.Text))
        txtEmail.Focus()
    End Sub

    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtEmail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.LostFocus
        txtEmail.BackColor = Color.White
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub

    Private Sub txtURL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURL.GotFocus
        txtURL.BackColor = Color.FromArgb(255, 255, 192)
        txtURL.Select(0, Len(txtURL.Text))
        txtURL.Focus()
    End Sub

    Private Sub txtURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtURL.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtURL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURL.LostFocus
        txtURL.BackColor = Color.White
    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged

    End Sub

    Private Sub txtZiro1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZiro1.GotFocus
        txtZiro1.BackColor = Color.FromArgb(255, 255, 192)
        txtZiro1.Select(0, Len(txtZiro1.Text))
        txtZiro1.Focus()
    End Sub

    Private Sub txtZiro1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZiro1.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtZiro1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZiro1.LostFocus
        txtZiro1.BackColor = Color.White
    End Sub

    Private Sub txtZiro1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZiro1.TextChanged

    End Sub

    Private Sub txtZiro2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZiro2.GotFocus
        txtZiro2.BackColor = Color.FromArgb(255, 255, 192)
        txtZiro2.Select(0, Len(txtZiro2.Text))
        txtZiro2.Focus()
    End Sub

    Private Sub txtZiro2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZiro2.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtZiro2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZiro2.LostFocus
        txtZiro2.BackColor = Color.White
    End Sub

    Private Sub txtZiro2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZiro2.TextChanged

    End Sub

    ''' <summary>
    ''' On a NumericUpDown, Select(0, length) highlights its whole displayed text, just as on the
    ''' text boxes.
    ''' </summary>
    Private Sub nudRabat_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRabat.GotFocus
        nudRabat.BackColor = Color.FromArgb(255, 255, 192)
        nudRabat.Select(0, Len(nudRabat.Text))
    End Sub

    Private Sub nudRabat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudRabat.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudRabat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRabat.LostFocus
        nudRabat.BackColor = Color.White
    End Sub

    Private Sub nudRabat_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRabat.ValueChanged

    End Sub

    Private Sub nudOdgoda_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOdgoda.GotFocus
        nudOdgoda.BackColor = Color.FromArgb(255, 255, 192)
        nudOdgoda.Select(0, Len(nudOdgoda.Text))
    End Sub

    Private Sub nudOdgoda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudOdgoda.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudOdgoda_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOdgoda.LostFocus
        nudOdgoda.BackColor = Color.White
    End Sub

    Private Sub nudOdgoda_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOdgoda.ValueChanged

    End Sub

    Private Sub rbR1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbR1.CheckedChanged

    End Sub

    Private Sub rbR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbR1.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub rbR2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbR2.CheckedChanged

    End Sub

    Private Sub rbR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbR2.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub rbNijePDV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNijePDV.CheckedChanged

    End Sub

    Private Sub rbNijePDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbNijePDV.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub chkKupac_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKupac.CheckedChanged

    End Sub

    Private Sub chkKupac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkKupac.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub chkDobavljac_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDobavljac.CheckedChanged

    End Sub

    Private Sub chkDobavljac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkDobavljac.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudVanjskiID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVanjskiID.GotFocus
        nudVanjskiID.BackColor = Color.FromArgb(255, 255, 192)
        nudVanjskiID.Select(0, Len(nudVanjskiID.Text))
    End Sub

    Private Sub nudVanjskiID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudVanjskiID.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudVanjskiID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVanjskiID.LostFocus
        nudVanjskiID.BackColor = Color.White
    End Sub

    Private Sub nudVanjskiID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVanjskiID.ValueChanged

    End Sub

    ''' <summary>
    ''' Deletes the partner shown in the form by its nudID after a Yes/No prompt. It affects only
    ''' the local Adresar table, and no service call is made. If nudID is 0, no row matches. The
    ''' list is reloaded afterwards, but the edit fields are not cleared.
    ''' </summary>
    Private Sub btnBriši_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBriši.Click
        If moj_msgbox(My.Resources.Jeste_li_sigurni_da_želite_obr, My.Resources.Adresar, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If
        lblID.Text = ""
        Dim sql As String
        Dim cmd As SqlCommand
        sql = ""
        ' Uses whatever mTransaction holds at this moment. No transaction is started or committed
        ' for the delete.
        cmd = New SqlCommand(sql, myConnection, mTransaction)
        Try
            sql = " DELETE from Adresar where ID = " & nudID.Value
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            UcitajAdresar()
            Call Poruka(My.Resources.PODACI_PARTNERA_KUPCA_OBRISANI)
        Catch ex As Exception
            Call moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_PARTNERA_K, My.Resources.ADRESAR0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing "active" shows the active picture. It also clears and locks the inactivity reason,
    ''' so an active partner is saved with an empty reason.
    ''' </summary>
    Private Sub rbAktivanDA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAktivanDA.CheckedChanged
        If rbAktivanDA.Checked Then
            picAktivan.Visible = True
            picNeaktivan.Visible = False
            txtRazlogNeaktivnosti.Clear()
            txtRazlogNeaktivnosti.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing "inactive" unlocks the reason box without changing its text.
    ''' </summary>
    Private Sub rbAktivanNE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAktivanNE.CheckedChanged
        If rbAktivanNE.Checked Then
            picAktivan.Visible = False
            picNeaktivan.Visible = True
            txtRazlogNeaktivnosti.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the form in step with the grid. Each selection change, including one made in code
    ''' after a save, reloads the partner. When the selection is empty, SelectedRows(0) throws and
    ''' the error is ignored.
    ''' </summary>
    Private Sub dgAdresar_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgAdresar.SelectionChanged
        Try
            Call Prikazi(dgAdresar.SelectedRows(0).Cells("ID").Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVanjskiID2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVanjskiID2.GotFocus
        txtVanjskiID2.BackColor = Color.FromArgb(255, 255, 192)
        txtVanjskiID2.Select(0, Len(txtVanjskiID2.Text))
        txtVanjskiID2.Focus()
    End Sub

    Private Sub txtVanjskiID2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVanjskiID2.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtVanjskiID2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVanjskiID2.LostFocus
        txtVanjskiID2.BackColor = Color.White
    End Sub

    Private Sub txtVanjskiID2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVanjskiID2.TextChanged

    End Sub

    Private Sub rbAktivanDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbAktivanDA.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub rbAktivanNE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbAktivanNE.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtRazlogNeaktivnosti_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRazlogNeaktivnosti.GotFocus
        txtRazlogNeaktivnosti.BackColor = Color.FromArgb(255, 255, 192)
        txtRazlogNeaktivnosti.Select(0, Len(txtRazlogNeaktivnosti.Text))
        txtRazlogNeaktivnosti.Focus()
    End Sub

    Private Sub txtRazlogNeaktivnosti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRazlogNeaktivnosti.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtRazlogNeaktivnosti_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRazlogNeaktivnosti.LostFocus
        txtRazlogNeaktivnosti.BackColor = Color.White
    End Sub

    Private Sub txtRazlogNeaktivnosti_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRazlogNeaktivnosti.TextChanged

    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Shows the whole list again, without the search filter. The text in txtPretraga is left
    ''' unchanged.
    ''' </summary>
    Private Sub btnSviArtikli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSviArtikli.Click
        Try
            Call UcitajAdresar()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with every partner's ID and name, sorted by name. Column 0 (ID) is hidden but
    ''' still read by the selection handlers through the "ID" cell. Column 1 is fixed at 260 pixels.
    ''' A load failure shows a message instead of throwing.
    ''' </summary>
    Private Sub UcitajAdresar()
        Try
            dgAdresar.DataSource = SelectResult("Select ID,NazivTvrtke from Adresar order by NazivTvrtke", False, Nothing)
            dgAdresar.Columns(0).Visible = False
            dgAdresar.Columns(1).Width = 260
        Catch ex As Exception
            Call moj_msgbox(My.Resources.Greška_pri_učitavanju_adresara, My.Resources.Adresar, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' MB uses the shared yellow-on-focus pattern. Unlike PB and the name, it has no empty check
    ''' when focus leaves.
    ''' </summary>
    Private Sub txtMB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMB.GotFocus
        txtMB.BackColor = Color.FromArgb(255, 255, 192)
        txtMB.Select(0, Len(txtMB.Text))
        txtMB.Focus()
    End Sub

    Private Sub txtMB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMB.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtMB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMB.LostFocus
        txtMB.BackColor = Color.White
    End Sub

    Private Sub txtMB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMB.TextChanged

    End Sub

    Private Sub txtPB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPB.GotFocus
        txtPB.BackColor = Color.FromArgb(255, 255, 192)
        txtPB.Select(0, Len(txtPB.Text))
        txtPB.Focus()
    End Sub

    Private Sub txtPB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPB.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    ''' <summary>
    ''' The OIB field (PB) is required, like the name. An empty box shows a warning, selects the box
    ''' and focuses it again, and it stays yellow.
    ''' </summary>
    Private Sub txtPB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPB.LostFocus
        If Len(txtPB.Text) = 0 Then
            Call Poruka(My.Resources.UPIŠITE_OIB)
            txtPB.SelectAll()
            txtPB.Focus()
        Else
            txtPB.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' The PTT box follows the shared focus pattern. Its text is saved into both the PTT and PTT2
    ''' columns.
    ''' </summary>
    Private Sub txtPTT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPTT.GotFocus
        txtPTT.BackColor = Color.FromArgb(255, 255, 192)
        txtPTT.Select(0, Len(txtPTT.Text))
        txtPTT.Focus()
    End Sub

    Private Sub txtPTT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPTT.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtPTT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPTT.LostFocus
        txtPTT.BackColor = Color.White
    End Sub

    Private Sub txtPB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPB.TextChanged

    End Sub

    Private Sub txtPTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPTT.TextChanged

    End Sub
End Class
