' Prints the five header lines of a page, Hea1 to Hea5 in order. Before each line it disposes the
' shared _font field and replaces it with a 14-point bold or 10-point regular Arial Narrow font,
' chosen by the matching BoldHea flag. It then passes the text to crtaj. It ends by resetting
' _font to 10-point regular and calling _crta.
Partial Module mod_POSprinting


    Partial Public Class myPrn

#Region "Private Methods"

        ''' <summary>
        ''' Takes the sender and PrintPageEventArgs pair of a print-page handler; args is forwarded
        ''' to every drawing call, and sender is not used here.
        ''' </summary>
        Private Sub _Header(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)

            ' font
            If _font IsNot Nothing Then _font.Dispose()
            ' For example, BoldHea1 True gives 14-point bold and False gives 10-point regular;
            ' each later header line repeats this choice with its own flag.
            If BoldHea1 Then
                _font = New Font("Arial Narrow", 14, FontStyle.Bold)
            Else
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If
            ' ispis
            crtaj(Hea1, args, -888888D, True, 10, FontStyle.Regular)


            ' font
            If _font IsNot Nothing Then _font.Dispose()
            If BoldHea2 Then
                _font = New Font("Arial Narrow", 14, FontStyle.Bold)
            Else
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If
            ' ispis
            crtaj(Hea2, args, -888888D, True, 10, FontStyle.Regular)

            ' font
            If _font IsNot Nothing Then _font.Dispose()
            If BoldHea3 Then
                _font = New Font("Arial Narrow", 14, FontStyle.Bold)
            Else
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If
            ' ispis
            crtaj(Hea3, args, -888888D, True, 10, FontStyle.Regular)

            ' font
            If _font IsNot Nothing Then _font.Dispose()
            If BoldHea4 Then
                _font = New Font("Arial Narrow", 14, FontStyle.Bold)
            Else
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If
            ' ispis
            crtaj(Hea4, args, -888888D, True, 10, FontStyle.Regular)

            ' font
            If _font IsNot Nothing Then _font.Dispose()
            If BoldHea5 Then
                _font = New Font("Arial Narrow", 14, FontStyle.Bold)
            Else
                _font = New Font("Arial Narrow", 10, FontStyle.Regular)
            End If

            ' ispis
            crtaj(Hea5, args, -888888D, True, 10, FontStyle.Regular)

            ' font
            If _font IsNot Nothing Then _font.Dispose()
            ' Resetting _font here leaves it 10-point regular after the header, whatever the
            ' BoldHea5 flag was.
            _font = New Font("Arial Narrow", 10, FontStyle.Regular)

            ' crta
            _crta(args, 2)

        End Sub


#End Region

    End Class


End Module
