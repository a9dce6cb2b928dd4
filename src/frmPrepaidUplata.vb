' Shows a modal dialog for a prepaid top-up and gives the entered values back to the caller as a
' four-element array. Uplata builds the dialog in one of two modes, chosen by read_opt(1, 246,
' False): a grid with one button per priced prepaid article, or a numeric group where only the
' amount is keyed in. It then blocks in ShowDialog while the article, keypad and payment handlers
' fill txtBroj, nudIDArtikla, txtNazivArtikla and odabrano_placanje. mbCancel is set True before
' the dialog opens and is cleared only by the confirming handlers. When ShowDialog returns,
' mbCancel decides whether those fields are read or the empty result 0, 0, "", -1 is returned.
Imports SmartPOS.modPCKasa
Public Class frmPrepaidUplata
    ''' <summary>
    ''' Button collection created in New; Uplata fills it on each call and routes every button's
    ''' Click to RBOpcija_Klik.
    ''' </summary>
    Private MyControlArray As clsCbutton
    ''' <summary>
    ''' True means the dialog ended without confirmation, so Escape, the window close box and
    ''' Odustani all produce the empty result.
    ''' </summary>
    Private mbCancel As Boolean
    ''' <summary>
    ''' Payment code returned in element 3. It stays 0 unless CButton2 to CButton6 set it, and it is
    ''' never reset, so it keeps its value across calls on the same form instance.
    ''' </summary>
    Private odabrano_placanje As Integer = 0
    Private Sub frmFindTastNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = 27) Then 'ESCAPE
            mbCancel = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when button mode finds no prepaid article. Otherwise it returns an Object
    ''' array of amount (Decimal), article ID, article name and payment code, which is 0, 0, "" and
    ''' -1 when the dialog was cancelled or the input failed the check for the current mode.
    ''' </summary>
    Public Function Uplata() As Array
        Dim Y As Integer
        Dim X As Integer
        ' Remove is called 51 times, with Y running 0 to 50, before any new button is added.
        For Y = 0 To 50
            MyControlArray.Remove()
        Next Y

        ' A value of "0" selects button mode; any other value shows gb_num and takes an amount
        ' without an article.
        If (read_opt(1, 246, False) = "0") Then
            gb_num.Visible = False
            Dim myDataTable As DataTable
            Dim myLabelFont As New Font("Tahoma", 12, FontStyle.Bold)
            Dim iXOffset As Integer = 0
            Dim iYOffset As Integer = 0
            ' Lists only articles with Vrsta = 1 and Prepaid = 1 that have a Cjenik row for this
            ' MT and till, both read from the registry section Param with default 0. Rows come in
            ' ID order.
            myDataTable = SelectResult(" Select Artikli.Naziv, Artikli.ID from Artikli inner join Cjenik on Cjenik.IDArtikla = Artikli.ID where Artikli.Vrsta = 1 and Artikli.Prepaid=1 and Cjenik.MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Cjenik.Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " order by Artikli.ID", False, Nothing)
            ' With no matching article the user is warned, the dialog is marked cancelled and
            ' Nothing is returned instead of an array, so callers have to expect Nothing.
            If (myDataTable.Rows.Count = 0) Then
                moj_msgbox(My.Resources.NEMA_DEFINIRANIH_PREPAID_VRIJE + vbCrLf + vbCrLf + My.Resources.OBAVEZNO_JAVITI_U_UPRAVU0, My.Resources.VAŽNO, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                mbCancel = True
                Me.Close()
                Return Nothing
            End If
            ' Buttons fill columns of three: iYOffset runs 0, 1, 2 and then wraps while iXOffset
            ' moves one column right. For X = 4, iXOffset = 1 and iYOffset = 1, so the first two
            ' arguments are 83*1+150 = 233 and 260*1+20 = 280.
            For X = 0 To myDataTable.Rows.Count - 1
                MyControlArray.AddNewButton(83 * iXOffset + 150, 260 * iYOffset + 20, 80, 253, myDataTable.Rows(X)("Naziv"), myDataTable.Rows(X)("ID"), 0)
                ' The handler is attached by index X, the same index used for the button just
                ' added in this pass.
                AddHandler MyControlArray(X).Click, AddressOf RBOpcija_Klik
                MyControlArray(X).Font = myLabelFont
                iYOffset += 1
                If (iYOffset > 2) Then
                    iYOffset = 0
                    iXOffset += 1
                End If
            Next X
            myDataTable = Nothing
        Else
            gb_num.Visible = True
            nudIDArtikla.Value = -1
            txtNazivArtikla.Text = "PREPAID UPLATA"
        End If

        mbCancel = True
        ' Any exception from ShowDialog is swallowed, and the result is then built from mbCancel
        ' as it stands.
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try
        Dim VrijednostUplate(3) As Object
        If mbCancel = False Then
            If (read_opt(1, 246, False) = "0") Then
                ' Button mode accepts the input only if the amount is non-empty and the article ID
                ' is non-zero, which is set when an article button was clicked.
                If Len(txtBroj.Text) = 0 Or nudIDArtikla.Value = 0 Then
                    VrijednostUplate(0) = 0
                    VrijednostUplate(1) = 0
                    VrijednostUplate(2) = ""
                    VrijednostUplate(3) = -1
                    Return VrijednostUplate
                Else
                    ' The amount is converted with Convert.ToDecimal. A Storno amount arrives here
                    ' already negated, for example "-25".
                    VrijednostUplate(0) = Convert.ToDecimal(txtBroj.Text)
                    VrijednostUplate(1) = nudIDArtikla.Value
                    VrijednostUplate(2) = txtNazivArtikla.Text
                    VrijednostUplate(3) = odabrano_placanje
                    Return VrijednostUplate
                End If
            Else
                ' Numeric mode is the reverse: it accepts the amount only while the article ID is
                ' 0, so the result carries ID 0 and the text of txtNazivArtikla.
                If Len(txtBroj.Text) = 0 Or nudIDArtikla.Value <> 0 Then
                    VrijednostUplate(0) = 0
                    VrijednostUplate(1) = 0
                    VrijednostUplate(2) = ""
                    VrijednostUplate(3) = -1
                    Return VrijednostUplate
                Else
                    VrijednostUplate(0) = Convert.ToDecimal(txtBroj.Text)
                    VrijednostUplate(1) = nudIDArtikla.Value
                    VrijednostUplate(2) = txtNazivArtikla.Text
                    VrijednostUplate(3) = odabrano_placanje
                    Return VrijednostUplate
                End If
            End If

        Else
            VrijednostUplate(0) = 0
            VrijednostUplate(1) = 0
            VrijednostUplate(2) = ""
            VrijednostUplate(3) = -1
            Return VrijednostUplate
        End If
    End Function

    ''' <summary>
    ''' Reads the article ID from the clicked button's Tag and the name from its text. It then looks
    ''' up MPC1 in Cjenik for that article, MT and till; with no price row the amount becomes "0".
    ''' Any error is shown in a message, and fields already set stay as they are.
    ''' </summary>
    Private Sub RBOpcija_Klik(ByVal sender As Object, ByVal e As EventArgs)
        Dim myDataTable As DataTable = Nothing
        Try
            nudIDArtikla.Value = CLng(DirectCast(sender, CButtonLib.CButton).Tag)
            txtNazivArtikla.Text = DirectCast(sender, CButtonLib.CButton).Text
            myDataTable = SelectResult(" Select Cjenik.MPC1 from Cjenik where Cjenik.MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Cjenik.Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " and Cjenik.IDArtikla=" & nudIDArtikla.Value, False, Nothing)
            If (myDataTable.Rows.Count > 0) Then
                txtBroj.Text = myDataTable.Rows(0)("MPC1")
            Else
                txtBroj.Text = "0"
            End If
        Catch er As Exception
            moj_msgbox(My.Resources.GREŠKA6 + vbCrLf + vbCrLf + er.Message, My.Resources.GREŠKA_PREPAID, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Created once per form instance; Uplata reuses it on every call.
        Me.MyControlArray = New clsCbutton(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Confirms a top-up and leaves odabrano_placanje unchanged. An empty amount only shows a hint,
    ''' and answering No to the question also keeps the dialog open.
    ''' </summary>
    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        ' The customer display shows the amount, labelled "UPLATA", before the dialog closes.
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        ' Restores the customer display to the receipt total from frmKasaUgo_1024.lblIznos, with
        ' the label padded to 20 characters.
        PosDisp("", frmKasaUgo_1024.lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every ShowDialog, after Uplata has prepared the controls, so each dialog starts with
    ''' an empty amount, article ID 0 and an empty name.
    ''' </summary>
    Private Sub frmFindTastNum_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtBroj.Clear()
        nudIDArtikla.Value = 0
        txtNazivArtikla.Clear()
    End Sub

    Private Sub btnOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub

    Private Sub btnStorno_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStorno.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Storno accepts only text that Decimal.TryParse can read. It then negates the value in
    ''' txtBroj, so "25" becomes "-25" and Uplata returns a negative amount.
    ''' </summary>
    Private Sub btnStorno_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStorno.MouseUp
        Dim dIznos As Decimal
        If Len(txtBroj.Text) = 0 OrElse Not Decimal.TryParse(txtBroj.Text, dIznos) Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_STORNA)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.STORNO_UPLATE, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        txtBroj.Text = Convert.ToDecimal(txtBroj.Text) * -1
        PosDisp("", txtBroj.Text, "", "", "STORNO UPLATE", False)
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub frmPrepaidUplata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On load the customer display shows the current receipt total, the same text Odustani
        ' restores.
        PosDisp("", frmKasaUgo_1024.lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea

    End Sub

    'BROJCANIK TABIJALA

    Private Sub btn1_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.ClickButtonArea
        ' Keypad digits append to txtBroj, and btnZarez appends "," as the decimal separator.
        txtBroj.Text += "1"

    End Sub

    Private Sub btn2_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn2.ClickButtonArea
        txtBroj.Text += "2"
    End Sub

    Private Sub btn3_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn3.ClickButtonArea
        txtBroj.Text += "3"
    End Sub

    Private Sub btn4_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn4.ClickButtonArea
        txtBroj.Text += "4"
    End Sub

    Private Sub btn5_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn5.ClickButtonArea
        txtBroj.Text += "5"
    End Sub

    Private Sub btn6_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.ClickButtonArea
        txtBroj.Text += "6"
    End Sub

    Private Sub btn7_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn7.ClickButtonArea
        txtBroj.Text += "7"
    End Sub

    Private Sub btn8_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn8.ClickButtonArea
        txtBroj.Text += "8"
    End Sub

    Private Sub btn9_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn9.ClickButtonArea
        txtBroj.Text += "9"
    End Sub

    Private Sub btn0_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn0.ClickButtonArea
        txtBroj.Text += "0"
    End Sub

    Private Sub btnZarez_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnZarez.ClickButtonArea
        txtBroj.Text += ","
    End Sub

    Private Sub btnBackspace_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.ClickButtonArea
        ' Backspace clears the whole amount, not just the last character.
        txtBroj.Clear()
    End Sub

    ''' <summary>
    ''' CButton2 to CButton6 repeat the OK flow but also set odabrano_placanje: 1 here, then 2, 5, 3
    ''' and 4 for CButton3 to CButton6.
    ''' </summary>
    Private Sub CButton2_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton2.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        odabrano_placanje = 1
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub CButton3_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton3.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        odabrano_placanje = 2
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub CButton4_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton4.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        odabrano_placanje = 5
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub CButton5_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton5.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        odabrano_placanje = 3
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub CButton6_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton6.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        odabrano_placanje = 4
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' CButton7 repeats the OK flow without setting odabrano_placanje, so whatever code the field
    ''' already holds is returned.
    ''' </summary>
    Private Sub CButton7_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton7.ClickButtonArea
        If Len(txtBroj.Text) = 0 Then
            Poruka(My.Resources.ODABERITE_VRIJEDNOST_UPLATE)
            My.Application.DoEvents()
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 + vbCrLf + vbCrLf + My.Resources.UPLATA_NA_KARTICU, My.Resources.PAŽNJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        PosDisp("", txtBroj.Text, "", "", "UPLATA", False)
        mbCancel = False
        Me.Close()
    End Sub
End Class
