' Stand-in for LoyCardConnector.LoyCardConn (the client of the ITA-card prepaid and loyalty
' service; not available here). Each call posts the request as JSON, with the user and password
' given, to the service address given, and reads the reply; it throws when nothing answers.

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization
Imports LoyCardDataModel.LoyCardDataModel

Namespace Global.LoyCardConnector.LoyCardConnector

    Public Class LoyCardConn
        Private ReadOnly _user As String
        Private ReadOnly _pass As String
        Private ReadOnly _url As String

        Public Sub New(user As String, pass As String, url As String)
            _user = user
            _pass = pass
            _url = url
        End Sub

        Public Function CardTrans(req As CardTransReq) As CardTransResp
            Return Posalji(Of CardTransResp)("CardTrans", req)
        End Function

        Public Function GetCardInfo(req As CardInfoReq) As CardInfoResp
            Return Posalji(Of CardInfoResp)("GetCardInfo", req)
        End Function

        Public Function CardTransAuthor(req As CardTransAuthor) As CardTransAuthorResp
            Return Posalji(Of CardTransAuthorResp)("CardTransAuthor", req)
        End Function

        Private Function Posalji(Of T)(operacija As String, req As LoyCardPoruka) As T
            Dim wr = CType(WebRequest.Create(_url.TrimEnd("/"c) & "/" & operacija), HttpWebRequest)
            wr.Method = "POST"
            wr.ContentType = "application/json; charset=utf-8"
            wr.Timeout = 30000
            wr.Headers(HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(_user & ":" & _pass))
            Dim tijelo = Encoding.UTF8.GetBytes(req.Serialize())
            Using s = wr.GetRequestStream()
                s.Write(tijelo, 0, tijelo.Length)
            End Using
            Using odg = wr.GetResponse()
                Using sr As New StreamReader(odg.GetResponseStream(), Encoding.UTF8)
                    Return New JavaScriptSerializer().Deserialize(Of T)(sr.ReadToEnd())
                End Using
            End Using
        End Function
    End Class

End Namespace
