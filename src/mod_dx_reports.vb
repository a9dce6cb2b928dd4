' Builds DevExpress reports by type name, fills them with data and header texts, and then either
' previews them or emails them as a PDF. get_report and CreateReportByName turn a name into an
' XtraReport instance, and CreateObjectInstance does the same for any object in the entry
' assembly. dx_ispis is the main path: it gets a report from get_report, binds the main table and
' up to two subreport tables, and sets the text of every control it finds by a known name. It then
' either shows the logo or fills the company header, builds the document, and hands it to
' dx_print_preview_form. That form's viewer is shared state: the email branch reads the report
' back from its DocumentSource to export it.
Imports DevExpress.XtraPrinting
Imports System.ComponentModel

''' <summary>
''' Shared helpers with no state of their own. dx_ispis depends on module-level company fields
''' (mNazivKorisnika, mAdresaKorisnika, mTelefon, mFax, mIban, mOIBKorisnika) and on the
''' dx_print_preview_form default instance.
''' </summary>
Module mod_dx_reports

    ''' <summary>
    ''' Returns a new instance of the named type from the entry assembly, or Nothing if the type
    ''' cannot be found or created. Callers must check for Nothing, because no exception ever
    ''' reaches them.
    ''' </summary>
    Public Function CreateObjectInstance(ByVal objectName As String) As Object
        Try
            ' A name with no dot is treated as unqualified and gets the entry assembly's name
            ' added as a namespace prefix, so "frmX" becomes "<EntryName>.frmX". A name that
            ' already has a dot is used as it is.
            If objectName.LastIndexOf(".") = -1 Then
                objectName = Reflection.Assembly.GetEntryAssembly.GetName().Name & "." & objectName
            End If
            ' Assembly.CreateInstance returns Nothing for an unknown type name. Any exception,
            ' such as one from the type's constructor, is also turned into Nothing by the Catch
            ' below.
            Return Reflection.Assembly.GetEntryAssembly.CreateInstance(objectName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates the report class whose name is appended to the application's assembly name. It
    ''' returns Nothing when the type is missing or is not an XtraReport, and dx_ispis relies on
    ''' that Nothing to reject a bad name.
    ''' </summary>
    Public Function get_report(ByVal naziv_izvjestaja As String) As DevExpress.XtraReports.UI.XtraReport
        Dim rpt As DevExpress.XtraReports.UI.XtraReport

        Try
            ' The prefix is always added, unlike in CreateObjectInstance, so callers pass the bare
            ' class name. Type.GetType with a non-assembly-qualified name searches only the
            ' calling assembly and the core library, and returns Nothing when nothing matches.
            ' Activator.CreateInstance then throws on Nothing, and the Catch turns that into
            ' Nothing.
            rpt = CType(Activator.CreateInstance(Type.GetType(My.Application.Info.AssemblyName + "." + naziv_izvjestaja)), DevExpress.XtraReports.UI.XtraReport)
        Catch ex As Exception
            rpt = Nothing
        End Try

        Return rpt
    End Function

    ''' <summary>
    ''' Prints or emails one report. rpt is the report class name, and the three tables feed the
    ''' main report and the controls XRsubreport1 and XRsubreport2. The optional strings go into
    ''' named controls, and email_to chooses between preview and PDF mail. Every exception raised
    ''' inside is shown to the user in a message box and is not rethrown.
    ''' </summary>
    Sub dx_ispis(ByVal rpt As String, _
                 ByVal _main_dt As System.Data.DataTable, _
                 ByVal _subrpt1_dt As System.Data.DataTable, _
                 ByVal _subrpt2_dt As System.Data.DataTable, _
                 Optional ByVal _nazivReporta As String = "", _
                 Optional ByVal _nazivMT As String = "", _
                 Optional ByVal _nazivKase As String = "", _
                 Optional ByVal _status_dokumenta As String = "", _
                 Optional ByVal _napomena As String = "", _
                 Optional ByVal datum As String = "", _
                 Optional ByVal datum_do As String = "", _
                 Optional ByVal broj_dokumenta As String = "", _
                 Optional ByVal watermark_status As Boolean = False, _
                 Optional ByVal _napomena1 As String = "", _
                 Optional ByVal _napomena2 As String = "", Optional ByVal email_to As String = Nothing)

        ' Stays Nothing when the layout has no pb_logo control. The logo decision below depends on
        ' that.
        Dim pic As DevExpress.XtraReports.UI.XRPictureBox

        ' Called with False before the work and with True after the Try/Catch. Because the Catch
        ' swallows every error, both calls happen whether or not the report succeeds.
        poruka_radim(False, "", "")

        Try

            Dim report As DevExpress.XtraReports.UI.XtraReport
            ' A wrong or unknown name yields Nothing here rather than an exception.
            report = get_report(rpt)

            ' Raising here sends control to the Catch, so a bad report name ends in the same
            ' message box as any other failure.
            If IsNothing(report) Then
                Throw New Exception("Pogrešan report !")
            End If

            '2016-02-20
            report.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic

            ' _main_dt must not be Nothing, because reading its TableName would throw and abort
            ' the whole print. DataMember is set to the table's own name to select it as the bound
            ' list.
            report.DataSource = _main_dt
            report.DataMember = _main_dt.TableName

            'broj izvjestaja
            report.Name = rpt

            'MAIN REPORT
            'subreport 1
            If Not IsNothing(report.FindControl("XRsubreport1", True)) Then
                ' The second argument True makes FindControl search nested bands as well as the
                ' top level. When the layout has this subreport, the caller must supply
                ' _subrpt1_dt. Otherwise reading its TableName throws and the print ends in the
                ' message box. Layouts without the control ignore the table, so Nothing is
                ' acceptable there.
                Dim subrpt1 As DevExpress.XtraReports.UI.XtraReport = CType(report.FindControl("XRsubreport1", True), DevExpress.XtraReports.UI.XRSubreport).ReportSource
                subrpt1.DataSource = _subrpt1_dt
                subrpt1.DataMember = _subrpt1_dt.TableName
            End If

            'subreport 2
            If Not IsNothing(report.FindControl("XRsubreport2", True)) Then
                ' Same rule as the first subreport: _subrpt2_dt is needed only when the layout has
                ' XRsubreport2.
                Dim subrpt2 As DevExpress.XtraReports.UI.XtraReport = CType(report.FindControl("XRsubreport2", True), DevExpress.XtraReports.UI.XRSubreport).ReportSource
                subrpt2.DataSource = _subrpt2_dt
                subrpt2.DataMember = _subrpt2_dt.TableName
            End If

            'naziv reporta
            If Not IsNothing(report.FindControl("NazivReporta", True)) Then
                ' Each block from here on follows one pattern: look up a control by name and, only
                ' if it exists, set its text. One routine can therefore serve many layouts, and
                ' names a layout lacks are skipped without error. Adding a caption means adding
                ' another block with the control's exact name.
                CType(report.FindControl("NazivReporta", True), DevExpress.XtraReports.UI.XRControl).Text = _nazivReporta
            End If

            'ziro racun
            If Not IsNothing(report.FindControl("mZiro", True)) Then
                ' Fixed caption texts for header labels, as opposed to the value controls further
                ' down that take the caller's arguments.
                CType(report.FindControl("mZiro", True), DevExpress.XtraReports.UI.XRControl).Text = "Žiro račun:"
            End If

            'naziv MT
            If Not IsNothing(report.FindControl("mMT", True)) Then
                CType(report.FindControl("mMT", True), DevExpress.XtraReports.UI.XRControl).Text = "Mjesto troška:"
            End If

            'naziv Kase
            If Not IsNothing(report.FindControl("mKasa", True)) Then
                CType(report.FindControl("mKasa", True), DevExpress.XtraReports.UI.XRControl).Text = "Kasa:"
            End If

            'broj dokumenta
            If Not IsNothing(report.FindControl("mBrojDokumenta", True)) Then
                CType(report.FindControl("mBrojDokumenta", True), DevExpress.XtraReports.UI.XRControl).Text = "Broj dokumenta:"
            End If

            'datum
            If Not IsNothing(report.FindControl("mDatum", True)) Then
                CType(report.FindControl("mDatum", True), DevExpress.XtraReports.UI.XRControl).Text = "Datum:"
            End If

            'napomena
            If Not IsNothing(report.FindControl("mNapomena", True)) Then
                CType(report.FindControl("mNapomena", True), DevExpress.XtraReports.UI.XRControl).Text = "Napomena:"
            End If

            'LABELE -> izvjestaj - rekap po artiklima
            If Not IsNothing(report.FindControl("lbl_rb", True)) Then
                ' Column header captions for the per-article recap layouts. Each one is written
                ' only into a layout that has a control with that exact name.
                CType(report.FindControl("lbl_rb", True), DevExpress.XtraReports.UI.XRControl).Text = "RB"
            End If

            If Not IsNothing(report.FindControl("lbl_naziv_artikla", True)) Then
                CType(report.FindControl("lbl_naziv_artikla", True), DevExpress.XtraReports.UI.XRControl).Text = "Naziv artikla"
            End If

            If Not IsNothing(report.FindControl("lbl_jmj", True)) Then
                CType(report.FindControl("lbl_jmj", True), DevExpress.XtraReports.UI.XRControl).Text = "jmj"
            End If

            If Not IsNothing(report.FindControl("lbl_kolicina", True)) Then
                CType(report.FindControl("lbl_kolicina", True), DevExpress.XtraReports.UI.XRControl).Text = "Količina"
            End If

            If Not IsNothing(report.FindControl("lbl_kolicina_pak", True)) Then
                CType(report.FindControl("lbl_kolicina_pak", True), DevExpress.XtraReports.UI.XRControl).Text = "Količina/pak"
            End If

            If Not IsNothing(report.FindControl("lbl_cijena_pak", True)) Then
                CType(report.FindControl("lbl_cijena_pak", True), DevExpress.XtraReports.UI.XRControl).Text = "Cijena/pak"
            End If

            If Not IsNothing(report.FindControl("lbl_udio_jmj", True)) Then
                CType(report.FindControl("lbl_udio_jmj", True), DevExpress.XtraReports.UI.XRControl).Text = "Udio u JMJ"
            End If

            If Not IsNothing(report.FindControl("lbl_iznos", True)) Then
                CType(report.FindControl("lbl_iznos", True), DevExpress.XtraReports.UI.XRControl).Text = "Iznos"
            End If

            If Not IsNothing(report.FindControl("lbl_nc", True)) Then
                CType(report.FindControl("lbl_nc", True), DevExpress.XtraReports.UI.XRControl).Text = "NC"
            End If

            If Not IsNothing(report.FindControl("lbl_nab_vrijednost", True)) Then
                CType(report.FindControl("lbl_nab_vrijednost", True), DevExpress.XtraReports.UI.XRControl).Text = "nab.vrijednost"
            End If

            If Not IsNothing(report.FindControl("lbl_rabat", True)) Then
                CType(report.FindControl("lbl_rabat", True), DevExpress.XtraReports.UI.XRControl).Text = "Rabat"
            End If

            If Not IsNothing(report.FindControl("lbl_utrosak_u_periodu", True)) Then
                CType(report.FindControl("lbl_utrosak_u_periodu", True), DevExpress.XtraReports.UI.XRControl).Text = "Utrošak u periodu"
            End If

            If Not IsNothing(report.FindControl("lbl_kalo_posto", True)) Then
                CType(report.FindControl("lbl_kalo_posto", True), DevExpress.XtraReports.UI.XRControl).Text = "Kalo %"
            End If

            If Not IsNothing(report.FindControl("lbl_kalo", True)) Then
                CType(report.FindControl("lbl_kalo", True), DevExpress.XtraReports.UI.XRControl).Text = "Kalo"
            End If

            If Not IsNothing(report.FindControl("lbl_napomena", True)) Then
                CType(report.FindControl("lbl_napomena", True), DevExpress.XtraReports.UI.XRControl).Text = "Napomena:"
            End If

            If Not IsNothing(report.FindControl("lbl_Cjenik", True)) Then
                CType(report.FindControl("lbl_Cjenik", True), DevExpress.XtraReports.UI.XRControl).Text = "Cjenik"
            End If

            If Not IsNothing(report.FindControl("lbl_Godina", True)) Then
                CType(report.FindControl("lbl_Godina", True), DevExpress.XtraReports.UI.XRControl).Text = "Godina"
            End If

            If Not IsNothing(report.FindControl("lbl_Dokument", True)) Then
                CType(report.FindControl("lbl_Dokument", True), DevExpress.XtraReports.UI.XRControl).Text = "Dokument"
            End If

            If Not IsNothing(report.FindControl("lbl_Broj", True)) Then
                CType(report.FindControl("lbl_Broj", True), DevExpress.XtraReports.UI.XRControl).Text = "Broj"
            End If

            If Not IsNothing(report.FindControl("lbl_Partner_naziv_tvrtke", True)) Then
                CType(report.FindControl("lbl_Partner_naziv_tvrtke", True), DevExpress.XtraReports.UI.XRControl).Text = "Partner - naziv tvrtke"
            End If

            If Not IsNothing(report.FindControl("lbl_Dospijece", True)) Then
                CType(report.FindControl("lbl_Dospijece", True), DevExpress.XtraReports.UI.XRControl).Text = "Dospijeće"
            End If

            If Not IsNothing(report.FindControl("lbl_Datum_Zakljucenja", True)) Then
                CType(report.FindControl("lbl_Datum_Zakljucenja", True), DevExpress.XtraReports.UI.XRControl).Text = "Datum zaključenja"
            End If

            If Not IsNothing(report.FindControl("lbl_Placeno", True)) Then
                CType(report.FindControl("lbl_Placeno", True), DevExpress.XtraReports.UI.XRControl).Text = "Plaćeno"
            End If

            If Not IsNothing(report.FindControl("lbl_Otvoreno", True)) Then
                CType(report.FindControl("lbl_Otvoreno", True), DevExpress.XtraReports.UI.XRControl).Text = "Otvoreno"
            End If

            If Not IsNothing(report.FindControl("lbl_Period", True)) Then
                CType(report.FindControl("lbl_Period", True), DevExpress.XtraReports.UI.XRControl).Text = "Period:"
            End If

            If Not IsNothing(report.FindControl("lbl_Partner", True)) Then
                CType(report.FindControl("lbl_Partner", True), DevExpress.XtraReports.UI.XRControl).Text = "Partner:"
            End If

            '2016-04-08
            If Not IsNothing(report.FindControl("lbl_fisk_datum_konzumacije", True)) Then
                ' These three captions are set to the raw field-style names shown, not to readable
                ' words.
                CType(report.FindControl("lbl_fisk_datum_konzumacije", True), DevExpress.XtraReports.UI.XRControl).Text = "fisk_datum_konzumacije"
            End If

            If Not IsNothing(report.FindControl("lbl_real_datum_konzumacije", True)) Then
                CType(report.FindControl("lbl_real_datum_konzumacije", True), DevExpress.XtraReports.UI.XRControl).Text = "real_datum_konzumacije"
            End If

            If Not IsNothing(report.FindControl("lbl_operator_name", True)) Then
                CType(report.FindControl("lbl_operator_name", True), DevExpress.XtraReports.UI.XRControl).Text = "operator_name"
            End If

            'mjesto troska
            If Not IsNothing(report.FindControl("MT", True)) Then
                ' Cost-centre and till values come from the _nazivMT and _nazivKase arguments.
                ' With the default empty string, the control is blanked, overwriting any designer
                ' text.
                CType(report.FindControl("MT", True), DevExpress.XtraReports.UI.XRControl).Text = _nazivMT
            End If

            'naziv kase
            If Not IsNothing(report.FindControl("Kasa", True)) Then
                CType(report.FindControl("Kasa", True), DevExpress.XtraReports.UI.XRControl).Text = _nazivKase
            End If

            'naziv artikla
            If Not IsNothing(report.FindControl("mNazivArtikla", True)) Then
                ' More fixed captions, covering the price list columns MPC to MPC5, the date
                ' range, EAN and the promotion name.
                CType(report.FindControl("mNazivArtikla", True), DevExpress.XtraReports.UI.XRControl).Text = "Naziv artikla"
            End If

            'MPC
            If Not IsNothing(report.FindControl("mMPC", True)) Then
                CType(report.FindControl("mMPC", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC"
            End If

            'MPC1
            If Not IsNothing(report.FindControl("mMPC1", True)) Then
                CType(report.FindControl("mMPC1", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC1"
            End If

            'MPC2
            If Not IsNothing(report.FindControl("mMPC2", True)) Then
                CType(report.FindControl("mMPC2", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC2"
            End If

            'MPC3
            If Not IsNothing(report.FindControl("mMPC3", True)) Then
                CType(report.FindControl("mMPC3", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC3"
            End If

            'MPC4
            If Not IsNothing(report.FindControl("mMPC4", True)) Then
                CType(report.FindControl("mMPC4", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC4"
            End If

            'MPC5
            If Not IsNothing(report.FindControl("mMPC5", True)) Then
                CType(report.FindControl("mMPC5", True), DevExpress.XtraReports.UI.XRControl).Text = "MPC5"
            End If

            'datum od
            If Not IsNothing(report.FindControl("mDatumOd", True)) Then
                CType(report.FindControl("mDatumOd", True), DevExpress.XtraReports.UI.XRControl).Text = "Datum od"
            End If

            'datum do
            If Not IsNothing(report.FindControl("mDatumDo", True)) Then
                CType(report.FindControl("mDatumDo", True), DevExpress.XtraReports.UI.XRControl).Text = "Datum do"
            End If

            'ean
            If Not IsNothing(report.FindControl("mEAN", True)) Then
                CType(report.FindControl("mEAN", True), DevExpress.XtraReports.UI.XRControl).Text = "EAN"
            End If

            'otvorena cijena
            If Not IsNothing(report.FindControl("mOtvorenaCjena", True)) Then
                CType(report.FindControl("mOtvorenaCjena", True), DevExpress.XtraReports.UI.XRControl).Text = "Otvorena cijena"
            End If

            'naziv akcije
            If Not IsNothing(report.FindControl("mNazivAkcije", True)) Then
                CType(report.FindControl("mNazivAkcije", True), DevExpress.XtraReports.UI.XRControl).Text = "Naziv Akcije"
            End If

            'broj dokumenta
            If Not IsNothing(report.FindControl("broj_dokumenta", True)) Then
                ' Document values come straight from the caller's arguments. An omitted argument
                ' writes an empty string, which clears the control instead of leaving its
                ' design-time text.
                CType(report.FindControl("broj_dokumenta", True), DevExpress.XtraReports.UI.XRControl).Text = broj_dokumenta
            End If

            'datum izrade
            If Not IsNothing(report.FindControl("datum", True)) Then
                CType(report.FindControl("datum", True), DevExpress.XtraReports.UI.XRControl).Text = datum
            End If

            'datum do
            If Not IsNothing(report.FindControl("datum_do", True)) Then
                CType(report.FindControl("datum_do", True), DevExpress.XtraReports.UI.XRControl).Text = datum_do
            End If

            'napomena
            If Not IsNothing(report.FindControl("napomena", True)) Then
                CType(report.FindControl("napomena", True), DevExpress.XtraReports.UI.XRControl).Text = _napomena
            End If

            'opis
            If Not IsNothing(report.FindControl("opis", True)) Then
                ' The "opis" control takes _napomena1, while "napomena" above takes _napomena.
                CType(report.FindControl("opis", True), DevExpress.XtraReports.UI.XRControl).Text = _napomena1
            End If

            'status dokumenta - tretira se kao watermark ili kao običan label
            If Not IsNothing(report.FindControl("StatusDokumenta", True)) Then
                ' The same _status_dokumenta string is also used as the watermark text when
                ' watermark_status is True. A layout can therefore show the status as a label, as
                ' a watermark, or as both.
                CType(report.FindControl("StatusDokumenta", True), DevExpress.XtraReports.UI.XRControl).Text = _status_dokumenta
            End If

            'period
            If Not IsNothing(report.FindControl("period", True)) Then
                CType(report.FindControl("period", True), DevExpress.XtraReports.UI.XRControl).Text = "Period:"
            End If

            '***********************************************************************************************
            ' Izvjestaj-rekapitulacija
            '***********************************************************************************************
            'cjenik
            If Not IsNothing(report.FindControl("lbl_Cjenik", True)) Then
                ' Captions for the recap layouts, covering payment types, totals, tax groups and
                ' price-change columns. Like the earlier blocks, each takes effect only when the
                ' control exists.
                CType(report.FindControl("lbl_Cjenik", True), DevExpress.XtraReports.UI.XRControl).Text = "Cjenik"
            End If

            'temeljnica
            If Not IsNothing(report.FindControl("lbl_Temeljnica", True)) Then
                CType(report.FindControl("lbl_Temeljnica", True), DevExpress.XtraReports.UI.XRControl).Text = "Temeljnica"
            End If

            'gotovina
            If Not IsNothing(report.FindControl("lbl_Gotovina", True)) Then
                CType(report.FindControl("lbl_Gotovina", True), DevExpress.XtraReports.UI.XRControl).Text = "Gotovina"
            End If

            'naplaceno u cekovima
            If Not IsNothing(report.FindControl("lbl_Naplaceno_u_cekovima", True)) Then
                CType(report.FindControl("lbl_Naplaceno_u_cekovima", True), DevExpress.XtraReports.UI.XRControl).Text = "Naplaćeno u čekovima"
            End If

            'kartice
            If Not IsNothing(report.FindControl("lbl_Kartice", True)) Then
                CType(report.FindControl("lbl_Kartice", True), DevExpress.XtraReports.UI.XRControl).Text = "Kartice"
            End If

            'ostalo
            If Not IsNothing(report.FindControl("lbl_Ostalo", True)) Then
                CType(report.FindControl("lbl_Ostalo", True), DevExpress.XtraReports.UI.XRControl).Text = "Ostalo"
            End If

            'ukupno naplaceno
            If Not IsNothing(report.FindControl("lbl_Ukupno_naplaceno", True)) Then
                CType(report.FindControl("lbl_Ukupno_naplaceno", True), DevExpress.XtraReports.UI.XRControl).Text = "Ukupno naplaćeno"
            End If

            'ukupno
            If Not IsNothing(report.FindControl("lbl_Ukupno", True)) Then
                CType(report.FindControl("lbl_Ukupno", True), DevExpress.XtraReports.UI.XRControl).Text = "Ukupno"
            End If

            'grupe poreza zbirno
            If Not IsNothing(report.FindControl("lbl_Grupe_poreza_zbirno", True)) Then
                CType(report.FindControl("lbl_Grupe_poreza_zbirno", True), DevExpress.XtraReports.UI.XRControl).Text = "Grupe poreza (zbirno)"
            End If

            'stopa
            If Not IsNothing(report.FindControl("lbl_Stopa", True)) Then
                CType(report.FindControl("lbl_Stopa", True), DevExpress.XtraReports.UI.XRControl).Text = "Stopa"
            End If

            'osnovica
            If Not IsNothing(report.FindControl("lbl_Osnovica", True)) Then
                CType(report.FindControl("lbl_Osnovica", True), DevExpress.XtraReports.UI.XRControl).Text = "Osnovica"
            End If

            'PDV
            If Not IsNothing(report.FindControl("lbl_PDV", True)) Then
                CType(report.FindControl("lbl_PDV", True), DevExpress.XtraReports.UI.XRControl).Text = "PDV"
            End If

            'PP
            If Not IsNothing(report.FindControl("lbl_PP", True)) Then
                CType(report.FindControl("lbl_PP", True), DevExpress.XtraReports.UI.XRControl).Text = "PP"
            End If

            'zaliha
            If Not IsNothing(report.FindControl("lbl_zaliha", True)) Then
                CType(report.FindControl("lbl_zaliha", True), DevExpress.XtraReports.UI.XRControl).Text = "Zaliha"
            End If

            'stara MPC
            If Not IsNothing(report.FindControl("lbl_stara_MPC", True)) Then
                CType(report.FindControl("lbl_stara_MPC", True), DevExpress.XtraReports.UI.XRControl).Text = "Stara MPC"
            End If

            'nova MPC
            If Not IsNothing(report.FindControl("lbl_nova_MPC", True)) Then
                CType(report.FindControl("lbl_nova_MPC", True), DevExpress.XtraReports.UI.XRControl).Text = "Nova MPC"
            End If

            'razlika
            If Not IsNothing(report.FindControl("lbl_razlika", True)) Then
                CType(report.FindControl("lbl_razlika", True), DevExpress.XtraReports.UI.XRControl).Text = "Razlika"
            End If

            'PDV posto
            If Not IsNothing(report.FindControl("lbl_PDVposto", True)) Then
                CType(report.FindControl("lbl_PDVposto", True), DevExpress.XtraReports.UI.XRControl).Text = "PDV%"
            End If

            'neto
            If Not IsNothing(report.FindControl("lbl_netto", True)) Then
                CType(report.FindControl("lbl_netto", True), DevExpress.XtraReports.UI.XRControl).Text = "Neto"
            End If

            'PP posto
            If Not IsNothing(report.FindControl("lbl_PPposto", True)) Then
                CType(report.FindControl("lbl_PPposto", True), DevExpress.XtraReports.UI.XRControl).Text = "PP%"
            End If

            'ambalaza
            If Not IsNothing(report.FindControl("lbl_Ambalaza", True)) Then
                CType(report.FindControl("lbl_Ambalaza", True), DevExpress.XtraReports.UI.XRControl).Text = "Ambalaža"
            End If

            'mpv
            If Not IsNothing(report.FindControl("lbl_mpv", True)) Then
                CType(report.FindControl("lbl_mpv", True), DevExpress.XtraReports.UI.XRControl).Text = "MPV"
            End If

            'sveukupno
            If Not IsNothing(report.FindControl("lbl_sveukupno", True)) Then
                CType(report.FindControl("lbl_sveukupno", True), DevExpress.XtraReports.UI.XRControl).Text = "Sveukupno"
            End If

            'porez
            If Not IsNothing(report.FindControl("lbl_Porez", True)) Then
                CType(report.FindControl("lbl_Porez", True), DevExpress.XtraReports.UI.XRControl).Text = "Porez"
            End If

            'naziv - valuta
            If Not IsNothing(report.FindControl("lbl_naziv", True)) Then
                CType(report.FindControl("lbl_naziv", True), DevExpress.XtraReports.UI.XRControl).Text = "Naziv"
            End If

            If Not IsNothing(report.FindControl("rptInfo", True)) Then
                ' The footer line is built from the application version (major.minor.build), the
                ' machine name, the user name and the current time in day.month.year
                ' hour:minute:second form. For example, version 3.1.7 gives " <app> Ver: 3.1.7,
                ' <machine>, <user>, <timestamp>".
                CType(report.FindControl("rptInfo", True), DevExpress.XtraReports.UI.XRControl).Text = " SmartPOS Ver: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Now, "dd.MM.yyyy HH:mm:ss")
            End If

            'watermark - kod ulazne i izlazne fakture
            If watermark_status Then
                ' The watermark is applied only when the caller asks for it, as light gray
                ' 50-point Arial text on a forward diagonal. When watermark_status is False, the
                ' report keeps whatever watermark its designer set.
                report.Watermark.Text = _status_dokumenta
                report.Watermark.Font = New Font("ARIAL", 50)
                report.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
                report.Watermark.ForeColor = Color.FromArgb(224, 224, 224)
            End If

            ' CType of Nothing gives Nothing, so a layout without pb_logo leaves pic empty. If a
            ' control with that name exists but is not a picture box, the cast throws and the
            ' print ends in the Catch.
            pic = CType(report.FindControl("pb_logo", True), DevExpress.XtraReports.UI.XRPictureBox)

            ' The logo path runs only when the layout has pb_logo and the per-user VB registry
            ' setting PosApp/OM/LogoNaDok equals "1". When the setting is missing, it defaults to
            ' "0", which selects the text header. And is not short-circuiting, so GetSetting is
            ' read even when pic is Nothing.
            If Not IsNothing(pic) And GetSetting("PosApp", "OM", "LogoNaDok", "0") = "1" Then
                If Not IsNothing(report.FindControl("NazivKorisnika", True)) Then
                    ' In logo mode, the company name, address, phone, fax, IBAN and OIB controls,
                    ' their captions, and XRline2 are each disposed when present. Only the logo is
                    ' left in the header.
                    CType(report.FindControl("NazivKorisnika", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("AdresaKorisnika", True)) Then
                    CType(report.FindControl("AdresaKorisnika", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("mTel", True)) Then
                    CType(report.FindControl("mTel", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("mFax", True)) Then
                    CType(report.FindControl("mFax", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("mIBAN", True)) Then
                    CType(report.FindControl("mIBAN", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("mOIB", True)) Then
                    CType(report.FindControl("mOIB", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("Telefon", True)) Then
                    CType(report.FindControl("Telefon", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("Fax", True)) Then
                    CType(report.FindControl("Fax", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("IBAN", True)) Then
                    CType(report.FindControl("IBAN", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("OIB", True)) Then
                    CType(report.FindControl("OIB", True), System.ComponentModel.Component).Dispose()
                End If
                If Not IsNothing(report.FindControl("XRline2", True)) Then
                    CType(report.FindControl("XRline2", True), System.ComponentModel.Component).Dispose()
                End If

                Dim dt_logo As System.Data.DataTable
                ' The logo is read from the first row of Config. If Config has no rows or Logo is
                ' DBNull, this line or the next throws, and the Catch reports it.
                dt_logo = SelectResult("Select Logo from Config", False, Nothing)
                Dim ImgBytes() As Byte = dt_logo.Rows(0)("Logo")
                ' The MemoryStream is left open, because Image.FromStream needs its stream to stay
                ' readable for as long as the image is in use.
                pic.Image = Image.FromStream(New IO.MemoryStream(ImgBytes))
            Else
                ' Text-header mode: the logo box is removed, and the company details are copied
                ' from the module-level fields into the matching controls, along with their fixed
                ' captions.
                If Not IsNothing(report.FindControl("pb_logo", True)) Then
                    CType(report.FindControl("pb_logo", True), System.ComponentModel.Component).Dispose()
                End If

                If Not IsNothing(report.FindControl("NazivKorisnika", True)) Then
                    CType(report.FindControl("NazivKorisnika", True), DevExpress.XtraReports.UI.XRControl).Text = mNazivKorisnika
                End If

                If Not IsNothing(report.FindControl("AdresaKorisnika", True)) Then
                    CType(report.FindControl("AdresaKorisnika", True), DevExpress.XtraReports.UI.XRControl).Text = mAdresaKorisnika
                End If

                If Not IsNothing(report.FindControl("mTel", True)) Then
                    CType(report.FindControl("mTel", True), DevExpress.XtraReports.UI.XRControl).Text = "Telefon:"
                End If

                If Not IsNothing(report.FindControl("mFax", True)) Then
                    CType(report.FindControl("mFax", True), DevExpress.XtraReports.UI.XRControl).Text = "Fax:"
                End If

                If Not IsNothing(report.FindControl("mIBAN", True)) Then
                    CType(report.FindControl("mIBAN", True), DevExpress.XtraReports.UI.XRControl).Text = "IBAN:"
                End If

                If Not IsNothing(report.FindControl("mOIB", True)) Then
                    CType(report.FindControl("mOIB", True), DevExpress.XtraReports.UI.XRControl).Text = "OIB:"
                End If

                If Not IsNothing(report.FindControl("Telefon", True)) Then
                    CType(report.FindControl("Telefon", True), DevExpress.XtraReports.UI.XRControl).Text = mTelefon
                End If

                If Not IsNothing(report.FindControl("Fax", True)) Then
                    CType(report.FindControl("Fax", True), DevExpress.XtraReports.UI.XRControl).Text = mFax
                End If

                If Not IsNothing(report.FindControl("IBAN", True)) Then
                    CType(report.FindControl("IBAN", True), DevExpress.XtraReports.UI.XRControl).Text = mIban
                End If

                If Not IsNothing(report.FindControl("OIB", True)) Then
                    CType(report.FindControl("OIB", True), DevExpress.XtraReports.UI.XRControl).Text = mOIBKorisnika
                End If
            End If

            ' All data sources, texts and the watermark must be set before this call.
            ' CreateDocument lays out the pages from their current values, so later changes would
            ' not appear until the document is rebuilt.
            report.CreateDocument()

            ' The viewer receives the report in both branches. The email branch reads it back from
            ' DocumentSource instead of using the local variable.
            dx_print_preview_form.DocumentViewer1.DocumentSource = report

            ' In VB, comparing with vbNullString is true for both Nothing and "", so an omitted or
            ' empty address shows the preview. Any other value skips the preview and goes to PDF
            ' export and mail.
            If email_to = vbNullString Then
                dx_print_preview_form.Show()
            Else
                ' The mail body includes the company name from mNazivKorisnika and the
                ' application's major.minor.build version.
                Dim body As String = "U prilogu se nalazi dokument." & vbCrLf & _
                                     "S poštovanjem," & vbCrLf & vbCrLf & mNazivKorisnika & vbCrLf & vbCrLf & _
                                     "*****************************************************" & vbCrLf & _
                                     "Za čitanje dokumenta potreban je Adobe Acrobat Reader, " & vbCrLf & _
                                     "kojeg besplatno možete skinuti sa slijedeće adrese: " & vbCrLf & _
                                     "http://www.adobe.com/products/acrobat/readstep.html" & vbCrLf & _
                                     "*****************************************************" & vbCrLf & vbCrLf & _
                                     "SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & vbCrLf & _
                                     "Primjer Softver d.o.o." & vbCrLf & _
                                     "www.pos-vendor.example"
                ' The file name takes the report's Name up to and including its first dot, then
                ' adds "_" and a day-month-year stamp. Name is set to rpt, so for a name with no
                ' dot IndexOf gives -1, the prefix length is 0, and the file is just "_" plus the
                ' stamp plus ".pdf". A name like "A.B" gives "A._" plus the stamp.
                Dim pdf_name As String = dx_print_preview_form.DocumentViewer1.DocumentSource.name.Substring(0, dx_print_preview_form.DocumentViewer1.DocumentSource.name.IndexOf(".") + 1) + "_" + Format(Now, "dd-MM-yyyy") + ".pdf"
                ' GetTempPath ends with a directory separator, so plain concatenation gives a
                ' valid path. A second export on the same day with the same name reuses the same
                ' file.
                Dim attachment As String = System.IO.Path.GetTempPath & pdf_name

                Dim xrep As DevExpress.XtraReports.UI.XtraReport = dx_print_preview_form.DocumentViewer1.DocumentSource
                ' These options are set on the report's own ExportOptions.Pdf object and are then
                ' passed to ExportToPdf. They request the PDF/A-1b profile with medium JPEG
                ' quality and set the document metadata.
                Dim ops As PdfExportOptions = xrep.ExportOptions.Pdf
                ops.ConvertImagesToJpeg = False
                ops.ImageQuality = PdfJpegImageQuality.Medium
                ops.PdfACompatibility = PdfACompatibility.PdfA1b
                ops.DocumentOptions.Application = "SmartPOS"
                ops.DocumentOptions.Author = "SmartPOS"
                ops.DocumentOptions.Keywords = "SmartPOS, PDF"
                ' The PDF Producer field is set to the Windows user name of the process.
                ops.DocumentOptions.Producer = Environment.UserName.ToString
                ops.DocumentOptions.Subject = "SmartPOS PDF export"
                ops.DocumentOptions.Title = "SmartPOS report"

                ' Validate checks the options against the chosen PDF/A profile. If it returns any
                ' warnings, they are written only to the console. No file is exported, no mail is
                ' sent, and the user sees nothing.
                Dim warnings As IList(Of String) = ops.Validate()
                If warnings.Count > 0 Then
                    Console.WriteLine(String.Join(Environment.NewLine, warnings))
                Else
                    ' The export must finish before SendMail, because the mail attaches the file
                    ' at this temp path. The subject line includes the company name.
                    xrep.ExportToPdf(attachment, ops)

                    'salje se mail s PDFom
                    SendMail(body, email_to, "SmartPOS mail (" & mNazivKorisnika & ")", attachment)
                End If

            End If
        Catch ex As Exception
            ' Every failure above, including a bad report name, missing tables, a missing logo
            ' row, an export error or a mail error, ends here as a message box. Callers get no
            ' return value to tell them whether the print succeeded.
            moj_msgbox(ex.Message, "Uuuups", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

        ' This runs after the Catch, so it is reached on both success and handled failure.
        poruka_radim(True, "", "")
    End Sub

    '**************************************************
    ' Purpose : Dynamically Create a ReportInstance
    ' Inputs  : string (Report Name), 
    '           String (AssemblyFile, Optional)
    ' Returns : 
    '**************************************************
    Function CreateReportByName(ByRef sObjectName As String, Optional ByRef sAssemblyFile As String = "") As DevExpress.XtraReports.UI.XtraReport

        ' CreateReportByName resolves sObjectName either in the currently loaded context, when
        ' sAssemblyFile is empty, or by loading the assembly at the sAssemblyFile path. Every
        ' failure is rethrown as FileNotFoundException, with the original error kept as the inner
        ' exception.
        Dim sxMessage As String

        Try

            '----------------------------------------------------------------------------
            ' if AssemblyFile Is In Bin Folder
            '----------------------------------------------------------------------------

            If sAssemblyFile = "" Then

                ' sObjectName must be namespace-qualified, and also assembly-qualified when the
                ' type is not in this assembly or the core library. Otherwise GetType returns
                ' Nothing, CreateInstance throws, and the Catch converts the error. The Object
                ' result is converted to XtraReport by the function's return type.
                Return Activator.CreateInstance(Type.GetType(sObjectName))

            End If

            '----------------------------------------------------------------------------
            ' if AssemblyFile NOT In Bin Folder so must be in a specified Folder Path
            '----------------------------------------------------------------------------

            Dim rpt As DevExpress.XtraReports.UI.XtraReport = CType(Activator.CreateInstanceFrom(sAssemblyFile, sObjectName).Unwrap(), DevExpress.XtraReports.UI.XtraReport)

            ' CreateInstanceFrom loads the assembly from the given file path and returns an
            ' ObjectHandle. Unwrap yields the instance, and CType requires that instance to be an
            ' XtraReport.
            Return rpt

        Catch ex As Exception

            '----------------------------------------------------------------------------
            ' Unable To InstantiateObject
            '----------------------------------------------------------------------------

            sxMessage = "Unable to locate resource:" & sAssemblyFile & "." & sObjectName

            ' The message joins the file and the type name with a dot, so with an empty
            ' sAssemblyFile it reads "Unable to locate resource:." followed by the name. The cause
            ' is still available through InnerException.
            Throw New System.IO.FileNotFoundException(sxMessage, ex)

        End Try

    End Function

End Module
