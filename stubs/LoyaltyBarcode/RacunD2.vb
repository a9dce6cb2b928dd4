' Stand-in for hr.lapis.LoyaltyBarcode.RacunD2 (the loyalty barcode payload encoder; not available
' here). It checks the receipt data it is given, writes it as one line, and encodes that line for
' the barcode with the key: the UTF-8 bytes XOR-ed with the key's bytes, in Base64. The same key
' decodes it again.

Imports System.Globalization
Imports System.Text

Namespace Global.hr.lapis.LoyaltyBarcode

    Public Class RacunD2
        Public obveznikId As String
        Public poslovniProstorId As String
        Public naplatniUredjajId As String
        Public racunTip As String
        Public datum As Date
        Public racun As String
        Public iznos As Decimal
        Public racunIzradioId As String

        ''' <summary>Throws when a field is missing or holds the field separator.</summary>
        Public Sub validate()
            Dim polja = {obveznikId, poslovniProstorId, naplatniUredjajId, racunTip, racun, racunIzradioId}
            Dim imena = {"obveznikId", "poslovniProstorId", "naplatniUredjajId", "racunTip", "racun", "racunIzradioId"}
            For i = 0 To polja.Length - 1
                If String.IsNullOrEmpty(polja(i)) Then Throw New ArgumentException(imena(i) & " is missing.")
                If polja(i).Contains("|") Then Throw New ArgumentException(imena(i) & " holds '|'.")
            Next
            If datum = Date.MinValue Then Throw New ArgumentException("datum is missing.")
        End Sub

        Public Overrides Function ToString() As String
            Return String.Join("|", obveznikId, poslovniProstorId, naplatniUredjajId, racunTip,
                               datum.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture), racun,
                               iznos.ToString("0.00", CultureInfo.InvariantCulture), racunIzradioId)
        End Function

        Public Function encode4Barcode(key As String) As String
            If String.IsNullOrEmpty(key) Then Throw New ArgumentException("key is missing.")
            validate()
            Dim podaci = Encoding.UTF8.GetBytes(ToString())
            Dim k = Encoding.UTF8.GetBytes(key)
            For i = 0 To podaci.Length - 1
                podaci(i) = podaci(i) Xor k(i Mod k.Length)
            Next
            Return Convert.ToBase64String(podaci)
        End Function
    End Class

End Namespace
