''' <summary>
''' Runs stored procedure _prikaz_stola by packing all five arguments into integer SQL parameters
''' and passing them, with three fixed names, to SelectDSFromSP, whose DataSet is returned directly.
''' </summary>
Module mod_sp_result

    Public Function _sp_prikaz_stola(ByVal mt As Integer, ByVal brkase As Integer, ByVal stol As Integer, ByVal podstol As Integer, Optional ByVal br_narudzbe As Integer = -1) As DataSet
        ' The three names go to SelectDSFromSP in this order, alongside the parameter array.
        Dim ComNames(2) As String
        ComNames(0) = "slijedeca_nar"
        ComNames(1) = "iznos_stola"
        ComNames(2) = "stavke"

        Dim sqlParams(4) As SqlClient.SqlParameter
        sqlParams(0) = New SqlClient.SqlParameter("@MT", SqlDbType.Int)
        sqlParams(0).Value = mt

        sqlParams(1) = New SqlClient.SqlParameter("@Kasa", SqlDbType.Int)
        sqlParams(1).Value = brkase

        sqlParams(2) = New SqlClient.SqlParameter("@Stol", SqlDbType.Int)
        sqlParams(2).Value = stol

        sqlParams(3) = New SqlClient.SqlParameter("@podstol", SqlDbType.Int)
        sqlParams(3).Value = podstol

        ' When br_narudzbe is omitted, -1 is sent as @br_narudzbe.
        sqlParams(4) = New SqlClient.SqlParameter("@br_narudzbe", SqlDbType.Int)
        sqlParams(4).Value = br_narudzbe


        Return SelectDSFromSP("_prikaz_stola", sqlParams, ComNames, Nothing, False)


    End Function

End Module
