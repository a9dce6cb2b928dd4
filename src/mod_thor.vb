''' <summary>
''' Sends each unsent daily cash total of one location to a finance server and marks the matching Z
''' record as sent when the server replies OK. It first reads the location's fiscal code and
''' external partner ID. It then sums payments of cash-type methods (vrsta = 0) per Z, location and
''' day, and sends each sum as a fixed-width request. The cash account comes from a mapping table,
''' or "-1" when none exists. Any exception stops the loop and shows a message box, while rows
''' already marked stay marked.
''' </summary>
Module mod_thor
    Public Sub UpisiTHORfinBlagajnu(ByVal mt As Integer)
        Dim blagajna_konto As String
        Dim ThorFIN_ServerPort As Integer = 10000
        Dim ThorFIN_Server As String
        Dim IDPartnera As String
        Dim FiskalnaOznakaMT As String
        Dim rsT As DataTable, iznos As Decimal
        Dim datumT As DateTime
        Dim myThorFin As GRCMidCSC.CSC
        IDPartnera = ""
        FiskalnaOznakaMT = ""
        blagajna_konto = "1000"
        ThorFIN_Server = GetSetting(myEXEname, "Param", "ThorFIN_Server", "ftp.grc.hr")

        Try
            ' The stored setting is converted implicitly to Integer, so a non-numeric value throws
            ' into the Catch.
            ThorFIN_ServerPort = GetSetting(myEXEname, "Param", "ThorFIN_ServerPort", 10000)

            rsT = SelectResult("select MTFiskalnaOznaka, VanjskiID from MT where mt=" & mt, False, Nothing)


            ' If the location has no row, Rows(0) throws and nothing is sent.
            IDPartnera = rsT.Rows(0)("VanjskiID")
            FiskalnaOznakaMT = rsT.Rows(0)("MTFiskalnaOznaka")

            ' The CONVERT style 101 round trip drops the time of day, so receipts join to the Z
            ' record of their calendar date. Only Z records with thorfin_blagajna_poslano = 0 are
            ' included.
            rsT = SelectResult("select z.z, mprglava.mt, mprplacanja.IDPlacanja , " & _
                            "cast(CONVERT(varchar,mprglava.Datum,101)as Date) datum, " & _
                            "isnull(sum (iznos),0) iznos " & _
                            "from mprplacanja inner join mprglava " & _
                            "on mprglava.id=mprplacanja.id " & _
                            "inner join VrstePlacanja " & _
                            "on MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                            "inner join z on mprglava.mt=z.mt and " & _
                            "cast(CONVERT(varchar,mprglava.Datum,101)as Date)=z.datum and mprglava.zbo=z.Z " & _
                            "where mprglava.mt = " & mt & " And vrsteplacanja.vrsta = 0 And z.thorfin_blagajna_poslano = 0 " & _
                            "group by mprglava.mt, z.z,  mprplacanja.IDPlacanja,cast(CONVERT(varchar,mprglava.Datum,101)as Date) order by mt,z.z,datum", False, Nothing)

            iznos = 0 'iznos pazare

            For k As Integer = 0 To rsT.Rows.Count - 1

                iznos = rsT.Rows(k)("iznos")
                datumT = rsT.Rows(k)("datum")

                'Ako se radi o mt, a ne direktni promet, treba odtipkat konto Povećanje salda na glavnoj blagajni MT
                Dim dtKontoBlagajne As DataTable = SelectResult("SELECT VrstePlacanja_KontaMT.konto FROM VrstePlacanja_KontaMT INNER JOIN VrstePlacanja ON VrstePlacanja.ID = VrstePlacanja_KontaMT.IDPlacanja WHERE VrstePlacanja.Vrsta =0 and VrstePlacanja_KontaMT.MT=" & rsT.Rows(k)("mt"), False, Nothing)
                ' The mapping query filters only by mt, which equals the parameter, so every row
                ' gets the same account.
                If dtKontoBlagajne.Rows.Count > 0 Then
                    blagajna_konto = dtKontoBlagajne.Rows(0)("konto")
                Else
                    blagajna_konto = "-1"
                End If

                ' Each row opens its own connection, which Using disposes even when the send
                ' throws.
                myThorFin = New GRCMidCSC.CSC(ThorFIN_Server, ThorFIN_ServerPort, 1024, 3000)
                Using (myThorFin)

                    'nastavno na B_0110001-1                NONOT0C0000000000002834.51
                    If myThorFin.PosaljiZahtjev(String.Format("B_01{0, -10}{1, -10}{2:dd-MM-yyyy}{3, -3}{4, -15}", FiskalnaOznakaMT, blagajna_konto, datumT, IDPartnera, iznos.ToString("000000000000.00"))).StartsWith("OK") Then

                        ' The update matches the Z number, the location and the year taken from
                        ' the row's date.
                        Dim cmdUpdate As New SqlClient.SqlCommand("update z set thorfin_blagajna_poslano=1 where z= @z and mt=@mt and godina=@godina", myConnection)
                        cmdUpdate.Parameters.AddWithValue("@z", rsT.Rows(k)("z"))
                        cmdUpdate.Parameters.AddWithValue("@mt", rsT.Rows(k)("mt"))
                        cmdUpdate.Parameters.AddWithValue("@godina", datumT.Year)
                        cmdUpdate.ExecuteNonQuery()
                    End If
                End Using

            Next k


        Catch ex As Exception
            ' Errors only show a message, so unsent rows are retried on the next call.
            MsgBox(ex.Message)
        End Try




    End Sub



End Module
