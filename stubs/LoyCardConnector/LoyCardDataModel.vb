' Stand-in for LoyCardDataModel (the request and reply classes of the ITA-card prepaid and
' loyalty service; not available here). Each one serializes itself to JSON for the service and
' saves itself as XML for the program's log.

Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Xml.Serialization

Namespace Global.LoyCardDataModel.LoyCardDataModel

    Public MustInherit Class LoyCardPoruka
        Public Function Serialize() As String
            Return New JavaScriptSerializer().Serialize(Me)
        End Function

        Public Sub SaveToFile(path As String)
            ' The program names its log folder the Windows way (C:\smart\ita_log\) and makes it with
            ' Directory.CreateDirectory, which under Mono makes a folder of that very name in the
            ' current folder; Mono's path mapping (MONO_IOMAP) then reads the backslashes of the
            ' file's path as folders. The file goes into the folder the program made, by its own path.
            Dim mapa As String = path.Substring(0, path.LastIndexOf("\"c) + 1)
            Try
                Using sw As New StreamWriter(path, False, System.Text.Encoding.UTF8)
                    Dim xs As New XmlSerializer(Me.GetType())
                    xs.Serialize(sw, Me)
                End Using
            Catch ex As DirectoryNotFoundException When mapa <> "" AndAlso Directory.Exists(mapa)
                Dim puni As String = IO.Path.Combine(IO.Path.GetFullPath(mapa), path.Substring(mapa.Length))
                Using s = New Mono.Unix.UnixFileInfo(puni).Open(FileMode.Create, FileAccess.Write, Mono.Unix.Native.FilePermissions.DEFFILEMODE), sw As New StreamWriter(s, System.Text.Encoding.UTF8)
                    Dim xs As New XmlSerializer(Me.GetType())
                    xs.Serialize(sw, Me)
                End Using
            End Try
        End Sub
    End Class

    Public Class CardInfoReq
        Inherits LoyCardPoruka
        Public Property CardUID As String
        Public Property OIB As String
        Public Property ReqDate As Date
        Public Property ReqGUID As String
        Public Property SolType As Integer
    End Class

    Public Class CardTransReq
        Inherits CardInfoReq
        Public Property cardPaymentAmount As Decimal
        Public Property OrigBillTerminal As String
        Public Property OrigBillAmount As Decimal
        Public Property TransType As String
    End Class

    Public Class CardTransAuthor
        Inherits LoyCardPoruka
        Public Property CardUID As String
        Public Property OIB As String
        Public Property SolType As Integer
        Public Property AuthorizationDate As Date
        Public Property AuthorizationGUID As String
        Public Property AuthorizationCode As String
        Public Property OrigBillAmount As Decimal
        Public Property OrigBillDate As Date
        Public Property OrigBillDiscount As Decimal
        Public Property OrigBillPrepaidDiscount As Decimal
        Public Property OrigBillLoyaltyDiscount As Decimal
        Public Property OrigBillSpecialDiscount As Decimal
        Public Property OrigBillIdent As String
        Public Property OrigBillNumber As String
        Public Property OrigBillPerson As String
        Public Property OrigBillTerminal As String
        Public Property cardPaymentAmount As Decimal
        Public Property TransType As String
    End Class

    Public Class CardTransAuthorResp
        Inherits LoyCardPoruka
        Public Property RespStatus As String = ""
        Public Property RespMsg As String = ""
    End Class

    Public Class CardInfoResp
        Inherits CardTransAuthorResp
        Public Property CardUID As String = ""
        Public Property CardStatus As String = ""
        Public Property CardAmount As Decimal
        Public Property CardOwnerName As String = ""
        Public Property CardOwnerOuterID As String = ""
        Public Property CardOwnerTaxID As String = ""
        Public Property CardUserFullName As String = ""
        Public Property CarduserAccount As String = ""
        Public Property CardPrepaidDiscount As Decimal
        Public Property CardLoyaltyDiscount As Decimal
        Public Property CardLoyaltyEnabled As Integer
        Public Property CardPoinDiscount As Decimal
        Public Property CardSpecialDiscount As Decimal
        Public Property CardSpecialDiscountDesc As String = ""
        Public Property CardSpecialDiscountValidFrom As String = ""
        Public Property CardSpecialDiscountValidTo As String = ""
        Public Property CardMonthSum As Decimal
        Public Property CardMonthBeforeSum As Decimal
    End Class

    Public Class CardTransResp
        Inherits CardInfoResp
        Public Property CardAmountBefore As Decimal
        Public Property CardAmountFuture As Decimal
        Public Property CardAmountDiscount As Decimal
        Public Property CardMonthSumFuture As Decimal
        Public Property AuthorizationCode As String = ""
    End Class

End Namespace
