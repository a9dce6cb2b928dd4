' Holds the point-of-sale program's shared state as public module fields: the SQL Server
' connection and the one shared transaction, tax-rate arrays, an option grid, fiscalisation and
' printing flags, and timers for periodic checks. It also has small helpers for binary string
' conversion, the guest count of a table, an optional text log, and moving a paid bill back onto a
' table. VratiNaStol relies on Storno committing its void first, and then uses the shared
' myConnection and mTransaction for its own work.
Imports System.Data
Imports System.Data.SqlClient
Imports CuteCounterControl
Imports DevExpress.XtraBars
Imports System.IO
Imports System.IO.Ports
Imports System.IO.File
Imports System.Math
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports System.Data.OracleClient
Imports System.ServiceModel
Imports DevExpress.LookAndFeel
Imports System.Text.RegularExpressions
Imports QRCoder.QRCodeGenerator
Imports QRCoder
Imports System.Net.Mail

Partial Module modPCKasa

    Public mOIBKorisnika As String
    Public myName As String
    Public myID As Integer
    Public myUserName As String
    Public myUserAdmin As Boolean
    Public IDlicence As Integer
    Public myPogledajParkingStol As Boolean


    'neke postavke distributera
    Public mNazivKorisnika, mAdresaKorisnika, mTelefon, mFax, mZiro, mMB As String
    Public mSUSPDV As Integer
    Public mR12 As Integer
    Public mIban, mSwift, mIban2, mSwift2, mIban3, mSwift3 As String
    Public mVrstaNC As Integer
    Public mStanjeArtikala As Integer
    Public mHHJaciOdAkcije As Boolean

    Public _prvi_nefiskalizirani_racun As Date = DateSerial(2000, 1, 1)
    Public zadnja_provjera_nefiskaliziranih_racuna As Date = DateSerial(2000, 1, 1)
    Public timeout_provjere_nefiskaliziranih_racuna As Integer
    Public zadnja_provjera_pristiglih_podataka As Date = DateSerial(2000, 1, 1)
    Public timeout_provjere_pristiglih_podataka As Integer
    Public _ima_pristiglih_podataka As Boolean = False
    Public ZadnjiDanLicence As Boolean = False

    ''' <summary>
    ''' The ".vshost" suffix is removed so the name matches when the program runs under the Visual
    ''' Studio hosting process. This name is the application key for GetSetting, so the same saved
    ''' settings are read either way.
    ''' </summary>
    Public myEXEname As String = System.Diagnostics.Process.GetCurrentProcess().ProcessName.Replace(".vshost", "")

    Public myPrinter As ESC_Sekvence
    Public RezolucijaW As Integer = My.Computer.Screen.Bounds.Width
    Public myCertPwd As String = ""
    Public myCertDEMO As Boolean = True
    Public myFiskalizirano As Boolean = False
    Public mNazivDistributera As String = ""
    Public OvaBaza As clsOvaBaza
    Public myParagonBlok As Boolean = False
    Public myParagonBlokRacun As String = ""
    Public myConnection As New SqlConnection
    Public IDAktivneKonekcije As Integer = 1
    ''' <summary>
    ''' This is Nothing when no transaction is open. VratiNaStol sets it for its inserts and resets
    ''' it to Nothing after a commit or a rollback.
    ''' </summary>
    Public mTransaction As SqlTransaction = Nothing
    ''' <summary>
    ''' A VB upper bound of 999 gives 1000 slots, indices 0 to 999, in each of these four arrays.
    ''' </summary>
    Public StopaPoreza(999) As Decimal
    Public PrerStopa(999) As Decimal
    Public StopaPP(999) As Decimal
    Public PrerStopaPP(999) As Decimal
    Public mUpdateDB As Boolean = False
    Public mZBO_Z As Long = 0
    Public mDatumZBO As Date = DateSerial(2000, 1, 1)
    Public mDostava As Boolean = False
    Public fnPolPol As Boolean = False
    Public fnParking As Boolean = False
    ''' <summary>
    ''' Bounds of 99 give a 100 by 100 grid, indices 0 to 99 in each dimension.
    ''' </summary>
    Public Opcija(99, 99) As String
    Public KasaPrebacena As Boolean = False
    Public Moneta As String = "kn"
    Public p, p1, p2, p3, p4, p5, pPonuda, pKontrolni As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Public myZalokaniStol As Integer = -1
    Public zapamceno_vrijeme As DateTime
    Public mUplateIsplate As Boolean = False
    Public mFiskUplate As Boolean = False
    Public mFiskIsplate As Boolean = False
    Public mNovaUplataIsplata As Boolean = False
    Public DictPostavkeRadaMT As New Dictionary(Of Long, clsPostavkeRadaMT)
    Public mGreskaDatumZBO As Boolean = False

    Public myLang As Integer = 0

    Public SmartLoyService As Boolean = False
    Public SmartCommService As Boolean = False

    Public temp_no_network As Boolean = False
    Public SmartPOS_plus As Boolean = False

    ''' <summary>
    ''' The parameter is untyped, so Mod and \= are late bound. Remainders are collected least
    ''' significant first and then reversed. For 6 the steps give "0", "1", "1", so result is "011"
    ''' and the reversed value is "110". Zero or a negative input returns an empty string.
    ''' </summary>
    Public Function DecimalToBinary(ByVal input) As String
        Dim result As String = ""
        Do While input > 0
            result &= input Mod 2
            input \= 2
        Loop

        Return StrReverse(result)
    End Function

    ''' <summary>
    ''' Reads digits from right to left while the weight doubles. Any character whose Val is not 1
    ''' adds nothing. For "110" the total is 0*1 + 1*2 + 1*4 = 6. More than 31 digits makes
    ''' bitWeight overflow Integer.
    ''' </summary>
    Public Function BinaryToDecimal(ByVal input As String) As Integer
        Dim result As Integer = 0
        Dim bits() As Char = input.ToCharArray
        Dim bitWeight As Integer = 1
        For i As Integer = bits.Length - 1 To 0 Step -1
            Dim bitValue As Integer = Val(bits(i))
            If bitValue = 1 Then result += bitValue * bitWeight
            If i > 0 Then bitWeight *= 2
        Next
        Return result
    End Function

    ''' <summary>
    ''' Counts only unfinished rows for the table in the current period. The year comes from
    ''' ZBO_Datum(myMT), z comes from ZBO_Z of the MT saved in settings, and MT and register number
    ''' are read from settings. Values are joined straight into the SQL text. With no matching row
    ''' the result is 0, and otherwise it is the first row's count.
    ''' </summary>
    Public Function broj_osoba(ByVal _stol As Integer) As Integer
        Dim dt As DataTable
        dt = SelectResult("select broj_osoba from broj_osoba where year(prva_narudzba) = " + ZBO_Datum(myMT).Year.ToString + " and z=" + CInt(ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0"))).ToString + " and MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and brkase=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and stol=" + _stol.ToString + " and zavrseno=0", False, Nothing)
        If dt.Rows.Count = 0 Then
            broj_osoba = 0
        Else
            broj_osoba = CInt(dt.Rows(0)("broj_osoba"))
        End If
    End Function

    ''' <summary>
    ''' Logging is off when option 1,232 reads "0". Otherwise each call appends one time-stamped
    ''' line. Every exception is swallowed, so a logging failure never reaches the caller.
    ''' </summary>
    Public Sub LogOut(ByVal Tekst As String)
        Try
            If read_opt(1, 232, False) = "0" Then Exit Sub

            If Not Directory.Exists("C:\SmartLog") Then
                Directory.CreateDirectory("C:\SmartLog")
            End If

            ' Append mode creates the file if it is missing and places writes at its end.
            Dim fs1 As New FileStream("C:\SmartLog\SmartPOS.log", FileMode.Append, FileAccess.Write)
            Dim sw As New StreamWriter(CType(fs1, Stream))

            sw.WriteLine(Format(DateTime.Now, "dd.MM.yyyy HH:mm:ss") & " - " & Tekst)

            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub VratiNaStol(ByVal ID As Long, ByVal Stol As Integer)
        Dim Uk As Decimal
        Dim Rs, Rs1 As DataTable
        Rs = Nothing
        Dim sSQL As String = ""
        ' The command gets its transaction only after Storno returns, when the new transaction is
        ' assigned to it.
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        Try
            ' The bill total is summed from RacuniP and passed to Storno as the amount to void. If
            ' the bill has no RacuniP rows, the sum is NULL, the conversion to Decimal throws, and
            ' the Catch shows the error.
            Rs1 = SelectResult("select sum(Iznos) Uk from RacuniP where id=" + ID.ToString, False, Nothing)
            Uk = Rs1.Rows(0)("uk")
            Storno(ID, Uk, False, "Vraćeno na stol", Nothing, False)
            ' The void is committed by Storno; the items go back to the table as one unit.
            mTransaction = myConnection.BeginTransaction
            myCommand.Transaction = mTransaction

            ' Each bill item becomes order number 1 on the target table. PDV, PP and Printer start
            ' at 0 and are filled below. IDRacuna is set to the bill ID so the new rows can be
            ' found again.
            sSQL = " INSERT INTO dbo.Narudzbe " + "(MT,Kasa,Stol,BrojNarudzbe,BrStavke,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano, OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5, OpcijaID5,IDRacuna,UpdateID,Stolica,Ambalaza,Status,VrstaCijene,NazivAkcije,ID_HH,Popust,IDVeza,VrijemeKucanja,Predracun, Opis1,Opis2,Opis3,Opis4,Opis5,RBNar,IDKonobar) " +
                "Select rg.MT,rg.Kasa," + Stol.ToString + " as Stol,1 as BrojNarudzbe,rs.BrStavke,getdate() as Vrijeme,rg.Operater,1 as Tanjur,rs.IDArtikla,rs.NazivArtikla,rs.Kolicina,rs.MPC as Cijena, rs.Vrsta,0 as Printer,0 as PDV,0 as PP,1 as Ispisano, rs.OpcijaIDGrupe1,rs.OpcijaID1,rs.OpcijaIDGrupe2,rs.OpcijaID2,rs.OpcijaIDGrupe3,rs.OpcijaID3,rs.OpcijaIDGrupe4,rs.OpcijaID4,rs.OpcijaIDGrupe5,rs.OpcijaID5," + ID.ToString + " as IDRacuna,0 as UpdateID,0 as Stolica,rs.Ambalaza,0 as Status,rs.VrstaCijene,rs.NazivAkcije,rs.ID_HH,rs.Popust,0 as IDVeza,getdate() as VrijemeKucanja, 0 as Predracun,rs.Opis1,rs.Opis2,rs.Opis3,rs.Opis4,rs.Opis5,0 as RBNar, rg.Konobar from RacuniG rg inner join RacuniS rs on rs.ID=rg.ID where rg.ID = " + ID.ToString
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            'ako je zapis u racunimenu
            sSQL = " INSERT INTO dbo.NarudzbeMenu (MT,Kasa,Stol,BrojNarudzbe,BrStavkeNarudzbe,BrStavkeMenu,IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID,ID) " + "Select rg.MT,rg.Kasa," + Stol.ToString + " as Stol,1 as BrojNarudzbe,rm.BrStavke as BrStavkeNarudzbe,rm.RBMenu as BrStavkeMenu, rm.IDMenu,rm.IDArtikla,rm.Kolicina,rm.MenuGrupa as Grupa,rm.PDVID,rm.PPID,0 as ID from RacuniG rg inner join RacuniMenu rm on rg.id=rm.ID where rg.ID = " + ID.ToString
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            'ažuriramo IDNarudzbe za menu
            Rs = SelectResult("Select ID,MT,Kasa,Stol,BrojNarudzbe,BrStavke from Narudzbe where IDRacuna=" + ID.ToString + " order by BRStavke", False, Nothing)
            If Rs.Rows.Count > 0 Then
                For i As Integer = 0 To Rs.Rows.Count - 1
                    sSQL = " UPDATE NarudzbeMenu SET ID=" & Rs.Rows(i)("ID") & " where MT=" & Rs.Rows(i)("MT") & " and Kasa=" & Rs.Rows(i)("Kasa") & " and Stol=" & Rs.Rows(i)("Stol") & " and BrojNarudzbe=" & Rs.Rows(i)("BrojNarudzbe") & " and BrStavkeNarudzbe=" & Rs.Rows(i)("BrStavke") & " and ID=0"
                    myCommand.CommandText = sSQL
                    myCommand.ExecuteNonQuery()
                Next
            End If

            ' Returns one row per distinct article with its current tax, PP and printer from
            ' Artikli. These values are applied to every order row of that article from this bill.
            Rs = SelectResult(" Select rs.IDArtikla, art.Porez,art.PP,art.Printer from Artikli art inner join RacuniS rs on art.id=rs.idartikla where rs.id=" + ID.ToString + " group by rs.IDArtikla, art.Porez,art.PP,art.Printer", False, Nothing)
            If Rs.Rows.Count > 0 Then
                For i As Integer = 0 To Rs.Rows.Count - 1
                    sSQL = " UPDATE Narudzbe SET PDV=" & Rs.Rows(i)("Porez") & "," & " PP=" & Rs.Rows(i)("PP") & "," & " Printer=" & Rs.Rows(i)("Printer") & " where IDRacuna=" & ID.ToString & " and IDArtikla=" & Rs.Rows(i)("IDArtikla")
                    myCommand.CommandText = sSQL
                    myCommand.ExecuteNonQuery()
                Next
            End If
            ' IDRacuna served only as a marker for the steps above. Setting it back to 0 leaves
            ' the rows as ordinary open orders.
            sSQL = "UPDATE Narudzbe SET IDRacuna=0 where IDRacuna=" + ID.ToString
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
            mTransaction.Commit()
            ' The shared transaction is cleared so later code does not reuse one that is already
            ' finished.
            mTransaction = Nothing
        Catch ex As Exception
            ' Rollback undoes only the copy onto the table. The void made by Storno is not part of
            ' this transaction, so it remains.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            If Application.OpenForms().OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_VRAĆANJU_STORNO_RAČ + vbNewLine + vbNewLine + ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
