' Stand-in for IN2_connector.IN2_Class (the client of the IN2 ERP web service; not available
' here). Each call posts its request as XML to <service address>/<operation>, the address given
' to the constructor, and throws when nothing answers there. PosaljiRN sends the receipt read
' from the program's database and marks it sent (SmartSRVStatus = 1) once the service took it.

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
            Return Posalji("DohvatiOperatere", New XElement("DohvatiOperatere"))
        End Function

        Public Function UcitajArtikle() As String
            Return Posalji("UcitajArtikle", New XElement("UcitajArtikle"))
        End Function

        Public Function UcitajCjenik(mt As Integer, kasa As Integer) As String
            Return Posalji("UcitajCjenik", New XElement("UcitajCjenik", New XElement("MT", mt), New XElement("Kasa", kasa)))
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
