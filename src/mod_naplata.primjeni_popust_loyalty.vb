' Applies up to three percentage discounts (prepaid, loyalty, special) to one table's order lines,
' records each nonzero one separately, then hands the discounted table total back through
' mUkupniIznos. Every statement runs on the shared connection and transaction, so these writes
' commit or roll back with the caller's work.
Imports System.Drawing.Printing
Imports SmartPOS.FiskalizacijaLib
Imports System.ServiceModel
Imports SmartPOS.RacunService

Partial Module mod_naplata
    Private Sub primjeni_popust_loyalty(mLoyalityPopust As Decimal, ByVal mPrepaidPopust As Decimal, ByVal mSpecialPopust As Decimal, mt As Integer, kasa As Integer, stol As Integer, ByRef mUkupniIznos As Decimal)
        Try
            Dim sSQL As String = ""
            Dim sqlCom As New SqlClient.SqlCommand("", myConnection, mTransaction)
            Dim iznos As Decimal = 0D
            ' Discounts compound rather than add: 10 prepaid and 20 loyalty give 1 - 0.9*0.8 =
            ' 0.28, stored as 28. Replace turns a comma decimal separator into a dot so SQL can
            ' parse the number. Only lines with VrstaCijene 1 to 5, ID_HH=0 and ZendalioCombo=0
            ' are changed.
            sSQL = "UPDATE Narudzbe SET Popust=" & Replace((1 - ((100 - mPrepaidPopust) / 100) * ((100 - mLoyalityPopust) / 100) * ((100 - mSpecialPopust) / 100)) * 100, ",", ".") & " Where Narudzbe.MT=" & mt & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
            sqlCom.CommandText = sSQL
            sqlCom.ExecuteNonQuery()

            ' Clearing the old discount records for the same lines first means running this again
            ' does not duplicate them.
            sSQL = " delete from narudzbe_popusti where id in (select id from narudzbe  Where Narudzbe.MT=" & mt & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0) "

            sqlCom.CommandText = sSQL
            sqlCom.ExecuteNonQuery()

            'prepaid card

            If mPrepaidPopust <> 0 Then
                ' Type code 1 marks prepaid, and 2 and 3 below mark loyalty and special; a zero
                ' discount writes no record.
                sqlCom.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,1," & Replace(mPrepaidPopust, ",", ".") & " from narudzbe  Where Narudzbe.MT=" & mt & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                sqlCom.ExecuteNonQuery()

            End If

            If mLoyalityPopust <> 0 Then
                sqlCom.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,2," & Replace(mLoyalityPopust, ",", ".") & " from narudzbe  Where Narudzbe.MT=" & mt & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                sqlCom.ExecuteNonQuery()

            End If

            If mSpecialPopust <> 0 Then

                sqlCom.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,3," & Replace(mSpecialPopust, ",", ".") & " from narudzbe  Where Narudzbe.MT=" & mt & " and Narudzbe.Kasa=" & kasa & " and Narudzbe.Stol = " & stol & " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                sqlCom.ExecuteNonQuery()

            End If

            Dim rs As DataTable = Nothing

            ' This total covers every line of the table, not only the discounted ones, and gives 0
            ' when the table is empty. The caller's total becomes this discounted total, each line
            ' and its discount rounded to 2 decimals as the card is charged.
            rs = SelectResult("Select isnull(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),0) as Izn from Narudzbe where MT=" & mt & " and Kasa=" & kasa & " and Stol=" & stol, False, Nothing)
            ' An aggregate query without GROUP BY always returns exactly one row, so row 0 is
            ' always there.
            mUkupniIznos = CDec(rs.Rows(0)("Izn"))


        Catch ex As Exception
            ' The exception reaches the caller unchanged, and nothing here rolls back the
            ' transaction.
            Throw
        End Try

    End Sub

End Module
