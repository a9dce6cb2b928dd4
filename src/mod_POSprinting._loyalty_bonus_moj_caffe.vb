' Prints a loyalty QR code section on a receipt page when the LoyaltyBonus or LoyaltyMojCaffe
' registry setting is "1", with LoyaltyBonus taking precedence when both are set. The code text
' comes from LoyaltyBonus2DBarcode or LoyalityMojCaffe for the current _rn_id and is encoded with
' the ThoughtWorks QRCodeEncoder. It is then drawn through the shared printer object p, below a
' heading written with crtaj. The LoyQRSize setting drives the module scale, the horizontal
' position of the image and the blank space after it. Any non-empty Loy1 to Loy5 setting switches
' to a layout with the image at the left and those lines right-aligned, and any exception is
' swallowed, so a failure leaves the section partly printed or absent.
Imports System.Drawing.Printing

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Imports ThoughtWorks.QRCode.Codec


Partial Module mod_POSprinting



    Partial Public Class myPrn



        ''' <summary>
        ''' loyalty bonus moj caffe
        ''' </summary>
        Private Sub _loyalty_bonus_moj_caffe(ByVal sender As Object, ByVal args As PrintPageEventArgs)

            ' Each flag becomes true only when the stored value is exactly "1"; a missing key
            ' reads as the default "0".
            Dim isLoyaltyBonus As Boolean = False
            Dim isLoyalMojCaffe As Boolean = False
            Dim isLoyaltyP As Boolean = False
            Dim Loy1, Loy2, Loy3, Loy4, Loy5 As String
            Dim BIK As String


            If GetSetting(myEXEname, "Param", "LoyaltyBonus", "0") = "1" Then
                isLoyaltyBonus = True
            End If

            If GetSetting(myEXEname, "Param", "LoyaltyMojCaffe", "0") = "1" Then
                isLoyalMojCaffe = True
            End If

            If GetSetting(myEXEname, "Param", "LoyaltyPlusP", "0") = "1" Then
                isLoyaltyP = True
            End If

            ' Each Loy setting is one optional text line printed beside the QR image; a missing
            ' key yields an empty string.
            Loy1 = GetSetting(myEXEname, "Param", "Loy1", "")
            Loy2 = GetSetting(myEXEname, "Param", "Loy2", "")
            Loy3 = GetSetting(myEXEname, "Param", "Loy3", "")
            Loy4 = GetSetting(myEXEname, "Param", "Loy4", "")
            Loy5 = GetSetting(myEXEname, "Param", "Loy5", "")

            ' A single non-empty line among the five is enough to choose the side-by-side layout.
            Dim isLetPri As Boolean = False

            If Len(Loy1) > 0 Or Len(Loy2) > 0 Or Len(Loy3) > 0 Or Len(Loy4) > 0 Or Len(Loy5) > 0 Then
                isLetPri = True
            End If

            If isLoyaltyBonus = True Or isLoyalMojCaffe = True Then

                Try

                    'QR
                    Dim enkoder As New QRCodeEncoder
                    Dim KodZaSlanje As String = ""
                    enkoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE

                    ' GetSetting returns a string, so the + 1 relies on implicit numeric
                    ' conversion: LoyQRSize "2" gives scale 3, and "0" to "3" give 1 to 4; a
                    ' non-numeric value throws, and the catch below skips the whole section.
                    enkoder.QRCodeScale = GetSetting(myEXEname, "Param", "LoyQRSize", "2") + 1

                    ' The version comes from QR_verzija (default 6) and is paired with the lowest
                    ' error-correction level, L.
                    enkoder.QRCodeVersion = GetSetting(myEXEname, "Param", "QR_verzija", "6")


                    enkoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.L

                    Dim code As System.Drawing.Image
                    If isLoyaltyBonus = True Then
                        KodZaSlanje = LoyaltyBonus2DBarcode(_rn_id)
                    ElseIf isLoyalMojCaffe = True Then
                        KodZaSlanje = LoyalityMojCaffe(_rn_id)
                    End If

                    ' An empty code text from the provider prints nothing, not even the heading.
                    If Not KodZaSlanje = "" Then

                        code = enkoder.Encode(KodZaSlanje)


                        If Not IsNothing(code) Then

                            If isLoyaltyBonus = True Then
                                crtaj("  Loyalty bonus", args, 0, True, 10, FontStyle.Regular)
                            ElseIf isLoyalMojCaffe = True Then
                                crtaj("  Loyalty program: www.mojcaffe.com", args, _ravnaj_sredina, True, 10, FontStyle.Regular)
                                BIK = ""
                                ' Inserts a hyphen after every fourth character (i / 4 equals i \
                                ' 4 only for multiples of 4), so "1234567890" prints as
                                ' "1234-5678-90".
                                For i As Integer = 1 To Len(KodZaSlanje)
                                    BIK = BIK & Mid(KodZaSlanje, i, 1)
                                    If i / 4 = i \ 4 Then BIK = BIK & "-"
                                Next
                                crtaj("  BIK: " & BIK, args, 0, True, 12, FontStyle.Bold)
                            End If


                            ' Ends the heading line so p.CurrentY sits below it when the image is
                            ' placed.
                            p.Print()

                            If isLetPri = True Then
                                ' In the text layout the image starts at x 100 on the current
                                ' line, and the Loy lines follow right-aligned.
                                p.PaintPicture(code, 100, p.CurrentY)

                                crtaj(Loy1, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                crtaj(Loy2, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                crtaj(Loy3, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                crtaj(Loy4, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                crtaj(Loy5, args, _ravnaj_desno, True, 10, FontStyle.Regular)

                            Else

                                ' A smaller LoyQRSize gives a smaller image, which is placed
                                ' further right: 1600 for "0", then 1400, 1150, and 800 for "3".
                                ' Values outside "0" to "3" paint no image.
                                If GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "0" Then
                                    p.PaintPicture(code, 1600, p.CurrentY)
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "1" Then
                                    p.PaintPicture(code, 1400, p.CurrentY)
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "2" Then
                                    p.PaintPicture(code, 1150, p.CurrentY)
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "3") = "3" Then
                                    p.PaintPicture(code, 800, p.CurrentY)
                                End If


                            End If


                            ' Image height in pixels times TwipsPerPixelY moves CurrentY past the
                            ' image, plus a gap that depends on the size. In the text layout this
                            ' skip is not made, so only the blank p.Print() lines add space.
                            If GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "0" Then
                                If isLetPri = False Then
                                    p.CurrentY = p.CurrentY + code.Size.Height * p.TwipsPerPixelY + 100
                                    p.Print()
                                End If
                            ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "1" Then
                                If isLetPri = False Then
                                    p.CurrentY = p.CurrentY + code.Size.Height * p.TwipsPerPixelY + 200
                                    p.Print()
                                End If
                                p.Print()
                            ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "2" Then
                                If isLetPri = False Then
                                    p.CurrentY = p.CurrentY + code.Size.Height * p.TwipsPerPixelY + 300
                                End If
                                p.Print()
                                p.Print()
                                p.Print()
                                p.Print()
                            ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "3") = "3" Then
                                If isLetPri = False Then
                                    p.CurrentY = p.CurrentY + code.Size.Height * p.TwipsPerPixelY + 100
                                End If
                                p.Print()
                                p.Print()
                                p.Print()
                                p.Print()
                                p.Print()
                                p.Print()
                            End If

                        End If

                    End If


                Catch ex As Exception

                End Try

            End If

        End Sub

        Private Sub _IspisNarudzbe(ByVal sender As Object, ByVal args As PrintPageEventArgs)


        End Sub

    End Class


End Module
