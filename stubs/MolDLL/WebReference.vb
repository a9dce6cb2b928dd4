' Stand-in for MolDLL.WebReference (the SOAP web reference inside MolDLL to the MOL fuel-card
' payment service; not available here): the request and reply classes and a SOAP client that
' posts them to the service address it is given.

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace Global.MolDLL.WebReference

    Public Class TransactionItem
        Public articleId As String
        Public articleName As String
        Public articleUnitOfMeasurement As String
        Public articleMolProductCode As String
        Public articleGroupCode As String
        Public articlePrice As Decimal
        Public articleQuantity As Decimal
        Public articleValue As Decimal
        Public articleTax As Decimal
        Public articleTaxValue As Decimal
        Public articleDiscountValue As Decimal
        Public articleReturnFeeValue As Decimal
    End Class

    Public Class TransactionRequest
        Public ecrId As Integer
        Public transactionNumber As Integer
        Public transactionItemsCount As Integer
        Public transactionItems As TransactionItem()
        Public transactionAmount As Decimal
        Public transactionPaymentValue As Decimal
        Public transactionTaxValue As Decimal
        Public transactionDiscountValue As Decimal
    End Class

    Public Class TransactionReversalRequest
        Public ecrId As Integer
        Public transactionNumber As Integer
        Public transactionId As Integer
        Public reversalEcrId As Integer
        Public reversalTransactionNumber As Integer
    End Class

    Public Class ReceiptNumberRequest
        Public ecrId As Integer
        Public transactionId As Integer
        Public receiptNumber As Integer
    End Class

    Public Class ReceiptNumberResponse
        Public setReceiptNumberResponseResult As Integer
    End Class

    Public Class AuthorizationDocInfo
        Public authorStatus As Integer
        Public authorMessage As String = ""
        Public authorTransactionId As Integer
        Public cardReadStatusMessage As String = ""
        Public cardReadErrorMessage As String = ""
        Public cardReadTrack1 As String = ""
        Public cardAuthorStatusMessage As String = ""
        Public cardAuthorErrorMessage As String = ""
        Public cardAuthorStatusCode As String = ""
        Public cardAuthorApprovalCode As String = ""
        Public cardAuthorCardIssuer As String = ""
        Public cardAuthorInvoiceNumber As String = ""
        Public cardAuthorTerminal As String = ""
        Public cardAuthorDate As String = ""
        Public cardAuthorTime As String = ""
        Public cardPAN As String = ""
        Public cardExpired As String = ""
        Public cardInputMileage As String = ""
    End Class

    Public Class TransactionResponse
        Public transactionResponseResult As Integer
        Public AuthorizationDocInfo As AuthorizationDocInfo
    End Class

    <WebServiceBinding(Name:="MolServiceSoap", [Namespace]:="http://tempuri.org/")>
    Friend Class MolService
        Inherits SoapHttpClientProtocol

        <SoapDocumentMethod("http://tempuri.org/Transaction")>
        Public Function Transaction(request As TransactionRequest) As TransactionResponse
            Return CType(Invoke("Transaction", New Object() {request})(0), TransactionResponse)
        End Function

        <SoapDocumentMethod("http://tempuri.org/TransactionReversal")>
        Public Function TransactionReversal(request As TransactionReversalRequest) As TransactionResponse
            Return CType(Invoke("TransactionReversal", New Object() {request})(0), TransactionResponse)
        End Function

        <SoapDocumentMethod("http://tempuri.org/SetReceiptNumber")>
        Public Function SetReceiptNumber(request As ReceiptNumberRequest) As ReceiptNumberResponse
            Return CType(Invoke("SetReceiptNumber", New Object() {request})(0), ReceiptNumberResponse)
        End Function
    End Class

End Namespace
