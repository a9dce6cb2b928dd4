' Exports invoice data for a chosen cost centre (MT), cashier (Kasa) and date range into
' semicolon-separated text files in a user-chosen folder. Load fills the pickers and sets two
' flags that btnKreiraj checks before it runs. btnKreiraj runs two blocks in turn, one for invoice
' headers and one for invoice items. Each block queries a DataTable, writes a data file row by
' row, then writes a META PODATKI file with the row count and the first and last ten lines. The
' mRadim flag, shared with FormClosing, blocks a second run or closing the form while a data file
' is being written.
Imports System.IO

Public Class frmExportSLO_PU
    ''' <summary>
    ''' Set in Load: True only when the MT query returned rows; btnKreiraj refuses to export while
    ''' it is False.
    ''' </summary>
    Dim mMTPostoje As Boolean = False
    ''' <summary>
    ''' Set in Load: True only when the cashier combo got rows. It stays False when Load exits early
    ''' because no MT exists.
    ''' </summary>
    Dim mKasePostoje As Boolean = False
    ''' <summary>
    ''' True only while a data file loop runs. DoEvents in that loop lets clicks and close requests
    ''' through, so btnKreiraj and FormClosing check this flag.
    ''' </summary>
    Dim mRadim As Boolean = False

    ''' <summary>
    ''' The MT combo must be filled before the cashier combo, because the cashier query reads
    ''' cboMT.SelectedValue.
    ''' </summary>
    Private Sub frmExportSLO_PU_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        prog.Visible = False

        'od-do vrijeme
        dtpOd.Value = DateSerial(DateTime.Now.Year, DateTime.Now.Month, 1)
        dtpDo.Value = DateSerial(DateTime.Now.Year, DateTime.Now.Month, DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month))

        'MT
        cboMT.DataSource = SelectResult("Select MT,NazivMT from MT where Aktivan=1 order by NazivMT", False, Nothing)
        cboMT.DisplayMember = "NazivMT"
        cboMT.ValueMember = "MT"
        If cboMT.Items.Count > 0 Then
            ' Restores the last saved MT from the settings store, with "0" as the default.
            cboMT.SelectedValue = GetSetting(myEXEname, "Param", "MT", "0")
            mMTPostoje = True
        Else
            moj_msgbox("MJESTA TROŠKA NE POSTOJE U BAZI PODATAKA", "EXPORT PODATAKA ZA SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            mMTPostoje = False
            ' Leaving here skips the cashier combo, so mKasePostoje stays False and the export is
            ' refused.
            Exit Sub
        End If


        'kase
        cboKasa.DataSource = SelectResult("Select BrKase,NazivKase from Kase where MT=" & CInt(cboMT.SelectedValue) & " UNION ALL  Select top 1 0 as BrKase,'SVE BLAGAJNE' as NazivKase from Kase order by BrKase", False, Nothing)
        cboKasa.DisplayMember = "NazivKase"
        cboKasa.ValueMember = "BrKase"
        If cboKasa.Items.Count > 0 Then
            cboKasa.SelectedValue = GetSetting(myEXEname, "Param", "BrKase", "0")
            mKasePostoje = True
        Else
            moj_msgbox("BLAGAJNE NE POSTOJE U BAZI PODATAKA", "EXPORT PODATAKA ZA SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            mKasePostoje = False
        End If
    End Sub


    ''' <summary>
    ''' Runs two independent Try blocks, headers first and items second. Each block queries, writes
    ''' a data file and then writes its meta file.
    ''' </summary>
    Private Sub btnKreiraj_Click(sender As Object, e As EventArgs) Handles btnKreiraj.Click
        ' Ignores a click that arrives through DoEvents while a file is being written.
        If mRadim Then Exit Sub

        If mMTPostoje = False Or mKasePostoje = False Then
            moj_msgbox("ODABERITE MJESTO TROŠKA I BLAGAJNU", "EXPORT PODATAKA ZA SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'lokacija za spremanje
        If txtLokacija.Text.Length = 0 Then
            moj_msgbox("ODABERITE LOKACIJU ZA SPREMANJE DATOTEKE", "EXPORT PODATAKA ZA SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If moj_msgbox("JESTE LI SIGURNI ?", "EXPORT ZA SLO PU", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then
            Exit Sub
        End If

        Dim dtRacunGlave As DataTable = Nothing
        Dim dtRacunStavke As DataTable = Nothing

        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            ' Dates go in as text, with 00:00:00 on the start day and 23:59:59 on the end day, so
            ' the whole end day is included.
            dtRacunGlave = ExportPodatakaSLO_Glave(cboMT.SelectedValue, cboKasa.SelectedValue, Format(dtpOd.Value, "yyyy-MM-dd 00:00:00"), Format(dtpDo.Value, "yyyy-MM-dd 23:59:59"))
            poruka_radim(True, "", "")

            ' Exit Sub here ends the whole handler, so the item export is skipped as well.
            If IsNothing(dtRacunGlave) Then
                moj_msgbox("NEMA PODATAKA ZA EXPORT - IZPIS RACUNI GLAVE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If dtRacunGlave.Rows.Count = 0 Then
                moj_msgbox("NEMA PODATAKA ZA EXPORT - IZPIS RACUNI GLAVE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Maximum equals the row count, while the loop sets values from 0 to Count-1.
            prog.Visible = True
            prog.Value = 0
            prog.Maximum = dtRacunGlave.Rows.Count


            ' Deletes any earlier file, so the append-mode writer below starts from an empty file.
            If Dir(txtLokacija.Text & "\IZPIS RACUNI GLAVE.TXT") <> "" Then Kill(txtLokacija.Text & "\IZPIS RACUNI GLAVE.TXT")

            Dim sPrvihDeset As String = ""
            Dim sZadnjihDeset As String = ""
            mRadim = True
            Using SWRacunGlave As StreamWriter = New StreamWriter(txtLokacija.Text & "\IZPIS RACUNI GLAVE.TXT", True)
                Dim sLinija As String

                ' Header line with 22 column names, written before any data row.
                sLinija = "Dav št;Rac st;Rac dat;Rac ura;PE id;Blag id;Kupec;IŠ za DDV;Rac znesek;Rac 9,5% DDV;Rac 22% DDV;Plac got;Plac kart;Plac ostalo;Sprem dat;Sprem ura;Sprem st;Sprem id;Sprem razlog;Sprem upor;Sprem oseba;Rac opombe"
                SWRacunGlave.Write(sLinija & vbCrLf)

                For i As Integer = 0 To dtRacunGlave.Rows.Count - 1

                    prog.Value = i
                    My.Application.DoEvents()

                    ' Each row starts with mOIBKorisnika. The customer name (first 50 characters)
                    ' and customer ID (first 20) are filled only when Kupac is not 0. Amounts use
                    ' F2, two decimals. The seven change columns are filled only when Storno = 1,
                    ' reusing the invoice date and time with fixed "1", "S" and text values. The
                    ' row ends with ";;", so the notes column is written empty.
                    sLinija = mOIBKorisnika & ";" & dtRacunGlave.Rows(i)("BrRacuna") & ";" & Format(dtRacunGlave.Rows(i)("DatumRacuna"), "ddMMyyyy") & ";" & Format(dtRacunGlave.Rows(i)("Datum"), "HH:mm") & ";" & dtRacunGlave.Rows(i)("MT") & ";" & dtRacunGlave.Rows(i)("Kasa") & ";" & IIf(dtRacunGlave.Rows(i)("Kupac") <> 0, Mid(dtRacunGlave.Rows(i)("NazivKupca"), 1, 50), "") & ";" & IIf(dtRacunGlave.Rows(i)("Kupac") <> 0, Mid(dtRacunGlave.Rows(i)("OIBKupca"), 1, 20), "") & ";" & Format(dtRacunGlave.Rows(i)("Iznos"), "F2") & ";" & Format(dtRacunGlave.Rows(i)("DDV95"), "F2") & ";" & Format(dtRacunGlave.Rows(i)("DDV22"), "F2") & ";" & Format(dtRacunGlave.Rows(i)("Gotovina"), "F2") & ";" & Format(dtRacunGlave.Rows(i)("Kartice"), "F2") & ";" & Format(dtRacunGlave.Rows(i)("OstaloPlacanje"), "F2") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, Format(dtRacunGlave.Rows(i)("DatumRacuna"), "ddMMyyyy"), "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, Format(dtRacunGlave.Rows(i)("Datum"), "HH:mm"), "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, "1", "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, "S", "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, "POVRAT BLAGA", "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, dtRacunGlave.Rows(i)("OperNaRacunuStorno"), "") & ";" & IIf(dtRacunGlave.Rows(i)("Storno") = 1, dtRacunGlave.Rows(i)("OperImePrezimeStorno"), "") & ";;"

                    SWRacunGlave.Write(sLinija & vbCrLf)
                    ' Collects lines for the meta file. With 25 rows, indexes 0-9 go to the
                    ' first-ten text and 15-24 to the last-ten text. With 8 rows, all 8 lines land
                    ' in both.
                    If i <= 9 Then sPrvihDeset = sPrvihDeset & sLinija & vbCrLf
                    If i >= dtRacunGlave.Rows.Count - 10 Then sZadnjihDeset = sZadnjihDeset & sLinija & vbCrLf

                Next

            End Using

            ' Cleared before the meta file, so only the data loop is guarded.
            mRadim = False
            If Dir(txtLokacija.Text & "\IZPIS RACUNI GLAVE META PODATKI.TXT") <> "" Then Kill(txtLokacija.Text & "\IZPIS RACUNI GLAVE META PODATKI.TXT")

            Using SwRacunGlaveMeta As StreamWriter = New StreamWriter(txtLokacija.Text & "\IZPIS RACUNI GLAVE META PODATKI.TXT", True)
                Dim sLinija As String

                ' The period printed here uses fixed time text, not the picker times. The row
                ' count excludes the header line.
                sLinija = "Meta podatki za datoteko: IZPIS RACUNI GLAVE.TXT" & vbCrLf & vbCrLf &
                          "Davčna številka zavezanca: " & mOIBKorisnika & vbCrLf &
                          "Podatki za obdobje: " & Format(dtpOd.Value, "dd.MM.yyyy 00:00:00") & " - " & Format(dtpDo.Value, "dd.MM.yyyy 23:59:59") & vbCrLf &
                          "Število vrstic v datoteki: " & dtRacunGlave.Rows.Count & vbCrLf & vbCrLf &
                          "Prvih 10 vrstic datoteke:" & vbCrLf
                SwRacunGlaveMeta.Write(sLinija & vbCrLf)

                sLinija = sPrvihDeset
                SwRacunGlaveMeta.Write(sLinija & vbCrLf)

                sLinija = "Zadnjih 10 vrstic datoteke:" & vbCrLf
                SwRacunGlaveMeta.Write(sLinija & vbCrLf)

                sLinija = sZadnjihDeset
                SwRacunGlaveMeta.Write(sLinija & vbCrLf)
            End Using

            prog.Value = 0
            prog.Visible = False

            moj_msgbox("PODACI USPJEŠNO EXPORTIRANI - IZPIS RACUNI GLAVE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' Only reports the error. Execution then falls through into the item export below.
            mRadim = False
            poruka_radim(True, "", "")
            prog.Value = 0
            prog.Visible = False
            moj_msgbox("GREŠKA PRI EXPORTU PODATAKA ZA SLO PU - IZPIS RACUNI GLAVE.TXT" & vbCrLf & vbCrLf & ex.Message, "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


        ' Mirrors the header block for invoice items, with its own data and meta files.
        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            dtRacunStavke = ExportPodatakaSLO_Stavke(cboMT.SelectedValue, cboKasa.SelectedValue, Format(dtpOd.Value, "yyyy-MM-dd 00:00:00"), Format(dtpDo.Value, "yyyy-MM-dd 23:59:59"))
            poruka_radim(True, "", "")

            If IsNothing(dtRacunStavke) Then
                moj_msgbox("NEMA PODATAKA ZA EXPORT - IZPIS RACUNI POSTAVKE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If dtRacunStavke.Rows.Count = 0 Then
                moj_msgbox("NEMA PODATAKA ZA EXPORT - IZPIS RACUNI POSTAVKE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            prog.Visible = True
            prog.Value = 0
            prog.Maximum = dtRacunStavke.Rows.Count


            If Dir(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE.TXT") <> "" Then Kill(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE.TXT")

            Dim sPrvihDeset As String = ""
            Dim sZadnjihDeset As String = ""
            mRadim = True
            Using SwRacunPostavke As StreamWriter = New StreamWriter(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE.TXT", True)
                Dim sLinija As String

                ' Header line with 15 column names for the item file.
                sLinija = "Dav št;Rac st;Rac dat;PE id;Blag id;Post st;Post id;Post opis;Post kol;Post em;Post znesek;Post 9,5% DDV;Post 22% DDV;Sprem st;Post opombe"
                SwRacunPostavke.Write(sLinija & vbCrLf)

                For i As Integer = 0 To dtRacunStavke.Rows.Count - 1

                    prog.Value = i
                    My.Application.DoEvents()

                    ' Article name is cut to 50 characters; quantity, price and both tax amounts
                    ' use F2. The change column holds "1" only when Storno = 1.
                    sLinija = mOIBKorisnika & ";" & dtRacunStavke.Rows(i)("BrRacuna") & ";" & Format(dtRacunStavke.Rows(i)("DatumRacuna"), "ddMMyyyy") & ";" & dtRacunStavke.Rows(i)("MT") & ";" & dtRacunStavke.Rows(i)("Kasa") & ";" & dtRacunStavke.Rows(i)("BrStavke") & ";" & dtRacunStavke.Rows(i)("IDArtikla") & ";" & Mid(dtRacunStavke.Rows(i)("NazivArtikla"), 1, 50) & ";" & Format(dtRacunStavke.Rows(i)("Kolicina"), "F2") & ";" & dtRacunStavke.Rows(i)("NazivJMJ") & ";" & Format(dtRacunStavke.Rows(i)("Cijena"), "F2") & ";" & Format(dtRacunStavke.Rows(i)("DDV95"), "F2") & ";" & Format(dtRacunStavke.Rows(i)("DDV22"), "F2") & ";" & IIf(dtRacunStavke.Rows(i)("Storno") = 1, "1", "") & ";;"

                    SwRacunPostavke.Write(sLinija & vbCrLf)
                    If i <= 9 Then sPrvihDeset = sPrvihDeset & sLinija & vbCrLf
                    ' Same first-ten and last-ten collection as the header file. Small tables
                    ' appear in both lists.
                    If i >= dtRacunStavke.Rows.Count - 10 Then sZadnjihDeset = sZadnjihDeset & sLinija & vbCrLf

                Next

            End Using


            mRadim = False
            If Dir(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE META PODATKI.TXT") <> "" Then Kill(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE META PODATKI.TXT")

            Using SWRacunPostavkeMeta As StreamWriter = New StreamWriter(txtLokacija.Text & "\IZPIS RACUNI POSTAVKE META PODATKI.TXT", True)
                Dim sLinija As String

                sLinija = "Meta podatki za datoteko: IZPIS RACUNI POSTAVKE.TXT" & vbCrLf & vbCrLf &
                          "Davčna številka zavezanca: " & mOIBKorisnika & vbCrLf &
                          "Podatki za obdobje: " & Format(dtpOd.Value, "dd.MM.yyyy 00:00:00") & " - " & Format(dtpDo.Value, "dd.MM.yyyy 23:59:59") & vbCrLf &
                          "Število vrstic v datoteki: " & dtRacunStavke.Rows.Count & vbCrLf & vbCrLf &
                          "Prvih 10 vrstic datoteke:" & vbCrLf
                SWRacunPostavkeMeta.Write(sLinija & vbCrLf)

                sLinija = sPrvihDeset
                SWRacunPostavkeMeta.Write(sLinija & vbCrLf)

                sLinija = "Zadnjih 10 vrstic datoteke:" & vbCrLf
                SWRacunPostavkeMeta.Write(sLinija & vbCrLf)

                sLinija = sZadnjihDeset
                SWRacunPostavkeMeta.Write(sLinija & vbCrLf)
            End Using

            prog.Value = 0
            prog.Visible = False

            moj_msgbox("PODACI USPJEŠNO EXPORTIRANI - IZPIS RACUNI POSTAVKE.TXT", "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


        Catch ex As Exception
            poruka_radim(True, "", "")
            prog.Value = 0
            prog.Visible = False
            mRadim = False
            moj_msgbox("GREŠKA PRI EXPORTU PODATAKA ZA SLO PU - IZPIS RACUNI POSTAVKE.TXT" & vbCrLf & vbCrLf & ex.Message, "SLO PU", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub


    Private Sub btnIzlaz_Click(sender As Object, e As EventArgs) Handles btnIzlaz.Click
        Me.Close()
    End Sub

    Private Sub frmExportSLO_PU_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancels closing while a data file is being written.
        If mRadim Then e.Cancel = True
    End Sub

    Private Sub btnLokacija_Click(sender As Object, e As EventArgs) Handles btnLokacija.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtLokacija.Text = FolderBrowserDialog1.SelectedPath.ToString
        Else
            ' Cancelling the dialog clears the folder, so btnKreiraj refuses to export until a
            ' folder is chosen.
            txtLokacija.Clear()
        End If
    End Sub
End Class
