' Builds the closing sections of a printed receipt: footer lines, an optional signature block,
' registration details, a web line, an optional advertising image, the fiscal code block and a
' paragon number line. Each public builder first reads the RacuniRAWIspis setting; on "0" it hands
' off to a WIN routine that writes output itself and returns an empty string, otherwise it returns
' raw text with escape codes sized to myPrinter.ZnakovaUredu. The ad image comes from a web
' service or the ADCentSlike cache through byteArrayToImage into GetLogo, which uses GetBitmapData
' to reduce it to a one-bit dot grid before encoding it as bit-image commands.
Imports System.IO

Partial Module modPOSIspisi

    ''' <summary>
    ''' Footer lines two to five printed centred by Trailer; an empty string skips its line, but the
    ''' bold code before it is still emitted.
    ''' </summary>
    Public Tra2 As String
    Public Tra3 As String
    Public Tra4 As String
    Public Tra5 As String
    ''' <summary>
    ''' Bold flags paired with Tra2 to Tra5; each one chooses whether the bold or unbold code
    ''' precedes its footer line.
    ''' </summary>
    Public BoldTra2 As Boolean
    Public BoldTra3 As Boolean
    Public BoldTra4 As Boolean
    Public BoldTra5 As Boolean


    ''' <summary>
    ''' Returns the raw footer text, or an empty string after TrailerWIN has printed it. IDRacuna
    ''' selects the receipt used for the ad request and is the row tagged with the campaign
    ''' afterwards.
    ''' </summary>
    Public Function Trailer(Optional ByVal Potpis As Boolean = False, Optional ByVal IspisiPodaciORegi As Boolean = False, Optional ByVal ImeOperatera As String = "", Optional ByVal Virman As Boolean = False, Optional ByVal IDRacuna As Long = 0) As String
        Dim p As Integer
        Dim pt As DataTable
        Dim URL As String
        Dim LicID As Integer
        Dim AD_URL As String
        Dim CampName As String
        Dim dtAdCent As DataTable
        Dim dtAdCent2 As DataTable
        Dim dtAdCent3 As DataTable

        Dim doubleAmount As Decimal
        Dim mAdLogo() As Byte
        Dim imgList As Image
        Dim widthImage As Integer
        Dim insertComm As SqlClient.SqlCommand
        Dim insertParam As SqlClient.SqlParameter

        Dim SQLString As String
        Dim SQLcommand As SqlClient.SqlCommand

        Dim Query As String
        Dim Ex As Exception


        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            TrailerWIN(Potpis, IspisiPodaciORegi, ImeOperatera, False, IDRacuna)
            Return ""
        End If

        Trailer = ""
        ' The separator is exactly as wide as the printer line, e.g. 42 dashes on a 42-column
        ' printer.
        For p = 1 To myPrinter.ZnakovaUredu
            Trailer = Trailer & "-"
        Next
        Trailer = Trailer & vbLf
        If myPrinter.PrintajFooter Then
            If BoldTra1 Then Trailer = Trailer & ESC2String(myPrinter.ESCBold) Else Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
            If Len(Tra1) > 0 Then Trailer = Trailer & POS_Sredina(Tra1, BoldTra1, myPrinter.ZnakovaUredu, False, False) & vbLf
            If BoldTra2 Then Trailer = Trailer & ESC2String(myPrinter.ESCBold) Else Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
            If Len(Tra2) > 0 Then Trailer = Trailer & POS_Sredina(Tra2, BoldTra2, myPrinter.ZnakovaUredu, False, False) & vbLf
            If BoldTra3 Then Trailer = Trailer & ESC2String(myPrinter.ESCBold) Else Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
            If Len(Tra3) > 0 Then Trailer = Trailer & POS_Sredina(Tra3, BoldTra3, myPrinter.ZnakovaUredu, False, False) & vbLf
            If BoldTra4 Then Trailer = Trailer & ESC2String(myPrinter.ESCBold) Else Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
            If Len(Tra4) > 0 Then Trailer = Trailer & POS_Sredina(Tra4, BoldTra4, myPrinter.ZnakovaUredu, False, False) & vbLf
            If BoldTra5 Then Trailer = Trailer & ESC2String(myPrinter.ESCBold) Else Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
            If Len(Tra5) > 0 Then Trailer = Trailer & POS_Sredina(Tra5, BoldTra5, myPrinter.ZnakovaUredu, False, False) & vbLf
            If BoldTra5 Then Trailer = Trailer & ESC2String(myPrinter.ESCUnBold)
        End If

        ' Three blank lines leave space to sign above the underline.
        If Potpis Then
            Trailer = Trailer & vbLf
            Trailer = Trailer & vbLf
            Trailer = Trailer & vbLf
            Trailer = Trailer & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False) & vbLf
            Trailer = Trailer & POS_Sredina(My.Resources.Potpis_Signature, False, myPrinter.ZnakovaUredu, False, False) & vbLf

            If Virman Then
                If GetSetting(myEXEname, "Param", "VirmanskiRacunOdmah", "0") = "1" Then
                    Trailer = Trailer & POS_Sredina(My.Resources.Fakturirao & ImeOperatera, False, myPrinter.ZnakovaUredu, False, False)
                Else
                    Trailer = Trailer & POS_Sredina(My.Resources.Otpremio & ImeOperatera, False, myPrinter.ZnakovaUredu, False, False)
                End If
            End If

            Trailer = Trailer & vbLf
        End If

        Trailer = Trailer & vbLf


        If IspisiPodaciORegi Then
            pt = Nothing
            ' The MT number from settings is concatenated into the query, so the registration text
            ' is read for this till's location only.
            pt = SelectResult("Select PodaciORegi from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)

            If pt.Rows.Count > 0 Then
                If Len(pt.Rows(0).Item("PodaciORegi")) > 0 Then
                    Trailer = Trailer & My.Resources.Podaci_o_registraciji & vbLf
                    Trailer = Trailer & pt.Rows(0).Item("PodaciORegi") & vbLf & vbLf
                End If
            End If
        End If

        If myPrinter.ZnakovaUredu >= 40 Then
            Trailer = Trailer & POS_Sredina("(c) Northwind Systems  www.northwind-systems.example", False, myPrinter.ZnakovaUredu, False, False) & vbLf & vbLf
        Else
            Trailer = Trailer & POS_Sredina("www.northwind-systems.example", False, myPrinter.ZnakovaUredu, False, False) & vbLf & vbLf
        End If

        If GetSetting(myEXEname, "Param", "ADCent_Aktivno", "0") = "1" Then
            Try
                ' LicID, AD_URL and URL are stored encrypted in settings; a value that does not
                ' decrypt to a number makes Convert.ToInt32 throw, which the Catch below reports.
                LicID = Convert.ToInt32(Decrypt(GetSetting(myEXEname, "Param", "ADCent_LicenceId", "0")))
                AD_URL = Decrypt(GetSetting(myEXEname, "Param", "ADCent_URL_AD", ""))
                URL = Decrypt(GetSetting(myEXEname, "Param", "ADCent_URL_Image", ""))


                dtAdCent = Nothing
                dtAdCent2 = Nothing
                dtAdCent3 = Nothing
                CampName = ""
                doubleAmount = 0.0
                mAdLogo = Nothing
                imgList = Nothing
                widthImage = 0
                ' The ad is requested 265 dots wide; the earlier zero assignment is overwritten.
                widthImage = 265

                ' Sums the line amounts of the receipt; with no matching lines the inner join
                ' gives no row at all, which ends the trailer early below.
                dtAdCent = SelectResult(" Select RacuniG.MT,RacuniG.Kasa,RacuniG.BrRacuna,isnull(sum(RacuniP.Iznos),0) as Iznos from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID where RacuniG.ID = " & IDRacuna & " group by RacuniG.MT,RacuniG.Kasa,RacuniG.BrRacuna", False, Nothing)

                If dtAdCent.Rows.Count = 0 Then
                    Return Trailer & vbLf & vbLf
                End If

                ' The campaign name is receipt number, MT and till joined by dashes, e.g. receipt
                ' 125 on MT 2, till 1 gives "125-2-1".
                CampName = dtAdCent.Rows(0).Item("BrRacuna").ToString & "-" & dtAdCent.Rows(0).Item("MT").ToString & "-" & dtAdCent.Rows(0).Item("Kasa").ToString
                doubleAmount = dtAdCent.Rows(0).Item("Iznos")

                ' Only an exact match on this one endpoint string selects the _new request
                ' routine; any other address uses OneKlikAD.
                If AD_URL = "http://quickad-staging.azurewebsites.net/api/ads/requestAd" Then
                    dtAdCent2 = OneKlikAD_new(LicID, CampName, doubleAmount, widthImage, AD_URL)
                Else
                    dtAdCent2 = OneKlikAD(LicID, CampName, doubleAmount, widthImage, AD_URL)
                End If

                If Not IsNothing(dtAdCent2) Then
                    ' Images are cached by Guid in ADCentSlike, so each ad image is downloaded
                    ' once and later receipts read the stored bytes.
                    dtAdCent3 = SelectResult("Select Guid,Slika from ADCentSlike where Guid='" & Replace(dtAdCent2.Rows(0).Item("mGuid"), "'", "''") & "'", False, Nothing)
                    If dtAdCent3.Rows.Count = 0 Then
                        If URL = "http://quickad-staging.azurewebsites.net/api/ads/download" Then
                            mAdLogo = OneKlikImageDownload_new(dtAdCent2.Rows(0).Item("mGuid"), dtAdCent2.Rows(0).Item("mImageType"), dtAdCent2.Rows(0).Item("mCampaignId"), dtAdCent2.Rows(0).Item("mCampaignName"), dtAdCent2.Rows(0).Item("mLicenceId"), dtAdCent2.Rows(0).Item("mImageWidth"), URL)
                        Else
                            mAdLogo = OneKlikImageDownload(dtAdCent2.Rows(0).Item("mGuid"), dtAdCent2.Rows(0).Item("mImageType"), dtAdCent2.Rows(0).Item("mCampaignId"), dtAdCent2.Rows(0).Item("mCampaignName"), dtAdCent2.Rows(0).Item("mLicenceId"), dtAdCent2.Rows(0).Item("mImageWidth"), URL)
                        End If
                        imgList = byteArrayToImage(mAdLogo)

                        Query = ""
                        ' The insert joins mTransaction on myConnection, so the cached image is
                        ' committed or rolled back together with that transaction.
                        insertComm = New SqlClient.SqlCommand("", myConnection, mTransaction)
                        insertParam = New SqlClient.SqlParameter("@ImageData", SqlDbType.Image)
                        insertComm.CommandTimeout = 0
                        ' Only the timestamp is formatted into the SQL text; every other value,
                        ' including the image bytes, goes in as a parameter.
                        Query = "INSERT INTO ADCentSlike (Guid,ImageType,CampaignId,CampaignName,LicenceId,ImageWidth,Slika,Datum) Values ( @Guid,@ImageType,@CampaignId,@CampaignName,@LicenceId,@ImageWidth,@ImageData,'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                        insertComm.CommandText = Query
                        insertComm.Parameters.AddWithValue("@Guid", CStr(dtAdCent2.Rows(0).Item("mGuid")))
                        insertComm.Parameters.AddWithValue("@ImageType", CStr(dtAdCent2.Rows(0).Item("mImageType")))
                        insertComm.Parameters.AddWithValue("@CampaignId", dtAdCent2.Rows(0).Item("mCampaignId"))
                        insertComm.Parameters.AddWithValue("@CampaignName", CStr(dtAdCent2.Rows(0).Item("mCampaignName")))
                        insertComm.Parameters.AddWithValue("@LicenceId", dtAdCent2.Rows(0).Item("mLicenceId"))
                        insertComm.Parameters.AddWithValue("@ImageWidth", dtAdCent2.Rows(0).Item("mImageWidth"))
                        insertParam.Value = mAdLogo
                        insertComm.Parameters.Add(insertParam)
                        insertComm.ExecuteNonQuery()
                    Else
                        imgList = byteArrayToImage(dtAdCent3.Rows(0).Item("Slika"))
                    End If

                    If Not IsNothing(imgList) Then
                        ' The logo is added only when the bytes decoded to an image; otherwise the
                        ' trailer continues without an ad.
                        Trailer = Trailer & GetLogo(imgList)

                        Try
                            SQLString = ""
                            SQLcommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
                            ' Tags the receipt header with the campaign whose image was printed.
                            ' The empty Catch keeps a failed update from stopping the print.
                            SQLString = "UPDATE RacuniG SET ADCentCampaignID=@CampaignId where ID=" & IDRacuna
                            SQLcommand.CommandText = SQLString
                            SQLcommand.Parameters.AddWithValue("@CampaignId", dtAdCent2.Rows(0).Item("mCampaignId"))
                            SQLcommand.ExecuteNonQuery()

                        Catch ex

                        End Try


                    End If
                End If
            Catch Ex1 As Exception
                ' Any other failure in the ad block is shown to the user, and the trailer is still
                ' returned, just without the ad.
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_AD_CENT_PODA & vbCrLf & vbCrLf & Ex1.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

        Trailer = Trailer & vbLf & vbLf
    End Function

    ''' <summary>
    ''' Encodes the picture as bands 24 dots high. Each band is a bit-image command holding three
    ''' bytes per column, then a line feed; the ESC 3 line spacing is set to 24 first so bands join
    ''' without gaps.
    ''' </summary>
    Public Function GetLogo(ByVal mPic As Bitmap) As String
        Dim LogoString As String
        Dim mNewWidth As Byte()
        Dim mBit As BitmapData
        Dim mDots As BitArray
        Dim dotIndex As Integer
        Dim row As Integer
        Dim br As BinaryWriter
        Dim mem As System.IO.MemoryStream
        Dim bytes As Byte()


        LogoString = ""
        mBit = GetBitmapData(mPic)

        mDots = mBit.Dots
        ' Width goes out as a low byte then a high byte, e.g. 475 gives 219 and 1 (1 times 256
        ' plus 219).
        mNewWidth = BitConverter.GetBytes(mBit.Width)
        row = 0
        mem = New IO.MemoryStream()

        br = New BinaryWriter(mem)

        ' Every control character written is below 128, so BinaryWriter's default UTF-8 encoding
        ' writes each as one byte.
        br.Write(ChrW(27))
        br.Write(ChrW(64))
        br.Write(ChrW(27))
        br.Write(ChrW(51))
        br.Write(CByte(24))

        While row < mBit.Height
            br.Write(ChrW(27))
            br.Write(ChrW(42))
            br.Write(CByte(33))
            br.Write(mNewWidth(0))
            br.Write(mNewWidth(1))

            For col As Integer = 0 To mBit.Width - 1
                For XB As Integer = 0 To 2
                    Dim _byte As Byte = 0

                    For YB As Integer = 0 To 7
                        ' Dots are stored row by row, so the dot for pixel row r and column c is
                        ' at r times Width plus c. For row 24, XB 1, YB 2 this gives ((3 + 1) * 8
                        ' + 2) * Width + col, i.e. pixel row 34.
                        dotIndex = ((row \ 8 + XB) * 8 + YB) * mBit.Width + col
                        Dim Dot As Boolean = False

                        ' When Height is not a multiple of 24, indexes past the end of the grid
                        ' stay blank, filling out the last band.
                        If dotIndex < mDots.Length Then
                            Dot = mDots(dotIndex)
                        End If

                        ' The top dot of each group of eight is the most significant bit (YB 0
                        ' sets bit 7).
                        _byte = _byte Or CByte(If(Dot, 1 << (7 - YB), 0))
                    Next

                    br.Write(_byte)
                Next XB
            Next col

            row += 24
            br.Write(ChrW(10))
        End While

        ' Line spacing is set to 30 once the logo ends, so following text is not packed at the
        ' 24-dot band spacing.
        br.Write(ChrW(27))
        br.Write(ChrW(51))
        br.Write(CByte(30))

        br.Flush()

        bytes = mem.ToArray()
        ' The bytes are turned into a string with the system default code page so they can be
        ' appended to the receipt text.
        Return LogoString & System.Text.Encoding.[Default].GetString(bytes)

    End Function

    ''' <summary>
    ''' Scales the picture and thresholds it into one bit per dot, true for dark. The Using block
    ''' disposes the Bitmap passed in, so callers must not use it afterwards.
    ''' </summary>
    Public Function GetBitmapData(ByVal mPic As Bitmap) As BitmapData

        Using bm As Bitmap = mPic
            Dim threshold As Integer = 127
            Dim index As Integer = 0
            Dim dimensions As Double = 570
            ' Scale targets 570 / (width * 1.2), e.g. a 265-wide image gives about 1.79 and a
            ' scaled width of about 475 dots.
            Dim scale As Double = dimensions / (bm.Width * 1.2)
            Dim ll_width As Integer = CInt((bm.Height * scale))
            Dim ll_height As Integer = CInt((bm.Width * scale))
            Dim dotsSize As Integer = ll_height * ll_width
            Dim dots As BitArray = New BitArray(dotsSize)

            ' ll_width holds the scaled height and ll_height the scaled width, so y walks rows and
            ' x walks columns, giving the row-major order GetLogo reads.
            For y As Integer = 0 To ll_width - 1
                For x As Integer = 0 To ll_height - 1
                    ' Each output dot samples the nearest source pixel at or below it by dividing
                    ' back through the scale (nearest-neighbour, no averaging).
                    Dim a As Integer = CInt((Math.Truncate(CDbl(x) / scale)))
                    Dim b As Integer = CInt((Math.Truncate(CDbl(y) / scale)))
                    Dim pixelColor As Color = bm.GetPixel(a, b)
                    ' Weighted luminance 0.3/0.59/0.11; a value under 127 prints as a dot, e.g.
                    ' pure red gives 76 and prints, white gives 255 and stays blank.
                    Dim luminance As Integer = CInt(pixelColor.R * 0.3 + pixelColor.G * 0.59 + pixelColor.B * 0.11)
                    dots(index) = (luminance < threshold)
                    index += 1
                Next x
            Next y

            Dim bm_data As BitmapData = New BitmapData()
            bm_data.Dots = dots
            bm_data.Height = CInt((bm.Height * scale))
            bm_data.Width = CInt((bm.Width * scale))
            Return bm_data
        End Using

    End Function

    ''' <summary>
    ''' Returns the ZKI and JIR lines under a separator, or an empty string after ZKI_JIRWIN has
    ''' printed them.
    ''' </summary>
    Public Function ZKI_JIR(Optional ByVal ZKI As String = "", Optional ByVal JIR As String = "") As String
        Dim x As Integer
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ZKI_JIRWIN(ZKI, JIR)
            Return ""
        End If

        ZKI_JIR = ""
        For x = 1 To myPrinter.ZnakovaUredu
            ZKI_JIR = ZKI_JIR & "-"
        Next
        ZKI_JIR = ZKI_JIR & vbLf

        ' At 40 or more columns each label shares a line with its value; narrower printers put the
        ' value on its own line so long codes are not split.
        If myPrinter.ZnakovaUredu >= 40 Then
            ZKI_JIR = ZKI_JIR & My.Resources.ZKI & ZKI & vbLf
            ZKI_JIR = ZKI_JIR & My.Resources.JIR & JIR & vbLf
        Else
            ZKI_JIR = ZKI_JIR & My.Resources.ZKI & vbLf
            ZKI_JIR = ZKI_JIR & ZKI & vbLf
            ZKI_JIR = ZKI_JIR & My.Resources.JIR & vbLf
            ZKI_JIR = ZKI_JIR & JIR & vbLf
        End If
    End Function
    Private Sub ZKI_JIRWIN(Optional ByVal ZKI As String = "", Optional ByVal JIR As String = "")
        Dim Nije_6Lipnja_2013_Racun As String = ""


        ' Labels are written at size 9 and values at 9.5 on the same line, starting at the left
        ' edge.
        POSCrtaWIN(False)
        p.CurrentX = 0
        p.FontBold = False
        p.FontSize = 9
        p.Write(My.Resources.ZKI)
        p.FontSize = 9.5
        p.Write(ZKI)
        p.Print()
        p.FontBold = False
        p.FontSize = 9
        p.Write(My.Resources.JIR)
        p.FontSize = 9.5
        p.Write(JIR)
        p.Print()


    End Sub

    ''' <summary>
    ''' One line with the paragon number after its label; with RacuniRAWIspis at "0" ParagonBlokWIN
    ''' prints it and an empty string is returned.
    ''' </summary>
    Public Function ParagonBlok(ByVal ParagonBroj As String) As String
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ParagonBlokWIN(ParagonBroj)
            Return ""
        End If

        ParagonBlok = ""
        ParagonBlok = ParagonBlok & My.Resources.Paragon_br & ParagonBroj & vbLf
    End Function
    Private Sub ParagonBlokWIN(ByVal ParagonBroj As String)

        ' Uses the same label and value font sizes as ZKI_JIRWIN so the fiscal lines match.
        p.CurrentX = 0
        p.FontBold = False
        p.FontSize = 9
        p.Write(My.Resources.Paragon_br)
        p.FontSize = 9.5
        p.Write(ParagonBroj)
        p.Print()
    End Sub

End Module
