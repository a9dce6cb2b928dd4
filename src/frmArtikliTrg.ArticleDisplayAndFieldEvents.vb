' Loads one retail article by ID into the edit controls, fills the unit and department combo
' boxes, and gives the input fields shared focus and Enter-key behaviour. PrikaziArtikl does most
' of the work. It first clears everything through Prazni, then reads ARTIKLI, EAN and
' Artikli_Dodatno, then gets the retail price from the latest calculation through a temp table on
' the shared myConnection and mTransaction, and finally moves dgArtikli to the article. PuniJMJ
' and PuniOdjele must bind their combo boxes before an article is shown, because PrikaziArtikl
' picks entries by SelectedValue. The barcode search box and btnNoviUnos both lead into
' PrikaziArtikl. Most fields turn yellow on GotFocus, go back to white on LostFocus, and turn
' Enter into Tab so the user can move through the form without the mouse.
Imports System.Data.SqlClient

Partial Public Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the article whose ID is IDArtikla. When ARTIKLI has no matching row, the fields keep
    ''' the values Prazni cleared them to, but the price lookup, grid positioning and GridEan still
    ''' run. Any exception is caught at the end and shown in a message. The fields then hold
    ''' whatever was filled before the failure.
    ''' </summary>
    Public Sub PrikaziArtikl ( ByVal IDArtikla As Long )
        'IDArtikla - odabrani ID artikla
        Dim dtArtikli As New DataTable
        ' i receives the article's Vrsta and later decides the price-entry checkbox: it can be
        ' enabled only when Vrsta is 1.
        Dim i As Integer=9
        Dim cmdUpis As SqlCommand
        Dim SQLUpis, sEAN As String
        Dim k, j As Integer

        ' Clearing first stops values of a previously shown article from staying on screen when
        ' this one has no EAN or Artikli_Dodatno row.
        Prazni ( )

        Try
            ' Set before the query because the price lookup below reads the ID back from
            ' nudIDArtikla, not from the parameter.
            nudIDArtikla.Value=IDArtikla
            dtArtikli=modPCKasa.SelectResult ( "SELECT * FROM ARTIKLI WHERE ID=" & IDArtikla, False, Nothing )
            If dtArtikli.Rows.Count=0 Then
            Else
                i=dtArtikli.Rows ( 0 ) ( "Vrsta" )
                ' Only Vrsta codes 1, 9, 96, 97, 98 and 99 are shown. Any other code gives the
                ' message and leaves the form cleared, with only nudIDArtikla holding the
                ' requested ID. The price lookup and grid positioning are skipped for it.
                If dtArtikli.Rows ( 0 ) ( "Vrsta" )<>1 And dtArtikli.Rows ( 0 ) ( "Vrsta" )<>9 And dtArtikli.Rows ( 0 ) ( "Vrsta" )<>97 And dtArtikli.Rows ( 0 ) ( "Vrsta" )<>98 And dtArtikli.Rows ( 0 ) ( "Vrsta" )<>99 And dtArtikli.Rows ( 0 ) ( "Vrsta" ) <>96 Then
                    'ovo je Ugostiteljski artikl, keep off! Nemam pravo na informaciju o ovom artiklu.
                    moj_msgbox ( ((((((((((Global.SmartPOS.My.Resources.Resources.Šifra_ili_barkod_koji_ste_upis & vbCrLf) & vbCrLf) & dtArtikli.Rows(0).Item("Naziv")) & ".") & vbCrLf) & vbCrLf) _
                              & Global.SmartPOS.My.Resources.Resources.Za_pregled_ugostiteljskih_arti) & vbCrLf) & vbCrLf) _
                              & Global.SmartPOS.My.Resources.Resources.MATIČNI_PODACI_ARTIKLI_UGOSTIT), Global.SmartPOS.My.Resources.Resources.Trgovački_artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1 )

                    dtArtikli=Nothing
                    Exit Sub
                End If

                ' Concatenating with "" turns a DBNull column into an empty string instead of
                ' throwing a cast error.
                txtNazivArtikla.Text="" & dtArtikli.Rows ( 0 ) ( "Naziv" ) 'IsDBNull
                txtNazivKasa.Text="" & dtArtikli.Rows ( 0 ) ( "NazivKasa" )
                ' Matches against the IDJMJ value member bound in PuniJMJ, so the combo box must
                ' already be filled.
                cboJMJ.SelectedValue=dtArtikli.Rows ( 0 ) ( "JMJ" )
                ' Matches against the ID value member bound in PuniOdjele.
                cboOdjel.SelectedValue=dtArtikli.Rows ( 0 ) ( "Odjel" )
                ' This and the two external-ID fields below are assigned without a null check, so
                ' a DBNull value here throws and goes to the Catch at the end.
                nudAmbalaza.Value=dtArtikli.Rows ( 0 ) ( "Ambalaza" )
                cboPorez.SelectedValue=dtArtikli.Rows ( 0 ) ( "Porez" )

                nudIDArtiklaVanjski.Value=dtArtikli.Rows ( 0 ) ( "IDArtiklaVanjski" )
                nudIDOdjelaVanjski.Value=dtArtikli.Rows ( 0 ) ( "IDOdjelVanjski" )

                'Aktivnost artikla
                If ( dtArtikli.Rows ( 0 ) ( "Aktivan" )=True ) Then
                    ' Setting the radio buttons raises their CheckedChanged handlers, which swap
                    ' picAktivan and picNeaktivan.
                    rbAktivanDA.Checked=True
                Else
                    rbAktivanNE.Checked=True
                End If

                txtStraniNaziv.Text="" & dtArtikli.Rows ( 0 ) ( "StraniNaziv" ) 'IsDBNull

                'Šifra artikla koju unosi korisnik
                txtSifra.Text="" & dtArtikli.Rows ( 0 ) ( "Sifra" ) 'IsDBNull

                'Vrsta artikla Roba ili usluga
                If dtArtikli.Rows ( 0 ) ( "Vrsta" )=9 Then
                    ' Each accepted Vrsta code checks exactly one of the six type radio buttons: 9
                    ' Roba, 1 Usluga, 97, 98 and 99 the three packaging types, 96 Konsignacija.
                    rbRoba.Checked=True
                ElseIf dtArtikli.Rows ( 0 ) ( "Vrsta" )=1 Then
                    rbUsluga.Checked=True
                ElseIf dtArtikli.Rows ( 0 ) ( "Vrsta" )=97 Then
                    rbAmbPET.Checked=True
                ElseIf dtArtikli.Rows ( 0 ) ( "Vrsta" )=98 Then
                    rbAmbSTAKLO.Checked=True
                ElseIf dtArtikli.Rows ( 0 ) ( "Vrsta" )=99 Then
                    rbAmbALFE.Checked=True
                ElseIf dtArtikli.Rows ( 0 ) ( "Vrsta" )=96 Then
                    rbKonsignacija.Checked=True
                Else
                    rbRoba.Checked=True
                End If
                'Puni artikl u grid EAN.
                dtArtikli=modPCKasa.SelectResult ( "Select GlavniEAN, Ean from EAN where IDArtikla=" & IDArtikla, False, Nothing )
                ' The EAN query returns GlavniEAN first and Ean second. The flag loop below and
                ' GridEan both depend on that column order.
                If ( dtArtikli.Rows.Count > 0 ) Then
                    dgEAN.DataSource=dtArtikli
                    If dgEAN.RowCount > 0 Then
                        sEAN=Nothing
                        ' Takes the first row whose main flag is True. For rows (False, A), (True,
                        ' B), (True, C), the box shows B. If no row is flagged, sEAN stays Nothing
                        ' and the box is emptied.
                        For k=0 To dgEAN.RowCount - 1
                            If dgEAN.Rows ( k ).Cells ( 0 ).Value=True Then
                                sEAN=CStr ( dgEAN.Rows ( k ).Cells ( 1 ).Value )
                                Exit For
                            End If
                        Next
                        txtSifraBarcode.Text=sEAN
                    Else
                        txtSifraBarcode.Text=Nothing
                    End If
                Else
                    txtSifraBarcode.Text=Nothing
                End If
                'Unosimo artikle dodatno sa strane jer se ne mogu podaci pobrati jednostavnim joinom
                'Ovo se nalazi me tabelu artikli_dodatno jer ovim podacima možemo mijenjati ostale s strane firme samo
                'usporedbom ostvarujemo kopiranje podatka u lokalnu bazu.

                dtArtikli=modPCKasa.SelectResult ( "Select * from Artikli_Dodatno where IDArtikla=" & IDArtikla, False, Nothing )
                ' Artikli_Dodatno holds the scale and price-entry settings. Without a row, the
                ' Else branch applies the same defaults as a new article.
                If ( dtArtikli.Rows.Count > 0 ) Then
                    'Koristimo čekboxeve sa klasom CButton koji mogu preko jednog navigirati
                    If dtArtikli.Rows ( 0 ) ( "IdeNaVagu" ) = True Then
                        rbNaVaguDA.Checked=True
                    Else
                        rbNaVaguNE.Checked=True
                    End If
                    ' The scale code and direct key are editable only for articles that go on the
                    ' scale. The radio-button Click handlers apply the same rule, but they fire
                    ' only on user clicks, so it is repeated here.
                    If rbNaVaguDA.Checked Then
                        nudSifraNaVagi.Enabled=True
                        nudDirTipka.Enabled=True
                    Else
                        nudSifraNaVagi.Enabled=False
                        nudDirTipka.Enabled=False
                    End If
                    ' Prefixing "0" makes a DBNull column become "0", which converts to 0. A
                    ' stored 12 becomes "012", which converts to 12.
                    nudSifraNaVagi.Value = 0 & dtArtikli.Rows ( 0 ) ( "SifraNaVagi" )
                    nudDirTipka.Value = 0 & dtArtikli.Rows ( 0 ) ( "DirTipkaVaga" )
                    ' For Vrsta 9, for example, the checkbox ends up unchecked and disabled even
                    ' when DozvoljenUnosCijeneUsluga is True in the table.
                    If i <> 1 Then 'samo usluge ne bi moglo imati unos i otvoreni opis
                        chkDozvoljenUnosCijeneUsluga.Checked=False
                        chkDozvoljenUnosCijeneUsluga.Enabled=False
                    Else
                        chkDozvoljenUnosCijeneUsluga.Enabled=True
                        If dtArtikli.Rows(0).Item("DozvoljenUnosCijeneUsluga") = True Then
                            chkDozvoljenUnosCijeneUsluga.Checked=True
                        Else
                            chkDozvoljenUnosCijeneUsluga.Checked=False
                        End If
                    End If
                    If dtArtikli.Rows(0).Item("OtvoreniOpis") = True Then
                        chkOtvoreniOpis.Checked=True
                    Else
                        chkOtvoreniOpis.Checked=False
                    End If
                Else
                    'Ako nema tako reći unesenog u artikli_dodatno
                    rbNaVaguNE.Checked=True
                    ' Same enable rule as above, with the scale treated as off.
                    nudSifraNaVagi.Enabled=False
                    nudDirTipka.Enabled=False
                    If i <> 1 Then 'samo usluge ne bi moglo imati unos i otvoreni opis
                        chkDozvoljenUnosCijeneUsluga.Checked=False
                        chkDozvoljenUnosCijeneUsluga.Enabled=False
                    Else
                        chkDozvoljenUnosCijeneUsluga.Checked=False
                        chkDozvoljenUnosCijeneUsluga.Enabled=True
                    End If
                    chkOtvoreniOpis.Checked=False
                End If
            End If
            'Dohvati MPC na osnovu zadnje kalkulacije
            SQLUpis=""
            ' #TempKalk1 is local to the SQL Server session. Reading it back with SelectResult
            ' therefore depends on that call using this same connection.
            cmdUpis=New SqlCommand ( "", myConnection, mTransaction )
            ' A timeout of 0 makes ADO.NET wait for the stored procedure without limit.
            cmdUpis.CommandTimeout=0
            ' The batch first drops a leftover #TempKalk1, then creates it. INSERT ... EXEC
            ' requires these columns to match the procedure's result set in count and order. The
            ' procedure gets three arguments: the MT setting read with GetSetting (default "0"),
            ' the DatumZBO day with the time fixed to 23:59:59 so the whole day is included, and
            ' the article ID from nudIDArtikla.
            SQLUpis="IF OBJECT_ID('tempdb..#TempKalk1') IS NOT NULL DROP TABLE #TempKalk1 " & "CREATE TABLE #TempKalk1 " & "( IDArtikla bigint, " & " Sifra nvarchar(80), EAN nvarchar(80), naziv nvarchar(50), odjel int, NC decimal (18,3) , MPC decimal (18,3), Vrsta int, PDVID int, Ambalaza decimal (18,2), Broj bigint, Godina int, VrstaDok nvarchar(10) ) " & "INSERT INTO #TempKalk1 EXEC dbo.ZadnjeKalkulacijeTRGJedanArtiklNew " & GetSetting ( myEXEname, "Param", "MT", "0" ) & ", '" & Format ( DatumZBO ( ), "yyyy-MM-dd 23:59:59" ) & "', " & nudIDArtikla.Value
            cmdUpis.CommandText=SQLUpis
            cmdUpis.ExecuteNonQuery ( )
            dtArtikli=modPCKasa.SelectResult ( "Select * from #TempKalk1", False, Nothing )
            ' This drop removes #TempKalk1 from this session. It is skipped when a line between the
            ' CREATE and here throws; the next call then drops the leftover table before creating it.
            SQLUpis="DROP Table #TempKalk1"
            cmdUpis.CommandText=SQLUpis
            cmdUpis.ExecuteNonQuery ( )
            ' Only the first row is used. No row means no calculation exists, so a message is
            ' shown and the price is shown as 0.
            If dtArtikli.Rows.Count=0 Then
                dtArtikli=Nothing
                Call Poruka ( Global.SmartPOS.My.Resources.Resources.ARTIKL_NEMA_KALKULACIJU )
                nudMPC.Value=0
            Else
                ' A row with a NULL MPC gives a different message, and the price is also shown as
                ' 0.
                If IsDBNull ( dtArtikli.Rows ( 0 ) ( "MPC" ) ) Then
                    Call Poruka ( Global.SmartPOS.My.Resources.Resources.ARTIKL_NEMA_DEFINIRANU_CIJENU )
                    nudMPC.Value=0
                Else
                    nudMPC.Value=dtArtikli.Rows ( 0 ) ( "MPC" )
                End If
            End If
            dtArtikli=Nothing
            'Sada pozicioniraj grid na odabrani artikl.
            If ( dgArtikli.RowCount > 0 ) Then
                ' The row-by-row search runs only when the selected row is missing or holds a
                ' different ID. The match is selected and scrolled to the top.
                If ( dgArtikli.SelectedRows.Count = 0 OrElse dgArtikli.SelectedRows ( 0 ).Cells ( "ID" ).Value <> IDArtikla ) Then
                    For j = 0 To dgArtikli.RowCount - 1
                        If ( dgArtikli.Rows ( j ).Cells ( "ID" ).Value=IDArtikla ) Then
                            dgArtikli.Rows ( j ).Selected=True
                            dgArtikli.FirstDisplayedScrollingRowIndex=j
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Runs after the EAN data source may have changed, so the headers and widths apply to
            ' the new columns. It does nothing when the grid has no rows.
            GridEan ( )
        Catch ex As Exception
            moj_msgbox ( Global.SmartPOS.My.Resources.Resources.GREŠKA_PRI_PRIKAZU_ARTIKLA + vbCrLf & vbCrLf & ex.Message, Global.SmartPOS.My.Resources.Resources.PRIKAZ_ARTIKLA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1 )
        End Try

    End Sub

    ''' <summary>
    ''' Sets localized headers and fixed widths (100 and 250) for the GlavniEAN and Ean columns. It
    ''' relies on that column order from PrikaziArtikl's EAN query.
    ''' </summary>
    Public Sub GridEan ( )
        If Not dgEAN.RowCount = 0 Then
            dgEAN.Columns ( 0 ).HeaderText=Global.SmartPOS.My.Resources.Resources.Glavni
            dgEAN.Columns ( 1 ).HeaderText=Global.SmartPOS.My.Resources.Resources.EAN
            dgEAN.Columns ( 0 ).Width=100
            dgEAN.Columns ( 1 ).Width=250
        End If
    End Sub

    'Prazni polja kod Dodaj Novi
    Sub Prazni ( )

        ' Puts every field back to new-article defaults: zeros, empty texts, the first unit and
        ' department, active, type Roba, and not on the scale.
        nudIDArtikla.Value=0
        nudAmbalaza.Value=0
        dgEAN.DataSource=Nothing
        txtEAN.Text=Nothing
        txtNazivArtikla.Text=Nothing
        txtStraniNaziv.Text=Nothing
        txtNazivKasa.Text=Nothing
        If cboJMJ.Items.Count > 0 Then
            cboJMJ.SelectedIndex=0
        End If
        If cboOdjel.Items.Count > 0 Then
            cboOdjel.SelectedIndex=0
        End If
        ' Index 4 needs at least five tax rates. With fewer, the ArgumentOutOfRangeException is
        ' swallowed by the empty Catch and the previous selection stays.
        Try
            If cboPorez.Items.Count > 0 Then
                cboPorez.SelectedIndex=4
            End If
        Catch ex As Exception
        End Try
        nudIDArtiklaVanjski.Value=0
        nudIDOdjelaVanjski.Value=0

        rbNaVaguNE.Checked=True

        ' After not-on-scale is chosen, this applies the same enable rule PrikaziArtikl uses, so
        ' the scale fields end up disabled.
        If rbNaVaguDA.Checked Then
            nudSifraNaVagi.Enabled=True
            nudDirTipka.Enabled=True
        Else
            nudSifraNaVagi.Enabled=False
            nudDirTipka.Enabled=False
        End If
        nudSifraNaVagi.Value=0
        nudDirTipka.Value=0

        chkDozvoljenUnosCijeneUsluga.Checked=False
        chkOtvoreniOpis.Checked=False
        ' Changing this raises rbAktivanDA_CheckedChanged, which shows the active picture.
        rbAktivanDA.Checked=True
        rbRoba.Checked=True
        txtSifra.Clear()
    End Sub

    ''' <summary>
    ''' Binds the units with NazivJMJ shown and IDJMJ as the value, then selects the first one. An
    ''' empty table only produces a message asking for units to be entered.
    ''' </summary>
    Public Sub PuniJMJ ( )
        cboJMJ.DataSource=modPCKasa.SelectResult ( "Select * from JMJ", False, Nothing )
        cboJMJ.DisplayMember="NazivJMJ"
        cboJMJ.ValueMember="IDJMJ"
        If cboJMJ.Items.Count > 0 Then
            cboJMJ.SelectedIndex=0
        Else
            moj_msgbox ( Global.SmartPOS.My.Resources.Resources.Unesite_jedinične_mjere, Global.SmartPOS.My.Resources.Resources.Artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1 )
        End If
    End Sub

    ''' <summary>
    ''' Binds the departments by ID. If there are none, it shows a message and returns before
    ''' cboOdjeliSort is bound.
    ''' </summary>
    Public Sub PuniOdjele ( )
        cboOdjel.DataSource=modPCKasa.SelectResult ( "Select * from Odjeli order by ID", False, Nothing )
        cboOdjel.DisplayMember="Naziv"
        cboOdjel.ValueMember="ID"
        If cboOdjel.Items.Count > 0 Then
            cboOdjel.SelectedIndex=0
        Else
            moj_msgbox ( Global.SmartPOS.My.Resources.Resources.Unesite_odjele, Global.SmartPOS.My.Resources.Resources.Artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1 )
            Exit Sub
        End If
        ' The union adds one row with ID -1 labelled _SVI ODJELI. UNION removes duplicates, so it
        ' appears once even though it is selected for every Odjeli row. Ordering by ID puts it
        ' ahead of any ID above -1. Binding and selecting here can raise SelectedValueChanged,
        ' whose handler reloads the list through UcitajArtikle.
        cboOdjeliSort.DataSource=modPCKasa.SelectResult ( "Select -1 as ID, '_SVI ODJELI' AS Naziv from Odjeli union Select ID, Naziv from Odjeli order by ID", False, Nothing )
        cboOdjeliSort.DisplayMember="Naziv"
        cboOdjeliSort.ValueMember="ID"
        If cboOdjeliSort.Items.Count > 0 Then
            cboOdjeliSort.SelectedIndex=0
        End If
    End Sub

    ''' <summary>
    ''' Prepares a new entry: saving is enabled, deleting is disabled, and the fields are cleared by
    ''' PrikaziArtikl with ID 0. That call still runs the ARTIKLI and price queries for ID 0 after
    ''' clearing.
    ''' </summary>
    Public Sub btnNoviUnos_Click ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles btnNoviUnos.Click
        lblIDArtikla.Text=""
        btnSpremi.Enabled=True
        btnBrisi.Enabled=False
        txtSifraBarcode.Text=Nothing
        PrikaziArtikl ( 0 )

        ' Selects the barcode box's now-empty text and gives it focus, so the next scan or typed
        ' code goes there.
        txtSifraBarcode.Select ( 0, Len ( txtSifraBarcode.Text ) )
        txtSifraBarcode.Focus ( )
    End Sub

    Private Sub txtTraziSifraBarcode_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtTraziSifraBarcode.GotFocus
        ' Selecting all text on focus lets a new scan replace the previous code instead of being
        ' appended to it.
        txtTraziSifraBarcode.Select ( 0, Len ( txtTraziSifraBarcode.Text ) )

        Me.txtTraziSifraBarcode.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    ''' <summary>
    ''' On Enter, looks up an exact EAN match and shows the first matching article. A code
    ''' containing ' is sent with it doubled to ''. No match shows the unknown-article message.
    ''' </summary>
    Private Sub txtTraziSifraBarcode_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles txtTraziSifraBarcode.KeyDown
        If e.KeyCode=Keys.Enter Then
            Dim dtArtikli As DataTable
            Dim IDArtikla As Long

            dtArtikli=modPCKasa.SelectResult ( "SELECT IDArtikla from EAN WHERE EAN='" & Replace ( txtTraziSifraBarcode.Text, "'", "''" ) & "'", False, Nothing )

            If dtArtikli.Rows.Count=0 Then
                Poruka ( Global.SmartPOS.My.Resources.Resources.NEPOSTOJEĆI_TRGOVAČKI_ARTIKL )
            Else
                IDArtikla=dtArtikli.Rows ( 0 ) ( "IDArtikla" )
                dtArtikli=Nothing
                PrikaziArtikl ( IDArtikla )
            End If
        End If
    End Sub

    ''' <summary>
    ''' The handler reacts only when its button becomes checked. The event raised for the button
    ''' being unchecked does nothing, so exactly one of the two pictures stays visible.
    ''' </summary>
    Private Sub rbAktivanDA_CheckedChanged ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles rbAktivanDA.CheckedChanged
        If rbAktivanDA.Checked=True Then
            picAktivan.Visible=True
            picNeaktivan.Visible=False
        End If
    End Sub

    Private Sub rbAktivanNE_CheckedChanged ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles rbAktivanNE.CheckedChanged
        If rbAktivanNE.Checked=True Then
            picAktivan.Visible=False
            picNeaktivan.Visible=True
        End If

    End Sub

    Private Sub txtNazivArtikla_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtNazivArtikla.GotFocus
        txtNazivArtikla.Select ( 0, Len ( txtNazivArtikla.Text ) )
        Me.txtNazivArtikla.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    ''' <summary>
    ''' Enter is sent on as Tab, so focus moves to the next control in tab order. The KeyDown
    ''' handlers below do the same for the other fields.
    ''' </summary>
    Private Sub txtNazivArtikla_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles txtNazivArtikla.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )
        End If
    End Sub

    Private Sub txtNazivArtikla_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtNazivArtikla.LostFocus
        Me.txtNazivArtikla.BackColor=Color.White
    End Sub

    Private Sub txtNazivKasa_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtNazivKasa.GotFocus
        txtNazivKasa.Select ( 0, Len ( txtNazivKasa.Text ) )
        Me.txtNazivKasa.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub txtNazivKasa_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles txtNazivKasa.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )
        End If
    End Sub

    Private Sub txtNazivKasa_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtNazivKasa.LostFocus
        Me.txtNazivKasa.BackColor=Color.White
    End Sub

    ''' <summary>
    ''' Combo boxes only get the highlight on focus. No text is selected.
    ''' </summary>
    Private Sub cboJMJ_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboJMJ.GotFocus
        Me.cboJMJ.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub cboJMJ_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles cboJMJ.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )
        End If
    End Sub

    Private Sub cboJMJ_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboJMJ.LostFocus
        Me.cboJMJ.BackColor=Color.White
    End Sub

    Private Sub cboOdjel_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboOdjel.GotFocus
        Me.cboOdjel.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub cboOdjel_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles cboOdjel.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )
        End If
    End Sub

    Private Sub cboOdjel_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboOdjel.LostFocus
        Me.cboOdjel.BackColor=Color.White
    End Sub

    ''' <summary>
    ''' Enter moves on from the packaging quantity the same way as from the text fields.
    ''' </summary>
    Private Sub nudAmbalaza_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles nudAmbalaza.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tipka za Enter
        End If
    End Sub

    Private Sub nudAmbalaza_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles nudAmbalaza.LostFocus
        Me.nudAmbalaza.BackColor=Color.White
    End Sub

    Private Sub cboPorez_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboPorez.GotFocus
        Me.cboPorez.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub cboPorez_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles cboPorez.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub cboPorez_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboPorez.LostFocus
        Me.cboPorez.BackColor=Color.White
    End Sub


    ''' <summary>
    ''' The radio buttons for type, activity and scale all pass Enter on as Tab, so keyboard entry
    ''' can continue through the option groups.
    ''' </summary>
    Private Sub rbRoba_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbRoba.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub rbUsluga_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbUsluga.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub rbAmbPET_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbAmbPET.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If

    End Sub
    Private Sub rbAmbSTAKLO_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbAmbSTAKLO.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub
    Private Sub rbAmbALFE_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbAmbALFE.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub rbAktivanDA_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbAktivanDA.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub rbAktivanNE_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbAktivanNE.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub dgArtikli_CellContentClick ( ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs ) Handles dgArtikli.CellContentClick

    End Sub

    Private Sub dgArtikli_SelectionChanged ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles dgArtikli.SelectionChanged

    End Sub

    ''' <summary>
    ''' Click is raised by a user click, not by setting Checked in code. Choosing on-scale here
    ''' enables the scale code and direct key.
    ''' </summary>
    Private Sub rbNaVaguDA_Click ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles rbNaVaguDA.Click
        If rbNaVaguDA.Checked Then
            nudSifraNaVagi.Enabled=True
            nudDirTipka.Enabled=True
        End If
    End Sub

    Private Sub rbNaVaguDA_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbNaVaguDA.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub


    ''' <summary>
    ''' The not-on-scale counterpart: it disables both scale fields when the user picks this option.
    ''' </summary>
    Private Sub rbNaVaguNE_Click ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles rbNaVaguNE.Click
        If rbNaVaguNE.Checked Then
            nudSifraNaVagi.Enabled=False
            nudDirTipka.Enabled=False
        End If
    End Sub

    Private Sub rbNaVaguNE_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles rbNaVaguNE.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub txtTraziSifraBarcode_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtTraziSifraBarcode.LostFocus
        Me.txtTraziSifraBarcode.BackColor=Color.White
    End Sub

    Private Sub txtTraziSifraBarcode_TextChanged ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles txtTraziSifraBarcode.TextChanged

    End Sub


    Private Sub nudSifraNaVagi_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles nudSifraNaVagi.GotFocus
        ' Len of the displayed text covers every digit, so the whole number is selected and typing
        ' replaces it.
        nudSifraNaVagi.Select ( 0, Len ( nudSifraNaVagi.Text ) )
        Me.nudSifraNaVagi.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub nudSifraNaVagi_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles nudSifraNaVagi.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub nudSifraNaVagi_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles nudSifraNaVagi.LostFocus
        Me.nudSifraNaVagi.BackColor=Color.White
    End Sub

    Private Sub nudSifraNaVagi_ValueChanged ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles nudSifraNaVagi.ValueChanged

    End Sub
    Private Sub nudDirTipka_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles nudDirTipka.GotFocus
        nudDirTipka.Select ( 0, Len ( nudDirTipka.Text ) )
        Me.nudDirTipka.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub nudDirTipka_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles nudDirTipka.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub nudDirTipka_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles nudDirTipka.LostFocus
        Me.nudDirTipka.BackColor=Color.White
    End Sub

    Private Sub txtStraniNaziv_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtStraniNaziv.GotFocus
        txtStraniNaziv.Select ( 0, Len ( txtStraniNaziv.Text ) )
        Me.txtStraniNaziv.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

    Private Sub txtStraniNaziv_KeyDown ( ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs ) Handles txtStraniNaziv.KeyDown
        If e.KeyCode=Keys.Enter Then
            SendKeys.Send ( vbTab )  'Tab dugme koristimo kada hoćemo da nam nakon enter-a dozvoli unos u sljedeće polje
        End If
    End Sub

    Private Sub txtStraniNaziv_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles txtStraniNaziv.LostFocus
        Me.txtStraniNaziv.BackColor=Color.White
    End Sub

    Private Sub btnSviArtikli_Click ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles btnSviArtikli.Click
        ' Errors from UcitajArtikle are shown in a message, and the list keeps whatever it showed
        ' before.
        Try
            UcitajArtikle ( )
        Catch ex As Exception
            moj_msgbox ( ex.Message, Global.SmartPOS.My.Resources.Resources.Artikli, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1 )
        End Try

    End Sub

    Private Sub cboOdjeliSort_Click ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboOdjeliSort.Click

    End Sub

    Private Sub cboOdjeliSort_GotFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboOdjeliSort.GotFocus
        Me.cboOdjeliSort.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub


    Private Sub cboOdjeliSort_LostFocus ( ByVal sender As Object, ByVal e As System.EventArgs ) Handles cboOdjeliSort.LostFocus
        Me.cboOdjeliSort.BackColor=Color.White
    End Sub


    ''' <summary>
    ''' Reloads the article list for the chosen department. Unlike btnSviArtikli_Click, the call is
    ''' not wrapped in Try, so an exception from UcitajArtikle leaves this handler.
    ''' </summary>
    Private Sub cboOdjeliSort_SelectedValueChanged ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles cboOdjeliSort.SelectedValueChanged
        UcitajArtikle ( )
    End Sub

    Private Sub txtSifra_GotFocus ( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles txtSifra.GotFocus
        ' Selects the whole article code on focus, with the same yellow highlight as the other
        ' fields.
        txtSifra.Select ( 0, Len ( txtSifra.Text ) )
        Me.txtSifra.BackColor=Color.FromArgb ( 255, 255, 192 )
    End Sub

End Class
