' Turns a list of ordered lines into "table opened" slips for up to five printers.
' PripremaOtvaranjeStola takes rows carrying ID and Kolicina and looks each ID up in
' OtvaranjeStolaS, which gives a description and a five-slot printer list. It copies the matches
' into a working table, then fans every row out to the buckets Tabela to Tabela5 that its printer
' list names. IspisOtvaranjaStola is then called once for each non-empty bucket whose printer
' object (p1 to p5) is set, and it writes the header, waiter, time and one line per item. All
' bucketing finishes before any printing starts.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Module modNarudzbe

    ''' <summary>
    ''' Table must have ID and Kolicina columns. Stol is only handed on to the printing routine,
    ''' which turns it into the heading. The method exits quietly when nothing matches and shows a
    ''' message box instead of throwing on any error.
    ''' </summary>
    Public Sub PripremaOtvaranjeStola(ByVal Table As DataTable, ByVal Stol As String)
        ' Without this guard the ID list below would be empty and the IN clause would have nothing
        ' in it.
        If Table.Rows.Count = 0 Then Exit Sub
        Dim strID As String = ""
        Dim strIDFinal As String = ""
        ' Each ID gets a leading comma, so IDs 5, 7 and 9 give ",5,7,9"; duplicates are kept as
        ' given.
        For i As Integer = 0 To Table.Rows.Count - 1
            strID = strID & "," & Table.Rows(i).Item("ID")
        Next
        ' Mid from position 2 drops the leading comma, turning ",5,7,9" into "5,7,9" for the IN
        ' list.
        strIDFinal = Mid(strID, 2)
        Dim rsOtvStola As DataTable = Nothing
        Try
            ' The UNION ALL joins two branches. Vrsta 1 rows take their description from
            ' PredefPoruke.Poruka and Vrsta 2 rows from Artikli.Naziv, both returned as Opis. Rows
            ' with any other Vrsta, or with no matching join row, are not returned. Sorting by
            ' Vrsta descending puts Vrsta 2 rows first in the result.
            rsOtvStola = SelectResult(" Select OtvaranjeStolaS.ID,OtvaranjeStolaS.IDArtikla,OtvaranjeStolaS.Vrsta,OtvaranjeStolaS.Printer,PredefPoruke.Poruka as Opis from OtvaranjeStolaS inner join PredefPoruke on OtvaranjeStolaS.IDArtikla = PredefPoruke.ID where OtvaranjeStolaS.ID in ( " & strIDFinal & " ) and OtvaranjeStolaS.Vrsta=1 union all " & _
                                      "Select OtvaranjeStolaS.ID,OtvaranjeStolaS.IDArtikla,OtvaranjeStolaS.Vrsta,OtvaranjeStolaS.Printer,Artikli.Naziv as Opis from OtvaranjeStolaS inner join Artikli on OtvaranjeStolaS.IDArtikla = Artikli.ID where OtvaranjeStolaS.ID in ( " & strIDFinal & " ) and OtvaranjeStolaS.Vrsta=2 order by OtvaranjeStolaS.Vrsta desc", False, Nothing)
            If rsOtvStola.Rows.Count = 0 Then Exit Sub 'tu ovisi jel ima šta da se ispiše...

            ' Working table that pairs each ordered line's quantity with the looked-up description
            ' and printer list.
            Dim mTablePomocna As New DataTable
            Dim IDArtloka As New DataColumn("IDArtikla", GetType(System.Int64))
            Dim Vrsta As New DataColumn("Vrsta", GetType(System.Int32))
            Dim Printer As New DataColumn("Printer", GetType(System.String))
            Dim Opis As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina As New DataColumn("Kolicina", GetType(System.Decimal))
            mTablePomocna.Columns.Add(IDArtloka)
            mTablePomocna.Columns.Add(Vrsta)
            mTablePomocna.Columns.Add(Printer)
            mTablePomocna.Columns.Add(Opis)
            mTablePomocna.Columns.Add(Kolicina)
            ' The outer loop follows the caller's row order, so the query's Vrsta ordering only
            ' decides order among result rows that share one ID. A Table row whose ID matched
            ' nothing is dropped, and an ID repeated in Table yields one working row per
            ' occurrence, each with its own Kolicina.
            For i As Integer = 0 To Table.Rows.Count - 1
                For j As Integer = 0 To rsOtvStola.Rows.Count - 1
                    ' Both items are compared as Object with late-bound equality, so numeric IDs
                    ' of different types still compare by value.
                    If Table.Rows(i).Item("ID") = rsOtvStola.Rows(j).Item("ID") Then
                        Dim dnRow As DataRow = mTablePomocna.NewRow
                        dnRow("IDArtikla") = rsOtvStola.Rows(j).Item("IDArtikla")
                        dnRow("Vrsta") = rsOtvStola.Rows(j).Item("Vrsta")
                        dnRow("Printer") = rsOtvStola.Rows(j).Item("Printer")
                        dnRow("Opis") = rsOtvStola.Rows(j).Item("Opis")
                        ' The quantity comes from the caller's row, not from the database.
                        dnRow("Kolicina") = Table.Rows(i).Item("Kolicina")
                        mTablePomocna.Rows.Add(dnRow)
                    End If
                Next
            Next
            ' Five output buckets, one per printer slot. Kolicina is a String column here, so the
            ' Decimal quantity is stored as its text form when copied.
            Dim Tabela As New DataTable
            Dim Opis2 As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina2 As New DataColumn("Kolicina", GetType(System.String))
            Tabela.Columns.Add(Opis2)
            Tabela.Columns.Add(Kolicina2)
            Dim Tabela2 As New DataTable
            Dim Opis2Kop2 As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina2Kop2 As New DataColumn("Kolicina", GetType(System.String))
            Tabela2.Columns.Add(Opis2Kop2)
            Tabela2.Columns.Add(Kolicina2Kop2)
            Dim Tabela3 As New DataTable
            Dim Opis2Kop3 As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina2Kop3 As New DataColumn("Kolicina", GetType(System.String))
            Tabela3.Columns.Add(Opis2Kop3)
            Tabela3.Columns.Add(Kolicina2Kop3)
            Dim Tabela4 As New DataTable
            Dim Opis2Kop4 As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina2Kop4 As New DataColumn("Kolicina", GetType(System.String))
            Tabela4.Columns.Add(Opis2Kop4)
            Tabela4.Columns.Add(Kolicina2Kop4)
            Dim Tabela5 As New DataTable
            Dim Opis2Kop5 As New DataColumn("Opis", GetType(System.String))
            Dim Kolicina2Kop5 As New DataColumn("Kolicina", GetType(System.String))
            Tabela5.Columns.Add(Opis2Kop5)
            Tabela5.Columns.Add(Kolicina2Kop5)
            ' The declared size does not matter, because Split replaces the array with one sized
            ' by the number of parts.
            Dim Niz(4) As Object
            Dim Izbor1 As Integer = 0
            Dim Izbor2 As Integer = 0
            Dim Izbor3 As Integer = 0
            Dim Izbor4 As Integer = 0
            Dim Izbor5 As Integer = 0
            For i As Integer = 0 To mTablePomocna.Rows.Count - 1
                ' Printer must hold at least five comma-separated bucket numbers. With fewer
                ' parts, Niz(4) throws; a non-numeric part fails the Integer conversion. Either
                ' error reaches the outer Catch before any slip is printed, so no bucket prints.
                ' Parts after the fifth are ignored.
                Niz = Split(mTablePomocna.Rows(i).Item("Printer"), ",")
                Izbor1 = Niz(0)
                Izbor2 = Niz(1)
                Izbor3 = Niz(2)
                Izbor4 = Niz(3)
                Izbor5 = Niz(4)

                ' Each of the five slots places the row in the bucket it names: 1 to 5 select
                ' Tabela to Tabela5, and any other number adds nothing. For example, "3,1,0,0,0"
                ' puts the row in Tabela3 and Tabela, while "2,2,0,0,0" puts it in Tabela2 twice,
                ' so it prints twice.
                If Izbor1 = 1 Then
                    Dim TablaRow As DataRow = Tabela.NewRow
                    TablaRow.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela.Rows.Add(TablaRow)
                ElseIf Izbor1 = 2 Then
                    Dim TablaRow2 As DataRow = Tabela2.NewRow
                    TablaRow2.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow2.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela2.Rows.Add(TablaRow2)
                ElseIf Izbor1 = 3 Then
                    Dim TablaRow3 As DataRow = Tabela3.NewRow
                    TablaRow3.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow3.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela3.Rows.Add(TablaRow3)
                ElseIf Izbor1 = 4 Then
                    Dim TablaRow4 As DataRow = Tabela4.NewRow
                    TablaRow4.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow4.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela4.Rows.Add(TablaRow4)
                ElseIf Izbor1 = 5 Then
                    Dim TablaRow5 As DataRow = Tabela5.NewRow
                    TablaRow5.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow5.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela5.Rows.Add(TablaRow5)
                End If

                ' Slots two to five repeat the first slot's mapping, so any change to the bucket
                ' rules has to be made in all five blocks alike.
                If Izbor2 = 1 Then
                    Dim TablaRow As DataRow = Tabela.NewRow
                    TablaRow.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela.Rows.Add(TablaRow)
                ElseIf Izbor2 = 2 Then
                    Dim TablaRow2 As DataRow = Tabela2.NewRow
                    TablaRow2.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow2.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela2.Rows.Add(TablaRow2)
                ElseIf Izbor2 = 3 Then
                    Dim TablaRow3 As DataRow = Tabela3.NewRow
                    TablaRow3.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow3.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela3.Rows.Add(TablaRow3)
                ElseIf Izbor2 = 4 Then
                    Dim TablaRow4 As DataRow = Tabela4.NewRow
                    TablaRow4.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow4.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela4.Rows.Add(TablaRow4)
                ElseIf Izbor2 = 5 Then
                    Dim TablaRow5 As DataRow = Tabela5.NewRow
                    TablaRow5.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow5.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela5.Rows.Add(TablaRow5)
                End If

                If Izbor3 = 1 Then
                    Dim TablaRow As DataRow = Tabela.NewRow
                    TablaRow.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela.Rows.Add(TablaRow)
                ElseIf Izbor3 = 2 Then
                    Dim TablaRow2 As DataRow = Tabela2.NewRow
                    TablaRow2.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow2.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela2.Rows.Add(TablaRow2)
                ElseIf Izbor3 = 3 Then
                    Dim TablaRow3 As DataRow = Tabela3.NewRow
                    TablaRow3.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow3.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela3.Rows.Add(TablaRow3)
                ElseIf Izbor3 = 4 Then
                    Dim TablaRow4 As DataRow = Tabela4.NewRow
                    TablaRow4.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow4.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela4.Rows.Add(TablaRow4)
                ElseIf Izbor3 = 5 Then
                    Dim TablaRow5 As DataRow = Tabela5.NewRow
                    TablaRow5.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow5.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela5.Rows.Add(TablaRow5)
                End If

                If Izbor4 = 1 Then
                    Dim TablaRow As DataRow = Tabela.NewRow
                    TablaRow.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela.Rows.Add(TablaRow)
                ElseIf Izbor4 = 2 Then
                    Dim TablaRow2 As DataRow = Tabela2.NewRow
                    TablaRow2.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow2.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela2.Rows.Add(TablaRow2)
                ElseIf Izbor4 = 3 Then
                    Dim TablaRow3 As DataRow = Tabela3.NewRow
                    TablaRow3.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow3.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela3.Rows.Add(TablaRow3)
                ElseIf Izbor4 = 4 Then
                    Dim TablaRow4 As DataRow = Tabela4.NewRow
                    TablaRow4.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow4.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela4.Rows.Add(TablaRow4)
                ElseIf Izbor4 = 5 Then
                    Dim TablaRow5 As DataRow = Tabela5.NewRow
                    TablaRow5.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow5.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela5.Rows.Add(TablaRow5)
                End If

                ' Last slot. A row whose five slots are all outside 1 to 5 reaches no bucket and
                ' is never printed.
                If Izbor5 = 1 Then
                    Dim TablaRow As DataRow = Tabela.NewRow
                    TablaRow.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela.Rows.Add(TablaRow)
                ElseIf Izbor5 = 2 Then
                    Dim TablaRow2 As DataRow = Tabela2.NewRow
                    TablaRow2.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow2.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela2.Rows.Add(TablaRow2)
                ElseIf Izbor5 = 3 Then
                    Dim TablaRow3 As DataRow = Tabela3.NewRow
                    TablaRow3.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow3.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela3.Rows.Add(TablaRow3)
                ElseIf Izbor5 = 4 Then
                    Dim TablaRow4 As DataRow = Tabela4.NewRow
                    TablaRow4.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow4.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela4.Rows.Add(TablaRow4)
                ElseIf Izbor5 = 5 Then
                    Dim TablaRow5 As DataRow = Tabela5.NewRow
                    TablaRow5.Item("Opis") = mTablePomocna.Rows(i).Item("Opis")
                    TablaRow5.Item("Kolicina") = mTablePomocna.Rows(i).Item("Kolicina")
                    Tabela5.Rows.Add(TablaRow5)
                End If
            Next

            ' Both conditions must hold, so an empty bucket or a printer object that is Nothing
            ' skips that slip without notice. Buckets print in order 1 to 5. Because
            ' IspisOtvaranjaStola catches its own errors, a failure on one printer still lets the
            ' later ones run.
            If Tabela.Rows.Count > 0 Then If Not IsNothing(p1) Then IspisOtvaranjaStola(p1, Stol, Tabela)
            If Tabela2.Rows.Count > 0 Then If Not IsNothing(p2) Then IspisOtvaranjaStola(p2, Stol, Tabela2)
            If Tabela3.Rows.Count > 0 Then If Not IsNothing(p3) Then IspisOtvaranjaStola(p3, Stol, Tabela3)
            If Tabela4.Rows.Count > 0 Then If Not IsNothing(p4) Then IspisOtvaranjaStola(p4, Stol, Tabela4)
            If Tabela5.Rows.Count > 0 Then If Not IsNothing(p5) Then IspisOtvaranjaStola(p5, Stol, Tabela5)
        Catch ex As Exception
            ' Errors from the query, the matching or the printer-list parsing land here, always
            ' before any slip has been started.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_OTVARANJA_ST & vbNewLine & vbNewLine & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Horizontal positions are absolute CurrentX values in the printer's current scale units: 0
    ''' for labels and quantities, 700 for the " x " sign and 1000 for values and descriptions.
    ''' </summary>
    Private Sub IspisOtvaranjaStola(ByVal OPrinter As VB6.Printer, ByVal Stol As String, ByVal mTablePodaci As DataTable)
        Try
            Dim naslov As String = ""
            ' NazivStola runs inside the Try, so a failure there is reported the same way as a
            ' printing error and nothing is sent.
            naslov = NazivStola(Stol)

            OPrinter.CurrentX = 0
            OPrinter.Font = New Font("Arial narrow", 14, FontStyle.Bold)
            ' GetSetting reads a stored value under myEXEname and the Param section, and falls
            ' back to the resource text when none exists. This lets the header wording change
            ' without code changes.
            OPrinter.Print(GetSetting(myEXEname, "Param", "OtvaranjeStolaTekst", My.Resources.OTVARANJE_STOLA))
            OPrinter.Print("**********************************************************************")

            OPrinter.Font = New Font("Arial narrow", 24, FontStyle.Bold)
            OPrinter.CurrentX = 0
            ' The stored or default table label is followed directly by the name from NazivStola,
            ' printed in 24-point bold.
            OPrinter.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & naslov)

            OPrinter.FontSize = 10
            OPrinter.CurrentX = 0
            ' Write leaves the print position on the same line, so the operator name can be placed
            ' at 1000 beside the label.
            OPrinter.Write(My.Resources.Konobar1)
            OPrinter.CurrentX = 1000
            OPrinter.Write(myImeOperatera)
            ' The empty Print ends the waiter line begun by the two Write calls.
            OPrinter.Print()

            OPrinter.FontSize = 10
            OPrinter.CurrentX = 0
            OPrinter.Write(My.Resources.Vrijeme)
            OPrinter.CurrentX = 1000
            ' Time of printing, not of ordering: two-digit day and month, four-digit year, then
            ' 24-hour hours and minutes.
            OPrinter.Print(Format(Date.Now, "dd.MM.yyyy HH:mm"))

            OPrinter.FontSize = 12
            OPrinter.Print("**********************************************************************")
            OPrinter.FontBold = False

            ' One line per bucket row in bucket order; rows duplicated in the bucket print as
            ' separate lines.
            For i As Integer = 0 To mTablePodaci.Rows.Count - 1
                ' The font is recreated for every row because the previous row lowered the size to
                ' 12, so each quantity starts again in 14-point bold.
                OPrinter.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                OPrinter.CurrentX = 0
                ' Prints the quantity text stored in the bucket's String column.
                OPrinter.Write(mTablePodaci.Rows(i).Item("Kolicina"))
                ' Only the size changes here, so the " x " sign and the description keep the bold
                ' style of the font set above.
                OPrinter.FontSize = 12
                OPrinter.CurrentX = 700
                OPrinter.Write(" x ")
                OPrinter.CurrentX = 1000
                OPrinter.Print(mTablePodaci.Rows(i).Item("Opis"))
            Next
            ' Closing rule under the last item line.
            OPrinter.Print("-------------------------------------------------------------------------------------------------")
            ' The slip is sent only at EndDoc. An exception before this point discards the
            ' unfinished page and shows the error.
            OPrinter.EndDoc()
        Catch ex As Exception
            Try
                ' Wrapped in its own Try with an empty Catch, so a failure while cancelling cannot
                ' replace the original exception, whose message is shown next.
                OPrinter.KillDoc()
            Catch
            End Try
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_OTVARANJA_ST & vbNewLine & vbNewLine & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
