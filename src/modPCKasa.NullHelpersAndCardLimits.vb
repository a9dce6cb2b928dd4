' Turns database values that may be Nothing or DBNull into plain Boolean, numeric, string and
' byte-array values, and adds point-of-sale helpers built on SelectResult: reading a worksheet
' through OLE DB, finding an article id by barcode, comparing a stored version with the running
' assembly version, reading a location's fiscal label, enforcing card limits, computing a mod-11
' check digit and running a stored procedure locally and then centrally. The card-limit path
' starts in provjeri_dnevni_mjesecni_limit, which either checks limits through
' loyality_limit_provjera or hands off to papaya_limit, which logs accepted amounts in a second
' database.
Imports System.Data.SqlClient
Imports System.Threading

Partial Module modPCKasa

    ''' <summary>
    ''' An empty string also gives False; any other value goes through Visual Basic's implicit
    ''' conversion, so True, "True" or a nonzero number gives True, and a string that is neither
    ''' Boolean nor numeric raises a cast exception.
    ''' </summary>
    Public Function NullToBool(ByVal value As Object) As Boolean
        If IsNothing(value) OrElse IsDBNull(value) OrElse NullToString(value) = "" Then
            Return False
        Else
            Return value
        End If
    End Function

    Public Function NullToDec(ByVal value As Object) As Decimal
        ' The IsNumeric gate turns non-numeric text into 0 instead of an exception; numeric values
        ' are converted implicitly.
        If IsNothing(value) OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then
            Return 0
        Else
            Return value
        End If
    End Function

    Public Function NullToInt(ByVal value As Object) As Integer
        ' Fractions are rounded by the implicit conversion using banker's rounding, so 2.5 gives 2
        ' and 3.5 gives 4; values outside the Integer range raise an overflow exception.
        If IsNothing(value) OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then
            Return 0
        Else
            Return value
        End If
    End Function

    Public Function NullToLong(ByVal value As Object) As Long
        If IsNothing(value) OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then
            Return 0
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Non-null values are converted to String implicitly, so numbers and dates come back as text
    ''' in the current culture.
    ''' </summary>
    Public Function NullToString(ByVal value As Object) As String
        If IsNothing(value) OrElse IsDBNull(value) Then
            Return ""
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Null input gives a zero-length array rather than Nothing, so callers can read Length without
    ''' a null check.
    ''' </summary>
    Public Function NullToByte(ByVal value As Object) As Byte()
        If IsNothing(value) OrElse IsDBNull(value) Then
            Return System.Text.Encoding.UTF8.GetBytes(String.Empty)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing if the dialog is cancelled; with an empty sheet name, Excel itself is
    ''' started only to collect worksheet names, and the first name is then used for the OLE DB
    ''' query.
    ''' </summary>
    Public Function ImportFromExcel(_sheet As String) As DataTable
        Dim dialog As New OpenFileDialog
        Dim sheetovi As New ArrayList
        dialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dialog.Filter = "All Files (*.*)|*.*|Excel files (*.xlsx)|*.xlsx|CSV Files (*.csv)|*.csv|XLS Files (*.xls)|*xls"
        If Not dialog.ShowDialog() = DialogResult.OK Then Return Nothing


        If _sheet = "" Then
            ' The caller's culture is saved here and restored after the sheet names are read.
            Dim myCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
            Dim excelApp As New Microsoft.Office.Interop.Excel.Application
            Dim Wk As Microsoft.Office.Interop.Excel.Workbook = excelApp.Workbooks.Open(dialog.FileName)
            For Each ws In Wk.Worksheets

                sheetovi.Add(ws.Name)
            Next
            Threading.Thread.CurrentThread.CurrentCulture = myCulture
        End If
        Dim fInfo As New System.IO.FileInfo(dialog.FileName)
        Dim fullName As String = dialog.FileName
        ' The Jet 4.0 provider with Excel 8.0 properties reads .xls-format workbooks; each
        ' worksheet is queried as a table named [sheet$].
        Dim ConnectionString As String = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fullName & ";Extended Properties=Excel 8.0;"
        Dim cnExcel As New System.Data.OleDb.OleDbConnection(ConnectionString)
        Dim daExcel As System.Data.OleDb.OleDbDataAdapter
        ' If the sheet name is empty and no names were collected, the Else branch runs and queries
        ' the table "[$]".
        If _sheet = "" And sheetovi.Count > 0 Then
            daExcel = New System.Data.OleDb.OleDbDataAdapter("select * from [" & sheetovi(0) & "$]", cnExcel)
        Else
            daExcel = New System.Data.OleDb.OleDbDataAdapter("select * from [" & _sheet & "$]", cnExcel)
        End If

        ' The mapping renames the result table, but the code below reads it by index 0, so the
        ' name does not matter here.
        daExcel.TableMappings.Add("Table", "dstable")
        Dim dsExcel As New System.Data.DataSet
        daExcel.Fill(dsExcel)
        Dim dtImportTemp As DataTable = dsExcel.Tables(0)
        cnExcel.Close()

        Return dtImportTemp
    End Function
    ''' <summary>
    ''' Returns 0 when the query result is Nothing or has no rows; with several matching barcodes,
    ''' the first row's idartikla wins.
    ''' </summary>
    Public Function DajIDizEAN(_ean As String) As Long
        Dim mvrati As Long = 0
        Dim dtRet As DataTable = SelectResult("Select idartikla from ean where ean='" & Replace(_ean, "'", "''") & "'", False, Nothing)
        If Not dtRet Is Nothing Then
            If dtRet.Rows.Count > 0 Then
                mvrati = CType(dtRet.Rows(0)("idartikla"), Long)
            End If
        End If
        Return mvrati


    End Function

    ''' <summary>
    ''' Returns True when the SP column of the first SmartVerzije row holds a dotted four-part
    ''' version newer than the running assembly, and also returns True when the check fails.
    ''' </summary>
    Public Function PostojiNovaVerzija() As Boolean
        Dim mVrati As Boolean = False
        Dim v As Integer = 0
        Dim v1 As Integer = 0
        Dim v2 As Integer = 0
        Dim v3 As Integer = 0

        Dim verzijaDijelovi(3) As String
        Dim dtrez As DataTable = Nothing

        Try
            dtrez = SelectResult("Select SP from SmartVerzije", False, Nothing)
            ' With no rows all parts stay 0, so the stored version is never newer.
            If dtrez.Rows.Count > 0 Then

                verzijaDijelovi = Split(dtrez.Rows(0)("SP"), ".")
                If verzijaDijelovi(0) = "" Then
                    v = 0
                    v1 = 0
                    v2 = 0
                    v3 = 0
                Else
                    v = verzijaDijelovi(0)
                    v1 = verzijaDijelovi(1)
                    v2 = verzijaDijelovi(2)
                    v3 = verzijaDijelovi(3)
                End If
            End If

            ' Major versions 10 and 11 are never treated as newer than each other, whichever side
            ' has which.
            If (v = 10 And My.Application.Info.Version.Major = 11) Or (v = 11 And My.Application.Info.Version.Major = 10) Then
                Return False
            End If

            If v > My.Application.Info.Version.Major Or (v = My.Application.Info.Version.Major And (v1 > My.Application.Info.Version.Minor Or (v1 = My.Application.Info.Version.Minor And (v2 > My.Application.Info.Version.Build Or (v2 = My.Application.Info.Version.Build And v3 > My.Application.Info.Version.Revision))))) Then
                mVrati = True
            End If

            Return mVrati
        Catch ex As Exception
            ' On error the busy panel is closed if it is open, so the message box is not left
            ' behind it.
            If (From pnl_radim In Application.OpenForms.OfType(Of pnl_radim)()).Any Then
                poruka_radim(True, "", "")
            End If

            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_VERZIJE & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return True


        End Try
    End Function

    ''' <summary>
    ''' Defaults to the MT number as text and switches to MTFiskalnaOznaka only when that value is
    ''' non-empty; a failed query also returns the default.
    ''' </summary>
    Public Function FiskMTOznaka(MT As Long) As String
        Dim povrat As String = MT.ToString
        Dim dt As DataTable = Nothing

        Try
            dt = SelectResult("Select MTFiskalnaOznaka from MT where MT=" & MT, False, Nothing)
            If dt.Rows.Count > 0 Then
                If Len(dt.Rows(0)("MTFiskalnaOznaka")) > 0 Then
                    povrat = dt.Rows(0)("MTFiskalnaOznaka").ToString
                End If

            End If
            Return povrat
        Catch ex As Exception
            Return povrat

        End Try
    End Function


    Private Function papaya_limit(_kartica As String, iznos_transakcije As Decimal, stol As Integer) As Boolean
        Dim dt As DataTable = SelectResult("Select limitiznos, limittip, iznospopusta from loyalitycard where kartica ='" & Replace(_kartica, "'", "''") & "'", False, Nothing)

        ' A missing card shows a message and returns False; a null query result returns False
        ' without any message.
        If IsNothing(dt) Then Return False
        If dt.Rows.Count = 0 Then
            Poruka("Nepostojeća kartica")
            Return False
        End If

        ' The registry setting must hold four comma-separated parts, server, database, user and
        ' password, in that order.
        Dim sParam As String = GetSetting(myEXEname, "Param", "db_provjera", "")

        If sParam = "" Then
            moj_msgbox("Nisu postavljeni paramteri za provjeru limita !!!", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Dim dijelovi() As String = sParam.Split(",")
        Dim conStringC As String = "Data Source=" & dijelovi(0) & ";Initial Catalog=" & dijelovi(1) & ";Persist Security Info=True;User ID=" & dijelovi(2) & ";Password=" & dijelovi(3) & ";Connect Timeout=5"
        Dim conString As New SqlConnection(conStringC)
        Try
            ' If QuickOpen returns False, the If body is skipped and the function ends with
            ' Boolean's default, False.
            If clsTrySQLConnect.QuickOpen(conString, 5) Then


                ' Today's logged amounts for the card in the second database are added to the new
                ' amount; with 80 logged, a 30 payment and a limit of 100, 110 > 100 is rejected,
                ' while a 20 payment reaches exactly 100 and passes.
                Dim dtuk = SelectResult("select isnull(sum (iznos),0) uk from limit_log where kartica='" & Replace(_kartica, "'", "''") & "' and datum='" & Format(DatumZBO(), "yyyy-MM-dd") & "'", False, conString)
                If dtuk.Rows(0)("uk") + iznos_transakcije > dt.Rows(0)("limitiznos") Then
                    moj_msgbox("Prekoračen dnevni limit !!!", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False

                End If

                ' The insert is prepared here but runs only after the payment-type row for vrsta =
                ' 2 is found, so a failing check leaves no log row.
                Dim komanda_log As New SqlCommand("insert into limit_log (kartica, datum, timestamp,iznos) values (@kartica,@datum,getdate(),@iznos)", conString)
                komanda_log.Parameters.AddWithValue("@kartica", _kartica)
                komanda_log.Parameters.AddWithValue("@datum", Format(DatumZBO(), "yyyy-MM-dd"))
                komanda_log.Parameters.AddWithValue("@iznos", iznos_transakcije)
                Dim dttval As DataTable = SelectResult("select id from vrsteplacanja where vrsta=2", False, Nothing)
                If IsNothing(dttval) Then
                    moj_msgbox("Greška pri provjere vrste plaćanja reprezentacija", "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                    Return False
                End If
                If dttval.Rows.Count = 0 Then
                    moj_msgbox("Nije definiran način plaćanja reprezentacija !", "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                    Return False
                End If

                komanda_log.ExecuteNonQuery()

                Return True

            End If
        Catch ex As Exception
            If conString.State = ConnectionState.Open Then conString.Close()
            Return False
        Finally
            ' Finally closes the connection on every path, including the Return statements inside
            ' the Try.
            conString.Close()
        End Try


    End Function

    ''' <summary>
    ''' Option 215 selects the mode: "1" checks limits here, "2" uses papaya_limit, and any other
    ''' value lets the transaction through with True.
    ''' </summary>
    Public Function provjeri_dnevni_mjesecni_limit(iznos_transakcije As Decimal, Optional Stol As Integer = 0) As Boolean
        Try
            If mod_app_options.read_opt(1, 215, False) = "1" Then
                Dim dt As DataTable
                Dim _loyal As String = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, True, False, False)
                If _loyal = "" Then Return False
                ' The typed or scanned card number is passed through RFIDConvert before the
                ' lookup, so the stored kartica must match the converted form.
                _loyal = RFIDConvert(_loyal)

                dt = SelectResult("select * from LoyalityCard where kartica='" & Replace(_loyal, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count = 0 Then
                    Poruka("Nepostojeća kartica !")
                    Return False
                End If
                ' A positive LimitIznos takes precedence and is checked with 0 as the second
                ' argument; otherwise a LimitIznosM of zero or more is checked with 30; when both
                ' are negative the transaction is refused as having no limit.
                If dt.Rows(0)("LimitIznos") > 0 Then
                    If Not loyality_limit_provjera(_loyal, 0, iznos_transakcije, dt.Rows(0)("LimitIznos"), 0) Then
                        Poruka("Prekoračen limit !")
                        Return False
                    End If
                ElseIf dt.Rows(0)("LimitIznosM") >= 0 Then
                    If Not loyality_limit_provjera(_loyal, 30, iznos_transakcije, dt.Rows(0)("LimitIznosM"), 0) Then
                        Poruka("Prekoračen limit !")
                        Return False
                    End If
                Else
                    Poruka("Nije definiran limit !!!")
                    Return False
                End If
                Return True

            ElseIf mod_app_options.read_opt(1, 215, False) = "2" Then
                Dim _loyal As String = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, True, False, False)
                If _loyal = "" Then Return False
                _loyal = RFIDConvert(_loyal)

                Return papaya_limit(_loyal, iznos_transakcije, Stol)

            End If
            Return True
        Catch ex As Exception
            Poruka(ex.Message)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Hyphens are removed first; input that is then not numeric gives 0.
    ''' </summary>
    Public Function CheckDigit_MOD11INI(ByVal Tekst As String) As Integer
        Dim CheckDigit As Integer
        Dim Cijeli As Double
        Dim mnoznik As Integer

        Tekst = Replace(Tekst, "-", "")
        If Not IsNumeric(Tekst) Then
            CheckDigit = 0
            Return CheckDigit
        End If

        Dim suma As Double = 0
        mnoznik = 2

        ' Digits are weighted from the right starting at 2, so "123" gives 3·2 + 2·3 + 1·4 = 16.
        For N As Integer = Len(Tekst) + 1 To 2 Step -1
            suma += CDbl(Mid(Tekst, N - 1, 1)) * mnoznik
            mnoznik += 1
        Next

        ' Debug output only; it does not affect the result.
        Debug.Print(CLng(suma) \ Len(Tekst) & " : " & (suma / Len(Tekst)))
        ' An exact multiple of 11 gives 0; otherwise the remainder is taken, so 16 leaves 5 and
        ' the check digit becomes 11 − 5 = 6, while remainders 0 and 1 both give 0.
        If CLng(suma) \ 11 = suma / 11 Then
            CheckDigit = 0
        Else
            Cijeli = CLng(suma) \ 11
            CheckDigit = suma - Cijeli * 11

            If CheckDigit = 0 Or CheckDigit = 1 Then
                CheckDigit = 0
            Else
                CheckDigit = 11 - (CheckDigit)
            End If
        End If
        Return CheckDigit
    End Function

    ''' <summary>
    ''' Runs aktivacija_dokumenta locally and then on the central database; it returns -1 when the
    ''' local call fails, -2 when the local call succeeded but there is no central row or the
    ''' central call fails, and 0 when the central call succeeds.
    ''' </summary>
    Public Function aktivacija_podataka(mt As Integer, kasa As Integer, datum_aktivacije As Date, user_aktivacije As String, Optional aktivacija_cjenika As Boolean = False, Optional aktivacija_menu_designera As Boolean = False, Optional id_kalkulacije As Long = -1, Optional id_zapisnika As Long = -1, Optional id_proizv_kalkulacije As Long = -1, Optional samo_u_centrali As Boolean = False) As Integer
        Dim parametri(9) As SqlParameter
        Dim dtRet As DataTable = Nothing
        Dim vrati As Integer = -1

            Try

                parametri(0) = New SqlParameter("@MT", SqlDbType.Int)
                parametri(0).Value = mt

                parametri(1) = New SqlParameter("@kasa", SqlDbType.Int)
                parametri(1).Value = kasa

                parametri(2) = New SqlParameter("@datum_aktivacije", SqlDbType.DateTime)
                parametri(2).Value = datum_aktivacije

                parametri(3) = New SqlParameter("@user_aktivacije", SqlDbType.NVarChar)
                parametri(3).Value = user_aktivacije

                parametri(4) = New SqlParameter("@aktivacija_cjenika", SqlDbType.Bit)
                parametri(4).Value = IIf(aktivacija_cjenika, 1, 0)

                parametri(5) = New SqlParameter("@aktivacija_menu_designera", SqlDbType.Bit)
                parametri(5).Value = IIf(aktivacija_menu_designera, 1, 0)

                parametri(6) = New SqlParameter("@id_kalkulacije", SqlDbType.BigInt)
                parametri(6).Value = id_kalkulacije

                parametri(7) = New SqlParameter("@id_zapisnika", SqlDbType.BigInt)
                parametri(7).Value = id_zapisnika

                parametri(8) = New SqlParameter("@id_proizvodne_kalkulacije", SqlDbType.BigInt)
                parametri(8).Value = id_proizv_kalkulacije

                ' @centralna_baza is 0 for the local call; the same array is reused for the
                ' central call with this value set to 1.
                parametri(9) = New SqlParameter("@centralna_baza", SqlDbType.Int)
                parametri(9).Value = 0

                ' The parameters serve head office too; the local call is left out when only head office is asked.
                If Not samo_u_centrali Then
                dtRet = SelectFromSP("aktivacija_dokumenta", parametri, Nothing, False)

                ' Only the result column of the first returned row decides success; any value
                ' other than "OK" stops here with -1.
                If dtRet.Rows(0)("result") = "OK" Then
                    vrati = -2
                Else
                    vrati = -1
                    Return vrati
                End If

                End If
            Catch ex As Exception
                vrati = -1
                Return vrati
            End Try
        Try
            ' With samo_u_centrali set, vrati is still -1 here, so a missing central row returns
            ' -1.
            Dim RS As DataTable = SelectResult("Select * from UdaljeneKonekcije where Centrala = 1", False, Nothing)
            If RS.Rows.Count = 0 Then
                Return vrati
            End If

            Dim sC As String = ""

            Dim con As New SqlConnection
            ' A Port of 0 leaves the port suffix off the server name; credentials and database
            ' come from the same row.
            sC = "Data Source=" & RS.Rows(0)("Server") & IIf(RS.Rows(0)("Port") = 0, "", "," & RS.Rows(0)("Port")) & ";Initial Catalog=" & RS.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & RS.Rows(0)("KorisnickoIme") & ";Password=" & RS.Rows(0)("Lozinka") & ";Connect Timeout=10"
            con.ConnectionString = sC
            parametri(9).Value = 1
            dtRet = SelectFromSP("aktivacija_dokumenta", parametri, con, False)

            If dtRet.Rows(0)("result") = "OK" Then
                Return 0
            Else
                Return -2
            End If

        Catch ex As Exception
            ' A central exception returns -2, the same code as a central result other than "OK".
            Return -2

        End Try


    End Function

End Module
