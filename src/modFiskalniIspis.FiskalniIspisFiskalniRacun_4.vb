' Turns one stored bill into a request for the fiscal printer and writes it as a UTF-8 file in the
' printer's SALJI folder. The function reads the bill's item lines, its payment totals, the
' operator and an optional buyer from the database. It then builds one of four request shapes: a
' sale or a refund, each with or without buyer company data. Up to three trailer lines come from
' the current register's row in kase. For a reklamacija it also negates the bill's stored
' quantities and amounts in five tables, using the module-level myConnection and mTransaction.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography
Imports SmartFiskalSLO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb


Partial Module modFiskalniIspis


    ''' <summary>
    ''' Returns True when a request file was written, and also when the bill has no item lines or no
    ''' payments, in which case nothing is written. Returns False when the send-file setting is
    ''' empty or when any step throws. A refund is built when mStorno or mReklamacija is True, and
    ''' only refunds use BrRacunaBIH, as RefundReceipt.
    ''' </summary>
    Function FiskalniIspisFiskalniRacun_4(ByVal IDRacuna As Long, ByVal mStorno As Boolean, ByVal mReklamacija As Boolean, ByVal BrRacunaBIH As String) As Boolean
        Try
            Dim s As String
            Dim Grad As String
            Dim MBO As String
            Dim Adresa As String
            Dim BrRacuna As Long
            Dim mrows As DataTable
            Dim mrows2 As DataTable
            Dim mrows3 As DataTable
            Dim mrows4 As DataTable

            s = ""

            ' The FiskalnaDatSend setting becomes the last part of the output file name, so
            ' without it no file can be named and the function stops before touching the database.
            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                System.Windows.Forms.Application.DoEvents()
                FiskalniIspisFiskalniRacun_4 = False
                Exit Function
            End If

            Dim strCommand As String = GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")

            ' Paired with poruka_radim(True, ...), which runs on every later exit: the empty-bill
            ' return, the normal end and the Catch block.
            Call poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()
            Dim paymentType As String = "Gotovina"
            Dim isBuyer As Boolean = False
            Dim ImeOperatera As String = ""
            Dim DscRaich As String = ""
            Dim UIDBr As String = ""
            Dim ImeTvrtke As String = ""
            Dim CompanyHQ As String = ""
            Dim CompanyAddress As String = ""
            Dim CompanyCity As String = ""
            BrRacuna = 0
            ' Holds Tra1 to Tra3 of the register row. When no kase row matches, the elements stay
            ' Nothing, Len returns 0 for them, and no additional lines are sent.
            Dim tString(2) As Object


            ' The register is found by the MT and BrKase settings. Both default to "0" when unset,
            ' so CLng never sees an empty string.
            mrows4 = SelectResult("Select Tra1,Tra2,Tra3,Tra4,Tra5 from kase where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and BrKase=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
            If mrows4.Rows.Count > 0 Then
                tString(0) = mrows4.Rows(0)("Tra1")
                tString(1) = mrows4.Rows(0)("Tra2")
                tString(2) = mrows4.Rows(0)("Tra3")
            End If

            ' Where IDArtikla22 is nonzero, the line uses the substitute article id, quantity,
            ' price and name from the ...22 columns. Porez and Odjel still come from the article
            ' joined on RacuniS.IDArtikla. Grouping merges identical lines, so quantities 1 and 2
            ' of the same article, price and discount become one line of 3. Groups summing to 0 or
            ' less are dropped, names are cut to 20 characters, and rows are sorted by name.
            mrows = SelectResult(" Select x.BrRacuna,x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez,x.Stol,x.Odjel from " & _
                                 " (Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, case when RacuniS.IDArtikla22=0 then RacuniS.IDArtikla else RacuniS.IDArtikla22 end as IDArtikla," & _
                                 " case when RacuniS.IDArtikla22=0 then sum(RacuniS.Kolicina) else sum(RacuniS.Kolicina22) end as Kolicina,  case when RacuniS.IDArtikla22=0 then Racunis.MPC else Racunis.MPC22 end as MPC," & _
                                 "  CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust," & _
                                 "  case when RacuniS.IDArtikla22=0 then rtrim(substring(Artikli.Naziv,1,20)) else rtrim(substring(RacuniS.Naziv22,1,20)) end as Naziv," & _
                                 "  Artikli.Porez, RacuniG.Stol, Artikli.Odjel " & _
                                 " from RacuniS " & _
                                 "   inner join RacuniG on RacuniS.ID = RacuniG.ID  " & _
                                 " inner join Artikli on RacuniS.IDArtikla = Artikli.ID" & _
                                 " where RacuniS.ID = " & IDRacuna & _
                                 " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla,Racunis.MPC, " & _
                                 " RacuniS.Popust, Artikli.Naziv,  Artikli.Porez,RacuniS.IDArtikla22,Racunis.MPC22,RacuniS.Naziv22,RacuniG.Stol,Artikli.Odjel)x  " & _
                                 " where x.Kolicina>0 " & _
                                 " order by Naziv", False, Nothing)
            ' One row per payment kind (Vrsta), with the amounts of all payments of that kind
            ' summed.
            mrows2 = SelectResult(" Select VrstePlacanja.Vrsta,isnull(sum(RacuniP.Iznos),0) as Iznos from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja where RacuniP.ID = " & IDRacuna & " group by VrstePlacanja.Vrsta", False, Nothing)

            ' An empty item or payment result is reported as success, so callers cannot tell it
            ' apart from a bill that was actually sent.
            If mrows.Rows.Count = 0 Or mrows2.Rows.Count = 0 Then
                Call poruka_radim(True, "", "")
                FiskalniIspisFiskalniRacun_4 = True
                Exit Function
            End If

            ' Every row comes from the same RacuniG header, so the first row's number stands for
            ' the bill. It is used only in the file name.
            BrRacuna = mrows.Rows(0)("BrRacuna")
            mrows3 = SelectResult("select ImeOperatera from Operateri where ID = " & mrows.Rows(0)("Operater"), False, Nothing)
            If mrows3.Rows.Count > 0 Then
                ImeOperatera = Mid(PretvoriHRSlova(mrows3.Rows(0)("ImeOperatera")), 1, 21)
            End If

            ' Buyer data is used only when both the customer id and BrojR1 are nonzero. If no
            ' Adresar row is found, isBuyer stays True and the company fields are sent as empty
            ' strings.
            If mrows.Rows(0)("Kupac") <> 0 And mrows.Rows(0)("BrojR1") <> 0 Then
                isBuyer = True
                Dim mTable As DataTable
                mTable = SelectResult(" Select MB, PB, NazivTvrtke, Adresa,PTT,Grad,Drzava  from Adresar where ID=" & mrows.Rows(0)("Kupac"), False, Nothing)

                If mTable.Rows.Count > 0 Then
                    DscRaich = ""
                    ' Any PB that is not exactly 13 characters long is replaced by 13 zeros. A PB
                    ' of "12345" is sent as "0000000000000", while a 13-character PB passes
                    ' through unchanged.
                    If Not Len(mTable.Rows(0)("PB").ToString) = 13 Then
                        UIDBr = "0000000000000"
                    Else
                        UIDBr = Trim(Mid(mTable.Rows(0)("PB").ToString.PadLeft(13, "0"c), 1, 13))
                    End If
                    ' The placeholder keeps the company name from being sent empty. Company name,
                    ' country, address and city are each cut to 18 characters.
                    If Len(mTable.Rows(0)("NazivTvrtke").ToString) = 0 Then
                        ImeTvrtke = "NEMA NAZIVA TVRTKE"
                    Else
                        ImeTvrtke = Trim(Mid(mTable.Rows(0)("NazivTvrtke"), 1, 18))
                    End If

                    CompanyHQ = Trim(Mid(mTable.Rows(0)("Drzava"), 1, 18))
                    CompanyAddress = Trim(Mid(mTable.Rows(0)("Adresa").ToString, 1, 18))
                    ' With PTT "12345" and Grad "ABCDEFGHIJKLMNOP", the joined text is 22
                    ' characters and is cut to "12345 ABCDEFGHIJKL".
                    CompanyCity = Trim(Mid((mTable.Rows(0)("PTT").ToString & " " & mTable.Rows(0)("Grad").ToString), 1, 18))

                End If
            Else
                isBuyer = False
            End If


            ' All four branches map item lines the same way and differ only in the SmartPOS
            ' classes used, the header fields, whether payments are sent and the file-name marker.
            If mStorno = False And mReklamacija = False Then
                If isBuyer = True Then

                    Dim FP As New SmartPOS.Klijentski.TremolFpServer
                    FP.Command = "Receipt"
                    FP.Description = DscRaich
                    FP.CompanyID = UIDBr
                    FP.CompanyName = ImeTvrtke
                    FP.CompanyHQ = CompanyHQ
                    FP.CompanyAddress = CompanyAddress
                    FP.CompanyCity = CompanyCity
                    FP.Item = New List(Of SmartPOS.Klijentski.TremolFpServerItem)
                    FP.Payment = New List(Of SmartPOS.Klijentski.TremolFpServerPayment)
                    FP.AdditionalLine = New List(Of Klijentski.TremolFpServerAdditionalLine)

                    For i As Integer = 0 To mrows.Rows.Count - 1
                        Dim FI As New SmartPOS.Klijentski.TremolFpServerItem
                        FI.Description = mrows.Rows(i).Item("Naziv")
                        ' Quantity is sent as text with three decimals in the current culture's
                        ' format. Discount is formatted with two decimals, any comma is turned
                        ' into a dot and "%" is appended, so a discount of 5.5 under a
                        ' comma-decimal culture becomes "5.50%".
                        FI.Quantity = Format(mrows.Rows(i).Item("Kolicina"), "#,##0.000")
                        FI.Price = mrows.Rows(i).Item("MPC")
                        FI.VatInfo = mrows.Rows(i).Item("Porez")
                        FI.Department = mrows.Rows(i).Item("Odjel")
                        FI.Discount = Replace(Format(mrows.Rows(i).Item("Popust"), "#,##0.00"), ",", ".") & "%"
                        FP.Item.Add(FI)
                    Next


                    ' A buyer receipt always sends a single Virman payment. Its amount is the
                    ' sum of all payment-type rows.
                    paymentType = "Virman"

                    Dim FA As New SmartPOS.Klijentski.TremolFpServerPayment
                    FA.Type = paymentType
                    ' Compute sums Iznos over every payment row. Gotovina 30 plus Kartica 20 is
                    ' therefore sent as one Virman payment of 50.
                    FA.Amount = mrows2.Compute("Sum(Iznos)", "")
                    FP.Payment.Add(FA)

                    ' Trailer lines keep the order Tra1, Tra2, Tra3. Each is trimmed and cut to 20
                    ' characters, and empty ones are skipped.
                    For I As Integer = 0 To 2
                        If Len(tString(I)) > 0 Then
                            Dim FAL As New SmartPOS.Klijentski.TremolFpServerAdditionalLine
                            FAL.Message = Trim(Mid(tString(I), 1, 20))
                            FP.AdditionalLine.Add(FAL)
                        End If
                    Next


                    s = FP.Serialize()
                    ' The file goes to PathFiskalniPrinter (default C:\T1994) plus \SALJI\. Its
                    ' name is the bill number, an underscore, a dd-MM-yy HH-mm-ss timestamp, an
                    ' underscore and the FiskalnaDatSend value.
                    FP.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & BrRacuna & "_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & strCommand, System.Text.Encoding.UTF8)

                Else

                    Dim FP As New SmartPOS.Obicni.TremolFpServer
                    FP.Command = "Receipt"
                    FP.Item = New List(Of SmartPOS.Obicni.TremolFpServerItem)
                    FP.Payment = New List(Of SmartPOS.Obicni.TremolFpServerPayment)
                    FP.AdditionalLine = New List(Of SmartPOS.Obicni.TremolFpServerAdditionalLine)

                    For i As Integer = 0 To mrows.Rows.Count - 1
                        Dim FI As New SmartPOS.Obicni.TremolFpServerItem
                        FI.Description = mrows.Rows(i).Item("Naziv")
                        FI.Quantity = Format(mrows.Rows(i).Item("Kolicina"), "#,##0.000")
                        FI.Price = mrows.Rows(i).Item("MPC")
                        FI.VatInfo = mrows.Rows(i).Item("Porez")
                        FI.Department = mrows.Rows(i).Item("Odjel")
                        FI.Discount = Replace(Format(mrows.Rows(i).Item("Popust"), "#,##0.00"), ",", ".") & "%"
                        FP.Item.Add(FI)
                    Next

                    ' Each payment kind becomes its own payment entry: Vrsta 0 maps to Gotovina, 1
                    ' to Kartica, and any other value also to Gotovina.
                    For i As Integer = 0 To mrows2.Rows.Count - 1
                        If mrows2.Rows(i).Item("Vrsta") = 0 Then
                            paymentType = "Gotovina"
                        ElseIf mrows2.Rows(i).Item("Vrsta") = 1 Then
                            paymentType = "Kartica"
                        Else
                            paymentType = "Gotovina"
                        End If

                        Dim FA As New SmartPOS.Obicni.TremolFpServerPayment
                        FA.Type = paymentType
                        FA.Amount = mrows2.Rows(i).Item("Iznos")
                        FP.Payment.Add(FA)
                    Next


                    For I As Integer = 0 To 2
                        If Len(tString(I)) > 0 Then
                            Dim FAL As New SmartPOS.Obicni.TremolFpServerAdditionalLine
                            FAL.Message = Trim(Mid(tString(I), 1, 20))
                            FP.AdditionalLine.Add(FAL)
                        End If
                    Next


                    s = FP.Serialize()
                    FP.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & BrRacuna & "_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & strCommand, System.Text.Encoding.UTF8)

                End If
            Else
                If isBuyer = True Then

                    ' Refund requests carry no payment list. They point back to the fiscal receipt
                    ' being refunded through RefundReceipt.
                    Dim FP As New SmartPOS.ReklamiraniKlijentski.TremolFpServer
                    FP.Command = "Refund"
                    FP.Description = DscRaich
                    FP.CompanyID = UIDBr
                    FP.CompanyName = ImeTvrtke
                    FP.CompanyHQ = CompanyHQ
                    FP.CompanyAddress = CompanyAddress
                    FP.CompanyCity = CompanyCity
                    FP.RefundReceipt = BrRacunaBIH
                    FP.Item = New List(Of SmartPOS.ReklamiraniKlijentski.TremolFpServerItem)
                    FP.AdditionalLine = New List(Of SmartPOS.ReklamiraniKlijentski.TremolFpServerAdditionalLine)

                    For i As Integer = 0 To mrows.Rows.Count - 1
                        Dim FI As New SmartPOS.ReklamiraniKlijentski.TremolFpServerItem
                        FI.Description = mrows.Rows(i).Item("Naziv")
                        FI.Quantity = Format(mrows.Rows(i).Item("Kolicina"), "#,##0.000")
                        FI.Price = mrows.Rows(i).Item("MPC")
                        FI.VatInfo = mrows.Rows(i).Item("Porez")
                        FI.Department = mrows.Rows(i).Item("Odjel")
                        FI.Discount = Replace(Format(mrows.Rows(i).Item("Popust"), "#,##0.00"), ",", ".") & "%"
                        FP.Item.Add(FI)
                    Next

                    For I As Integer = 0 To 2
                        If Len(tString(I)) > 0 Then
                            Dim FAL As New SmartPOS.ReklamiraniKlijentski.TremolFpServerAdditionalLine
                            FAL.Message = Trim(Mid(tString(I), 1, 20))
                            FP.AdditionalLine.Add(FAL)
                        End If
                    Next


                    s = FP.Serialize()
                    ' The "_STORNO_" marker between the bill number and the timestamp separates
                    ' refund files from sale files, which use a plain underscore.
                    FP.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & BrRacuna & "_STORNO_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & strCommand, System.Text.Encoding.UTF8)

                Else


                    Dim FP As New SmartPOS.ReklamiraniObicni.TremolFpServer
                    FP.Command = "Refund"
                    FP.RefundReceipt = BrRacunaBIH
                    FP.Item = New List(Of SmartPOS.ReklamiraniObicni.TremolFpServerItem)
                    FP.AdditionalLine = New List(Of SmartPOS.ReklamiraniObicni.TremolFpServerAdditionalLine)

                    For i As Integer = 0 To mrows.Rows.Count - 1
                        Dim FI As New SmartPOS.ReklamiraniObicni.TremolFpServerItem
                        FI.Description = mrows.Rows(i).Item("Naziv")
                        FI.Quantity = Format(mrows.Rows(i).Item("Kolicina"), "#,##0.000")
                        FI.Price = mrows.Rows(i).Item("MPC")
                        FI.VatInfo = mrows.Rows(i).Item("Porez")
                        FI.Department = mrows.Rows(i).Item("Odjel")
                        FI.Discount = Replace(Format(mrows.Rows(i).Item("Popust"), "#,##0.00"), ",", ".") & "%"
                        FP.Item.Add(FI)
                    Next

                    For I As Integer = 0 To 2
                        If Len(tString(I)) > 0 Then
                            Dim FAL As New SmartPOS.ReklamiraniObicni.TremolFpServerAdditionalLine
                            FAL.Message = Trim(Mid(tString(I), 1, 20))
                            FP.AdditionalLine.Add(FAL)
                        End If
                    Next


                    s = FP.Serialize()
                    FP.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & BrRacuna & "_STORNO_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & strCommand, System.Text.Encoding.UTF8)

                End If


                ' Only a reklamacija negates the stored figures; a plain storno leaves the
                ' database untouched. These updates run after the file is written, so if one of
                ' them throws, the request file already exists while the function returns False.
                If mReklamacija Then
                    Dim strSQL As String = ""
                    ' The command joins mTransaction, so these updates stand or fall with that
                    ' transaction, and nothing here commits it. A CommandTimeout of 0 lets each
                    ' update run with no time limit.
                    Dim myCmd As New SqlCommand("", myConnection, mTransaction)
                    myCmd.CommandTimeout = 0

                    ' Line quantities, amounts and totals of the bill change sign. RacuniP,
                    ' RacuniPorezi, RacuniN and RacuniMenu below get the same treatment for the
                    ' same bill ID.
                    strSQL = "UPDATE RacuniS SET Kolicina=Kolicina * -1,Iznos=Iznos * -1,UkIznos=UkIznos * -1 where ID=" & IDRacuna
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "UPDATE RacuniP SET Iznos=Iznos * -1 where ID=" & IDRacuna
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "UPDATE RacuniPorezi SET Osnovica=Osnovica * -1,IznosPoreza=IznosPoreza * -1 where ID=" & IDRacuna
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "UPDATE RacuniN SET Kolicina=Kolicina * -1 where ID=" & IDRacuna
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "UPDATE RacuniMenu SET Kolicina=Kolicina * -1 where ID=" & IDRacuna
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()
                End If
            End If

            ' Blocks the calling thread for one second after the file is written and before the
            ' busy state is cleared.
            System.Threading.Thread.Sleep(1000)

            Call poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()

            FiskalniIspisFiskalniRacun_4 = True
        Catch ex As Exception

            Call poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            ' Any failure from the queries, conversions, file writing or updates ends here. The
            ' message is shown to the user and the function returns False.
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            FiskalniIspisFiskalniRacun_4 = False
        End Try
    End Function

End Module
