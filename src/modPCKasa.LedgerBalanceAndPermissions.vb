' Keeps a per-location, per-year running stock ledger (the KnjigaPopisa table) in step with stock
' documents, and adds small helpers for an open Z date, weighted average cost, the Config table,
' operator permissions and routing room bills to an export routine. SrediKP reads through
' SelectResult but writes through one SqlCommand bound to the shared myConnection and
' mTransaction, so its inserts and updates join whatever transaction mTransaction holds at call
' time. Each ledger row is keyed by MT, Godina, VrstaDok and IDDok, ordered by RB, and carries a
' Saldo that depends on every earlier row. DozvolaOK combines a database grant, an admin bypass
' and an optional interactive authorization for three option IDs.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DevExpress.XtraReports.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing
Imports System.Data.OracleClient
Imports System.Linq
Imports RestSharp
Imports System.Security.Cryptography.Pkcs
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography.X509Certificates


Partial Module modPCKasa


    ''' <summary>
    ''' Creates or refreshes the ledger row for one document and returns True on success; on any
    ''' exception it shows a message and returns False. When the NeStavljajUKnjiguPopisa setting is
    ''' "1" nothing is written and True is returned.
    ''' </summary>
    Public Function SrediKP(ByVal MT As Integer, Godina As Integer, Datum As Date, BrojDok As Long, VrstaDokumenta As Integer, IDDokumenta As Long, Zaduzenje As Decimal, Razduzenje As Decimal) As Boolean
        If GetSetting(myEXEname, "Param", "NeStavljajUKnjiguPopisa", "0") = "1" Then
            Return True
        End If
        SrediKP = False
        Dim sqlS As String = ""
        ' The command starts with empty text; its text is replaced before each execution while the
        ' @NazivDokumenta parameter stays attached for the insert or update that uses it.
        Dim cmd As New SqlClient.SqlCommand(sqlS, myConnection, mTransaction)
        Dim NazivDokumenta As String = ""
        Dim RB As Integer
        Dim Saldo As Decimal
        Dim tmpDataTable As DataTable
        Try

            ' Type 1 is an opening balance when BrojDok is 0 and a stocktake otherwise; codes
            ' without a case here, such as 17 or 18, leave the label empty.
            Select Case VrstaDokumenta
                Case 1
                    If BrojDok = 0 Then
                        NazivDokumenta = My.Resources.POČETNO_STANJE
                    Else
                        NazivDokumenta = My.Resources.INVENTURA
                    End If
                Case 2
                    NazivDokumenta = My.Resources.PRIMKA_ZA_ROBU
                Case 3
                    NazivDokumenta = My.Resources.OTPIS_ROBE
                Case 4
                    NazivDokumenta = My.Resources.POVRAT_DOBAVLJAČU
                Case 5
                    NazivDokumenta = My.Resources.MEĐUSKLADIŠNI_ULAZ
                Case 6
                    NazivDokumenta = My.Resources.MEĐUSKLADIŠNI_IZLAZ
                Case 7
                    ' The second number comes from the ID, e.g. IDDokumenta 5000007 and BrojDok 7
                    ' give (5000007 - 7) / 1000000 = 5; "/" is floating division, so an ID that is
                    ' not BrojDok plus a whole multiple of 1000000 yields a fractional number in
                    ' the label.
                    NazivDokumenta = My.Resources.PROMET_BLAGAJNE & BrojDok & My.Resources._Z & (IDDokumenta - BrojDok) / 1000000
                Case 8
                    NazivDokumenta = My.Resources.POPUSTI_NA_BLAGAJNI
                Case 9
                    NazivDokumenta = My.Resources.NIVELACIJA_ZAPISNIK_O_PROMJENI
                Case 10
                    NazivDokumenta = My.Resources.INVENTURA_USKLAĐENJE
                Case 11
                    NazivDokumenta = My.Resources.INVENTURA_STORNO
                Case 12
                    NazivDokumenta = My.Resources.PRIMKA_ZA_ROBU_STORNO
                Case 13
                    NazivDokumenta = My.Resources.OTPIS_ROBE_STORNO
                Case 14
                    NazivDokumenta = My.Resources.POVRAT_DOBAVLJAČU_STORNO
                Case 15
                    NazivDokumenta = My.Resources.MEĐUSKLADIŠNI_ULAZ_STORNO
                Case 16
                    NazivDokumenta = My.Resources.MEĐUSKLADIŠNI_IZLAZ_STORNO
                Case 19
                    NazivDokumenta = My.Resources.NIVELACIJA_ZAPISNIK_O_PROMJENI0
                Case 20
                    NazivDokumenta = My.Resources.INVENTURA_USKLAĐENJE_STORNO
                Case 21
                    NazivDokumenta = My.Resources.SASTAVNICA_GOTOVI_PROIZVOD_ZAD
                Case 22
                    NazivDokumenta = My.Resources.SASTAVNICA_GOTOVI_PROIZVOD_ZAD0
                Case 23
                    NazivDokumenta = My.Resources.PRIJENOS_VELEPRODAJA
                Case 24
                    NazivDokumenta = My.Resources.PRIJENOS_VELEPRODAJA_STORNO
                Case 25
                    NazivDokumenta = My.Resources.SASTAVNICA_NABAVNI_PROIZVOD_RA
                Case 26
                    NazivDokumenta = My.Resources.SASTAVNICA_NABAVNI_PROIZVOD_RA0
                Case 27
                    NazivDokumenta = My.Resources.KONSIGNACIJA_OTPREMNICA
                Case 28
                    NazivDokumenta = My.Resources.KONSIGNACIJA_OTPREMNICA_STORNO
                Case 29
                    NazivDokumenta = My.Resources.KONSIGNACIJA_PRIMKA
                Case 30
                    NazivDokumenta = My.Resources.KONSIGNACIJA_PRIMKA_STORNO
                Case 31
                    NazivDokumenta = My.Resources.KONSIGNACIJA_MEĐUSKLADIŠNI_ULA
                Case 32
                    NazivDokumenta = My.Resources.KONSIGNACIJA_MEĐUSKLADIŠNI_ULA0
                Case 33
                    NazivDokumenta = My.Resources.KONSIGNACIJA_MEĐUSKLADIŠNI_IZL
                Case 34
                    NazivDokumenta = My.Resources.KONSIGNACIJA_MEĐUSKLADIŠNI_IZL0
                Case 35
                    NazivDokumenta = My.Resources.ODJAVA_KONSIGNACIJE
                Case 36
                    NazivDokumenta = My.Resources.ODJAVA_KONSIGNACIJE_STORNO
            End Select
            ' Appends the partner or location name in parentheses, read from the document's header
            ' table; the unknown-partner or unknown-location text is used only when no header row
            ' with that ID exists.
            Select Case VrstaDokumenta
                Case 2, 12, 29, 30
                    tmpDataTable = (SelectResult("Select NazivTvrtke from PrimkeG LEFT JOIN Adresar on PrimkeG.PartnerID=Adresar.ID where PrimkeG.ID=" & IDDokumenta, False, Nothing))
                    If tmpDataTable.Rows.Count = 0 Then
                        NazivDokumenta = NazivDokumenta & My.Resources._NEPOZNAT_PARTNER
                    Else
                        NazivDokumenta = NazivDokumenta & " (" & tmpDataTable.Rows(0)!NazivTvrtke & ")"
                    End If
                Case 4, 14, 35, 36
                    tmpDataTable = (SelectResult("Select NazivTvrtke from PovratG LEFT JOIN Adresar on PovratG.PartnerID=Adresar.ID where PovratG.ID=" & IDDokumenta, False, Nothing))
                    If tmpDataTable.Rows.Count = 0 Then
                        NazivDokumenta = NazivDokumenta & My.Resources._NEPOZNAT_PARTNER
                    Else
                        NazivDokumenta = NazivDokumenta & " (" & tmpDataTable.Rows(0)!NazivTvrtke & ")"
                    End If
                ' Incoming transfers (5, 15, 31, 32) take the location name via Otpremno, while
                ' outgoing ones (6, 16, 33, 34) use Dopremno.
                Case 5, 15, 31, 32
                    tmpDataTable = (SelectResult("Select NazivMT from MedjusklG LEFT JOIN MT on MedjusklG.Otpremno=Mt.MT where MedjusklG.ID=" & IDDokumenta, False, Nothing))
                    If tmpDataTable.Rows.Count = 0 Then
                        NazivDokumenta = NazivDokumenta & My.Resources._NEPOZNATO_MT
                    Else
                        NazivDokumenta = NazivDokumenta & " (" & tmpDataTable.Rows(0)!NazivMT & ")"
                    End If
                Case 6, 16, 33, 34
                    tmpDataTable = (SelectResult("Select NazivMT from MedjusklG LEFT JOIN MT on MedjusklG.Dopremno=Mt.MT where MedjusklG.ID=" & IDDokumenta, False, Nothing))
                    If tmpDataTable.Rows.Count = 0 Then
                        NazivDokumenta = NazivDokumenta & My.Resources._NEPOZNATO_MT
                    Else
                        NazivDokumenta = NazivDokumenta & " (" & tmpDataTable.Rows(0)!NazivMT & ")"
                    End If
                Case 23, 24, 27, 28
                    tmpDataTable = (SelectResult("Select NazivTvrtke from OtpremnicaG LEFT JOIN Adresar on OtpremnicaG.PartnerID=Adresar.ID where OtpremnicaG.ID=" & IDDokumenta, False, Nothing))
                    If tmpDataTable.Rows.Count = 0 Then
                        NazivDokumenta = NazivDokumenta & My.Resources._NEPOZNAT_PARTNER
                    Else
                        NazivDokumenta = NazivDokumenta & " (" & tmpDataTable.Rows(0)!NazivTvrtke & ")"
                    End If
            End Select
            ' The label goes in as a parameter rather than being concatenated, so quotes in
            ' partner or location names cannot break the SQL text.
            cmd.Parameters.AddWithValue("@NazivDokumenta", NazivDokumenta)

            ' A row already present for this document means the update path; otherwise a new row
            ' is appended.
            tmpDataTable = (SelectResult("Select * from KnjigaPopisa where MT=" & MT & " and Godina=" & Godina & " and VrstaDok =" & VrstaDokumenta & " and IDDok=" & IDDokumenta, False, Nothing))
            If tmpDataTable.Rows.Count = 0 Then

                'Dodavanje stavke
                tmpDataTable = (SelectResult("SELECT * from KnjigaPopisa where MT=" & MT & " and Godina=" & Godina & " order by RB DESC", False, Nothing))
                ' An empty year starts at RB 1 with a prior balance of 0.
                If tmpDataTable.Rows.Count = 0 Then
                    RB = 0
                    Saldo = 0
                Else
                    RB = tmpDataTable.Rows(0)!RB
                    Saldo = tmpDataTable.Rows(0)!Saldo
                End If

                ' An opening balance sets Saldo to its own Zaduzenje and ignores both the prior
                ' balance and Razduzenje; e.g. prior Saldo 100 then type 1 with Zaduzenje 80 gives
                ' 80, whereas type 2 with Zaduzenje 50 and Razduzenje 0 gives 150.
                If VrstaDokumenta = 1 Then
                    'počento stanje
                    sqlS = "INSERT INTO KnjigaPopisa (MT,Godina,RB,Datum,NazivDokumenta,BrojDokumenta,Zaduzenje,Razduzenje,Saldo,VrstaDok,IDDok)VALUES(" &
                    MT & "," & Godina & "," & RB + 1 & ",'" & Format(Datum, "yyyy-MM-dd HH:mm:ss") & "',@NazivDokumenta," & BrojDok & "," &
                    Replace(Zaduzenje, ",", ".") & "," & Replace(Razduzenje, ",", ".") & "," & Replace(Zaduzenje, ",", ".") & "," & VrstaDokumenta & "," & IDDokumenta & ")"
                Else
                    ' Decimals are turned into text in the current culture, so Replace swaps a
                    ' decimal comma for a dot that SQL accepts, e.g. "12,5" becomes 12.5; the date
                    ' is formatted the same way for every culture.
                    sqlS = "INSERT INTO KnjigaPopisa (MT,Godina,RB,Datum,NazivDokumenta,BrojDokumenta,Zaduzenje,Razduzenje,Saldo,VrstaDok,IDDok)VALUES(" &
                    MT & "," & Godina & "," & RB + 1 & ",'" & Format(Datum, "yyyy-MM-dd HH:mm:ss") & "',@NazivDokumenta," & BrojDok & "," &
                    Replace(Zaduzenje, ",", ".") & "," & Replace(Razduzenje, ",", ".") & "," & Replace(Saldo + Zaduzenje - Razduzenje, ",", ".") & "," & VrstaDokumenta & "," & IDDokumenta & ")"
                End If

                cmd.CommandText = sqlS
                cmd.ExecuteNonQuery()
            Else
                ' The existing row keeps its RB; only its amounts, label and balance change.
                RB = tmpDataTable.Rows(0)!RB
                'Promjena stavke
                tmpDataTable = (SelectResult("Select * from KnjigaPopisa where MT=" & MT & " and Godina=" & Godina & " and RB < " & RB & " order by RB DESC", False, Nothing))
                If tmpDataTable.Rows.Count = 0 Then
                    Saldo = 0
                Else
                    Saldo = tmpDataTable.Rows(0)!Saldo
                End If
                If VrstaDokumenta = 1 Then
                    'Pocetno Stanje
                    Saldo = Zaduzenje
                Else
                    Saldo = Saldo + Zaduzenje - Razduzenje
                End If

                ' The row is matched by its document key rather than by RB, with the balance
                ' recomputed against the predecessor's Saldo.
                sqlS = "Update KnjigaPopisa set Datum = '" & Format(Datum, "yyyy-MM-dd HH:mm:ss") & "', NazivDokumenta=@NazivDokumenta, BrojDokumenta=" & BrojDok & ", Zaduzenje=" & Replace(Zaduzenje, ",", ".") & ", Razduzenje=" & Replace(Razduzenje, ",", ".") & ", Saldo=" & Replace(Saldo, ",", ".") & "WHERE MT=" & MT & " and Godina=" & Godina & " and VrstaDok=" & VrstaDokumenta & " and IDDok=" & IDDokumenta
                cmd.CommandText = sqlS
                cmd.ExecuteNonQuery()

                'Sredi saldo za sve rb vece od RB -> update
                tmpDataTable = (SelectResult("Select * from KnjigaPopisa where MT=" & MT & " and Godina=" & Godina & " and RB > " & RB & " order by RB ASC", False, Nothing))

                ' Every later row is re-summed in RB order, and an opening balance or stocktake row
                ' resets the balance to its Zaduzenje. Rows are addressed as RB + i + 1, so
                ' numbering after RB must have no gaps, or balances land on the wrong rows.
                For i = 0 To tmpDataTable.Rows.Count - 1
                    If tmpDataTable.Rows(i)!VrstaDok = 1 Then
                        Saldo = tmpDataTable.Rows(i)!Zaduzenje
                    Else
                        Saldo = Saldo + tmpDataTable.Rows(i)!Zaduzenje - tmpDataTable.Rows(i)!Razduzenje
                    End If
                    sqlS = "Update KnjigaPopisa set Saldo=" & Replace(Saldo, ",", ".") & " Where MT=" & MT & " and Godina=" & Godina & " and RB=" & (RB + i + 1)
                    cmd.CommandText = sqlS
                    cmd.ExecuteNonQuery()
                Next
            End If
            SrediKP = True
        Catch ex As Exception
            ' poruka_radim is called only when a pnl_radim form is open; the message then shows
            ' the document number and the exception text, and the function returns False because
            ' SrediKP was set False on entry.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška_pri_ažuriranju_knjige_p & BrojDok & ")" & vbCrLf &
                       ex.Message, My.Resources.Ažuriranje_knjige_popisa, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Returns Datum of a row in Z with Otvoreno = 1 for the location, or Date's default value when
    ''' there is none, which compares equal to Nothing; with several open rows the one returned
    ''' depends on the database's row order.
    ''' </summary>
    Public Function ZBO_Datum(MT As Integer) As Date
        Dim tmpDataTable As DataTable = (SelectResult("Select Datum from Z where mt=" & MT & " and Otvoreno=1", False, Nothing))
        If tmpDataTable.Rows.Count = 0 Then
            ZBO_Datum = CType(Nothing, Date)
        Else
            ZBO_Datum = tmpDataTable.Rows(0)!Datum
        End If
        tmpDataTable = Nothing
    End Function

    ''' <summary>
    ''' Weighted average cost, e.g. 10 units at 5 plus 30 at 7 gives (50 + 210) / 40 = 6.5; when
    ''' stock plus the new quantity is zero, the old NC is returned so there is no division by zero.
    ''' </summary>
    Public Function ProsjecnaNC(Zaliha As Decimal, NC As Decimal, NovaKolicina As Decimal, NovaNC As Decimal) As Decimal
        If Zaliha + NovaKolicina = 0 Then
            Return NC
        Else
            Return (Zaliha * NC + NovaKolicina * NovaNC) / (Zaliha + NovaKolicina)
        End If
    End Function

    ''' <summary>
    ''' Runs a fresh query on every call and returns the whole Config table without caching.
    ''' </summary>
    Public Function Config() As Data.DataTable
        Config = SelectResult("Select * from Config", False, Nothing)
    End Function


    ''' <summary>
    ''' Grants access for IDOper 99999999 or when myUserAdmin is set; otherwise it needs a row
    ''' giving this option to the operator, and the join to MTOper requires the operator to be
    ''' linked to the location held in the MT setting (default "0").
    ''' </summary>
    Public Function DozvolaOK(ByVal IDOpcije As Long, ByVal IDOper As Long, Optional PrikaziPoruku As Boolean = True) As Boolean
        Try
            If IDOper = 99999999 Or myUserAdmin Then Return True
            Dim tmpTable As Data.DataTable = New Data.DataTable
            tmpTable = (SelectResult("Select * from OperateriOpcije inner join MTOper on mtoper.IDOper = OperateriOpcije.IDOper  where mtoper.mt = " & GetSetting(myEXEname, "Param", "MT", "0") & " And OperateriOpcije.IDOper = " & IDOper &
                                     "  And IDOpcijeOper = " & IDOpcije, False, Nothing))
            If tmpTable.Rows.Count = 0 Then
                ' Without a grant, options 234, 235 and 236 can still be allowed through
                ' frmAutorizacijaInput.Autorizacija, but only when the TraziAutorizaciju setting
                ' is "1"; every other option is refused.
                If GetSetting(myEXEname, "Param", "TraziAutorizaciju", "0") = "1" Then
                    If IDOpcije = 234 Or IDOpcije = 235 Or IDOpcije = 236 Then
                        ' With PrikaziPoruku False, the authorization result is returned as is and
                        ' no refusal message is shown.
                        If PrikaziPoruku Then
                            If Not frmAutorizacijaInput.Autorizacija(IDOpcije) Then
                                Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                                Return False
                            Else
                                Return True
                            End If
                        Else
                            Return frmAutorizacijaInput.Autorizacija(IDOpcije)
                        End If
                    Else
                        If PrikaziPoruku Then Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                        Return False
                    End If
                Else
                    If PrikaziPoruku Then Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any failure, including a query error, counts as a refusal.
            If PrikaziPoruku Then Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
            Return False
        End Try
    End Function
    Public Function opt(rb_opt As Integer) As VariantType

    End Function

#Region " Filtri na RacunSobe_VD  "

    ''' <summary>
    ''' Type 0 and type 2 each call their own export routine and return its result; any other value
    ''' returns True without exporting anything.
    ''' </summary>
    Public Function RacuniSobe(IDRacuna As Long, VrstaHotelskogPrograma As Integer) As Boolean
        RacuniSobe = True
        If VrstaHotelskogPrograma = 0 Then
            RacuniSobe = ExportRacuniSobeMilenij(IDRacuna)
        ElseIf VrstaHotelskogPrograma = 2 Then
            RacuniSobe = ExportRacuniSobeGastroDAT(IDRacuna)
        End If
        Return RacuniSobe
    End Function


#End Region

End Module
