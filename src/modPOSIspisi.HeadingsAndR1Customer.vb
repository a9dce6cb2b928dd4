' Builds the header, section and total blocks of a POS receipt, either as text returned to the
' caller or by printing straight to the shared printer object p. Each public function reads the
' RacuniRAWIspis setting first: "0" sends the work to its WIN counterpart and returns an empty
' string, and any other value builds a string to be appended to the caller's receipt buffer. The
' RAW paths lay text out in myPrinter.ZnakovaUredu characters per line. The WIN paths use
' POS_Sredina, POSDesno and POSCrtaWIN on p. Customer blocks read AdresarEvidencijski, scoped by
' the MT setting, and section titles read Odjeli; Drzava "2" switches labels and tax IDs to the
' Slovenian form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports CrystalDecisions.ReportSource
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Module modPOSIspisi

    ''' <summary>
    ''' Prints the grand-total label, puts the amount on the same line through POSDesno, and closes
    ''' the block with a rule.
    ''' </summary>
    Private Sub IspisSveukupnoWIN(ByVal str As String, ByVal mIznos As Decimal)
        p.Write(My.Resources.SVEUKUPNO_HOTEL)
        POSDesno(Format(mIznos, "#,##0.00").ToString)
        POSCrtaWIN(False)
    End Sub

    ''' <summary>
    ''' Appends a centred section title and a full-width dash rule to str and returns the result,
    ''' for example 40 dashes when ZnakovaUredu is 40; in WIN mode it prints the same block and
    ''' returns "".
    ''' </summary>
    Public Function IspisPiceHrana(ByVal str As String, ByVal mhrana As Boolean, ByVal mUsluga As Boolean) As String
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisPiceHranaWIN(mhrana, mUsluga)
            Return ""
        End If

        ' Both flags False gives the drinks title, food alone gives the food title, and every
        ' other combination falls to the service title, including food and service both True.
        If mhrana = False And mUsluga = False Then
            str = str + POS_Sredina(My.Resources.PIĆE, False, myPrinter.ZnakovaUredu, False, False) + vbCrLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                str = str + "-"
            Next
            str = str + vbCrLf
        ElseIf mhrana = True And mUsluga = False Then
            str = str + POS_Sredina(My.Resources.HRANA, False, myPrinter.ZnakovaUredu, False, False) + vbCrLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                str = str + "-"
            Next
            str = str + vbCrLf
        Else
            str = str + POS_Sredina(My.Resources.USLUGA, False, myPrinter.ZnakovaUredu, False, False) + vbCrLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                str = str + "-"
            Next
            str = str + vbCrLf
        End If


        Return str

    End Function

    ''' <summary>
    ''' Uses the same flag mapping as IspisPiceHrana but prints the title and the rule instead of
    ''' building text.
    ''' </summary>
    Private Sub IspisPiceHranaWIN(ByVal mhrana As Boolean, ByVal mUsluga As Boolean)
        If mhrana = False And mUsluga = False Then

            POS_Sredina(My.Resources.PIĆE, False, myPrinter.ZnakovaUredu, False, False)

            POSCrtaWIN(False)

        ElseIf mhrana = True And mUsluga = False Then

            POS_Sredina(My.Resources.HRANA, False, myPrinter.ZnakovaUredu, False, False)

            POSCrtaWIN(False)

        Else

            POS_Sredina(My.Resources.USLUGA, False, myPrinter.ZnakovaUredu, False, False)

            POSCrtaWIN(False)

        End If


    End Sub

    ''' <summary>
    ''' Looks up the department by ID and appends its name centred, or "???" when no row matches,
    ''' followed by the usual dash rule; unlike the other public builders it does not check
    ''' RacuniRAWIspis.
    ''' </summary>
    Public Function IspisOdjeli(ByVal str As String, ByVal mOdjel As Long) As String


        Dim dt As DataTable
        dt = SelectResult("Select * from Odjeli where ID=" & mOdjel, False, Nothing)

        If dt.Rows.Count > 0 Then
            str = str + POS_Sredina(dt.Rows(0).Item("Naziv"), False, myPrinter.ZnakovaUredu, False, False) + vbCrLf
        Else
            str = str + POS_Sredina("???", False, myPrinter.ZnakovaUredu, False, False) + vbCrLf
        End If
        For i As Integer = 1 To myPrinter.ZnakovaUredu
            str = str + "-"
        Next
        str = str + vbCrLf
        Return str

    End Function

    ''' <summary>
    ''' Runs the same department lookup as IspisOdjeli, then draws the rule with POSCrtaWIN.
    ''' </summary>
    Private Sub IspisOdjeliWIN(ByVal str As String, ByVal mOdjel As Long)


        Dim dt As DataTable
        dt = SelectResult("Select * from Odjeli where ID=" & mOdjel, False, Nothing)

        If dt.Rows.Count > 0 Then
            str = POS_Sredina(dt.Rows(0).Item("Naziv"), False, myPrinter.ZnakovaUredu, False, False)
        Else
            str = POS_Sredina("???", False, myPrinter.ZnakovaUredu, False, False)
        End If
        POSCrtaWIN(False)

    End Sub

    ''' <summary>
    ''' The label and amount are padded together to the line width, so the total ends at the right
    ''' margin; a combined text longer than ZnakovaUredu is not cut and runs past the width.
    ''' </summary>
    Public Function IspisIznos(ByVal str As String, ByVal mIznos As Decimal) As String
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija

            ' Format with "#,##0.00" groups thousands and keeps two decimals using the current
            ' culture's separators, so 1234.5 gives 1,234.50 under an English culture.
            str = str + ("SKUPAJ ZNESEK " + Format(mIznos, "#,##0.00")).ToString.PadLeft(myPrinter.ZnakovaUredu) + vbCrLf
        Else
            str = str + (My.Resources.UKUPNI_IZNOS + Format(mIznos, "#,##0.00")).ToString.PadLeft(myPrinter.ZnakovaUredu) + vbCrLf
        End If
        For i As Integer = 1 To myPrinter.ZnakovaUredu
            str = str + "-"
        Next
        str = str + vbCrLf
        Return str
    End Function

    ''' <summary>
    ''' The label is written without a line break so that POSDesno places the amount on the same
    ''' printed line.
    ''' </summary>
    Private Sub IspisIznosWIN(ByVal str As String, ByVal mIznos As Decimal)

        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija
            p.Write("SKUPAJ ZNESEK ")
        Else
            p.Write(My.Resources.UKUPNI_IZNOS)
        End If

        POSDesno(Format(mIznos, "#,##0.00").ToString)
        POSCrtaWIN(False)

    End Sub

    ''' <summary>
    ''' Prints the customer (R1/R2) header only when the customer ID exists for the configured MT;
    ''' otherwise it emits just the final blank line.
    ''' </summary>
    Private Sub ZaglavljeR1_maliWIN(ByVal IDKupca As Long)
        Dim dt As DataTable

        dt = SelectResult("Select * from AdresarEvidencijski Where ID=" + IDKupca.ToString + " and MT=" + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)

        If dt.Rows.Count > 0 Then

            p.Print()

            ' The Prije_01072013 flag takes priority over mR12 and uses the configurable
            ' VrstaObveznikaR1R2 title. Otherwise mR12 1 gives a plain invoice title and 2 gives
            ' the R2 title plus its note, and any other value prints no title.
            If Prije_01072013 Then
                POS_Sredina(GetSetting(myEXEname, "Param", "VrstaObveznikaR1R2", My.Resources.R_A_Č_U_N_R_1), False, myPrinter.ZnakovaUredu, False, False)
            ElseIf mR12 = 1 Then
                POS_Sredina(My.Resources.R_A_Č_U_N, False, myPrinter.ZnakovaUredu, False, False)
                p.Print()
            ElseIf mR12 = 2 Then
                POS_Sredina(My.Resources.R_A_Č_U_N_R_2, False, myPrinter.ZnakovaUredu, False, False)
                p.Print()

                Dim mNapomena As String = GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna)
                ' Long notes are cut into ZnakovaUredu-sized pieces, one per line, with ii equal
                ' to the ceiling of length / width. With width 40 and a 95-character note, ii is 3
                ' and the lines hold characters 1-40, 41-80 and 81-95; the final Mid simply
                ' returns fewer characters.
                If Len(mNapomena) > myPrinter.ZnakovaUredu Then
                    Dim ii As Integer = CInt(Math.Ceiling(Len(mNapomena) / myPrinter.ZnakovaUredu))
                    For j As Integer = 0 To ii - 1
                        If j = 0 Then
                            p.Print(Mid(mNapomena, 1, myPrinter.ZnakovaUredu))
                        ElseIf j = ii - 1 Then
                            p.Print(Mid(mNapomena, myPrinter.ZnakovaUredu * j + 1, myPrinter.ZnakovaUredu))
                            Dim xx As Integer = 0
                            xx = Len(mNapomena) - myPrinter.ZnakovaUredu * ii
                            If xx > 0 Then
                                p.Print(Right(mNapomena, xx))
                            End If
                        Else
                            p.Print(Mid(mNapomena, myPrinter.ZnakovaUredu * j + 1, myPrinter.ZnakovaUredu))
                        End If
                    Next
                ElseIf Len(mNapomena) > 0 Then
                    p.Print(mNapomena)
                End If
            End If
            p.Print()

            'ISPIS Naziv Pravne Osobe R1 i R2

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija
                p.Write("Stranka :")
            Else
                p.Write(My.Resources.Kupac0)
            End If

            Dim str() As String

            ' The name is wrapped to the page width minus the 1000-unit indent, and each non-empty
            ' piece starts at CurrentX 1000 so it lines up under the text after the label.
            str = SplitLinesWIN(dt.Rows(0).Item("Naziv"), p, p.Width - 1000)
            For i As Integer = 0 To str.Length - 1
                If Not IsNothing(str(i)) Then
                    If Len(str(i)) > 0 Then
                        p.CurrentX = 1000
                        p.Print(str(i))
                    End If
                End If
            Next
            p.CurrentX = 1000
            p.Print(dt.Rows(0).Item("Adresa"))
            p.CurrentX = 1000
            p.Print(dt.Rows(0).Item("PTT") & " " & dt.Rows(0).Item("Grad"))
            p.CurrentX = 1000
            p.Print(dt.Rows(0).Item("Drzava"))

            ' Slovenian receipts show only the PB column as the VAT ID. Other countries print MB
            ' and then OIB, with OIB taken from the PB column.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija
                p.Write("DDV ID:")
                p.CurrentX = 1000
                p.Print(dt.Rows(0).Item("PB"))
            Else
                p.Write(My.Resources.MB)
                p.CurrentX = 1000
                p.Print(dt.Rows(0).Item("MB"))
                p.Write(My.Resources.OIB)
                p.CurrentX = 1000
                p.Print(dt.Rows(0).Item("PB"))
            End If
        End If
        dt = Nothing
        p.Print()
    End Sub


    ''' <summary>
    ''' Builds the customer block as text, and returns "" when the customer ID is not found for the
    ''' current MT. R1GotovinskiCrtice drops the postal code, DizelLozUlje adds the vehicle-booklet
    ''' fields and OpasnaTvar adds the dangerous-goods buyer section.
    ''' </summary>
    Public Function ZaglavljeR1_mali(ByVal IDKupca As Long, Optional ByVal R1GotovinskiCrtice As Boolean = False, Optional ByVal DizelLozUlje As Boolean = False, Optional ByVal OpasnaTvar As Boolean = False) As String

        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ZaglavljeR1_maliWIN(IDKupca)
            Return ""
        End If

        Dim str As String = ""
        Dim i As Integer


        Dim dt As DataTable
        dt = SelectResult("Select * from AdresarEvidencijski Where ID=" + IDKupca.ToString + " and MT=" + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)

        If dt.Rows.Count > 0 Then

            str = vbLf
            ' The invoice title and the R2 note are added only when myPrinter.ESCslip is Nothing,
            ' but the blank line after them is always added.
            If IsNothing(myPrinter.ESCslip) Then
                If Prije_01072013 Then
                    str = str + POS_Sredina(GetSetting(myEXEname, "Param", "VrstaObveznikaR1R2", My.Resources.R_A_Č_U_N_R_1), False, myPrinter.ZnakovaUredu, False, False) + vbLf + vbLf
                ElseIf mR12 = 1 Then
                    str = str + POS_Sredina(My.Resources.R_A_Č_U_N, False, myPrinter.ZnakovaUredu, False, False) + vbLf + vbLf
                ElseIf mR12 = 2 Then
                    str = str + POS_Sredina(My.Resources.R_A_Č_U_N_R_2, False, myPrinter.ZnakovaUredu, False, False) + vbLf + vbLf

                    'NAPOMENA ZA RAČUN R2
                    Dim mNapomena As String = GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna)
                    ' Uses the same chunking as the WIN header, but each piece is centred with
                    ' POS_Sredina and ends with a line feed.
                    If Len(mNapomena) > myPrinter.ZnakovaUredu Then
                        Dim ii As Integer = CInt(Math.Ceiling(Len(mNapomena) / myPrinter.ZnakovaUredu))
                        For j As Integer = 0 To ii - 1
                            If j = 0 Then
                                str = str + POS_Sredina(Mid(mNapomena, 1, myPrinter.ZnakovaUredu), False, myPrinter.ZnakovaUredu, False, False) + vbLf
                            ElseIf j = ii - 1 Then
                                str = str + POS_Sredina(Mid(mNapomena, myPrinter.ZnakovaUredu * j + 1, myPrinter.ZnakovaUredu), False, myPrinter.ZnakovaUredu, False, False) + vbLf
                                Dim xx As Integer = 0
                                xx = Len(mNapomena) - myPrinter.ZnakovaUredu * ii
                                If xx > 0 Then
                                    str = str + POS_Sredina(Right(mNapomena, xx), False, myPrinter.ZnakovaUredu, False, False) + vbLf
                                End If
                            Else
                                str = str + POS_Sredina(Mid(mNapomena, myPrinter.ZnakovaUredu * j + 1, myPrinter.ZnakovaUredu), False, myPrinter.ZnakovaUredu, False, False) + vbLf
                            End If
                        Next
                    ElseIf Len(mNapomena) > 0 Then
                        str = str + POS_Sredina(mNapomena, False, myPrinter.ZnakovaUredu, False, False) + vbLf
                    End If
                End If
            End If
            str = str + vbLf

            'ISPIS Naziv Pravne Osobe R1 i R2

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija

                Dim str24a() As String
                ' The name is wrapped to eight characters less than the line width so that the
                ' eight-character label or indent fits in front of each piece. The label is
                ' attached only to element 0, so if that element is empty it is left out.
                str24a = SplitLinesRAW(dt.Rows(0).Item("Naziv"), myPrinter.ZnakovaUredu - 8)
                For i = 0 To str24a.Length - 1
                    If Not IsNothing(str24a(i)) Then
                        If Len(str24a(i)) > 0 Then
                            If i = 0 Then
                                str = str + My.Resources.Stranka + str24a(0) + vbLf
                            Else
                                str = str + "        " + str24a(i) + vbLf
                            End If
                        End If
                    End If
                Next

            Else

                Dim str24a() As String
                str24a = SplitLinesRAW(dt.Rows(0).Item("Naziv"), myPrinter.ZnakovaUredu - 8)
                For i = 0 To str24a.Length - 1
                    If Not IsNothing(str24a(i)) Then
                        If Len(str24a(i)) > 0 Then
                            If i = 0 Then
                                str = str + My.Resources.Kupac1 + str24a(0) + vbLf
                            Else
                                str = str + "        " + str24a(i) + vbLf
                            End If
                        End If
                    End If
                Next

            End If

            ' Address, city and country lines carry the same eight-space indent, which keeps them
            ' aligned under the wrapped name.
            str = str + "        " & dt.Rows(0).Item("Adresa") & vbLf
            If Not R1GotovinskiCrtice Then
                str = str + "        " & dt.Rows(0).Item("PTT") & " " & dt.Rows(0).Item("Grad") & vbLf
            Else
                str = str + "        " & dt.Rows(0).Item("Grad") & vbLf
            End If

            str = str + "        " & dt.Rows(0).Item("Drzava") & vbLf
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'slovenija
                str = str + "DDV ID: " & dt.Rows(0).Item("PB") & vbLf & vbLf
            Else
                str = str + My.Resources.MB0 & dt.Rows(0).Item("MB") & vbLf
                str = str + My.Resources.OIB2 & dt.Rows(0).Item("PB") & vbLf & vbLf
            End If
            If DizelLozUlje Then
                str += "Izdavatelj knjižice vozila:" + vbLf
                str = str & dt.Rows(0).Item("IzdavateljKnjiziceVozila") & vbLf
                str += "Serijski broj knjižice vozila:" + vbLf
                str = str & dt.Rows(0).Item("SerijskiBrojKnjiziceVozila") & vbLf & vbLf
            End If
            ' This section prints the customer name again under its own heading, then shows the
            ' SerijskiBrojKnjiziceVozila column under the approval-number label.
            If OpasnaTvar Then
                str += "Kupac opasnih sredstava :" + vbLf
                str = str & dt.Rows(0).Item("Naziv") & vbLf
                str += "Boj odobrenja / dozvole ministarstva:" + vbLf
                str = str & dt.Rows(0).Item("SerijskiBrojKnjiziceVozila") & vbLf & vbLf
            End If
        End If
        dt = Nothing

        Return str
    End Function

    ''' <summary>
    ''' Returns a leading line feed and a centred cancellation notice for appending to the receipt,
    ''' or prints it directly in WIN mode.
    ''' </summary>
    Public Function RačunPoništen() As String
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            RačunPoništenWIN()
            Return ""
        End If

        Dim str As String = ""

        str = vbLf
        str = str + POS_Sredina(My.Resources._RAČUN_PONIŠTEN, False, myPrinter.ZnakovaUredu, False, False) + vbLf

        Return str
    End Function

    ''' <summary>
    ''' Prints a blank line and then the centred cancellation notice through POS_Sredina.
    ''' </summary>
    Private Sub RačunPoništenWIN()
        Dim str As String = ""

        p.Print()
        str = POS_Sredina(My.Resources._RAČUN_PONIŠTEN, False, myPrinter.ZnakovaUredu, False, False)
    End Sub
End Module
