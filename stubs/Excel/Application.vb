' Stand-in for Microsoft.Office.Interop.Excel (Excel automation; no Excel here), with only what
' ImportFromExcel uses: Application.Workbooks.Open(file) and the names of the workbook's
' worksheets, read from the file itself (.xlsx and .xls workbooks; a text or .csv file opens as
' one sheet named after the file, as in Excel).

Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml.Linq

Namespace Global.Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Workbooks.Open reads a workbook file without Excel. It tells the format by the first bytes
    ''' and takes sheet names from one of three places: the xl/workbook.xml of a zip package, the
    ''' BOUNDSHEET records of an OLE compound file's Workbook or Book stream, or, for a text file,
    ''' one name built from the file name. It wraps those names as Worksheet objects and reads
    ''' nothing else of the workbook, so there are no cells, ranges or Count. Sheets can only be
    ''' enumerated, unlike Excel's collection, which is also indexed from 1.
    ''' </summary>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Public Function Open(Filename As String) As Workbook
            If Not File.Exists(Filename) Then Throw New COMException("'" & Filename & "' could not be found.")
            Dim podaci = File.ReadAllBytes(Filename)
            Dim imena As List(Of String)
            If podaci.Length >= 4 AndAlso podaci(0) = &H50 AndAlso podaci(1) = &H4B Then
                imena = XlsxListovi(podaci)
            ElseIf podaci.Length >= 512 AndAlso BitConverter.ToUInt64(podaci, 0) = &HE11AB1A1E011CFD0UL Then
                imena = XlsListovi(podaci)
            ElseIf Not podaci.Contains(CByte(0)) Then
                Dim ime = Path.GetFileNameWithoutExtension(Filename)
                imena = New List(Of String) From {If(ime.Length > 31, ime.Substring(0, 31), ime)}
            Else
                Throw New COMException("Excel cannot open the file '" & Path.GetFileName(Filename) & "': the file format is not valid.")
            End If
            Return New Workbook(imena.Select(Function(n) New Worksheet(n)).ToList())
        End Function

        ''' <summary>Sheet names in workbook order from xl/workbook.xml of an .xlsx package.</summary>
        Private Shared Function XlsxListovi(podaci As Byte()) As List(Of String)
            Using zip As New ZipArchive(New MemoryStream(podaci), ZipArchiveMode.Read)
                Dim wb = zip.GetEntry("xl/workbook.xml")
                If wb Is Nothing Then Throw New COMException("The file is not an Excel workbook.")
                Using s = wb.Open()
                    ' This takes every sheet element, chart sheets included, whereas Excel's
                    ' Worksheets leaves chart sheets out; the .xls path skips them by their type
                    ' byte.
                    Return XDocument.Load(s).Descendants().Where(Function(e) e.Name.LocalName = "sheet").
                        Select(Function(e) CStr(e.Attribute("name"))).ToList()
                End Using
            End Using
        End Function

        ''' <summary>Worksheet names from the BOUNDSHEET records of the Workbook stream of an .xls file.</summary>
        Private Shared Function XlsListovi(podaci As Byte()) As List(Of String)
            Dim biff8 = True
            Dim knjiga = CfbTok(podaci, "Workbook")
            If knjiga Is Nothing Then
                knjiga = CfbTok(podaci, "Book")
                biff8 = False
            End If
            If knjiga Is Nothing Then Throw New COMException("The file is not an Excel workbook.")
            Dim imena As New List(Of String)
            Dim p = 0
            While p + 4 <= knjiga.Length
                Dim id = BitConverter.ToUInt16(knjiga, p)
                Dim duljina = BitConverter.ToUInt16(knjiga, p + 2)
                Dim d = p + 4
                If id = &HA Then Exit While
                If id = &H85 AndAlso d + 7 <= knjiga.Length AndAlso knjiga(d + 5) = 0 Then
                    Dim cch = knjiga(d + 6)
                    If biff8 Then
                        Dim visoki = (knjiga(d + 7) And 1) = 1
                        imena.Add(If(visoki, Encoding.Unicode.GetString(knjiga, d + 8, cch * 2), Encoding.GetEncoding(28591).GetString(knjiga, d + 8, cch)))
                    Else
                        imena.Add(Encoding.GetEncoding(28591).GetString(knjiga, d + 7, cch))
                    End If
                End If
                p = d + duljina
            End While
            Return imena
        End Function

        ''' <summary>Reads the named stream of an OLE compound file, or Nothing when it has none.</summary>
        Private Shared Function CfbTok(f As Byte(), ime As String) As Byte()
            Dim velicina = 1 << BitConverter.ToUInt16(f, 30)
            Dim miniVelicina = 1 << BitConverter.ToUInt16(f, 32)
            Dim granica = BitConverter.ToUInt32(f, 56)
            Dim sektor = Function(s As Integer) (s + 1) * velicina

            ' The FAT sectors are listed in the header and then in the DIFAT chain.
            Dim fatSektori As New List(Of Integer)
            For i = 0 To 108
                Dim s = BitConverter.ToInt32(f, 76 + i * 4)
                If s >= 0 Then fatSektori.Add(s)
            Next
            Dim difat = BitConverter.ToInt32(f, 68)
            Dim zastita = 0
            While difat >= 0 AndAlso sektor(difat) + velicina <= f.Length AndAlso zastita < 100000
                For i = 0 To velicina \ 4 - 2
                    Dim s = BitConverter.ToInt32(f, sektor(difat) + i * 4)
                    If s >= 0 Then fatSektori.Add(s)
                Next
                difat = BitConverter.ToInt32(f, sektor(difat) + velicina - 4)
                zastita += 1
            End While
            Dim fat As New List(Of Integer)
            For Each s In fatSektori
                For i = 0 To velicina \ 4 - 1
                    fat.Add(BitConverter.ToInt32(f, sektor(s) + i * 4))
                Next
            Next

            Dim lanac = Function(pocetak As Integer, tablica As List(Of Integer), blok As Integer, izvor As Byte(), pomak As Func(Of Integer, Integer)) As Byte()
                            Dim ms As New MemoryStream
                            Dim s = pocetak, n = 0
                            While s >= 0 AndAlso s < tablica.Count AndAlso n <= tablica.Count
                                Dim o = pomak(s)
                                If o + blok > izvor.Length Then Exit While
                                ms.Write(izvor, o, blok)
                                s = tablica(s)
                                n += 1
                            End While
                            Return ms.ToArray()
                        End Function

            Dim dir = lanac(BitConverter.ToInt32(f, 48), fat, velicina, f, sektor)
            If dir.Length < 128 Then Return Nothing
            Dim korijenPocetak = BitConverter.ToInt32(dir, 116)
            For e = 0 To dir.Length \ 128 - 1
                Dim o = e * 128
                Dim duljinaImena = BitConverter.ToUInt16(dir, o + 64)
                If dir(o + 66) <> 2 OrElse duljinaImena < 2 Then Continue For
                If Encoding.Unicode.GetString(dir, o, duljinaImena - 2) <> ime Then Continue For
                Dim pocetak = BitConverter.ToInt32(dir, o + 116)
                Dim duljina = CInt(BitConverter.ToUInt32(dir, o + 120))
                Dim tok As Byte()
                If duljina < granica Then
                    Dim miniTok = lanac(korijenPocetak, fat, velicina, f, sektor)
                    Dim miniFatBajtovi = lanac(BitConverter.ToInt32(f, 60), fat, velicina, f, sektor)
                    Dim miniFat As New List(Of Integer)
                    For i = 0 To miniFatBajtovi.Length \ 4 - 1
                        miniFat.Add(BitConverter.ToInt32(miniFatBajtovi, i * 4))
                    Next
                    tok = lanac(pocetak, miniFat, miniVelicina, miniTok, Function(s) s * miniVelicina)
                Else
                    tok = lanac(pocetak, fat, velicina, f, sektor)
                End If
                If tok.Length > duljina Then Array.Resize(tok, duljina)
                Return tok
            Next
            Return Nothing
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(listovi As List(Of Worksheet))
            Worksheets = New Sheets(listovi)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _listovi As List(Of Worksheet)

        Friend Sub New(listovi As List(Of Worksheet))
            _listovi = listovi
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _listovi.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String

        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
