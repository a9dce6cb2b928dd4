' Prints one order's items on the shared prnNar printer object as a notice for each kitchen
' printer linked to printer mPrinter. Each pass queries Narudzbe for one linked printer, prints a
' header with that printer's configured name, then prints quantity and name per item, split into
' Tanjur sections when the order has more than one.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Module modNarudzbe


    Public Sub PratiPrinter(ByVal MT, ByVal Kasa, ByVal Stol, ByVal BrojNarudzbe, ByVal mPrinter, ByVal Tanjur)
        ' If printer mPrinter has no linked printers configured, nothing is printed.
        If GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & mPrinter.ToString, "") = "" Then Exit Sub

        Dim rst, rst2 As DataTable
        Dim tnj, brTnj As Integer

        tnj = 0

        brTnj = 0

        ' For example, a setting of "2,3" gives two passes: one for printer 2, then one for
        ' printer 3.
        Dim Mprinters = Split(GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & mPrinter.ToString, ""), ",")
        Dim j As Integer

        prnNar.CurrentX = 0
        prnNar.FontBold = False

        For j = 0 To UBound(Mprinters)

            ' Counts the distinct Tanjur values over every item with a nonzero Printer, not just
            ' this pass's printer, so the sections appear on every notice as soon as the whole
            ' order has two or more.
            rst = modPCKasa.SelectResult("Select Tanjur from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <> 0 group by tanjur", False, Nothing)
            brTnj = rst.Rows.Count


            rst2 = modPCKasa.SelectResult("Select * from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer = " & Mprinters(j) & " order by Tanjur,BrStavke", False, Nothing)

            If rst2.Rows.Count > 0 Then

                prnNar.Font = New Font("Arial narrow", 8, FontStyle.Italic)
                'Uveličana teksta
                prnNar.FontBold = True
                prnNar.CurrentY = prnNar.CurrentY + 500
                prnNar.Print(My.Resources.NARUDŽBE_ZA & GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & Mprinters(j).ToString, ""))
                If brTnj > 1 Then
                    prnNar.Print("------------------------------")
                    prnNar.Print(My.Resources.SLIJED1 & rst2.Rows(0).Item("Tanjur"))
                    ' Recording the first row's Tanjur stops the loop below from printing that
                    ' heading again.
                    tnj = rst2.Rows(0).Item("Tanjur")
                    prnNar.Print("------------------------------")
                End If
                Dim i As Integer


                For i = 0 To rst2.Rows.Count - 1

                    If tnj <> rst2.Rows(i).Item("Tanjur") Then
                        If brTnj > 1 Then
                            prnNar.Print("------------------------------")
                            prnNar.Print(My.Resources.SLIJED1 & rst2.Rows(i).Item("Tanjur"))
                            tnj = rst2.Rows(i).Item("Tanjur")
                            prnNar.Print("------------------------------")
                        End If
                    End If
                    prnNar.Write(modPCKasa.IspisKolicineDecimale(rst2.Rows(i).Item("Kolicina")))
                    ' The quantity stays at the left margin and the name starts at X 700.
                    prnNar.CurrentX = 700
                    prnNar.Print(rst2.Rows(i).Item("Naziv"))

                Next i

            End If
        Next j


    End Sub

End Module
