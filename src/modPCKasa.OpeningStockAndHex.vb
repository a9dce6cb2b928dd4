' Builds a new year's opening stock for one MT and warehouse kind from last year's closing
' inventory, and also holds hex helpers, a file-flag check and a stored-procedure wrapper. If no
' closed closing inventory is found, KreirajPocetnoStanje creates one from the stock balances
' returned by StanjeiNCnaDanNew, writing a header to InventuraG and one item per article to
' InventuraS. Only after that header is marked closed does it write the opening header and copy
' the items under the opening ID. All writes go through one command on the shared myConnection and
' mTransaction.
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Partial Module modPCKasa

    ''' <summary>
    ''' Works in two phases that share IDInv: find or build the previous year's closed closing
    ''' inventory, then write the opening state from it. IDInv = 0 after the first phase means
    ''' nothing could be used, and only the failure message is shown.
    ''' </summary>
    Public Sub KreirajPocetnoStanje(ByVal MT As Long, ByVal Godina As Integer, ByVal VrstaSklad As String)
        Dim tmpSQL As String, cmd As SqlClient.SqlCommand, IDPS As Int64, IDInv As Int64, DatumPS As String
        tmpSQL = ""
        ' One command object is reused for every statement. @VrstaSkladista and @Korisnik are
        ' added once here and used by both header inserts.
        cmd = New SqlClient.SqlCommand(tmpSQL, myConnection, mTransaction)
        ' A timeout of 0 lets each statement run with no time limit, which matters for the
        ' per-article insert loop.
        cmd.CommandTimeout = 0
        cmd.Parameters.AddWithValue("@VrstaSkladista", If(VrstaSklad, ""))
        cmd.Parameters.AddWithValue("@Korisnik", If(My.User.Name, ""))
        Dim rstemp As DataTable = Nothing, RedInv As DataTable, RedTer As DataTable = Nothing, RedPocStan As Integer
        RedInv = Nothing
        Dim rsAdd As DataTable = Nothing
        ' For Godina = Y this is the last day of year Y-1 at 23:59:59, the date that every closing
        ' inventory header here is matched on and stamped with.
        DatumPS = Format(DateSerial(Godina - 1, 12, 31), "yyyy-MM-dd 23:59:59")
        IDPS = 0
        IDInv = 0

        ' A closing inventory is reused only if it is closed (Zakljuceno=1), has a nonzero number
        ' and has exactly this date. Otherwise a new one is built below.
        RedTer = SelectResult("Select * from InventuraG where BrInventure<>0 and MT=" & MT & " and Godina=" & (Godina - 1) & " and VrstaInventure=1 and VrstaSkladista='" & VrstaSklad & "' and Datum='" & DatumPS & "' and Zakljuceno=1", False, Nothing)
        If RedTer.Rows.Count > 0 Then
            IDInv = RedTer.Rows(0).Item("ID")
        End If
        If IDInv = 0 Then
            Try
                poruka_radim()
                My.Application.DoEvents()
                ' The procedure gets seven parameters. @IDArtikla, @odjel and @tip are passed as
                ' fixed values, and @tip_nc comes from mVrstaNC.
                Dim SQLParam1(6) As System.Data.SqlClient.SqlParameter
                SQLParam1(0) = New SqlClient.SqlParameter("@MT", SqlDbType.Int)
                SQLParam1(0).Value = MT
                SQLParam1(1) = New SqlClient.SqlParameter("@dateEnd", SqlDbType.DateTime)
                SQLParam1(1).Value = DatumPS
                SQLParam1(2) = New SqlClient.SqlParameter("@VrstaSkladista", SqlDbType.NVarChar)
                SQLParam1(2).Value = VrstaSklad
                SQLParam1(3) = New SqlClient.SqlParameter("@IDArtikla", SqlDbType.BigInt)
                SQLParam1(3).Value = 0
                SQLParam1(4) = New SqlClient.SqlParameter("@odjel", SqlDbType.BigInt)
                SQLParam1(4).Value = 0
                SQLParam1(5) = New SqlClient.SqlParameter("@tip", SqlDbType.Int)
                SQLParam1(5).Value = 2
                SQLParam1(6) = New SqlClient.SqlParameter("@tip_nc", SqlDbType.Int)
                SQLParam1(6).Value = mVrstaNC
                ' Returns one row per article with Saldo, NC, Porez, PDV_P and IDArtikla. If it
                ' has no rows, nothing is written and IDInv stays 0, so the "not created" message
                ' follows.
                rsAdd = SelectFromSP("StanjeiNCnaDanNew", SQLParam1, , False)
                Dim MPCR As Decimal = 0, NCR As Decimal = 0, KolR As Decimal = 0, Porez As Integer = 0, PDV As Decimal = 0, Ambalaza As Decimal = 0, MPC As Decimal = 0, EAN As String = ""
                If rsAdd.Rows.Count > 0 Then
                    ' An unclosed closing inventory on the same date is removed, items first and
                    ' then the header, so the new one replaces it rather than sitting beside it.
                    RedTer = SelectResult("Select * from InventuraG where BrInventure<>0 and MT=" & MT & " and Godina=" & (Godina - 1) & " and VrstaInventure=1 and VrstaSkladista='" & VrstaSklad & "' and Datum='" & DatumPS & "' and Zakljuceno=0", False, Nothing)
                    If RedTer.Rows.Count <> 0 Then 'Podrazumjeva se da imam inve. otovrenu
                        tmpSQL = "DELETE FROM InventuraS where ID=" & RedTer.Rows(0).Item("ID")
                        cmd.CommandText = tmpSQL
                        cmd.ExecuteNonQuery()
                        tmpSQL = "DELETE FROM InventuraG where ID=" & RedTer.Rows(0).Item("ID")
                        cmd.CommandText = tmpSQL
                        cmd.ExecuteNonQuery()
                    End If
                    Dim BrojInventure As Long = 1
                    ' The number is computed after that delete as MAX+1 for this MT, year and
                    ' warehouse kind. MAX returns NULL when no rows exist, which gives 1.
                    RedTer = SelectResult("Select Max(BrInventure) as Broj from InventuraG where MT=" & MT & " and Godina=" & (Godina - 1) & " and VrstaSkladista = '" & VrstaSklad & "' and VrstaInventure=1", False, Nothing)
                    If IsDBNull(RedTer.Rows(0).Item("Broj")) Then
                        BrojInventure = 1
                    Else
                        BrojInventure = RedTer.Rows(0).Item("Broj") + 1
                    End If
                    RedTer = Nothing
                    Dim TT As Integer
                    ' TT is 0 only for "U" and 1 for any other warehouse kind. It becomes one
                    ' digit of the composed ID.
                    If VrstaSklad = "U" Then
                        TT = 0
                    Else
                        TT = 1
                    End If
                    ' The ID is built from MT padded to 5 digits, the 3rd and 4th characters of
                    ' the previous year, TT, "1" and the number padded to 9 digits. Example: MT
                    ' 12, year digits 23, TT 1, number 4 gives "00012"+"23"+"1"+"1"+"000000004",
                    ' so CLng yields 122311000000004.
                    IDInv = CLng(MT.ToString.PadLeft(5, "0") & Mid(Godina - 1, 3, 2).PadLeft(2, "0") & TT & "1" & BrojInventure.ToString.PadLeft(9, "0"))
                    ' IDENTITY_INSERT is switched on so the composed ID can be stored. The header
                    ' starts with Zakljuceno=0 and is closed only after all items are in.
                    tmpSQL = "SET IDENTITY_INSERT InventuraG ON; INSERT INTO InventuraG (ID,Godina, MT, BrInventure, VrstaInventure, Datum,DatumZaklj, Napomena, IznosPrije, IznosPoslije, Zakljuceno, Storno, VrstaSkladista, UserOrg, DatumOrg, ExportZaklj,ExportStorno, Z,UserZaklj,RealDatumZaklj) VALUES (" & IDInv & "," & Godina - 1 & "," & MT & "," & BrojInventure & ",1,'" & DatumPS & "','" & DatumPS & "','ZAKLJUČNA INVENTURA',0,0,0,0,@VrstaSkladista,@Korisnik,'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "',0,0," & 0 & ",@Korisnik,'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'); SET IDENTITY_INSERT InventuraG OFF "
                    cmd.CommandText = tmpSQL
                    cmd.ExecuteNonQuery()
                    ' Each procedure row becomes item BrStavke = row index + 1, so the items are
                    ' numbered 1..n in row order.
                    For RedPocStan = 0 To rsAdd.Rows.Count - 1
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("Saldo")) Then
                            KolR = 0
                        Else
                            KolR = rsAdd.Rows(RedPocStan).Item("Saldo")
                        End If
                        ' KolicinaPoslije takes Saldo clamped at zero, while KolicinaPrije keeps
                        ' the raw Saldo. Example: Saldo -3 gives KolicinaPrije -3 and
                        ' KolicinaPoslije 0.
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("Saldo")) Then
                            MPCR = 0
                        Else
                            MPCR = If(rsAdd.Rows(RedPocStan).Item("Saldo") > 0, rsAdd.Rows(RedPocStan).Item("Saldo"), 0)
                        End If
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("NC")) Then
                            NCR = 0
                        Else
                            NCR = rsAdd.Rows(RedPocStan).Item("NC")
                        End If
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("Porez")) Then
                            Porez = 0
                        Else
                            Porez = rsAdd.Rows(RedPocStan).Item("Porez")
                        End If
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("PDV_P")) Then
                            PDV = 0
                        Else
                            PDV = rsAdd.Rows(RedPocStan).Item("PDV_P")
                        End If
                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("Ambalaza")) Then
                            Ambalaza = 0
                        Else
                            Ambalaza = rsAdd.Rows(RedPocStan).Item("Ambalaza")
                        End If

                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("MPC")) Then
                            MPC = 0
                        Else
                            MPC = rsAdd.Rows(RedPocStan).Item("MPC")
                        End If

                        If IsDBNull(rsAdd.Rows(RedPocStan).Item("EAN")) Then
                            EAN = ""
                        Else
                            EAN = rsAdd.Rows(RedPocStan).Item("EAN")
                        End If

                        ' Decimals are turned into text and any comma is replaced with a dot, so
                        ' the SQL literal stays valid under a comma-decimal culture. The two
                        ' branches differ only in writing NC as a literal 0 or as NCR.
                        If NCR = 0 Then
                            tmpSQL = "INSERT INTO InventuraS  " _
                                        & "(ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC, Marza, MarzaIznos, PDVID, PDVStopa, PDVIznos, Ambalaza, MPC)  " _
                                        & "VALUES (" & IDInv & "," & RedPocStan + 1 & "," & rsAdd.Rows(RedPocStan).Item("IDArtikla") & ", " & Replace(KolR, ",", ".") & "," & Replace(MPCR, ",", ".") & ",0,0,0," & Porez & "," & Replace(PDV, ",", ".") & ",0,0,0)"
                            cmd.CommandText = tmpSQL
                            cmd.ExecuteNonQuery()
                        Else
                            tmpSQL = "INSERT INTO InventuraS  " _
                                        & "(ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC, Marza, MarzaIznos, PDVID, PDVStopa, PDVIznos, Ambalaza, MPC)  " _
                                        & "VALUES (" & IDInv & "," & RedPocStan + 1 & "," & rsAdd.Rows(RedPocStan).Item("IDArtikla") & ", " & Replace(KolR, ",", ".") & "," & Replace(MPCR, ",", ".") & "," & Replace(NCR, ",", ".") & ",0,0," & Porez & "," & Replace(PDV, ",", ".") & ",0,0,0)"
                            cmd.CommandText = tmpSQL
                            cmd.ExecuteNonQuery()
                        End If
                    Next
                    ' Closing the header last means an interrupted run leaves it open, and the
                    ' open-inventory delete above clears it on the next run. @IDInv is added to
                    ' the shared command's parameters.
                    cmd.CommandText = "UPDATE InventuraG SET Zakljuceno=1 WHERE ID=@IDInv"
                    cmd.Parameters.AddWithValue("@IDInv", IDInv)
                    cmd.ExecuteNonQuery()
                End If


            Catch ex As Exception
                poruka_radim(True)
                moj_msgbox(My.Resources.GREŠKA_PRI_KREIRANJU_ZAVRŠEN_I & vbNewLine & ex.Message, My.Resources.KREIRANJE_POČETNOG_STANJA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Resetting IDInv makes the second phase skip the opening state and show the
                ' failure message.
                IDInv = 0
            End Try
        End If
        If IDInv <> 0 Then
            Try
                Dim TT As Integer
                If VrstaSklad = "U" Then
                    TT = 0
                Else
                    TT = 1
                End If
                ' The opening ID uses MT (5 digits), the current year's 3rd and 4th characters, TT
                ' and ten zeros. Example: MT 12, year digits 24, TT 0 gives 122400000000000.
                IDPS = CLng(MT.ToString.PadLeft(5, "0") & Mid(Godina, 3, 2).PadLeft(2, "0") & TT & "0000000000")
                ' The opening header is inserted already closed, with BrInventure 0, dated the
                ' first of January of Godina.
                tmpSQL = "SET IDENTITY_INSERT InventuraG ON; INSERT INTO InventuraG (ID, Godina, MT, BrInventure, VrstaInventure, Datum, Napomena, IznosPrije, IznosPoslije, Zakljuceno, Storno, VrstaSkladista, UserOrg, DatumOrg, ExportZaklj,ExportStorno, Z,UserZaklj,DatumZaklj,RealDatumZaklj) VALUES (" & IDPS & "," & Godina & "," & MT & ",0,1,'" & Godina & "-01-01','POČETNO STANJE',0,0,1,0,@VrstaSkladista,@Korisnik,'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "',0,0,0,@Korisnik,'" & Godina & "-01-01','" & Godina & "-01-01'); SET IDENTITY_INSERT InventuraG OFF"
                cmd.CommandText = tmpSQL
                cmd.ExecuteNonQuery()
                ' Both quantity columns copy the closing item's KolicinaPoslije, so opening stock
                ' equals the clamped closing quantity. All other item fields are carried over
                ' unchanged.
                tmpSQL = "INSERT INTO InventuraS  " _
                            & "(ID, BrStavke, IDArtikla, KolicinaPrije, KolicinaPoslije, NC, Marza, MarzaIznos, PDVID, PDVStopa, PDVIznos, Ambalaza, MPC)  " _
                            & "SELECT " & IDPS & ", BrStavke, IDArtikla, KolicinaPoslije, KolicinaPoslije, NC, Marza, MarzaIznos, PDVID, PDVStopa, PDVIznos, Ambalaza, MPC  " _
                            & "from InventuraS WHERE id=" & IDInv
                cmd.CommandText = tmpSQL
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                poruka_radim(True)
                moj_msgbox(My.Resources.GREŠKA_PRI_KREIRANJU_POČETNOG_0 & vbNewLine & ex.Message, My.Resources.KREIRANJE_POČETNOG_STANJA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Else
            ' Reached when no closed closing inventory existed and none could be built from the
            ' stock balances.
            poruka_radim(True)
            moj_msgbox(My.Resources.POČETNO_STANJE_NIJE_KREIRANO_J, My.Resources.KREIRANJE_POČETNOG_STANJA, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        poruka_radim(True)
        ' The success text picks the hospitality or retail wording from VrstaSklad, with "U"
        ' choosing hospitality.
        moj_msgbox(My.Resources.POČETNO_STANJE0 & If(VrstaSklad = "U", My.Resources.UGOSTITELJSKIH_ARTIKALA, My.Resources.TRGOVAČKIH_ARTIKALA) & My.Resources._USPJEŠNO_KREIRANO, My.Resources.KREIRANJE_POČETNOG_STANJA, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Encodes the text with the given encoding and writes two uppercase hex digits per byte.
    ''' Example: "AB" in UTF-8 gives "4142", and an empty string gives "".
    ''' </summary>
    Public Function ConvertStringToHex(ByVal input As String, ByVal encoding As Encoding) As String
        Dim stringBytes As Byte() = encoding.GetBytes(input)
        Dim sbBytes As New StringBuilder(stringBytes.Length * 2)
        For Each b As Byte In stringBytes
            sbBytes.AppendFormat("{0:X2}", b)
        Next
        Return sbBytes.ToString()
    End Function

    ''' <summary>
    ''' Reverses ConvertStringToHex by reading the input two characters at a time as base-16 bytes,
    ''' then decoding them with the same encoding. Example: "4142" gives bytes 0x41, 0x42. An empty
    ''' input gives a zero-length array and "".
    ''' </summary>
    Public Function ConvertHexToString(ByVal hexInput As String, ByVal encoding As Encoding) As String
        Dim numberOfChars As Integer = hexInput.Length
        Dim bytes As Byte() = New Byte(numberOfChars / 2 - 1) {}
        For i As Integer = 0 To numberOfChars - 1 Step 2
            ' i / 2 is floating-point division in VB, but it is exact here because i is always
            ' even.
            bytes(i / 2) = Convert.ToByte(hexInput.Substring(i, 2), 16)
        Next
        Return encoding.GetString(bytes)
    End Function

    ''' <summary>
    ''' Returns True if either flag file is found. Dir with a bare file name searches the current
    ''' working directory and returns "" when nothing matches.
    ''' </summary>
    Public Function NijePotrebnoFiskalizirati() As Boolean
        If Dir("RALTERIX_FISK.txt") <> "" Or Dir("no_fisk.ggg") <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Calls the PocetnoStanje stored procedure and returns its rows. It returns Nothing both for
    ''' an empty result and for any exception, so callers must test for Nothing rather than check
    ''' Rows.Count.
    ''' </summary>
    Public Function PocetnoStanje999(MT As Long, Kasa As Integer, Stol As Integer, VremenskiPeriod As Integer, Posto As Integer, IDOper As Integer) As DataTable
        Dim RedVrati As DataTable
        Try
            Dim SQLParam1(6) As System.Data.SqlClient.SqlParameter
            Dim cmd As New SqlClient.SqlCommand
            SQLParam1(0) = New SqlClient.SqlParameter("@mt", SqlDbType.BigInt)
            SQLParam1(0).Value = MT
            SQLParam1(1) = New SqlClient.SqlParameter("@kasa", SqlDbType.Int)
            SQLParam1(1).Value = Kasa
            SQLParam1(2) = New SqlClient.SqlParameter("@stol", SqlDbType.Int)
            SQLParam1(2).Value = Stol
            SQLParam1(3) = New SqlClient.SqlParameter("@time_span", SqlDbType.Int)
            SQLParam1(3).Value = VremenskiPeriod
            SQLParam1(4) = New SqlClient.SqlParameter("@posto", SqlDbType.Int)
            SQLParam1(4).Value = Posto
            SQLParam1(5) = New SqlClient.SqlParameter("@operater", SqlDbType.Int)
            SQLParam1(5).Value = IDOper
            SQLParam1(6) = New SqlClient.SqlParameter("@rad_po_stolovima", SqlDbType.Int)
            ' @rad_po_stolovima is 0 only when the stored BezStolova setting for myEXEname is "1".
            ' A missing setting defaults to "0", which gives 1.
            SQLParam1(6).Value = IIf(GetSetting(myEXEname, "Param", "BezStolova", "0") = "1", 0, 1)
            Dim dtPocetnoStanje As DataTable = Nothing
            dtPocetnoStanje = SelectFromSP("PocetnoStanje", SQLParam1, , False)
            If dtPocetnoStanje.Rows.Count = 0 Then
                RedVrati = Nothing
            Else
                RedVrati = dtPocetnoStanje
            End If
        Catch ex As Exception
            RedVrati = Nothing
        End Try
        Return RedVrati
    End Function

End Module
