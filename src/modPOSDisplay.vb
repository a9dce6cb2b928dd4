' Formats up to three numeric strings or two text rows into two display lines and sends them to an
' external line display, and keeps a form on the last attached screen filled with rows from the
' narudzbe table. PosDisp reads registry values through GetSetting to pick a display type and, for
' type 0, a transport: the OPOS control in mDisp, the native usbpd.dll functions, or a serial COM
' port. PosDisp1 is a serial-only copy of the type 0 layout. Both call TockaZarezDisplay to
' replace separators with two-character sequences, then apply optional letter stripping and
' upper-casing before writing. InitPOSDisplay feeds stored greeting texts through PosDisp, and
' second_screen_refresh switches between two forms and binds the grid.
Imports SmartPOS.modPCKasa
Imports System.Text
Imports System.IO.Ports
Imports System.Windows.Forms

''' <summary>
''' Module members are shared process-wide, so mDisp below is one object used by every OPOS call
''' from any caller.
''' </summary>
Module modPOSDisplay
    ''' <summary>
    ''' Single OPOS line display object created with the module; each OPOS branch opens, claims,
    ''' releases and closes it within one call, so no claim is held between calls.
    ''' </summary>
    Private mDisp As New OposLineDisplay_1_7_Lib.OPOSLineDisplay
    Public CountZarezDisplay As Integer = 0

    ''' <summary>
    ''' Thin wrapper that returns WritePD's result unchanged; the USB branch of PosDisp sends every
    ''' command and row through it and does not check the returned value.
    ''' </summary>
    Public Function mWritePD(ByVal mdata As String, ByVal mLength As Integer) As Integer
        mWritePD = WritePD(mdata, mLength)
    End Function

    ''' <summary>
    ''' Native entry point in usbpd.dll; the empty body is never run because DllImport binds calls
    ''' to the library function, which receives the string and the count the caller passes as
    ''' length.
    ''' </summary>
    <Runtime.InteropServices.DllImport("usbpd.dll")> Public Function WritePD(ByVal data As String, ByVal length As Integer) As Integer

    End Function

    <Runtime.InteropServices.DllImport("usbpd.dll")> Public Function PdState() As Integer

    End Function

    ''' <summary>
    ''' Must be called before any WritePD on the USB path; PosDisp opens the connection at the start
    ''' of every USB update.
    ''' </summary>
    <Runtime.InteropServices.DllImport("usbpd.dll")> Public Function OpenUSBpd() As Integer

    End Function

    ''' <summary>
    ''' Called after the second row has been written on the USB path, ending that update.
    ''' </summary>
    <Runtime.InteropServices.DllImport("usbpd.dll")> Public Function CloseUSBpd() As Integer

    End Function

    ''' <summary>
    ''' Builds two lines from Cijena, Iznos and Kolicina or from the two text rows, then writes them
    ''' using the protocol chosen by TipPOSDisplay and, for type 0, by POSDisplayPort. Which inputs
    ''' are empty picks the layout: all three numeric strings set, only Iznos set, or none set.
    ''' Errors inside each type's block are reported through Poruka and never reach the caller.
    ''' Blink is passed on to the device as an attribute or a trailing command.
    ''' </summary>
    Public Sub PosDisp(ByVal Cijena As String, ByVal Iznos As String, ByVal Kolicina As String, Optional ByVal TekstPrviRed As String = "", Optional ByVal TekstDrugiRed As String = "", Optional ByVal Blink As Boolean = False)
        ' Master switch: nothing is sent unless POSDisplay is "1"; GetSetting returns the default
        ' "0" when the key is missing, so an unconfigured install shows nothing.
        If (GetSetting(myEXEname, "Param", "POSDisplay", "0") = "1") Then


            ' TipPOSDisplay selects protocol and layout: "0" here, then "1", "2" or "4", and "3"
            ' in the nested Else branches; any other value falls through every test and sends
            ' nothing.
            If (GetSetting(myEXEname, "Param", "TipPOSDisplay", "0") = "0") Then

                ' Any exception from formatting, parsing or writing lands in the Catch at the end
                ' of this block and is shown through Poruka rather than rethrown.
                Try
                    Dim Linija1 As String = ""

                    Dim Linija2 As String = ""

                    ' Text rows are remapped per transport before layout: POSDisplayPort "10" uses
                    ' this table, "11" keeps the letters unchanged, and every other value, used
                    ' later as a COM port number, gets the second table. Only TekstPrviRed and
                    ' TekstDrugiRed pass through this remapping; the numeric strings are left as
                    ' they are.
                    If GetSetting(myEXEname, "Param", "POSDisplayPort", "0") = "10" Then
                        TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(134))
                        TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(172))
                        TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(143))
                        TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(230))
                        TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(166))
                        TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(209))
                        TekstPrviRed = Replace(TekstPrviRed, "č", Chr(159))
                        TekstPrviRed = Replace(TekstPrviRed, "š", Chr(230))
                        TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(167))
                        TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(208))

                        TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(134))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(172))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(143))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(230))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(166))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(209))
                        TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(159))
                        TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(230))
                        TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(167))
                        TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(208))
                    Else
                        ' Port "11" skips remapping entirely; its branch sends its own
                        ' character-set command to the device before the rows.
                        If GetSetting(myEXEname, "Param", "POSDisplayPort", "0") <> "11" Then
                            TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(125))
                            TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(94))
                            TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(93))
                            TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(91))
                            TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(64))
                            TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(92))
                            TekstPrviRed = Replace(TekstPrviRed, "č", Chr(126))
                            TekstPrviRed = Replace(TekstPrviRed, "š", Chr(123))
                            TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(96))
                            TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(124))

                            TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(125))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(94))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(93))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(91))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(64))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(92))
                            TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(126))
                            TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(123))
                            TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(96))
                            TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(124))
                        End If
                    End If

                    ' Working variables for the numeric layout: the BezZareza strings hold copies
                    ' with commas removed, the Znamenke counts drive the padding loops, and each
                    ' boolean pair records whether a comma or a dot occurs in one input.
                    Dim CijenaBezZareza As String = ""
                    Dim IznosBezZareza As String = ""
                    Dim KolicinaBezZareza As String = ""

                    Dim ZnamenkeCijena As Integer = 0
                    Dim ZnamenkeIznos As Integer = 0
                    Dim ZnamenkeKolicina As Integer = 0

                    Dim rbrZarez As Integer = 0
                    Dim rbrTocka As Integer = 0
                    Dim rbrTekst As Integer = 0

                    Dim ZarezPostojiCijena As Boolean = False
                    Dim TockaPostojiCijena As Boolean = False

                    Dim ZarezPostojiIznos As Boolean = False
                    Dim TockaPostojiIznos As Boolean = False

                    Dim ZarezPostojiKolicina As Boolean = False
                    Dim TockaPostojiKolicina As Boolean = False

                    ' Three layouts are chosen by which inputs are empty: all three set gives an
                    ' item line, only Iznos set gives a right-aligned amount, none set gives the
                    ' two text rows. Any other mix matches no branch, leaves both lines empty, and
                    ' the blank fill below turns them into 20 spaces each.
                    If Cijena <> "" And Iznos <> "" And Kolicina <> "" Then
                        ' Scans for the first comma only; Exit For stops at the first match
                        ' because only its presence matters for the digit count.
                        For rbrZarez = 0 To Cijena.Length - 1
                            If Cijena(rbrZarez) = "," Then
                                ZarezPostojiCijena = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Cijena.Length - 1
                            If Cijena(rbrTocka) = "." Then
                                TockaPostojiCijena = True
                                Exit For
                            End If
                        Next

                        ' Digit count is the string length with every comma and dot removed.
                        ' Example: "1.234,50" has both, so commas and then dots are stripped,
                        ' leaving "123450" and a count of 6; "12,50" takes the comma-only branch
                        ' and also gives 4 digits for its four figures.
                        If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                            CijenaBezZareza = Replace(Cijena, ",", "")
                            ZnamenkeCijena = Len(Replace(CijenaBezZareza, ".", ""))
                        ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                            ZnamenkeCijena = Len(Replace(Cijena, ",", ""))
                        ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                            ZnamenkeCijena = Len(Replace(Cijena, ".", ""))
                        End If
                        ZarezPostojiCijena = False
                        TockaPostojiCijena = False


                        ' Same comma and dot scan and digit count as for Cijena, kept in the Iznos
                        ' flag pair so the two results do not mix.
                        For rbrZarez = 0 To Iznos.Length - 1
                            If Iznos(rbrZarez) = "," Then
                                ZarezPostojiIznos = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Iznos.Length - 1
                            If Iznos(rbrTocka) = "." Then
                                TockaPostojiIznos = True
                                Exit For
                            End If
                        Next

                        If ZarezPostojiIznos = True And TockaPostojiIznos = True Then
                            IznosBezZareza = Replace(Iznos, ",", "")
                            ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                        ElseIf ZarezPostojiIznos = True And TockaPostojiIznos = False Then
                            ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                        ElseIf ZarezPostojiIznos = False And TockaPostojiIznos = True Then
                            ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                        End If
                        ZarezPostojiIznos = False
                        TockaPostojiIznos = False

                        ' Kolicina is parsed to Single under the current culture and assigned back
                        ' to the String, so it now holds the number's own formatting: "2,000" in a
                        ' comma-decimal culture becomes "2", dropping trailing zeros. A
                        ' non-numeric Kolicina throws here and ends in the Poruka catch.
                        Kolicina = Convert.ToSingle(Kolicina)
                        For rbrZarez = 0 To Kolicina.Length - 1
                            If Kolicina(rbrZarez) = "," Then
                                ZarezPostojiKolicina = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Kolicina.Length - 1
                            If Kolicina(rbrTocka) = "." Then
                                TockaPostojiKolicina = True
                                Exit For
                            End If
                        Next

                        If ZarezPostojiKolicina = True And TockaPostojiKolicina = True Then
                            KolicinaBezZareza = Replace(Kolicina, ",", "")
                            ZnamenkeKolicina = Len(Replace(KolicinaBezZareza, ".", ""))
                        ElseIf ZarezPostojiKolicina = True And TockaPostojiKolicina = False Then
                            ZnamenkeKolicina = Len(Replace(Kolicina, ",", ""))
                        ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = True Then
                            ZnamenkeKolicina = Len(Replace(Kolicina, ".", ""))
                        ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = False Then
                            ZnamenkeKolicina = Len(Kolicina)
                        End If

                        ' Separators are converted only after the digit counts were taken from the
                        ' raw strings, so the padding below counts digits and ignores the
                        ' two-character pair TockaZarezDisplay puts in place of each separator.
                        Linija1 = TockaZarezDisplay(Cijena)
                        Linija2 = TockaZarezDisplay(Iznos)
                        Dim Linija3 As String = TockaZarezDisplay(Kolicina)

                        ' Cijena is left-aligned in a 7-digit field by appending spaces, Iznos
                        ' right-aligned in 7 by prepending, Kolicina right-aligned in 4. For
                        ' Cijena "12,50" with 4 digits the loop adds 3 spaces; when a count
                        ' reaches or passes its width the loop runs zero times and nothing is
                        ' trimmed.
                        For rbrTekst = 1 To 7 - ZnamenkeCijena
                            Linija1 += " "
                        Next
                        For rbrTekst = 1 To 7 - ZnamenkeIznos
                            Linija2 = " " & Linija2
                        Next
                        For rbrTekst = 1 To 4 - ZnamenkeKolicina
                            Linija3 = " " & Linija3
                        Next

                        ' Assembled item line: price field, an x, the quantity field, one space,
                        ' then the amount field. Example: Cijena "12,50", Kolicina "2" and Iznos
                        ' "25,00" give the converted price with 3 trailing spaces, "x", 3 spaces
                        ' and "2", a space, then 3 spaces and the converted amount.
                        Linija1 = Linija1 & "x" & Linija3 & " " & Linija2

                        ' Second line carries TekstDrugiRed cut to its first 20 characters and
                        ' padded with spaces to exactly 20; TekstPrviRed is not shown in this
                        ' layout.
                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                    ElseIf Cijena = "" And Iznos <> "" And Kolicina = "" Then
                        ' The amount-only layout reuses the Cijena flag pair for its scan; both
                        ' are still False from their declarations because the item branch did not
                        ' run.
                        For rbrZarez = 0 To Iznos.Length - 1
                            If Iznos(rbrZarez) = "," Then
                                ZarezPostojiCijena = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Iznos.Length - 1
                            If Iznos(rbrTocka) = "." Then
                                TockaPostojiCijena = True
                                Exit For
                            End If
                        Next


                        If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                            IznosBezZareza = Replace(Iznos, ",", "")
                            ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                        ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                            ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                        ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                            ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                        End If

                        Linija2 = TockaZarezDisplay(Iznos)

                        ' Right-aligns the amount across 20 positions by its digit count: "100,00"
                        ' has 5 digits and gets 15 leading spaces before the converted text.
                        For rbrTekst = 1 To 20 - ZnamenkeIznos
                            Linija2 = " " & Linija2
                        Next

                        ' The amount becomes the first line, and Linija2 is then reused for the
                        ' text row.
                        Linija1 = Linija2

                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                    ElseIf Cijena = "" And Iznos = "" And Kolicina = "" Then
                        ' Text-only layout, used by InitPOSDisplay: each row is cut or padded to
                        ' exactly 20 characters, so longer text is truncated.
                        Linija1 = Mid(TekstPrviRed, 1, 20).PadRight(20, " ")
                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")
                    End If

                    ' An argument mix that matched no layout still writes two 20-space lines, so
                    ' the device shows blank rows rather than leftover text.
                    If Linija1 = "" Then Linija1 = "                    "
                    If Linija2 = "" Then Linija2 = "                    "

                    ' Optional replacement of the ten accented letters with plain ASCII on the
                    ' finished lines. It runs after the per-transport remapping above, so on those
                    ' paths it only meets letters the remapping left in place, as on port "11".
                    If GetSetting(myEXEname, "Param", "POSDisplayReplaceHRSlova", "0") = "1" Then
                        Linija1 = Replace(Linija1, "Š", "S")
                        Linija1 = Replace(Linija1, "Đ", "D")
                        Linija1 = Replace(Linija1, "Č", "C")
                        Linija1 = Replace(Linija1, "Ć", "C")
                        Linija1 = Replace(Linija1, "Ž", "Z")
                        Linija1 = Replace(Linija1, "š", "s")
                        Linija1 = Replace(Linija1, "đ", "d")
                        Linija1 = Replace(Linija1, "č", "c")
                        Linija1 = Replace(Linija1, "ć", "c")
                        Linija1 = Replace(Linija1, "ž", "z")

                        Linija2 = Replace(Linija2, "Š", "S")
                        Linija2 = Replace(Linija2, "Đ", "D")
                        Linija2 = Replace(Linija2, "Č", "C")
                        Linija2 = Replace(Linija2, "Ć", "C")
                        Linija2 = Replace(Linija2, "Ž", "Z")
                        Linija2 = Replace(Linija2, "š", "s")
                        Linija2 = Replace(Linija2, "đ", "d")
                        Linija2 = Replace(Linija2, "č", "c")
                        Linija2 = Replace(Linija2, "ć", "c")
                        Linija2 = Replace(Linija2, "ž", "z")
                    End If

                    ' Optional upper-casing runs last, after every remap and replacement, so it
                    ' applies to whatever letters remain in both lines.
                    If GetSetting(myEXEname, "Param", "POSDisplayVelikaSlova", "0") = "1" Then
                        Linija1 = UCase(Linija1)
                        Linija2 = UCase(Linija2)
                    End If


                    ' Transport is chosen again by POSDisplayPort: "10" goes through the OPOS
                    ' object, "11" through usbpd.dll, and any other value is used as a COM port
                    ' number.
                    If GetSetting(myEXEname, "Param", "POSDisplayPort", "0") = "10" Then

                        With mDisp
                            ' Opens the OPOS device by the logical name "posdisplay"; type 3
                            ' further down opens a different name, "display", on the same object.
                            .Open("posdisplay")
                            Try
                            ' Claim waits up to 1000 milliseconds for exclusive access; if it
                            ' throws, the Finally below still closes the device before the outer
                            ' Catch reports the error.
                            .Claim(1000)
                            .DeviceEnabled = True
                            ' Set after enabling and before any text is sent, so the remapped text
                            ' rows are written under this character set.
                            .CharacterSet = 852
                            ' Clears the screen first so text from the previous call does not
                            ' remain beside shorter lines.
                            .ClearText()
                            ' Rows 1 and 2 at column 0 receive the two lines; the last argument is
                            ' the attribute, 1 when Blink is set and 0 otherwise.
                            If Blink Then
                                .DisplayTextAt(1, 0, Linija1, 1)
                                .DisplayTextAt(2, 0, Linija2, 1)
                            Else
                                .DisplayTextAt(1, 0, Linija1, 0)
                                .DisplayTextAt(2, 0, Linija2, 0)
                            End If
                            Finally
                            ' Releases only a claim that was actually obtained, then closes, so
                            ' after a failed Claim or display call the shared mDisp is closed and
                            ' can be opened again next time; the exception still reaches the outer
                            ' Catch.
                            If .Claimed Then .ReleaseDevice()
                            .Close()
                            End Try

                        End With

                    Else
                        If GetSetting(myEXEname, "Param", "POSDisplayPort", "0") = "11" Then
                            Try
                                ' Opens the USB connection for this update. Any exception in this
                                ' block is swallowed by the empty Catch below, so USB failures
                                ' produce no Poruka message, unlike the other transports.
                                OpenUSBpd()
                                Dim TekstReda As String = ""

                                ' Each row is preceded by its own four-character prefix; the two
                                ' prefixes differ only in their last character, USBBuffer1 going
                                ' before Linija2 and USBBuffer2 before Linija1.
                                Dim USBBuffer1 As String = Chr(31) + "$" + Chr(0) + Chr(0)
                                Dim USBBuffer2 As String = Chr(31) + "$" + Chr(0) + Chr(1)
                                Dim Naredba As String = Chr(27) + "H" + Chr(0)

                                ' Naredba is reused for each command, and its own length is passed
                                ' every time so the native call sends exactly those characters;
                                ' the four commands go out before any row.
                                Naredba = Chr(27) + "@"
                                mWritePD(Naredba, Naredba.Length) 'initialize

                                Naredba = Chr(12)
                                mWritePD(Naredba, Naredba.Length) 'clear screen

                                Naredba = Chr(11)
                                mWritePD(Naredba, Naredba.Length) 'Home Cursor

                                Naredba = Chr(27) + Chr(82) & Chr(11)
                                mWritePD(Naredba, Naredba.Length) 'Set international character set

                                ' Linija2, the text row in the numeric layouts, is written first
                                ' after USBBuffer1, then Linija1 after USBBuffer2; each length
                                ' passed is the string's character count.
                                TekstReda = Linija2
                                mWritePD(USBBuffer1, USBBuffer1.Length)
                                mWritePD(TekstReda, TekstReda.Length)

                                TekstReda = Linija1
                                mWritePD(USBBuffer2, USBBuffer2.Length)
                                mWritePD(TekstReda, TekstReda.Length)
                                CloseUSBpd()

                            Catch ex As Exception
                            End Try
                        Else
                            ' Opens "COM" plus the POSDisplayPort value, e.g. "3" becomes COM3, at
                            ' 9600 baud, no parity and 8 data bits; Using disposes the port even
                            ' when a write throws.
                            Using port As SerialPort = My.Computer.Ports.OpenSerialPort("COM" & GetSetting(myEXEname, "Param", "POSDisplayPort", 0), 9600, Parity.None, 8)

                                ' Same four command sequences, in the same order, as the USB
                                ' branch sends; WriteLine appends the port's NewLine after each
                                ' one.
                                port.WriteLine(Chr(27) + Chr(64))


                                port.WriteLine(Chr(12))


                                port.WriteLine(Chr(11))


                                port.WriteLine(Chr(27) + Chr(82) & Chr(11))

                                ' The Chr(31) "E" command is sent with 9 after the text when Blink
                                ' is set, and with 0 before the text otherwise. Both lines go in
                                ' one write, Linija1 then Linija2, so the second line starts after
                                ' however many characters Linija1 holds.
                                If Blink Then
                                    port.WriteLine(Linija1 & Linija2)
                                    port.WriteLine(Chr(31) + "E" & Chr(9))
                                Else
                                    port.WriteLine(Chr(31) + "E" & Chr(0))
                                    port.WriteLine(Linija1 & Linija2)

                                End If
                                port.Close()
                            End Using
                        End If
                    End If

                Catch ex As Exception
                    ' Poruka is the shared message routine, called with the resource message.
                    ' The exception is not passed to the caller.
                    Poruka(My.Resources.GREŠKA_PRI_ISPISU_PODATAKA_NA_)
                End Try

            Else
                ' Type "1" is serial only and skips TockaZarezDisplay: the raw strings are padded
                ' by their full length, separators included.
                If (GetSetting(myEXEname, "Param", "TipPOSDisplay", "0") = "1") Then

                    Try
                        Dim Linija1 As String = ""

                        Dim Linija2 As String = ""

                        ' Text rows always get the second remap table here, whatever
                        ' POSDisplayPort holds.
                        TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(125))
                        TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(94))
                        TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(93))
                        TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(91))
                        TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(64))
                        TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(92))
                        TekstPrviRed = Replace(TekstPrviRed, "č", Chr(126))
                        TekstPrviRed = Replace(TekstPrviRed, "š", Chr(123))
                        TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(96))
                        TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(124))

                        TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(125))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(94))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(93))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(91))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(64))
                        TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(92))
                        TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(126))
                        TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(123))
                        TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(96))
                        TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(124))

                        Dim Linija1Cijena As String = ""
                        Dim Linija1Iznos As String = ""
                        Dim Linija1Kolicina As String = ""

                        ' Item layout without separator conversion: Cijena is padded on the right
                        ' to 10 characters and Kolicina on the left to 7, both measured with Len.
                        ' Example: "12,50" gets 5 trailing spaces and "2" gets 6 leading ones,
                        ' giving a 20-character line "12,50      x       2".
                        If Cijena <> "" And Iznos <> "" And Kolicina <> "" Then
                            Linija1Cijena = Cijena
                            Linija1Kolicina = Kolicina

                            For rbr = 1 To 10 - Len(Linija1Cijena)
                                Linija1Cijena += " "
                            Next
                            For rbr = 1 To 7 - Len(Linija1Kolicina)
                                Linija1Kolicina = " " & Linija1Kolicina
                            Next

                            ' The line totals 10 + 3 + 7 = 20 characters when neither field
                            ' exceeds its width; Iznos is not part of this layout.
                            Linija1 = Linija1Cijena & " x " & Linija1Kolicina
                            Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                        ElseIf Cijena = "" And Iznos <> "" And Kolicina = "" Then
                            ' Iznos is right-aligned to 20 by its full length, e.g. "25,00" gets
                            ' 15 leading spaces.
                            Linija1Iznos = Iznos

                            For rbr = 1 To 20 - Len(Linija1Iznos)
                                Linija1Iznos = " " & Linija1Iznos
                            Next
                            Linija1 = Linija1Iznos
                            Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                        ElseIf Cijena = "" And Iznos = "" And Kolicina = "" Then
                            Linija1 = Mid(TekstPrviRed, 1, 20).PadRight(20, " ")
                            Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                        End If

                        ' Same blank fill as type 0, so an unmatched argument mix still writes two
                        ' lines of 20 spaces.
                        If Linija1 = "" Then Linija1 = "                    "
                        If Linija2 = "" Then Linija2 = "                    "

                        If GetSetting(myEXEname, "Param", "POSDisplayReplaceHRSlova", "0") = "1" Then
                            Linija1 = Replace(Linija1, "Š", "S")
                            Linija1 = Replace(Linija1, "Đ", "D")
                            Linija1 = Replace(Linija1, "Č", "C")
                            Linija1 = Replace(Linija1, "Ć", "C")
                            Linija1 = Replace(Linija1, "Ž", "Z")
                            Linija1 = Replace(Linija1, "š", "s")
                            Linija1 = Replace(Linija1, "đ", "d")
                            Linija1 = Replace(Linija1, "č", "c")
                            Linija1 = Replace(Linija1, "ć", "c")
                            Linija1 = Replace(Linija1, "ž", "z")

                            Linija2 = Replace(Linija2, "Š", "S")
                            Linija2 = Replace(Linija2, "Đ", "D")
                            Linija2 = Replace(Linija2, "Č", "C")
                            Linija2 = Replace(Linija2, "Ć", "C")
                            Linija2 = Replace(Linija2, "Ž", "Z")
                            Linija2 = Replace(Linija2, "š", "s")
                            Linija2 = Replace(Linija2, "đ", "d")
                            Linija2 = Replace(Linija2, "č", "c")
                            Linija2 = Replace(Linija2, "ć", "c")
                            Linija2 = Replace(Linija2, "ž", "z")
                        End If


                        If GetSetting(myEXEname, "Param", "POSDisplayVelikaSlova", "0") = "1" Then
                            Linija1 = UCase(Linija1)
                            Linija2 = UCase(Linija2)
                        End If



                        ' Port is opened only after formatting; the port number comes from
                        ' POSDisplayPort exactly as in type 0.
                        Using port As SerialPort = My.Computer.Ports.OpenSerialPort("COM" & GetSetting(myEXEname, "Param", "POSDisplayPort", 0), 9600, Parity.None, 8)
                            'Očisti ekran
                            port.WriteLine(Chr(27) + Chr(64))

                            ' Only the first two of type 0's four commands are sent here, with no
                            ' home or character-set command.
                            port.WriteLine(Chr(12))

                            ' Unlike types 0 and "2"/"4", the lines are written as Linija2 then
                            ' Linija1, so the text row is sent before the numeric line; the Blink
                            ' command order matches type 0.
                            If Blink Then
                                port.WriteLine(Linija2 & Linija1)
                                port.WriteLine(Chr(31) + "E" & Chr(9))
                            Else
                                port.WriteLine(Chr(31) + "E" & Chr(0))
                                port.WriteLine(Linija2 & Linija1)

                            End If

                            port.Close()
                        End Using

                    Catch ex As Exception
                        Poruka(My.Resources.GREŠKA_PRI_ISPISU_PODATAKA_NA_)
                    End Try
                Else
                    ' Types "2" and "4" share one path: type 0's separator-converting layout,
                    ' always over serial, with the second remap table for the text rows.
                    If (GetSetting(myEXEname, "Param", "TipPOSDisplay", "0") = "2") Or (GetSetting(myEXEname, "Param", "TipPOSDisplay", "0") = "4") Then

                        Try
                            Dim Linija1 As String = ""

                            Dim Linija2 As String = ""

                            TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(125))
                            TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(94))
                            TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(93))
                            TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(91))
                            TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(64))
                            TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(92))
                            TekstPrviRed = Replace(TekstPrviRed, "č", Chr(126))
                            TekstPrviRed = Replace(TekstPrviRed, "š", Chr(123))
                            TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(96))
                            TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(124))

                            TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(125))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(94))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(93))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(91))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(64))
                            TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(92))
                            TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(126))
                            TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(123))
                            TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(96))
                            TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(124))

                            ' Digit counting, padding and the three layouts below are the same as
                            ' in type 0 and in PosDisp1, so the widths 7, 4 and 20 must be changed
                            ' in all three places together to keep them alike.
                            Dim CijenaBezZareza As String = ""
                            Dim IznosBezZareza As String = ""
                            Dim KolicinaBezZareza As String = ""

                            Dim ZnamenkeCijena As Integer = 0
                            Dim ZnamenkeIznos As Integer = 0
                            Dim ZnamenkeKolicina As Integer = 0

                            Dim rbrZarez As Integer = 0
                            Dim rbrTocka As Integer = 0
                            Dim rbrTekst As Integer = 0

                            Dim ZarezPostojiCijena As Boolean = False
                            Dim TockaPostojiCijena As Boolean = False

                            Dim ZarezPostojiIznos As Boolean = False
                            Dim TockaPostojiIznos As Boolean = False

                            Dim ZarezPostojiKolicina As Boolean = False
                            Dim TockaPostojiKolicina As Boolean = False

                            ' Same three-way choice as type 0: all numeric strings set, only Iznos
                            ' set, or none set; other mixes fall to the blank fill.
                            If Cijena <> "" And Iznos <> "" And Kolicina <> "" Then
                                For rbrZarez = 0 To Cijena.Length - 1
                                    If Cijena(rbrZarez) = "," Then
                                        ZarezPostojiCijena = True
                                        Exit For
                                    End If
                                Next

                                For rbrTocka = 0 To Cijena.Length - 1
                                    If Cijena(rbrTocka) = "." Then
                                        TockaPostojiCijena = True
                                        Exit For
                                    End If
                                Next

                                If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                                    CijenaBezZareza = Replace(Cijena, ",", "")
                                    ZnamenkeCijena = Len(Replace(CijenaBezZareza, ".", ""))
                                ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                                    ZnamenkeCijena = Len(Replace(Cijena, ",", ""))
                                ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                                    ZnamenkeCijena = Len(Replace(Cijena, ".", ""))
                                End If
                                ZarezPostojiCijena = False
                                TockaPostojiCijena = False


                                For rbrZarez = 0 To Iznos.Length - 1
                                    If Iznos(rbrZarez) = "," Then
                                        ZarezPostojiIznos = True
                                        Exit For
                                    End If
                                Next

                                For rbrTocka = 0 To Iznos.Length - 1
                                    If Iznos(rbrTocka) = "." Then
                                        TockaPostojiIznos = True
                                        Exit For
                                    End If
                                Next

                                If ZarezPostojiIznos = True And TockaPostojiIznos = True Then
                                    IznosBezZareza = Replace(Iznos, ",", "")
                                    ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                                ElseIf ZarezPostojiIznos = True And TockaPostojiIznos = False Then
                                    ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                                ElseIf ZarezPostojiIznos = False And TockaPostojiIznos = True Then
                                    ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                                End If
                                ZarezPostojiIznos = False
                                TockaPostojiIznos = False

                                ' Kolicina is reformatted through Single here as in type 0, so a
                                ' non-numeric value throws and ends in the Poruka catch.
                                Kolicina = Convert.ToSingle(Kolicina)
                                For rbrZarez = 0 To Kolicina.Length - 1
                                    If Kolicina(rbrZarez) = "," Then
                                        ZarezPostojiKolicina = True
                                        Exit For
                                    End If
                                Next

                                For rbrTocka = 0 To Kolicina.Length - 1
                                    If Kolicina(rbrTocka) = "." Then
                                        TockaPostojiKolicina = True
                                        Exit For
                                    End If
                                Next

                                If ZarezPostojiKolicina = True And TockaPostojiKolicina = True Then
                                    KolicinaBezZareza = Replace(Kolicina, ",", "")
                                    ZnamenkeKolicina = Len(Replace(KolicinaBezZareza, ".", ""))
                                ElseIf ZarezPostojiKolicina = True And TockaPostojiKolicina = False Then
                                    ZnamenkeKolicina = Len(Replace(Kolicina, ",", ""))
                                ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = True Then
                                    ZnamenkeKolicina = Len(Replace(Kolicina, ".", ""))
                                ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = False Then
                                    ZnamenkeKolicina = Len(Kolicina)
                                End If

                                ' Separators are converted after the counts were taken, so padding
                                ' counts digits only, as in type 0.
                                Linija1 = TockaZarezDisplay(Cijena)
                                Linija2 = TockaZarezDisplay(Iznos)
                                Dim Linija3 As String = TockaZarezDisplay(Kolicina)

                                For rbrTekst = 1 To 7 - ZnamenkeCijena
                                    Linija1 += " "
                                Next
                                For rbrTekst = 1 To 7 - ZnamenkeIznos
                                    Linija2 = " " & Linija2
                                Next
                                For rbrTekst = 1 To 4 - ZnamenkeKolicina
                                    Linija3 = " " & Linija3
                                Next

                                ' Same item line as type 0: price field, x, quantity field, a
                                ' space, amount field.
                                Linija1 = Linija1 & "x" & Linija3 & " " & Linija2

                                Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                            ElseIf Cijena = "" And Iznos <> "" And Kolicina = "" Then
                                For rbrZarez = 0 To Iznos.Length - 1
                                    If Iznos(rbrZarez) = "," Then
                                        ZarezPostojiCijena = True
                                        Exit For
                                    End If
                                Next

                                For rbrTocka = 0 To Iznos.Length - 1
                                    If Iznos(rbrTocka) = "." Then
                                        TockaPostojiCijena = True
                                        Exit For
                                    End If
                                Next


                                If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                                    IznosBezZareza = Replace(Iznos, ",", "")
                                    ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                                ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                                    ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                                ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                                    ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                                End If

                                ' Amount-only line right-aligned by digit count across 20
                                ' positions, then moved to Linija1 so Linija2 can hold the text
                                ' row.
                                Linija2 = TockaZarezDisplay(Iznos)

                                For rbrTekst = 1 To 20 - ZnamenkeIznos
                                    Linija2 = " " & Linija2
                                Next

                                Linija1 = Linija2

                                Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                            ElseIf Cijena = "" And Iznos = "" And Kolicina = "" Then
                                Linija1 = Mid(TekstPrviRed, 1, 20).PadRight(20, " ")
                                Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")
                            End If


                            ' Blank fill as in type 0.
                            If Linija1 = "" Then Linija1 = "                    "
                            If Linija2 = "" Then Linija2 = "                    "

                            If GetSetting(myEXEname, "Param", "POSDisplayReplaceHRSlova", "0") = "1" Then
                                Linija1 = Replace(Linija1, "Š", "S")
                                Linija1 = Replace(Linija1, "Đ", "D")
                                Linija1 = Replace(Linija1, "Č", "C")
                                Linija1 = Replace(Linija1, "Ć", "C")
                                Linija1 = Replace(Linija1, "Ž", "Z")
                                Linija1 = Replace(Linija1, "š", "s")
                                Linija1 = Replace(Linija1, "đ", "d")
                                Linija1 = Replace(Linija1, "č", "c")
                                Linija1 = Replace(Linija1, "ć", "c")
                                Linija1 = Replace(Linija1, "ž", "z")

                                Linija2 = Replace(Linija2, "Š", "S")
                                Linija2 = Replace(Linija2, "Đ", "D")
                                Linija2 = Replace(Linija2, "Č", "C")
                                Linija2 = Replace(Linija2, "Ć", "C")
                                Linija2 = Replace(Linija2, "Ž", "Z")
                                Linija2 = Replace(Linija2, "š", "s")
                                Linija2 = Replace(Linija2, "đ", "d")
                                Linija2 = Replace(Linija2, "č", "c")
                                Linija2 = Replace(Linija2, "ć", "c")
                                Linija2 = Replace(Linija2, "ž", "z")
                            End If

                            If GetSetting(myEXEname, "Param", "POSDisplayVelikaSlova", "0") = "1" Then
                                Linija1 = UCase(Linija1)
                                Linija2 = UCase(Linija2)
                            End If


                            ' Besides the sequences shared with type 0, this path sends Chr(31)
                            ' "C" with 0 right after the first command and uses 14 instead of 11
                            ' as the last character of the Chr(27) Chr(82) command.
                            Using port As SerialPort = My.Computer.Ports.OpenSerialPort("COM" & GetSetting(myEXEname, "Param", "POSDisplayPort", 0), 9600, Parity.None, 8)
                                port.WriteLine(Chr(27) + Chr(64))
                                port.WriteLine(Chr(31) + "C" & Chr(0))
                                port.WriteLine(Chr(12))
                                port.WriteLine(Chr(11))
                                port.WriteLine(Chr(27) + Chr(82) & Chr(14))

                                ' Blink handling and write order follow type 0: Linija1 then
                                ' Linija2 in one write, with the Chr(31) "E" command after the
                                ' text when blinking and before it otherwise.
                                If Blink Then
                                    port.WriteLine(Linija1 & Linija2)
                                    port.WriteLine(Chr(31) + "E" & Chr(9))
                                Else
                                    port.WriteLine(Chr(31) + "E" & Chr(0))
                                    port.WriteLine(Linija1 & Linija2)

                                End If
                                port.Close()
                            End Using
                        Catch ex As Exception
                            Poruka(My.Resources.GREŠKA_PRI_ISPISU_PODATAKA_NA_)
                        End Try

                    Else
                        ' Type "3" uses the OPOS object with device name "display", the first
                        ' remap table, and type 1's unconverted 10/7/20 padding.
                        If (GetSetting(myEXEname, "Param", "TipPOSDisplay", "0") = "3") Then
                            Try
                                Dim Linija1 As String = ""

                                Dim Linija2 As String = ""

                                ' The text rows get the same table as the OPOS branch of type 0.
                                TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(134))
                                TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(172))
                                TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(143))
                                TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(230))
                                TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(166))
                                TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(209))
                                TekstPrviRed = Replace(TekstPrviRed, "č", Chr(159))
                                TekstPrviRed = Replace(TekstPrviRed, "š", Chr(230))
                                TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(167))
                                TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(208))

                                TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(134))
                                TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(172))
                                TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(143))
                                TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(230))
                                TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(166))
                                TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(209))
                                TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(159))
                                TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(230))
                                TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(167))
                                TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(208))

                                Dim Linija1Cijena As String = ""
                                Dim Linija1Iznos As String = ""
                                Dim Linija1Kolicina As String = ""

                                ' Same unconverted layouts as type 1: 10-character price, " x ",
                                ' 7-character quantity, or a 20-character right-aligned amount.
                                If Cijena <> "" And Iznos <> "" And Kolicina <> "" Then
                                    Linija1Cijena = Cijena
                                    Linija1Kolicina = Kolicina

                                    For rbr = 1 To 10 - Len(Linija1Cijena)
                                        Linija1Cijena += " "
                                    Next
                                    For rbr = 1 To 7 - Len(Linija1Kolicina)
                                        Linija1Kolicina = " " & Linija1Kolicina
                                    Next

                                    Linija1 = Linija1Cijena & " x " & Linija1Kolicina
                                    Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                                ElseIf Cijena = "" And Iznos <> "" And Kolicina = "" Then
                                    Linija1Iznos = Iznos

                                    For rbr = 1 To 20 - Len(Linija1Iznos)
                                        Linija1Iznos = " " & Linija1Iznos
                                    Next
                                    Linija1 = Linija1Iznos
                                    Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                                ElseIf Cijena = "" And Iznos = "" And Kolicina = "" Then
                                    Linija1 = Mid(TekstPrviRed, 1, 20).PadRight(20, " ")
                                    Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                                End If


                                ' Blank fill, so both DisplayTextAt calls below always receive a
                                ' non-empty line.
                                If Linija1 = "" Then Linija1 = "                    "
                                If Linija2 = "" Then Linija2 = "                    "

                                If GetSetting(myEXEname, "Param", "POSDisplayReplaceHRSlova", "0") = "1" Then
                                    Linija1 = Replace(Linija1, "Š", "S")
                                    Linija1 = Replace(Linija1, "Đ", "D")
                                    Linija1 = Replace(Linija1, "Č", "C")
                                    Linija1 = Replace(Linija1, "Ć", "C")
                                    Linija1 = Replace(Linija1, "Ž", "Z")
                                    Linija1 = Replace(Linija1, "š", "s")
                                    Linija1 = Replace(Linija1, "đ", "d")
                                    Linija1 = Replace(Linija1, "č", "c")
                                    Linija1 = Replace(Linija1, "ć", "c")
                                    Linija1 = Replace(Linija1, "ž", "z")

                                    Linija2 = Replace(Linija2, "Š", "S")
                                    Linija2 = Replace(Linija2, "Đ", "D")
                                    Linija2 = Replace(Linija2, "Č", "C")
                                    Linija2 = Replace(Linija2, "Ć", "C")
                                    Linija2 = Replace(Linija2, "Ž", "Z")
                                    Linija2 = Replace(Linija2, "š", "s")
                                    Linija2 = Replace(Linija2, "đ", "d")
                                    Linija2 = Replace(Linija2, "č", "c")
                                    Linija2 = Replace(Linija2, "ć", "c")
                                    Linija2 = Replace(Linija2, "ž", "z")
                                End If

                                If GetSetting(myEXEname, "Param", "POSDisplayVelikaSlova", "0") = "1" Then
                                    Linija1 = UCase(Linija1)
                                    Linija2 = UCase(Linija2)
                                End If

                                With mDisp
                                    ' Opens the logical name "display"; claim, enable and
                                    ' character set follow in the same order as the port-10 path.
                                    .Open("display")
                                    Try
                                    .Claim(1000)
                                    .DeviceEnabled = True
                                    .CharacterSet = 852
                                    .ClearText()
                                    ' Linija2 goes to row 0 and Linija1 to row 1, whereas the
                                    ' port-10 path writes Linija1 and Linija2 to rows 1 and 2; the
                                    ' attribute is again 1 for Blink and 0 otherwise.
                                    If Blink Then
                                        .DisplayTextAt(1, 0, Linija1, 1)
                                        .DisplayTextAt(0, 0, Linija2, 1)
                                    Else
                                        .DisplayTextAt(1, 0, Linija1, 0)
                                        .DisplayTextAt(0, 0, Linija2, 0)
                                    End If
                                    Finally
                                    ' As in the port-10 path, the claim is released only if held
                                    ' and the device is always closed, leaving mDisp free for the
                                    ' next call.
                                    If .Claimed Then .ReleaseDevice()
                                    .Close()
                                    End Try

                                End With

                            Catch ex As Exception
                                ' Same Poruka reporting as in type 0.
                                Poruka(My.Resources.GREŠKA_PRI_ISPISU_PODATAKA_NA_)
                            End Try
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serial-only variant of type 0's layout that ignores TipPOSDisplay and never uses OPOS or
    ''' USB. It opens the COM port and sends its four leading commands before formatting, so a
    ''' formatting exception, such as a non-numeric Kolicina, arrives after the display has already
    ''' received those commands. Errors go to Poruka and are not rethrown.
    ''' </summary>
    Public Sub PosDisp1(ByVal Cijena As String, ByVal Iznos As String, ByVal Kolicina As String, Optional ByVal TekstPrviRed As String = "", Optional ByVal TekstDrugiRed As String = "", Optional ByVal Blink As Boolean = False)
        ' Same master switch as PosDisp: nothing happens unless POSDisplay is "1".
        If GetSetting(myEXEname, "Param", "POSDisplay", "0") = "1" Then

            Try


                Dim Linija1 As String = ""

                Dim Linija2 As String = ""

                ' Text rows always get the second remap table, as in types "1", "2" and "4".
                TekstPrviRed = Replace(TekstPrviRed, "ć", Chr(125))
                TekstPrviRed = Replace(TekstPrviRed, "Č", Chr(94))
                TekstPrviRed = Replace(TekstPrviRed, "Ć", Chr(93))
                TekstPrviRed = Replace(TekstPrviRed, "Š", Chr(91))
                TekstPrviRed = Replace(TekstPrviRed, "Ž", Chr(64))
                TekstPrviRed = Replace(TekstPrviRed, "Đ", Chr(92))
                TekstPrviRed = Replace(TekstPrviRed, "č", Chr(126))
                TekstPrviRed = Replace(TekstPrviRed, "š", Chr(123))
                TekstPrviRed = Replace(TekstPrviRed, "ž", Chr(96))
                TekstPrviRed = Replace(TekstPrviRed, "đ", Chr(124))

                TekstDrugiRed = Replace(TekstDrugiRed, "ć", Chr(125))
                TekstDrugiRed = Replace(TekstDrugiRed, "Č", Chr(94))
                TekstDrugiRed = Replace(TekstDrugiRed, "Ć", Chr(93))
                TekstDrugiRed = Replace(TekstDrugiRed, "Š", Chr(91))
                TekstDrugiRed = Replace(TekstDrugiRed, "Ž", Chr(64))
                TekstDrugiRed = Replace(TekstDrugiRed, "Đ", Chr(92))
                TekstDrugiRed = Replace(TekstDrugiRed, "č", Chr(126))
                TekstDrugiRed = Replace(TekstDrugiRed, "š", Chr(123))
                TekstDrugiRed = Replace(TekstDrugiRed, "ž", Chr(96))
                TekstDrugiRed = Replace(TekstDrugiRed, "đ", Chr(124))

                Dim CijenaBezZareza As String = ""
                Dim IznosBezZareza As String = ""
                Dim KolicinaBezZareza As String = ""

                Dim ZnamenkeCijena As Integer = 0
                Dim ZnamenkeIznos As Integer = 0
                Dim ZnamenkeKolicina As Integer = 0

                Dim rbrZarez As Integer = 0
                Dim rbrTocka As Integer = 0
                Dim rbrTekst As Integer = 0

                Dim ZarezPostojiCijena As Boolean = False
                Dim TockaPostojiCijena As Boolean = False

                Dim ZarezPostojiIznos As Boolean = False
                Dim TockaPostojiIznos As Boolean = False

                Dim ZarezPostojiKolicina As Boolean = False
                Dim TockaPostojiKolicina As Boolean = False

                ' The port stays open for the whole formatting step because the lines are written
                ' inside this Using block; it is disposed even if formatting throws.
                Using port As SerialPort = My.Computer.Ports.OpenSerialPort("COM" & GetSetting(myEXEname, "Param", "POSDisplayPort", 0), 9600, Parity.None, 8)
                    ' Same four leading sequences as PosDisp's serial branch of type 0, sent
                    ' before any line is built.
                    port.WriteLine(Chr(27) + Chr(64))

                    port.WriteLine(Chr(12))

                    port.WriteLine(Chr(11))

                    port.WriteLine(Chr(27) + Chr(82) & Chr(11))

                    ' Same three layouts as PosDisp type 0, chosen by which of the three numeric
                    ' strings are empty.
                    If Cijena <> "" And Iznos <> "" And Kolicina <> "" Then
                        For rbrZarez = 0 To Cijena.Length - 1
                            If Cijena(rbrZarez) = "," Then
                                ZarezPostojiCijena = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Cijena.Length - 1
                            If Cijena(rbrTocka) = "." Then
                                TockaPostojiCijena = True
                                Exit For
                            End If
                        Next

                        If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                            CijenaBezZareza = Replace(Cijena, ",", "")
                            ZnamenkeCijena = Len(Replace(CijenaBezZareza, ".", ""))
                        ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                            ZnamenkeCijena = Len(Replace(Cijena, ",", ""))
                        ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                            ZnamenkeCijena = Len(Replace(Cijena, ".", ""))
                        End If
                        ZarezPostojiCijena = False
                        TockaPostojiCijena = False


                        For rbrZarez = 0 To Iznos.Length - 1
                            If Iznos(rbrZarez) = "," Then
                                ZarezPostojiIznos = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Iznos.Length - 1
                            If Iznos(rbrTocka) = "." Then
                                TockaPostojiIznos = True
                                Exit For
                            End If
                        Next

                        If ZarezPostojiIznos = True And TockaPostojiIznos = True Then
                            IznosBezZareza = Replace(Iznos, ",", "")
                            ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                        ElseIf ZarezPostojiIznos = True And TockaPostojiIznos = False Then
                            ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                        ElseIf ZarezPostojiIznos = False And TockaPostojiIznos = True Then
                            ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                        End If
                        ZarezPostojiIznos = False
                        TockaPostojiIznos = False

                        ' Kolicina is reparsed through Single under the current culture, dropping
                        ' trailing zeros, and throws on non-numeric input.
                        Kolicina = Convert.ToSingle(Kolicina)
                        For rbrZarez = 0 To Kolicina.Length - 1
                            If Kolicina(rbrZarez) = "," Then
                                ZarezPostojiKolicina = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Kolicina.Length - 1
                            If Kolicina(rbrTocka) = "." Then
                                TockaPostojiKolicina = True
                                Exit For
                            End If
                        Next

                        If ZarezPostojiKolicina = True And TockaPostojiKolicina = True Then
                            KolicinaBezZareza = Replace(Kolicina, ",", "")
                            ZnamenkeKolicina = Len(Replace(KolicinaBezZareza, ".", ""))
                        ElseIf ZarezPostojiKolicina = True And TockaPostojiKolicina = False Then
                            ZnamenkeKolicina = Len(Replace(Kolicina, ",", ""))
                        ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = True Then
                            ZnamenkeKolicina = Len(Replace(Kolicina, ".", ""))
                        ElseIf ZarezPostojiKolicina = False And TockaPostojiKolicina = False Then
                            ZnamenkeKolicina = Len(Kolicina)
                        End If

                        ' Converted strings are padded by digit counts taken earlier: price
                        ' left-aligned in 7, amount right-aligned in 7, quantity right-aligned in
                        ' 4.
                        Linija1 = TockaZarezDisplay(Cijena)
                        Linija2 = TockaZarezDisplay(Iznos)
                        Dim Linija3 As String = TockaZarezDisplay(Kolicina)

                        For rbrTekst = 1 To 7 - ZnamenkeCijena
                            Linija1 += " "
                        Next
                        For rbrTekst = 1 To 7 - ZnamenkeIznos
                            Linija2 = " " & Linija2
                        Next
                        For rbrTekst = 1 To 4 - ZnamenkeKolicina
                            Linija3 = " " & Linija3
                        Next

                        Linija1 = Linija1 & "x" & Linija3 & " " & Linija2

                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                    ElseIf Cijena = "" And Iznos <> "" And Kolicina = "" Then
                        For rbrZarez = 0 To Iznos.Length - 1
                            If Iznos(rbrZarez) = "," Then
                                ZarezPostojiCijena = True
                                Exit For
                            End If
                        Next

                        For rbrTocka = 0 To Iznos.Length - 1
                            If Iznos(rbrTocka) = "." Then
                                TockaPostojiCijena = True
                                Exit For
                            End If
                        Next


                        If ZarezPostojiCijena = True And TockaPostojiCijena = True Then
                            IznosBezZareza = Replace(Iznos, ",", "")
                            ZnamenkeIznos = Len(Replace(IznosBezZareza, ".", ""))
                        ElseIf ZarezPostojiCijena = True And TockaPostojiCijena = False Then
                            ZnamenkeIznos = Len(Replace(Iznos, ",", ""))
                        ElseIf ZarezPostojiCijena = False And TockaPostojiCijena = True Then
                            ZnamenkeIznos = Len(Replace(Iznos, ".", ""))
                        End If

                        ' Amount-only line: right-aligned by digit count across 20 positions, then
                        ' moved into Linija1.
                        Linija2 = TockaZarezDisplay(Iznos)

                        For rbrTekst = 1 To 20 - ZnamenkeIznos
                            Linija2 = " " & Linija2
                        Next

                        Linija1 = Linija2

                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")

                    ElseIf Cijena = "" And Iznos = "" And Kolicina = "" Then
                        Linija1 = Mid(TekstPrviRed, 1, 20).PadRight(20, " ")
                        Linija2 = Mid(TekstDrugiRed, 1, 20).PadRight(20, " ")
                    End If

                    ' Blank fill so the combined write always carries two lines even for an
                    ' unmatched argument mix.
                    If Linija1 = "" Then Linija1 = "                    "
                    If Linija2 = "" Then Linija2 = "                    "


                    If GetSetting(myEXEname, "Param", "POSDisplayReplaceHRSlova", "0") = "1" Then
                        Linija1 = Replace(Linija1, "Š", "S")
                        Linija1 = Replace(Linija1, "Đ", "D")
                        Linija1 = Replace(Linija1, "Č", "C")
                        Linija1 = Replace(Linija1, "Ć", "C")
                        Linija1 = Replace(Linija1, "Ž", "Z")
                        Linija1 = Replace(Linija1, "š", "s")
                        Linija1 = Replace(Linija1, "đ", "d")
                        Linija1 = Replace(Linija1, "č", "c")
                        Linija1 = Replace(Linija1, "ć", "c")
                        Linija1 = Replace(Linija1, "ž", "z")

                        Linija2 = Replace(Linija2, "Š", "S")
                        Linija2 = Replace(Linija2, "Đ", "D")
                        Linija2 = Replace(Linija2, "Č", "C")
                        Linija2 = Replace(Linija2, "Ć", "C")
                        Linija2 = Replace(Linija2, "Ž", "Z")
                        Linija2 = Replace(Linija2, "š", "s")
                        Linija2 = Replace(Linija2, "đ", "d")
                        Linija2 = Replace(Linija2, "č", "c")
                        Linija2 = Replace(Linija2, "ć", "c")
                        Linija2 = Replace(Linija2, "ž", "z")
                    End If

                    If GetSetting(myEXEname, "Param", "POSDisplayVelikaSlova", "0") = "1" Then
                        Linija1 = UCase(Linija1)
                        Linija2 = UCase(Linija2)
                    End If

                    ' Same Blink handling as PosDisp's serial paths: Chr(31) "E" with 9 after the
                    ' text, or with 0 before it.
                    If Blink Then
                        port.WriteLine(Linija1 & Linija2)
                        port.WriteLine(Chr(31) + "E" & Chr(9))
                    Else
                        port.WriteLine(Chr(31) + "E" & Chr(0))
                        port.WriteLine(Linija1 & Linija2)

                    End If

                    port.Close()
                End Using

            Catch ex As Exception
                ' Errors are reported through the Poruka message routine and are not passed to
                ' the caller.
                Poruka(My.Resources.GREŠKA_PRI_ISPISU_PODATAKA_NA_)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns Tekst with each comma and dot removed and a pair, Chr(31) followed by that
    ''' separator, placed before the digit ahead of it. Braces mark the spots in a StringBuilder
    ''' copy, the real separators are deleted, then the braces are expanded. Example: "12,50" has
    ''' its comma at index 2 with no dot seen, so "{" goes in at index 1, giving "1{2,50", then
    ''' "1{250", then "1", Chr(31), ",", "250".
    ''' </summary>
    Public Function TockaZarezDisplay(ByVal Tekst As String) As String
        Dim strBuilder As New System.Text.StringBuilder(Tekst)
        Dim flagzarez As Boolean = False
        Dim flagtocka As Boolean = False

        ' Indexes come from the unchanged Tekst while inserts go into strBuilder, so each insert
        ' position is worked out on the original string.
        For i As Integer = 0 To (Tekst.Length - 1)
            If (Tekst(i) = ",") Then
                ' A comma with no earlier dot is marked one position back, before the digit
                ' preceding it; once a dot has been seen, the marker goes at the comma's own
                ' index.
                If (flagtocka = False) Then
                    strBuilder.Insert(i - 1, "{")
                Else
                    strBuilder.Insert(i, "{")
                End If
                flagzarez = True
            End If
            If (Tekst(i) = ".") Then
                ' Mirror rule for dots: one position back when no comma came earlier, the dot's
                ' own index otherwise.
                If (flagzarez = False) Then
                    strBuilder.Insert(i - 1, "}")
                Else
                    strBuilder.Insert(i, "}")
                End If
                flagtocka = True
            End If
        Next

        Dim modifiedString As String = strBuilder.ToString()

        ' Real separators are stripped before the braces are expanded, because expanding first
        ' would put a comma or dot into each pair that these Replace calls would then delete.
        modifiedString = Replace(modifiedString, ",", "")
        modifiedString = Replace(modifiedString, ".", "")

        ' Each brace becomes Chr(31) followed by the separator it stood for, the same lead
        ' character the serial paths use for their Chr(31) commands.
        modifiedString = Replace(modifiedString, "{", Chr(31) + ",")
        modifiedString = Replace(modifiedString, "}", Chr(31) + ".")

        Return modifiedString
    End Function

    ''' <summary>
    ''' Shows the stored greeting texts through PosDisp's text-only layout by passing three empty
    ''' numeric strings: PozdravnaPoruka2 becomes the first row and PozdravnaPoruka the second.
    ''' Blink is requested only when KrajRada is False and PozdravnaPorukaBlinka is "1"; with
    ''' KrajRada True the same texts are shown without blink.
    ''' </summary>
    Public Sub InitPOSDisplay(Optional ByVal KrajRada As Boolean = False)
        ' PosDisp reports its own errors through Poruka; anything else thrown here is discarded by
        ' the empty Catch, so this method never fails to its caller.
        Try
            If Not KrajRada Then
                If GetSetting(myEXEname, "Param", "PozdravnaPorukaBlinka", "0") = "1" Then
                    PosDisp("", "", "", GetSetting(myEXEname, "Param", "PozdravnaPoruka2", ""), GetSetting(myEXEname, "Param", "PozdravnaPoruka", ""), True)
                Else
                    PosDisp("", "", "", GetSetting(myEXEname, "Param", "PozdravnaPoruka2", ""), GetSetting(myEXEname, "Param", "PozdravnaPoruka", ""))
                End If
            Else
                PosDisp("", "", "", GetSetting(myEXEname, "Param", "PozdravnaPoruka2", ""), GetSetting(myEXEname, "Param", "PozdravnaPoruka", ""))
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps one of two forms open at the last entry of Screen.AllScreens: the main form when
    ''' show_main_screen is True, otherwise the order form, filled from narudzbe rows matching mt,
    ''' kasa and stol, with iznos and the image of the last listed article. Opening one form first
    ''' closes the other.
    ''' </summary>
    Public Sub second_screen_refresh(ByVal mt As Integer, ByVal kasa As Integer, ByVal stol As Integer, ByVal iznos As Decimal, Optional show_main_screen As Boolean = False)
        ' UBound of 0 means a single screen, so with one monitor nothing is shown or updated.
        If UBound(Screen.AllScreens) = 0 Then
            Exit Sub
        End If

        ' Also stops when read_opt(1, 241, False) returns "0"; any other value lets the refresh
        ' continue.
        If (read_opt(1, 241, False) = "0") Then
            Exit Sub
        End If

        'Main- Logo screen
        If show_main_screen Then
            ' Uses the default form instances; the other form is closed first so only one of the
            ' pair covers that screen.
            If Application.OpenForms().OfType(Of frm_2nd_screen_800_480_prodaja).Any Then frm_2nd_screen_800_480_prodaja.Close()

            If Not Application.OpenForms().OfType(Of frm_2nd_screen_800_480_main).Any Then
                ' Location is the top-left corner of the last screen's bounds, set before Show;
                ' both happen only when the form is not already open, so repeated refreshes
                ' neither move nor reopen it.
                frm_2nd_screen_800_480_main.Location = Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Location
                frm_2nd_screen_800_480_main.Show()
            End If

        Else
            'Prodaja screen
            If Application.OpenForms().OfType(Of frm_2nd_screen_800_480_main).Any Then frm_2nd_screen_800_480_main.Close()

            ' Same check as for the main form: the order form is placed and shown only when not
            ' already open, while the grid and label below are refreshed on every call.
            If Not Application.OpenForms().OfType(Of frm_2nd_screen_800_480_prodaja).Any Then
                frm_2nd_screen_800_480_prodaja.Location = Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Location
                frm_2nd_screen_800_480_prodaja.Show()
            End If

            ' The grid is rebound on each call with a fresh query. The Iznos column is
            ' kolicina*cijena*(1-popust/100): kolicina 2, cijena 10 and popust 25 give 2*10*0.75 =
            ' 15. Rows are ordered by RBNar then BrStavke, so the last grid row is the last in
            ' that order. mt, kasa and stol are Integers joined into the SQL text.
            frm_2nd_screen_800_480_prodaja.dgv.DataSource = SelectResult("select idartikla, Naziv, Kolicina, cijena MPC, popust, kolicina*cijena*(1-popust/100) Iznos " & _
                                                                        " from narudzbe where mt = " & mt & _
                                                                        " And kasa = " & kasa & " And stol = " & stol & " order by RBNar, BrStavke ", False, Nothing)
            ' Clears the selection the grid makes after binding so no row appears highlighted.
            frm_2nd_screen_800_480_prodaja.dgv.ClearSelection()
            ' Format "#,##0.00" always shows two decimals and group separators: 1234.5 shows as
            ' 1,234.50 under a culture with comma grouping and a dot decimal point.
            frm_2nd_screen_800_480_prodaja.lblIznos.Text = Format(iznos, "#,##0.00")

            Dim tbl_img As DataTable
            ' An image is looked up only when the grid has rows; an empty order falls back to the
            ' bez_slike resource.
            If frm_2nd_screen_800_480_prodaja.dgv.Rows.Count > 0 Then
                ' Takes IDArtikla from the last grid row and queries images with mjesto_primjene =
                ' 3 for it; only the first returned row is used.
                tbl_img = SelectResult("select image from images where mjesto_primjene=3 and id_primjene=" & frm_2nd_screen_800_480_prodaja.dgv.Rows(frm_2nd_screen_800_480_prodaja.dgv.Rows.Count - 1).Cells("IDArtikla").Value, False, Nothing)
                If tbl_img.Rows.Count > 0 Then
                    ' byteArrayToImage converts the stored image column into the picture shown in
                    ' pb_slika.
                    frm_2nd_screen_800_480_prodaja.pb_slika.Image = byteArrayToImage(tbl_img.Rows(0).Item("image"))
                Else
                    ' No stored image for that article, so the same bez_slike resource as for an
                    ' empty grid is shown.
                    frm_2nd_screen_800_480_prodaja.pb_slika.Image = My.Resources.bez_slike
                End If
            Else
                frm_2nd_screen_800_480_prodaja.pb_slika.Image = My.Resources.bez_slike
            End If

        End If
    End Sub
End Module
