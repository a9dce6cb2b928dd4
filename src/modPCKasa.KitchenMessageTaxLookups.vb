' Checks whether documents may be created for a given MT, records kitchen messages on order lines
' or prints them, writes rows to Z_log, and reads single values from Artikli, PoreziPDV, PoreziPP,
' PoreziPDV_Drzave, MTPP and MprGlava. Every query goes through SelectResult or through a
' SqlCommand bound to the shared myConnection and mTransaction, so writes run inside whatever
' transaction is open when they are called. The MT and register number used as filters come from
' GetSetting under myEXEname, section Param, with "0" as the fallback. Each lookup function reads
' the first row of its result and returns a fixed default (0, "?" or "%") when the row is missing
' or anything throws, so callers get a value and never see an exception.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Module modPCKasa

#Region "Tranasakcija"
#End Region

#Region "Konekcija"
#End Region


    ''' <summary>
    ''' Returns True only when exactly one MT row has Centrala=1 and the KreiranjeDok flag of
    ''' mMTZaDokument fits this installation. If the local MT setting equals that central MT, the
    ''' target must have KreiranjeDok True; otherwise it must have it False. Each refusal shows a
    ''' message before returning False. If no row exists for mMTZaDokument, the check passes.
    ''' </summary>
    Public Function ProvjeraKreiranjeDokumenata(ByVal mMTZaDokument As Integer) As Boolean
        Dim rsR As DataTable = Nothing
        Dim rsR2 As DataTable = Nothing
        rsR2 = SelectResult("Select MT from MT where Centrala=1", False, Nothing)
        ' Two or more rows with Centrala=1 fail the check before the target MT is looked at. Zero
        ' rows fail it in the Else branch at the end.
        If rsR2.Rows.Count > 1 Then
            moj_msgbox(My.Resources.POSTOJI_VIŠE_MJESTA_TROŠKA_KOJ, My.Resources.PROVJERA_CENTRALNO_MT, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ProvjeraKreiranjeDokumenata = False
            Exit Function
        End If
        If rsR2.Rows.Count > 0 Then
            ' With Option Strict Off this compares a database value with a registry string
            ' late-bound, so MT 5 and the setting "5" compare equal.
            If rsR2.Rows(0)("MT") = GetSetting(myEXEname, "Param", "MT", "0") Then
                rsR = SelectResult("Select KreiranjeDok from MT where MT=" & mMTZaDokument, False, Nothing)
                If rsR.Rows.Count > 0 Then
                    ' The local installation is the central MT: a target whose KreiranjeDok is
                    ' False is refused.
                    If rsR.Rows(0)("KreiranjeDok") = False Then
                        moj_msgbox(My.Resources.ZA_ODABRANO_MJESTO_TROŠKA_NIJE, My.Resources.PROVJERA_MT, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ProvjeraKreiranjeDokumenata = False
                        Exit Function
                    End If
                End If
            Else
                rsR = SelectResult("Select KreiranjeDok from MT where MT=" & mMTZaDokument, False, Nothing)
                If rsR.Rows.Count > 0 Then
                    ' The local installation is not the central MT: a target with KreiranjeDok
                    ' True is refused.
                    If rsR.Rows(0)("KreiranjeDok") = True Then
                        moj_msgbox(My.Resources.ZA_ODABRANO_MJESTO_TROŠKA_NIJE0, My.Resources.PROVJERA_MT, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ProvjeraKreiranjeDokumenata = False
                        Exit Function
                    End If
                End If
            End If
        Else
            moj_msgbox(My.Resources.APLIKACIJA_JE_POSTAVLJENA_ZA_K, My.Resources.PROVJERA_CENTRALNO_MT, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ProvjeraKreiranjeDokumenata = False
            Exit Function
        End If
        ProvjeraKreiranjeDokumenata = True
    End Function

    ''' <summary>
    ''' Stores a message or picture on one order line when Stol, Narudzba and BrStavke are all
    ''' given. Otherwise it gathers a message or picture and hands it to PrintPoruke for the chosen
    ''' kitchen printer. The input style comes from the printer choice: 1 uses a predefined message,
    ''' 2 takes an image from frmFax, and any other value uses the on-screen keyboard.
    ''' </summary>
    Public Sub PorukaKuhinji(Optional ByVal Stol As Integer = -1, Optional ByVal Narudzba As Integer = -1, Optional ByVal BrStavke As Integer = -1)
        Dim PortVelicina As Boolean = True
        ' PortVelicina is False only when both Narudzba and BrStavke are given, and it is passed
        ' on to FindKuhPrinter.
        If Narudzba <> -1 And BrStavke <> -1 Then PortVelicina = False
        Dim mPrinter As String = frmOdabirPrintera.FindKuhPrinter(PortVelicina)
        ' FindKuhPrinter returns two values joined by "ß". A leading "0" asks the user to pick a
        ' printer, except for the exact value "0ß0", which the next line leaves without any
        ' message.
        If Mid(mPrinter, 1, 1) = "0" And mPrinter <> "0ß0" Then
            Poruka(My.Resources.ODABERITE_PRINTER)
            My.Application.DoEvents()
            Exit Sub
        End If
        If mPrinter = "0ß0" Then Exit Sub
        ' Printer(0) becomes the printer number and Printer(1) the input type. For example, "3ß2"
        ' gives printer 3 with image input.
        Dim Printer() = Split(mPrinter, "ß")
        Dim mKuhPrinter As Integer = CInt(Printer(0))
        Dim mTipUnosaPoruke As Integer = CInt(Printer(1))
        Dim mPoruka As String = Nothing
        Dim Slika As Image = Nothing
        Dim rsR2 As DataTable = Nothing
        Dim myCo As New SqlCommand("", myConnection, mTransaction)
        If Stol <> -1 And Narudzba <> -1 And BrStavke <> -1 Then
            If mTipUnosaPoruke = 1 Then
                ' Reads the Hrana flag of the article on the selected order line. 0 + GetSetting
                ' turns the BrKase string into a number before it is concatenated.
                rsR2 = SelectResult("Select Hrana from Artikli where ID in (Select IDArtikla from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke & ")", False, Nothing)
                ' Row 0 is read without a count check, so the order line must exist. Hrana True
                ' opens predefined message group 2, and False opens group 1.
                If rsR2.Rows(0)("Hrana") = True Then
                    mPoruka = frmPredefPoruke.FindPoruka(2)
                ElseIf rsR2.Rows(0)("Hrana") = False Then
                    mPoruka = frmPredefPoruke.FindPoruka(1)
                Else
                    mPoruka = frmPredefPoruke.FindPoruka(3)
                End If
                If IsNothing(mPoruka) Then Exit Sub
                ' Predefined messages hold parts separated by "ł", and only the second part is
                ' kept. For example, "7łNo salt" stores "No salt".
                Dim DijeloviPoruke() = Split(mPoruka, "ł")
                mPoruka = DijeloviPoruke(1)
                ' Single quotes are doubled so the text stays inside the SQL literal. The WHERE
                ' clause picks the line by MT, Kasa, Stol, order number and item number.
                myCo.CommandText = "Update Narudzbe set OmanFax='" & Replace(mPoruka, "'", "''") & "' where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                myCo.ExecuteNonQuery()
                ' The NarudzbeCook row gets the same update only when the NarudzbeCook setting is
                ' "1".
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    myCo.CommandText = "Update NarudzbeCook set OmanFax='" & Replace(mPoruka, "'", "''") & "' where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                    myCo.ExecuteNonQuery()
                End If
            ElseIf mTipUnosaPoruke = 2 Then
                Dim Image1 As Image = frmFax.Fax()
                If IsNothing(Image1) Then Exit Sub
                Dim myImageParam As New SqlParameter("@ImgByteA", SqlDbType.Image)
                Dim myStream As New IO.MemoryStream
                ' The picture is sent as JPEG bytes through the @ImgByteA parameter, and FAX_J is
                ' set to 1 in the same statement.
                Image1.Save(myStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim myImage() As Byte = myStream.ToArray()
                myImageParam.Value = myImage
                myCo.Parameters.Add(myImageParam)
                myCo.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & myImageParam.ParameterName & " where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                myCo.ExecuteNonQuery()
                ' The parameter added above stays on myCo, so this second update reuses the same
                ' image bytes.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    myCo.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & myImageParam.ParameterName & " where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                    myCo.ExecuteNonQuery()
                End If
            Else
                mPoruka = frmTipkovnica.ABC(False, True, True, True, False, "")
                ' In VB, comparing a string with = Nothing also matches "", so both a cancelled
                ' entry and empty text end here without writing.
                If mPoruka = Nothing Then Exit Sub
                myCo.CommandText = "Update Narudzbe set OmanFax='" & Replace(mPoruka, "'", "''") & "' where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                myCo.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    myCo.CommandText = "Update NarudzbeCook set OmanFax='" & Replace(mPoruka, "'", "''") & "' where " & " MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol & " and BrojNarudzbe=" & Narudzba & " and BrStavke=" & BrStavke
                    myCo.ExecuteNonQuery()
                End If
            End If
        Else
            ' Without a full order-line key, input is gathered for printing instead of storing.
            ' Predefined messages here come from group 99.
            If mTipUnosaPoruke = 1 Then
                mPoruka = frmPredefPoruke.FindPoruka(99)
            ElseIf mTipUnosaPoruke = 2 Then
                Slika = frmFax.Fax()
            Else
                mPoruka = frmTipkovnica.ABC(False, True, True, True, False, "")
            End If
            ' Leaves only when neither a picture nor text was obtained. An empty string from the
            ' keyboard is not Nothing, so it still goes to the printer.
            If IsNothing(Slika) And IsNothing(mPoruka) Then Exit Sub
            If mTipUnosaPoruke = 1 Then
                Dim DijeloviPoruke() = Split(mPoruka, "ł")
                mPoruka = DijeloviPoruke(1)
            End If
            ' Stol can still be -1 here when the sub is called without a table.
            PrintPoruke(Stol, myImeOperatera, mKuhPrinter, mPoruka, Slika)
        End If
    End Sub

    ''' <summary>
    ''' Errors are swallowed, so the caller cannot tell whether the log row was written. The
    ''' operator ID comes from myID and the date from the server clock.
    ''' </summary>
    Public Sub Spremi_Z_Log(ByVal Godina, ByVal MT, ByVal Kasa, ByVal Z, ByVal Vrsta)
        Dim myCo As New SqlCommand("", myConnection, mTransaction)
        Try
            ' Arguments are concatenated as they are, so they must already be SQL-ready numbers.
            ' For example, MT 1, Kasa 2, Z 15 and Vrsta 0 give "...,1,2,15,<myID>,GETDATE(),0)".
            myCo.CommandText = "INSERT INTO Z_log (" & "Godina" & "," & "MT" & "," & "Kasa" & "," & "Z" & "," & "IDOperatera" & "," & _
            "Datum" & "," & "Vrsta" & ")" & " VALUES(" & Godina & "," & MT & "," & Kasa & "," & Z & "," & myID & "," & _
            "GETDATE()," & Vrsta & ")"
            myCo.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns the article's Porez ID, or its Porez2 ID when Dostava is True. The alias keeps the
    ''' column name the same for both queries. A missing article or any error gives 0.
    ''' </summary>
    Public Function mPDVID(ByVal mIDArtikla As Long, Optional ByVal Dostava As Boolean = False) As Integer
        Dim rsR As DataTable = Nothing
        Try
            If Dostava = False Then
                rsR = SelectResult("Select Porez from Artikli where ID = " & mIDArtikla, False, Nothing)
            Else
                rsR = SelectResult("Select Porez2 as Porez from Artikli where ID = " & mIDArtikla, False, Nothing)
            End If
            mPDVID = rsR.Rows(0)(0)
            rsR = Nothing

            Return mPDVID
        Catch ex As Exception
            mPDVID = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the article's Ambalaza amount. A missing row, a NULL value that cannot convert to
    ''' Decimal, or a failed query all give 0.
    ''' </summary>
    Public Function mAmbalaza(ByVal mIDArtikla As Long) As Decimal
        Dim rsR As DataTable = Nothing
        Try
            rsR = SelectResult("Select Ambalaza from Artikli where ID=" & mIDArtikla, False, Nothing)
            mAmbalaza = rsR.Rows(0)("Ambalaza")
            rsR = Nothing
        Catch ex As Exception
            mAmbalaza = 0
        End Try
    End Function

    Public Function Zadnji_Z(ByVal Godina As Integer) As Long
        Dim rsR As DataTable
        Try
            ' The year filter uses Year(DatumZBO()), together with this register's MT and Kasa
            ' settings.
            rsR = SelectResult("SELECT MAX(Z) AS Max FROM MprGlava WHERE MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa = " & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and godina=" & Year(DatumZBO()), False, Nothing)
            ' MAX over no rows yields NULL, which is reported as 0, so the first Z of a year
            ' follows 0.
            If IsDBNull(rsR.Rows(0)("Max")) Then
                Zadnji_Z = 0
            Else
                Zadnji_Z = rsR.Rows(0)("Max")
            End If
            Exit Function
        Catch ex As Exception
            rsR = Nothing
            Zadnji_Z = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the rate for a PoreziPDV ID. It returns 0 on a missing row or an error, which a
    ''' caller cannot tell apart from a real 0 rate.
    ''' </summary>
    Public Function PDVStopa(ByVal mIDPoreza As Long) As Decimal
        Try
            Dim rsR As DataTable = SelectResult("Select Stopa from PoreziPDV where ID = " & mIDPoreza, False, Nothing)
            PDVStopa = rsR.Rows(0)(0)
            rsR = Nothing
        Catch ex As Exception
            PDVStopa = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the article's PP ID, or 0 when the article is not found or the query fails.
    ''' </summary>
    Public Function PPID(ByVal mIDArtikla As Long) As Integer
        Try
            Dim rsR As DataTable = SelectResult("Select PP from Artikli where ID = " & mIDArtikla, False, Nothing)
            PPID = rsR.Rows(0)(0)
            rsR = Nothing
        Catch ex As Exception
            PPID = 0
            Exit Function
        End Try
    End Function

    Public Function PPStopa(ByVal mPPID As Long, ByVal mMT As Long) As Decimal
        Try
            ' The rate is keyed by both the PP ID and the MT, so the same PP can carry different
            ' rates per MT. It is 0 when no row matches.
            Dim rsR As DataTable = SelectResult("Select Stopa from MTPP where PPID = " & mPPID & " and MT=" & mMT, False, Nothing)
            PPStopa = rsR.Rows(0)(0)
            rsR = Nothing
        Catch ex As Exception
            PPStopa = 0
            Exit Function
        End Try
    End Function

    Public Function PDVKategorija(ByVal Stopa As Decimal) As String
        Try
            ' Replace swaps a decimal comma for a point, so the rate forms a valid SQL number
            ' under a comma locale. For example, 25,5 becomes 25.5. The first matching category is
            ' returned, or "?" when there is none.
            Dim rsR As DataTable = SelectResult("Select Kategorija from PoreziPDV where Stopa = " & Replace(Stopa, ",", "."), False, Nothing)
            PDVKategorija = rsR.Rows(0)(0)
            rsR = Nothing
        Catch ex As Exception
            PDVKategorija = "?"
        End Try
    End Function

    ''' <summary>
    ''' Drzava 0 reads NazivRacun from PoreziPDV by ID. Any other value reads it from
    ''' PoreziPDV_Drzave by PDVID and IDDrzave. A missing row or an error gives "%".
    ''' </summary>
    Public Function NazivRacun_PDV(ByVal PorezID As Integer, ByVal Drzava As Integer) As String
        Dim rsR As DataTable
        Dim rsR2 As DataTable
        Try
            If Drzava = 0 Then
                rsR = SelectResult("Select NazivRacun from PoreziPDV where ID=" & PorezID, False, Nothing)
                If rsR.Rows.Count > 0 Then
                    NazivRacun_PDV = rsR.Rows(0)("NazivRacun")
                Else
                    NazivRacun_PDV = "%"
                End If
            Else
                rsR2 = SelectResult("Select NazivRacun from PoreziPDV_Drzave where PDVID=" & PorezID & " and IDDrzave=" & Drzava, False, Nothing)
                If rsR2.Rows.Count > 0 Then
                    NazivRacun_PDV = rsR2.Rows(0)("NazivRacun")
                Else
                    NazivRacun_PDV = "%"
                End If
            End If
        Catch ex As Exception
            NazivRacun_PDV = "%"
        End Try
    End Function
    ''' <summary>
    ''' Reads NazivRacun for a PoreziPP ID, and returns "%" when no row exists or the query fails.
    ''' </summary>
    Public Function NazivRacun_PP(ByVal PorezID As Integer) As String
        Dim rsR As DataTable
        Try
            rsR = SelectResult("Select NazivRacun from PoreziPP where ID=" & PorezID, False, Nothing)
            If rsR.Rows.Count > 0 Then
                NazivRacun_PP = rsR.Rows(0)("NazivRacun")
            Else
                NazivRacun_PP = "%"
            End If
        Catch ex As Exception
            NazivRacun_PP = "%"
        End Try
    End Function
End Module
