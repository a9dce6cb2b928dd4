' Stand-in for SmartFiskalSLO.Alati (the client of the Slovenian tax authority's fiscalisation
' service; not available here). Written from its callers only: each call answers
' "ZKI;STATUS;JIR" (receipt) or "…;STATUS;message" (business premises). The service and the
' taxpayer's certificate that signs the protective mark can't be had here, so every request is
' kept in the spool folder (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool) and answered with
' status ERR and the reason, without a protective mark.

Imports System.Globalization
Imports System.IO

Namespace Global.SmartFiskalSLO

    Public NotInheritable Class Alati

        Private Sub New()
        End Sub

        Public Shared Function SLO_Racun(connectionString As String, id As Long, oib As String, demo As Boolean, p5 As String,
                                         zakljuceni As Boolean, p7 As String) As String
            Dim greska = Provjeri(oib)
            If greska = "" AndAlso id <= 0 Then greska = "Neveljaven ID računa " & id
            If greska = "" Then greska = Zahtjev("Racun", "ID=" & id & " zakljuceni=" & zakljuceni, oib, demo)
            Return ";ERR;" & greska
        End Function

        Public Shared Function SLO_PoslovniProstor(connectionString As String, mt As String, oib As String, demo As Boolean, p5 As String,
                                                   prijava As Boolean, p7 As String, datum As Date) As String
            Dim greska = Provjeri(oib)
            If greska = "" AndAlso String.IsNullOrEmpty(mt) Then greska = "Manjka oznaka poslovnega prostora"
            If greska = "" Then greska = Zahtjev("PoslovniProstor", "MT=" & mt & If(prijava, " prijava", " zapiranje") & " od " &
                                                 datum.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), oib, demo)
            Return mt & ";ERR;" & greska
        End Function

        Private Shared Function Provjeri(oib As String) As String
            If String.IsNullOrEmpty(oib) Then Return "Manjka davčna številka zavezanca"
            Return ""
        End Function

        ''' <summary>Keeps the request and returns why it was not sent.</summary>
        Private Shared Function Zahtjev(vrsta As String, podaci As String, oib As String, demo As Boolean) As String
            Try
                Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
                If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, "SmartFiskalSLO-zahtjevi.txt"),
                                   Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & vbTab & vrsta & vbTab &
                                   "davcna=" & oib & vbTab & If(demo, "test", "produkcija") & vbTab & podaci & Environment.NewLine)
            Catch ex As Exception
            End Try
            Return "Storitev FURS (" & If(demo, "test", "produkcija") & ") ni dosegljiva in certifikat zavezanca ni na voljo"
        End Function

    End Class

End Namespace
