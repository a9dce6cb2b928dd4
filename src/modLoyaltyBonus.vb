' Builds data for two loyalty features. LoyaltyBonus2DBarcode reads one RacuniG receipt together
' with the sum of its RacuniP amounts, fills a RacunD2 object, validates it and returns its
' encoded barcode string. It returns an empty string when the receipt is not found or any step
' throws. loyality_limit_provjera calls the SmartLicService Check_Limit operation over
' BasicHttpBinding with security mode None, and returns True only when the reply is exactly "OK".
Imports System.ServiceModel

Module modLoyaltyBonus

    Public Function LoyaltyBonus2DBarcode(ByVal IDRacuna As Int64) As String
        Dim mCMDText As String
        Dim mDT As DataTable = Nothing
        Dim Result As String = ""
        Dim mDatumSat As Date
        Dim mOIBKorisnika As String
        Dim mIznos As Decimal
        Dim mBrRacuna As String
        Dim mMT, mKasa, mOperater, mTip As Integer
        Try

            ' TipRacuna is 1 when Kupac is 0 and 2 otherwise; because of the inner join, a receipt
            ' with no RacuniP rows returns no row and leads to the empty result below.
            mCMDText = " Select RacuniG.MT,RacuniG.Kasa,case when RacuniG.Kupac=0 then 1 else 2 end as TipRacuna, RacuniG.DatumRacuna,RacuniG.Sat,RacuniG.BrRacuna,isnull(sum(RacuniP.Iznos),0) as Iznos,RacuniG.Operater" &
                      " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID" &
                      " where RacuniG.ID = " & IDRacuna &
                      " group by RacuniG.MT,RacuniG.Kasa,RacuniG.Kupac,RacuniG.DatumRacuna,RacuniG.Sat,RacuniG.BrRacuna,RacuniG.Operater"

            mDT = SelectResult(mCMDText)
            If mDT.Rows.Count = 0 Then Return ""

            mOIBKorisnika = modPCKasa.mOIBKorisnika
            mMT = mDT.Rows(0).Item("MT")
            mKasa = mDT.Rows(0).Item("Kasa")
            mTip = mDT.Rows(0).Item("TipRacuna")
            ' Date and time are stored separately, so the date part of DatumRacuna and the time
            ' part of Sat are formatted and parsed back into one value.
            mDatumSat = Convert.ToDateTime(Format(mDT.Rows(0).Item("DatumRacuna"), "yyyy-MM-dd") & " " & Format(Convert.ToDateTime(mDT.Rows(0).Item("Sat")), "HH:mm:ss"))
            ' The receipt label joins number, MT and Kasa with hyphens; for example, number 15 at
            ' MT 2 and Kasa 3 gives 15-2-3.
            mBrRacuna = mDT.Rows(0).Item("BrRacuna").ToString & "-" & mMT.ToString & "-" & mKasa.ToString
            mIznos = mDT.Rows(0).Item("Iznos")
            mOperater = mDT.Rows(0).Item("Operater")

            Dim qr As hr.lapis.LoyaltyBarcode.RacunD2 = New hr.lapis.LoyaltyBarcode.RacunD2()
            qr.obveznikId = mOIBKorisnika
            qr.poslovniProstorId = mMT.ToString
            qr.naplatniUredjajId = mKasa.ToString
            qr.racunTip = mTip.ToString
            qr.datum = mDatumSat
            qr.racun = mBrRacuna
            qr.iznos = mIznos
            qr.racunIzradioId = mOperater.ToString

            Try
                ' A validation failure returns an empty string, so an unvalidated object is never
                ' encoded.
                qr.validate()
            Catch ex As Exception
                Return ""
            End Try
            Try
                Dim mStr As String = qr.ToString

                Result = qr.encode4Barcode("YOUR_LOYALTY_BARCODE_KEY")
            Catch ex As Exception
                Return ""
            End Try

        Catch ex As Exception
            Return ""
        End Try

        Return Result

    End Function

    Public Function loyality_limit_provjera(_kartica As String, _broj_dana_za_provjeru As Integer,
                                        _iznos As Decimal, _limit As Decimal, Optional samo_provjera As Integer = 0) As Boolean
        ' The endpoint address is decrypted at run time. The client is closed in Finally, falling
        ' back to Abort when Close throws, so the channel is released on every path.
        Dim basic As New System.ServiceModel.BasicHttpBinding(BasicHttpSecurityMode.None)
        Dim ep As EndpointAddress = New EndpointAddress(Decrypt("D]Qg]Sb1044ZZL=[:116HXDWGLh116[XRfbBZ112<C>KO_=358?ITO6G\3479NG<_h0347g4\U]ES115Rdh2bDU101M;`cA`e114;F]3^O4118LK1V0Y^101A^1d?;T1143NFANa8348OBLfaHJ3485KQYN8A346B@F_g6W103ed=AD;V103g_M9<S9345>MI6Eaa103FO]CXB\1147S7C=Q>117WEQXS`:112JRT^?:Z397\GNc2`J346DECI8@H101Z>=ODG>117Y@b_K?U358KAP[HH:349:Xa6U2T3505IVIF@T351P0Wc1e9349LMdf7Q<351]5Y`<E9347\VWU[JC383J3P@RVY109P2R;b]Q397g]Sb4ZZ114L=[:HXD116WGLh[XR376fbBZ<C>105KO_=?IT399O6G\9NG383<_h0g4\101U]ESRdh1142bDUM;`118cA`e;F]1053^O4LK1399V0Y^A^1101d?;T3NF346ANa8OBL115faHJ5KQ118YN8AB@F399"))
        Dim SmartLicService As SmartPOS.srv_lic.SmartLicServiceClient = New SmartPOS.srv_lic.SmartLicServiceClient(basic, ep)
        Try
            Dim vrati As String = SmartLicService.Check_Limit(_iznos, _broj_dana_za_provjeru, _limit, mOIBKorisnika, _kartica, ZBO_Datum(myMT), myID, samo_provjera)
            ' Any reply other than exactly "OK", and any failed call, yields False; samo_provjera
            ' is passed through unchanged and defaults to 0.
            If vrati = "OK" Then Return True
            Return False

        Catch ex As Exception
            Return False
        Finally
            Try
                SmartLicService.Close()
            Catch
                SmartLicService.Abort()
            End Try
        End Try


    End Function
End Module
