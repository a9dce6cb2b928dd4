' Stand-in for MolDLL.MolDLL_class (the MOL fuel-card payment client; not available here). It
' sends each request to the service address given to InicijalizirajServis and keeps the reply;
' a call returns False when nothing answers there.

Imports MolDLL.WebReference

Namespace Global.MolDLL

    Public Class MolDLL_class

        ''' <summary>The service address used when the caller gives no other.</summary>
        Public def_end_point As String = "http://localhost/MolService/Service.asmx"

        Public transaction_request As New TransactionRequest
        Public transaction_reversal_request As New TransactionReversalRequest
        Public receipt_number_request As New ReceiptNumberRequest
        Public transaction_response As TransactionResponse
        Public receipt_number_response As ReceiptNumberResponse

        Private ReadOnly _servis As New MolService With {.Timeout = 60000}

        Public Sub InicijalizirajServis(endPoint As String)
            _servis.Url = endPoint
        End Sub

        Public Function Transaction() As Boolean
            Try
                transaction_response = _servis.Transaction(transaction_request)
                Return transaction_response IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function TransactionReversal() As Boolean
            Try
                transaction_response = _servis.TransactionReversal(transaction_reversal_request)
                Return transaction_response IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function SetReceiptNumber() As Boolean
            Try
                receipt_number_response = _servis.SetReceiptNumber(receipt_number_request)
                Return receipt_number_response IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
