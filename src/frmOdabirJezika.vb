' A language picker form: releasing the mouse on any of the six language buttons stores that
' language's numeric code as the "Jezik" value under the "Param" section, switches the current
' thread's formatting and UI culture, then closes the form. The codes run from 0 to 5 in the order
' Croatian, Bosnian, Slovenian, Serbian, English and btnRumunjska, and they are kept separately
' from the culture name.
Imports System.Globalization
Public Class frmOdabirJezika
    Private Sub btnCroatian_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCroatian.MouseUp
        ' SaveSetting stores the value as a string in the per-user Visual Basic program settings
        ' under the myEXEname application key, so the choice persists after the program closes.
        SaveSetting(myEXEname, "Param", "Jezik", "0")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("hr-HR")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("hr-HR")
        ' Only the current thread's cultures change, so resource lookups for forms built
        ' afterwards on this thread follow the new language.
        Me.Close()
    End Sub

    Private Sub btnBosnian_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnBosnian.MouseUp
        ' Bosnian keeps its own code 1 but shares the hr-HR culture with Croatian, so only the
        ' stored code tells the two apart.
        SaveSetting(myEXEname, "Param", "Jezik", "1")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("hr-HR")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("hr-HR")
        Me.Close()
    End Sub

    Private Sub btnSlovenian_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnSlovenian.MouseUp
        SaveSetting(myEXEname, "Param", "Jezik", "2")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("sl-SI")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("sl-SI")
        Me.Close()
    End Sub

    Private Sub btnSerbian_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnSerbian.MouseUp
        ' Serbian likewise stores code 3 while running under hr-HR.
        SaveSetting(myEXEname, "Param", "Jezik", "3")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("hr-HR")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("hr-HR")
        Me.Close()
    End Sub

    Private Sub btnEnglish_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnEnglish.MouseUp
        SaveSetting(myEXEname, "Param", "Jezik", "4")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Me.Close()
    End Sub

    Private Sub btnEnglish_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEnglish.ClickButtonArea

    End Sub

    Private Sub btnRumunjska_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRumunjska.ClickButtonArea

    End Sub

    Private Sub btnRumunjska_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRumunjska.MouseUp
        ' Code 5 pairs with the ro-RO culture.
        SaveSetting(myEXEname, "Param", "Jezik", "5")
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("ro-RO")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("ro-RO")
        Me.Close()
    End Sub

    Private Sub btnCroatian_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCroatian.ClickButtonArea

    End Sub
End Class
