' Writes one room bill to the hotel program and loads the hotel's current guests into the till
' database. For hotel program type 0 (Milenij) the bill is built as XML: a TH_Glava header node
' from H_Glava, then one TH_Stavke node per item from H_Stavke joined to H_Porezi. The XML is
' saved in the HotelExport folder and copied to C:\Smart. For the GastroDAT export, each item is
' appended as a fixed-width line to LEISTUNG.TXT. ImportAktivneSobe dispatches on the program
' type; for type 0 it clears H_AktivneSobe and refills it from gosti.xml in the HotelImport
' folder.
Imports System.IO
Imports System.Xml
Imports System.Text
Partial Module modPCKasa

    ''' <summary>
    ''' Returns True only when the hotel file was saved. On an empty header, an unset export path or
    ''' an exception, the result stays at the Boolean default, False. The connection is opened and
    ''' closed separately around each of the two queries.
    ''' </summary>
    Private Function ExportRacuniSobeMilenij(IDRacuna As Long) As Boolean

        Dim mConnection As New SqlClient.SqlConnection
        mConnection.ConnectionString = myConnection.ConnectionString
        Dim mCommand As New SqlClient.SqlCommand
        Dim mTable As New DataTable("mTable")
        Dim mTableStavke As New DataTable("mTable")
        Dim strSelect As String

        Try
            mConnection.Open()
            ' The bill ID is a Long concatenated into the SQL, so at most one header row is
            ' expected for it.
            strSelect = " SELECT * FROM H_Glava WHERE ID = " & IDRacuna
            mCommand.CommandText = strSelect
            mCommand.Connection = mConnection
            Dim mDataREd As SqlClient.SqlDataReader = mCommand.ExecuteReader
            mTable.Load(mDataREd)
            strSelect = ""
            mConnection.Close()
            ' GoTo SkipExport jumps to End Function without setting the result, so a bill with no
            ' header returns False and writes nothing.
            If mTable.Rows.Count = 0 Then
                GoTo SkipExport
            End If

            Dim mDocument As XmlDocument = New XmlDocument
            Dim mNewNode As XmlElement
            Dim mElement As XmlNode
            Dim mRoot As XmlElement

            ' Of the header row, only ID, DatumRacuna, Sat, IDRezervacije, IDSobe and NazivSobe
            ' are copied. Every other H_Glava column is skipped, so adding a field to the export
            ' means adding another If block here.
            mRoot = mDocument.CreateElement("TomDokumenti")
            For i As Integer = 0 To mTable.Rows.Count - 1
                mNewNode = mDocument.CreateElement("TH_Glava")
                'Glava Racuna
                For j As Integer = 0 To mTable.Columns.Count - 1
                    If mTable.Columns(j).ColumnName = "ID" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        ' Concatenating with "" turns a DBNull column into an empty element text
                        ' instead of throwing.
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                    If mTable.Columns(j).ColumnName = "DatumRacuna" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                    If mTable.Columns(j).ColumnName = "Sat" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                    If mTable.Columns(j).ColumnName = "IDRezervacije" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                    If mTable.Columns(j).ColumnName = "IDSobe" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                    If mTable.Columns(j).ColumnName = "NazivSobe" Then
                        mElement = mDocument.CreateNode(XmlNodeType.Element, mTable.Columns(j).ColumnName, "")
                        mElement.InnerText = "" & mTable.Rows(i)(mTable.Columns(j).ColumnName)
                        mNewNode.AppendChild(mElement)
                    End If
                Next
                ' DatumPlacanja and BrRacunaRecepcije are always written with the literal "0",
                ' whatever the database holds.
                mElement = mDocument.CreateNode(XmlNodeType.Element, "DatumPlacanja", "")
                mElement.InnerText = "0"
                mNewNode.AppendChild(mElement)

                mElement = mDocument.CreateNode(XmlNodeType.Element, "BrRacunaRecepcije", "")
                mElement.InnerText = "0"
                mNewNode.AppendChild(mElement)

                mRoot.AppendChild(mNewNode)
                ' mRoot is already the document element after the first pass, and AppendChild
                ' moves an existing child. The document therefore keeps a single root however many
                ' rows are appended.
                mDocument.AppendChild(mRoot)
            Next

            mConnection.Open()

            ' The union gives each item one row per tax: VrstaPoreza 0 fills the PDV columns and
            ' VrstaPoreza 1 fills the PP columns, with zeros in the other group. Grouping by the
            ' item columns and summing merges these into one row. For example, a PDV row (base
            ' 100, rate 25, tax 25) and a PP row (100, 3, 3) become OsnPDV 100, StopaPDV 25,
            ' IznosPDV 25, OsnPP 100, StopaPP 3, IznosPP 3. Because of the inner joins, an item
            ' without any tax row is not exported.
            strSelect = " Select a.ID,a.BrStavke,a.IDArtikla,a.Kolicina,a.MPC,a.Popust,a.Ambalaza, " & _
                        " a.NazivArtikla,a.Iznos,a.ImeGosta,a.IdTag, sum(OsnPDV)as OsnPDV," & _
                        "sum(StopaPDV)as StopaPDV,sum(IznosPDV)as IznosPDV,  sum(OsnPP)as OsnPP," & _
                        "sum(StopaPP)as StopaPP,sum(IznosPP)as IznosPP from  (SELECT H_Stavke.ID," & _
                        " H_Stavke.BrStavke, H_Stavke.IDArtikla, H_Stavke.Kolicina,  H_Stavke.MPC," & _
                        " H_Stavke.Popust, H_Stavke.Ambalaza, H_Stavke.NazivArtikla, " & _
                        " H_Stavke.Iznos, H_Stavke.ImeGosta, H_Stavke.IDTag, H_Porezi.Osnovica as OsnPDV, " & _
                        " H_Porezi.Stopa as StopaPDV, H_Porezi.IznosPoreza as IznosPDV, 0 as OsnPP, 0 as StopaPP, " & _
                        " 0 as IznosPP  FROM H_Stavke INNER JOIN  H_Porezi ON H_Stavke.ID = H_Porezi.ID" & _
                        " AND H_Stavke.BrStavke = H_Porezi.BrStavke  where H_Porezi.VrstaPoreza = 0 And H_Stavke.ID =" & IDRacuna & " union all " & _
                        " SELECT H_Stavke.ID, H_Stavke.BrStavke, H_Stavke.IDArtikla, H_Stavke.Kolicina, " & _
                        " H_Stavke.MPC, H_Stavke.Popust, H_Stavke.Ambalaza, H_Stavke.NazivArtikla, " & _
                        " H_Stavke.Iznos, H_Stavke.ImeGosta, H_Stavke.IDTag, 0 as OsnPDV, 0 as StopaPDV, " & _
                        " 0 as IznosPDV,  H_Porezi.Osnovica as OsnPP, H_Porezi.Stopa as StopaPP, " & _
                        " H_Porezi.IznosPoreza as IznosPP  FROM H_Stavke INNER JOIN  H_Porezi ON H_Stavke.ID = H_Porezi.ID" & _
                        " AND H_Stavke.BrStavke = H_Porezi.BrStavke  where H_Porezi.VrstaPoreza=1 and H_Stavke.ID=" & IDRacuna & ")a " & _
                        " group by a.ID,a.BrStavke,a.IDArtikla,a.Kolicina,a.MPC,a.Popust,a.Ambalaza, " & _
                        " a.NazivArtikla,a.Iznos,a.ImeGosta,a.IdTag"

            mCommand.CommandText = strSelect
            mCommand.Connection = mConnection
            Dim mDataREdStavke As SqlClient.SqlDataReader = mCommand.ExecuteReader
            mTableStavke.Load(mDataREdStavke)
            strSelect = ""
            mConnection.Close()
            ' Unlike the header, every column of the item query becomes a child element, named
            ' after the column alias. Renaming an alias in the SQL changes the XML tag.
            For i As Integer = 0 To mTableStavke.Rows.Count - 1
                mNewNode = mDocument.CreateElement("TH_Stavke")
                For j = 0 To mTableStavke.Columns.Count - 1
                    mElement = mDocument.CreateNode(XmlNodeType.Element, mTableStavke.Columns(j).ColumnName, "")
                    mElement.InnerText = "" & mTableStavke.Rows(i)(mTableStavke.Columns(j).ColumnName)
                    mNewNode.AppendChild(mElement)
                Next
                mRoot.AppendChild(mNewNode)
                mDocument.AppendChild(mRoot)
            Next

            Dim mElemRoot As XmlElement

            mElemRoot = mDocument.DocumentElement

            Dim PutanjaHotelExport As String
            ' GetSetting reads the per-user registry setting under myEXEname\Param. If it is
            ' empty, a message is shown and the method returns False after the XML was built but
            ' before anything is written.
            PutanjaHotelExport = GetSetting(myEXEname, "Param", "HotelExport", "")
            If PutanjaHotelExport = "" Then
                moj_msgbox(My.Resources.Resources.POSTAVITE_PUTANJU_HOTEL_EXPORT, My.Resources.Resources.HOTEL_EXPORT_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                GoTo SkipExport
            End If

            Dim FolderDefault As String = "C:\Smart"

            Dim Autor As String = "RS"
            Dim FName As String
            Dim YearR As Integer = Date.Now.Year

            ' The name is RS_, then the last two digits of the current year, then the bill ID
            ' padded to 11 digits. For a year ending in 07 and bill 123, this gives
            ' RS_0700000000123.XML.
            FName = PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & ".XML"
            ' If the bill was exported before, the old file is not overwritten directly. It is
            ' first copied to the first free numbered name and then deleted.
            If Dir(FName, FileAttribute.Normal) <> "" Then
                Dim DIRR As Integer = 1
                Dim FNameCopy As String
                ' The search tries the suffixes .001 to .100 in order. If all hundred exist, the
                ' loop ends with DIRR = 101, and the copy goes to .101.
                For K As Integer = 1 To 100
                    FNameCopy = PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & "." & DIRR.ToString.PadLeft(3, "0")
                    If Dir(FNameCopy, FileAttribute.Normal) = "" Then
                        Exit For
                    End If
                    DIRR += 1
                Next
                FileCopy(PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & ".XML", PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & "." & DIRR.ToString.PadLeft(3, "0"))
                Kill(PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & ".XML")
            End If

            ' The main save targets the same name that was just checked and moved aside.
            mDocument.Save(PutanjaHotelExport & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & ".XML")
            ' The second copy goes to a fixed folder. If Save throws here, the result is not
            ' changed, because the hotel file was already written.
            Try
                mDocument.Save(FolderDefault & "\" & Autor & "_" & Mid(YearR, 3, 2).PadLeft(2, "0") & IDRacuna.ToString.PadLeft(11, "0") & ".XML")
            Catch
            End Try
            ' Reached only after the main save succeeded; a failure of the C:\Smart copy is
            ' swallowed by the inner Try.
            ExportRacuniSobeMilenij = True

        Catch ex As Exception
            ' Any failure in either query, the XML build, the file moves or the main save lands
            ' here and returns False without a message.
            mConnection.Close()
            mTable = Nothing
            ExportRacuniSobeMilenij = False
        End Try
SkipExport:
    End Function

    ''' <summary>
    ''' Returns True only when at least one item row was found and written. An unset export path
    ''' shows a message and returns False, and so does a bill with no matching rows, which writes
    ''' nothing.
    ''' </summary>
    Private Function ExportRacuniSobeGastroDAT(ByVal IDRacuna As Long) As Boolean
        Dim dt As DataTable = Nothing
        Dim hotelExportPath As String = GetSetting(myEXEname, "Param", "HotelExport", "")
        If hotelExportPath = "" Then
            moj_msgbox(My.Resources.Resources.POSTAVITE_PUTANJU_HOTEL_EXPORT, My.Resources.Resources.HOTEL_EXPORT_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Only the VrstaPoreza 0 tax row is joined, so each item yields one line carrying that
            ' rate. The join to Artikli supplies the department (Odjel) written as the item code,
            ' and the ORDER BY keeps the lines in bill item order.
            dt = SelectResult("Select H_Glava.IDRezervacije, H_Glava.BrojGosta,H_Glava.Datum, H_Glava.Sat,H_Stavke.Kolicina, H_Stavke.NazivArtikla, H_Stavke.MPC, Artikli.Odjel, H_Porezi.Stopa, H_Glava.BrRacuna, H_Glava.Operater from H_Glava inner join H_Stavke on H_Glava.ID = H_Stavke.ID inner join H_Porezi on H_Porezi.ID = H_Stavke.ID and H_Porezi.BrStavke = H_Stavke.BrStavke and H_Porezi.VrstaPoreza = 0 inner join Artikli on Artikli.ID = H_Stavke.IDArtikla where H_Glava.ID = " & IDRacuna & " order by H_Stavke.BrStavke", False, Nothing)
            If dt.Rows.Count > 0 Then
                ' Opened in append mode, so lines for every exported bill accumulate in one
                ' LEISTUNG.TXT, and the file is created if absent.
                Dim exportHotel As New StreamWriter(hotelExportPath & "\LEISTUNG.TXT", True)
                Using (exportHotel)
                    Dim idReservation As String = ""
                    Dim brojGosta As String = ""
                    Dim datMysql As String = ""
                    Dim sat As String = ""
                    Dim kolicina As Decimal = 0
                    Dim kolicinaS As String = ""
                    Dim nazivArtikla As String = ""
                    Dim cijena As String = ""
                    Dim sifArtikla As String = ""
                    Dim porez As String = ""
                    Dim brRacuna As String = ""
                    Dim brOperater As String = ""
                    For i As Integer = 0 To dt.Rows.Count - 1
                        idReservation = dt.Rows(i)("IDRezervacije")
                        brojGosta = dt.Rows(i)("BrojGosta")
                        ' The bill date is written as eight digits in yyyyMMdd form; Sat is
                        ' written unchanged, whatever width it has.
                        datMysql = Format(dt.Rows(i)("Datum"), "yyyyMMdd")
                        sat = dt.Rows(i)("Sat")
                        ' Quantity is rounded to one decimal, and its decimal comma is replaced by
                        ' a dot further down. For example, 2.5 becomes "2.5", which exactly fills
                        ' its three-character field.
                        kolicina = Math.Round(dt.Rows(i)("Kolicina"), 1)
                        nazivArtikla = dt.Rows(i)("NazivArtikla")
                        ' Commas are swapped for dots so the price and tax rate use a decimal
                        ' point under a comma-decimal culture, e.g. "12,50" becomes "12.50".
                        cijena = Replace(dt.Rows(i)("MPC"), ",", ".")
                        sifArtikla = dt.Rows(i)("Odjel")
                        porez = Replace(Math.Round(dt.Rows(i)("Stopa"), 2), ",", ".")
                        brRacuna = dt.Rows(i)("BrRacuna")
                        brOperater = dt.Rows(i)("Operater")

                        ' The fields are right-aligned with spaces to fixed widths: reservation 8,
                        ' guest 8, quantity 3, price 8, department 3, rate 5, bill 6, operator 2.
                        ' PadLeft never truncates, so a longer value widens its field and shifts
                        ' all the fields after it on that line.
                        idReservation = idReservation.ToString().PadLeft(8, " "c)
                        brojGosta = brojGosta.ToString().PadLeft(8, " "c)
                        datMysql = datMysql
                        sat = sat
                        kolicinaS = Replace(kolicina.ToString().PadLeft(3, " "c), ",", ".")
                        ' The item name is the only field that is cut: it is truncated to 25
                        ' characters and padded on the right to exactly 25.
                        nazivArtikla = Mid(nazivArtikla, 1, 25).PadRight(25, " "c)
                        cijena = cijena.ToString().PadLeft(8, " "c)
                        ' Departments above 399 are written as 399, and operators above 99 as 99,
                        ' so these two values fit their widths.
                        sifArtikla = IIf(sifArtikla > 399, 399, sifArtikla.ToString().PadLeft(3, " "c))
                        porez = porez.ToString().PadLeft(5, " "c)
                        brRacuna = brRacuna.ToString().PadLeft(6, " "c)
                        brOperater = IIf(brOperater > 99, 99, brOperater.ToString().PadLeft(2, " "c))

                        ' Each item ends with vbCrLf, giving one CRLF-terminated line per item.
                        exportHotel.Write(idReservation & brojGosta & datMysql & sat & kolicinaS & nazivArtikla & cijena & sifArtikla & porez & brRacuna & brOperater & vbCrLf)
                    Next
                    exportHotel.Flush()
                    exportHotel.Close()
                End Using
                ' Set inside the row-count check, so a bill with no rows leaves the result False.
                ExportRacuniSobeGastroDAT = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Only program types 0 and 2 are handled; any other value does nothing.
    ''' </summary>
    Public Sub ImportAktivneSobe(ByVal VrstaHotelskogPrograma As Integer)
        If VrstaHotelskogPrograma = 0 Then
            ImportSobeMilenij()
        ElseIf VrstaHotelskogPrograma = 2 Then
            ImportSobeGastroDat()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds H_AktivneSobe from gosti.xml. The table is emptied first, and one row is inserted
    ''' each time a gost element closes. The file is deleted only after the whole document was read
    ''' without error.
    ''' </summary>
    Private Sub ImportSobeMilenij()
        Dim PutanjaHotelImport As String

        PutanjaHotelImport = GetSetting(myEXEname, "Param", "HotelImport", "")
        If PutanjaHotelImport = "" Then
            moj_msgbox(My.Resources.Resources.POSTAVITE_PUTANJU_ZA_HOTEL_IMP, My.Resources.Resources.IMPORT_SOBA_I_GOSTIJU, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A missing gosti.xml is not an error: the method returns without a message and leaves
        ' H_AktivneSobe untouched.
        If My.Computer.FileSystem.FileExists(PutanjaHotelImport & "\gosti.xml") = False Then
            Exit Sub
        End If

        Dim XMLFromFile As String = ""
        ' The file is read whole in the system ANSI code page (Encoding.Default) before parsing,
        ' so the stream is closed before any database work starts.
        Dim SR As StreamReader = New StreamReader(PutanjaHotelImport & "\gosti.xml", Encoding.Default)
        Using (SR)
            XMLFromFile = SR.ReadToEnd()
        End Using

        ' These values are reset after each guest, so a guest missing a field gets the starting
        ' value. Dates start at 1900-01-01.
        Dim brsobe As String = ""
        Dim Imegosta As String = ""
        Dim Prezimegosta As String = ""
        Dim datDolaska As Date = DateSerial(1900, 1, 1)
        Dim datOdlaska As Date = DateSerial(1900, 1, 1)
        Dim brrez As Long = 0

        ' The command runs on the shared myConnection inside mTransaction, so the delete and the
        ' inserts belong to that transaction.
        Dim mConnection = New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' A CommandTimeout of 0 means the commands wait indefinitely.
        mConnection.CommandTimeout = 0
        Dim strSql As String

        Try
            ' All rows are removed before parsing starts. If parsing fails later, this method does
            ' not put them back; the rows inserted so far remain within the transaction.
            strSql = "DELETE FROM H_AktivneSobe"
            mConnection.CommandText = strSql
            mConnection.ExecuteNonQuery()
        Catch ex As Exception
            ' If the delete fails, no import is attempted and gosti.xml is kept for a later run.
            Poruka(My.Resources.Resources.GREŠKA_PRI_BRISANJU_HOTELSKIH_)
            Exit Sub
        End Try

        Try
            Using reader = Xml.XmlReader.Create(New StringReader(XMLFromFile))
                While reader.Read()
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            Select Case reader.Name
                                Case "brsobe"
                                    ' After a start tag, the reader moves forward to the next text
                                    ' node, and that text becomes the value. Comments or
                                    ' whitespace between the tag and its text are skipped.
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                brsobe = reader.Value
                                                Exit While
                                        End Select
                                    End While
                                Case "ime"
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                Imegosta = reader.Value
                                                Exit While
                                        End Select
                                    End While
                                Case "prezime"
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                Prezimegosta = reader.Value
                                                Exit While
                                        End Select
                                    End While
                                Case "datdolaska"
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                ' CDate parses with the current culture, so the date
                                                ' format in gosti.xml must match the machine's
                                                ' regional settings or the import fails into the
                                                ' Catch.
                                                datDolaska = CDate(reader.Value)
                                                Exit While
                                        End Select
                                    End While
                                Case "datodlaska"
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                datOdlaska = CDate(reader.Value)
                                                Exit While
                                        End Select
                                    End While
                                Case "brrez"
                                    While reader.Read()
                                        Select Case reader.NodeType
                                            Case XmlNodeType.Text
                                                ' CLng throws on non-numeric text, which aborts the
                                                ' rest of the import and keeps the file.
                                                brrez = CLng(reader.Value)
                                                Exit While
                                        End Select
                                    End While
                            End Select
                        Case XmlNodeType.EndElement
                            Select Case reader.Name
                                Case "gost"
                                    ' Only the closing gost tag triggers an insert, so the fields
                                    ' can appear in any order inside a gost element. IDTag is
                                    ' always stored as an empty string and BrojGosta as 0.
                                    strSql = "INSERT INTO H_AktivneSobe (IDSobe,IDRezervacije,NazivSobe,ImeGosta,IDTag,BrojGosta,DatumDolaska,DatumOdlaska) Values (@IDSobe,@IDRezervacije,@NazivSobe,@ImeGosta,'',0,@DatumDolaska,@DatumOdlaska)"
                                    mConnection.CommandText = strSql
                                    mConnection.Parameters.Clear()
                                    mConnection.Parameters.AddWithValue("@IDSobe", brsobe)
                                    mConnection.Parameters.AddWithValue("@IDRezervacije", brrez)
                                    ' The room name is built from the room number, e.g. brsobe
                                    ' "12" gives "Soba 12". The guest name is first name, a space,
                                    ' then surname.
                                    mConnection.Parameters.AddWithValue("@NazivSobe", "Soba " & brsobe)
                                    mConnection.Parameters.AddWithValue("@ImeGosta", Imegosta & " " & Prezimegosta)
                                    ' The dates are passed as yyyy-MM-dd strings. A guest without
                                    ' a date element is stored as 1900-01-01.
                                    mConnection.Parameters.AddWithValue("@DatumDolaska", Format(datDolaska, "yyyy-MM-dd"))
                                    mConnection.Parameters.AddWithValue("@DatumOdlaska", Format(datOdlaska, "yyyy-MM-dd"))
                                    mConnection.ExecuteNonQuery()
                                    brsobe = ""
                                    Imegosta = ""
                                    Prezimegosta = ""
                                    datDolaska = DateSerial(1900, 1, 1)
                                    datOdlaska = DateSerial(1900, 1, 1)
                                    brrez = 0
                            End Select
                    End Select
                End While
            End Using
            ' Reached only after every guest was inserted, so a failed import keeps gosti.xml for
            ' a retry.
            My.Computer.FileSystem.DeleteFile(PutanjaHotelImport & "\gosti.xml")
        Catch ex As Exception
            ' If a pnl_radim form is open, poruka_radim is called with True before the error
            ' message box is shown.
            If Application.OpenForms().OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Resources.GREŠKA_PRI_UČITAVANJU_SOBA_I_G & vbCrLf & vbCrLf & ex.Message, My.Resources.Resources.HOTELSKI_PROGRAM_MILENIJ, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
