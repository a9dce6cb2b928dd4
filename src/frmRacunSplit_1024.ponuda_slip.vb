' Prints a slip headed PONUDA on the POS printer, laying text out from the rows of the
' slip_template table. ponuda_slip walks the template rows in order of red and kolona. It moves
' down with line breaks and across with spaces, and fills each field from the form: the operator
' name, lblStol, the current time, the total in lblIznos, and the item list from dgvZaNaplatu.
' Items are priced and grouped in a SQL Server temporary table filled from Narudzbe. Text builds
' up in one StringBuilder that goes to modRawIspis2.POSIspis a page at a time, each page preceded
' by the slip escape code and ended with a form feed.
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text
Imports System.Printing
Imports System.IO.Ports


Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text of this label is what the STOL template field prints.
    ''' </summary>
    Friend WithEvents lblStol As System.Windows.Forms.Label
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub ponuda_slip()
        Dim i As Integer
        Dim j As Integer
        ' x and k have no declared type, so they are Object; x holds the TOTAL string and also
        ' serves as a loop counter.
        Dim x, k
        Dim l As Integer
        Dim s As Integer
        Dim IspisanoRedaka As Integer = 0
        Dim tmp1 As DataTable
        Dim trow As DataRow
        Dim slip_template As DataTable
        ' i is the 1-based column where the next character lands on the current line.
        i = 1
        ' The slip escape code is sent on its own before any text of the first page.
        modRawIspis2.POSIspis(ESC2String(myPrinter.ESCslip), False, "")

        Dim sb = New StringBuilder

        ' Row order matters: the layout only moves forward, so a row whose red is lower than lines
        ' already printed gets no line breaks.
        slip_template = modPCKasa.SelectResult("select * from slip_template order by red,kolona", False, Nothing)
        tmp1 = Nothing

        For l = 0 To slip_template.Rows.Count - 1
            ' IspisanoRedaka counts the lines already emitted. Line breaks are added until it reaches this
            ' row's red, and the column counter restarts at 1.
            If slip_template.Rows(l).Item("red") <> IspisanoRedaka Then
                ' Example: with IspisanoRedaka at 2 and red at 5, j runs 2 to 4 and appends three
                ' line breaks.
                For j = IspisanoRedaka To slip_template.Rows(l).Item("red") - 1
                    IspisanoRedaka = IspisanoRedaka + 1
                    sb.Append(vbCrLf)
                Next
                i = 1
            End If


            If slip_template.Rows(l).Item("oznaka") = "KONOBAR" Then
                ' Pads with spaces from column i up to kolona. If i has already passed kolona, no
                ' spaces are added and the text follows directly. For example, i = 1 and kolona =
                ' 10 adds nine spaces and leaves i at 10.
                For k = i To slip_template.Rows(l).Item("kolona") - 1
                    sb.Append(" ")
                    i = i + 1
                Next
                sb.Append(slip_template.Rows(l).Item("tekst_ispred") & myImeOperatera)
                i = i + Len(slip_template.Rows(l).Item("tekst_ispred") & myImeOperatera)
            End If

            If slip_template.Rows(l).Item("oznaka") = "STOL" Then
                For k = i To slip_template.Rows(l).Item("kolona") - 1
                    sb.Append(" ")
                    i = i + 1
                Next
                sb.Append(slip_template.Rows(l).Item("tekst_ispred") & lblStol.Text)
                i = i + Len(slip_template.Rows(l).Item("tekst_ispred") & lblStol.Text)
            End If

            If slip_template.Rows(l).Item("oznaka") = "DATUM" Then
                For k = i To slip_template.Rows(l).Item("kolona") - 1
                    sb.Append(" ")
                    i = i + 1
                Next
                sb.Append(slip_template.Rows(l).Item("tekst_ispred") & Format(Now, "dd.MM.yyyy HH:mm"))
                i = i + Len(slip_template.Rows(l).Item("tekst_ispred") & Format(Now, "dd.MM.yyyy HH:mm"))
            End If

            If slip_template.Rows(l).Item("oznaka") = "RACUN" Then
                For k = i To slip_template.Rows(l).Item("kolona") - 1
                    sb.Append(" ")
                    i = i + 1
                Next
                sb.Append("PONUDA")
                i = i + Len("PONUDA")
            End If

            If slip_template.Rows(l).Item("oznaka") = "TOTAL" Then
                i = 1
                ' Unlike the other fields, padding counts from column 1 rather than i, so kolona -
                ' 1 spaces are appended whatever already stands on the line.
                For k = 1 To slip_template.Rows(l).Item("kolona") - 1
                    sb.Append(" ")
                    i = i + 1
                Next
                If slip_template.Rows(l).Item("bold") = 1 Then
                    sb.Append(ESC2String(myPrinter.ESCBold))
                End If
                ' CDbl throws if lblIznos.Text is not a number in the current culture.
                x = (slip_template.Rows(l).Item("tekst_ispred") & Format(0 + CDbl(lblIznos.Text), "#,##0.00") & " " & Moneta).ToString
                sb.Append(x)

                ' When bold, each character of the total counts as two columns in i.
                i = i + IIf(slip_template.Rows(l).Item("bold") = 1, x.Length * 2, x.Length)
                If slip_template.Rows(l).Item("bold") = 1 Then
                    sb.Append(ESC2String(myPrinter.ESCUnBold))
                End If
            End If

            If slip_template.Rows(l).Item("oznaka") = "STAVKE" Then

                Dim kol As Integer
                ' The line number of the STAVKE row, reused to position the item list on
                ' continuation pages.
                kol = slip_template.Rows(l).Item("red")
                Dim c As New SqlCommand("", myConnection)
                ' The temporary table lives only in the session of myConnection. Dropping any
                ' leftover first keeps CREATE from failing on a repeat print in that session.
                c.CommandText = "IF OBJECT_ID('tempdb..#tempPon') IS NOT NULL DROP TABLE #tempPon; CREATE TABLE #tempPon (Kolicina DECIMAL (18,5),MPC DECIMAL(18,2),Popust DECIMAL(18,5),Naziv nvarchar (50),iznos DECIMAL (18,2) )"
                c.ExecuteNonQuery()

                Dim StrSQL As String = ""

                For j = 0 To dgvZaNaplatu.Rows.Count - 1

                    c.CommandText = "INSERT INTO #TempPon (Kolicina,MPC,Popust,Naziv,Iznos) Select CAST(@kol AS DECIMAL(18,5))" & _
                                   " as Kolicina,Cijena,Popust,Naziv,Cijena * CAST(@kol AS DECIMAL(18,5))" & _
                                   " * (1-(Popust/100)) from Narudzbe where ID = @id"
                    c.Parameters.Clear()
                    ' Commas become dots because the string is CAST to DECIMAL in SQL, which takes
                    ' a dot as the decimal separator.
                    c.Parameters.AddWithValue("@kol", Replace(CType(Me.dgvZaNaplatu.Rows(j).Cells("Kolicina1").Value, String), ",", "."))
                    c.Parameters.AddWithValue("@id", dgvZaNaplatu.Rows(j).Cells("ID1").Value)

                    c.ExecuteNonQuery()

                Next
                ' Grid rows with the same name, price and discount merge into one line. For
                ' example, quantities 2 and 3 of one item print as 5. The query works only if it
                ' runs in the session that created #TempPon.
                tmp1 = modPCKasa.SelectResult("select  naziv nazivartikla, sum(kolicina) kol, mpc, popust, sum(kolicina*mpc * (1-popust/100)) iznos from " & _
                                               "#TempPon " & _
                                               "group by Naziv , mpc, popust ", False, Nothing)

                For s = 0 To tmp1.Rows.Count - 1
                    i = 1
                    If s = 0 Then
                        For k = 1 To slip_template.Rows(l).Item("kolona") - 1
                            sb.Append(" ")
                            i = i + 1
                        Next
                        ' Header and separator count as two lines, added at the IspisanoRedaka + 2
                        ' below.
                        sb.Append(" " & "    Naziv                       Kol    Cijena  Popust  Iznos" & vbCrLf)

                        i = 1
                        For k = 1 To slip_template.Rows(l).Item("kolona") - 1
                            sb.Append(" ")
                            i = i + 1
                        Next
                        ' Fills '=' from the current column to the printer width. For example,
                        ' kolona 5 and width 40 give 36 signs.
                        For j = i To myPrinter.ZnakovaUReduSlip
                            sb.Append("=")
                        Next

                        sb.Append(vbCrLf)
                        IspisanoRedaka = IspisanoRedaka + 2
                        i = 1
                    End If
                    For k = 1 To slip_template.Rows(l).Item("kolona") - 1
                        sb.Append(" ")
                        i = i + 1
                    Next
                    'NOVO ISPISIVANJE PO FORMATU
                    sb.Append(Mid(CStr(tmp1.Rows(s).Item("nazivartikla")), 1, 30).ToString.PadRight(30, " ") & Format(tmp1.Rows(s).Item("kol"), "#,##0.000").ToString.PadLeft(6, " ") & Format(tmp1.Rows(s).Item("mpc"), "#,##0.00").ToString.PadLeft(10, " ") & Format(tmp1.Rows(s).Item("popust"), "#,##0.00").ToString.PadLeft(6, " ") & Format(tmp1.Rows(s).Item("iznos"), "#,##0.00").ToString.PadLeft(12, " ") & vbCrLf)
                    IspisanoRedaka = IspisanoRedaka + 1
                    ' Blocks the UI thread for 0.7 s per item line.
                    System.Threading.Thread.Sleep(700)
                    ' True when s is a multiple of broj_redova. With broj_redova 10 the break
                    ' follows items 10, 20 and so on, so the first page holds 11 items.
                    If s > 0 And s / slip_template.Rows(l).Item("broj_redova") = s \ slip_template.Rows(l).Item("broj_redova") Then
                        Dim dTemplate As DataTable
                        ' Rows(0) needs a NASTAVAK row in slip_template, or this throws.
                        dTemplate = modPCKasa.SelectResult("select red,kolona, tekst_ispred from slip_template where oznaka = 'NASTAVAK'", False, Nothing)

                        ' Appends red - IspisanoRedaka + 1 line breaks to reach the continuation
                        ' text line.
                        For x = IspisanoRedaka - 1 To dTemplate.Rows(0).Item("red") - 1
                            sb.Append(vbCrLf)
                            IspisanoRedaka = IspisanoRedaka + 1
                        Next

                        For x = 1 To dTemplate.Rows(0).Item("kolona") - 1
                            sb.Append(" ")
                        Next
                        sb.Append(dTemplate.Rows(0).Item("tekst_ispred"))
                        sb.Append(Chr(12))
                        ' Sends the finished page and clears the builder at the New StringBuilder
                        ' below, so later text forms the next page.
                        modRawIspis2.POSIspis(sb.ToString, False, "")
                        My.Application.DoEvents()

                        System.Threading.Thread.Sleep(5000)
                        sb = New StringBuilder

                        modRawIspis2.POSIspis(ESC2String(myPrinter.ESCslip), False, "")

                        ' A continuation page restarts at the STAVKE line, so IspisanoRedaka is reset to
                        ' that line number.
                        For x = 1 To kol

                            sb.Append(vbCrLf)
                        Next
                        IspisanoRedaka = kol
                        i = 1
                        sb.Append(" " & "    Naziv                       Kol    Cijena  Popust  Iznos" & vbCrLf)

                        ' On continuation pages the separator starts at column 1, ignoring kolona.
                        For j = 1 To myPrinter.ZnakovaUReduSlip
                            sb.Append("=")
                        Next
                        sb.Append(vbCrLf)
                        IspisanoRedaka = IspisanoRedaka + 2
                    End If

                Next
                ' Dropped once all item lines are built, so the next STAVKE print recreates it
                ' empty.
                c.CommandText = "DROP TABLE #TempPon "
                c.ExecuteNonQuery()

            End If
        Next

        ' The form feed ejects the last page. After a 5 second wait, everything built since the
        ' last page break is sent.
        sb.Append(Chr(12))
        My.Application.DoEvents()

        System.Threading.Thread.Sleep(5000)
        modRawIspis2.POSIspis(sb.ToString, False, "")

    End Sub

End Class
