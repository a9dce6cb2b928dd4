' Prints a summary order. zbirna_narudzba passes the module-level myMT and myKasa, the operator id
' myID and a start time to the stored procedure zbirna_narudzba. The returned rows go either to a
' raw POS text printout or to cls_SmartPrint, depending on the NarudzbeRAWIspis setting. The raw
' path builds one string and hands it to POSIspis with the configured POSPrinter name.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Partial Module modNarudzbe
	Public myStol As Integer = 0
	Public myBrojNarudzbe As Integer = 0
	Public myKopija As Boolean = False
	Public myMT As Long = 0
	Public myImeOperatera As String = ""
	Public myKasa As Long = 0
	Public myPodBrKase As Long = 0
	Private prnNar As New VB6.Printer

	Public Sub zbirna_narudzba(ByVal vrijeme_od As Date)
		Dim myParams(3) As SqlParameter
		Dim myCmd As New SqlCommand

		myParams(0) = New SqlParameter("@MT", SqlDbType.BigInt)
		myParams(0).Value = myMT

		myParams(1) = New SqlParameter("@kasa", SqlDbType.Int)
		myParams(1).Value = myKasa

		myParams(2) = New SqlParameter("@operater", SqlDbType.Int)
		myParams(2).Value = myID

		myParams(3) = New SqlParameter("@vrijeme_od", SqlDbType.DateTime)
		myParams(3).Value = vrijeme_od

		Dim tbl_za_ispis As DataTable
		tbl_za_ispis = SelectFromSP("zbirna_narudzba", myParams, Nothing, False)
		' Only the exact value "1" selects the raw printout; any other value, including the
		' default "0", uses cls_SmartPrint.
		If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
			raw_print_zbirne_narudzbe(tbl_za_ispis)
		Else
			Dim smart As New cls_SmartPrint
			smart.print_narudzbe_iz_racuna(tbl_za_ispis)
		End If
	End Sub

	Private Sub raw_print_zbirne_narudzbe(tbl_za_ispis As DataTable)
		Dim sSQL As String
		Dim mySadrzaj As String = ""
		' When this setting is not "1", the text starts directly with the asterisk rule.
		If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
			mySadrzaj = POSIspis(ZaglavljeFirme(-1, False, False, False, True), True, "")
		End If
		sSQL = ""
		For i As Integer = 1 To myPrinter.ZnakovaUredu
			mySadrzaj = mySadrzaj & "*"
		Next
		mySadrzaj = mySadrzaj & vbLf
		Dim UkupnoIznos As Decimal = 0
		' Each item line is a quantity padded to 6, " x " and the name cut or padded to 20, which
		' makes 29 characters; the amount fills the rest, so at 48 characters it gets 19.
		For i As Integer = 0 To tbl_za_ispis.Rows.Count - 1
			'<--------NAZIV------>1,00 x 123,00
			'1234:1234567890,1234567890,1234567890,1234567890 123,00    <--- sirine 48
			'1234567+1234567+1234567+1234567+1234567+1234567+1234567+1234567
			'UKUPNO SA PDV-om__________________________---------------------

			mySadrzaj = mySadrzaj & Format(tbl_za_ispis.Rows(i).Item("kol"), "#,##0.00").PadLeft(6, " ") & " x " & _
			 Mid(tbl_za_ispis.Rows(i).Item("NazivArtikla"), 1, 20).ToString.PadRight(20, " ") & _
			 Format(tbl_za_ispis.Rows(i).Item("Iznos"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 29, " ") & vbLf
			' An empty table leaves the total at 0,00.
			UkupnoIznos += tbl_za_ispis.Rows(i).Item("iznos")
		Next
		For i As Integer = 1 To myPrinter.ZnakovaUredu
			mySadrzaj = mySadrzaj & "*"
		Next
		mySadrzaj = mySadrzaj & vbLf
		mySadrzaj = mySadrzaj & ESC2String(myPrinter.ESCBold)
		' At 48 characters the total is padded to 48/2-8 = 16, so the line is 24 characters long.
		mySadrzaj = mySadrzaj & "UKUPNO: " & Format(UkupnoIznos, "#,##0.00").PadLeft(myPrinter.ZnakovaUredu / 2 - 8, " ") & vbLf
		mySadrzaj = mySadrzaj & ESC2String(myPrinter.ESCUnBold)
		mySadrzaj = mySadrzaj & KrajIspisa()
		'---------------------ISPIS NA POS/barski printer za VOUCHER------------------------------------------- 
		POSIspis(mySadrzaj, False, GetSetting(myEXEname, "Param", "POSPrinter", ""))
	End Sub
End Module
