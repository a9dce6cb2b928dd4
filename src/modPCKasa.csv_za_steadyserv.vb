' Exports the sales of one MT, register and Z number as a CSV file in the Temp folder. A direct
' query sums the discounted sales total, and the SteadyServ stored procedure supplies the rows.
' Each row's percentage column is computed against that sum. Any error closes the busy panel if it
' is open and shows the message.
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Imports Tring.Fiscal.Driver
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Xml.Serialization
Imports RestSharp
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Math
Partial Module modPCKasa
#Region "Steady povezivanje"
    Sub csv_za_steadyserv(ByVal mt As Integer, ByVal kasa As Integer, ByVal z As Integer)
        Dim sSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim mParam(2) As SqlClient.SqlParameter

        Dim provjeri As DataTable = Nothing
        Dim tbl As DataTable = Nothing

        Try
            provjeri = SelectResult("select sum(mprstavke.Kolicina*mprstavke.MPC * (1-mprstavke.Popust/100) * (1-mprglava.Popust /100)) Uk from mprglava inner join mprstavke on mprglava.ID=mprstavke.ID where mprglava.MT=" & mt & " and mprglava.Kasa=" & kasa & " and mprglava.Z=" & z, False, Nothing)

            mParam(0) = New SqlClient.SqlParameter("@MT", SqlDbType.Int)
            mParam(0).Value = mt

            mParam(1) = New SqlClient.SqlParameter("@kasa", SqlDbType.Int)
            mParam(1).Value = kasa

            mParam(2) = New SqlClient.SqlParameter("@z", SqlDbType.Int)
            mParam(2).Value = z

            tbl = SelectFromSP("SteadyServ", mParam, Nothing, False)

            ' Opens in append mode, so each call adds another header line and its rows after any
            ' earlier content.
            Using sw As IO.StreamWriter = New IO.StreamWriter(Environment.GetEnvironmentVariable("Temp") & "\steadyserv.txt", True)
                sw.WriteLine("Sales Date,Product Category,Product ID,Name,Description,Qty,Price Per Item,Total Price,COGS,Profit,% Total Sales")

                For x = 0 To tbl.Rows.Count - 1
                    ' Dots in the date become slashes, commas in names become dots, and decimal
                    ' commas become dots so no field splits the CSV. COGS and Profit are always
                    ' written as 0. A total of 17.10 against an Uk of 171 gives 10.00%.
                    sw.WriteLine(Replace(Format(tbl.Rows(x)("Datum"), "M/d/y"), ".", "/") & "," & Replace(tbl.Rows(x)("Naziv"), ",", ".") & "," & tbl.Rows(x)("IDArtikla") & "," & Replace(tbl.Rows(x)("NazivArtikla"), ",", ".") & "," & tbl.Rows(x)("NazivJMJ") & "," & Replace(Format(tbl.Rows(x)("kol"), "0.00"), ",", ".") & "," & Replace(Format(tbl.Rows(x)("mpc"), "0.00"), ",", ".") & "," & Replace(Format(tbl.Rows(x)("total"), "0.00"), ",", ".") & "," & "0,0," & Replace(Format(tbl.Rows(x)("total") / provjeri.Rows(0)("Uk") * 100, "0.00"), ",", ".") & "%")
                Next
                sw.Close()
            End Using

        Catch ex As Exception
            If Application.OpenForms().OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region
End Module
