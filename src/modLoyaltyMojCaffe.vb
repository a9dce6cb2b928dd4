''' <summary>
''' Produces a loyalty string for a receipt through functions of the native pbic120.dll.
''' LoyalityMojCaffe totals the receipt's RacuniS lines and initialises the library with the
''' LoyaltyMojCaffePwd setting. It then passes a pipe-delimited description of the receipt to
''' GetPBIC and returns GetPBIC's result, or an empty string on any failure.
''' </summary>
Module modLoyaltyMojCaffe

    Public Declare Sub InitPBIC Lib "pbic120.dll" (ByVal Par1 As String)

    Public Declare Function GetPBIC Lib "pbic120.dll" (ByVal Par1 As String) _
        As String

    Public Declare Function PBICLastErrorCode Lib "pbic120.dll" () As Integer

    Public Function LoyalityMojCaffe(ByVal IDRacuna As Int64) As String
        Dim mCMDText As String
        Dim mDT As DataTable = Nothing
        Dim mDatumSat As Date
        Dim mIznos As Decimal
        Dim mBrRacuna As Int64
        Dim mMT, mKasa As Integer
        Dim mPars As String
        Try

            ' The subquery sums kolicina * mpc * (1 - popust/100) over lines whose vrsta is not 9,
            ' cast to two decimals; for example, 2 units at 10.00 with popust 10 add 18.00.
            mCMDText = " Select RacuniG.MT,RacuniG.Kasa,RacuniG.DatumRacuna,RacuniG.Sat,RacuniG.BrRacuna,isnull(sum(RacuniS.Iznos),0) as Iznos" &
                      " from RacuniG " &
                      " inner join (Select id,CAST(sum(kolicina*mpc*(1-(popust/100))) AS DECIMAL(18,2)) iznos FROM RacuniS WHERE vrsta<>9 GROUP BY id) RacuniS on RacuniG.ID = RacuniS.ID " &
                      " where RacuniG.ID = " & IDRacuna &
                      " group by RacuniG.MT,RacuniG.Kasa,RacuniG.DatumRacuna,RacuniG.Sat,RacuniG.BrRacuna"
            mDT = SelectResult(mCMDText)
            If mDT.Rows.Count = 0 Then Return ""

            mDatumSat = Convert.ToDateTime(Format(mDT.Rows(0).Item("DatumRacuna"), "yyyy-MM-dd") & " " & Format(Convert.ToDateTime(mDT.Rows(0).Item("Sat")), "HH:mm:ss"))
            mBrRacuna = mDT.Rows(0).Item("BrRacuna")
            mMT = mDT.Rows(0).Item("MT")
            mKasa = mDT.Rows(0).Item("Kasa")
            mIznos = mDT.Rows(0).Item("Iznos")
            Dim mMojCaffeAPIKey As String = GetSetting(myEXEname, "Param", "LoyaltyMojCaffePwd", "")
            ' InitPBIC is called with the key on every invocation, before GetPBIC.
            InitPBIC(mMojCaffeAPIKey)

            ' Fields go in the order date-time, number, MT, Kasa, amount; a decimal comma is
            ' turned into a point, so 18,50 under a comma culture is sent as 18.50.
            mPars = Format(mDatumSat, "yyyy-MM-dd HH:mm:ss") & "|" & mBrRacuna.ToString & "|" & mMT.ToString & "|" & _
                    mKasa.ToString & "|" & Replace(mIznos.ToString, ",", ".")
            Return GetPBIC(mPars)
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
