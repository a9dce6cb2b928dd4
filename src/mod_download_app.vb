' Checks an update server for a newer build of the running program, at most once per 30 minutes,
' and starts background downloads of a zip package when one is found. download_nove_verzije
' throttles through a stored timestamp, reads a dot-separated version string from the server and
' compares it with the assembly version; a newer version or a malformed string leads to _Upd. _Upd
' starts asynchronous downloads into the application's base directory, and their completion
' handler has an empty body. Both methods swallow every exception, so a failed check or download
' ends silently.
Imports System.Net
Imports System.IO
Imports System.ComponentModel

Module mod_download_app
    Public Sub download_nove_verzije()

        Try
            ' Math.Abs makes a stored time in the future also count as recent, e.g. stored 10:40
            ' and now 10:15 gives 25 and exits. The default date makes the first run always pass.
            If Math.Abs(DateDiff(DateInterval.Minute, CDate(GetSetting(myEXEname, "Param", "LastUPD", "2000-01-01")), Date.Now)) <= 30 Then
                Exit Sub
            End If

            ' The timestamp is saved before any network access, so a failed check still blocks
            ' retries for 30 minutes.
            SaveSetting(myEXEname, "Param", "LastUPD", Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss"))

            'download verzije
            Dim vm As WebClient
            Dim sr As StreamReader
            Dim tmp As String = ""
            Dim verzija() As String

            vm = New WebClient
            ' The file name is the uppercased assembly name plus the major version, e.g. name
            ' "app" and major 3 give "APP3_ver.txt".
            sr = New StreamReader(vm.OpenRead("http://" & GetSetting(myEXEname, "Param", "UpdateServer", "updates.example") & "/" & My.Application.Info.AssemblyName.ToUpper & My.Application.Info.Version.Major.ToString & "_ver.txt"))
            tmp = sr.ReadToEnd
            ' Closed, so that the connection is free for the downloads (Mono keeps it until then).
            sr.Close()
            verzija = Split(tmp, ".")
            vm = Nothing
            ' A reply with fewer than four parts, such as an empty one, triggers the download
            ' without comparing versions.
            If verzija.Length < 4 Then
                _Upd()
                Exit Sub
            End If

            If CInt(verzija(0)) > My.Application.Info.Version.Major Or _
                  CInt(verzija(0)) = My.Application.Info.Version.Major And CInt(verzija(1)) > My.Application.Info.Version.Minor Or _
                  CInt(verzija(0)) = My.Application.Info.Version.Major And CInt(verzija(1)) = My.Application.Info.Version.Minor And CInt(verzija(2)) > My.Application.Info.Version.Build Or _
                  CInt(verzija(0)) = My.Application.Info.Version.Major And CInt(verzija(1)) = My.Application.Info.Version.Minor And CInt(verzija(2)) = My.Application.Info.Version.Build And CInt(verzija(3)) > My.Application.Info.Version.Revision Then _Upd()


        Catch ex As Exception

        End Try

    End Sub


    Public Sub _Upd()


        Try
            Dim WC As New WebClient, WCD As New WebClient
            AddHandler WC.DownloadFileCompleted, AddressOf OnDownloadComplete
            AddHandler WCD.DownloadFileCompleted, AddressOf OnDownloadComplete

            ' The DLL is fetched only when it is missing locally.
            If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Ionic.Zip.dll") Then _
            WCD.DownloadFileAsync(New Uri("http://" & GetSetting(myEXEname, "Param", "UpdateServer", "updates.example") & "/Ionic.Zip.dll"), (AppDomain.CurrentDomain.BaseDirectory & "Ionic.Zip.dll"))

            ' The old zip is deleted before download. The local name omits the major version that
            ' the remote name carries.
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & My.Application.Info.AssemblyName & ".zip") Then
                IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & My.Application.Info.AssemblyName & ".zip")
            End If

            ' DownloadFileAsync returns at once, so this method ends before either file has
            ' arrived.
            WC.DownloadFileAsync(New Uri("http://" & GetSetting(myEXEname, "Param", "UpdateServer", "updates.example") & "/" & My.Application.Info.AssemblyName & My.Application.Info.Version.Major.ToString & ".zip"), (AppDomain.CurrentDomain.BaseDirectory & My.Application.Info.AssemblyName & ".zip"))

        Catch ex As Exception

        End Try

    End Sub

    Private Sub OnDownloadComplete(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
    End Sub




End Module
