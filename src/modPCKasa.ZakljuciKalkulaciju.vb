' Imports a fixed-width room and guest file into the active-rooms table, and closes a calculation
' document. Both routines run every command on the module's shared myConnection and mTransaction,
' so the caller must have both open and must commit or roll back afterwards. Closing a calculation
' follows a fixed order. It reads the header and derives the closing timestamp, then calls
' aktivacija_podataka. Next it walks the item lines to build a price-change record where the
' selling price moved, and calls aktivacija_podataka again. Finally it marks the documents closed,
' posts totals through SrediKP and reports the outcome in a message box.
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.IO
Imports BigInteger
Imports DevExpress
Imports System.Data.SqlClient
Imports System.Math
Imports System.Text
Imports System.Convert
Imports System.Security.Cryptography
Imports DevExpress.XtraEditors

Partial Module modPCKasa


#Region "Uvoz soba i gostiju"

    ''' <summary>
    ''' Each line of BELEGUNG.TXT is fixed-width: columns 1-6 hold the room ID, 7-36 the guest name,
    ''' 37-44 the reservation ID, 45-52 the guest number, 53-60 the arrival date and 61-68 the
    ''' departure date, each date as eight digits (year, month, day).
    ''' </summary>
    Private Sub ImportSobeGastroDat()
        Dim mIDSobe As Long = 0
        Dim mImeGosta As String = ""
        Dim mIDRezervacije As Long = 0

        Dim nBrojGostiju As Long = 0

        Dim DatumDolaska As Date = Now
        Dim DatumOdlaska As Date = Now

        Dim CMD As SqlCommand
        Dim strSQL As String = ""

        Dim path As String

        ' One command object is created with empty text and reused for every statement; it joins
        ' mTransaction, so nothing is committed here, and a timeout of 0 lets each statement run
        ' without a time limit.
        CMD = New SqlCommand(strSQL, myConnection, mTransaction)
        CMD.CommandTimeout = 0

        path = GetSetting(myEXEname, "Param", "HotelImport", "")
        ' With no HotelImport folder configured, the user is told to set it and nothing is
        ' imported.
        If path = "" Then
            moj_msgbox(My.Resources.POSTAVITE_PUTANJU_ZA_HOTEL_IMP, My.Resources.IMPORT_SOBA_I_GOSTIJU, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' If the folder has no BELEGUNG.TXT, the routine ends without a message.
            If My.Computer.FileSystem.FileExists(path & "\BELEGUNG.TXT") Then
                Using konfig As New StreamReader(path & "\BELEGUNG.TXT", System.Text.Encoding.Default)
                    Dim line As String = ""
                    ' ReadLine returns Nothing at end of file; the inner check keeps that final
                    ' Nothing from being parsed.
                    Do While Not IsNothing(line)
                        line = konfig.ReadLine()
                        If Not IsNothing(line) Then
                            ' Trimmed text is implicitly converted to Long; an empty or
                            ' non-numeric field throws, and because nothing here catches it, the
                            ' import stops at that line with earlier rows already written.
                            mIDSobe = Trim(Mid(line, 1, 6))
                            mImeGosta = Trim(Mid(line, 7, 30))
                            mIDRezervacije = Trim(Mid(line, 37, 8))
                            nBrojGostiju = Trim(Mid(line, 45, 8))
                            ' The eight digits are rejoined with hyphens into year-month-day text,
                            ' which is then implicitly converted to a Date.
                            DatumDolaska = Mid(line, 53, 4) & "-" & Mid(line, 57, 2) & "-" & Mid(line, 59, 2)
                            DatumOdlaska = Mid(line, 61, 4) & "-" & Mid(line, 65, 2) & "-" & Mid(line, 67, 2)
                            ' Deleting any row with the same room, reservation and guest number
                            ' first turns the insert below into a replace, so importing the same
                            ' line twice leaves one row.
                            strSQL = "DELETE from H_AktivneSobe where IDSobe = " & mIDSobe & " and IDRezervacije = " & mIDRezervacije & " and BrojGosta = " & nBrojGostiju
                            CMD.CommandText = strSQL
                            CMD.ExecuteNonQuery()
                            ' The room name is "SOBA " plus the room ID (room 12 becomes "SOBA
                            ' 12"), IDTag is stored empty, and only the guest name goes in as a
                            ' parameter.
                            strSQL = "INSERT INTO H_AktivneSobe ( IDSobe,IDRezervacije,NazivSobe,ImeGosta,IDTag,BrojGosta,DatumDolaska,DatumOdlaska) Values ( " & mIDSobe & "," & mIDRezervacije & ",'SOBA " & mIDSobe & "',@ImeGosta,'',"
                            strSQL = strSQL & nBrojGostiju & ",'" & Format(DatumDolaska, "yyyy-MM-dd") & "','" & Format(DatumOdlaska, "yyyy-MM-dd") & "')"
                            CMD.CommandText = strSQL
                            ' The reused command still holds last row's @ImeGosta; clearing first
                            ' prevents adding the same parameter name twice.
                            CMD.Parameters.Clear()
                            CMD.Parameters.AddWithValue("@ImeGosta", mImeGosta)
                            CMD.ExecuteNonQuery()
                        End If
                    Loop
                End Using
                ' The rename runs after End Using has closed the reader. The file keeps its folder
                ' and gets "Importirano ", a day-month-year hour-minute-second stamp and a space
                ' prefixed to its name, so the next run no longer finds BELEGUNG.TXT.
                If My.Computer.FileSystem.FileExists(path & "\BELEGUNG.TXT") Then
                    My.Computer.FileSystem.RenameFile(path & "\BELEGUNG.TXT", "Importirano " & Format(DateTime.Now, "dd-MM-yyyy HH-mm-ss") & " BELEGUNG.TXT")
                End If
            End If
        End If
    End Sub


#End Region

#Region "Zaključenje kalkulacije"

    ''' <summary>
    ''' Returns True once the calculation is marked closed. mDeviznaKalkulacija also closes the
    ''' PrimkeG row with the same ID and posts its PrimkeS total. Konsignacija only changes the code
    ''' passed to SrediKP for that total, 29 instead of 2.
    ''' </summary>
    Public Function ZakljuciKalkulaciju(IDKalkulacije As Long, Optional mDeviznaKalkulacija As Boolean = False, Optional Konsignacija As Boolean = False) As Boolean
        ZakljuciKalkulaciju = False
        Dim CMDT As SqlCommand
        Dim strSQLT As String = ""
        CMDT = New SqlCommand(strSQLT, myConnection, mTransaction)

        Dim DS As DataTable = Nothing
        Dim DS_kal_s As DataTable = Nothing
        Dim DS_primka_s As DataTable = Nothing
        Dim DS_ZapisnikID As DataTable = Nothing
        Dim DS_tmp As DataTable = Nothing
        Dim DS_MPC As DataTable = Nothing
        Dim DS_zadnjiZapisnik As DataTable = Nothing
        Dim DS_zapisnik As DataTable = Nothing
        Dim DS_zapisnik_s As DataTable = Nothing
        Dim DS_Kalkulacija As DataTable = Nothing
        Dim DS_Kal As DataTable = Nothing
        Dim DS_Zap_Iznosj As DataTable = Nothing

        Dim IznosPoreza As Decimal
        Dim dat_imaKD As Boolean = False
        Dim FiskalnaKase As Boolean
        Dim SmjerPrometaSva As String = ""
        Dim DS_MT As DataTable = Nothing
        Dim DS_Iznos As DataTable = Nothing
        Dim nDatumZaklj As Boolean = False
        Dim naredba As String = ""
        Dim jedinstveniBroj_zap As Long
        Dim nZ As Integer = 0
        Try
            Dim brojzapisnika As Long = 0
            Dim idzapisnika As Long = 0
            Dim stavkazapisnika As Long = 1

            Dim mMT As Integer = 0
            Dim mDobavljac As Long
            Dim mBroj As String = ""
            Dim kal_MT As Integer = 0

            Dim mDatumZaklj As DateTime
            Dim NcArtikla, iznos As Decimal


            Dim ZapisKod As Boolean = False


            ' Without a header row the function returns False before any write.
            DS = SelectResult("select MT,Dobavljac,Datum,Broj,Godina from KalkulacijeG where ID=" & IDKalkulacije, False, Nothing)
            If DS.Rows.Count = 0 Then
                Return False
            End If


            kal_MT = DS.Rows(0)("MT")
            mDobavljac = DS.Rows(0)("Dobavljac")
            mBroj = DS.Rows(0)("Broj").ToString & "/" & DS.Rows(0)("Godina").ToString

            Dim Centrala = False
            ' Centrala stays False when the location has no MT row; it picks SmartCommStatus 2 or
            ' 1 for a new record header.
            DS_MT = SelectResult("Select Centrala from MT where MT=" & kal_MT, False, Nothing)
            If DS_MT.Rows.Count > 0 Then
                Centrala = DS_MT.Rows(0)("Centrala")
            End If


            mDatumZaklj = ZBO_Datum(kal_MT)

            ' FiskalniDan defaults to "1": the closing date then comes from ZBO_Datum for the
            ' location, otherwise from the calculation's own Datum; both get the current time of
            ' day appended.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                dat_imaKD = True
            Else
                dat_imaKD = False
            End If


            mDatumZaklj = IIf(dat_imaKD, mDatumZaklj & " " & Format(Date.Now, "HH:mm:ss"), Format(DS.Rows(0)("Datum"), "yyyy-MM-dd") & " " & Format(Date.Now, "HH:mm:ss"))


            ' A location missing from MT makes Rows(0) throw here, which the outer Catch turns
            ' into a False result.
            DS_tmp = SelectResult("Select KreiranjeDok from MT where MT=" & kal_MT, False, Nothing)
            FiskalnaKase = DS_tmp.Rows(0)("KreiranjeDok")

            ' Unless NacinRada is "0", a nonzero result from aktivacija_podataka for this
            ' calculation aborts with False before anything is written.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
                If aktivacija_podataka(myMT, myKasa, Now, myUserName, False, False, IDKalkulacije, -1, -1, True) <> 0 Then Return False
            End If

            Dim prazno As Boolean = 0

            ' Record numbers run per location and per year of the closing date; MAX is NULL when
            ' none exist yet, so numbering starts at 1.
            DS_zadnjiZapisnik = SelectResult("Select MAX(BrojZapisnika) as Zadnji from ZapisnikG where Godina=" & Year(mDatumZaklj) & " AND MT=" & kal_MT, False, Nothing)

            If IsDBNull(DS_zadnjiZapisnik.Rows(0)("Zadnji")) Then
                brojzapisnika = 0
            Else
                brojzapisnika = DS_zadnjiZapisnik.Rows(0)("Zadnji")
            End If

            prazno = 1

            If prazno Then
                DS_kal_s = SelectResult(" Select KalkulacijeS.IDArtikla,KalkulacijeS.NC,KalkulacijeS.Marza_kn,KalkulacijeS.PDV_ID, " &
                     "PDV_kn,KalkulacijeS.PDV_P, KalkulacijeS.Ambalaza, KalkulacijeS.MPC as MPC, KalkulacijeS.RB, KalkulacijeS.EAN from KalkulacijeS where KalkulacijeS.ID=" & IDKalkulacije, False, Nothing)

                ' For each item line, a price-change line is written only when the last MPC before
                ' the closing time differs from the calculation's MPC (NULL counts as 0) and
                ' ZalihaArtikla returns a nonzero quantity. The supplier link is refreshed for
                ' every line.
                For i = 0 To DS_kal_s.Rows.Count - 1

                    DS_MPC = ZadnjaMpcTRG(kal_MT, Format(mDatumZaklj, "yyyy-MM-dd HH:mm:ss"), DS_kal_s.Rows(i)("IDArtikla"), Nothing)

                    If DS_MPC.Rows.Count > 0 Then

                        If DS_kal_s.Rows(i)("MPC") <> IIf(IsDBNull(DS_MPC.Rows(0)("MPC")), 0, DS_MPC.Rows(0)("MPC")) Then


                            NcArtikla = ZalihaArtikla(kal_MT, mDatumZaklj, DS_kal_s.Rows(i)("IDArtikla"))


                            If NcArtikla <> 0 Then

                                ' The header is created on the first qualifying item. Without
                                ' price changes no record exists, idzapisnika stays 0, the total
                                ' posting is skipped and the "0" variant of the message is shown.
                                If idzapisnika = 0 Then
                                    ' The ID joins, as text, the location padded to 5 digits, the
                                    ' last two digits of the year, a literal 1 and the record
                                    ' number padded to 10, e.g. location 3 and record 7 give
                                    ' 00003, the two year digits, 1 and 0000000007. These 18
                                    ' digits always fit in a Long.
                                    jedinstveniBroj_zap = ((kal_MT.ToString).PadLeft(5, "0")) & Mid(Year(mDatumZaklj), 3, 2).PadLeft(2, "0") & 1 & (brojzapisnika + 1).ToString.PadLeft(10, "0")

                                    ' IDENTITY_INSERT is switched on only around this insert so
                                    ' the composed ID can be stored explicitly. DatumZaklj is set
                                    ' one second before mDatumZaklj, which the calculation itself
                                    ' receives as its closing time below, so the record falls just
                                    ' ahead of it.
                                    strSQLT = "SET IDENTITY_INSERT ZapisnikG ON; INSERT INTO ZapisnikG (ID, MT,Godina,BrojZapisnika,Datum,DokumentUzrokVrsta,DokumentUzrokID,Zakljuceno,Storno,VrstaSkladista,UserOrg,DatumOrg,ExportZaklj,ExportStorno,Z,DatumZaklj,RealDatumZaklj,SmartCommStatus) VALUES(" & jedinstveniBroj_zap & "," &
                                     kal_MT & "," &
                                     Year(mDatumZaklj) & "," &
                                     (brojzapisnika + 1) & ",'" &
                                     Format(mDatumZaklj, "yyyy-MM-dd") & "',0," &
                                     IDKalkulacije & ",1,0,'T',@UserOrg,'" &
                                     Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',0,0," & nZ & ",'" &
                                     Format(mDatumZaklj.AddSeconds(-1), "yyyy-MM-dd HH:mm:ss") & "','" &
                                     Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                                     IIf(Centrala, 2, 1) & "); SET IDENTITY_INSERT ZapisnikG OFF"

                                    CMDT.CommandText = strSQLT
                                    CMDT.Parameters.Clear()
                                    CMDT.Parameters.AddWithValue("@UserOrg", If(myUserName, ""))
                                    CMDT.ExecuteNonQuery()
                                    idzapisnika = jedinstveniBroj_zap
                                End If

                                ' Line numbers start at 1 and increase only for lines actually
                                ' written. Each decimal is turned into text with commas replaced
                                ' by dots, so 12,5 under a comma-decimal culture is sent as 12.5.
                                ' Old MPC and old NC come from the last price row, the new MPC
                                ' from the calculation, and NULLs become 0.
                                CMDT.CommandText = "INSERT INTO ZapisnikS (IDZapisnika,BrStavke,IDArtikla,Zaliha,NC,FakturnaCijena,Rabat,RabatIznos,PDVID,PDVStopa,PDVIznos,Ambalaza,StaraMPC,NovaMPC,EAN,StaraNC) VALUES (" & idzapisnika & "," &
                                stavkazapisnika & "," & DS_kal_s.Rows(i)("IDArtikla") & "," & Replace(NcArtikla, ",", ".") & "," &
                                Replace(DS_kal_s.Rows(i)("NC"), ",", ".") & ",0,0,0," & DS_kal_s.Rows(i)("PDV_ID") & "," &
                                Replace(DS_kal_s.Rows(i)("PDV_P"), ",", ".") & "," & Replace(DS_kal_s.Rows(i)("PDV_kn"), ",", ".") & "," &
                                Replace(DS_kal_s.Rows(i)("Ambalaza"), ",", ".") & "," & Replace(IIf(IsDBNull(DS_MPC.Rows(0)("MPC")), 0, DS_MPC.Rows(0)("MPC")), ",", ".") & "," &
                                Replace(IIf(IsDBNull(DS_kal_s.Rows(i)("MPC")), 0, DS_kal_s.Rows(i)("MPC")), ",", ".") & ",@EAN," & Replace(IIf(IsDBNull(DS_MPC.Rows(0)("NC")), 0, DS_MPC.Rows(0)("NC")), ",", ".") & ")"
                                CMDT.Parameters.Clear()
                                CMDT.Parameters.AddWithValue("@EAN", DS_kal_s.Rows(i)("EAN").ToString)
                                CMDT.ExecuteNonQuery()
                                stavkazapisnika = stavkazapisnika + 1

                            End If
                        End If
                    End If

                    ' Delete-then-insert leaves exactly one link row per item and supplier, even
                    ' when the calculation lists the same item twice.
                    CMDT.CommandText = "DELETE FROM Artikli_Dobavljaci WHERE IDArtikla=" & DS_kal_s.Rows(i)("IDArtikla") & " AND IDDobavljaca=" & mDobavljac
                    CMDT.ExecuteNonQuery()
                    CMDT.CommandText = "Insert INTO Artikli_Dobavljaci (IDArtikla, IDDobavljaca) VALUES (" & DS_kal_s.Rows(i)("IDArtikla") & "," & mDobavljac & ")"
                    CMDT.ExecuteNonQuery()

                Next
                ' The second call passes the record ID, 0 when none was created. A nonzero result
                ' returns False only when NacinRada isn't "0", and in that case the calculation
                ' has not yet been marked closed.
                If aktivacija_podataka(myMT, myKasa, Now, myUserName, False, False, -1, idzapisnika, -1, True) <> 0 Then
                    If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then Return False
                End If

            End If

            ' SmartCommStatus=2 is written on every closing regardless of Centrala, and both
            ' closing timestamps equal mDatumZaklj. The closing user comes from My.User.Name,
            ' while the record header used myUserName.
            Dim datumcentrale As String = "SmartCommStatus=2,"
            Dim datum As Date = mDatumZaklj

            ' Foreign-currency calculations close the PrimkeG row with the same ID as well as the
            ' KalkulacijeG row.
            If mDeviznaKalkulacija Then

                naredba = "Update PrimkeG SET Zakljuceno=1," & datumcentrale & "DatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserZaklj,RealDatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & IDKalkulacije
                CMDT.CommandText = naredba
                CMDT.Parameters.Clear()
                CMDT.Parameters.AddWithValue("@UserZaklj", My.User.Name)
                CMDT.ExecuteNonQuery()

                naredba = "Update KalkulacijeG SET Zakljuceno=1," & datumcentrale & "DatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserZaklj,RealDatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & IDKalkulacije
                CMDT.CommandText = naredba
                CMDT.Parameters.Clear()
                CMDT.Parameters.AddWithValue("@UserZaklj", My.User.Name)
                CMDT.ExecuteNonQuery()
            Else
                naredba = "Update KalkulacijeG SET Zakljuceno=1," & datumcentrale & "DatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserZaklj,RealDatumZaklj='" & Format(datum, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & IDKalkulacije
                CMDT.CommandText = naredba
                CMDT.Parameters.Clear()
                CMDT.Parameters.AddWithValue("@UserZaklj", My.User.Name)
                CMDT.ExecuteNonQuery()
            End If

            ' The record total is the sum of Zaliha*(NovaMPC-StaraMPC); 10 units repriced from
            ' 5.00 to 5.50 add 5.00. It goes to SrediKP with code 9 and the record's own location,
            ' year, closing time and number.
            If idzapisnika <> 0 Then

                DS_zapisnik = SelectResult("Select ID,MT,Godina,BrojZapisnika,DatumZaklj from ZapisnikG where ID=" & idzapisnika, False, Nothing)
                If DS_zapisnik.Rows.Count > 0 Then
                    DS_zapisnik_s = SelectResult("Select sum(Zaliha*(NovaMPC-StaraMPC)) as Iznos from ZapisnikS where IDZapisnika=" & idzapisnika, False, Nothing)
                    If DS_zapisnik_s.Rows.Count = 0 Then
                        iznos = 0
                    Else
                        iznos = DS_zapisnik_s.Rows(0)("Iznos")
                        SrediKP(DS_zapisnik.Rows(0)("MT"), DS_zapisnik.Rows(0)("Godina"), Format(DS_zapisnik.Rows(0)("DatumZaklj"), "yyyy-MM-dd HH:mm:ss"), DS_zapisnik.Rows(0)("BrojZapisnika"), 9, DS_zapisnik.Rows(0)("ID"), iznos, 0)
                    End If
                End If
            End If

            ' The PrimkeS total is sum(kolicina*mpc); a NULL total becomes 0 and SrediKP is not
            ' called.
            If mDeviznaKalkulacija Then
                DS_Kal = SelectResult("Select MT,Godina,DatumZaklj,BrojPrimke from PrimkeG where ID=" & IDKalkulacije, False, Nothing)
                If DS_Kal.Rows.Count > 0 Then
                    DS_Iznos = SelectResult("Select sum(kolicina*mpc) as Iznos from PrimkeS where IDGlave=" & IDKalkulacije, False, Nothing)
                    If DS_Iznos.Rows.Count = 0 OrElse IsDBNull(DS_Iznos.Rows(0)("Iznos")) Then
                        iznos = 0
                    Else
                        iznos = DS_Iznos.Rows(0)("Iznos")
                        SrediKP(DS_Kal.Rows(0)("MT"), DS_Kal.Rows(0)("Godina"), DS_Kal.Rows(0)("DatumZaklj"), DS_Kal.Rows(0)("BrojPrimke"), IIf(Konsignacija, 29, 2), IDKalkulacije, iznos, 0)
                    End If
                End If
            End If

            poruka_radim(True, "", "")
            ' Four messages are chosen from two facts: whether the calculation was
            ' foreign-currency and whether a price-change record was created.
            If mDeviznaKalkulacija Then
                If idzapisnika <> 0 Then
                    moj_msgbox(My.Resources.PRIMKA_KALKULACIJA_USPJEŠNO_ZA, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    moj_msgbox(My.Resources.PRIMKA_KALKULACIJA_USPJEŠNO_ZA0, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            Else
                If idzapisnika <> 0 Then
                    moj_msgbox(My.Resources.KALKULACIJA_USPJEŠNO_ZAKLJUČEN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    moj_msgbox(My.Resources.KALKULACIJA_USPJEŠNO_ZAKLJUČEN0, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

            DS = Nothing
            DS_kal_s = Nothing
            DS_primka_s = Nothing
            DS_ZapisnikID = Nothing
            DS_Zap_Iznosj = Nothing
            DS_tmp = Nothing
            DS_zadnjiZapisnik = Nothing
            DS_Kal = Nothing
            DS_Iznos = Nothing
            DS_zapisnik = Nothing
            DS_zapisnik_s = Nothing
            Return True

        Catch ex As Exception
            ' poruka_radim is called only while a pnl_radim form is open. The exception text is
            ' shown and False is returned; no rollback happens here, so the caller's transaction
            ' still holds any statements that already ran.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_KALKULACIJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Return False
        End Try
    End Function


#End Region



End Module
