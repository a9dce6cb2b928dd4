' Prints the closing part of a POS receipt through the shared printer object p, and builds raw
' end-of-job text. TrailerWIN runs top to bottom: footer lines from the Tra1–Tra5 settings, an
' optional signature block, and optional registration data wrapped to the printer line width. Then
' come an optional code block for large enough receipts, a vendor line, a numeric QR code when the
' country setting is "2", and an advertisement obtained through OneKlikAD or OneKlikAD_new and
' cached in a table within the current transaction. Each block moves p.CurrentY and leaves font
' state that the next block starts from. KrajIspisa and IspisIzFilea return strings instead of
' printing, while ResizeImage and Kreiraj2DBarcode produce images.
#Region "Imports"

Imports System.IO

#End Region

Partial Module modPOSIspisi

#Region "Preprinted TRAILERI"


#End Region

#Region "Trailer"

    ''' <summary>
    ''' The optional flags switch blocks on: Potpis adds a signature area, IspisiPodaciORegi adds
    ''' registration data, and Virman chooses an operator caption. IDRacuna identifies the receipt
    ''' whose rows the code block, the QR data and the advertisement are based on.
    ''' </summary>
    Private Sub TrailerWIN(Optional ByVal Potpis As Boolean = False, Optional ByVal IspisiPodaciORegi As Boolean = False, Optional ByVal ImeOperatera As String = "", Optional ByVal Virman As Boolean = False, Optional IDRacuna As Long = 0)


        Dim Tekst As String = ""
        POSCrtaWIN(False)
        Dim MT As DataTable
        Dim PodaciORegi As String
        Dim i As Integer = 0
        Dim x As Integer = 0
        Dim rm As Integer = 0


        ' Each of the five footer lines sets its own size before printing: 14 point when its bold
        ' flag is on, otherwise 10 point. An empty line is skipped but still changes the font.
        If myPrinter.PrintajFooter Then
            p.Font = New Font("Arial Narrow", 12, FontStyle.Bold)
            p.CurrentX = 0
            If BoldTra1 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If

            If Len(Tra1) > 0 Then Tekst = POS_Sredina(Tra1, BoldTra1)
            If BoldTra2 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Tra2) > 0 Then Tekst = POS_Sredina(Tra2, BoldTra2)
            If BoldTra3 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Tra3) > 0 Then Tekst = POS_Sredina(Tra3, BoldTra3)
            If BoldTra4 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Tra4) > 0 Then Tekst = POS_Sredina(Tra4, BoldTra4)
            If BoldTra5 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Tra5) > 0 Then Tekst = POS_Sredina(Tra5, BoldTra5)
            ' Only the fifth flag is undone here, so after a bold last line the following blocks
            ' start at 10 point regular. The earlier lines have already overwritten each other's
            ' settings.
            If BoldTra5 Then
                p.FontBold = False
                p.FontSize = 10
            End If
        End If


        If Potpis = True Then

            ' Three empty lines leave writing space above the underline, and the signature caption
            ' follows directly below it.
            p.Print()
            p.Print()
            p.Print()
            Tekst = POS_Sredina("________________________")
            p.Print()
            Tekst = POS_Sredina(My.Resources.Potpis_Signature)
            p.Print()

            If Virman Then
                ' With VirmanskiRacunOdmah equal to "1" the operator gets the Fakturirao caption,
                ' otherwise the Otpremio caption. No line is printed when ImeOperatera is empty.
                If GetSetting(myEXEname, "Param", "VirmanskiRacunOdmah", "0") = "1" Then
                    If ImeOperatera <> "" Then Tekst = POS_Sredina(My.Resources.Fakturirao & ImeOperatera)
                Else
                    If ImeOperatera <> "" Then Tekst = POS_Sredina(My.Resources.Otpremio & ImeOperatera)
                End If
            End If

            p.Print()

        End If

        p.Print()
        If IspisiPodaciORegi = True Then
            MT = Nothing
            ' The location number comes from the MT setting, which defaults to 0, and only the
            ' first returned row is read.
            MT = modPCKasa.SelectResult("Select PodaciORegi from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False)
            If MT.Rows.Count > 0 Then

                If Len(MT.Rows(0).Item("PodaciORegi")) > 0 Then

                    p.Write(My.Resources.Podaci_o_registraciji)
                    p.Print()

                    PodaciORegi = MT.Rows(0).Item("PodaciORegi")

                    ' Text longer than one printer line is split into ZnakovaUredu-sized pieces,
                    ' and rm is the rounded quotient. For 100 characters at 42 per line, rm is 2:
                    ' the first pass prints 1–42, and the last pass prints 43–84 and then the
                    ' remaining 16 through Right. With 50 characters at 40 per line, rm is 1, so
                    ' the single pass takes the last-pass branch and prints 40 characters plus 10.
                    If Len(PodaciORegi) > myPrinter.ZnakovaUredu Then

                        rm = Len(PodaciORegi) / myPrinter.ZnakovaUredu
                        For i = 0 To rm - 1
                            If i = 0 AndAlso rm > 1 Then
                                p.Print(Mid(PodaciORegi, 1, myPrinter.ZnakovaUredu))
                            ElseIf i = rm - 1 Then
                                p.Print(Mid(PodaciORegi, myPrinter.ZnakovaUredu * i + 1, myPrinter.ZnakovaUredu))
                                x = 0
                                x = Len(PodaciORegi) - myPrinter.ZnakovaUredu * rm
                                If x > 0 Then p.Print(Right(PodaciORegi, x))
                            Else
                                p.Print(Mid(PodaciORegi, myPrinter.ZnakovaUredu * i + 1, myPrinter.ZnakovaUredu))

                            End If
                        Next
                    Else
                        p.Print(Mid(PodaciORegi, 1, myPrinter.ZnakovaUredu))
                    End If
                    p.Print()
                End If
            End If
        End If

        Dim dt As DataTable
        ' MusicBoxIznos is a threshold amount. Its default of 0 turns this block off; otherwise
        ' the receipt's summed line amounts must reach the threshold.
        If IDRacuna <> 0 And GetSetting(myEXEname, "Param", "MusicBoxIznos", "0") > 0 Then
            dt = modPCKasa.SelectResult("select isnull(sum(Iznos),0) Izn from racuniP where id=" & IDRacuna, False)
            If dt.Rows(0).Item("Izn") >= CInt(GetSetting(myEXEname, "Param", "MusicBoxIznos", "0")) Then
                ' The code comes from modRegistracija, and nothing is printed when it is Nothing.
                ' The code itself is enlarged by six points, and the size is restored afterwards.
                Dim icode = modRegistracija.jukebox_code
                If Not IsNothing(icode) Then
                    POSCrtaWIN()
                    p.FontBold = True
                    POS_Sredina("Vaša MusicBox šifra:")
                    p.FontSize += 6
                    POS_Sredina(icode, True)
                    p.FontSize -= 6
                    POS_Sredina("Posjetite")
                    POS_Sredina("www.biraj.cc", True)
                    POS_Sredina("unesite šifru i odaberite")
                    POS_Sredina("pjesmu po Vašem izboru")
                    p.FontBold = False
                    POSCrtaWIN()
                End If
            End If
        End If

        ' The vendor line is printed at 9 point, then the size returns to 10 for the rest of the
        ' trailer.
        p.FontSize = 9
        Tekst = POS_Sredina("(c) Example Software  www.vendor.example")
        p.FontSize = 10


        ' The QR block runs only when the Drzava setting is "2". FiscalSLO_QR builds the data from
        ' the receipt ID, and an empty result prints nothing.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            Try
                Dim encoder As New ThoughtWorks.QRCode.Codec.QRCodeEncoder
                Dim strUrl As String = ""
                ' Numeric mode and the fixed version 2 mean the string from FiscalSLO_QR must be
                ' digits only and short enough to fit. Otherwise Encode fails and the Catch shows
                ' the error without stopping the receipt.
                encoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.NUMERIC

                encoder.QRCodeScale = 3
                encoder.QRCodeVersion = 2

                encoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M

                strUrl = FiscalSLO_QR(IDRacuna)

                If strUrl <> "" Then
                    Dim img As System.Drawing.Image = encoder.Encode(strUrl)
                    If Not IsNothing(img) Then
                        p.Print()
                        ' The picture is placed 1400 units from the left. CurrentY is then moved
                        ' past it by converting the pixel height to twips and adding a 500 twip
                        ' gap, so following output starts below the picture.
                        p.PaintPicture(img, 1400, p.CurrentY)

                        p.CurrentY = p.CurrentY + img.Size.Height * p.TwipsPerPixelY + 500

                        p.Print()

                        POSDesno(".")
                    End If
                End If
            Catch ex As Exception
                moj_msgbox(ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try


        End If

        Try
            ' ADCent_Aktivno defaults to "0", which converts to False and ends the routine, so the
            ' advertisement is always the last block printed.
            Dim bACent As Boolean = CBool(GetSetting(myEXEname, "Param", "ADCent_Aktivno", "0"))
            If bACent = False Then Exit Sub

            ' The licence id and both URLs are read through Decrypt. The licence id must come out
            ' as a number, otherwise Convert throws and the outer Catch reports it.
            Dim iLicenceId As Integer = Convert.ToInt32(Decrypt(GetSetting(myEXEname, "Param", "ADCent_LicenceId", "0")))
            Dim sADCentURL_AD As String = Decrypt(GetSetting(myEXEname, "Param", "ADCent_URL_AD", ""))
            Dim sADCentURL_Image As String = Decrypt(GetSetting(myEXEname, "Param", "ADCent_URL_Image", ""))

            Dim dt3 As DataTable = Nothing
            Dim dt4 As DataTable = Nothing
            Dim xAD As DataTable = Nothing
            Dim sDevice As String = ""
            Dim decInvoiceTotalAmount As Decimal = Nothing
            Dim ByteImage As Byte() = Nothing
            Dim Image As System.Drawing.Image = Nothing
            Dim iZnakovaUredu As Integer = 0


            iZnakovaUredu = p.Width / 567
            iZnakovaUredu = iZnakovaUredu * 10 * 3.78
            ' The width handed to the ad request is the fixed value 265.
            iZnakovaUredu = 265


            ' Joins the receipt header to its lines to get location, register and receipt number
            ' plus the summed amount. No rows means no advertisement.
            dt3 = modPCKasa.SelectResult(" Select RacuniG.MT,RacuniG.Kasa,RacuniG.BrRacuna,isnull(sum(RacuniP.Iznos),0) as Iznos from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID where RacuniG.ID = " & IDRacuna & " group by RacuniG.MT,RacuniG.Kasa,RacuniG.BrRacuna", False)
            If dt3.Rows.Count = 0 Then
                Exit Sub
            Else
                ' The device string joins number, location and register with hyphens. For example,
                ' receipt 125 at location 3 on register 1 gives "125-3-1".
                sDevice = dt3.Rows(0)("BrRacuna").ToString() & "-" & dt3.Rows(0)("MT").ToString & "-" & dt3.Rows(0)("Kasa").ToString
                decInvoiceTotalAmount = dt3.Rows(0)("Iznos")
            End If

            ' A URL exactly equal to one specific address selects the _new request and download
            ' functions. Any other address uses the older pair.
            If sADCentURL_AD = "http://quickad-staging.azurewebsites.net/api/ads/requestAd" Then
                xAD = OneKlikAD_new(iLicenceId, sDevice, decInvoiceTotalAmount, iZnakovaUredu, sADCentURL_AD)
            Else
                xAD = OneKlikAD(iLicenceId, sDevice, decInvoiceTotalAmount, iZnakovaUredu, sADCentURL_AD)
            End If


            If Not IsNothing(xAD) Then
                ' Images are cached by ad Guid in ADCentSlike, so a Guid seen before is read from
                ' the table instead of being downloaded again. The Guid is quote-escaped because
                ' it is placed inside a literal.
                dt4 = modPCKasa.SelectResult("Select Guid,Slika from ADCentSlike where Guid='" & Replace(xAD.Rows(0)("mGuid").ToString, "'", "''") & "'", False)
                If dt4.Rows.Count = 0 Then
                    If sADCentURL_Image = "http://quickad-staging.azurewebsites.net/api/ads/download" Then
                        ByteImage = OneKlikImageDownload_new(xAD.Rows(0)("mGuid"), xAD.Rows(0)("mImageType"), xAD.Rows(0)("mCampaignId"), xAD.Rows(0)("mCampaignName"), xAD.Rows(0)("mLicenceGUID").ToString, xAD.Rows(0)("mImageWidth"), sADCentURL_Image)
                    Else
                        ByteImage = OneKlikImageDownload(xAD.Rows(0)("mGuid"), xAD.Rows(0)("mImageType"), xAD.Rows(0)("mCampaignId"), xAD.Rows(0)("mCampaignName"), xAD.Rows(0)("mLicenceGUID"), xAD.Rows(0)("mImageWidth"), sADCentURL_Image)
                    End If
                    Image = byteArrayToImage(ByteImage)
                    Dim SQLupit As String = ""
                    ' The insert runs on the shared connection and the current transaction, so the
                    ' cached image is committed or rolled back with that transaction. The image
                    ' bytes are passed as a parameter, while the other values are built into the
                    ' command text.
                    Dim SQLcmdUpit As New SqlClient.SqlCommand("", myConnection, mTransaction)
                    Dim SQLParam As New SqlClient.SqlParameter("@ImageData", SqlDbType.Image)
                    ' A CommandTimeout of 0 lets the insert wait without a time limit.
                    SQLcmdUpit.CommandTimeout = 0
                    SQLupit = ("INSERT INTO ADCentSlike (Guid,ImageType,CampaignId,CampaignName,LicenceGuid,ImageWidth,Slika,Datum) " &
                            "Values ( " &
                            "'" & Replace(xAD.Rows(0)("mGuid"), "'", "''") & "'," &
                            "'" & Replace(xAD.Rows(0)("mImageType"), "'", "''") & "'," &
                            CInt(xAD.Rows(0)("mCampaignId")) &
                            ",'" & Replace(xAD.Rows(0)("mCampaignName"), "'", "''") & "'," &
                            "'" & Replace(xAD.Rows(0)("mLicenceGUID").ToString, "'", "''") & "'," &
                            CInt(xAD.Rows(0)("mImageWidth")) & "," &
                            "@ImageData" &
                            ",'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
                    SQLcmdUpit.CommandText = SQLupit
                    SQLParam.Value = ByteImage
                    SQLcmdUpit.Parameters.Add(SQLParam)
                    SQLcmdUpit.ExecuteNonQuery()
                Else
                    Image = byteArrayToImage(dt4.Rows(0)("Slika"))
                End If

                If Not IsNothing(Image) Then
                    ' The ad is drawn at the left edge, 200 units below the current print
                    ' position.
                    p.PaintPicture(Image, 0, p.CurrentY + 200)
                    Try
                        Dim xxp As String = ""
                        Dim cmdUpit As New SqlClient.SqlCommand("", myConnection, mTransaction)
                        ' The campaign shown is recorded on the receipt header. A failure here is
                        ' swallowed and never reaches the outer message.
                        cmdUpit.CommandText = "UPDATE RacuniG SET ADCentCampaignID=" & CInt(xAD.Rows(0)("mCampaignId")) & " where ID=" & IDRacuna
                        cmdUpit.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                End If
            End If

        Catch ex As Exception
            ' Any other error in the ad block is shown with its message, and the trailer ends.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_AD_CENT_PODA & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' With preserveAspectRatio, the smaller of the two scale factors is applied to both sides, so
    ''' the result fits inside size. For example, 400×200 into 100×100 gives factors 0.25 and 0.5,
    ''' which yields 100×50. Without it, the image is stretched to size exactly, and integer
    ''' assignment rounds the products.
    ''' </summary>
    Public Function ResizeImage(image As System.Drawing.Image, size As System.Drawing.Size, Optional preserveAspectRatio As Boolean = True) As System.Drawing.Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = size.Width / originalWidth
            Dim percentHeight As Single = size.Height / originalHeight
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = originalWidth * percent
            newHeight = originalHeight * percent
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If

        ' A new bitmap is returned and the source image is left as it is.
        Dim newImage As System.Drawing.Image = New Bitmap(newWidth, newHeight)
        Using g As Graphics = Graphics.FromImage(newImage)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function

    ''' <summary>
    ''' Encodes the text at the highest error-correction level and renders it to PNG in memory,
    ''' using 4-pixel modules and a four-module quiet zone. It returns a copy scaled to 150×150
    ''' pixels whatever the symbol size, and any exception yields Nothing.
    ''' </summary>
    Private Function Kreiraj2DBarcode(BarcodeData As String) As Image
        Dim orgBM As Image = Nothing
        Try

            Dim qrEncoder = New Gma.QrCodeNet.Encoding.QrEncoder(Gma.QrCodeNet.Encoding.ErrorCorrectionLevel.H)
            Dim qrCode = New Gma.QrCodeNet.Encoding.QrCode()
            qrEncoder.TryEncode(BarcodeData, qrCode)
            Dim renderer = New Gma.QrCodeNet.Encoding.Windows.Render.GraphicsRenderer(New Gma.QrCodeNet.Encoding.Windows.Render.FixedModuleSize(4, Gma.QrCodeNet.Encoding.Windows.Render.QuietZoneModules.Four), System.Drawing.Brushes.Black, System.Drawing.Brushes.White)

            Dim ms = New System.IO.MemoryStream()
            renderer.WriteToStream(qrCode.Matrix, System.Drawing.Imaging.ImageFormat.Png, ms)

            orgBM = New Bitmap(ms)

            Return New Bitmap(orgBM, New Size(New Point(150, 150)))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds raw printer text: one line feed per myPrinter.Feed, then each byte of ESCNož as a
    ''' character, then a final line feed. With Feed 3 and a two-byte sequence, the result is six
    ''' characters.
    ''' </summary>
    Public Function KrajIspisa() As String

        Dim Tekst As String = ""

        Dim i As Integer
        Try
            For i = 1 To myPrinter.Feed
                Tekst = Tekst & vbLf
            Next

            If Not IsNothing(myPrinter.ESCNož) Then
                For i = 0 To UBound(myPrinter.ESCNož)
                    Tekst = Tekst & Chr(myPrinter.ESCNož(i))
                Next
            End If

            Return Tekst & vbLf

        Catch ex As Exception
            Poruka(My.Resources.ESC_SEKVENCA_ZA_NOŽ_NIJE_POSTA0)
            Return Tekst & vbLf

        End Try

    End Function

    ''' <summary>
    ''' Returns the contents of Festival.txt from the current directory, with lines joined by line
    ''' feeds, or an empty string when the file is absent.
    ''' </summary>
    Public Function IspisIzFilea() As String

        Dim ipom As String = ""
        Dim sred As String = ""

        If Dir("Festival.txt") <> "" Then
            Try
                Using srFileList As StreamReader = New StreamReader(My.Computer.FileSystem.CurrentDirectory + "/Festival.txt")
                    ' The loop also appends the final Nothing read, which concatenates as empty,
                    ' so the text ends with one extra line feed. An empty file therefore yields a
                    ' single line feed.
                    Do
                        'Read a line from file
                        ipom = srFileList.ReadLine()
                        sred &= ipom & vbLf
                    Loop While Not ipom Is Nothing
                    srFileList.Close()
                End Using
                ' Two more line feeds are appended to any non-empty result to separate it from
                ' what follows.
                If sred <> "" Then sred = sred & vbLf & vbLf


            Catch ex As Exception
                ' A read error is shown, and whatever was read so far is still returned.
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_Festival_txt & vbNewLine & vbNewLine & ex.Message, My.Resources.ISPIS0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try
        End If

        Return sred

    End Function
#End Region

End Module
