' Draws parts of a printed order slip and marks orders as printed, using state shared across the
' partial class: the drawing position yPos, the reusable font myFont and the text buffer mStr,
' which each drawing step advances or replaces. The header routine centres up to five configured
' lines and closes them with a rule. The kitchen routine lists an order's items grouped by target
' printer and by course, so yPos must already point at the next free line when either routine is
' called. The check routine updates Narudzbe, and optionally NarudzbeCook, inside the open
' transaction, and returns True when order printing is switched off or set to manual.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class cls_SmartPrint


    ''' <summary>
    ''' For every printer ID listed in this printer's comma-separated setting, prints the given
    ''' order's items routed to that printer; an empty setting skips the whole section.
    ''' </summary>
    Private Sub follow_printer(ByVal sender As Object, ByVal args As PrintPageEventArgs, ByVal MT As Integer, ByVal Kasa As Integer, ByVal Stol As Integer, ByVal BrojNarudzbe As Integer)

        If GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & mBrojPrintera.ToString, "") = "" Then Exit Sub

        Dim PrinterINDs() As Object
        Dim PreglednikI As Integer
        Dim dtNar As DataTable = Nothing


        ' Holds the course of the last printed group and is not reset between printers; it is
        ' reloaded from the first row whenever course headings are printed, and stays 0 otherwise.
        Dim SlijedTanjur As Integer = 0

        'pronaci stavke koje se ispisuju na ovom printeru
        PrinterINDs = Split(GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & mBrojPrintera.ToString, ""), ",")

        Dim mBrojSlijedova As Integer = 0

        For PreglednikI = 0 To UBound(PrinterINDs)


            ' Counts the distinct Tanjur values among the order's items routed to any printer, so
            ' headings appear whenever the whole order has more than one course, even if this
            ' printer gets only one of them. Example: items in courses 1 and 2 give 2, so headings
            ' are drawn.
            mBrojSlijedova = SelectResult("Select Tanjur from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <> 0 group by tanjur", False, Nothing).Rows.Count

            ' Rows come sorted by Tanjur then BrStavke, and the course-change test below relies on
            ' this order to print each heading only once.
            dtNar = SelectResult("Select * from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer = " & PrinterINDs(PreglednikI) & " order by Tanjur,BrStavke", False, Nothing)

            If dtNar.Rows.Count > 0 Then


                ' The previous font is disposed before it is replaced, because every section
                ' shares myFont.
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial narrow", 8, FontStyle.Bold Or FontStyle.Italic)
                yPos += 10
                mStr = My.Resources.NARUDŽBE_ZA & GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & PrinterINDs(PreglednikI).ToString, "")
                args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                yPos += args.Graphics.MeasureString(mStr, myFont).Height


                If mBrojSlijedova > 1 Then
                    mStr = "------------------------------"
                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                    yPos += args.Graphics.MeasureString(mStr, myFont).Height

                    mStr = My.Resources.SLIJED1 & dtNar.Rows(0)("Tanjur")
                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                    yPos += args.Graphics.MeasureString(mStr, myFont).Height

                    SlijedTanjur = dtNar.Rows(0)("Tanjur")

                    mStr = "------------------------------"
                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                    yPos += args.Graphics.MeasureString(mStr, myFont).Height

                End If


                For PreglediR = 0 To dtNar.Rows.Count - 1


                    ' A heading is drawn when the course differs from the last one printed.
                    ' Example: courses 1, 1, 2 print heading 1 before the first row and heading 2
                    ' before the third.
                    If SlijedTanjur <> dtNar.Rows(PreglediR)("Tanjur") Then


                        If mBrojSlijedova > 1 Then

                            mStr = "------------------------------"
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            yPos += args.Graphics.MeasureString(mStr, myFont).Height

                            mStr = My.Resources.SLIJED1 & dtNar.Rows(PreglediR)("Tanjur")
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            yPos += args.Graphics.MeasureString(mStr, myFont).Height

                            SlijedTanjur = dtNar.Rows(PreglediR)("Tanjur")

                            mStr = "------------------------------"
                            args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                            yPos += args.Graphics.MeasureString(mStr, myFont).Height

                        End If

                    End If



                    ' Each item takes two lines: the formatted quantity at the left edge, then the
                    ' name indented 30 units below it.
                    mStr = IspisKolicineDecimale(dtNar.Rows(PreglediR)("Kolicina"))
                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 0, yPos)
                    yPos += args.Graphics.MeasureString(mStr, myFont).Height

                    mStr = dtNar.Rows(PreglediR)("Naziv")
                    args.Graphics.DrawString(mStr, myFont, Brushes.Black, 30, yPos)
                    yPos += args.Graphics.MeasureString(mStr, myFont).Height

                Next


            End If

        Next

    End Sub
    ''' <summary>
    ''' Centres each non-empty header line, Hea1 to Hea5, in 14-point bold when its Bold flag is set
    ''' and in 10-point regular otherwise, then draws a 3-unit rule across the full page width.
    ''' </summary>
    Private Sub zaglavlje_narudzbe(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Try
            ''' DIO ZAGLAVLJA KOJI SE PONAVLJA NA SVAKOJ NARUDZBI

            If Len(Hea1) > 0 Then
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial Narrow", IIf(BoldHea1, 14, 10), IIf(BoldHea1, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                ' The start x is half the page width minus half the text width; a 300-wide page
                ' with 100-wide text starts at 100.
                poc_mjesto = (args.PageBounds.Width / 2) - (args.Graphics.MeasureString(Hea1, myFont).Width / 2)
                args.Graphics.DrawString(Hea1, myFont, System.Drawing.Brushes.Black, poc_mjesto, yPos)
                ' Subtracting 5 packs the header lines tighter than their measured height.
                yPos += (args.Graphics.MeasureString(Hea1, myFont).Height) - 5
            End If
            If Len(Hea2) > 0 Then
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial Narrow", IIf(BoldHea2, 14, 10), IIf(BoldHea2, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                poc_mjesto = (args.PageBounds.Width / 2) - (args.Graphics.MeasureString(Hea2, myFont).Width / 2)
                args.Graphics.DrawString(Hea2, myFont, System.Drawing.Brushes.Black, poc_mjesto, yPos)
                yPos += (args.Graphics.MeasureString(Hea2, myFont).Height) - 5
            End If
            If Len(Hea3) > 0 Then
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial Narrow", IIf(BoldHea3, 14, 10), IIf(BoldHea3, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                poc_mjesto = (args.PageBounds.Width / 2) - (args.Graphics.MeasureString(Hea3, myFont).Width / 2)
                args.Graphics.DrawString(Hea3, myFont, System.Drawing.Brushes.Black, poc_mjesto, yPos)
                yPos += (args.Graphics.MeasureString(Hea3, myFont).Height) - 5
            End If
            If Len(Hea4) > 0 Then
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial Narrow", IIf(BoldHea4, 14, 10), IIf(BoldHea4, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                poc_mjesto = (args.PageBounds.Width / 2) - (args.Graphics.MeasureString(Hea4, myFont).Width / 2)
                args.Graphics.DrawString(Hea4, myFont, System.Drawing.Brushes.Black, poc_mjesto, yPos)
                yPos += (args.Graphics.MeasureString(Hea4, myFont).Height) - 5
            End If
            If Len(Hea5) > 0 Then
                If myFont IsNot Nothing Then myFont.Dispose()
                myFont = New Font("Arial Narrow", IIf(BoldHea5, 14, 10), IIf(BoldHea5, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                poc_mjesto = (args.PageBounds.Width / 2) - (args.Graphics.MeasureString(Hea5, myFont).Width / 2)
                args.Graphics.DrawString(Hea5, myFont, System.Drawing.Brushes.Black, poc_mjesto, yPos)
                yPos += (args.Graphics.MeasureString(Hea5, myFont).Height) - 5
            End If

            ''''''''''' crtica za razdvajanje zaglavlja i stavki
            Dim myPen As New Pen(Drawing.Color.Black, 3)
            args.Graphics.DrawLine(myPen, New Point(0, yPos), New Point(args.PageBounds.Width, yPos))
            myPen.Dispose()



            ' Leaves a 20-unit gap between the rule and the first item.
            yPos += 20


        Catch ex As Exception
            ' Any drawing error ends the header at that point and only shows a message; yPos keeps
            ' whatever value it had reached.
            moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True, after marking the current order printed, when IspisNarudzbi is 0. Also returns
    ''' True when manual printing is on and Kopija is False, marking the order only if
    ''' RucniIspisNarPostaviIspisano is 1. Otherwise it returns False and writes nothing.
    ''' </summary>
    Private Function bez_ispisa() As Boolean
        ' Runs on the shared connection inside mTransaction, so its updates commit or roll back
        ' together with the caller's work.
        Dim mCommand As SqlCommand = New SqlCommand("", myConnection, mTransaction)

        If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then

            ' Runs only while a phone call is active. It moves that caller's phone orders from
            ' Status 1 to 2, clears the call state, closes the call window and restarts TimerTelCentrala.
            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                If Telefon <> Nothing And DignutaSlusalica Then
                    mCommand.CommandText = "UPDATE NarudzbeTel SET Status=2 where Status=1 and MT=" & myMT & " and Kasa=" & myKasa & " and BrojTelefona=@BrojTelefona"
                    mCommand.Parameters.AddWithValue("@BrojTelefona", Telefon)
                    mCommand.ExecuteNonQuery()
                    ' Clears the parameter because mCommand is reused for the updates that follow.
                    mCommand.Parameters.Clear()
                    Telefon = Nothing
                    DignutaSlusalica = False
                    frmTelPoziv.Close()
                    mDostava = False
                    TimerTelCentrala.Start()
                    ' Lets the application process the window close and pending messages before
                    ' the updates continue.
                    My.Application.DoEvents()
                End If
            End If

            Try
                'TAB NARUDZBE - setiraj da je ispisano - aplicira se za sve slucajeve osim kada se narudzbe tisnu samo pritiskom tipke na prinetr, ali samo na zadnju narudzbu
                mCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme=getdate() where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                mCommand.ExecuteNonQuery()
                'TAB NARUDZBECOOOK - setiraj da je ispisano
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    ' Stamps only cook rows that are still unprinted and belong to this order's
                    ' items, so earlier print times stay intact.
                    mCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme=getdate() where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                    mCommand.ExecuteNonQuery()
                End If


            Catch ex As Exception
                ' A failed update only shows a message, and the function still returns True.
                moj_msgbox(ex.Message, My.Resources.Ispis_narudžbe0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

            End Try

            Return True
        Else


            If GetSetting(myEXEname, "Param", "RucniIspisNarudzbe", "0") = "1" And Kopija = False Then
                'ako je ima rucni ispis i nije iskljucen biti ce preko glavnog menija iznuden u drugu printanja samo jednom prolaskom

                If GetSetting(myEXEname, "Param", "RucniIspisNarPostaviIspisano", "0") = "1" Then

                    ' Errors in this branch are ignored, and True is still returned.
                    Try
                        Dim myCommand As SqlCommand = New SqlCommand("", myConnection, mTransaction)

                        'TAB NARUDZBE - setiraj da je ispisano - aplicira se za sve slucajeve osim kada se narudzbe tisnu samo pritiskom tipke na prinetr, ali samo na zadnju narudzbu
                        myCommand.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                        myCommand.ExecuteNonQuery()

                        If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                            'TAB NARUDZBECOOOK - setiraj da je ispisano
                            myCommand.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                            myCommand.ExecuteNonQuery()
                        End If


                    Catch ex As Exception

                    End Try
                End If

                Return True

            End If

            Return False

        End If

    End Function

    Public Sub print_bonova(ByVal sender As Object, ByVal args As PrintPageEventArgs, ByVal MT As Integer, ByVal Kasa As Integer, ByVal Stol As Integer, ByVal BrojNarudzbe As Integer, _
                            ByVal mPrinter As Integer, ByVal mTipNarPrn As Integer)

    End Sub
End Class
