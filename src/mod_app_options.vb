Imports System.Data.SqlClient

''' <summary>
''' Program options kept per till in app_opcije (created by modUpdateBaze): one row per
''' Aplikacija, MT, Kasa, Podbr and BrOpcije, the value in Opcija as text.
''' </summary>
Module mod_app_options

    ''' <summary>
    ''' Returns option br_opcije of aplikacija for this till (MT, BrKase and PodBrKase settings).
    ''' A missing option gets its row with the table's defaults, so napuni_opcije fills the table.
    ''' nova_konekcija reads on a connection of its own (for timer threads), outside mTransaction.
    ''' When the table cannot be read the default "0" is returned.
    ''' </summary>
    Public Function read_opt(ByVal aplikacija As Integer, ByVal br_opcije As Integer, Optional ByVal nova_konekcija As Boolean = False) As String
        Dim conn As SqlConnection = myConnection
        Dim vrijednost As Object
        Try
            If nova_konekcija Then
                conn = New SqlConnection(myConnection.ConnectionString & ";App=SmartPOSNewThread;")
                conn.Open()
            End If
            Dim cmd As New SqlCommand("SELECT Opcija FROM app_opcije WHERE Aplikacija=@Aplikacija AND MT=@MT AND Kasa=@Kasa AND Podbr=@Podbr AND BrOpcije=@BrOpcije", conn)
            If Not nova_konekcija Then cmd.Transaction = mTransaction
            cmd.Parameters.AddWithValue("@Aplikacija", aplikacija)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Podbr", CInt(Val(GetSetting(myEXEname, "Param", "PodBrKase", "1"))))
            cmd.Parameters.AddWithValue("@BrOpcije", br_opcije)
            vrijednost = cmd.ExecuteScalar()
            If vrijednost Is Nothing OrElse IsDBNull(vrijednost) Then
                cmd.CommandText = "INSERT INTO app_opcije (Aplikacija, MT, Kasa, Podbr, BrOpcije) VALUES (@Aplikacija, @MT, @Kasa, @Podbr, @BrOpcije)"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "SELECT Opcija FROM app_opcije WHERE Aplikacija=@Aplikacija AND MT=@MT AND Kasa=@Kasa AND Podbr=@Podbr AND BrOpcije=@BrOpcije"
                vrijednost = cmd.ExecuteScalar()
            End If
            Return "" & vrijednost
        Catch ex As Exception
            Return "0"
        Finally
            If nova_konekcija Then conn.Close()
        End Try
    End Function

End Module
