' Fetches advertisement data for a receipt from a REST service and then downloads the
' advertisement image. OneKlikAD or OneKlikAD_new posts the licence, receipt number, total and
' image width, and turns the JSON reply into a one-row DataTable. Its columns match the fields
' that OneKlikImageDownload or OneKlikImageDownload_new post back to get the image bytes, which
' byteArrayToImage turns into an Image. The _new functions identify the licence by the registry
' value SPGD and take their request timeout from stored settings. Every request function returns
' Nothing on an empty URL, a non-OK status or an exception, so callers must check for Nothing.
Imports SmartPOS
Imports RestSharp
Imports System.Net
Imports System.IO

Namespace Global.BelbeBex
Module modADCent

    ''' <summary>
    ''' Posts the receipt data as JSON and parses the reply by plain string splitting rather than a
    ''' JSON parser, so it expects a flat object whose values contain no commas or colons. The
    ''' result always has one row, and keys absent from the reply leave their columns DBNull.
    ''' </summary>
    Public Function OneKlikAD(LicenceId As Integer, BrojRacuna As String, IznosRacuna As Decimal, ImageWidth As Integer, URL As String) As DataTable

        ' dohvat reklame iz reklamnog servisa

        Dim strResult As String = ""
        Dim mDataTable As DataTable

        ' An empty or Nothing URL returns Nothing before any request is built, since Len treats
        ' Nothing as length 0.
        If Len(URL) = 0 Then Return Nothing


        Dim client As New RestClient(URL)
        Dim rest As New RestRequest(Method.POST)

        Try


            rest.AddHeader("content-type", "application/json")
            ' The Decimal total is turned into text with the current culture, and Replace changes
            ' a comma separator into a dot so the JSON number stays valid, e.g. 12,50 becomes
            ' 12.50. Coordinates are always sent as 0.
            rest.AddParameter("application/json", "{" & vbLf &
                                                  "  " & Chr(34) & "LicenceId" & Chr(34) & ": " & LicenceId & "," & vbLf &
                                                  "  " & Chr(34) & "ReceiptNumber" & Chr(34) & ": " & Chr(34) & BrojRacuna & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ReceiptTotal" & Chr(34) & ": " & Replace(IznosRacuna, ",", ".") & "," & vbLf &
                                                  "  " & Chr(34) & "GeoLatitude" & Chr(34) & ": 0," & vbLf &
                                                  "  " & Chr(34) & "GeoLongitude" & Chr(34) & ": 0," & vbLf &
                                                  "  " & Chr(34) & "ImageWidth" & Chr(34) & ": " & ImageWidth & vbLf &
                                                  "}", ParameterType.RequestBody)


            Dim response As IRestResponse = client.Execute(rest)

            ' Any status other than 200 returns Nothing; a request that gets no response at all
            ' has no OK status either and also ends here.
            If response.StatusCode = HttpStatusCode.OK Then
                strResult = response.Content
            Else
                Return Nothing
            End If


            ' The licence column is named mLicenceId with type Int32 here, but OneKlikAD_new names
            ' it mLicenceGUID with type Guid, so callers must read the column that matches the
            ' function they called.
            Dim mDatum As New DataTable
            Dim mGuid As New DataColumn("mGuid", System.Type.GetType("System.String"))
            Dim mImageType As New DataColumn("mImageType", System.Type.GetType("System.String"))
            Dim mCampaignId As New DataColumn("mCampaignId", System.Type.GetType("System.Int32"))
            Dim mCampaignName As New DataColumn("mCampaignName", System.Type.GetType("System.String"))
            Dim mLicenceGUID As New DataColumn("mLicenceId", System.Type.GetType("System.Int32"))
            Dim mImageWidth As New DataColumn("mImageWidth", System.Type.GetType("System.Int32"))
            mDatum.Columns.Add(mGuid)
            mDatum.Columns.Add(mImageType)
            mDatum.Columns.Add(mCampaignId)
            mDatum.Columns.Add(mCampaignName)
            mDatum.Columns.Add(mLicenceGUID)
            mDatum.Columns.Add(mImageWidth)

            ' The reply is split on commas into key:value pieces, and each piece is split on its
            ' colon. Example: {"Guid":"ab","CampaignId":5,"ImageWidth":300} gives the pieces
            ' {"Guid":"ab", "CampaignId":5 and "ImageWidth":300}.
            Dim myarrJson() = Split(strResult, ",")
            Dim myarrJson2(1)
            Dim mjsonRow As DataRow
            ' A single row is filled by every piece in turn and is added to the table only once,
            ' after the loop.
            mjsonRow = mDatum.NewRow


            For i As Integer = 0 To myarrJson.Length - 1
                myarrJson2 = Split(myarrJson(i), ":")
                ' Keys are matched by substring, so the leading brace and the quotes around the
                ' key do not matter. Mid(value, 2, Len - 2) cuts the first and last character,
                ' turning "ab" into ab.
                If InStr(myarrJson2(0), "Guid") > 0 Then
                    mjsonRow("mGuid") = Mid(myarrJson2(1), 2, Len(myarrJson2(1)) - 2)
                End If
                If InStr(myarrJson2(0), "ImageType") > 0 Then
                    mjsonRow("mImageType") = Mid(myarrJson2(1), 2, Len(myarrJson2(1)) - 2)
                End If
                If InStr(myarrJson2(0), "CampaignId") > 0 Then
                    ' Numeric values are converted directly; a value that Convert.ToInt32 cannot
                    ' parse throws, and the Catch then returns Nothing.
                    mjsonRow("mCampaignId") = Convert.ToInt32(myarrJson2(1))
                End If
                If InStr(myarrJson2(0), "CampaignName") > 0 Then
                    mjsonRow("mCampaignName") = Mid(myarrJson2(1), 2, Len(myarrJson2(1)) - 2)
                End If
                If InStr(myarrJson2(0), "LicenceId") > 0 Then
                    mjsonRow("mLicenceId") = Convert.ToInt32(myarrJson2(1))
                End If
                If InStr(myarrJson2(0), "ImageWidth") > 0 Then
                    ' ImageWidth is expected as the last key, so its value carries the closing
                    ' brace; Mid(value, 1, Len - 1) drops that one character, turning 300} into
                    ' 300.
                    mjsonRow("mImageWidth") = Convert.ToInt32(Mid(myarrJson2(1), 1, Len(myarrJson2(1)) - 1))
                End If

            Next
            mDatum.Rows.Add(mjsonRow)

            mDataTable = mDatum

        Catch ex As Exception

            ' Any exception, including a failed conversion while parsing, yields Nothing rather
            ' than a partly filled table.
            mDataTable = Nothing

        End Try


        Return mDataTable

    End Function


    ''' <summary>
    ''' Uses the same request and single-row parsing as OneKlikAD, but sends the licence as a
    ''' LicenceGuid string from the registry. It cleans values by removing every quote character
    ''' instead of cutting the first and last character.
    ''' </summary>
    Public Function OneKlikAD_new(LicenceId As Integer, BrojRacuna As String, IznosRacuna As Decimal, ImageWidth As Integer, URL As String) As DataTable

        ' dohvat reklame iz reklamnog servisa

        Dim strResult As String = ""
        Dim mDataTable As DataTable

        If Len(URL) = 0 Then Return Nothing

        ' Registry.GetValue returns the empty default when SPGD is missing and Nothing when the
        ' key does not exist; in both cases the concatenation below sends an empty LicenceGuid
        ' string.
        Dim mGuis = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" &
                            "Software\Microsoft\Windows\CurrentVersion\Vdo", "SPGD", "")


        Dim client As New RestClient(URL)
        Dim rest As New RestRequest(Method.POST)

        Try

            rest.AddHeader("content-type", "application/json")
            rest.AddParameter("application/json", "{" & vbLf &
                                                  "  " & Chr(34) & "LicenceGuid" & Chr(34) & ": " & Chr(34) & mGuis & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ReceiptNumber" & Chr(34) & ": " & Chr(34) & BrojRacuna & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ReceiptTotal" & Chr(34) & ": " & Replace(IznosRacuna, ",", ".") & "," & vbLf &
                                                  "  " & Chr(34) & "GeoLatitude" & Chr(34) & ": 0," & vbLf &
                                                  "  " & Chr(34) & "GeoLongitude" & Chr(34) & ": 0," & vbLf &
                                                  "  " & Chr(34) & "ImageWidth" & Chr(34) & ": " & ImageWidth & vbLf &
                                                  "}", ParameterType.RequestBody)

            ' timeout iz postavki (Registry)
            rest.Timeout = Convert.ToInt32(GetSetting(myEXEname, "Param", "TimeOUTPorezna", "2")) * 1000

            ' The stored timeout is in seconds with a default of 2, and multiplying by 1000 gives
            ' RestSharp milliseconds, so with no stored value the call waits at most 2000 ms.
            Dim response As IRestResponse = client.Execute(rest)

            If response.StatusCode = HttpStatusCode.OK Then
                strResult = response.Content
            Else
                Return Nothing
            End If


            Dim mDatum As New DataTable
            Dim mGuid As New DataColumn("mGuid", System.Type.GetType("System.String"))
            Dim mImageType As New DataColumn("mImageType", System.Type.GetType("System.String"))
            Dim mCampaignId As New DataColumn("mCampaignId", System.Type.GetType("System.Int32"))
            Dim mCampaignName As New DataColumn("mCampaignName", System.Type.GetType("System.String"))
            Dim mLicenceGUID As New DataColumn("mLicenceGUID", System.Type.GetType("System.Guid"))
            Dim mImageWidth As New DataColumn("mImageWidth", System.Type.GetType("System.Int32"))
            mDatum.Columns.Add(mGuid)
            mDatum.Columns.Add(mImageType)
            mDatum.Columns.Add(mCampaignId)
            mDatum.Columns.Add(mCampaignName)
            mDatum.Columns.Add(mLicenceGUID)
            mDatum.Columns.Add(mImageWidth)

            Dim myarrJson() = Split(strResult, ",")
            Dim myarrJson2(1)
            Dim mjsonRow As DataRow
            mjsonRow = mDatum.NewRow


            For i As Integer = 0 To myarrJson.Length - 1
                myarrJson2 = Split(myarrJson(i), ":")

                ' Guid and LicenceGuid are compared exactly after quotes and the opening brace are
                ' removed, so {"Guid" becomes Guid. A substring test for Guid would also match the
                ' LicenceGuid key and overwrite mGuid.
                If Replace(Replace(myarrJson2(0), "" & Chr(34) & "", ""), "{", "") = "Guid" Then
                    ' Removing all quotes turns "ab" into ab, and an unquoted value passes through
                    ' unchanged.
                    mjsonRow("mGuid") = Replace(myarrJson2(1), "" & Chr(34) & "", "")
                End If

                If InStr(myarrJson2(0), "ImageType") > 0 Then
                    mjsonRow("mImageType") = Replace(myarrJson2(1), "" & Chr(34) & "", "")
                End If
                If InStr(myarrJson2(0), "CampaignId") > 0 Then
                    mjsonRow("mCampaignId") = Convert.ToInt32(myarrJson2(1))
                End If
                If InStr(myarrJson2(0), "CampaignName") > 0 Then
                    mjsonRow("mCampaignName") = Replace(myarrJson2(1), "" & Chr(34) & "", "")
                End If

                If Replace(Replace(myarrJson2(0), "" & Chr(34) & "", ""), "{", "") = "LicenceGuid" Then
                    mjsonRow("mLicenceGUID") = Replace(myarrJson2(1), "" & Chr(34) & "", "")
                End If

                If InStr(myarrJson2(0), "ImageWidth") > 0 Then
                    ' The quotes and the brace are removed rather than a fixed character being
                    ' cut, so both 300} and "300"} become 300.
                    mjsonRow("mImageWidth") = Convert.ToInt32(Replace(Replace(myarrJson2(1), "" & Chr(34) & "", ""), "}", ""))
                End If

            Next
            mDatum.Rows.Add(mjsonRow)

            mDataTable = mDatum

        Catch ex As Exception

            mDataTable = Nothing

        End Try


        Return mDataTable

    End Function

    ''' <summary>
    ''' The MemoryStream is left open because Image.FromStream needs its stream for the whole
    ''' lifetime of the Image; disposing it here would make later use of the image fail.
    ''' </summary>
    Public Function byteArrayToImage(byteArrayIn As Byte()) As Image
        Dim ms As MemoryStream = New MemoryStream(byteArrayIn)
        Return Image.FromStream(ms)
    End Function

    ''' <summary>
    ''' Posts the six fields of a row returned by OneKlikAD back to the service and returns the
    ''' response body as bytes for byteArrayToImage.
    ''' </summary>
    Public Function OneKlikImageDownload(mGuid As String, mImageType As String, mCampaignId As Integer, mCampaignName As String, mLicenceId As Integer, mImageWidth As Integer, URL As String) As Byte()


        If Len(URL) = 0 Then Return Nothing


        Dim client As New RestClient(URL)
        Dim rest As New RestRequest(Method.POST)

        Try


            rest.AddHeader("content-type", "application/json")
            ' CampaignId, LicenceId and ImageWidth are sent as bare numbers, and the other three
            ' fields as quoted strings, matching the types of the columns they come from.
            rest.AddParameter("application/json", "{" & vbLf &
                                                  "  " & Chr(34) & "Guid" & Chr(34) & ": " & Chr(34) & mGuid & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ImageType" & Chr(34) & ": " & Chr(34) & mImageType & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "CampaignId" & Chr(34) & ": " & mCampaignId & "," & vbLf &
                                                  "  " & Chr(34) & "CampaignName" & Chr(34) & ": " & Chr(34) & mCampaignName & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "LicenceId" & Chr(34) & ": " & mLicenceId & "," & vbLf &
                                                  "  " & Chr(34) & "ImageWidth" & Chr(34) & ": " & mImageWidth & vbLf &
                                                  "}", ParameterType.RequestBody)

            Dim response As IRestResponse = client.Execute(rest)
            Dim mByteArrayImage As Byte()

            If response.StatusCode = HttpStatusCode.OK Then
                ' RawBytes is the undecoded body, so the image data is not altered by any text
                ' decoding.
                mByteArrayImage = response.RawBytes
            Else
                Return Nothing
            End If

            Return mByteArrayImage

        Catch ex As Exception

            Return Nothing

        End Try


    End Function


    ''' <summary>
    ''' Performs the same download as OneKlikImageDownload, but fills LicenceGUID from the registry
    ''' value SPGD and takes the timeout from stored settings.
    ''' </summary>
    Public Function OneKlikImageDownload_new(mGuid As String, mImageType As String, mCampaignId As Integer, mCampaignName As String, mLicenceGuid As String, mImageWidth As Integer, URL As String) As Byte()


        If Len(URL) = 0 Then Return Nothing


        Dim client As New RestClient(URL)
        Dim rest As New RestRequest(Method.POST)

        Dim mGuis = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" &
                            "Software\Microsoft\Windows\CurrentVersion\Vdo", "SPGD", "")

        Try


            rest.AddHeader("content-type", "application/json")
            rest.AddParameter("application/json", "{" & vbLf &
                                                  "  " & Chr(34) & "Guid" & Chr(34) & ": " & Chr(34) & mGuid & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ImageType" & Chr(34) & ": " & Chr(34) & mImageType & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "CampaignId" & Chr(34) & ": " & mCampaignId & "," & vbLf &
                                                  "  " & Chr(34) & "CampaignName" & Chr(34) & ": " & Chr(34) & mCampaignName & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "LicenceGUID" & Chr(34) & ": " & Chr(34) & mGuis & Chr(34) & "," & vbLf &
                                                  "  " & Chr(34) & "ImageWidth" & Chr(34) & ": " & mImageWidth & vbLf &
                                                  "}", ParameterType.RequestBody)

            ' timeout iz postavki (Registry)
            rest.Timeout = Convert.ToInt32(GetSetting(myEXEname, "Param", "TimeOUTPorezna", "2")) * 1000

            ' As in OneKlikAD_new, a request that runs past the timeout has no OK status and
            ' returns Nothing.
            Dim response As IRestResponse = client.Execute(rest)
            Dim mByteArrayImage As Byte()

            If response.StatusCode = HttpStatusCode.OK Then
                mByteArrayImage = response.RawBytes
            Else
                Return Nothing
            End If

            Return mByteArrayImage

        Catch ex As Exception

            Return Nothing

        End Try


    End Function


End Module
End Namespace
