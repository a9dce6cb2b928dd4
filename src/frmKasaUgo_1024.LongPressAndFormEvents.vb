' Handles long presses on table-screen buttons, the guest-count button, and the timers and serial
' port that follow the form's lifecycle. Each _timer tick increments the milliseconds counter; at
' 20 ticks the timer stops, _odradjen_long_press is set, and the action named in
' _long_press_button runs: renaming a sub-table, or reversing the latest order moved away from
' this table. All SQL runs on myConnection inside mTransaction. Activation enables Timer1 and
' Timer4; deactivation and closing disable them, and closing also closes the serial port.
Option Explicit On

Imports BigInteger
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Tring.Utils.Fiscal
Imports Tring.Fiscal
Imports GRCMidCSC
Imports System.Threading
Imports IN2_connector
Imports RestSharp
Imports LoyaltyBarcode
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports LoyCardConnector
Imports LoyCardDataModel
Imports SmartSRVConector

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' Created after InitializeComponent, so the form handed to clsCbutton already holds its
        ' designer controls.
        MyControlArray = New clsCbutton(Me)
    End Sub


    ''' <summary>
    ''' Sized from the BrzeTipke registry setting when the instance is built; the upper bound is
    ''' n-1, so the default 30 gives slots 0 to 29.
    ''' </summary>
    Dim mButtonFavorit(CInt(GetSetting(myEXEname, "Param", "BrzeTipke", "30")) - 1) As CButtonLib.CButton
    Dim mPolaPolaSeKoristi As Boolean = False
    Private WithEvents COMPort As New System.IO.Ports.SerialPort
    Public mPorez2 As String = "1"


    ''' <summary>
    ''' Read once per form instance; true only when option 214 is "1".
    ''' </summary>
    Dim prikazani_podstolovi As Boolean = IIf(read_opt(1, 214, False) = "1", True, False)

    Private WithEvents _timer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Names the action a finished long press runs, "PODSTOL" or "VIP"; cleared after the action.
    ''' </summary>
    Dim _long_press_button As String = ""
    Dim _odradjen_long_press As Boolean = False
    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        milliseconds += 1

        ' Bound to the shared connection and transaction, so the writes below join mTransaction.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        ' Counts ticks, not milliseconds; real duration depends on _timer.Interval, e.g. a 100 ms
        ' interval makes 20 ticks two seconds.
        If milliseconds >= 20 Then
            _timer.Stop()
            _odradjen_long_press = True

            If _long_press_button = "PODSTOL" Then


                ' A Nothing result means the keyboard was cancelled, and the database is left
                ' untouched.
                Dim naziv_podstola = frmTipkovnica.ABC(False, True, True, True, False, "")
                If naziv_podstola = Nothing Then Exit Sub

                Try
                    ' Delete-then-insert keeps one name row per mt, kasa, podbroj, stol and
                    ' podstol; doubled single quotes keep a name such as O'Neil as one SQL
                    ' literal.
                    cmd.CommandText = "delete from podstolovi_naziv where mt=" & myMT & " and kasa=" & myKasa & " and podbroj=" & myPodBrKase & " and stol=" & CInt(lblStol.Text) & " and podstol=" & _podstol &
                      "; insert into podstolovi_naziv (mt,kasa,podbroj,stol,podstol,naziv) values (" & myMT & "," & myKasa & "," & myPodBrKase & "," & CInt(lblStol.Text) & "," & _podstol & ",'" & Replace(naziv_podstola, "'", "''") & "')"

                    cmd.ExecuteNonQuery()

                    ' Searches only gbGrid's direct children (False disables recursion); _podstol
                    ' 3 looks for btn_podstol3. If none is found, the next line throws into the
                    ' empty Catch after the name is already written.
                    Dim btn_p = CType(gbGrid.Controls.Find("btn_podstol" & _podstol, False).FirstOrDefault, CButtonLib.CButton)
                    btn_p.Font = New System.Drawing.Font("Arial Black", 10)

                    btn_p.Text = naziv_podstola

                Catch ex As SqlException
                    ' Only SQL errors are shown; any other exception is ignored.
                    moj_msgbox(ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Catch ex As Exception

                End Try



            ElseIf _long_press_button = "VIP" Then

                ' Reversal is allowed only while the current table shows no order lines.
                If dgvKasaUgo.Rows.Count > 0 Then
                    _timer.Stop()
                    Exit Sub
                End If

                ' Uses the latest closing time of a closed Z for this MT, or 1900-01-01 if there
                ' is none, so only orders moved since that closing count.
                Dim dtt = SelectResult("select isnull(max(DatumZatvaranja),'1900-01-01') datum from Z where otvoreno=0 and mt=" & myMT, False, Nothing)


                ' Finds the highest order moved out of this table (stol_old) per destination
                ' table. With several destinations, only the first row is used, and the query has
                ' no ORDER BY.
                Dim ds = SelectResult("select isnull(max(BrojNarudzbe),0) Br, Stol from Narudzbe where vip_time > '" & Format(dtt.Rows(0)("datum"), "yyyy-MM-dd HH:mm:ss") & "' and stol_old=" & CInt(lblStol.Text) & " group by stol", False, Nothing)

                If ds.Rows.Count = 0 Then Exit Sub

                Dim max_br As Integer = ds.Rows(0)("br")
                Dim old_stol As Integer = ds.Rows(0)("stol")

                If max_br = 0 Then Exit Sub
                ' One batch, two inserts. The first copies the order's lines on old_stol as order
                ' max_br+1 with negated quantities, cancelling them there. The second copies them
                ' to this table as order 1 with stol_old set to old_stol. Example: order 7 moved
                ' to table 12 gives order 8 with -qty on table 12 and order 1 here.
                cmd.CommandText = "INSERT INTO Narudzbe (mt,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP, 
Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4, 
OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije, 
ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar,MalaPorcija,MenuPrilozi, 
ZendalioCombo,AndroidStatus,orderman_snr,ArtikliBON,ArtikliPOVRAT,gantner_id,podstol,MM,gg_status, 
za_naplatu,stol_old,vip_time) 
SELECT MT,Kasa,Stol,BrojNarudzbe+1,BrStavke,Vrijeme," & myID & ",Tanjur,IDArtikla,Naziv,-Kolicina,Cijena,Vrsta,Printer,PDV,PP, 
1,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4, 
OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije, 
ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar,MalaPorcija,MenuPrilozi, 
ZendalioCombo,AndroidStatus,orderman_snr,ArtikliBON,ArtikliPOVRAT,gantner_id,podstol,MM,gg_status, 
za_naplatu,stol_old,getdate() 
FROM Narudzbe 
WHERE Stol=" & old_stol & " and BrojNarudzbe=" & max_br & "  INSERT INTO Narudzbe (mt,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP, 
Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4, 
OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije, 
ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar,MalaPorcija,MenuPrilozi, 
ZendalioCombo,AndroidStatus,orderman_snr,ArtikliBON,ArtikliPOVRAT,gantner_id,podstol,MM,gg_status, 
za_naplatu,stol_old,vip_time) 
SELECT MT,Kasa," & CInt(lblStol.Text) & ",1,BrStavke,Vrijeme," & myID & ",Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP, 
1,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4, 
OpcijaID4,OpcijaIDGrupe5,OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,Fax,Dostava,VrstaCijene,NazivAkcije, 
ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun,Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar,MalaPorcija,MenuPrilozi, 
ZendalioCombo,AndroidStatus,orderman_snr,ArtikliBON,ArtikliPOVRAT,gantner_id,podstol,MM,gg_status, 
za_naplatu," & old_stol & ",getdate() 
FROM Narudzbe 
WHERE Stol=" & old_stol & " and BrojNarudzbe=" & max_br

                Try
                    cmd.ExecuteNonQuery()
                    ' The tag is set only when the batch succeeds.
                    Me.Tag = "VIP_VRACENO"
                Catch ex As Exception
                    moj_msgbox(ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
                ' The table is redrawn whether or not the reversal succeeded.
                PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)

            End If
            _long_press_button = ""

        End If
    End Sub
    Private Sub FunkBrojOsoba(sender As Object)
        ' The dialog opens with the button's current guest count as its starting value.
        Dim br_osoba As Integer = Convert.ToInt32(frmKolicina.Num(False, "BROJ OSOBA", False, CInt(CType(sender, CButtonLib.CButton).Text), False, False, False, -1, -1, False))



        Dim dt As DataTable
        ' Counts unfinished (zavrseno=0) guest-count rows for this table, register, MT and current
        ' Z within the year of ZBO_Datum.
        dt = SelectResult("select count(*) Uk from broj_osoba where year(prva_narudzba) = " & (ZBO_Datum(myMT).Year) & " and z=" & CInt(ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0"))) & " and mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and brkase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and stol = " & CInt(lblStol.Text) & " and zavrseno=0", False, Nothing)

        Try
            Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
            ' With no open row, a new one is inserted with prva_narudzba set to now. Otherwise
            ' every matching open row gets the new count.
            If dt.Rows(0)("Uk") = 0 Then
                cmd.CommandText = "Insert into broj_osoba (z,mt,brkase,stol,broj_osoba,prva_narudzba,zadnja_narudzba,zavrseno) values (" _
                    & CInt(ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0"))) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                    & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & CInt(lblStol.Text) & "," & br_osoba & ",getdate(),'',0)"
            Else
                cmd.CommandText = "Update broj_osoba set broj_osoba=" & br_osoba & " where year(prva_narudzba) = " & (ZBO_Datum(myMT).Year) _
                    & " and z=" & CInt(ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0"))) _
                    & " and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and brkase=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                    & " and stol = " & CInt(lblStol.Text) & " and zavrseno=0"
            End If

            cmd.ExecuteNonQuery()

            ' The button shows the new count only after the write succeeds.
            CType(sender, CButtonLib.CButton).Text = br_osoba.ToString

        Catch ex As Exception
            moj_msgbox(ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub


    Private Sub frmKasaUgo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Timer1 and Timer4 run only while this form is the active window.
        Timer1.Enabled = True
        Timer4.Enabled = True
    End Sub

    Private Sub frmKasaUgo_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Timer1.Enabled = False
        Timer4.Enabled = False
    End Sub

    Private Sub frmKasaUgo_1024_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Timer1.Enabled = False
            Timer4.Enabled = False
            ' Errors from closing the port are swallowed, so closing the form is never
            ' interrupted.
            CloseMySerialPort()

        Catch ex As Exception

        End Try


    End Sub

    Dim _masa_s_vage As Decimal = 0

End Class
