' Main menu for a keyboard-driven till: buttons and function keys open the sales screen, run
' interim and closing cash reports, switch operator, open or close the business day, or quit. On
' load the form becomes borderless with rounded corners, shows the application version, and checks
' the Z table for an open day at the configured MT. That check sets the day button's caption and
' its Tag to "1" or "0", and OtvaranjeZatvaranjeDana later reads the Tag to pick opening or
' closing. Most navigation shows the next form and then closes this one.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data.OleDb


Public Class frmNO_TOUCH_Izbornik
    ''' <summary>
    ''' Maps function keys to the same routines the buttons call. F1 is ignored, and F11 does what
    ''' btnPromjenaOperatera does. Each test is a separate If, but a keystroke has only one KeyCode,
    ''' so at most one action runs.
    ''' </summary>
    Private Sub frmNO_TOUCH_Izbornik_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then Exit Sub
        If e.KeyCode = Keys.F2 Then Prodaja()
        If e.KeyCode = Keys.F3 Then MedjuObracun()
        If e.KeyCode = Keys.F4 Then Obracun()
        If e.KeyCode = Keys.F5 Then Kraj()
        If e.KeyCode = Keys.F11 Then
            frmLoginUGO.Show()
            Me.Close()
        End If
        If e.KeyCode = Keys.F12 Then OtvaranjeZatvaranjeDana()
    End Sub

    Private Sub frmNO_TOUCH_Izbornik_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None


        ' The size is fixed before the path is built because every arc and line below is placed
        ' from Width and Height.
        Me.Height = 516
        Me.Width = 628


        'Form Region Graphics path, for rounded corners
        Dim MyFormPath As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        ' Each corner arc sits in a 40x40 box, so the corner radius is 20. For example, the
        ' top-right box runs from x=588 to 628 when Width is 628.
        MyFormPath.StartFigure()
        MyFormPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90) 'top left corner
        MyFormPath.AddLine(40, 0, Me.Width - 40, 0)
        MyFormPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90) 'top right corner
        MyFormPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        MyFormPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90) 'bottom right corner
        MyFormPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        MyFormPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90) 'bottom left corner
        MyFormPath.CloseFigure()
        Me.Region = New Region(MyFormPath)

        lblVerzija.Text = "Ver: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision


        Dim RSGet As DataTable
        ' Val turns the stored MT setting into a number, with "0" when it is missing. Any row with
        ' Otvoreno=1 means the day is open, so the button switches to closing.
        RSGet = SelectResult("Select * from Z WHERE MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Otvoreno=1", False, Nothing)
        If RSGet.Rows.Count <> 0 Then
            btnOtvaranjeDana.Text = "F12" & vbCr & "Zatvaranje dana"
            btnOtvaranjeDana.Tag = "1"
        Else
            btnOtvaranjeDana.Text = "F12" & vbCr & "Otvaranje dana"
            btnOtvaranjeDana.Tag = "0"
        End If

        RSGet = Nothing
    End Sub

    Private Sub btnKrajRada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKrajRada.Click
        Kraj()
    End Sub
    Sub Kraj()
        ' Button2 makes No the default, so pressing Enter does not quit. The shared connection is
        ' closed before the application exits.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.KRAJ_RADA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = vbNo Then Exit Sub
        myConnection.Close()
        Application.Exit()
    End Sub

    Private Sub btnProdaja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProdaja.Click
        Prodaja()
    End Sub
    Sub Prodaja()
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
    End Sub

    Private Sub btnOtvaranjeDana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtvaranjeDana.Click
    End Sub
    Sub OtvaranjeZatvaranjeDana()
        ' The Tag is the string set in Load: "0" means no open day was found.
        If btnOtvaranjeDana.Tag = "0" Then
            If DozvolaOK(Dozvole.Otvaranje_dana, myID, True) = False Then Exit Sub
            frmOtvaranjeDana.Show()
            Me.Close()
        Else
            If DozvolaOK(Dozvole.Zatvaranje_dana, myID, True) = False Then Exit Sub
            frmZatvaranjeDana.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnMedjuObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMedjuObracun.Click
        MedjuObracun()
    End Sub
    Sub MedjuObracun()
        If DozvolaOK(Dozvole.Medjuobracun_POS_PC_Kasa, myID, True) = False Then Exit Sub
        ' The MT and till-number settings are converted with CDbl and then CInt, so "3" gives 3
        ' and a value that is not numeric raises a cast error.
        ObracunKase(CInt(0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0"))), CInt(0 + CDbl(GetSetting(myEXEname, "Param", "BrKase", "0"))), 0, "01011000", "01011000", False, 0, False, False, "", False, False)

    End Sub

    Private Sub btnObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObracun.Click
        Obracun()
    End Sub
    Sub Obracun()
        ' The closing report runs only when the user has this permission.
        If DozvolaOK(Dozvole.Zatvaranje_blagajnika_ZBO, myID, True) = False Then Exit Sub
        Z_Obračun(False)
    End Sub

    Private Sub btnPromjenaOperatera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromjenaOperatera.Click
        frmLoginUGO.Show()
        Me.Close()
    End Sub

    Private Sub btnStariRacuni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnOtvaranjeBlagajne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtvaranjeBlagajne.Click
    End Sub
End Class
