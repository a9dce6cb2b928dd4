' Bills orders that arrived from an external ordering service and reports sold menu lines back to
' a web service as JSON. Naplati_Lunch_Narudzbe reads service rows with Racun_ID = 0, marks each
' matching order's lines for billing and passes them to mod_naplata.naplati_sve. Once
' Lunch_Zapisi_Racun_ID writes a receipt ID onto a service row, that row no longer matches the
' billing query. Lunch_Posalji_Podatke_O_Prodanom_Menu fills an SOOrderDTO from receipt lines and
' posts it through Posalji_na_EnterWell_servis unless the receipt's operator has oib_ctrl = 0.
Imports System.Net
Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Web
Imports System.Runtime.Serialization.Json
Imports System
Imports System.Reflection

Module modLunch

    ''' <summary>
    ''' Module-wide re-entry guard for the billing pass. It is cleared after the Try block, and the
    ''' Catch swallows errors, so a failed pass does not leave it stuck at True.
    ''' </summary>
    Dim Naplati_Lunch_Narudzbe_Radim As Boolean = False
    Public Sub Naplati_Lunch_Narudzbe(Optional Use_New_Connection As Boolean = False)

        If Naplati_Lunch_Narudzbe_Radim = True Then
            Exit Sub
        End If

        Naplati_Lunch_Narudzbe_Radim = True

        Try

            ' Only service orders without a receipt are picked up. A row that is not billed here
            ' stays at 0 and is retried on the next call.
            Dim tablica_za_naplatu = SelectResult("Select * FROM Narudzbe_iz_servisa WHERE Racun_ID = 0 ", Use_New_Connection, Nothing)
            If Not IsNothing(tablica_za_naplatu) AndAlso tablica_za_naplatu.Rows.Count > 0 Then

                Dim eWell_idPonude As Long
                For i = 0 To tablica_za_naplatu.Rows.Count - 1

                    eWell_idPonude = Convert.ToInt64(tablica_za_naplatu.Rows(i)("BrojNarudzbe"))

                    'iz tablice narudzbi treba iscitati sifre artikala i popuniti kolekciju
                    Dim tablica_narudzbi = SelectResult("Select * FROM Narudzbe WHERE BrojNarudzbe = " & eWell_idPonude, Use_New_Connection, Nothing)
                    ' If the order has no lines, the service row is left untouched and keeps
                    ' Racun_ID = 0.
                    If tablica_narudzbi.Rows.Count > 0 Then
                        ' The order's lines are marked to bill (za_naplatu), as the till does before naplati_sve.
                        Dim oznaci As New SqlClient.SqlCommand("Update Narudzbe set za_naplatu=kolicina where BrojNarudzbe=@BrojNarudzbe", myConnection)
                        oznaci.Parameters.AddWithValue("@BrojNarudzbe", eWell_idPonude)
                        oznaci.ExecuteNonQuery()
                        ' The payment type, customer and discount come from the service row.
                        ' Table, MT, till and operator come from the first order line.
                        mod_naplata.naplati_sve(Convert.ToInt32(tablica_za_naplatu(i)("IDPlacanja")), Convert.ToInt32(tablica_narudzbi(0)("Stol")), "", False, False, Nothing, "", -1, Convert.ToInt32(tablica_narudzbi(0)("MT")), Convert.ToInt32(tablica_narudzbi(0)("Kasa")), Convert.ToInt32(tablica_narudzbi(0)("Operater")), "", "1", Convert.ToInt32(tablica_narudzbi(0)("BrojNarudzbe")), Convert.ToInt32(tablica_za_naplatu(i)("Kupac_ID")), Use_New_Connection, Convert.ToDecimal(tablica_za_naplatu(i)("Popust")), False, False)


                    End If

                Next


            End If
        Catch ex As Exception
        End Try

        Naplati_Lunch_Narudzbe_Radim = False

    End Sub

    Public Sub Lunch_Posalji_Podatke_O_Prodanom_Menu(IDRacuna As Long, Optional Use_New_Connection As Boolean = False)

        ' RacuniS lines of Vrsta 4 are selected by the receipt ID. An empty result ends the method
        ' before any request is built.
        Dim racun_prod_menu = SelectResult("Select * FROM RacuniS WHERE ID = " & IDRacuna & " AND Vrsta = 4", Use_New_Connection, Nothing)
        If IsNothing(racun_prod_menu) OrElse racun_prod_menu.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim ne_saljem_na_smart_office As Boolean = False

        Dim oper_da_li_saljem = SelectResult("Select * FROM Operateri WHERE ID = (SELECT Operater FROM RacuniG WHERE ID = " & Convert.ToInt64(racun_prod_menu.Rows(0)("ID")) & ")", Use_New_Connection, Nothing)
        ' When no operator is found, the flag stays False and the data is still sent.
        If IsNothing(oper_da_li_saljem) OrElse oper_da_li_saljem.Rows.Count = 0 Then

        Else
            ' oib_ctrl = 0 on the receipt's operator suppresses sending, although the JSON is
            ' still built.
            If Convert.ToInt16(oper_da_li_saljem.Rows(0)("oib_ctrl")) = 0 Then
                ne_saljem_na_smart_office = True
            End If
        End If

        Dim SOOrder As New SOOrderDTO()

        For i = 0 To racun_prod_menu.Rows.Count - 1

            ' One item per selected line, holding the article ID and the quantity truncated to
            ' Int32.
            SOOrder.OrderItems.Add(New SOOrderItem() With {.SmartOfficeId = Convert.ToInt32(racun_prod_menu.Rows(i)("IDArtikla")), .Amount = Convert.ToInt32(racun_prod_menu.Rows(i)("Kolicina"))})

        Next

        Dim jsonString As String = New JavaScriptSerializer().Serialize(SOOrder)

        If ne_saljem_na_smart_office = False Then
            ' The target URL is read from option 1/239, and the method is always POST.
            Posalji_na_EnterWell_servis(read_opt(1, 239, False), "POST", jsonString)
        End If


    End Sub
    ''' <summary>
    ''' Sends zahtjev to ruta. Any failure is shown in a message box instead of being thrown. The
    ''' response body is read but not used.
    ''' </summary>
    Private Sub Posalji_na_EnterWell_servis(ruta As String, metoda As String, zahtjev As String)

        Dim request As HttpWebRequest = CType(WebRequest.Create(ruta), HttpWebRequest)

        request.ContentType = "application/json; charset=utf-8"
        request.Method = metoda
        ' Timeout in milliseconds, so 30000 gives 30 seconds.
        request.Timeout = 30000
        If Not String.IsNullOrWhiteSpace(zahtjev) Then
            Try
                Using requestStream As New StreamWriter(request.GetRequestStream())
                    ' CR/LF pairs are removed before writing. JavaScriptSerializer output normally
                    ' has none.
                    zahtjev = zahtjev.Replace(vbCrLf, "")
                    requestStream.Write(zahtjev)
                    requestStream.Flush()
                    requestStream.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If


        Try
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Using sr As New StreamReader(response.GetResponseStream())
                Dim Odgovor As String = sr.ReadToEnd()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    Public Sub Lunch_Zapisi_Racun_ID(BrojNarudzbe As Integer, IDRacuna As Long, myIDOrg As Long)
        Dim cmd As New SqlClient.SqlCommand("", myConnection)

        ' Only the newest row (MAX(ID)) for the order number gets the receipt IDs. If no row
        ' matches, nothing changes.
        Dim sSQL = "if exists(select * from Narudzbe_iz_servisa WHERE BrojNarudzbe = @BrojNarudzbe) UPDATE Narudzbe_iz_servisa SET Racun_ID = @IDRacuna, Racun_IDOrg = @myIDOrg WHERE ID = (SELECT MAX(ID) FROM Narudzbe_iz_servisa WHERE BrojNarudzbe = @BrojNarudzbe )"
        cmd.CommandText = sSQL
        cmd.Parameters.AddWithValue("@BrojNarudzbe", BrojNarudzbe)
        cmd.Parameters.AddWithValue("@IDRacuna", IDRacuna)
        cmd.Parameters.AddWithValue("@myIDOrg", myIDOrg)
        cmd.ExecuteNonQuery()

    End Sub

End Module

''' <summary>
''' Root object for JavaScriptSerializer. The public OrderItems field becomes a JSON array, and the
''' constructor creates the list so Add never meets Nothing.
''' </summary>
Public Class SOOrderDTO
    Public OrderItems As List(Of SOOrderItem)

    Public Sub New()
        OrderItems = New List(Of SOOrderItem)()
    End Sub
End Class
''' <summary>
''' One sent line. The serializer writes both public properties, which are backed by the private
''' fields below.
''' </summary>
Public Class SOOrderItem

    Public Property SmartOfficeId As Long
        Set(value As Long)
            m_SmartOfficeId = value
        End Set
        Get
            Return m_SmartOfficeId
        End Get
    End Property
    Public Property Amount As Integer
        Set(value As Integer)
            m_Amount = value
        End Set
        Get
            Return m_Amount
        End Get
    End Property


    Private m_SmartOfficeId As Long

    Private m_Amount As Integer

End Class
