' Looks up a payment type's name by id in the VrstePlacanja table.
Partial Module modPOSIspisi

    Public Function naziv_placanja(ByVal ID As Integer) As String
        Dim t As DataTable = SelectResult("select naziv from VrstePlacanja where id=" & ID, False, Nothing)
        ' An id with no matching row yields "???" rather than an error.
        If t.Rows.Count = 0 Then Return "???" Else Return t.Rows(0)("Naziv")
    End Function

End Module
