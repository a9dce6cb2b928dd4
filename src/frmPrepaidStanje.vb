''' <summary>
''' Shows a card's status and balance from the first row of the DataTable handed to the constructor,
''' and lets the user print that data or close the form. The constructor only stores the table. Load
''' reads the row's Status to choose a message and customer-display text, and fills the detail
''' labels only for statuses that set the success flag. The print handler sends the same table to
''' the receipt routines. The OK handler puts the current total from frmKasaUgo_1024 back on the
''' customer display before closing.
''' </summary>
Public Class frmPrepaidStanje
    ''' <summary>
    ''' Set once by the constructor and read by Load and the print handler; only row 0 is ever used.
    ''' </summary>
    Dim mTablePodaci As DataTable = Nothing


    Sub New( _
                               ByVal mTable As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mTablePodaci = mTable

    End Sub

    ''' <summary>
    ''' Runs on mouse-up rather than Click; any display error is swallowed so the form still closes.
    ''' </summary>
    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        Try
            PosDisp("", frmKasaUgo_1024.lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "), False)
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Status selects the message; a value matching no branch leaves the message label unchanged
    ''' and the flag False.
    ''' </summary>
    Private Sub frmPrepaid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mPrepaidOK As Boolean = False
        Try
            ' With no rows, the labels are blanked to zero values and a no-data message is shown.
            If (mTablePodaci.Rows.Count > 0) Then
                ' Testing for DBNull first keeps a missing status out of the numeric comparisons
                ' below.
                If IsDBNull(mTablePodaci.Rows(0).Item("Status")) Then
                    lblPoruka.Text = My.Resources.PODACI_NA_LOYALITY_SERVERU_NIS
                    mPrepaidOK = False
                ElseIf mTablePodaci.Rows(0).Item("Status") = 1 Then
                    lblPoruka.Text = My.Resources.KARTICA_JE_AKTIVNA
                    PosDisp("", Format(mTablePodaci.Rows(0).Item("SaldoNow"), "#,##0.00") + Moneta, "", "", My.Resources.TRENUTNI_SALDO, False)
                    mPrepaidOK = True
                ElseIf mTablePodaci.Rows(0).Item("Status") = 2 Then
                    PosDisp("", "", "", "KONTAKT 0800 555 555", "KARTICA JE BLOKIRANA", False)
                    lblPoruka.Text = My.Resources.KARTICA_JE_BLOKIRANA + vbCrLf + My.Resources.NAZOVITE_KONTAKT_CENTAR0
                    mPrepaidOK = True
                ElseIf mTablePodaci.Rows(0).Item("Status") = 3 Then
                    PosDisp("", "", "", "KONTAKT 0800 555 555", "KARTICA JE ISTEKLA", False)
                    lblPoruka.Text = My.Resources.KARTICA_JE_ISTEKLA + vbCrLf + My.Resources.NAZOVITE_KONTAKT_CENTAR0
                    mPrepaidOK = True
                ElseIf mTablePodaci.Rows(0).Item("Status") = 4 Then
                    PosDisp("", "", "", "KONTAKT 0800 555 555", "KARTICA NE POSTOJI", False)
                    lblPoruka.Text = My.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_D
                    mPrepaidOK = False
                ElseIf mTablePodaci.Rows(0).Item("Status") = 6 Then
                    PosDisp("", "", "", "", "", False)
                    lblPoruka.Text = My.Resources.KRIVO_JE_DEFINIRAN_TERMINAL_ID0 + vbCrLf + My.Resources.NAZOVITE_SERVIS
                    mPrepaidOK = False
                End If
                ' The detail labels are filled only when the chosen branch set the flag; otherwise
                ' only some of them are reset.
                If mPrepaidOK = True Then
                    lblTvrtka.Text = mTablePodaci.Rows(0).Item("ImeTvrtke")
                    ' Concatenating with an empty string turns a DBNull name into empty text
                    ' instead of failing on assignment.
                    lblIme.Text = "" & mTablePodaci.Rows(0).Item("ImeOsobe")
                    lblPrezime.Text = "" & mTablePodaci.Rows(0).Item("PrezimeOsobe")
                    lblSaldo.Text = Format(mTablePodaci.Rows(0).Item("SaldoNow"), "#,##0.00") + " kn"
                    ' The four-decimal format turns a discount of 2.5 into "2.5000", with
                    ' separators following the current culture.
                    lblPrepaidPopust.Text = Format(mTablePodaci.Rows(0).Item("PopustPrepaid"), "#,##0.0000") + " %"
                    lblLoyaltyPopust.Text = Format(mTablePodaci.Rows(0).Item("PopustLoyality"), "#,##0.0000") + " %"
                    lblSpecPopust.Text = Format(mTablePodaci.Rows(0).Item("PopustSpecial"), "#,##0.0000") + " %"
                    ' A positive special discount shows its text and validity period, with both
                    ' dates formatted as day.month.year.
                    If mTablePodaci.Rows(0).Item("PopustSpecial") > 0 Then
                        spec_popust.Text = mTablePodaci.Rows(0).Item("SpecPopustText") & vbLf & " (" & Format(mTablePodaci.Rows(0).Item("SpecPopustOd"), "dd.MM.yyyy") & " - " & Format(mTablePodaci.Rows(0).Item("SpecPopustDo"), "dd.MM.yyyy") & ")"
                    Else
                        spec_popust.Text = "Specijalni popust:"
                    End If
                    lblUkPopust.Text = Format(mTablePodaci.Rows(0).Item("PopustUk"), "#,##0.0000") + " %"

                Else
                    lblTvrtka.Text = ""
                    lblIme.Text = ""
                    lblPrezime.Text = ""
                    lblSaldo.Text = "0,00 kn"
                    lblPrepaidPopust.Text = "0,00 %"

                End If
            Else
                lblTvrtka.Text = ""
                lblIme.Text = ""
                lblPrezime.Text = ""
                lblSaldo.Text = "0,00 kn"
                lblPrepaidPopust.Text = "0,00 %"

                lblPoruka.Text = My.Resources.NEMA_PODADATA_ZA_KARTICU
            End If

        Catch ex As Exception
            ' Any failure while filling the form only clears the customer display.
            PosDisp("", "", "", "", "", False)
        End Try
    End Sub

    Private Sub btnIspis_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIspis.MouseUp
        Try
            Dim tISPIS As String = ""
            ' The card data is formatted by PrepaidStanje, and the POSIspis result is kept in
            ' tISPIS.
            tISPIS &= POSIspis(PrepaidStanje(mTablePodaci, True), True, "")
            ' The setting defaults to "1", so unless it is "0", the end-of-receipt text is added
            ' and the combined text goes to POSIspis again.
            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                p.EndDoc()
            Else
                tISPIS &= POSIspis(KrajIspisa(), True, "")
                POSIspis(tISPIS, False, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub

    Private Sub lblTvrtka_Click(sender As Object, e As EventArgs) Handles lblTvrtka.Click

    End Sub

    Private Sub btnIspis_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnIspis.ClickButtonArea

    End Sub
End Class
