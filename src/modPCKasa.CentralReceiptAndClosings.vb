' Closes and posts business documents. A receipt change is pushed to the central server's
' database. A production calculation is closed or cancelled, and a price-change record is closed
' and its new retail prices are rewritten into the price list. Every function drives the
' module-level mTransaction itself: it begins a transaction, runs its UPDATE/INSERT commands,
' commits or rolls back, and resets mTransaction to Nothing. Progress and results are shown
' through poruka_radim, Poruka and moj_msgbox. The closing functions call aktivacija_podataka
' after the commit, and its result only changes which message is shown.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.Utils
Imports RestSharp
Imports Ionic.Zip
Imports System.Threading
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports Gma.QrCodeNet.Encoding

Imports SmartFiskalSLO
Imports GRCMid
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Partial Module modPCKasa
    
#Region "Azurira pola na centrali"
    ''' <summary>
    ''' Returns True when the UdaljeneKonekcije table is empty or has no row flagged Centrala = 1,
    ''' so stations without a central server just carry on. It returns False when neither central
    ''' address can be opened or when the UPDATE throws. When Storno is True, Kupac is ignored;
    ''' otherwise StornoIznos and StornoVezaID are ignored.
    ''' </summary>
    Public Function AzurirajRacunUCentrali(ByVal IDRacuna As Long, ByVal Kupac As Long, ByVal Storno As Boolean, ByVal StornoIznos As Decimal, ByVal StornoVezaID As Long) As Boolean
        'Ovo radim zato što kod SmartPos_VP bih ovo odradio taman poslije zatvaranja stola,
        'a kod SmartPos_Store bih ovo odradio poslije reset_liste
        'a tu je ovo potrebno samo kod storno logike (kod SP_VP provjeravam da li je storno pa ne napravim reset_liste iako je clan parametra ZatvoriStoNakonRacuna=True)
        Dim mStanjeKase As DataTable = Nothing
        Dim stm As String = ""
        Dim tekst As String = ""
        Dim xx As DataTable = Nothing

        mStanjeKase = SelectResult("Select * from UdaljeneKonekcije", False, Nothing)
        If mStanjeKase.Rows.Count = 0 Then
            Return True
        End If
        ' Only the first central row is used if several are flagged.
        mStanjeKase = SelectResult("Select * from UdaljeneKonekcije where Centrala = 1", False, Nothing) 'uzmi centralu
        If mStanjeKase.Rows.Count = 0 Then Return True
        Dim con1 As New SqlConnection
        Dim con2 As New SqlConnection
        Dim bSpojen As Boolean = False
        ' A Port of 0 leaves the port out of Data Source; any other value is appended after a
        ' comma, e.g. server S with port 1433 gives "S,1433". Credentials come from the same row.
        tekst = "Data Source=" & mStanjeKase.Rows(0)("Server") & IIf(mStanjeKase.Rows(0)("Port") = 0, "", "," & mStanjeKase.Rows(0)("Port")) & ";Initial Catalog=" & mStanjeKase.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & mStanjeKase.Rows(0)("KorisnickoIme") & ";Password=" & mStanjeKase.Rows(0)("Lozinka") & ";Connect Timeout=10"
        con1.ConnectionString = tekst
        poruka_radim(True, "", "")
        poruka_radim(False, My.Resources.SPAJAM_SE_NA_CENTRALU_KONEKCIJ, "")
        My.Application.DoEvents()
        Dim iVeza As Integer = 0
        ' The first address gets a five-second QuickOpen attempt. Only if that fails is the
        ' Server2/Port2 address built and tried, with the same database and credentials.
        If clsTrySQLConnect.QuickOpen(con1, 5) Then 'pokusaj prvu konekciju na centralu
            bSpojen = True
            iVeza = 1
            poruka_radim(True, "", "")
        Else
            tekst = "Data Source=" & mStanjeKase.Rows(0)("Server2") & IIf(mStanjeKase.Rows(0)("Port2") = 0, "", "," & mStanjeKase.Rows(0)("Port2")) & ";Initial Catalog=" & mStanjeKase.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & mStanjeKase.Rows(0)("KorisnickoIme") & ";Password=" & mStanjeKase.Rows(0)("Lozinka") & ";Connect Timeout=10"
            con2.ConnectionString = tekst
            poruka_radim(True, "", "")
            poruka_radim(False, My.Resources.SPAJAM_SE_NA_CENTRALU_KONEKCIJ0, "")
            My.Application.DoEvents()
            If clsTrySQLConnect.QuickOpen(con2, 5) Then
                bSpojen = True
                iVeza = 2
                poruka_radim(True, "", "")
            Else
                bSpojen = False
                poruka_radim(True, "", "")
                ' On double failure both connections are closed before the user is told, so no
                ' half-open connection is left behind.
                If con1.State = ConnectionState.Open Then con1.Close()
                If con2.State = ConnectionState.Open Then con2.Close()
                moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_CENTRALU, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            End If
        End If
        ' iVeza records which connection succeeded (1 or 2). It selects the connection for both
        ' the command and the transaction below, and the two must match.
        If bSpojen = False Then Return False
        Dim myCommand As New SqlCommand(stm, IIf(iVeza = 1, con1, con2))
        Try
            If Storno = True Then
                ' The decimal is turned into text in the current culture and any comma is swapped
                ' for a dot, so SQL sees a valid numeric literal, e.g. 12,50 becomes 12.50.
                stm = "UPDATE MPRGlava SET Storno=" & Replace(StornoIznos, ",", ".") & ",StornoVezaID=" & StornoVezaID & " where ID=" & IDRacuna
            Else
                stm = "UPDATE MPRGlava SET Kupac=" & Kupac & " where ID=" & IDRacuna
            End If
            ' The transaction is stored in the shared mTransaction and cleared after commit or
            ' rollback.
            If iVeza = 1 Then
                mTransaction = con1.BeginTransaction()
            Else
                mTransaction = con2.BeginTransaction()
            End If
            myCommand.Transaction = mTransaction
            myCommand.CommandText = stm
            myCommand.ExecuteNonQuery()
            mTransaction.Commit()
            mTransaction = Nothing
            If con1.State = ConnectionState.Open Then con1.Close()
            If con2.State = ConnectionState.Open Then con2.Close()
            Return True
        Catch ex As Exception
            Try
                ' A failed rollback is swallowed, so the caller only ever sees the False return
                ' value.
                mTransaction.Rollback()
                mTransaction = Nothing
            Catch ex2 As Exception

            End Try
            If con1.State = ConnectionState.Open Then con1.Close()
            If con2.State = ConnectionState.Open Then con2.Close()
            Return False
        End Try
    End Function
#End Region

#Region "Zakljucivanje proizvodne kalkulacije"
    ''' <summary>
    ''' Marks the production calculation as closed (Storno False) or cancelled (Storno True) in a
    ''' single UPDATE on KalkulacijeProizvG. It then runs aktivacija_podataka with the closing
    ''' timestamp and the calculation ID. It returns True once the UPDATE has committed, even if
    ''' aktivacija_podataka reports a failure; that case only produces an error message. Any
    ''' exception rolls back and returns False.
    ''' </summary>
    Public Function ZakljuciProizvodnuKalkulaciju(ByVal mIDKalkulacije As Long, ByVal Storno As Boolean, ByVal mMT As Long) As Boolean
        Dim stm As String = ""
        Dim MyCommand As New SqlCommand(stm, myConnection, mTransaction)
        Dim Vrati As Integer = 0
        ' The booking date for the cost centre is read before the transaction starts; it is used
        ' only when the fiscal-day setting is on.
        Dim _KnjigovodstveniDatum As Date = ZBO_Datum(mMT)

        Dim zbir_donji, zbir_gornji As Date
        Dim dt, dtr As DataTable
        dt = Nothing
        Try
            mTransaction = myConnection.BeginTransaction
            MyCommand.Transaction = mTransaction

            'proveri da li mjesto troska ima povezanu centralu
            Dim bCentrala As Boolean = False
            dtr = SelectResult("Select Centrala from MT where MT=" & mMT, False, Nothing)
            If dtr.Rows.Count > 0 Then
                bCentrala = dtr.Rows(0)("Centrala")
            End If
            Dim strSmartCommStatus As String = "SmartCommStatus=2,"

            Dim fiskalni_dan As Boolean = False
            ' The FiskalniDan registry setting defaults to "1", so the booking date is used unless
            ' the setting is explicitly something else.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                fiskalni_dan = True
            Else
                fiskalni_dan = False
            End If

            ' A missing calculation row aborts with a rollback before anything is written.
            dt = SelectResult("select Datum from KalkulacijeProizvG where ID=" & mIDKalkulacije, False, Nothing)
            If dt.Rows.Count = 0 Then
                mTransaction.Rollback()
                mTransaction = Nothing
                Return False
            End If

            ' The logical closing time is a date plus the current clock time. Example: booking
            ' date D and clock 14:05:09 give "D 14:05:09". With FiskalniDan off, the document's
            ' own Datum is used instead of D. The string is converted back to a Date in the
            ' current culture.
            zbir_donji = IIf(fiskalni_dan, _KnjigovodstveniDatum & " " & Format(Date.Now, "HH:mm:ss"), Format(dt.Rows(0)("Datum"), "yyyy-MM-dd") & " " & Format(Date.Now, "HH:mm:ss"))
            ' The real closing time is always the current moment, so DatumZaklj and RealDatumZaklj
            ' can differ in date but share the same clock time.
            zbir_gornji = Format(Date.Now, "yyyy-MM-dd HH:mm:ss")

            If Storno = False Then
                ' SmartCommStatus is set to 2 in both branches. Closing writes the Zaklj columns
                ' and cancelling writes the Storno columns, and the two never mix in one call.
                stm = "Update KalkulacijeProizvG SET Zakljuceno=1," & strSmartCommStatus & "DatumZaklj='" & Format(zbir_donji, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(zbir_gornji, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDKalkulacije
            Else
                stm = "Update KalkulacijeProizvG SET Storno=1," & strSmartCommStatus & "DatumStorno='" & Format(zbir_donji, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@UserName,RealDatumStorno='" & Format(zbir_gornji, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDKalkulacije
            End If
            MyCommand.CommandText = stm
            MyCommand.Parameters.Clear()
            ' The user is recorded with the Windows account from My.User.Name, falling back to an
            ' empty string when that is Nothing.
            MyCommand.Parameters.AddWithValue("@UserName", If(My.User.Name, ""))
            MyCommand.ExecuteNonQuery()

            mTransaction.Commit()
            mTransaction = Nothing

            poruka_radim(True, "", "")
            If Storno = False Then
                Poruka(My.Resources.PROIZVODNA_KALKULACIJA_USPJEŠN)
                My.Application.DoEvents()
            Else
                Poruka(My.Resources.PROIZVODNA_KALKULACIJA_USPJEŠN0)
                My.Application.DoEvents()
            End If

            dt = Nothing
            ' A return value of 0 from aktivacija_podataka counts as success. The -1 arguments
            ' leave the other document slots empty, and the calculation ID sits in the ninth
            ' position.
            If aktivacija_podataka(myMT, myKasa, zbir_donji, myUserName, False, False, -1, -1, mIDKalkulacije, True) = 0 Then
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.DATUM_ZAKLJUČENJA_USPJEŠNO_AŽU, My.Resources.PROIZVODNA_KALKULACIJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.DATUM_ZAKLJUČENJA_NIJE_USPJEŠN, My.Resources.PROIZVODNA_KALKULACIJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If


            Return True
        Catch ex As Exception
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            ' The progress panel is only dismissed if it is actually open, because the exception
            ' may have happened before it was shown.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If

            If Storno = False Then
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_PROIZVODNE_KALKULA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_PROIZVODNE_KALKULACIJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            Return False
        End Try
    End Function
#End Region

#Region "ZakljuciZapisnik"
    ''' <summary>
    ''' Closes a price-change record. It first runs aktivacija_podataka and aborts if that fails. It
    ''' then replaces the Cjenik entries of every listed article on every register of the cost
    ''' centre and marks the ZapisnikG row closed, all in one transaction. After the commit it
    ''' computes the revaluation amount, passes it to SrediKP, and runs aktivacija_podataka again
    ''' with the closing timestamp.
    ''' </summary>
    Public Function ZakljuciZapisnik(ByVal mIDZapisnik As Long, ByVal mMT As Long, ByVal mDatumZapisnika As Date, ByVal mBrojZapisnika As Long) As Boolean
        Dim stm As String = ""
        Dim MyCommand As New SqlCommand(stm, myConnection, mTransaction)
        Dim Vrati As Integer = 0
        Dim zbir_donji, zbir_gornji As Date
        Dim dt As DataTable
        Dim ukupni_rabat_3 As Decimal
        dt = Nothing
        ukupni_rabat_3 = 0
        Try
            ' This read happens before any transaction begins, so a missing record simply returns
            ' False without a rollback.
            dt = SelectResult("select MT, Datum from ZapisnikG where ID=" & mIDZapisnik, False, Nothing)

            If dt.Rows.Count = 0 Then Return False
            ' The mMT argument is overwritten by the record's own cost centre, and all later
            ' queries use that value.
            mMT = dt.Rows(0).Item("MT")
            Dim _KnjigovodstveniDatum As Date = ZBO_Datum(mMT)

            Dim fiskalni_dan As Boolean = False
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                fiskalni_dan = True
            Else
                fiskalni_dan = False
            End If

            ' Same date rule as for production calculations: the booking date or the document's
            ' Datum, plus the current clock time.
            zbir_donji = IIf(fiskalni_dan, _KnjigovodstveniDatum & " " & Format(Date.Now, "HH:mm:ss"), Format(dt.Rows(0)("Datum"), "yyyy-MM-dd") & " " & Format(Date.Now, "HH:mm:ss"))

            mTransaction = myConnection.BeginTransaction
            MyCommand.Transaction = mTransaction

            Dim bCentrala As Boolean = False
            Dim dtr As DataTable = SelectResult("Select Centrala from MT where MT=" & mMT, False, Nothing)
            If dtr.Rows.Count > 0 Then
                bCentrala = dtr.Rows(0)("Centrala")
            End If

            Dim dtr2 As DataTable = Nothing
            Dim dt1 As DataTable = Nothing
            dtr2 = SelectResult("Select KreiranjeDok from MT where MT=" & mMT, False, Nothing)

            ' At least one register must exist for the cost centre; otherwise nothing is written
            ' and the user is told why.
            Dim dtr1 As DataTable = SelectResult("Select BrKase from Kase where MT=" & mMT, False, Nothing)
            If dtr1.Rows.Count = 0 Then
                mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.ZA_ODABRANO_MJESTO_TROŠKA_NISU, My.Resources.ZAKLJUČENJE_KALKULACIJE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return False
            End If

            'SmartPOS_Storno
            If aktivacija_podataka(myMT, myKasa, Date.Now, myUserName, False, False, -1, mIDZapisnik, -1, True) <> 0 Then
                mTransaction.Rollback()
                mTransaction = Nothing
                Return False
            End If

            ' Reached only after the preceding aktivacija_podataka call returns 0 (a nonzero
            ' result rolls back and returns False). For each article the record's Rabat is aliased
            ' as UkupniRabat_P and NovaMPC as MPC, so the insert below reads them under those
            ' names.
            dt1 = SelectResult("Select IDArtikla,NC,Rabat as UkupniRabat_P,NovaMPC as MPC from ZapisnikS where IDZapisnika=" & mIDZapisnik, False, Nothing)
            If dt1.Rows.Count > 0 Then
                ' Articles form the outer loop and registers the inner loop, so each pair gets its
                ' own delete and insert. Example: 3 articles and 2 registers produce 6 deletes and
                ' 6 inserts.
                For k = 0 To dt1.Rows.Count - 1
                    For i = 0 To dtr1.Rows.Count - 1
                        ' The existing price row is deleted first so the insert leaves exactly one
                        ' Cjenik entry per cost centre, register and article.
                        stm = "DELETE FROM Cjenik WHERE MT = " & mMT & " AND Kasa = " & dtr1.Rows(i)("BrKase") & " AND IDArtikla = " & dt1.Rows(k).Item("IDArtikla")
                        MyCommand.CommandText = stm
                        MyCommand.Parameters.Clear()
                        MyCommand.ExecuteNonQuery()
                        ' The new price goes into MPC1 and MPC2 to MPC5 are written as zero. The
                        ' row is created active (Aktivan=1) with OtvorenaCijena=0, and creation
                        ' and activation share the same timestamp.
                        stm = "INSERT INTO Cjenik (MT, Kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, UserAktiviranja, DatumAktiviranja, Aktivan, OtvorenaCijena) VALUES (" & mMT & "," & dtr1.Rows(i)("BrKase") & "," & dt1.Rows(k)("IDArtikla") & "," & Replace(dt1.Rows(k).Item("MPC"), ",", ".") & ",0,0,0,0,0," & Replace(dt1.Rows(k)("UkupniRabat_P"), ",", ".") & ",@UserName,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@UserName,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',1,0)"
                        MyCommand.CommandText = stm
                        MyCommand.Parameters.Clear()
                        ' The price-list rows record myUserName, while the header update below
                        ' records the Windows account.
                        MyCommand.Parameters.AddWithValue("@UserName", If(myUserName, ""))
                        MyCommand.ExecuteNonQuery()
                    Next
                Next
            End If

            Dim strSmartCommStatus As String = "SmartCommStatus=2,"
            ' Unlike production calculations, the real closing time is set equal to the logical
            ' one here.
            zbir_gornji = zbir_donji

            stm = "Update ZapisnikG SET Zakljuceno=1," & strSmartCommStatus & "DatumZaklj='" & Format(zbir_donji, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(zbir_gornji, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDZapisnik
            MyCommand.CommandText = stm
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@UserName", If(My.User.Name, ""))
            MyCommand.ExecuteNonQuery()
            mTransaction.Commit()
            mTransaction = Nothing

            ' The revaluation amount is stock times price change, summed over all items. Example:
            ' 10 units going from 5.00 to 6.00 add 10.00. A NULL sum (no items) becomes 0.
            dt = SelectResult("Select sum(Zaliha*(NovaMPC-StaraMPC)) as Iznos from ZapisnikS where IDZapisnika=" & mIDZapisnik, False, Nothing)
            If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0).Item("Iznos")) Then
                ukupni_rabat_3 = 0
            Else
                ukupni_rabat_3 = dt.Rows(0).Item("Iznos")
            End If
            dt = Nothing
            ' SrediKP gets the year and timestamp of the logical closing, the record number, the
            ' constant 9, the record ID and the revaluation amount. It runs after the commit, so
            ' it is outside the rolled-back work.
            SrediKP(mMT, Year(zbir_donji), zbir_donji, mBrojZapisnika, 9, mIDZapisnik, ukupni_rabat_3, 0)

            poruka_radim(True, "", "")
            Poruka(My.Resources.ZAPISNIK_USPJEŠNO_ZAKLJUČEN)
            My.Application.DoEvents()

            ' This second activation uses the closing timestamp rather than Date.Now. Its result
            ' only decides between the success and error message, and True is still returned.
            If aktivacija_podataka(myMT, myKasa, zbir_donji, myUserName, False, False, -1, mIDZapisnik, -1, True) = 0 Then
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.DATUM_ZAKLJUČENJA_USPJEŠNO_AŽU, My.Resources.ZAPISNIK, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.DATUM_ZAKLJUČENJA_NIJE_USPJEŠN, My.Resources.ZAPISNIK, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            dt = Nothing
            Return True

        Catch ex As Exception
            ' The rollback runs only when the transaction is still open. Failures after the
            ' commit, such as in SrediKP, show the error and return False, but the committed
            ' changes stay in place.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If

            moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_ZAPISNIKA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

#End Region


End Module
