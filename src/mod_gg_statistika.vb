''' <summary>
''' Collects up to 100 retail receipt headers not yet reported (MPRGlava rows with Statistika = 0),
''' together with their item lines. It turns each item line into a srv_stat.Stavka and sends the
''' whole batch in one call to a statistics web service, then marks those headers as reported. A
''' module-level flag blocks a second run while one is in progress, and the Finally block clears it
''' on every exit after it is set. Headers are flagged only after the service call returns without
''' an exception, so a failed send leaves them at 0 for a later run.
''' </summary>
Module mod_gg_statistika

    ''' <summary>
    ''' Guard against overlapping runs. It is set before the Try, so the Finally block always clears
    ''' it.
    ''' </summary>
    Private spremam_statistiku As Boolean = False

    Public Sub Spremi_Statistiku(Optional ByVal Use_New_Connection As Boolean = False)

        If _statistika_aktivna = 0 Then Exit Sub
        If spremam_statistiku = True Then Exit Sub

        spremam_statistiku = True

        Try

        ' One-time step. While the registry value is true (True is also the default when it is
        ' absent), headers before a fixed cutoff are marked as reported. The value is then stored
        ' as "0" so this step does not run again.
        If GetSetting(myEXEname, "Param", "Statistika", True) Then
            Dim sqlS As New SqlClient.SqlCommand("Update MprGlava set statistika=1 where datum < '2017-05-01'", myConnection)
            sqlS.ExecuteNonQuery()
            SaveSetting(myEXEname, "Param", "Statistika", "0")
        End If


        ' Each run handles at most 100 headers, and the rest wait for later runs. The join with MT
        ' supplies the fiscal marker that goes into oznaka_pp.
        Dim dt As DataTable = SelectResult("SELECT top 100 *, MT.MTFiskalnaOznaka FROM MPRGlava " & _
                                                    " JOIN MT ON MT.MT = MPRGlava.MT" & _
                                                    " WHERE Statistika = 0", True, Nothing)

        If dt.Rows.Count = 0 Then
            spremam_statistiku = False
            Exit Sub
        End If


        Dim listaStavki As New List(Of srv_stat.Stavka)
        Dim st As srv_stat.Stavka
        Dim dt_s As DataTable


        For i As Integer = 0 To dt.Rows.Count - 1

            ' Item lines are matched by MPRStavke.ID equal to the header ID. The SQL computes
            ' svota as MPC × Kolicina, so 2 × 3.50 gives 7.00.
            dt_s = SelectResult("SELECT MPRStavke.MPC mpc, MPRStavke.Kolicina kolicna, (MPRStavke.MPC*MPRStavke.Kolicina) as svota, Artikli.Sifra as barcode , JMJ.NazivJMJ as jmj, Artikli.Naziv as opis" & _
                                " FROM MPRStavke" & _
                                " JOIN Artikli ON Artikli.ID = MPRStavke.IDArtikla " & _
                                " JOIN JMJ ON JMJ.IDJMJ = Artikli.JMJ" & _
                                " WHERE MPRStavke.ID = " & dt.Rows(i)("ID"), True, Nothing)

            ' A header without items adds nothing to the payload, but it is still flagged after a
            ' successful send.
            If dt_s.Rows.Count = 0 Then Continue For

            For j As Integer = 0 To dt_s.Rows.Count - 1

                st = New srv_stat.Stavka
                st.barcode = dt_s.Rows(j)("barcode")
                st.broj_racuna = dt.Rows(i)("BrRacuna")
                st.datum = dt.Rows(i)("Datum")
                st.kolicina = dt_s.Rows(j)("kolicna")
                st.mpc = dt_s.Rows(j)("mpc")
                st.naziv_dobavljaca = ""
                st.naziv_jm = dt_s.Rows(j)("jmj")
                st.odjel_naziv = ""
                st.odjel_sifra = ""
                st.oib = mOIBKorisnika
                st.oib_dobavljaca = ""
                st.opis = dt_s.Rows(j)("opis")
                st.oznaka_nu = dt.Rows(i)("Kasa")
                st.oznaka_pp = dt.Rows(i)("MTFiskalnaOznaka")
                st.pakiranje = 0
                st.product_size = 0
                st.sifra = dt_s.Rows(j)("barcode")
                st.svota = dt_s.Rows(j)("svota")
                ' The quantity counts as weight only when the unit name is "kg" in any letter
                ' case. For example, 1.25 kg gives tezina 1.25, and any other unit gives 0.
                st.tezina = IIf(st.naziv_jm.ToLower = "kg", st.kolicina, 0)

                listaStavki.Add(st)

            Next

        Next


        Dim bind As New System.ServiceModel.BasicHttpBinding
        Dim ep As New System.ServiceModel.EndpointAddress("http://" & GetSetting(myEXEname, "Param", "StatistikaServer", "server00.example:12316") & "/IggStatistikaService.svc")
        ' Buffer and reader quotas are set to their maximums so a large batch is not rejected by
        ' the default limits.
        bind.MaxBufferPoolSize = Int64.MaxValue
        bind.MaxBufferSize = Int32.MaxValue
        bind.MaxReceivedMessageSize = 2147483647
        bind.ReaderQuotas.MaxStringContentLength = Int32.MaxValue
        bind.ReaderQuotas.MaxDepth = Int32.MaxValue
        bind.ReaderQuotas.MaxBytesPerRead = Int32.MaxValue
        bind.OpenTimeout = New TimeSpan(0, 5, 0)

        Dim cls As New srv_stat.IggStatistikaServiceClient(bind, ep)

        ' This separate connection adds an application name to the same connection string. It is
        ' opened only after the send succeeds and is used only when Use_New_Connection is True.
        Dim mySql As New SqlClient.SqlConnection(myConnection.ConnectionString & ";App=SmartPOSNewThread;")

        Try

            ' Every item goes out in one call. If this throws, the flagging loop is skipped.
            cls.Spremi_Statistiku(listaStavki.ToArray, "YOUR_STATISTICS_USER", "YOUR_STATISTICS_PASSWORD")

            mySql.Open()

            For i As Integer = 0 To dt.Rows.Count - 1

                Dim myComm As New SqlClient.SqlCommand("", If(Use_New_Connection, mySql, myConnection))

                myComm.CommandText = "UPDATE MPRGlava SET Statistika = 1 WHERE ID = @ID"
                myComm.Parameters.AddWithValue("@ID", dt.Rows(i)("ID"))
                myComm.ExecuteNonQuery()

            Next

            cls.Close()

        Catch ex As Exception

            ' On failure the client is aborted instead of closed. The exception is not rethrown.
            cls.Abort()

        End Try

        mySql.Close()

        Finally
            spremam_statistiku = False
        End Try

    End Sub

End Module
