' Sends card payments and reversals through MolDLL_class, reports receipt numbers back to the
' service, and keeps a database list of receipt numbers that could not be delivered so they can be
' resent later. Napuni_Artikle_Za_MOL queries the grouped order lines whose column aliases
' Plati_MOL_Karticom reads when it builds the transaction items and totals. Each service call
' creates a fresh MolDLL_class, points it at the endpoint from the registry setting, fills a
' request object and inspects the response. The SQL write helpers attach to the shared
' myConnection and mTransaction, so their changes commit or roll back with whatever transaction
' the caller has open.
Imports MolDLL.WebReference
Imports MolDLL
Imports System.Data
Imports System.Data.SqlClient
Module mod_MOLcard
    ''' <summary>
    ''' Neither this field nor MOL_IDOrg is assigned or read anywhere in this module.
    ''' </summary>
    Public MOL_BrRN As Integer = 0
    Public MOL_IDOrg As Long = 0
    ''' <summary>
    ''' Set by Plati_MOL_Karticom to the sale total before the service is called, so it keeps that
    ''' amount even when the payment then fails.
    ''' </summary>
    Public MOL_Iznos_transakcije As Double = 0

    ''' <summary>
    ''' Returns True only when the service call succeeds, transactionResponseResult is 0 and
    ''' authorStatus is 0. Only then is MOL_Odgovor assigned; on every False path it keeps whatever
    ''' the caller passed in.
    ''' </summary>
    Public Function Plati_MOL_Karticom(ByVal tablica As System.Data.DataTable, ByRef MOL_Odgovor As TransactionResponse) As Boolean
        ' A missing or empty table returns False before any service object is created.
        If IsNothing(tablica) Then Return False
        If tablica.Rows.Count = 0 Then Return False

        Dim Mol_Dll As MolDLL.MolDLL_class = New MolDLL.MolDLL_class
        ' The endpoint comes from the registry value MolService under this program's Param
        ' section, falling back to the library's def_end_point.
        Mol_Dll.InicijalizirajServis(GetSetting(myEXEname, "Param", "MolService", Mol_Dll.def_end_point))


        ' The register id comes from the BrKase setting and defaults to "1".
        Mol_Dll.transaction_request.ecrId = GetSetting(myEXEname, "Param", "BrKase", "1")
        'Kod uplate bezgotovinskim placanjem (kartica) - unos iste UVIJEK 0 (nula)
        Mol_Dll.transaction_request.transactionNumber = 0
        'Broj artikala na racunu koji treba bitu između 1-99
        Mol_Dll.transaction_request.transactionItemsCount = tablica.Rows.Count
        Dim NoviArtikl As TransactionItem

        Dim Prodajni_Iznos As Double = 0
        Dim Ukupni_Porez As Double = 0
        Dim Ukupni_Popust As Double = 0

        ' The array is handed to the request before it is filled; the loop then writes into that
        ' same array through transactionItems(ik).
        Dim StavkeTransakcije(tablica.Rows.Count - 1) As TransactionItem

        Mol_Dll.transaction_request.transactionItems = StavkeTransakcije

        For ik = 0 To tablica.Rows.Count - 1
            NoviArtikl = New TransactionItem
            ' The column names must match the aliases produced by Napuni_Artikle_Za_MOL; a missing
            ' column throws here.
            NoviArtikl.articleId = tablica.Rows(ik)("IDArtikla")
            NoviArtikl.articleName = tablica.Rows(ik)("Naziv")
            NoviArtikl.articleUnitOfMeasurement = tablica.Rows(ik)("NazivJMJ")
            NoviArtikl.articleMolProductCode = "51"
            NoviArtikl.articleGroupCode = tablica.Rows(ik)("IDOdjelVanjski")
            NoviArtikl.articlePrice = tablica.Rows(ik)("Cijena")
            NoviArtikl.articleQuantity = tablica.Rows(ik)("Kolicina")
            NoviArtikl.articleReturnFeeValue = tablica.Rows(ik)("PovratnaNaknada")
            NoviArtikl.articleDiscountValue = tablica.Rows(ik)("Popust")
            NoviArtikl.articleTax = tablica.Rows(ik)("PoreznaStopa")
            NoviArtikl.articleTaxValue = tablica.Rows(ik)("IznosPoreza")
            ' This is the line value, price times quantity.
            NoviArtikl.articleValue = tablica.Rows(ik)("Cijena") * tablica.Rows(ik)("Kolicina")

            Mol_Dll.transaction_request.transactionItems(ik) = NoviArtikl
            ' Tax and discount are treated as per-unit values and multiplied by quantity. Example:
            ' price 10, quantity 3, tax value 2.5 gives an amount of 30 and tax of 7.5.
            Prodajni_Iznos = Prodajni_Iznos + (NoviArtikl.articlePrice * NoviArtikl.articleQuantity)
            Ukupni_Porez = Ukupni_Porez + (NoviArtikl.articleTaxValue * NoviArtikl.articleQuantity)
            Ukupni_Popust = Ukupni_Popust + (NoviArtikl.articleDiscountValue * NoviArtikl.articleQuantity)

        Next

        ' Amount and payment value are both the gross price-times-quantity sum; the discount total
        ' is sent separately and is not subtracted.
        Mol_Dll.transaction_request.transactionAmount = Prodajni_Iznos
        Mol_Dll.transaction_request.transactionPaymentValue = Prodajni_Iznos
        Mol_Dll.transaction_request.transactionTaxValue = Ukupni_Porez
        Mol_Dll.transaction_request.transactionDiscountValue = Ukupni_Popust
        MOL_Iznos_transakcije = Prodajni_Iznos
        ' poruka_radim is called with False and a message before the blocking service call, and
        ' with True and empty strings afterwards on both outcomes.
        frmRadim.TopMost = False
        poruka_radim(False, "Autorizacija MOL kartice u tijeku...", "")

        ' False here means the call itself failed, not that the card was declined.
        If Mol_Dll.Transaction = False Then
            MessageBox.Show("Servis za MOL karticu nije dostupan")
            poruka_radim(True, "", "")
            Return False
        End If

        poruka_radim(True, "", "")

        ' A nonzero result shows the generic retry message. A zero result with a nonzero
        ' authorStatus is a decline: status -33 shows authorMessage, otherwise the first non-empty
        ' of the four card messages is shown. If all of them are empty, nothing is shown, but the
        ' function still returns False.
        If Mol_Dll.transaction_response.transactionResponseResult = 0 Then
            If Mol_Dll.transaction_response.AuthorizationDocInfo.authorStatus <> 0 Then
                If Mol_Dll.transaction_response.AuthorizationDocInfo.authorStatus = -33 Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.authorMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadStatusMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadStatusMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorStatusMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorStatusMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadErrorMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadErrorMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorErrorMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorErrorMessage)
                End If
                Return False

            End If
            MOL_Odgovor = Mol_Dll.transaction_response

        Else
            MessageBox.Show("Transakcija nije uspijela. Možete probati ponovno !")
            Return False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Reverses an earlier payment, identified by its transaction id, the original register id and
    ''' the original receipt number. The result is read from transaction_response and evaluated
    ''' exactly as in Plati_MOL_Karticom.
    ''' </summary>
    Public Function Storniraj_MOL_Karticom(ByVal Org_Br_RN As Integer, ByVal Org_Br_Kase As Integer, ByVal Org_Br_Transakcije As Integer, ByRef MOL_Odgovor As TransactionResponse) As Boolean
        Dim Mol_Dll As MolDLL.MolDLL_class = New MolDLL.MolDLL_class
        Mol_Dll.InicijalizirajServis(GetSetting(myEXEname, "Param", "MolService", Mol_Dll.def_end_point))


        Mol_Dll.transaction_reversal_request.ecrId = GetSetting(myEXEname, "Param", "BrKase", "1")
        Mol_Dll.transaction_reversal_request.transactionNumber = 0
        Mol_Dll.transaction_reversal_request.transactionId = Org_Br_Transakcije
        Mol_Dll.transaction_reversal_request.reversalEcrId = Org_Br_Kase
        Mol_Dll.transaction_reversal_request.reversalTransactionNumber = Org_Br_RN

        frmRadim.TopMost = False

        poruka_radim(False, "Storno Računa u tijeku...", "")

        If Mol_Dll.TransactionReversal = False Then
            MessageBox.Show("Servis za MOL karticu nije dostupan")
            poruka_radim(True, "", "")
            Return False
        End If

        poruka_radim(True, "", "")

        If Mol_Dll.transaction_response.transactionResponseResult = 0 Then
            If Mol_Dll.transaction_response.AuthorizationDocInfo.authorStatus <> 0 Then
                If Mol_Dll.transaction_response.AuthorizationDocInfo.authorStatus = -33 Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.authorMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadStatusMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadStatusMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorStatusMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorStatusMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadErrorMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardReadErrorMessage)
                ElseIf Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorErrorMessage <> "" Then
                    MessageBox.Show(Mol_Dll.transaction_response.AuthorizationDocInfo.cardAuthorErrorMessage)
                End If
                Return False

            End If
            MOL_Odgovor = Mol_Dll.transaction_response
        Else
            MessageBox.Show("Transakcija nije uspijela. Možete probati ponovno !")
            Return False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Returns True only when the call succeeds and setReceiptNumberResponseResult is 0. A failed
    ''' call shows a message; a nonzero result returns False without one.
    ''' </summary>
    Public Function Posalji_Br_RN_u_MOL_servis(ByVal Br_Transakcije As Integer, ByVal Br_Racuna As Integer) As Boolean
        Dim Mol_Dll As MolDLL.MolDLL_class = New MolDLL.MolDLL_class
        Mol_Dll.InicijalizirajServis(GetSetting(myEXEname, "Param", "MolService", Mol_Dll.def_end_point))

        Mol_Dll.receipt_number_request.ecrId = GetSetting(myEXEname, "Param", "BrKase", "1")
        Mol_Dll.receipt_number_request.transactionId = Br_Transakcije
        Mol_Dll.receipt_number_request.receiptNumber = Br_Racuna

        If Mol_Dll.SetReceiptNumber = False Then
            MessageBox.Show("Servis za MOL karticu nije dostupan")
            Return False
        End If

        If Mol_Dll.receipt_number_response.setReceiptNumberResponseResult <> 0 Then
            Return False
        Else
            Return True
        End If


    End Function
    ''' <summary>
    ''' True only when the payment type row has Vrsta 1 and NazivEFT equals "MOL", ignoring case. An
    ''' unknown ID shows a warning and returns False.
    ''' </summary>
    Public Function MOL_Kartica(ByVal IDPlacanja As Integer) As Boolean
        Dim tablica As DataTable = SelectResult("Select Vrsta, NazivEFT from VrstePlacanja where ID=" & IDPlacanja, False, Nothing)
        If tablica.Rows.Count = 0 Then
            moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If
        If tablica.Rows(0)("Vrsta") = 1 And tablica.Rows(0)("NazivEFT").ToString.ToUpper = "MOL" Then
            Return True
        End If

        Return False
    End Function
    Public Function Napuni_Artikle_Za_MOL(ByVal Br_Stola As Integer) As DataTable
        ' Rows are grouped per article, price, packaging, discount, department and tax rates, so
        ' the same article at two prices stays on two rows. IznosPoreza is per unit: price 20 with
        ' rates 25 and 3 gives 20/100*28 = 5.6. PovratnaNaknada is the summed quantity times
        ' Ambalaza.
        Return SelectResult("Select Narudzbe.IDArtikla AS IDArtikla, Narudzbe.Naziv AS Naziv,JMJ.NazivJMJ as NazivJMJ , Narudzbe.Cijena AS Cijena , sum(Narudzbe.Kolicina) as Kolicina, (sum(Narudzbe.Kolicina) * CONVERT(NUMERIC(18,3),Narudzbe.Ambalaza) ) AS PovratnaNaknada ,CONVERT(DECIMAL(18,2),Narudzbe.Popust) As Popust , Artikli.IDOdjelVanjski as IDOdjelVanjski, (PoreziPDV.Stopa + MTPP.Stopa) AS PoreznaStopa , ((Narudzbe.Cijena/100)*(PoreziPDV.Stopa + MTPP.Stopa)) AS IznosPoreza  from Narudzbe JOIN Artikli on Artikli.ID = Narudzbe.IDArtikla JOIN JMJ on JMJ.IDJMJ = Artikli.JMJ JOIN MTPP on MTPP.PPID = Artikli.PP Join PoreziPDV ON PoreziPDV.ID = Artikli.Porez  where Narudzbe.MT = " & myMT & " and Narudzbe.Kasa=" & myKasa & " and Narudzbe.Stol = " & Br_Stola & " and MTPP.MT = " & myMT & " group by Narudzbe.Naziv,Narudzbe.IDArtikla,JMJ.NazivJMJ,Narudzbe.Cijena,Narudzbe.Ambalaza,Narudzbe.Popust,Artikli.IDOdjelVanjski,PoreziPDV.Stopa,MTPP.Stopa", False, Nothing)
    End Function
    ''' <summary>
    ''' Runs inside the current mTransaction. An error is shown to the operator with the numbers
    ''' that were not stored; the caller goes on.
    ''' </summary>
    Public Sub Spremi_Neuspjesno_Poslan_MOL_Br_RN(ByVal MOL_broj_transakcije As Integer, ByVal MOL_BrRN As Integer)
        Dim SqlUpit As String = ""
        ' CommandTimeout 0 lets the statement wait without a time limit.
        Dim myCommand As New SqlCommand
        myCommand.Connection = myConnection
        myCommand.Transaction = mTransaction
        myCommand.CommandTimeout = 0
        Try
            ' Each row pairs a transaction number with its receipt number;
            ' Posalji_Sve_Neposlane_MOL_Br_RN reads these rows back and resends them.
            SqlUpit = "INSERT INTO MolNeuspjesnoPoslaniBrRN (BrojTransakcije,BrojRN) VALUES (" & MOL_broj_transakcije & ", " & MOL_BrRN & ")"
            myCommand.CommandText = SqlUpit
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            moj_msgbox("MOL transakcija " & MOL_broj_transakcije & ", račun " & MOL_BrRN & vbLf & ex.Message, "MOL", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every stored row for that transaction number. Exceptions are swallowed, so a failed
    ''' delete leaves the row to be sent again on the next pass.
    ''' </summary>
    Public Sub Izbrisi_Neuspjesno_Poslan_MOL_Br_RN(ByVal Br_Transakcije As Integer)
        Dim SqlUpit As String = ""
        Dim myCommand As New SqlCommand
        myCommand.Connection = myConnection
        myCommand.Transaction = mTransaction
        myCommand.CommandTimeout = 0
        Try
            SqlUpit = "DELETE FROM MolNeuspjesnoPoslaniBrRN WHERE BrojTransakcije = " & Br_Transakcije
            myCommand.CommandText = SqlUpit
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resends each stored pair and deletes a row only after a successful send; failed rows stay in
    ''' the table. While the service is down, Posalji_Br_RN_u_MOL_servis shows its message once for
    ''' every row.
    ''' </summary>
    Public Sub Posalji_Sve_Neposlane_MOL_Br_RN()
        Dim tablica As DataTable = SelectResult("SELECT * FROM  MolNeuspjesnoPoslaniBrRN", False, Nothing)
        If IsNothing(tablica) Then Exit Sub

        For i = 0 To tablica.Rows.Count - 1
            If Posalji_Br_RN_u_MOL_servis(Convert.ToInt32(tablica.Rows(i)("BrojTransakcije")), Convert.ToInt32(tablica.Rows(i)("BrojRN"))) Then
                Izbrisi_Neuspjesno_Poslan_MOL_Br_RN(Convert.ToInt32(tablica.Rows(i)("BrojTransakcije")))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs inside the current mTransaction. An error is shown to the operator; the caller goes on.
    ''' </summary>
    Public Sub Zapisi_Br_Transakcije_u_RacuniG(ByVal Br_Transakcije As Integer, ByVal IDOrg As Long)
        Dim x As String = ""
        Dim myCommand As New SqlCommand
        myCommand.Connection = myConnection
        myCommand.Transaction = mTransaction
        myCommand.CommandTimeout = 0
        Try
            ' Writes the transaction number onto every RacuniG row with this IDOrg.
            x = "UPDATE RacuniG set MOL_BrojTransakcije = " & Br_Transakcije & " WHERE IDOrg = " & IDOrg
            myCommand.CommandText = x
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            moj_msgbox("MOL transakcija " & Br_Transakcije & vbLf & ex.Message, "MOL", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
