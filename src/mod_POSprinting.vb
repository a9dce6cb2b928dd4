' Prints one POS receipt through a PrintDocument. ispis_racuna_POS copies the receipt options into
' fields, then attaches _IspisRacuna to PrintPage and prints. The handler draws the receipt top to
' bottom through crtaj and _crta. Those share _font, the printer's printable width and _currentY,
' which they advance after each line.
Imports System.Drawing.Printing
Imports System.Text
Imports System.Drawing.Text

Partial Module mod_POSprinting

    Partial Public Class myPrn


        Friend _tekst As String
        Friend _prn As PrintDocument
        Friend _font As Font


        ''' <summary>
        ''' These are sentinel values for crtaj's poz_desno: one requests right alignment and the
        ''' other centring. Any other negative value right-aligns the text so it ends at the
        ''' absolute value.
        ''' </summary>
        Friend Const _ravnaj_desno As Decimal = -999999
        Friend Const _ravnaj_sredina As Decimal = -888888

        ''' <summary>
        ''' Drawing position. crtaj and _crta move _currentY down after each line or rule.
        ''' </summary>
        Friend _currentX As Decimal       'POZ mjere 
        Friend _currentY As Decimal       'POZ mjere 


        ' Podaci računa koji se ispisuje
        Friend _rn_id As Long
        ''' <summary>
        ''' These options are copied from the ispis_racuna_POS arguments so the PrintPage handler
        ''' can read them, because the event passes no receipt data.
        ''' </summary>
        Friend _rn_storno As Boolean
        Friend _rn_kopija As Boolean
        Friend _rn_zakljuceni As Boolean
        Friend _rn_dostava As Boolean
        Friend _rn_pansionska_prehrana As Boolean
        Friend _rn_ispisStola As Boolean
        Friend _rn_stavkeZbirno As Boolean
        Friend _rn_odlobodjeno_poreza As Boolean


        Public Sub ispis_racuna_POS(IDRacuna As Long, _
        Optional IspisStola As Boolean = False, _
        Optional Storno As Boolean = False, _
        Optional Kopija As Boolean = False, _
        Optional Zakljuceni As Boolean = False, _
        Optional Dostava As Boolean = False, _
        Optional PansionskaPrehrana As Boolean = False, _
        Optional StavkeZbirno As Boolean = True, _
        Optional OslobodjenoPoreza As Boolean = False)

            _prn = New PrintDocument
            ' StandardPrintController prints without showing a progress dialog.
            Dim sp As New Printing.StandardPrintController

            Using _prn
                _prn.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "POSPrinter", "")
                _prn.PrintController = sp

                _rn_id = IDRacuna
                _rn_storno = Storno
                _rn_kopija = Kopija
                _rn_zakljuceni = Zakljuceni
                _rn_dostava = Dostava
                _rn_pansionska_prehrana = PansionskaPrehrana
                _rn_ispisStola = IspisStola
                _rn_odlobodjeno_poreza = OslobodjenoPoreza
                _rn_stavkeZbirno = StavkeZbirno


                ' The handler is attached only for this Print call and detached afterwards, so
                ' repeated receipts do not stack handlers on the event.
                AddHandler _prn.PrintPage, AddressOf _IspisRacuna
                _prn.Print()
                RemoveHandler _prn.PrintPage, AddressOf _IspisRacuna
            End Using
        End Sub

        ''' <summary>
        ''' Draws komada rules across the printable width, with a 5-unit gap before each. For
        ''' example, at Y=100 with komada=2, rules land at 105 and 110 and Y ends at 115.
        ''' </summary>
        Private Sub _crta(args As System.Drawing.Printing.PrintPageEventArgs, Optional komada As Integer = 1)
            _currentY += 5
            For i = 1 To komada
                args.Graphics.DrawLine(Pens.Black, 0, CSng(_currentY), _prn.DefaultPageSettings.PrintableArea.Width, CSng(_currentY))
                _currentY += 5
            Next
        End Sub


        ''' <summary>
        ''' Draws Str at _currentY with the x position taken from poz_desno. A non-default size or
        ''' style swaps _font only for this call, after which _font is Arial Narrow 10 Regular
        ''' whatever it was before.
        ''' </summary>
        Private Sub crtaj(Str As String, args As System.Drawing.Printing.PrintPageEventArgs, Optional poz_desno As Decimal = 0, Optional novi_red_poslije_toga As Boolean = True, Optional _FontSize As Integer = 10, Optional _fontStyle As FontStyle = FontStyle.Regular)

            If _FontSize <> 10 Or _fontStyle <> FontStyle.Regular Then
                If _font IsNot Nothing Then _font.Dispose()
                _font = New Font("Arial Narrow", _FontSize, _fontStyle)
            End If

            ' Right alignment uses sirina_teksta's character-range bounds rather than
            ' MeasureString, which includes extra padding.
            If poz_desno = _ravnaj_desno Then
                poz_desno = _prn.DefaultPageSettings.PrintableArea.Width - sirina_teksta(args.Graphics, Str, _font)
                Debug.Print("DT: " & args.Graphics.MeasureString(Str, _font).Width & "    --    POZ: " & poz_desno)

            ElseIf poz_desno = _ravnaj_sredina Then
                ' For example, a width of 280 and text 100 wide give x = 140 - 50 = 90.
                Dim sredina As Single = _prn.DefaultPageSettings.PrintableArea.Width / 2
                poz_desno = sredina - args.Graphics.MeasureString(Str, _font).Width / 2

            ElseIf poz_desno < 0 Then
                ' For example, -200 with text 50 wide gives x = 150, so the text ends at 200.
                Dim sad_sredina As Single = CSng(Math.Abs(poz_desno))
                poz_desno = sad_sredina - args.Graphics.MeasureString(Str, _font).Width
            End If

            args.Graphics.DrawString(Str, _font, Brushes.Black, System.Convert.ToSingle(poz_desno), CSng(_currentY))

            If _FontSize <> 10 Or _fontStyle <> FontStyle.Regular Then
                If _font IsNot Nothing Then _font.Dispose()
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If

            If novi_red_poslije_toga Then
                _currentY += visina_teksta(args.Graphics, Str, _font)
            End If
        End Sub
        ''' <summary>
        ''' Measures the right edge of the whole string as a character range inside a 1000x1000
        ''' layout box and rounds it to an integer. Text wider than the box wraps, so the result
        ''' never exceeds the box width.
        ''' </summary>
        Public Shared Function sirina_teksta(graphics As Graphics, text As String, font As Font) As Integer

            Dim sf As New StringFormat
            Dim rasponi() As CharacterRange = {New CharacterRange(0, text.Length)}
            Dim okvir As New RectangleF(0, 0, 1000, 1000)
            Dim regije(0) As Region

            sf.SetMeasurableCharacterRanges(rasponi)
            regije = graphics.MeasureCharacterRanges(text, font, okvir, sf)

            Dim bounds As RectangleF = regije(0).GetBounds(graphics)
            Return CInt(bounds.Right)
        End Function

        ''' <summary>
        ''' Uses the same measurement as sirina_teksta but returns the bottom edge, which crtaj uses
        ''' as the line height.
        ''' </summary>
        Public Shared Function visina_teksta(graphics As Graphics, text As String, font As Font) As Integer

            Dim sf As New StringFormat
            Dim rasponi() As CharacterRange = {New CharacterRange(0, text.Length)}
            Dim okvir As New RectangleF(0, 0, 1000, 1000)
            Dim regije(0) As Region

            sf.SetMeasurableCharacterRanges(rasponi)
            regije = graphics.MeasureCharacterRanges(text, font, okvir, sf)

            Dim bounds As RectangleF = regije(0).GetBounds(graphics)
            Return CInt(bounds.Bottom)
        End Function

        ''' <summary>
        ''' Runs the PrintPage handler. It starts each page with Arial Narrow 10 Bold and then runs
        ''' its four drawing steps in this order. HasMorePages is never set, so the receipt is one
        ''' page.
        ''' </summary>
        Private Sub _IspisRacuna(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)

            If _font IsNot Nothing Then _font.Dispose()
            _font = New Font("Arial Narrow", 10, FontStyle.Bold)

            _Header(sender, args)
            _loyalty_bonus_moj_caffe(sender, args)
            _podaci_racuna(sender, args)
            _stavke_racuna(sender, args)
        End Sub
    End Class
End Module
