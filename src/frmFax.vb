''' <summary>
''' Hand-drawn message to the kitchen: drawn with the mouse or a finger on pbCrtez.
''' </summary>
Public Class frmFax

    ''' <summary>
    ''' Stays True unless btnOdaberi closes the form, so any other way of closing counts as cancel.
    ''' </summary>
    Private mbCancel As Boolean
    Private mSlika As Bitmap
    ''' <summary>
    ''' End point of the last drawn segment; each mouse move draws from here to the new point.
    ''' </summary>
    Private mZadnjaTocka As Point
    ''' <summary>
    ''' Records whether any line was drawn since the last clear.
    ''' </summary>
    Private mCrtam As Boolean

    ''' <summary>
    ''' Shows an empty drawing area modally and returns the drawing, or Nothing when cancelled or
    ''' when nothing was drawn.
    ''' </summary>
    Public Function Fax() As Image
        Brisi()
        ' Cancel is assumed until btnOdaberi clears it.
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        ' A confirmed but blank drawing also returns Nothing.
        If mbCancel Or Not mCrtam Then Return Nothing
        Return mSlika
    End Function

    Private Sub Brisi()
        ' A fresh white bitmap replaces the old drawing and becomes pbCrtez's image, so strokes
        ' drawn into mSlika show after Invalidate.
        mSlika = New Bitmap(pbCrtez.Width, pbCrtez.Height)
        Using g As Graphics = Graphics.FromImage(mSlika)
            g.Clear(Color.White)
        End Using
        pbCrtez.Image = mSlika
        mCrtam = False
    End Sub

    Private Sub pbCrtez_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCrtez.MouseDown
        ' Starts a stroke at the press point so the first move draws from there.
        mZadnjaTocka = e.Location
    End Sub

    Private Sub pbCrtez_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCrtez.MouseMove
        ' Only moves with the left button held down draw.
        If e.Button <> MouseButtons.Left Then Exit Sub
        Using g As Graphics = Graphics.FromImage(mSlika), olovka As New Pen(Color.Black, 3)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawLine(olovka, mZadnjaTocka, e.Location)
        End Using
        mZadnjaTocka = e.Location
        mCrtam = True
        pbCrtez.Invalidate()
    End Sub

    Private Sub btnBrisi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBrisi.ClickButtonArea
        Brisi()
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub
End Class
