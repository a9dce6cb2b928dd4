' Builds HTTP-style request messages for a remote reservation server, sends them over a raw TCP
' socket and parses the XML replies. A request is a header from Protelhead plus a body from
' ProtelbodyRoom or ProtelbodyInvoice. ProtelComm encodes the request as Latin-1, sends it, and
' returns one of three things: the reply from <Body> on, an empty string, or text prefixed
' "protelerror". ProtelCheckRoom chains these calls for a room lookup and hands the reply to
' ProtelReadBody, which turns each unblocked Reservation element into a row of a guest DataTable.
' Each call opens and closes its own connection, and the module keeps no state between calls.
Imports System.Text

Module modProtel

    'protelmsgH prima zaglavlje tcp poruke, protelmsgB tijelo tcp poruke
    Public Function ProtelComm(ByVal TCPAdresa As String, ByVal TCPPort As Integer, ByVal ProtelMsgH As String, ByVal ProtelMsgB As String) As String

        Dim TCPPoruka As String = ""
        Dim myclientsocket As New Net.Sockets.TcpClient
        Dim tcpstream As Net.Sockets.NetworkStream

        ' A failed connect shows its own message box and returns "", not "protelerror".
        ' ProtelCheckRoom therefore returns Nothing without showing a second message.
        Try
            myclientsocket.Connect(TCPAdresa, TCPPort)
            ' The timeouts are set after Connect, so they govern only sends and reads. A Read that
            ' times out throws, and the outer Catch turns that into a "protelerror" result.
            myclientsocket.ReceiveTimeout = 1000 'milisekunda
            myclientsocket.SendTimeout = 1000 'milisekunda
        Catch ex As Exception
            myclientsocket.Close()
            moj_msgbox(My.Resources.GREŠKA_PRI_KONEKCIJI_NA_PROTEL & vbCrLf & vbCrLf & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End Try
        tcpstream = myclientsocket.GetStream()

        Dim bytea As Byte()
        Dim pozicija As Integer
        Dim poruka As String
        Dim porukaraw As String

        Try

            If tcpstream.CanWrite = True And tcpstream.CanRead = True Then
                ' The string is encoded as UTF-8 and then re-encoded as ISO-8859-1, so each
                ' character goes out as one byte. This is what lets the caller's Content-length,
                ' counted in characters, match the bytes written.
                Dim porukas As Byte() = ConvertUtf8ToLatin1(System.Text.Encoding.UTF8.GetBytes(ProtelMsgH & ProtelMsgB))
                tcpstream.Write(porukas, 0, porukas.Length)
                ' After a fixed one-second wait the reply is read until its closing </Body> is in
                ' or the server closes the connection; each Read waits at most the 1000 ms
                ' ReceiveTimeout.
                Threading.Thread.Sleep(1000)
                ' The VB upper bound makes this ReceiveBufferSize + 1 bytes. Only the bytes each
                ' Read returns are kept.
                bytea = New [Byte](myclientsocket.ReceiveBufferSize) {}
                Dim primljeno As New IO.MemoryStream
                Dim procitano As Integer
                Do
                    ' Read returns 0 only when the server closes the connection. The loop also
                    ' stops as soon as "</Body>" appears in any letter case, because
                    ' CompareMethod.Text is used.
                    procitano = tcpstream.Read(bytea, 0, myclientsocket.ReceiveBufferSize)
                    primljeno.Write(bytea, 0, procitano)
                    ' The whole buffer is decoded again on every pass, so a "</Body>" split across
                    ' two reads is still found. Latin-1 turns each byte into one character, so a
                    ' partial read never cuts a character in half.
                    porukaraw = System.Text.Encoding.UTF8.GetString(ConvertLatin1ToUtf8(primljeno.ToArray()))
                Loop Until procitano = 0 OrElse InStr(porukaraw, "</Body>", CompareMethod.Text) > 0
                myclientsocket.Close()
                ' If "<Body>" is missing, InStr gives 0 and Mid with start 0 throws
                ' ArgumentException. The Catch below then returns that as "protelerror".
                pozicija = InStr(porukaraw, "<Body>", CompareMethod.Text)
                ' Everything before "<Body>" is dropped, which removes the HTTP status and header
                ' lines of the reply.
                poruka = Mid(porukaraw, pozicija)
                ' CRLF and NUL characters are stripped, so only the XML from <Body> on reaches
                ' ProtelReadBody.
                poruka = Replace(poruka, vbCrLf, "", 1, -1, CompareMethod.Binary)
                poruka = Replace(poruka, Chr(0), "", 1, -1, CompareMethod.Binary)
                TCPPoruka = poruka

            ElseIf tcpstream.CanRead = False Then
                myclientsocket.Close()
                Return "protelerror" & My.Resources.Ne_mogu_pročitati_poruku
            ElseIf tcpstream.CanWrite = False Then
                myclientsocket.Close()
                Return "protelerror" & My.Resources.Ne_mogu_pročitati_poruku
            End If
            Return TCPPoruka

        Catch ex As Exception
            ' Every failure after connecting closes the socket and returns "protelerror" followed
            ' by the exception text. Callers cut off the prefix with Mid(…, 12).
            myclientsocket.Close()
            Return "protelerror" & ex.Message
        End Try


    End Function

    'samo setam polja za zaglavlje tcp poruke, pa se vraćam u protelcomm
    Public Function Protelhead(ByVal funkcija As String, ByVal duzina As Integer, ByVal transakcija As Integer, ByVal kasa As Integer) As String
        Dim protelmsgH As String = ""

        ' For example, Protelhead("FindReservationByRoom", 35, 5, 2) gives the request line
        ' followed by "Content-length: 35", "Transaction: 5" and "Outlet: 2".
        protelmsgH = "POST " & funkcija & " HTTP/1.1" & vbCrLf
        protelmsgH &= "Content-length: " & duzina.ToString & vbCrLf
        protelmsgH &= "Transaction: " & transakcija.ToString & vbCrLf
        ' The doubled CRLF ends the header, so the body passed to ProtelComm must follow it
        ' directly.
        protelmsgH &= "Outlet: " & kasa.ToString & vbCrLf & vbCrLf

        Return protelmsgH

    End Function
    'postavlja tijelo poruke za zahtijevanje informacija o gostima u sobama
    Public Function ProtelbodyRoom(ByVal soba As String) As String
        Dim message As String = ""

        ' The room text goes in as given. For room "101" the body is 8 + 18 + 9 = 35 characters,
        ' CRLFs included, which is the length ProtelCheckRoom puts in Content-length.
        message &= "<Body>" & vbCrLf
        message &= "<Room>" + soba + "</Room>" & vbCrLf
        message &= "</Body>" & vbCrLf

        Return message

    End Function

    ''' <summary>
    ''' Builds an invoice body from a stored bill. It finds the bill's header row, sums its lines,
    ''' writes one Revenue item per article and tax group, and closes with a single Payment item
    ''' tied to the reservation number.
    ''' </summary>
    Public Function ProtelbodyInvoice(ByVal ResNo As String, ByVal kasa As Integer, ByVal datum As Date, ByVal OperaterID As Integer, ByVal MT As Integer, ByVal stol As Integer, ByVal IDRacuna As Long) As String
        Dim Body As String = ""
        Dim dt, dt2 As DataTable
        Dim row As Object
        Dim PrintRacun As Integer = 0
        Dim sum As Object
        Dim iznos As Decimal = 0
        Dim iznosarray As Decimal()
        Dim IDzaglavlja As Long = 0
        PrintRacun = IDRacuna
        ' The header row is found by point of sale, register, the year from DatumZBO and the bill
        ' number. With no match, IDzaglavlja stays 0, so the queries below filter on ID 0.
        dt = SelectResult("Select ID from H_Glava where H_Glava.MT=" & MT & " and H_Glava.Kasa=" & kasa & " and Godina=" & DatumZBO().Year & " and H_Glava.BrRacuna=" & IDRacuna, False, Nothing)
        If dt.Rows.Count > 0 Then IDzaglavlja = dt.Rows(0)("ID")


        'sql za total stavke (glava)
        dt = SelectResult(" SELECT SUM(H_Stavke.kolicina*H_Stavke.mpc *(1-H_Stavke.Popust/100) * (1-H_Glava.Popust/100)) as Iznos from H_Stavke inner join H_Glava on H_Stavke.ID = H_Glava.ID where H_Glava.ID=" & IDzaglavlja, False, Nothing)
        ' SUM over no rows yields NULL, which leaves iznos at 0. Example: quantity 2, price 10,
        ' line discount 10 and header discount 5 give 2·10·0.9·0.95 = 17.1.
        If Not IsDBNull(dt.Rows(0)("Iznos")) Then iznos = Math.Round(dt.Rows(0)("Iznos"), 2)


        ' grupa joins 100+Porez with PP padded to two digits. For example, Porez 5 and PP 3 give
        ' "105" & "03" = "10503". Each row's iznos is quantity times price, less that line's own
        ' discount, summed per article name and group.
        dt2 = SelectResult("SELECT LTRIM(CAST(100+Porez AS VARCHAR(3)))+RIGHT('00'+LTRIM(CAST(pp AS VARCHAR(2))),2) AS grupa, iznos, NazivArtikla FROM  " &
                                     "(SELECT H_Glava.MT,H_Glava.Kasa,H_Glava.Stol,Artikli.Porez,Artikli.PP, SUM((H_Stavke.kolicina*H_Stavke.MPC)-(H_Stavke.kolicina*H_Stavke.MPC*(H_Stavke.popust/100))) iznos,  H_Stavke.NazivArtikla " &
                                      "FROM dbo.H_Glava  inner join H_Stavke on H_Glava.ID = H_Stavke.ID  LEFT JOIN artikli ON H_Stavke.IDArtikla = artikli.ID  LEFT JOIN dbo.MTPP mtpp ON H_Glava.mt=mtpp.MT AND artikli.PP = mtpp.PPID " &
                                      "WHERE dbo.H_Glava.ID =  " & IDzaglavlja & " GROUP BY H_Glava.mt,H_Glava.kasa,H_Glava.stol,artikli.Porez,artikli.PP,H_Stavke.NazivArtikla) pgrp " &
                                      " LEFT JOIN dbo.PoreziPDV pdv ON pgrp.Porez =pdv.ID " &
                                      " LEFT JOIN dbo.PoreziPP pp ON pgrp.pp=pp.ID " &
                                      " ", False, Nothing)


        Body &= "<Body>" & vbCrLf
        Body &= "<Creation>" & Format(datum, "yyyyMMddHHmmss") & "</Creation>" & vbCrLf
        ' Outlet comes from the stored BrKase setting, defaulting to "0", not from the kasa
        ' argument.
        Body &= "<Outlet>" & GetSetting(myEXEname, "Param", "BrKase", "0") & "</Outlet>" & vbCrLf
        Body &= "<Invoice>" & PrintRacun & "</Invoice>" & vbCrLf
        Body &= "<User>" & OperaterID & "</User>" & vbCrLf
        ' The Decimal is turned into text in the current culture. Replacing the comma makes 17,1
        ' become "17.1", so the server always gets a dot as the decimal separator.
        Body &= "<TotalAmount>" & Replace(iznos, ",", ".") & "</TotalAmount>" & vbCrLf

        'stavke
        For Each row In dt2.Rows

            Body &= "<Item>" & vbCrLf
            ' Each item amount is rounded to two places and gets the same comma-to-dot change.
            Body &= "<TotalAmount>" & Replace(Math.Round(row("iznos"), 2), ",", ".") & "</TotalAmount>" & vbCrLf
            Body &= "<Type>Revenue</Type>" & vbCrLf
            ' Escape turns characters such as < and & in the article name into entities, so the
            ' name cannot break the XML. The group code is sent as both product group and tax
            ' class.
            Body &= "<Text>" & System.Security.SecurityElement.Escape(Convert.ToString(row("NazivArtikla"))) & "</Text>" & vbCrLf
            Body &= "<Productgroup>" & row("grupa") & "</Productgroup>" & vbCrLf
            Body &= "<TaxClassification>" & row("grupa") & "</TaxClassification>" & vbCrLf
            Body &= "</Item>" & vbCrLf
        Next

        ' The closing Payment item repeats the header total and carries ResNo.
        Body &= "<Item>" & vbCrLf
        Body &= "<TotalAmount>" & Replace(iznos, ",", ".") & "</TotalAmount>" & vbCrLf
        Body &= "<Type>Payment</Type>" & vbCrLf
        Body &= "<ResNo>" & ResNo & "</ResNo>" & vbCrLf
        Body &= "</Item>" & vbCrLf

        Body &= "</Body>" & vbCrLf

        Return Body

    End Function

    'otvara konekciju i vraća info o gostima u jednoj sobi odnosno tablu gosti
    Public Function ProtelCheckRoom(ByVal brojsobe As String, ByVal protelTCP As String, ByVal protelTCPport As Integer, ByVal mTransakcija As Long, ByVal Kasa As Integer) As DataTable
        Dim brloop As Integer = 0

        Dim protelmsgB As String 'body
        Dim protelmsgH As String 'header
        Dim sendMsg As String 'cijela poruka
        Dim rezPoruka As String 'vraćena poruka
        Dim brojgosta As Integer

        Dim probaj As Boolean = False

        protelmsgB = ProtelbodyRoom(brojsobe) 'body
        ' Content-length is the body's character count. This equals the byte count only because
        ' ProtelComm sends one Latin-1 byte per character.
        protelmsgH = Protelhead("FindReservationByRoom", protelmsgB.Length, mTransakcija, Kasa) 'header

        rezPoruka = ProtelComm(protelTCP, protelTCPport, protelmsgH, protelmsgB)

        ' The reply has three outcomes. An empty string means the connect failed and the message
        ' was already shown. The "protelerror" prefix means any later failure, which is reported
        ' here. Anything else is parsed as the reservation body.
        If rezPoruka <> "" Then
            ' "protelerror" is 11 characters long, so Mid from position 12 shows only the error
            ' text.
            If Left(rezPoruka, 11) = "protelerror" Then
                moj_msgbox(My.Resources.GREŠKA_U_KOMUNIKACIJI_S_PROTEL & vbCrLf & vbCrLf & Mid(rezPoruka, 12), "SmartPOS - Protel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return Nothing
            Else
                Return ProtelReadBody(rezPoruka)
            End If
        Else
            Return Nothing
        End If
    End Function

    'metoda koja skida podatke iz body dijela xml schema i sprema u tablu gosti 
    Public Function ProtelReadBody(ByVal bodyxml As String) As DataTable
        Dim red As DataRow
        ' IDSobe, IDTag and BrojGosta are filled with 0 for every row. The other columns come from
        ' the XML.
        Dim gostitabela As New DataTable
        Dim StupacIDSobe As New DataColumn("IDSobe", GetType(System.Int64))
        Dim StupacIDRezervacije As New DataColumn("IDRezervacije", GetType(System.Int64))
        Dim StupacNazivSobe As New DataColumn("NazivSobe", GetType(System.String))
        Dim StupacImeGosta As New DataColumn("ImeGosta", GetType(System.String))
        Dim StupacIDTag As New DataColumn("IDTag", GetType(System.String))
        Dim StupacBrojGosta As New DataColumn("BrojGosta", GetType(System.Int64))
        Dim StupacDatumDolaska As New DataColumn("DatumDolaska", GetType(DateTime))
        Dim StupacDatumOdlaska As New DataColumn("DatumOdlaska", GetType(DateTime))
        Dim IDrez As Long = 0
        Dim idgosta As Long = 0
        Dim imegosta As Long = 0
        Dim genid As Int32 = 0
        Dim brsobe As String = ""
        Dim datumdolaska As DateTime
        Dim datumodlaska As DateTime
        Dim imegostaS As String = ""
        Dim prezimegosta As String = ""
        Dim IDrezervacije As Long = 0
        Dim vracena As DataTable

        Dim jestBlokirano As Boolean = False


        'definirane kolone
        gostitabela.Columns.Add(StupacIDSobe)
        gostitabela.Columns.Add(StupacIDRezervacije)
        gostitabela.Columns.Add(StupacNazivSobe)
        gostitabela.Columns.Add(StupacImeGosta)
        gostitabela.Columns.Add(StupacIDTag)
        gostitabela.Columns.Add(StupacBrojGosta)
        gostitabela.Columns.Add(StupacDatumDolaska)
        gostitabela.Columns.Add(StupacDatumOdlaska)

        Try
            Using reader As Xml.XmlReader = Xml.XmlReader.Create(New IO.StringReader(bodyxml))
                ' Elements are matched by exact, case-sensitive name. Each match reads forward to
                ' the next text node and keeps its value. Only the blocked flag is reset per
                ' reservation, so the other values carry over until a later element overwrites
                ' them.
                Do While (reader.Read())
                    Select Case reader.NodeType
                        Case Xml.XmlNodeType.Element
                            ' An Errortext element with text means the server found no
                            ' reservation. The user is told, and Nothing is returned instead of a
                            ' table.
                            If reader.Name = "Errortext" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            moj_msgbox(My.Resources.REZERVACIJA_ZA_ODABRANU_SOBU_N, "SmartPOS - Protel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            Return Nothing
                                    End Select
                                End While
                            End If
                            If reader.Name = "ResNo" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            ' Only XmlException is caught below. A non-numeric
                                            ' ResNo makes CLng throw, and that exception reaches
                                            ' the caller.
                                            IDrezervacije = CLng(reader.Value)
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "Blocked" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            ' Any value that converts to the number 1 marks the
                                            ' reservation as blocked.
                                            If CDbl(reader.Value) = 1 Then jestBlokirano = True
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "Room" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            brsobe = reader.Value
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "FirstName" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            imegostaS = reader.Value
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "LastName" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            prezimegosta = reader.Value
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "Arrival" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            Dim datum As String = reader.Value
                                            Dim strdolazak As String = ""
                                            ' The value is read as yyyyMMdd and rearranged to
                                            ' yyyy-MM-dd. Characters after the eighth are ignored.
                                            strdolazak = Mid(datum, 1, 4) & "-" & Mid(datum, 5, 2) & "-" & Mid(datum, 7, 2)
                                            ' Format yields a string that is implicitly converted
                                            ' back to DateTime, leaving the date at midnight.
                                            datumdolaska = Format(Convert.ToDateTime(strdolazak), "yyyy-MM-dd 00:00:00")
                                            Exit While
                                    End Select
                                End While
                            End If
                            If reader.Name = "Departure" Then
                                While (reader.Read())
                                    Select Case reader.NodeType
                                        Case Xml.XmlNodeType.Text
                                            Dim datum As String = reader.Value
                                            Dim strodlazak As String = ""
                                            strodlazak = Mid(datum, 1, 4) & "-" & Mid(datum, 5, 2) & "-" & Mid(datum, 7, 2)
                                            datumodlaska = Format(Convert.ToDateTime(strodlazak), "yyyy-MM-dd 00:00:00")
                                            Exit While
                                    End Select
                                End While
                            End If

                        Case Xml.XmlNodeType.EndElement
                            ' A row is written only when a Reservation element closes and it was
                            ' not blocked. The guest name is FirstName and LastName joined by a
                            ' space.
                            If reader.Name = "Reservation" Then
                                If Not jestBlokirano Then
                                    red = gostitabela.NewRow()
                                    red("IDSobe") = 0
                                    red("IDRezervacije") = IDrezervacije
                                    red("NazivSobe") = brsobe
                                    red("ImeGosta") = imegostaS & " " & prezimegosta
                                    red("IDTag") = 0
                                    red("BrojGosta") = 0
                                    red("DatumDolaska") = datumdolaska
                                    red("DatumOdlaska") = datumodlaska
                                    gostitabela.Rows.Add(red)
                                End If
                                ' The flag is cleared after each reservation, whether or not a row
                                ' was written, so a block affects only that reservation.
                                jestBlokirano = False
                            End If
                    End Select
                Loop
            End Using
            vracena = gostitabela
        Catch exp As System.Xml.XmlException
            ' Malformed XML returns Nothing, the same result as an Errortext reply.
            vracena = Nothing
        End Try

        Return vracena
    End Function

    Function ConvertUtf8ToLatin1(ByVal bytes() As Byte) As Byte()
        ' Characters that Latin-1 cannot hold are replaced by the encoding's fallback character
        ' rather than raising an error.
        Dim dstEncoding As Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
        Return System.Text.Encoding.Convert(System.Text.Encoding.UTF8, dstEncoding, bytes)
    End Function

    Function ConvertLatin1ToUtf8(ByVal bytes() As Byte) As Byte()
        ' Latin-1 maps every byte from 0 to 255 to a character, so this conversion never fails.
        ' Decoding its output as UTF-8 gives one character per received byte.
        Dim srcEncoding As Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
        Return System.Text.Encoding.Convert(srcEncoding, System.Text.Encoding.UTF8, bytes)
    End Function

End Module
