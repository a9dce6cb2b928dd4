Imports System.Data.SqlClient

Partial Module modPCKasa

    ''' <summary>
    ''' End-of-text character (ETX) that the scale sends after each reading.
    ''' </summary>
    Public Const vbEtx As String = Chr(3)

    ''' <summary>
    ''' Time of the last fiscalisation call that took too long (option 212); receipts are not sent
    ''' for 15 minutes after it. The start sets it to 1900-01-01.
    ''' </summary>
    Public _privremeno_iskljucena_fiskalizacija As Date = DateSerial(1900, 1, 1)

    ''' <summary>
    ''' Name of the table as defined in StoloviNaziv_DEF for this MT and till, the name shown on the
    ''' graphical table plan. A table without a defined name is shown by its number.
    ''' </summary>
    Public Function NazivStola(ByVal Stol As Object) As String
        Dim tbl As New DataTable
        Try
            Dim cmd As New SqlCommand("Select Naziv from StoloviNaziv_DEF where MT=@MT and Kasa=@Kasa and Stol=@Stol", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Stol", CLng(Val("" & Stol.ToString)))
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
        Catch ex As Exception
        End Try
        If tbl.Rows.Count > 0 AndAlso Not IsDBNull(tbl.Rows(0)("Naziv")) AndAlso tbl.Rows(0)("Naziv").ToString.Trim <> "" Then
            Return tbl.Rows(0)("Naziv").ToString
        End If
        Return "" & Stol.ToString
    End Function

    ''' <summary>
    ''' Ingredient lines of the article's norm for the MT, from the stored procedure DajNorm (the
    ''' MT's own norm, otherwise the default one). Runs on the shared connection and transaction.
    ''' </summary>
    Public Function DajNorm(ByVal mMT As Long, ByVal mIDArtikla As Long) As DataTable
        Dim tbl As New DataTable
        Dim cmd As New SqlCommand("DajNorm", myConnection, mTransaction)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 0
        cmd.Parameters.AddWithValue("@MT", mMT)
        cmd.Parameters.AddWithValue("@idartikla", mIDArtikla)
        Using reader As SqlDataReader = cmd.ExecuteReader()
            tbl.Load(reader)
        End Using
        Return tbl
    End Function

    ''' <summary>
    ''' True when the payment type is marked for sending to the tax authority (VrstePlacanja.SlanjeUPU),
    ''' that is, receipts paid with it are fiscalised.
    ''' </summary>
    Public Function VrstaPlacanjaSeFiskalizira(ByVal IDPlacanja As Object) As Boolean
        Dim tbl As New DataTable
        Try
            Dim cmd As New SqlCommand("Select SlanjeUPU from VrstePlacanja where ID=@ID", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@ID", CLng(Val("" & IDPlacanja.ToString)))
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
        Catch ex As Exception
            Return False
        End Try
        If tbl.Rows.Count = 0 OrElse IsDBNull(tbl.Rows(0)("SlanjeUPU")) Then Return False
        Return CBool(tbl.Rows(0)("SlanjeUPU"))
    End Function

    ''' <summary>
    ''' False when the article has a quantity multiplier (Artikli_Dodatno.multiplikator_kolicine)
    ''' and the quantity is not a whole multiple of it. An article without one takes any quantity.
    ''' </summary>
    Public Function provjeri_multiplikator(ByVal IDArtikla As Long, ByVal Kolicina As Decimal) As Boolean
        Dim tbl As New DataTable
        Try
            Dim cmd As New SqlCommand("Select multiplikator_kolicine from Artikli_Dodatno where IDArtikla=@IDArtikla", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@IDArtikla", IDArtikla)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
        Catch ex As Exception
            Return True
        End Try
        If tbl.Rows.Count = 0 OrElse IsDBNull(tbl.Rows(0)("multiplikator_kolicine")) Then Return True
        Dim multiplikator As Decimal = CDec(tbl.Rows(0)("multiplikator_kolicine"))
        If multiplikator = 0 Then Return True
        Return Kolicina Mod multiplikator = 0
    End Function

    ''' <summary>
    ''' Closes the table's open guest-count record (broj_osoba, zavrseno=0) of the current Z once the
    ''' table has no orders left, stamping the time of the last order.
    ''' </summary>
    Public Sub broj_osoba_zavrsi(ByVal MT As Integer, ByVal Kasa As Integer, ByVal Stol As Integer)
        Try
            Dim cmd As New SqlCommand("UPDATE broj_osoba SET zavrseno=1, zadnja_narudzba=getdate() where year(prva_narudzba)=@Godina and z=@Z and mt=@MT and brkase=@Kasa and stol=@Stol and zavrseno=0 " &
                                      "and not exists (Select ID from Narudzbe where MT=@MT and Kasa=@Kasa and Stol=@Stol)", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@Godina", ZBO_Datum(MT).Year)
            cmd.Parameters.AddWithValue("@Z", CInt(ZBO_Z(MT)))
            cmd.Parameters.AddWithValue("@MT", MT)
            cmd.Parameters.AddWithValue("@Kasa", Kasa)
            cmd.Parameters.AddWithValue("@Stol", Stol)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Module
