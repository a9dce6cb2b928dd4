' Implements the function-key actions of a point-of-sale table screen. PrikaziGrupu asks
' frmFunkcijskeTipkeGrupe for a function code and dispatches it to a handler. Handlers read
' register settings through GetSetting (MT, BrKase and display flags), query or delete Narudzbe
' rows for the table shown in lblStol, and hand off to other forms, often closing this one
' afterwards. Handlers share module-level fields such as myStol, myBrojNarudzbe, myKopija,
' myImeOperatera, fnParking and mPorez2, and the COMPort serial port, which OpenMySerialPort
' configures for each scale type.
Imports System.IO.Ports
Imports System.Web.Script.Serialization
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports System.ServiceModel
Imports System.Uri
Imports LoyCardConnector.LoyCard
Imports LoyCardDataModel

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Private Sub FunkPrikaziStavkeZbirno()
        Try
            ' Collapses order lines with the same Naziv, Cijena and Popust into one row. Kolicina
            ' is summed with nulls counted as 0, and Iznos sums quantity times price minus the
            ' absolute discount share. Example: two lines of 2 x 10.00 at 10% give Kolicina 4 and
            ' Iznos 18 + 18 = 36. Iznos uses raw Kolicina, so a null quantity makes that line's
            ' term null, and SUM skips it.
            Dim dtStavkeNarudzbi As DataTable = modPCKasa.SelectResult(" Select Naziv,SUM(Isnull(Kolicina,0)) as Kolicina, Cijena,Popust,sum((Kolicina*Cijena)-abs(Kolicina*Cijena*popust/100)) as Iznos FROM Narudzbe where Stol=" & lblStol.Text & " AND MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " group by Naziv,Cijena,Popust order by Naziv", False)
            ' The defined table name comes from StoloviNaziv_DEF. Only the first row is used, and
            ' an empty label is shown when no row exists.
            Dim dt As DataTable = modPCKasa.SelectResult("Select Naziv from StoloviNaziv_DEF where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text, False)
            If dt.Rows.Count > 0 Then
                frmPrikazStavkiZbirno.lblNazivStolaDef.Text = dt.Rows(0)("Naziv")
            Else
                frmPrikazStavkiZbirno.lblNazivStolaDef.Text = ""
            End If
            frmPrikazStavkiZbirno.lblStol.Text = lblStol.Text
            frmPrikazStavkiZbirno.lblIznos.Text = lblIznos.Text
            frmPrikazStavkiZbirno.dgvKasaUgo.DataSource = dtStavkeNarudzbi
            frmPrikazStavkiZbirno.ShowDialog()

        Catch ex As Exception
            ' A failure in either query or in the dialog ends up here and only shows the error
            ' resource before returning.
            Poruka(My.Resources.GREŠKA_PRI_PRIKAZU_ZBIRNO_STAV)
            My.Application.DoEvents()
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when opening rows were found. Every other path leaves through Exit
    ''' Function, so the function's default value False is returned.
    ''' </summary>
    Private Function FunkOtvaranjeStola() As Boolean
        Dim dtOtvaranjeStola As DataTable = Nothing
        Dim dtOtvaranjeStolaS As DataTable = Nothing

        ' Nothing and an empty table are handled differently below: only the empty-table case
        ' shows the mandatory-opening message.
        dtOtvaranjeStola = frmFindOtvaranjeStola.FindOtvaranjeStola(lblStol.Text)

        'provjeri jel otvoren stol

        If IsNothing(dtOtvaranjeStola) = True Then
            ' When opening is mandatory, the graphic table layout needs nothing more here.
            ' Otherwise the employee label on frmStol is set to myName before returning.
            If GetSetting(myEXEname, "Param", "ObaveznoOtvaranjeStola", "0") = "1" Then
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    Exit Function
                Else
                    frmStol.lblDjelatnik.Text = myName
                    Exit Function
                End If
            Else
                Exit Function
            End If
        ElseIf dtOtvaranjeStola.Rows.Count = 0 Then
            If GetSetting(myEXEname, "Param", "ObaveznoOtvaranjeStola", "0") = "1" Then
                Poruka(My.Resources.OBAVEZNO_OTVARANJE_STOLA)
                My.Application.DoEvents()
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    Exit Function
                Else
                    frmStol.lblDjelatnik.Text = myName
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Else
            ' For each opening header row, its detail rows in OtvaranjeStolaS with the same ID are
            ' read in BrStavke order. Only detail rows with Vrsta 2 are passed to Narudzba, and
            ' they use the header row's Kolicina, not a detail quantity.
            For i As Integer = 0 To dtOtvaranjeStola.Rows.Count - 1
                dtOtvaranjeStolaS = SelectResult("Select * from OtvaranjeStolaS where ID=" & dtOtvaranjeStola.Rows(i)("ID") & " order by BrStavke", False)
                For j As Integer = 0 To dtOtvaranjeStolaS.Rows.Count - 1
                    If dtOtvaranjeStolaS.Rows(j)("Vrsta") = 2 Then
                        Narudzba(dtOtvaranjeStolaS.Rows(j)("IDArtikla"), True, dtOtvaranjeStola.Rows(i)("Kolicina"))
                    End If
                Next
            Next
            myImeOperatera = myName
            ' Runs only after all articles have been added, receiving the whole header table and
            ' the table number.
            PripremaOtvaranjeStola(dtOtvaranjeStola, lblStol.Text)
            Return True
        End If

    End Function

    Private Sub FunkMojiRacuni()


        'provjera JMBG
        If DozvolaOK(Dozvole.Moji_racuni, myID) = False Then
            Exit Sub
        End If

        ' The receipts form is marked with Tag "iz kase" and chkFunk before Show, and then this
        ' form closes.
        frmMojiRacuni_1024.Tag = "iz kase"
        frmMojiRacuni_1024.chkFunk.Checked = 1
        frmMojiRacuni_1024.Show()
        Me.Close()
    End Sub


    Private Sub FunkZakljuceniRacuni()


        'provjera JMBG
        If DozvolaOK(Dozvole.Zakljuceni_racuni, myID) = False Then
            Exit Sub
        End If

        ' Same pattern as FunkMojiRacuni but without setting a Tag on the target form.
        frmMojiRacuniZakljOdabir.chkFunk.Checked = 1
        frmMojiRacuniZakljOdabir.Show()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Maps the code that frmFunkcijskeTipkeGrupe.Funkcije returns for the group to a handler. Code
    ''' 8 and values outside 1 to 36 match no Case and do nothing. Codes 17 and 18 both read the
    ''' scale, from PortVage or PortVage2, each defaulting to COM1. The Boolean from
    ''' FunkOtvaranjeStola is discarded here.
    ''' </summary>
    Private Sub PrikaziGrupu(ByVal Grupa As Integer)
        Dim i As Integer = 0
        i = frmFunkcijskeTipkeGrupe.Funkcije(Grupa)
        Select Case i
            Case 1
                FunkLadica()
            Case 2
                FunkPremjestiNaDrugiStol()
            Case 3
                FunkKopijaNarudzbe()
            Case 4
                FunkPredajStolDrugomBlagajniku()
            Case 5
                FunkStolac()
            Case 6
                FunkKolicina()
            Case 7
                FunkGotovina()
            Case 9
                FunkDodatneOpcijeArtikala1()
            Case 10
                FunkSveOpcije()
            Case 11
                FunkBrisiSveStavke()
            Case 12
                PolaPola()
            Case 13
                PredefiniranePoruke()
            Case 14
                FunkPrinter()
            Case 15
                FunkParking()
            Case 16
                FunkBon()
            Case 17
                FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage", "COM1"))
            Case 18
                FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage2", "COM1"))
            Case 19
                FunkAkontacija()
            Case 20
                FunkIzvratNovca()
            Case 21
                FunkR1Gotovinski()
            Case 22
                FunkRezervacija()
            Case 23
                FunkReklamacija()
            Case 24
                FunkDokumentiZaCentralu()
            Case 25
                FunkMojiRacuni()
            Case 26
                FunkZakljuceniRacuni()
            Case 27
                FunkPorez2()
            Case 28
                FunkOtvaranjeStola()
            Case 29
                FunkPrikaziStavkeZbirno()
            Case 30
                FunkVipStol()
            Case 31
                FunkIspisNarudzbe()
            Case 32
                FunkUplataIsplata()
            Case 33
                FunkLoyalty()
            Case 34
                FunkPrepaidUplata()
            Case 35
                FunkPrepaidNaplata()
            Case 36
                FunkPrepaidStanje()
        End Select
    End Sub

    Private Sub FunkDokumentiZaCentralu()
        frmDokumentiZaCentralu.chkFunk.Checked = 1
        frmDokumentiZaCentralu.ShowDialog()
    End Sub

    Public Sub FunkRezervacija()
        ' An empty Tag opens the bookings of every table (frmRezervacije_Load reads it).
        frmRezervacije.Tag = ""
        frmRezervacije.ShowDialog()
    End Sub

    Public Sub PredefiniranePoruke()

        If dgvKasaUgo.RowCount = 0 Then
            ' Adding 0 forces a numeric conversion of the label text. The -1, -1 pair is passed
            ' when no particular order line is targeted.
            PorukaKuhinji(0 + lblStol.Text, -1, -1)
        Else
            Dim IsSelected As Boolean = False
            ' Any selected row counts. The SelectedRows(0) entry is what is used afterwards.
            For i As Integer = 0 To dgvKasaUgo.RowCount - 1
                If dgvKasaUgo.Rows(i).Selected = True Then
                    IsSelected = True
                    Exit For
                End If
            Next
            If IsSelected = True Then
                'provjera vrijednosti u CB (ako je dodano u manipulaciji takav broj narudzbe morat ce biti po ID-u iz tabele narudzbe)
                If dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value <> lblNarudzba.Text Then
                    Exit Sub
                End If
                PorukaKuhinji(lblStol.Text, dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value, dgvKasaUgo.SelectedRows(0).Cells("BrStavke").Value)
            Else
                PorukaKuhinji(0 + lblStol.Text, -1, -1)
            End If
        End If

    End Sub

    Sub ProvjeriParking()

        Dim dt As DataTable = Nothing

        ' The query has no Stol filter, so open orders on any table of this register keep the
        ' Parking button visible.
        dt = SelectResult("Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False)

        If dgvKasaUgo.Rows.Count > 0 Or dt.Rows.Count > 0 Then
            ' The first eight entries of MyControlArray are scanned for the button with Tag 15.
            ' Hiding it also resets fnParking.
            For i As Integer = 0 To 7
                If MyControlArray(i).Tag = 15 Then ' Parking
                    MyControlArray(i).Visible = True
                End If
            Next
        Else
            For i As Integer = 0 To 7
                If MyControlArray(i).Tag = 15 Then ' Parking
                    MyControlArray(i).Visible = False
                    fnParking = False
                End If
            Next
        End If

    End Sub

    Public Sub FunkR1Gotovinski()
        Dim dtDatumZBO As Date = Nothing

        ' Permission 227 is required before anything is printed or charged.
        If DozvolaOK(227, myID) = False Then
            Exit Sub
        End If

        'nema otvorenog fiskalnog dana
        dtDatumZBO = DateSerial(2000, 1, 1)
        dtDatumZBO = DatumZBO()
        ' DatumZBO returning 1 January 2000 is treated as no open fiscal day. The preset value
        ' above is overwritten by the call.
        If dtDatumZBO = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.Fiskalni_datum_nije_otvoren0, My.Resources.Otvaranje_dana0)
            Exit Sub
        End If

        'Ugostiteljski objekat (UO)
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        Else
            myStol = lblStol.Text

            myBrojNarudzbe = lblNarudzba.Text

            myKopija = 0

            myImeOperatera = myName

            Dim HrBrojPrimjerakaNarudzbe As Integer

            ' Number of order printouts, default 1. A value of 0 or less skips printing entirely.
            ' Example: 3 prints an original (myKopija 0) and two copies (myKopija 1), and only the
            ' last pass gets the extra final flag.
            HrBrojPrimjerakaNarudzbe = GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", 1)

            For z As Integer = 1 To HrBrojPrimjerakaNarudzbe

                If z > 1 Then
                    myKopija = 1
                Else
                    myKopija = 0
                End If

                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If z = HrBrojPrimjerakaNarudzbe Then
                        PrintNarudzbeRAW(0, 0, 1, 0)
                    Else
                        PrintNarudzbeRAW(0, 0)
                    End If
                Else
                    If z = HrBrojPrimjerakaNarudzbe Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, 1)
                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0, 0)
                    End If
                End If

            Next

            Dim dtLoyalty As DataTable = Nothing
            Dim nazivKupca As String = ""

            ' Payment type 0 decides whether a customer must be entered before charging.
            dtLoyalty = SelectResult("Select ObaveznaIdentifikacija from VrstePlacanja where ID = 0", False)
            If dtLoyalty.Rows(0)("ObaveznaIdentifikacija") = False Then
                If update_kolicina_za_naplatu() = True Then
                    ' naplati_sve runs only when update_kolicina_za_naplatu returns True. The two
                    ' branches differ only in the customer name argument.
                    naplati_sve(0, lblStol.Text, "", 1, 0, , , btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, "1")
                End If

            Else
                nazivKupca = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False)
                ' An empty customer name cancels the charge, although the order printouts above
                ' have already been made.
                If nazivKupca = "" Then
                    Exit Sub
                End If

                ' fakturiranje
                If update_kolicina_za_naplatu() = True Then
                    naplati_sve(0, lblStol.Text, nazivKupca, 1, 0, , , btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, "1")
                End If

            End If


            PosDisp("", lblIznos.Text, "", "", My.Resources.GOTOVINA0)

            'provjera postoji li prijava blagajnika sa svaki racun ili stol
            If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
                fnParking = False
                frmLoginUGO.Show()
                Me.Close()
                Exit Sub
            End If

            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                fnParking = False
                Prikaz()
                PrikažiStol(lblStol.Text)
            Else
                'grafički prikaz
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    fnParking = False
                    frmPlanStolova.Show()
                    Me.Close()
                Else
                    fnParking = False
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Finds which of the register's eight function slots (Funk1 to Funk8 in Kase) holds code 27
    ''' and toggles mPorez2 between "1" and "2", relabelling that button. Any value other than "1",
    ''' such as an unset one, switches to "1" with the POREZ_1 caption on the first press.
    ''' </summary>
    Private Sub FunkPorez2()

        Try
            Dim dtKase As DataTable = Nothing
            Dim i As Integer = 0

            For i = 0 To 7
                ' The column name is built from the slot index, for example i = 0 reads Funk1. One
                ' query runs per slot until a match is found.
                dtKase = SelectResult("Select Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False)
                If dtKase.Rows.Count > 0 Then
                    If dtKase.Rows(0)("Funk" & (i + 1).ToString) = 27 Then
                        If mPorez2 = "1" Then
                            MyControlArray(i).Text = My.Resources.POREZ_2
                            mPorez2 = "2"
                        Else
                            MyControlArray(i).Text = My.Resources.POREZ_1
                            mPorez2 = "1"
                        End If
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            'GREŠKA
            MsgBox(ex.Message)
        End Try
    End Sub


    Public Sub FunkAkontacija()
        Dim a As Integer
        Dim IdKupca As Long
        Dim cmd1 As SqlClient.SqlCommand
        Dim AkontacijaIznos As Decimal
        Dim ry As String = ""

        ' Confirmation, customer choice and amount entry all come before anything is printed or
        ' deleted.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.AKONTACIJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The command is bound to the shared myConnection and mTransaction. A CommandTimeout of 0
        ' removes the time limit.
        cmd1 = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd1.CommandTimeout = 0

        IdKupca = 0
        AkontacijaIznos = 0

        IdKupca = frmFindKupac.FindKupac(0, 0)

        ' FindKupac returning 0 means no customer was chosen.
        If IdKupca = 0 Then
            Poruka(My.Resources.ODABERITE_KUPCA)
            My.Application.DoEvents()
            Exit Sub
        End If

        AkontacijaIznos = frmKolicina.Num(1, My.Resources.UNESITE_IZNOS_AKONTACIJE, 0)

        ' A zero deposit is allowed, but only after a second confirmation.
        If AkontacijaIznos = 0 Then
            If moj_msgbox(My.Resources.IZNOS_AKONTACIJE_JE_NULA & vbNewLine & vbNewLine & My.Resources.ŽELITE_LI_POTVRDITI_AKONTACIJU, My.Resources.AKONTACIJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Prints the deposit slip PrimjerakaAkontacija times, default 1.
        For a = 1 To GetSetting(myEXEname, "Param", "PrimjerakaAkontacija", 1)
            IspisAkontacije(IdKupca, AkontacijaIznos)
        Next a

        PosDisp("", Format(AkontacijaIznos, "#,##0.00"), "", "", My.Resources.AKONTACIJA0)

        'brišem stavke
        cmd1.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
        cmd1.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
        cmd1.Parameters.AddWithValue("@Stol", lblStol.Text)
        ry = "Delete from Narudzbe WHERE MT=@MT and Kasa=@Kasa and Stol = @Stol"
        cmd1.CommandText = ry
        cmd1.ExecuteNonQuery()
        ' A failure deleting the table name is swallowed so that PrikažiStol still runs, but a
        ' failure deleting Narudzbe above propagates.
        Try
            ry = "Delete from StoloviNaziv WHERE MT=@MT and Kasa=@Kasa and Stol = @Stol"
            cmd1.CommandText = ry
            cmd1.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'Called just to change the color of the table 
        PrikažiStol(lblStol.Text)

    End Sub

    Public Sub FunkIzvratNovca()
        Dim IznosZapNovca As Decimal
        Dim IznosArtikli As Decimal
        Dim NovacZaIzvrat As Decimal

        'provjera kolicine
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        End If

        Try
            'kod pocetka zbroji parking dodajem kao nula jer formu koristim za sve
            IznosArtikli = lblIznos.Text
            IznosZapNovca = 0
            NovacZaIzvrat = 0

            IznosZapNovca = frmIzvratUGO.Num(1, My.Resources.UNESITE_ZAPRIMLJENI_IZNOS_NOVC, 0, , IznosArtikli)
            ' A received amount of 0 cancels without charging.
            If IznosZapNovca = 0 Then
                Exit Sub
            Else
                'naplata koliko se tražin odabirom Gotovina opcije pa ispis racuna kroz nju
                FunkGotovina()

                ' Example: a total of 37.50 and 50.00 received give 12.50, shown as "12.50".
                ' Change of 0 or less shows no dialog.
                NovacZaIzvrat = IznosZapNovca - IznosArtikli
            End If

            'prikaz izvrat novca
            If NovacZaIzvrat > 0 Then
                frmIzvrat.lblPovrat.Text = Format(NovacZaIzvrat, "#,##0.00")
                frmIzvrat.ShowDialog()
            End If

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_IZVRATU_NOVCA & vbNewLine & vbNewLine & ex.Message, My.Resources.IZVRAT, , MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Configures and opens the shared COMPort for a scale type. Types 0 and 2 also receive an
    ''' initialization write. Other tipVage values keep the previous settings but still try to open
    ''' the port.
    ''' </summary>
    Sub OpenMySerialPort(portname As String, ByVal tipVage As Integer)

        ' An already open port is closed with RTS and DTR cleared, and the code waits 200 ms
        ' before it is reconfigured.
        If COMPort.IsOpen = True Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()
            Application.DoEvents()
            Threading.Thread.Sleep(200)
        End If


        ' Type 0 uses 9600 baud 8N1, type 1 uses 38400 baud with 7 data bits, types 2 and 4 use
        ' 19200 8N1 (type 4 with 5-second timeouts), and type 3 uses 1200 baud with 7 data bits
        ' and odd parity.
        If tipVage = 0 Then 'Bizerba
            COMPort.PortName = portname
            COMPort.BaudRate = 9600
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 8
            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000

        ElseIf tipVage = 1 Then 'Easy
            COMPort.PortName = portname
            COMPort.BaudRate = 38400
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 7
            COMPort.Handshake = IO.Ports.Handshake.None
            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000
        ElseIf tipVage = 2 Then 'Aclas Kosvag
            COMPort.PortName = portname
            COMPort.BaudRate = 19200
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 8
            COMPort.Handshake = IO.Ports.Handshake.None
            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000
        ElseIf tipVage = 3 Then 'digi DS-238s
            COMPort.PortName = portname
            COMPort.BaudRate = 1200
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.Odd
            COMPort.DataBits = 7
            COMPort.Handshake = IO.Ports.Handshake.None
            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000
        ElseIf tipVage = 4 Then 'Aclas Kosvag
            COMPort.PortName = portname
            COMPort.BaudRate = 19200
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 8
            COMPort.Handshake = IO.Ports.Handshake.None
            COMPort.WriteTimeout = 5000
            COMPort.ReadTimeout = 5000
        End If

        Try
            ' An open failure only shows the message. The writes below are guarded by IsOpen, so
            ' nothing is sent to a closed port.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        If tipVage = 0 Then
            ' inicijalizacija tipke vage
            If COMPort.IsOpen Then
                ' WriteLine also appends the port's NewLine after these characters.
                COMPort.WriteLine(Chr(73) + Chr(80) + Chr(13))
            End If
        ElseIf tipVage = 2 Then
            ' inicijalizacija tipke vage
            If COMPort.IsOpen Then
                COMPort.WriteLine(Chr(5))
            End If
        End If

    End Sub


End Class
