''' <summary>
''' Borderless form with rounded corners whose Load handler shapes the window and shows lblEsc only
''' in one saved working mode, and whose btnKraj button returns to frmPregledPoKonobarima.
''' </summary>
Public Class frmVrstePlacanjaKonobar

    Private Sub frmVrstePlacanjaKonobar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 494
        ' The size must be fixed before the path is built, because every corner and edge is placed
        ' from Me.Width and Me.Height.
        Me.Width = 714
        'oblik forme - zakrivljeni ruzni rubovi...
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        myPath.StartFigure()
        ' Each corner arc sits in a 40-pixel square. The path runs clockwise from the top-left, so
        ' the figure closes cleanly.
        myPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        myPath.AddLine(40, 0, Me.Width - 40, 0)
        myPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        myPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        myPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        myPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        myPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        myPath.CloseFigure()
        ' Only the area inside the path is drawn and takes clicks.
        Me.Region = New Region(myPath)

        ' Uses the default "0" when no NacinRada setting is stored, so lblEsc stays hidden.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
        Else
            lblEsc.Visible = False
        End If

    End Sub

    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        ' The overview form is shown before this one closes.
        frmPregledPoKonobarima.Show()
        Me.Close()

    End Sub
End Class
