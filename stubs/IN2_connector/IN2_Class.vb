' Stand-in for IN2_connector.IN2_Class (the client of the IN2 ERP web service; not available
' here). Each call posts its request as XML to <service address>/<operation>, the address given
' to the constructor, and throws when nothing answers there. PosaljiRN sends the receipt read
' from the program's database and marks it sent (SmartSRVStatus = 1) once the service took it.
' DohvatiOperatere, UcitajArtikle and UcitajCjenik write what the service answers into the
' program's database, as the library does: operators (Operateri, by Sifra), articles (Artikli, by
' Sifra; the tax rate as the PoreziPDV row of that rate) and the till's prices (Cjenik, MPC1-5).

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Namespace Global.IN2_connector

    Public Class IN2_Class
        Private ReadOnly _connectionString As String
        Private ReadOnly _url As String

        Public Sub New(connectionString As String, url As String)
            _connectionString = connectionString
            _url = url
        End Sub

        Public Sub PosaljiRN(mt As Integer, kasa As Integer, id As Long)
            Using cn As New SqlConnection(_connectionString)
                cn.Open()
                Dim tablica = "RacuniG", stavke = "RacuniS"
                Dim glava = Citaj(cn, "SELECT * FROM RacuniG WHERE IDOrg=@id AND MT=@mt AND Kasa=@kasa", id, mt, kasa)
                If glava.Rows.Count = 0 Then
                    tablica = "MprGlava" : stavke = "MprStavke"
                    glava = Citaj(cn, "SELECT * FROM MprGlava WHERE ID=@id AND MT=@mt AND Kasa=@kasa", id, mt, kasa)
                End If
                If glava.Rows.Count = 0 Then Throw New ArgumentException("Račun " & id & " (MT " & mt & ", kasa " & kasa & ") ne postoji.")
                Dim idGlave = CLng(glava.Rows(0)("ID"))
                Dim ds As New DataSet("Racun")
                glava.TableName = "Glava"
                ds.Tables.Add(glava)
                Dim s = Citaj(cn, "SELECT * FROM " & stavke & " WHERE ID=@id", idGlave, mt, kasa)
                s.TableName = "Stavke"
                ds.Tables.Add(s)

                Posalji("PosaljiRN", New XElement("PosaljiRN", New XElement("MT", mt), New XElement("Kasa", kasa), New XElement("ID", id),
                                                  XElement.Parse(ds.GetXml())))

                Using cmd As New SqlCommand("UPDATE " & tablica & " SET SmartSRVStatus=1 WHERE ID=@id", cn)
                    cmd.Parameters.AddWithValue("@id", idGlave)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Public Function DohvatiOperatere() As String
            Dim odg = Posalji("DohvatiOperatere", New XElement("DohvatiOperatere"))
            Using cn As New SqlConnection(_connectionString)
                cn.Open()
                For Each o In XElement.Parse(odg).Elements("Operater")
                    Dim sifra = CStr(o.Attribute("Sifra")), ime = CStr(o.Attribute("Ime")), lozinka = If(CStr(o.Attribute("Lozinka")), "")
                    If Izvrsi(cn, "UPDATE Operateri SET ImeOperatera=@p1, UserName=@p1, Pwd=@p2, Aktivno=1 WHERE Sifra=@p0", sifra, ime, lozinka) = 0 Then
                        Izvrsi(cn, "INSERT INTO Operateri (Aktivno, KratkaSifra, Sifra, UserName, Pwd, ImeOperatera, vanjskiID, AD) VALUES (1, @p0, @p0, @p1, @p2, @p1, @p3, 0)", sifra, ime, lozinka, Val(sifra))
                    End If
                Next
            End Using
            Return odg
        End Function

        Public Function UcitajArtikle() As String
            Dim odg = Posalji("UcitajArtikle", New XElement("UcitajArtikle"))
            Using cn As New SqlConnection(_connectionString)
                cn.Open()
                For Each a In XElement.Parse(odg).Elements("Artikl")
                    Dim sifra = CStr(a.Attribute("Sifra")), naziv = CStr(a.Attribute("Naziv"))
                    Dim porez As Object
                    Using cmd As New SqlCommand("SELECT MAX(ID) FROM PoreziPDV WHERE Stopa=@p0", cn)
                        cmd.Parameters.AddWithValue("@p0", Decimal.Parse(If(CStr(a.Attribute("Porez")), "0"), Globalization.CultureInfo.InvariantCulture))
                        porez = cmd.ExecuteScalar()
                    End Using
                    If IsDBNull(porez) OrElse porez Is Nothing Then porez = 0
                    If Izvrsi(cn, "UPDATE Artikli SET Naziv=@p1, NAzivKasa=@p1, Porez=@p2, Aktivan=1 WHERE Sifra=@p0", sifra, naziv, porez) = 0 Then
                        Izvrsi(cn, "INSERT INTO Artikli (Naziv, NAzivKasa, Sifra, Vrsta, Porez, PP, Aktivan, Odjel, Printer, Opcija1, Opcija2, Opcija3, Opcija4, Opcija5, Ambalaza, VanjskiID) " &
                               "VALUES (@p1, @p1, @p0, 0, @p2, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0, @p3)", sifra, naziv, porez, Val(sifra))
                    End If
                Next
            End Using
            Return odg
        End Function

        Public Function UcitajCjenik(mt As Integer, kasa As Integer) As String
            Dim odg = Posalji("UcitajCjenik", New XElement("UcitajCjenik", New XElement("MT", mt), New XElement("Kasa", kasa)))
            Using cn As New SqlConnection(_connectionString)
                cn.Open()
                For Each c In XElement.Parse(odg).Elements("Cijena")
                    Dim mpc = Decimal.Parse(CStr(c.Attribute("MPC")), Globalization.CultureInfo.InvariantCulture)
                    Dim sifra = CStr(c.Attribute("Sifra"))
                    Izvrsi(cn, "DELETE FROM Cjenik WHERE MT=@p0 AND Kasa=@p1 AND IDArtikla IN (SELECT ID FROM Artikli WHERE Sifra=@p2)", mt, kasa, sifra)
                    Izvrsi(cn, "INSERT INTO Cjenik (MT, Kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, Aktivan) SELECT @p0, @p1, ID, @p3, @p3, @p3, @p3, @p3, 1 FROM Artikli WHERE Sifra=@p2", mt, kasa, sifra, mpc)
                Next
            End Using
            Return odg
        End Function

        Private Shared Function Izvrsi(cn As SqlConnection, sql As String, ParamArray p() As Object) As Integer
            Using cmd As New SqlCommand(sql, cn)
                For i = 0 To p.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, p(i))
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ZakljuciBlagajnu(brojZakljucka As Integer) As String
            Return Posalji("ZakljuciBlagajnu", New XElement("ZakljuciBlagajnu", New XElement("BrojZakljucka", brojZakljucka)))
        End Function

        Private Shared Function Citaj(cn As SqlConnection, sql As String, id As Long, mt As Integer, kasa As Integer) As DataTable
            Using cmd As New SqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.Parameters.AddWithValue("@mt", mt)
                cmd.Parameters.AddWithValue("@kasa", kasa)
                Dim t As New DataTable
                Using r = cmd.ExecuteReader()
                    t.Load(r)
                End Using
                Return t
            End Using
        End Function

        ''' <summary>Posts the request and returns the service's reply; throws when nothing answers.</summary>
        Private Function Posalji(operacija As String, zahtjev As XElement) As String
            Dim wr = CType(WebRequest.Create(_url.TrimEnd("/"c) & "/" & operacija), HttpWebRequest)
            wr.Method = "POST"
            wr.ContentType = "text/xml; charset=utf-8"
            wr.Timeout = 30000
            Dim tijelo = Encoding.UTF8.GetBytes(zahtjev.ToString(SaveOptions.DisableFormatting))
            Using s = wr.GetRequestStream()
                s.Write(tijelo, 0, tijelo.Length)
            End Using
            Using odg = wr.GetResponse()
                Using sr As New StreamReader(odg.GetResponseStream(), Encoding.UTF8)
                    Return sr.ReadToEnd()
                End Using
            End Using
        End Function
    End Class

End Namespace
