' Runs periodic background work every ten seconds on a System.Timers.Timer that Main starts. On
' each tick, shared last-run times are compared with per-task timeouts given in seconds, and a
' task runs only when its timeout has elapsed. The tasks are the country-dependent receipt
' routines, the incoming-data check, a download on a separate thread and an option-gated routine.
Imports System.Timers

Public Class cls_timer
    Public Shared Sub Main()

        _Timer = New System.Timers.Timer()
        _Timer.Interval = 10000
        AddHandler _Timer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf OnTimedEvent)
        _Timer.AutoReset = True
        _Timer.Enabled = True
        System.GC.KeepAlive(_Timer)

    End Sub

    Private Shared _Timer As System.Timers.Timer

    ' Specify what you want to happen when the Elapsed event is  
    ' raised.

    Private Shared Sub OnTimedEvent(ByVal source As Object, ByVal e As ElapsedEventArgs)
        ' Any exception silently ends the current tick, and the remaining steps wait for the next
        ' tick.
        Try
            'provjera gdje je prvi nefiskalizirani racun
            If timeout_provjere_nefiskaliziranih_racuna <> 0 Then
                If (DateDiff(DateInterval.Second, zadnja_provjera_nefiskaliziranih_racuna, Now) >= timeout_provjere_nefiskaliziranih_racuna) Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then 'Hrvatska
                        _prvi_nefiskalizirani_racun = ImaNeposlanihRacunaUPU()
                        zadnja_provjera_nefiskaliziranih_racuna = Now
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And read_opt(1, 230, True) = "1" Then
                        ' When Drzava is 1 and option 230 is set, a fixed date is stored instead
                        ' of calling the query routine.
                        _prvi_nefiskalizirani_racun = DateSerial(2000, 1, 1)
                        zadnja_provjera_nefiskaliziranih_racuna = Now

                        IN2_Posalji_NeposlaneRN()

                    End If
                End If

                ' Runs on every tick while the timeout is non-zero, not only when the interval has
                ' elapsed.
                Spremi_Statistiku(True)

            End If



            'pozovi provjeri da li postoje pristigli podaci centrale
            If timeout_provjere_pristiglih_podataka <> 0 Then
                If (DateDiff(DateInterval.Second, zadnja_provjera_pristiglih_podataka, Now) >= timeout_provjere_pristiglih_podataka) Then
                    _ima_pristiglih_podataka = imaPristiglihPodataka(True)
                    zadnja_provjera_pristiglih_podataka = Now
                End If
            End If


            'ovaj timer se ipak odvojio... u novom threadu da ne smeta do 2 minute
            If _ima_pravo_na_upgrade Then
                Dim trd As New Threading.Thread(
                    Sub()
                        download_nove_verzije()
                    End Sub)

                trd.Start()
                ' Join blocks this tick until the download finishes; with AutoReset on, further
                ' Elapsed events can run on other pool threads in the meantime.
                trd.Join()

            End If

            If read_opt(1, 238, True) <> "0" Then
                Naplati_Lunch_Narudzbe(True)
            End If
        Catch
        End Try

    End Sub
End Class
