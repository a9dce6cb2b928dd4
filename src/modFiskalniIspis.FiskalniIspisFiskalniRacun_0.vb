Partial Module modFiskalniIspis

    ''' <summary>
    ''' Receipt on fiscal printer 0. Printer 0 takes the same command file as printer 7 (records
    ''' written to PathFiskalniPrinter\SALJI\FiskalnaDatSend and sent by FiskalniPrinterProgram, the
    ''' answer read by ProvjeraFiskalnogOdgovora_0), so the receipt goes out through that routine.
    ''' </summary>
    Public Function FiskalniIspisFiskalniRacun_0(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        Return FiskalniIspisFiskalniRacun_7(IDRacuna, mStorno)
    End Function

End Module
