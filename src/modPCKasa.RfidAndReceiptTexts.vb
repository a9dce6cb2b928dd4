' Normalises RFID card readings according to stored settings, and copies per-register receipt text
' lines from the database into the settings store. RFIDConvert can first cut a reading down to its
' last 16 binary digits. Otherwise it applies one of several number-base conversions chosen by the
' RFIDConvert setting. InitPoruka reads the Kase row matching the MT and BrKase settings and
' writes its Hea, Tra and Bold columns into settings. Both methods work only through
' GetSetting/SaveSetting under the Param section of myEXEname and keep no state of their own.
#If Not poslije21042016 Then
Imports System.Data.SqlClient
Imports DevExpress.Printing.Core
Imports DevExpress.XtraEditors
Imports SmartPOS.POS_App.FastPrintReports
Imports System.Drawing.Printing
Imports System.Text
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports SmartFiskalSLO
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.OracleClient
Imports SmartPOS.DatabaseConfig
Imports DevExpress.XtraReports.UI

Partial Module modPCKasa
    ' Public myEXEname As String (declared with its value in modPCKasa.vb)

    Public Function RFIDConvert(ByVal mTekst As String) As String
        Dim sTmp, sMessage As String
        Dim err As System.Exception
        Dim Tmp As Long
        Dim StrOut As String

        ' sTmp keeps the untouched input so the catch below can return it unchanged if the 16-bit
        ' reduction fails.
        sTmp = mTekst
        Try
            ' The reading is cut to 16 bits only when option 242 is "1"; that path returns at once
            ' and skips the RFIDConvert modes below.
            If read_opt(OPT_Kategorija.REG_Param, 242, False) = "1" Then
                If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "1" Then
                    ' Val with an "&H" prefix reads the text as hexadecimal, so "FF" becomes 255
                    ' before the binary step.
                    mTekst = Val("&H" & mTekst)
                End If

                mTekst = DecimalToBinary(mTekst)

                mTekst = mTekst.PadLeft(16, "0"c)

                ' Mid keeps the last 16 characters: for a 20-character string it starts at 20 - 15
                ' = 5. Padding first guarantees at least 16 characters, so the start is never
                ' below 1.
                mTekst = Mid(mTekst, Len(mTekst) - 15, 16)

                mTekst = BinaryToDecimal(mTekst)

                RFIDConvert = mTekst

                Exit Function
            End If

        Catch ex As Exception
            RFIDConvert = sTmp

            Exit Function
        End Try

        ' Reached when option 242 is not "1"; this value is also the result when the RFIDConvert
        ' setting matches none of the branches.
        RFIDConvert = mTekst

        If GetSetting(myEXEname, "Param", "RFIDConvert", "0") = "0" Then
            RFIDConvert = mTekst

            RFIDConvert = RFIDConvert
            Exit Function
        ElseIf GetSetting(myEXEname, "Param", "RFIDConvert", "0") = "1" Then
            Try
                ' Mode 1 parses the reading as a decimal number and writes it as uppercase hex,
                ' padded to an even digit count. For example, 4095 gives "FFF", whose odd length 3
                ' (3 / 2 = 1.5 vs 3 \ 2 = 1) earns a leading zero, "0FFF"; 255 stays "FF".
                Tmp = CLng((mTekst))
                StrOut = Tmp.ToString("X")

                If Len(StrOut) / 2 <> (Len(StrOut) \ 2) Then
                    RFIDConvert = "0" & StrOut
                Else
                    RFIDConvert = StrOut
                End If


                RFIDConvert = RFIDConvert

                Exit Function
            Catch ex As Exception
                ' Any parse or overflow failure returns the fixed text "Greška" rather than the
                ' input, unlike the 16-bit path.
                RFIDConvert = "Greška"

                Exit Function
            End Try
        ElseIf GetSetting(myEXEname, "Param", "RFIDConvert", "0") = "2" Then
            Try
                ' Mode 2 is the reverse: the text is read as hex, so "FF" gives 255, returned as
                ' the string "255".
                Dim ToLong As System.Int64 = System.Convert.ToInt64(mTekst, 16)
                RFIDConvert = ToLong

                RFIDConvert = RFIDConvert

                Exit Function
            Catch ex As Exception
                RFIDConvert = "Greška"

                Exit Function
            End Try
        ElseIf GetSetting(myEXEname, "Param", "RFIDConvert", "0") = "3" Then
            Try
                Tmp = CLng((mTekst))
                StrOut = Tmp.ToString("X")

                ' Mode 3 always prefixes one zero whatever the length, so 255 gives "0FF".
                RFIDConvert = "0" & StrOut


                RFIDConvert = RFIDConvert

                Exit Function
            Catch ex As Exception
                RFIDConvert = "Greška"

                Exit Function
            End Try
        End If

        Exit Function

    End Function

    Public Sub InitPoruka()
        Dim dtTmp As DataTable
        Dim err As System.Exception

        Try
            ' Only the register row for the MT and BrKase settings, each defaulting to 1, is read;
            ' Val turns non-numeric settings into 0.
            dtTmp = SelectResult("Select * from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "1"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "1"))), False, Nothing)
            ' With no matching row nothing is saved, and existing receipt texts stay as they were.
            If dtTmp.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Poruke_blagajne_nisu_definiran, "Init", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                Exit Sub
            End If
            ' A null column makes CStr throw. The catch reports it, but settings written before
            ' that column stay saved and the rest keep their old values.
            SaveSetting(myEXEname, "Param", "HEA1", CStr(dtTmp.Rows(0).Item("Hea1")))
            SaveSetting(myEXEname, "Param", "HEA2", CStr(dtTmp.Rows(0).Item("Hea2")))
            SaveSetting(myEXEname, "Param", "HEA3", CStr(dtTmp.Rows(0).Item("Hea3")))
            SaveSetting(myEXEname, "Param", "HEA4", CStr(dtTmp.Rows(0).Item("Hea4")))
            SaveSetting(myEXEname, "Param", "HEA5", CStr(dtTmp.Rows(0).Item("Hea5")))
            SaveSetting(myEXEname, "Param", "TRA1", CStr(dtTmp.Rows(0).Item("Tra1")))
            SaveSetting(myEXEname, "Param", "TRA2", CStr(dtTmp.Rows(0).Item("Tra2")))
            SaveSetting(myEXEname, "Param", "TRA3", CStr(dtTmp.Rows(0).Item("Tra3")))
            SaveSetting(myEXEname, "Param", "TRA4", CStr(dtTmp.Rows(0).Item("Tra4")))
            SaveSetting(myEXEname, "Param", "TRA5", CStr(dtTmp.Rows(0).Item("Tra5")))

            ' Bold flags are copied the same way, one per header and trailer line; only the first
            ' returned row is used.
            SaveSetting(myEXEname, "Param", "BoldHEA1", CStr(dtTmp.Rows(0).Item("BoldHea1")))
            SaveSetting(myEXEname, "Param", "BoldHEA2", CStr(dtTmp.Rows(0).Item("BoldHea2")))
            SaveSetting(myEXEname, "Param", "BoldHEA3", CStr(dtTmp.Rows(0).Item("BoldHea3")))
            SaveSetting(myEXEname, "Param", "BoldHEA4", CStr(dtTmp.Rows(0).Item("BoldHea4")))
            SaveSetting(myEXEname, "Param", "BoldHEA5", CStr(dtTmp.Rows(0).Item("BoldHea5")))
            SaveSetting(myEXEname, "Param", "BoldTRA1", CStr(dtTmp.Rows(0).Item("BoldTra1")))
            SaveSetting(myEXEname, "Param", "BoldTRA2", CStr(dtTmp.Rows(0).Item("BoldTra2")))
            SaveSetting(myEXEname, "Param", "BoldTRA3", CStr(dtTmp.Rows(0).Item("BoldTra3")))
            SaveSetting(myEXEname, "Param", "BoldTRA4", CStr(dtTmp.Rows(0).Item("BoldTra4")))
            SaveSetting(myEXEname, "Param", "BoldTRA5", CStr(dtTmp.Rows(0).Item("BoldTra5")))

        Catch ex As Exception
            ' The failure is shown to the user, not rethrown, so callers cannot tell that the
            ' settings were only partly refreshed.
            err = ex
            moj_msgbox(ex.Message, "Init", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
#End If
