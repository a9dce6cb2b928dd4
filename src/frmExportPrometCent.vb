' Exports a date range of sales receipts from the SQL database into five dBase files in a
' per-location folder, then runs each file through an external encryption program. The two date
' buttons fill the text boxes in dd.MM.yyyy form, and the confirm button checks them and calls
' ExportPrometCent. That function resets the output folder from template DBF files, opens one Jet
' OLE DB connection on it and fills the files in a fixed order: receipt headers, items, payments,
' comments and fiscal rows. Every INSERT goes through IzvrsiInsert on one shared command, and the
' two Cent lookup functions map local IDs to external IDs. After the connection closes, Kriptiraj
' turns each plain file into its P-prefixed name, and the plain copy is deleted whether or not
' that step succeeds.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.IO.File
Imports System.Data.OleDb

Public Class frmExportPrometCent

    ''' <summary>
    ''' Fills the start date. The result of frmKolicina.NumDatum is passed through IzrDatum and
    ''' rewritten as dd.MM.yyyy. That 10-character form is what btnPotvrdi checks by length and what
    ''' ExportPrometCent later parses with Convert.ToDateTime.
    ''' </summary>
    Private Sub btnOd_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOd.MouseUp
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")

    End Sub

    ''' <summary>
    ''' Same flow as btnOd, for the end date. ExportPrometCent extends this date to 23:59:59 so the
    ''' whole end day is included.
    ''' </summary>
    Private Sub btnDo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDo.MouseUp
        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0D, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    ''' <summary>
    ''' Cancels without exporting and returns to frmExportImportCent.
    ''' </summary>
    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        frmExportImportCent.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, checks both date boxes, runs the export and reports the outcome.
    ''' ExportPrometCent catches its own exceptions and returns False, so a failed export normally
    ''' ends in the not-successful message followed by frmOstaleFunkcije. The local Catch handles
    ''' only exceptions raised outside that function, and those send the user back to
    ''' frmExportImportCent instead.
    ''' </summary>
    Private Sub btnPotvrdi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPotvrdi.MouseUp
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.EXPORT_U_CENT, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then Exit Sub
        Try
            Dim dtTemp As DataTable = Nothing
            Dim sql As String = ""

            ' Each box must hold exactly 10 characters and pass IsNumeric. The first box that
            ' fails shows its own message, and the export does not start.
            If Not Len(txtOd.Text) = 10 Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
                Exit Sub
            End If

            If Not Len(txtDo.Text) = 10 Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
                Exit Sub
            End If

            If Not (IsNumeric(txtOd.Text)) Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
                Exit Sub
            End If

            If Not (IsNumeric(txtDo.Text)) Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
                Exit Sub
            End If

            ' Either result closes this form and opens frmOstaleFunkcije; only the message text
            ' differs.
            If Not ExportPrometCent() Then
                moj_msgbox(My.Resources.IZVOZ_PODATAKA_NIJE_USPJEŠNO_O, My.Resources.IZVOZ_PODATAKA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(My.Resources.IZVOZ_PODATAKA_USPJEŠNO_ODRAĐE, My.Resources.IZVOZ_PODATAKA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            frmOstaleFunkcije.Show()
            Me.Close()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_IZVOZU_PODATAKA + vbNewLine + ex.Message, My.Resources.IZVOZ_PODATAKA_CENT, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            frmExportImportCent.Show()
            Me.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Builds the export for the location whose number is stored in the Param/MT setting. Returns
    ''' True only when every file was filled and all five encryption steps returned True. Any
    ''' exception is shown inside this function and turned into False.
    ''' </summary>
    Private Function ExportPrometCent() As Boolean
        Dim MT As Integer
        Dim VanjskiID As Integer
        Dim PathCent As String
        Dim ConnData As String
        Dim MyConnPartner As OleDbConnection
        Dim MyCommandPartner As OleDbCommand

        'Trazi se instalirana aplikacija za kriptiranje lozinke
        If Dir("C:\Smart\Cript\SCR.EXE") = "" Then
            moj_msgbox(My.Resources.NEDOSTAJE_APLIKACIJA_ZA_KRIPTI, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return False
        End If


        ' The encryption program was checked just above, before any file is touched, so a missing
        ' program leaves the previous export files as they are. DoEvents lets the wait message
        ' paint before the long run of queries blocks the UI thread.
        poruka_radim(False, My.Resources.IZVOZ_PODATAKA_PROMET_PRIČEKAJ, "")
        My.Application.DoEvents()

        Dim dt As DataTable = Nothing
        ' PathCent and MT come from the program's registry settings through GetSetting; MT falls
        ' back to 0 when the setting is missing.
        PathCent = GetSetting(myEXEname, "Param", "PathCent", "C:\")
        MT = GetSetting(myEXEname, "Param", "MT", "0")

        ' The location's VanjskiID names the output folder. If no MT row matches, VanjskiID stays
        ' 0 and the folder becomes PM_0000.
        Dim dt2 As DataTable = SelectResult("Select VanjskiID from MT where MT=" + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
        If dt2.Rows.Count > 0 Then
            VanjskiID = dt2.Rows(0)("VanjskiID")
        End If

        Dim sql As String = ""
        ' Jet's dBase IV driver treats the Data Source folder as the database and each DBF file in
        ' it as a table, which is why the INSERTs below name tables such as RENRACU.DBF. Example:
        ' PathCent D:\Exp with VanjskiID 7 gives D:\Exp\PM_0007\Promet.
        ConnData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet;" + _
                                                    "Extended Properties=dBase IV"
        MyConnPartner = New OleDbConnection(ConnData)
        MyCommandPartner = New OleDbCommand(sql, MyConnPartner)
        ' A timeout of 0 lets each statement run without a time limit. This single command object
        ' is reused for every INSERT in the export.
        MyCommandPartner.CommandTimeout = 0
        Try

            ' Both folder levels are created before Open, because the connection's Data Source
            ' must be an existing folder.
            If Not My.Computer.FileSystem.DirectoryExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0")) Then _
                My.Computer.FileSystem.CreateDirectory(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0"))
            If Not My.Computer.FileSystem.DirectoryExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + "\Promet") Then _
                My.Computer.FileSystem.CreateDirectory(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + "\Promet")

            'Otvaranje konekcije
            MyConnPartner.Open()
            ' Encrypted files from an earlier run are removed first, so a run that fails part way
            ' leaves no older P-prefixed file that could be taken for this run's output.
            If My.Computer.FileSystem.FileExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRACU.DBF") Then 'Datoteka prometa postoji
                My.Computer.FileSystem.DeleteFile(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRACU.DBF")
            End If

            If My.Computer.FileSystem.FileExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENSTAV.DBF") Then 'Datoteka prometa postoji
                My.Computer.FileSystem.DeleteFile(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENSTAV.DBF")
            End If

            If My.Computer.FileSystem.FileExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENPLAC.DBF") Then 'Datoteka prometa postoji
                My.Computer.FileSystem.DeleteFile(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENPLAC.DBF")
            End If


            If My.Computer.FileSystem.FileExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENKOME.DBF") Then 'Datoteka prometa postoji
                My.Computer.FileSystem.DeleteFile(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENKOME.DBF")
            End If

            If My.Computer.FileSystem.FileExists(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRNFI.DBF") Then 'Datoteka prometa postoji
                My.Computer.FileSystem.DeleteFile(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRNFI.DBF")
            End If


            ' Each empty template from C:\Smart\Cent is copied under the name without the leading
            ' P, overwriting any leftover plain file. The inserts write into these copies, and
            ' Kriptiraj later produces the P-named files from them.
            My.Computer.FileSystem.CopyFile("C:\Smart\Cent\PRENRACU.DBF", _
                                            PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENRACU.DBF", True)

            My.Computer.FileSystem.CopyFile("C:\Smart\Cent\PRENSTAV.DBF", _
                                            PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENSTAV.DBF", True)
            My.Computer.FileSystem.CopyFile("C:\Smart\Cent\PRENPLAC.DBF", _
                                           PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                   "\Promet\RENPLAC.DBF", True)

            My.Computer.FileSystem.CopyFile("C:\Smart\Cent\PRENKOME.DBF", _
                                           PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                   "\Promet\RENKOME.DBF", True)

            My.Computer.FileSystem.CopyFile("C:\Smart\Cent\PRENRNFI.DBF", _
                                           PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                   "\Promet\RENRNFI.DBF", True)


            'glava računa
            sql = " Select MPRGlava.ID, Kase.VanjskiID as Kasa, MT.VanjskiID as MT, MPRGlava.BrRacuna," _
                 & " MPRGlava.Stol,  'Z' as OTVOREN, MPRGlava.DatumRacuna, MPRGlava.Sat, isnull(Operateri.ImeOperatera,'') as ImeOperatera, MPRGlava.TipGosta, '1' as JEZIK, MPRGlava.Storno,MPRGlava.StornoVezaID, MPRGlava.ZKI,MPRGlava.JIR" _
                 & " FROM MPRGlava" _
                 & " inner join Kase on Kase.BrKase = MPRGlava.Kasa" _
                 & " inner join (select distinct MPRPlacanja.ID from MPRPlacanja inner join VrstePlacanja on VrstePlacanja.ID=MPRPlacanja.IDPlacanja) P on MPRGlava.ID=P.ID" _
                 & " inner join MT on MT.MT = MPRGlava.MT" _
                 & " left join Operateri on MPRGlava.Operater = Operateri.ID" _
                 & " where MPRGlava.MT = " & MT _
                 & " and MPRGlava.Datum between  '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                 & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                 & " order by MPRGlava.Kasa, mprglava.BrRacuna,MPRGlava.DatumRacuna, MPRGlava.Sat"


            ' Header query: one row per receipt of this MT whose Datum falls between 00:00:00 of
            ' the start day and 23:59:59 of the end day. The inner join on distinct payment IDs
            ' matched to VrstePlacanja drops receipts that have no such payment, and DISTINCT
            ' keeps a receipt with several payments to one row. Kasa and MT come out as their
            ' VanjskiID values, and a missing operator gives an empty name.
            dt = SelectResult(sql, False, Nothing)

            ' For each receipt, three extra queries derive OBR_POREZ, the discount and the payment
            ' code before one RENRACU row is written.
            For i = 0 To dt.Rows.Count - 1
                Dim Konobar As String = ""
                ' KONOBAR takes at most the first 30 characters of the operator name.
                Konobar = Mid(dt.Rows(i)("ImeOperatera"), 1, 30)

                '------------------------------------------------------------------
                Dim OBR_POREZ As String = "N" '-> kada imate samo jedan porez svi proizvodi imaju isti porez
                '-> kada imate više poreza a svi proizvodi imaju sve poreze N
                '-> kada imate više poreza a neki proizvodi imaju jedan porez a neki drugi (T-ako se neplaca PPP porez 
                '   D -> gorej porez 'općeniti'
                '   S -> nešto treće
                Dim dtPorezi As DataTable = SelectResult("Select VrstaPoreza from MPRPorezi where ID=" & dt.Rows(i)("ID") & " group by VrstaPoreza", False, Nothing)
                ' OBR_POREZ is chosen from the number of distinct VrstaPoreza values on the
                ' receipt. Exactly two gives S. Exactly one gives D when that value is 0 and T
                ' otherwise. None, or three or more, leave N.
                If dtPorezi.Rows.Count > 0 Then
                    If dtPorezi.Rows.Count = 2 Then 'dva tipa poreza imate u bazu-> kada imate više poreza a svi proizvodi imaju sve poreze N
                        OBR_POREZ = "S"
                    ElseIf dtPorezi.Rows.Count = 1 Then 'jedan tip poreza-> kada samo jedan porez imate svi proizvodi imaju isti porez
                        If dtPorezi.Rows(0)("VrstaPoreza") = 0 Then 'PDV-> kada imate dva tipa porez D ( u ovom slučaju PDV )
                            OBR_POREZ = "D"
                        Else 'PPP porez -> ako imate PPP u bazi rquired u CENTU that you have PDV OBR_POREZ = 'T"
                            OBR_POREZ = "T"
                        End If

                    End If
                End If
                '------------------------------------------------------------------

                Dim Storno As String = ""

                ' A receipt with both Storno and StornoVezaID nonzero gets +, one with Storno 0
                ' but a StornoVezaID gets -, and one without a StornoVezaID keeps an empty STORNO.
                If dt.Rows(i)("Storno") <> 0 And dt.Rows(i)("StornoVezaID") <> 0 Then
                    Storno = "+"
                ElseIf dt.Rows(i)("Storno") = 0 And dt.Rows(i)("StornoVezaID") <> 0 Then
                    Storno = "-"
                End If


                Dim Popust As Decimal = 0
                ' The largest item discount on the receipt is written as the whole receipt's
                ' POPUST.
                Dim dtPopust As DataTable = SelectResult("Select Max(Popust) as Popust from MPRStavke where ID=" & dt.Rows(i)("ID"), False, Nothing)
                If dtPopust.Rows.Count > 0 Then
                    Popust = dtPopust.Rows(0)("Popust")
                End If

                'privremeno
                Dim FiskNacinPlacanja As String = "X"
                ' Two or more payment rows give O, whatever their types. A single row maps by
                ' Vrsta: 0 to G, 1 to K, 2 to O when SlanjeUPU is set and X otherwise, 3 to T when
                ' SlanjeUPU is set and X otherwise, and any other value to X. A receipt with no
                ' rows keeps X.
                Dim dtPlacanja As DataTable = SelectResult(" Select VrstePlacanja.Vrsta,VrstePlacanja.SlanjeUPU from VrstePlacanja inner join MPRPlacanja on VrstePlacanja.ID=MPRPlacanja.IDPlacanja where MPRPlacanja.ID=" & dt.Rows(i)("ID"), False, Nothing)
                If dtPlacanja.Rows.Count > 0 Then
                    If dtPlacanja.Rows.Count > 1 Then
                        FiskNacinPlacanja = "O"
                    ElseIf dtPlacanja.Rows(0)("Vrsta") = "0" Then
                        FiskNacinPlacanja = "G"
                    ElseIf dtPlacanja.Rows(0)("Vrsta") = "1" Then
                        FiskNacinPlacanja = "K"
                    ElseIf dtPlacanja.Rows(0)("Vrsta") = "2" Then
                        If dtPlacanja.Rows(0)("SlanjeUPU") = True Then
                            FiskNacinPlacanja = "O"
                        Else
                            FiskNacinPlacanja = "X"
                        End If
                    ElseIf dtPlacanja.Rows(0)("Vrsta") = "3" Then
                        If dtPlacanja.Rows(0)("SlanjeUPU") = True Then
                            FiskNacinPlacanja = "T"
                        Else
                            FiskNacinPlacanja = "X"
                        End If
                    Else
                        FiskNacinPlacanja = "X"
                    End If
                End If


                ' Dates, times and numbers are written into the SQL text; only the ? slots are
                ' bound. POPUST has its comma replaced by a dot because Decimal-to-string follows
                ' the current culture. Example: 12,5 becomes 12.5. The payment code from
                ' FiskNacinPlacanja goes to FISK_NAC_P, and RAZL_OSL_P is left empty.
                sql = "INSERT INTO RENRACU.DBF ( PROD_MJES,BROJ_RN,BROJ_STOLA,OTVOREN,DATUM,VRIJEME,KONOBAR,TIP_GOSTA,JEZIK,OBR_POREZ,RAZL_OSL_P,STORNO,POPUST,FISK_NAC_P,ZKI,JIR,BROJ_RN_F,OZN_POSL_P,BR_NAPL_UR,BROJ_ISP) " _
                      & " VALUES ( ?,?,?,'Z','" & Format(dt.Rows(i)("DatumRacuna"), "yyyy-MM-dd") & "','" _
                      & Format(Convert.ToDateTime(dt.Rows(i)("Sat")), "HH:mm:ss") & "',?,?,'1','" & OBR_POREZ & "','','" & Storno & "'," & Strings.Replace(Popust, ",", ".") & ",'" & FiskNacinPlacanja _
                      & "',?,?,?,?,?,1)"

                ' Ten values fill the ten ? slots in slot order. PROD_MJES and BR_NAPL_UR both get
                ' the register's VanjskiID, BROJ_RN and BROJ_RN_F get the receipt number, and
                ' OZN_POSL_P gets the location's VanjskiID. Receipt numbers are right-aligned to 6
                ' characters, so 42 becomes four spaces followed by 42; numbers of 6 or more
                ' digits are left unchanged.
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dt.Rows(i)("Kasa")), dt.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), _
                             Convert.ToString(dt.Rows(i)("Stol")), Konobar, Convert.ToString(dt.Rows(i)("TipGosta")), _
                             Convert.ToString(dt.Rows(i)("ZKI")), Convert.ToString(dt.Rows(i)("JIR")), dt.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), _
                             Convert.ToString(dt.Rows(i)("MT")), Convert.ToString(dt.Rows(i)("Kasa")))
            Next i

            sql = " Select Kase.VanjskiID as Kasa, MPRGlava.BrRacuna, MPRStavke.BrStavke, MPRStavke.IDArtikla,  MPRStavke.Kolicina, MPRStavke.MPC, 0 as NAB_CIJ, MPRGlava.MT, Artikli_Dodatno.MTCent,  0 as BROJ_NAR, 1 as PO_NORMA " _
                  & " FROM MPRGlava " _
                  & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " inner join MPRStavke on MPRGlava.ID = MPRStavke.ID " _
                  & " inner join Artikli_Dodatno on MPRStavke.IDArtikla = Artikli_Dodatno.IDArtikla " _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " order by MPRGlava.Kasa, MPRGlava.BrRacuna, MPRStavke.BrStavke"
            ' Item query: every item of this MT's receipts in the date range, in register, receipt
            ' and item order. The inner join to Artikli_Dodatno leaves out items whose article has
            ' no row there. The NAB_CIJ, BROJ_NAR and PO_NORMA columns in the select are not read,
            ' because the INSERT writes its own constants.
            dt = SelectResult(sql, False, Nothing)

            For i = 0 To dt.Rows.Count - 1
                ' Quantity and price are placed in the SQL text with the comma turned into a dot,
                ' as POPUST is above. Only the six ? slots are bound.
                sql = " INSERT INTO RENSTAV.DBF ( PROD_MJES,BROJ_RN,STAVKA,OBROK,KOLICINA,PRO_CIJ,NAB_CIJ,MJESTO_TR,MJESTO_IZD,BROJ_NAR,PO_NORMA ) " _
                     & " VALUES (?,?,?,?," & Strings.Replace(dt.Rows(i)("Kolicina"), ",", ".") & "," & Strings.Replace(dt.Rows(i)("MPC"), ",", ".") & ",0,?,?,'0',1)"
                ' Item numbers are padded to 2 characters, so 3 becomes a space followed by 3.
                ' OBROK gets the article's external ID, or an empty string when it cannot be
                ' found, and MTCent fills both MJESTO_TR and MJESTO_IZD.
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dt.Rows(i)("Kasa")), dt.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), _
                             dt.Rows(i)("BrStavke").ToString.PadLeft(2, " "), CentVanjskiIDArtikla(dt.Rows(i)("IDArtikla")), _
                             Convert.ToString(dt.Rows(i)("MTCent")), Convert.ToString(dt.Rows(i)("MTCent")))
            Next i


            sql = " Select MPRGlava.ID, Kase.VanjskiID as Kasa, MPRGlava.BrRacuna " _
                  & " from MPRGlava inner join (select distinct ID from MPRPlacanja) P on MPRGlava.ID = P.ID " _
                   & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " order by MPRGlava.ID, MPRGlava.Kasa, MPRGlava.BrRacuna "
            ' Payment query: every receipt of this MT in the date range that has at least one
            ' MPRPlacanja row, whatever the payment type.
            dt = SelectResult(sql, False, Nothing)

            ' TablePlacanja collects every payment row first, so that each row can carry a
            ' per-receipt sequence number for STAVKA.
            Dim TablePlacanja As New DataTable
            Dim Kasa As New DataColumn("Kasa", GetType(String))
            Dim BrRacuna As New DataColumn("BrRacuna", GetType(Int64))
            Dim BrStavke As New DataColumn("BrStavke", GetType(Int32))
            Dim IDPlacanja As New DataColumn("IDPlacanja", GetType(Int32))
            Dim Sifra As New DataColumn("Sifra", GetType(String))
            Dim Iznos As New DataColumn("Iznos", GetType(Decimal))


            TablePlacanja.Columns.Add(Kasa)
            TablePlacanja.Columns.Add(BrRacuna)
            TablePlacanja.Columns.Add(BrStavke)
            TablePlacanja.Columns.Add(IDPlacanja)
            TablePlacanja.Columns.Add(Sifra)
            TablePlacanja.Columns.Add(Iznos)


            Dim NewRow As DataRow
            If dt.Rows.Count > 0 Then
                Dim dtTemp As DataTable = Nothing
                ' Each receipt's payment rows are copied in the order SelectResult returns them
                ' and numbered from 1. A receipt with three payments gets STAVKA 1, 2 and 3, and
                ' the next receipt starts again at 1.
                For i = 0 To dt.Rows.Count - 1
                    dtTemp = SelectResult(" Select MPRPlacanja.IDPlacanja," _
                                           & "  MPRPlacanja.Sifra," _
                                           & " MPRPlacanja.Iznos " _
                                           & " from MPRPlacanja where ID=" & dt.Rows(i)("ID"), False, Nothing)
                    For G = 0 To dtTemp.Rows.Count - 1
                        NewRow = TablePlacanja.NewRow()
                        NewRow("Kasa") = dt.Rows(i)("Kasa")
                        NewRow("BrRacuna") = dt.Rows(i)("BrRacuna")
                        NewRow("BrStavke") = G + 1
                        NewRow("IDPlacanja") = dtTemp.Rows(G)("IDPlacanja")
                        NewRow("Sifra") = dtTemp.Rows(G)("Sifra")
                        NewRow("Iznos") = dtTemp.Rows(G)("Iznos")
                        TablePlacanja.Rows.Add(NewRow)
                    Next
                Next i
            End If


            ' One RENPLAC row is written per collected payment. TIP_PLAC is the payment type's
            ' external ID, or empty when it is not found. POTR_KART holds the first 8 characters
            ' of Sifra, IZNOS is the amount written into the text with a dot, and USLUGA is always
            ' N.
            For i = 0 To TablePlacanja.Rows.Count - 1
                sql = " INSERT INTO RENPLAC.DBF (PROD_MJES,BROJ_RN,STAVKA,TIP_PLAC,POTR_KART,IZNOS,USLUGA ) " _
                     & " VALUES (?,?,?,?,?," & Strings.Replace(TablePlacanja.Rows(i)("Iznos"), ",", ".") _
                     & ",'N')"
                ' PadLeft(1, " ") never changes a sequence number, so 10 is written as 10.
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(TablePlacanja.Rows(i)("Kasa")), TablePlacanja.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), _
                             TablePlacanja.Rows(i)("BrStavke").ToString.PadLeft(1, " "), _
                             CentVanjskiIDVrstePlacanja(TablePlacanja.Rows(i)("IDPlacanja")), Mid(TablePlacanja.Rows(i)("Sifra"), 1, 8))
            Next i


            Dim dtKupci As DataTable = Nothing
            Dim dtStorno As DataTable = Nothing
            Dim dtPar As DataTable = Nothing

            sql = " Select Kase.VanjskiID as Kasa, MPRGlava.BrRacuna, substring(isnull(Adresar.PB,''),1,60) as PB, substring(isnull(Adresar.NazivTvrtke,''),1,60) as NazivTvrtke, substring(isnull(Adresar.Adresa,''),1,60) as Adresa,substring(isnull(Adresar.Grad,''),1,60) as Grad" _
                  & " from MPRGlava" _
                  & " left join Adresar on Adresar.ID = MPRGlava.Kupac" _
                  & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' and MPRGlava.Kupac <> 0 and MPRGlava.BrojR1 <> 0" _
                  & " union all" _
                  & " Select Kase.VanjskiID as Kasa, MPRGlava.BrRacuna, " _
                  & " substring(isnull(AdresarEvidencijski.PB,''),1,60) as PB, substring(isnull(AdresarEvidencijski.Naziv,''),1,60) as NazivTvrtke, substring(isnull(AdresarEvidencijski.Adresa,''),1,60) as Adresa, substring(isnull(AdresarEvidencijski.Grad,''),1,60) as Grad" _
                  & " from MPRGlava " _
                  & " left join AdresarEvidencijski on AdresarEvidencijski.ID = MPRGlava.Kupac" _
                  & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " and MPRGlava.Kupac <> 0 and MPRGlava.BrojR1 = 0" _
                  & " order by Kasa, BrRacuna"

            ' Customer query: receipts with a nonzero Kupac. The details come from Adresar when
            ' BrojR1 is nonzero and from AdresarEvidencijski when it is zero, and UNION ALL joins
            ' both lists. Each text is cut to 60 characters, and NULL becomes empty. The sort uses
            ' the output names Kasa and BrRacuna, so it orders the combined list.
            dtKupci = SelectResult(sql, False, Nothing)

            sql = " select x.Kasa,x.BrRacuna,mprglava.BrRacuna as StornoRacun from (Select Kase.VanjskiID as Kasa, MPRGlava.BrRacuna, MPRGlava.StornoVezaID" _
                  & " from MPRGlava " _
                  & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " and MPRGlava.Storno<>0 and MPRGlava.StornoVezaID <> 0)x inner join Mprglava on MPRGlava.ID=x.StornoVezaID order by Kasa, BrRacuna"

            ' For each receipt with Storno and StornoVezaID both nonzero, the subquery x is joined
            ' back to MPRGlava through StornoVezaID to fetch the linked receipt's number. That
            ' number becomes the text of an S comment.
            dtStorno = SelectResult(sql, False, Nothing)

            sql = " Select Kase.VanjskiID as Kasa, MPRGlava.BrRacuna, substring(mprglava.ParagonBrRacun,1,60) as ParagonBrRacun" _
                  & " from MPRGlava" _
                  & " inner join Kase on Kase.BrKase=MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                  & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                  & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " and ParagonBrRacun <> '' order by Kasa, BrRacuna"

            ' Receipts with a non-empty ParagonBrRacun feed the J comments, with that value cut to
            ' 60 characters.
            dtPar = SelectResult(sql, False, Nothing)


            ' Each customer receipt yields four RENKOME rows with the same register and receipt
            ' number: A holds PB, B the name, E the address and F the city.
            For i = 0 To dtKupci.Rows.Count - 1
                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'A',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtKupci.Rows(i)("Kasa")), _
                             dtKupci.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtKupci.Rows(i)("PB")))

                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'B',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtKupci.Rows(i)("Kasa")), _
                             dtKupci.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtKupci.Rows(i)("NazivTvrtke")))

                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'E',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtKupci.Rows(i)("Kasa")), _
                             dtKupci.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtKupci.Rows(i)("Adresa")))

                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'F',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtKupci.Rows(i)("Kasa")), _
                             dtKupci.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtKupci.Rows(i)("Grad")))
            Next i

            ' The linked receipt number is written as plain text, without the 6-character padding
            ' used for BROJ_RN.
            For i = 0 To dtStorno.Rows.Count - 1
                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'S',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtStorno.Rows(i)("Kasa")), _
                             dtStorno.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtStorno.Rows(i)("StornoRacun")))
            Next i

            For i = 0 To dtPar.Rows.Count - 1
                sql = " INSERT INTO RENKOME.DBF (PROD_MJES,BROJ_RN,OZNAKA,TEKST) " _
                     & " VALUES (?,?,'J',?)"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dtPar.Rows(i)("Kasa")), _
                             dtPar.Rows(i)("BrRacuna").ToString.PadLeft(6, " "), Convert.ToString(dtPar.Rows(i)("ParagonBrRacun")))
            Next i


            sql = " Select Kase.VanjskiID as Kasa,MPRGlava.BrRacuna,MPRGlava.DatumRacuna,MPRGlava.Sat from MPRGlava" _
                  & " inner join Kase on Kase.BrKase = MPRGlava.Kasa" _
                  & " where MPRGlava.MT = " & MT _
                    & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "'" _
                    & " and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'" _
                  & " order by Kasa, MPRGlava.BrRacuna"
            dt = SelectResult(sql, False, Nothing)

            ' One RENRNFI row is written for every receipt of this MT in the date range, with no
            ' payment or customer filter. UUID and ERROR stay empty, and NAKN_DOST is 0.
            For i = 0 To dt.Rows.Count - 1
                sql = " INSERT INTO RENRNFI.DBF (PROD_MJES,BROJ_RN,DATUM,VRIJEME,UUID,NAKN_DOST,ERROR) " _
                     & " VALUES (?,?" _
                     & ",'" & Format(dt.Rows(i)("DatumRacuna"), "yyyy-MM-dd") _
                     & "','" & Format(Convert.ToDateTime(dt.Rows(i)("Sat")), "HH:mm:ss") & "','',0,'')"
                IzvrsiInsert(MyCommandPartner, sql, Convert.ToString(dt.Rows(i)("Kasa")), _
                             dt.Rows(i)("BrRacuna").ToString.PadLeft(6, " "))
            Next i

            'Zatvara se konekcija
            If MyConnPartner.State = ConnectionState.Open Then MyConnPartner.Close()

            'kriptiranje 
            If Not Kriptiraj(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENRACU.DBF", PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRACU.DBF") Then

                ' The connection was closed just before this, so the external program reads
                ' finished files. The plain file is deleted whether or not encryption succeeds,
                ' and the encrypted result is the P-prefixed file. A failure returns False at
                ' once, so the later plain files remain without encrypted copies, since their old
                ' P files were deleted at the start.
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENRACU.DBF")
                Return False
            Else
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENRACU.DBF")
            End If


            If Not Kriptiraj(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENSTAV.DBF", PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENSTAV.DBF") Then
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENSTAV.DBF")
                Return False
            Else
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENSTAV.DBF")
            End If


            If Not Kriptiraj(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENPLAC.DBF", PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENPLAC.DBF") Then
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENPLAC.DBF")
                Return False
            Else
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENPLAC.DBF")
            End If


            If Not Kriptiraj(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENKOME.DBF", PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENKOME.DBF") Then
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENKOME.DBF")
                Return False
            Else
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENKOME.DBF")
            End If

            If Not Kriptiraj(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\RENRNFI.DBF", PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                    "\Promet\PRENRNFI.DBF") Then
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENRNFI.DBF")
                Return False
            Else
                BrisiDatoteku(PathCent + "\PM_" + VanjskiID.ToString.PadLeft(4, "0") + _
                                                        "\Promet\RENRNFI.DBF")
            End If

            ' The wait message is cleared only after all five files were encrypted.
            poruka_radim(True, "", "")
            Return True

        Catch ex As Exception
            ' Failures in folder setup, copying, queries or inserts end here. The connection is
            ' closed if it is still open, and the wait message is removed before the error is
            ' shown.
            poruka_radim(True, "", "")
            If MyConnPartner.State = ConnectionState.Open Then MyConnPartner.Close()
            moj_msgbox(My.Resources.GREŠKA_PRI_IZVOZU_PODATAKA + vbNewLine + ex.Message, My.Resources.IZVOZ_PODATAKA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Runs the external program with the plain file and the target path as two quoted arguments,
    ''' so paths with spaces stay whole. Shell is called with Wait set to True, so it returns only
    ''' after the program exits, and the caller can then delete the plain file. A missing program,
    ''' or a failure to start it, gives False after a message.
    ''' </summary>
    Private Function Kriptiraj(ByVal mIzvornaDatoteka As String, ByVal mKriptiranaDatoteka As String) As Boolean

        If Dir("C:\Smart\Cript\SCR.EXE") = "" Then
            moj_msgbox(My.Resources.NEDOSTAJE_APLIKACIJA_ZA_KRIPTI, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return False
        End If
        Try
            Shell("C:\Smart\Cript\SCR.EXE """ + mIzvornaDatoteka + """ """ + mKriptiranaDatoteka + """", AppWinStyle.Hide, True)
            Return True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_DEKRIPTIRANJU_DATOT + mIzvornaDatoteka + " !" + vbNewLine + ex.Message, My.Resources.DEKRIPTIRANJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Runs one INSERT on the shared command. OLE DB binds parameters by position and ignores their
    ''' names, so the values must follow the order of the ? marks in sql and match their count.
    ''' Nothing becomes an empty string. Parameters are cleared before and after the call, so no
    ''' value carries into the next statement.
    ''' </summary>
    Private Sub IzvrsiInsert(ByVal cmd As OleDbCommand, ByVal sql As String, ByVal ParamArray vrijednosti() As String)
        cmd.CommandText = sql
        cmd.Parameters.Clear()
        For Each v As String In vrijednosti
            cmd.Parameters.AddWithValue("?", If(v, String.Empty))
        Next
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Maps a local article ID to its VanjskiID for OBROK. No matching row, or any exception, gives
    ''' an empty string, so a missing mapping writes an empty field instead of stopping the export.
    ''' </summary>
    Private Function CentVanjskiIDArtikla(ByVal mIDArtikla As Long) As String
        Dim dt As DataTable = Nothing

        Try
            dt = SelectResult("Select VanjskiID from Artikli where ID=" & mIDArtikla, False, Nothing)
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0)("VanjskiID")
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same lookup for payment types, used for TIP_PLAC. A missing row or any error also gives an
    ''' empty string.
    ''' </summary>
    Private Function CentVanjskiIDVrstePlacanja(ByVal mIDPlacanja As Long) As String
        Dim dt As DataTable = Nothing

        Try
            dt = SelectResult("Select VanjskiID from VrstePlacanja where ID=" & mIDPlacanja, False, Nothing)
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0)("VanjskiID")
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Sub btnPotvrdi_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPotvrdi.ClickButtonArea

    End Sub
End Class
