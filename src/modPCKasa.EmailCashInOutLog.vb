' Emails the latest Z period's turnover per payment type, records cash deposits, withdrawals and
' their reversals, looks up a table's name, formats quantities, decides whether purchase prices
' may be updated for a location, writes an action log row and probes the network. Most of these
' read the location (MT) and till number (BrKase) from the Param registry settings, so every query
' is scoped to this till. UplatiIsplati and LOG run their SQL on the shared myConnection inside
' mTransaction, so they join whatever transaction the caller has open. Errors are mostly swallowed
' and turned into a default result. Only the email shows an error box.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Text

Partial Module modPCKasa


    ''' <summary>
    ''' Nothing is sent when this location has no recipient addresses or the latest Z period has no
    ''' payments. Otherwise the payments are totalled per type and mailed.
    ''' </summary>
    Public Sub Email_slanje_podataka()
        Dim EmailAdrese As DataTable
        Dim Promet As DataTable
        Dim adrese As String = ""
        Dim EmailSubject As String = ""
        Dim EmailBody As String = ""
        Dim zaPromet As Long = 0
        Dim FiskalniDatum As String = ""
        Dim ZbirInemail As String = ""
        Dim Ukupno As Decimal = 0D

        Try
            EmailAdrese = modPCKasa.SelectResult("Select * from MT_Email where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " order by EmailAdresa", False, Nothing)

            ' Each address is prefixed with a comma and the first comma is cut off afterwards, so
            ' rows a and b give "a,b". MailAddressCollection.Add accepts that comma-separated
            ' list.
            For i = 0 To EmailAdrese.Rows.Count - 1
                adrese &= "," & EmailAdrese.Rows(i)("EmailAdresa")
            Next

            If adrese = "" Then Return

            adrese = Mid(adrese, 2)

            zaPromet = modPCKasa.Zadnji_Z(Date.Now.Year)

            ' The two halves of the UNION ALL are grouped per payment type, and the outer query
            ' groups them again so each type appears once with both sums added. The LEFT JOIN
            ' keeps payments whose type has no VrstePlacanja row.
            Promet = modPCKasa.SelectResult(" Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (" _
                                   & "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja " _
                                   & " LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " _
                                   & " where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                   & " AND Z=" & zaPromet & " AND Godina=" & Year(DatumZBO()) & ") " _
                                   & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv " _
                                   & "UNION ALL " _
                                   & "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja " _
                                   & " LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " _
                                   & "inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID " _
                                   & " inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " _
                                   & "where MPRGlava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                   & " AND Z=" & zaPromet & " AND Godina=" & Year(DatumZBO()) _
                                   & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv" _
                                   & ")x " _
                                   & "Group by x.Naziv,x.IDPlacanja " _
                                   & "ORDER BY x.IDPlacanja", False, Nothing)

            If Promet.Rows.Count = 0 Then Exit Sub

            ' For example, rows Gotovina 100 and Kartica 50 add two body lines, and Ukupno ends at
            ' 150.
            For i = 0 To Promet.Rows.Count - 1
                Ukupno += Promet.Rows(i)("Netto")
                ZbirInemail &= Promet.Rows(i)("Naziv") & ": " & Promet.Rows(i)("Netto") & vbNewLine
            Next

            If ZbirInemail = "" Then Exit Sub

            ' TOP 1 has no ORDER BY, so the date comes from any one header of the period. If there
            ' is none, the date is shown as "???".
            Dim fldat As DataTable = modPCKasa.SelectResult("select top 1 Datum from MPRGlava where Z=" & zaPromet & " and godina=" & Year(DatumZBO()) & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)

            If fldat.Rows.Count > 0 Then
                FiskalniDatum = Format(fldat.Rows(0)("Datum"), "dd.MM.yyyy")
            Else
                FiskalniDatum = "???"
            End If

            Dim Msg As New MailMessage()
            Dim Klijent As New SmtpClient(GetSetting(myEXEname, "Param", "SmtpServer", "mail.posvendor.example"))

            Msg.From = New MailAddress("slanje_prometa@posvendor.example", "POS VENDOR EMAIL PROVIDER", Encoding.UTF8)
            Msg.To.Add(adrese)
            Msg.Subject = mNazivKorisnika & ", Promet za fiskalni datum: " & FiskalniDatum & ", MT: " & GetSetting(myEXEname, "Param", "MT", "0") & ", Blagajna: " & GetSetting(myEXEname, "Param", "BrKase", "0")
            Msg.Body = mNazivKorisnika & vbNewLine & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0") & vbNewLine & My.Resources.Blagajna & GetSetting(myEXEname, "Param", "BrKase", "0") & vbNewLine & My.Resources.Fiskalni_datum0 & FiskalniDatum & vbNewLine _
                        & My.Resources.Z & zaPromet & vbNewLine & My.Resources.Dnevni_promet & vbNewLine & ZbirInemail _
                            & "----------------------------------------" & vbNewLine & My.Resources.UKUPNO0 & Ukupno.ToString

            ' A non-numeric port setting makes Convert.ToInt32 throw, and the Catch below reports
            ' it like a send failure.
            Klijent.Port = Convert.ToInt32(GetSetting(myEXEname, "Param", "SmtpServerPort", "587"))
            Klijent.Credentials = New System.Net.NetworkCredential("slanje_prometa@posvendor.example", "<SMTP_PASSWORD>")
            Klijent.EnableSsl = True
            Klijent.Send(Msg)
        Catch ex As Exception
            ' The busy panel is closed first so the error box is not hidden behind it.
            If Windows.Forms.Application.OpenForms.OfType(Of SmartPOS.pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If

            moj_msgbox(My.Resources.GREŠKA_PRI_SLANJU_OBAVIJESTI_E0 & vbNewLine & vbNewLine & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the amount that was recorded. For a reversal this is the negated original amount. It
    ''' returns 0 when the user enters 0, when the reversed record is missing or when anything
    ''' throws, and nothing is written in those cases.
    ''' </summary>
    Public Function UplatiIsplati(ByVal IDVrstePlacanja As Integer, ByVal Uplata As Boolean, ByVal IDUplateIsplate As Long, ByVal Storno As Boolean, ByVal StornoVezaID As Long) As Decimal
        Dim sqlS As String = ""
        ' The command uses the shared connection and the caller's transaction, so the inserts
        ' commit or roll back with it.
        Dim Komanda As New SqlCommand("", myConnection, mTransaction)
        Dim ZadnjiRbr As DataTable
        Dim IznosUplataIsplate As Decimal
        Dim NewID As Long
        Dim MTuplisp, BrKAseUplisp As Long
        Dim NapomenaUplisp, IzdanoUplisp, PrimljenoUplisp As String
        Dim BrojZ As Integer
        Dim NewBrojMT As Long

        NewID = 0
        MTuplisp = GetSetting(myEXEname, "Param", "MT", "0")
        BrKAseUplisp = GetSetting(myEXEname, "Param", "BrKase", "0")
        NewBrojMT = 0
        BrojZ = Zadnji_Z(Year(DatumZBO))
        NapomenaUplisp = ""
        IzdanoUplisp = ""
        PrimljenoUplisp = ""

        Try
            IznosUplataIsplate = 0
            If Storno = False Then
                ' An amount of 0 is treated as a cancel, and nothing is written.
                IznosUplataIsplate = frmKolicina.Num(True, If(Uplata = True, My.Resources.UNESITE_IZNOS_UPLATE, My.Resources.UNESITE_IZNOS_ISPLATE), False, 0D, False, False, False, -1L, -1D, False)
                If IznosUplataIsplate <> 0 Then
                    NapomenaUplisp = frmTipkovnica.ABC(False, False, False, False, False, "")

                    If IsNothing(NapomenaUplisp) = True Then NapomenaUplisp = ""

                    ' The next number is MAX(Broj)+1 per location, till ('BLAG' plus the till
                    ' number) and year. An empty table gives 0, so the first record gets 1.
                    ZadnjiRbr = SelectResult(" Select isnull(MAX(Broj),0) as Broj from UplateIsplate where MT=" & MTuplisp & " and Kasa='BLAG" & BrKAseUplisp & "' and Godina=" & Year(DatumZBO()), False, Nothing)
                    NewBrojMT = ZadnjiRbr.Rows(0)("Broj") + 1
                    ' The ID is the MT padded to 5 digits, the till to 3, the two year digits, Z
                    ' to 3 and the number to 5. For example, MT 12, till 3, Z 45 and number 7 give
                    ' 00012, 003, the year digits, 045 and 00007. PadLeft never truncates, so
                    ' longer values lengthen the ID.
                    NewID = MTuplisp.ToString.PadLeft(5, "0") & BrKAseUplisp.ToString.PadLeft(3, "0") & Mid(Year(DatumZBO()), 3, 2) & BrojZ.ToString.PadLeft(3, "0") & NewBrojMT.ToString.PadLeft(5, "0")


                    ' The amount goes into IznosUplata or IznosIsplata depending on Uplata, and
                    ' the other column gets 0. A decimal comma is replaced with a dot so SQL reads
                    ' it as a number.
                    sqlS = "INSERT INTO UplateIsplate (ID,MT,Kasa,Z,Datum,Godina,Broj,Operater,Uplata,IDUplateIsplate,Napomena, IDKartice,ImeOsobe,IDVrstePlacanja,IznosUplata,IznosIsplata,ZKI,JIR,Storno,StornoVezaID,OperaterStorno,RazlogStorna) " _
                        & "Values ( " & NewID & "," & MTuplisp & ",'BLAG" & BrKAseUplisp & "'," & BrojZ & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & Year(DatumZBO()) & "," & NewBrojMT & "," & myID & "," & IIf(Uplata = True, 1, 0) & "," & IDUplateIsplate & ",'" & Replace(NapomenaUplisp, "'", "''") & "','" & _
                        IzdanoUplisp & "','" & Replace(PrimljenoUplisp, "'", "''") & "'," & IDVrstePlacanja & "," & IIf(Uplata = True, Replace(IznosUplataIsplate, ",", "."), 0) & "," & IIf(Uplata = False, Replace(IznosUplataIsplate, ",", "."), 0) & ",'','',0,0,0,'')"

                    Komanda.CommandText = sqlS
                    Komanda.ExecuteNonQuery()
                End If
            Else
                NapomenaUplisp = frmTipkovnica.ABC(False, False, False, False, False, "")

                If IsNothing(NapomenaUplisp) = True Then NapomenaUplisp = ""

                Dim st As DataTable = SelectResult("Select * from UplateIsplate where ID=" & StornoVezaID, False, Nothing)

                If st.Rows.Count = 0 Then Return 0

                ' The same column as the original is used with the sign flipped. For example, an
                ' original IznosUplata of 50 is recorded as -50. The payment type and the linked
                ' ID are copied from the original row.
                IznosUplataIsplate = IIf(Uplata = True, -st.Rows(0)("IznosUplata"), -st.Rows(0)("IznosIsplata"))
                IDVrstePlacanja = st.Rows(0)("IDVrstePlacanja")
                IDUplateIsplate = st.Rows(0)("IDUplateIsplate")

                ZadnjiRbr = SelectResult(" Select isnull(MAX(Broj),0) as Broj from UplateIsplate where MT=" & MTuplisp & " and Kasa='BLAG" & BrKAseUplisp & "' and Godina=" & Year(DatumZBO()), False, Nothing)
                NewBrojMT = ZadnjiRbr.Rows(0)("Broj") + 1
                NewID = MTuplisp.ToString.PadLeft(5, "0") & BrKAseUplisp.ToString.PadLeft(3, "0") & Mid(Year(DatumZBO()), 3, 2) & BrojZ.ToString.PadLeft(3, "0") & NewBrojMT.ToString.PadLeft(5, "0")

                ' One batch inserts the reversal with Storno=1 pointing at the original, then sets
                ' the original's StornoVezaID to the new ID, so the two rows reference each other.
                sqlS = "INSERT INTO UplateIsplate (ID,MT,Kasa,Z,Datum,Godina,Broj,Operater,Uplata,IDUplateIsplate,Napomena, IDKartice,ImeOsobe,IDVrstePlacanja,IznosUplata,IznosIsplata,ZKI,JIR,Storno,StornoVezaID,OperaterStorno,RazlogStorna) " _
                       & "Values ( " & NewID & "," & MTuplisp & ",'BLAG" & BrKAseUplisp & "'," & BrojZ & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & Year(DatumZBO()) & "," & NewBrojMT & "," & myID & "," & IIf(Uplata = True, 1, 0) & "," & IDUplateIsplate & ",'" & Replace(NapomenaUplisp, "'", "''") & "','" & _
                       IzdanoUplisp & "','" & Replace(PrimljenoUplisp, "'", "''") & "'," & IDVrstePlacanja & "," & IIf(Uplata = True, Replace(IznosUplataIsplate, ",", "."), 0) & "," & IIf(Uplata = False, Replace(IznosUplataIsplate, ",", "."), 0) & ",'','',1," & StornoVezaID & "," & myID & ",'');" & _
                       " UPDATE UplateIsplate SET StornoVezaID=" & NewID & " where ID=" & StornoVezaID

                Komanda.CommandText = sqlS
                Komanda.ExecuteNonQuery()
            End If

            Return IznosUplataIsplate
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the configured name of the table for this location and till, or "" when there is
    ''' none or the query fails.
    ''' </summary>
    Public Function StoloviNazivNaziv(ByVal BrStola As Integer) As String
        Try
            Dim tmp As DataTable = Nothing

            tmp = SelectResult("Select Naziv from StoloviNaziv_def where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & BrStola, False, Nothing)

            If tmp.Rows.Count > 0 Then
                Return tmp.Rows(0)("Naziv")
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' When IspisBezDecimala is "0", two decimals are always shown. Otherwise trailing zeros are
    ''' dropped, so 2 is written as 2 instead of 2.00, in the current culture's separators.
    ''' </summary>
    Public Function IspisKolicineDecimale(ByVal Kolicina As Decimal) As String
        If GetSetting(myEXEname, "Param", "IspisBezDecimala", "0") = "0" Then
            Return Format(Kolicina, "#,##0.00")
        Else
            Return Format(Kolicina, "#,##0.##")
        End If
    End Function

    ''' <summary>
    ''' Returns True at once when there are no remote connections, or when this is the main database
    ''' and there is no separate location database. Otherwise only ULAZ documents can return True.
    ''' If MT_ULDOK is set, the location's database must be this one. If it is not set, the main
    ''' database must be this one.
    ''' </summary>
    Public Function PotrebnoAzuriratiNC(_MT As Long, _TipDok As String) As Boolean
        Dim azuriratiNC As Boolean = False
        Try
            If OvaBaza.ImaUdaljeneKonekcije = False Then Return True
            If OvaBaza.ImaDrugaDBMT = False And OvaBaza.IsGlavna = True Then Return True
            If DictPostavkeRadaMT.ContainsKey(_MT) Then
                Dim PostavkeRada As clsPostavkeRadaMT = DictPostavkeRadaMT.Item(_MT)
                If _TipDok = "ULAZ" Then
                    If PostavkeRada.MT_ULDOK = True And PostavkeRada.IDDB_MTDB = PostavkeRada.IDDB_OVEBAZE Then
                        azuriratiNC = True
                    ElseIf PostavkeRada.MT_ULDOK = False And PostavkeRada.IDDB_GLAVNEDB = PostavkeRada.IDDB_OVEBAZE Then
                        azuriratiNC = True
                    End If
                End If
            Else
                ' Missing settings for the location show a message and return False. DoEvents lets
                ' the message paint.
                Poruka(My.Resources.NEDOSTAJU_POSTAVKE_RADA_ZA_ODA)
                My.Application.DoEvents()
            End If
            Return azuriratiNC
        Catch ex As Exception
            Return azuriratiNC
        End Try
    End Function

    Public Sub LOG(MT As Integer, Kasa As Integer, Akcija As String)
        Dim AkcijaLOG As String = "SP"
        Dim sqlS As String = ""
        Dim Komanda As New SqlCommand("", myConnection, mTransaction)
        Dim NewID As Long = 0

        Try
            ' The ID is MT padded to 3 digits, the till to 3 and the yyMMddHHmmss timestamp.
            ' Converting the timestamp to Int64 drops a leading zero in the year digits, which
            ' shortens the ID by one. Two calls in the same second for the same MT and till build
            ' the same ID.
            NewID = MT.ToString.PadLeft(3, "0") & Kasa.ToString.PadLeft(3, "0") & Convert.ToInt64(Date.Now.ToString("yyMMddHHmmss"))

            sqlS = " INSERT INTO LOG (ID,Centrala,MT,Kasa,Godina,Datum,Operater,Aplikacija,Akcija,PC,SmartCommStatus) Values (" _
                & NewID & ",0," _
                & MT & "," _
                & Kasa & "," _
                & Date.Now.Year & ",'" _
                & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" _
                & Replace(myName, "'", "''") & "','" _
                & AkcijaLOG & "','" _
                & Replace(Akcija, "'", "''") & "','" _
                & My.Computer.Name & "',1)"

            Komanda.CommandText = sqlS
            ' Any failure is ignored, so logging never interrupts the caller.
            Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    Public Function HaveInternetConnection() As Boolean
        If My.Computer.Network.IsAvailable = False Then Return False
        Try
            Return My.Computer.Network.Ping(GetSetting(myEXEname, "Param", "InternetPingHost", "8.8.8.8"))
        Catch
            Return False
        End Try
    End Function

End Module
