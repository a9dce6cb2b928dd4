''' <summary>
''' A modal touch keypad dialog that collects one number and hands it back to the caller. Num,
''' NumString and NumDatum each set up the keypad from their arguments and the GetSetting
''' parameters, block on ShowDialog, then read txtNum, check it and dispose the form, so each
''' instance serves a single call. While the dialog is open, the digit, comma and fraction buttons
''' write into txtNum, and ok or Odustani end it. They record the outcome in mbCancel, which the
''' waiting entry method reads after ShowDialog returns. Load runs inside that ShowDialog call, so
''' it clips the form to a rounded shape and may restyle the buttons after the entry method has set
''' them up.
''' </summary>
Public Class frmKolicina
    ''' <summary>
    ''' Cancel flag read by all three entry methods once ShowDialog returns. Odustani sets it True;
    ''' ok and the NumString plus button set it False. It starts False, so a dialog closed by any
    ''' other route counts as confirmed.
    ''' </summary>
    Dim mbCancel As Boolean
    ''' <summary>
    ''' Set True only by NumString. It switches btnPlusMinus from negating the value to adding a "+"
    ''' prefix and closing the dialog at once.
    ''' </summary>
    Dim mNumString As Boolean = False

    Private Sub frmKolicina_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub
    Private Sub frmKolicina_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The border is removed first, so the region below is built from the Width and Height the
        ' form has after that change.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Builds a rounded-rectangle outline. Each corner is a 90-degree arc inside a 120-pixel
        ' square, which gives a radius of 60. The straight edges run between the arcs, and the
        ' path joins each arc to the next segment within the figure. Width and Height are read
        ' only here, so a later resize would not reshape the region.
        Dim r As New System.Drawing.Drawing2D.GraphicsPath
        r.StartFigure()
        r.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        r.AddLine(120, 0, Me.Width - 120, 0)
        r.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        r.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        r.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        r.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        r.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        r.CloseFigure()
        ' Region keeps its own copy of the path geometry, which is why the path can be disposed on
        ' the next line.
        Me.Region = New Region(r)
        r.Dispose()

        ' The default value "1" skips this whole block, and the designer look stays. Only "0"
        ' restyles the background, the caption colour and each keypad button below.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then 'ako je prikaz forme 1024x768

            Me.BackColor = Color.LightSteelBlue
            lblNaziv.ForeColor = Color.MidnightBlue

            ' Each button is restyled in its own Try, so a failure on one button skips only the
            ' rest of that button's settings. Every block builds its own cBlendItems instance, so
            ' no two buttons share a blend object.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn0.BorderShow = False

                ' The four colours pair by index with the four iPoint positions on a 0 to 1 scale
                ' along the vertical gradient. The two arrays must keep the same length.
                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn0.ForeColor = Color.MidnightBlue
                btn0.ColorFillBlend = _ColorFillBlend
                btn0.ColorFillSolid = SystemColors.Control
                ' The fill type selects the blend from ColorFillBlend. ColorFillSolid is set only
                ' as the solid fallback colour.
                btn0.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn0.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn0.FocalPoints.CenterPtX = 0.5!
                btn0.FocalPoints.CenterPtY = 0.5!
                btn0.FocalPoints.FocusPtX = 0.0!
                btn0.FocalPoints.FocusPtY = 0.0!
                btn0.Shape = CButtonLib.CButton.eShape.[Default]
                btn0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn0.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn0.TextMargin = New System.Windows.Forms.Padding(2)
                btn0.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn0.UseMnemonic = True
            Catch ex As Exception
            End Try
            ' Same styling as btn0. None of these blocks touches Width or Visible, so the btn0
            ' width and the hidden buttons set earlier by the entry method are left alone.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn1.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn1.ForeColor = Color.MidnightBlue
                btn1.ColorFillBlend = _ColorFillBlend
                btn1.ColorFillSolid = SystemColors.Control
                btn1.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn1.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn1.FocalPoints.CenterPtX = 0.5!
                btn1.FocalPoints.CenterPtY = 0.5!
                btn1.FocalPoints.FocusPtX = 0.0!
                btn1.FocalPoints.FocusPtY = 0.0!
                btn1.Shape = CButtonLib.CButton.eShape.[Default]
                btn1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn1.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn1.TextMargin = New System.Windows.Forms.Padding(2)
                btn1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn1.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn2.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn2.ForeColor = Color.MidnightBlue
                btn2.ColorFillBlend = _ColorFillBlend
                btn2.ColorFillSolid = SystemColors.Control
                btn2.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn2.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn2.FocalPoints.CenterPtX = 0.5!
                btn2.FocalPoints.CenterPtY = 0.5!
                btn2.FocalPoints.FocusPtX = 0.0!
                btn2.FocalPoints.FocusPtY = 0.0!
                btn2.Shape = CButtonLib.CButton.eShape.[Default]
                btn2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn2.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn2.TextMargin = New System.Windows.Forms.Padding(2)
                btn2.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn2.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn3.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn3.ForeColor = Color.MidnightBlue
                btn3.ColorFillBlend = _ColorFillBlend
                btn3.ColorFillSolid = SystemColors.Control
                btn3.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn3.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn3.FocalPoints.CenterPtX = 0.5!
                btn3.FocalPoints.CenterPtY = 0.5!
                btn3.FocalPoints.FocusPtX = 0.0!
                btn3.FocalPoints.FocusPtY = 0.0!
                btn3.Shape = CButtonLib.CButton.eShape.[Default]
                btn3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn3.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn3.TextMargin = New System.Windows.Forms.Padding(2)
                btn3.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn3.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn4.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn4.ForeColor = Color.MidnightBlue
                btn4.ColorFillBlend = _ColorFillBlend
                btn4.ColorFillSolid = SystemColors.Control
                btn4.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn4.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn4.FocalPoints.CenterPtX = 0.5!
                btn4.FocalPoints.CenterPtY = 0.5!
                btn4.FocalPoints.FocusPtX = 0.0!
                btn4.FocalPoints.FocusPtY = 0.0!
                btn4.Shape = CButtonLib.CButton.eShape.[Default]
                btn4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn4.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn4.TextMargin = New System.Windows.Forms.Padding(2)
                btn4.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn4.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn5.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn5.ForeColor = Color.MidnightBlue
                btn5.ColorFillBlend = _ColorFillBlend
                btn5.ColorFillSolid = SystemColors.Control
                btn5.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn5.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn5.FocalPoints.CenterPtX = 0.5!
                btn5.FocalPoints.CenterPtY = 0.5!
                btn5.FocalPoints.FocusPtX = 0.0!
                btn5.FocalPoints.FocusPtY = 0.0!
                btn5.Shape = CButtonLib.CButton.eShape.[Default]
                btn5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn5.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn5.TextMargin = New System.Windows.Forms.Padding(2)
                btn5.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn5.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn6.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn6.ForeColor = Color.MidnightBlue
                btn6.ColorFillBlend = _ColorFillBlend
                btn6.ColorFillSolid = SystemColors.Control
                btn6.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn6.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn6.FocalPoints.CenterPtX = 0.5!
                btn6.FocalPoints.CenterPtY = 0.5!
                btn6.FocalPoints.FocusPtX = 0.0!
                btn6.FocalPoints.FocusPtY = 0.0!
                btn6.Shape = CButtonLib.CButton.eShape.[Default]
                btn6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn6.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn6.TextMargin = New System.Windows.Forms.Padding(2)
                btn6.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn6.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn7.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn7.ForeColor = Color.MidnightBlue
                btn7.ColorFillBlend = _ColorFillBlend
                btn7.ColorFillSolid = SystemColors.Control
                btn7.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn7.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn7.FocalPoints.CenterPtX = 0.5!
                btn7.FocalPoints.CenterPtY = 0.5!
                btn7.FocalPoints.FocusPtX = 0.0!
                btn7.FocalPoints.FocusPtY = 0.0!
                btn7.Shape = CButtonLib.CButton.eShape.[Default]
                btn7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn7.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn7.TextMargin = New System.Windows.Forms.Padding(2)
                btn7.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn7.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn8.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn8.ForeColor = Color.MidnightBlue
                btn8.ColorFillBlend = _ColorFillBlend
                btn8.ColorFillSolid = SystemColors.Control
                btn8.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn8.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn8.FocalPoints.CenterPtX = 0.5!
                btn8.FocalPoints.CenterPtY = 0.5!
                btn8.FocalPoints.FocusPtX = 0.0!
                btn8.FocalPoints.FocusPtY = 0.0!
                btn8.Shape = CButtonLib.CButton.eShape.[Default]
                btn8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn8.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn8.TextMargin = New System.Windows.Forms.Padding(2)
                btn8.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn8.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btn9.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btn9.ForeColor = Color.MidnightBlue
                btn9.ColorFillBlend = _ColorFillBlend
                btn9.ColorFillSolid = SystemColors.Control
                btn9.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btn9.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btn9.FocalPoints.CenterPtX = 0.5!
                btn9.FocalPoints.CenterPtY = 0.5!
                btn9.FocalPoints.FocusPtX = 0.0!
                btn9.FocalPoints.FocusPtY = 0.0!
                btn9.Shape = CButtonLib.CButton.eShape.[Default]
                btn9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btn9.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btn9.TextMargin = New System.Windows.Forms.Padding(2)
                btn9.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btn9.UseMnemonic = True
            Catch ex As Exception
            End Try

            ' The comma button is styled here even when Decimala=False has already hidden it.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnZarez.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnZarez.ForeColor = Color.MidnightBlue
                btnZarez.ColorFillBlend = _ColorFillBlend
                btnZarez.ColorFillSolid = SystemColors.Control
                btnZarez.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnZarez.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnZarez.FocalPoints.CenterPtX = 0.5!
                btnZarez.FocalPoints.CenterPtY = 0.5!
                btnZarez.FocalPoints.FocusPtX = 0.0!
                btnZarez.FocalPoints.FocusPtY = 0.0!
                btnZarez.Shape = CButtonLib.CButton.eShape.[Default]
                btnZarez.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnZarez.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnZarez.TextMargin = New System.Windows.Forms.Padding(2)
                btnZarez.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnZarez.UseMnemonic = True
            Catch ex As Exception
            End Try

            ' The plus/minus button is styled regardless of whether the entry method hid it.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnPlusMinus.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnPlusMinus.ForeColor = Color.MidnightBlue
                btnPlusMinus.ColorFillBlend = _ColorFillBlend
                btnPlusMinus.ColorFillSolid = SystemColors.Control
                btnPlusMinus.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnPlusMinus.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnPlusMinus.FocalPoints.CenterPtX = 0.5!
                btnPlusMinus.FocalPoints.CenterPtY = 0.5!
                btnPlusMinus.FocalPoints.FocusPtX = 0.0!
                btnPlusMinus.FocalPoints.FocusPtY = 0.0!
                btnPlusMinus.Shape = CButtonLib.CButton.eShape.[Default]
                btnPlusMinus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnPlusMinus.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnPlusMinus.TextMargin = New System.Windows.Forms.Padding(2)
                btnPlusMinus.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnPlusMinus.UseMnemonic = True
            Catch ex As Exception
            End Try

            ' The three fraction buttons get the same styling, even if Polovica=False has hidden
            ' them.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnPolovica.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnPolovica.ForeColor = Color.MidnightBlue
                btnPolovica.ColorFillBlend = _ColorFillBlend
                btnPolovica.ColorFillSolid = SystemColors.Control
                btnPolovica.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnPolovica.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnPolovica.FocalPoints.CenterPtX = 0.5!
                btnPolovica.FocalPoints.CenterPtY = 0.5!
                btnPolovica.FocalPoints.FocusPtX = 0.0!
                btnPolovica.FocalPoints.FocusPtY = 0.0!
                btnPolovica.Shape = CButtonLib.CButton.eShape.[Default]
                btnPolovica.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnPolovica.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnPolovica.TextMargin = New System.Windows.Forms.Padding(2)
                btnPolovica.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnPolovica.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnCetvrtina.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnCetvrtina.ForeColor = Color.MidnightBlue
                btnCetvrtina.ColorFillBlend = _ColorFillBlend
                btnCetvrtina.ColorFillSolid = SystemColors.Control
                btnCetvrtina.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnCetvrtina.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnCetvrtina.FocalPoints.CenterPtX = 0.5!
                btnCetvrtina.FocalPoints.CenterPtY = 0.5!
                btnCetvrtina.FocalPoints.FocusPtX = 0.0!
                btnCetvrtina.FocalPoints.FocusPtY = 0.0!
                btnCetvrtina.Shape = CButtonLib.CButton.eShape.[Default]
                btnCetvrtina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnCetvrtina.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnCetvrtina.TextMargin = New System.Windows.Forms.Padding(2)
                btnCetvrtina.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnCetvrtina.UseMnemonic = True
            Catch ex As Exception
            End Try

            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnOsmina.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnOsmina.ForeColor = Color.MidnightBlue
                btnOsmina.ColorFillBlend = _ColorFillBlend
                btnOsmina.ColorFillSolid = SystemColors.Control
                btnOsmina.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnOsmina.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnOsmina.FocalPoints.CenterPtX = 0.5!
                btnOsmina.FocalPoints.CenterPtY = 0.5!
                btnOsmina.FocalPoints.FocusPtX = 0.0!
                btnOsmina.FocalPoints.FocusPtY = 0.0!
                btnOsmina.Shape = CButtonLib.CButton.eShape.[Default]
                btnOsmina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnOsmina.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnOsmina.TextMargin = New System.Windows.Forms.Padding(2)
                btnOsmina.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnOsmina.UseMnemonic = True
            Catch ex As Exception
            End Try

            ' The clear button, which wipes the whole field rather than one character, gets the
            ' same style.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnBackspace.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnBackspace.ForeColor = Color.MidnightBlue
                btnBackspace.ColorFillBlend = _ColorFillBlend
                btnBackspace.ColorFillSolid = SystemColors.Control
                btnBackspace.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnBackspace.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnBackspace.FocalPoints.CenterPtX = 0.5!
                btnBackspace.FocalPoints.CenterPtY = 0.5!
                btnBackspace.FocalPoints.FocusPtX = 0.0!
                btnBackspace.FocalPoints.FocusPtY = 0.0!
                btnBackspace.Shape = CButtonLib.CButton.eShape.[Default]
                btnBackspace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnBackspace.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnBackspace.TextMargin = New System.Windows.Forms.Padding(2)
                btnBackspace.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnBackspace.UseMnemonic = True
            Catch ex As Exception
            End Try

            ' Load runs during ShowDialog, after Num or NumString have assigned colors2. In this
            ' mode the blend set here therefore replaces that one until mJMJDodatno_checked
            ' assigns a new blend on the first press.
            Try
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
                Dim _ColorFillBlend As New CButtonLib.cBlendItems

                ' Set properties.
                btnJMJDodatno.BorderShow = False

                _ColorFillBlend.iColor = New System.Drawing.Color() {Color.AliceBlue, Color.FromArgb(176, 196, 222), Color.FromArgb(64, 0, 0), Color.FromArgb(176, 196, 222)}
                _ColorFillBlend.iPoint = New Single() {0.0!, 0.2018633!, 0.8229814!, 1.0!}

                btnJMJDodatno.ForeColor = Color.MidnightBlue
                btnJMJDodatno.ColorFillBlend = _ColorFillBlend
                btnJMJDodatno.ColorFillSolid = SystemColors.Control
                btnJMJDodatno.FillType = CButtonLib.CButton.eFillType.GradientLinear
                btnJMJDodatno.FillTypeLinear = Drawing2D.LinearGradientMode.Vertical
                btnJMJDodatno.FocalPoints.CenterPtX = 0.5!
                btnJMJDodatno.FocalPoints.CenterPtY = 0.5!
                btnJMJDodatno.FocalPoints.FocusPtX = 0.0!
                btnJMJDodatno.FocalPoints.FocusPtY = 0.0!
                btnJMJDodatno.Shape = CButtonLib.CButton.eShape.[Default]
                btnJMJDodatno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnJMJDodatno.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                btnJMJDodatno.TextMargin = New System.Windows.Forms.Padding(2)
                btnJMJDodatno.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                btnJMJDodatno.UseMnemonic = True
            Catch ex As Exception
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Shows the keypad and returns the confirmed value as a Decimal. Cancel or a non-numeric entry
    ''' returns PrethodnaKol. The result is multiplied by the article's KoefJMJDodatno when the
    ''' extra unit is toggled on, or always when PovratINVsamoJMJ2 is "1".
    ''' </summary>
    Public Function Num(ByVal Decimala As Boolean, ByVal Naziv As String, Optional PasswordCh As Boolean = False, Optional ByVal PrethodnaKol As Decimal = 0, Optional ByVal Polovica As Boolean = False, Optional ByVal PlusMinus As Boolean = True, Optional ByVal TipkaJMJDodatno As Boolean = False, Optional ByVal mIDArtikla As Long = -1, Optional ByVal mPonudjeniIznos As Decimal = -1, Optional ByVal UnosBrojaRacuna As Boolean = False) As Decimal
        Dim DSJMJ As DataTable = Nothing 'za JMJ Dodatno
        ' The conversion factor stays 1 unless the article query below finds a row, so by default
        ' the multiplication at the end changes nothing.
        Dim PretvaracJMJ As Decimal = 1

        ' Starts the extra-unit button in the same dark-red "off" look that mJMJDodatno_checked
        ' uses for the unchecked state.
        Dim colors2 As New CButtonLib.cBlendItems 'JMJ Dodatno boja
        colors2.iColor = New System.Drawing.Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
        colors2.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
        btnJMJDodatno.ColorFillBlend = colors2

        ' The caller's PlusMinus argument is overwritten here in every case. Without
        ' UnosBrojaRacuna, the sign button follows DozvolaOK(376, myID, False). With it, the
        ' button is always hidden.
        If Not UnosBrojaRacuna Then
            If Not DozvolaOK(376, myID, False) Then
                PlusMinus = False
            Else
                PlusMinus = True
            End If
        Else
            PlusMinus = False
        End If
        ' This setting can only turn the sign button off, never back on, so it overrides the
        ' permission result above.
        If GetSetting(myEXEname, "Param", "UnosKolicineMinus", "0") = "1" Then PlusMinus = False
        ' This setting can only hide the fraction buttons, whatever Polovica the caller passed.
        If GetSetting(myEXEname, "Param", "UnosKolicineFrtaljPola", "0") = "1" Then Polovica = False
        If TipkaJMJDodatno = False Then btnJMJDodatno.Visible = False
        If PlusMinus = False Then btnPlusMinus.Visible = False
        If Polovica = False Then
            btnPolovica.Visible = False
            btnCetvrtina.Visible = False
            btnOsmina.Visible = False
        End If
        ' Masks the digits on screen. txtNum.Text still holds the real characters for validation
        ' and the return value.
        If PasswordCh Then txtNum.PasswordChar = "*"
        ' Without decimals the comma button is hidden and btn0 is widened to 228.
        If Decimala = False Then
            btnZarez.Visible = False
            btn0.Width = 228
        End If
        lblNaziv.Text = Naziv

        'Samo u slucaju da nema dodatne JMJ ostavi je u pozadini forme
        If TipkaJMJDodatno And mIDArtikla <> -1 Then
            ' mIDArtikla is a Long, so the concatenated value is always numeric. Only the first
            ' returned row is used.
            DSJMJ = SelectResult("Select JMJ.NazivJMJ, Artikli.KoefJMJDodatno from JMJ inner join Artikli on JMJ.IDJMJ = Artikli.JMJDodatno where Artikli.ID=" & mIDArtikla, False, Nothing)
            If DSJMJ.Rows.Count > 0 Then
                ' The coefficient becomes the multiplier applied at return. For example, a
                ' coefficient of 12 with 3 entered gives 36 when the extra unit is active.
                PretvaracJMJ = DSJMJ.Rows(0).Item("KoefJMJDodatno")
                ' The button caption shows the unit name and, on a second line, the coefficient.
                btnJMJDodatno.Text = DSJMJ.Rows(0).Item("NazivJMJ") & vbCrLf & DSJMJ.Rows(0).Item("KoefJMJDodatno")
            Else
                ' With no matching unit, the factor stays 1, so toggling the button does not
                ' change the returned value.
                PretvaracJMJ = 1
                btnJMJDodatno.Text = My.Resources.NEMA_PODATAKA
            End If
            DSJMJ = Nothing
        End If

        ' -1 is the "nothing offered" marker, so an offered amount of exactly -1 cannot be
        ' pre-filled. The Decimal is converted to text in the current culture.
        If mPonudjeniIznos <> -1 Then
            txtNum.Text = mPonudjeniIznos
        End If

        Try
            ' Blocks until ok, Odustani or some other close ends the modal loop. The Load handler
            ' runs inside this call. Exceptions from showing are swallowed, and the outcome is
            ' then judged only by mbCancel and the text.
            Me.ShowDialog()
        Catch ex As Exception
        End Try

        If Not mbCancel Then
            ' A second numeric check, for the case where the dialog closed without going through
            ' ok's validation. The message is shown and the previous quantity is kept.
            If Not IsNumeric(txtNum.Text) Then
                Poruka(My.Resources.GREŠKA_PRI_UNOSU)
                Application.DoEvents()
                ' DoEvents lets the message paint before the one-second pause, which blocks the UI
                ' thread.
                System.Threading.Thread.Sleep(1000)
                txtNum.Clear()
                txtNum.Focus()
                Me.Dispose()
                Return PrethodnaKol
            Else
                Me.Dispose()
                ' With this setting the factor is applied even when the extra-unit button is not
                ' toggled on. If no unit was loaded, the factor is 1 and the value is unchanged.
                If GetSetting(myEXEname, "Param", "PovratINVsamoJMJ2", "0") = "1" Then 'samo u slucaju 2.fisk. komponente
                    Return (Convert.ToDecimal(txtNum.Text) * PretvaracJMJ)
                Else
                    ' chkJMJDodatno is toggled only through btnJMJDodatno. Entering 4 with a
                    ' coefficient of 0.5 returns 2; unchecked, it returns 4.
                    If chkJMJDodatno.Checked = True Then 'ako je dodatna JMJ
                        Return (Convert.ToDecimal(txtNum.Text) * PretvaracJMJ) ' morala sam ovako pisati jer u suprotnom pri decimalnoj tocki ne prima . vec mora biti zarez
                    Else
                        Return Convert.ToDecimal(txtNum.Text) 'ako nije dodatna JMJ
                    End If
                End If
            End If
        Else
            ' A cancelled dialog leaves the caller's previous quantity unchanged.
            Me.Dispose()
            Return PrethodnaKol
        End If
    End Function
    ''' <summary>
    ''' Like Num, but returns the confirmed text itself, and "" on cancel or invalid input. Here the
    ''' sign button prefixes "+" and confirms, instead of negating.
    ''' </summary>
    Public Function NumString(ByVal Decimala As Boolean, ByVal Naziv As String, Optional PasswordCh As Boolean = False, Optional ByVal PrethodnaKol As Decimal = 0, Optional ByVal Polovica As Boolean = False, Optional ByVal PlusMinus As Boolean = True, Optional ByVal TipkaJMJDodatno As Boolean = False, Optional ByVal mIDArtikla As Long = -1, Optional ByVal mPonudjeniIznos As Decimal = -1) As String
        Dim DSJMJ As DataTable = Nothing 'za JMJ Dodatno
        Dim PretvaracJMJ As Decimal = 1

        Dim colors2 As New CButtonLib.cBlendItems 'JMJ Dodatno boja
        colors2.iColor = New System.Drawing.Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
        colors2.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
        btnJMJDodatno.ColorFillBlend = colors2

        ' Makes btnPlusMinus_MouseUp take its prefix-and-close branch for this dialog.
        mNumString = True

        ' Unlike Num, the sign button is not tied to DozvolaOK here. It is hidden only when
        ' FiskalnaBlagajna is "1" and KasaPrebacena is False, or when UnosKolicineMinus is "1".
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And Not KasaPrebacena Then
            PlusMinus = False
        End If
        If GetSetting(myEXEname, "Param", "UnosKolicineMinus", "0") = "1" Then PlusMinus = False
        If GetSetting(myEXEname, "Param", "UnosKolicineFrtaljPola", "0") = "1" Then Polovica = False
        If TipkaJMJDodatno = False Then btnJMJDodatno.Visible = False
        If PlusMinus = False Then
            btnPlusMinus.Visible = False
        Else
            ' The caption is set to "+" because in this mode the button adds a plus prefix rather
            ' than toggling the sign.
            btnPlusMinus.Text = "+"
        End If
        If Polovica = False Then
            btnPolovica.Visible = False
            btnCetvrtina.Visible = False
            btnOsmina.Visible = False
        End If
        If PasswordCh Then txtNum.PasswordChar = "*"
        If Decimala = False Then
            btnZarez.Visible = False
            btn0.Width = 228
        End If
        lblNaziv.Text = Naziv

        'Samo u slucaju da nema dodatne JMJ ostavi je u pozadini forme 
        If TipkaJMJDodatno And mIDArtikla <> -1 Then
            ' Same lookup as in Num. Here it only sets the button caption, since the text is
            ' returned without applying the factor.
            DSJMJ = SelectResult("Select JMJ.NazivJMJ, Artikli.KoefJMJDodatno from JMJ inner join Artikli on JMJ.IDJMJ = Artikli.JMJDodatno where Artikli.ID=" & mIDArtikla, False, Nothing)
            If DSJMJ.Rows.Count > 0 Then
                PretvaracJMJ = DSJMJ.Rows(0).Item("KoefJMJDodatno")
                btnJMJDodatno.Text = DSJMJ.Rows(0).Item("NazivJMJ") & vbCrLf & DSJMJ.Rows(0).Item("KoefJMJDodatno")
            Else
                PretvaracJMJ = 1
                btnJMJDodatno.Text = My.Resources.NEMA_PODATAKA
            End If
            DSJMJ = Nothing
        End If
        If mPonudjeniIznos <> -1 Then
            ' -1 again means no pre-filled value.
            txtNum.Text = mPonudjeniIznos
        End If

        Try
            ' Returns when ok, the "+" button or Odustani closes the dialog. The "+" button closes
            ' even when the text is empty or non-numeric.
            Me.ShowDialog()
        Catch ex As Exception
        End Try

        If Not mbCancel Then
            ' Catches a "+" press on empty or non-numeric text, since that route skips ok's
            ' validation. The caller gets "".
            If Not IsNumeric(txtNum.Text) Then
                Poruka(My.Resources.GREŠKA_PRI_UNOSU)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
                txtNum.Clear()
                txtNum.Focus()
                Me.Dispose()
                Return ""
            Else
                Me.Dispose()
                ' The raw text is returned, for example "+12" after the "+" button, or "12" after
                ' OK.
                Return txtNum.Text
            End If
        Else
            Me.Dispose()
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Shows the keypad and returns the entered text as a String. On cancel or invalid input it
    ''' returns PrethodnaKol converted to a String, for example "0" for the default. The extra-unit
    ''' button is always hidden and no settings are consulted.
    ''' </summary>
    Public Function NumDatum(ByVal Decimala As Boolean, ByVal Naziv As String, Optional PasswordCh As Boolean = False, Optional ByVal PrethodnaKol As Decimal = 0, Optional ByVal Polovica As Boolean = False, Optional ByVal PlusMinus As Boolean = True) As String
        btnJMJDodatno.Visible = False
        ' The caller's PlusMinus is used as given. With mNumString False, the sign button negates
        ' the value.
        If PlusMinus = False Then btnPlusMinus.Visible = False
        If Polovica = False Then
            btnPolovica.Visible = False
            btnCetvrtina.Visible = False
            btnOsmina.Visible = False
        End If
        If PasswordCh Then txtNum.PasswordChar = "*"
        If Decimala = False Then
            btnZarez.Visible = False
            btn0.Width = 228
        End If
        lblNaziv.Text = Naziv
        Try
            Me.ShowDialog()
        Catch ex As Exception
        End Try
        If Not mbCancel Then
            ' Unlike the other two methods, the text is not cleared here before the form is
            ' disposed.
            If Not IsNumeric(txtNum.Text) Then
                Poruka(My.Resources.GREŠKA_PRI_UNOSU)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
                txtNum.Focus()
                Me.Dispose()
                Return PrethodnaKol
            Else
                Me.Dispose()
                Return txtNum.Text
            End If
        Else
            Me.Dispose()
            Return PrethodnaKol
        End If
    End Function

    ''' <summary>
    ''' Physical keyboard shortcuts mirror the on-screen buttons. Exceptions from any of them are
    ''' swallowed.
    ''' </summary>
    Private Sub txtNum_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNum.KeyDown 'Unos preko tastature
        Try
            If e.KeyCode = Keys.Enter Then
                ok()
            ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                backspace()
            ElseIf e.KeyCode = Keys.Escape Then
                Odustani()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnBackspace_MouseUp(sender As Object, e As MouseEventArgs) Handles btnBackspace.MouseUp
        backspace()
    End Sub
    ''' <summary>
    ''' Clears all the text, not just the last character. This is what the clear button and the
    ''' Delete and Backspace keys do.
    ''' </summary>
    Public Sub backspace()
        txtNum.Clear()
    End Sub

    ''' <summary>
    ''' The behaviour depends on which entry method opened the dialog, through mNumString.
    ''' </summary>
    Private Sub btnPlusMinus_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPlusMinus.MouseUp
        If mNumString Then
            ' Only non-empty numeric text gets the "+" prefix. In every case the dialog then
            ' closes as confirmed without passing through ok, so NumString does the final numeric
            ' check.
            If Len(txtNum.Text) > 0 And IsNumeric(txtNum.Text) Then
                txtNum.Text = "+" & txtNum.Text
            End If
            mbCancel = False
            Me.Close()
        Else
            If Len(txtNum.Text) > 0 And IsNumeric(txtNum.Text) Then
                ' The text is converted to a number, negated and converted back, so pressing twice
                ' returns to the original. For example, "12" becomes "-12", then "12".
                txtNum.Text = -txtNum.Text 'promijeni znak br
            End If
        End If
    End Sub
    Private Sub btnOdustani_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdustani.MouseUp
        Odustani()
    End Sub
    ''' <summary>
    ''' Marks the dialog as cancelled and disposes the form, which ends the waiting ShowDialog call.
    ''' The entry method then returns PrethodnaKol, or "" for NumString.
    ''' </summary>
    Public Sub Odustani()
        mbCancel = True
        Me.Dispose()
    End Sub

    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        ok()
    End Sub
    ''' <summary>
    ''' Confirms the entry. Non-numeric text, and negative values without the 376 permission, are
    ''' rejected: the message is shown, the field is cleared and the dialog stays open. Otherwise
    ''' the dialog closes as confirmed.
    ''' </summary>
    Public Sub ok()
        If Not IsNumeric(txtNum.Text) Then
            Poruka(My.Resources.GREŠKA_PRI_UNOSU)
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            txtNum.Clear()
            txtNum.Focus()
        Else
            ' Adding 0 forces the text to a number. Because And does not short-circuit, DozvolaOK
            ' is called even for positive values. For example, "-3" without permission is
            ' rejected, while "3" passes.
            If Not DozvolaOK(376, myID, False) And (0 + txtNum.Text) < 0 Then
                Poruka(My.Resources.GREŠKA_PRI_UNOSU)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
                txtNum.Clear()
                txtNum.Focus()
            Else
                ' mbCancel must be False before Close so the waiting entry method treats the text
                ' as confirmed. Close on a dialog shown with ShowDialog hides the form rather than
                ' disposing it.
                mbCancel = False
                Me.Close()
            End If
        End If
    End Sub
    Private Sub btnPolovica_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPolovica.MouseUp
        txtNum.Clear()
        ' The value uses a comma, like btnZarez, so IsNumeric and Convert.ToDecimal read it
        ' according to the current culture's decimal separator.
        txtNum.Text = "0,5"
    End Sub
    Private Sub btnCetvrtina_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCetvrtina.MouseUp
        txtNum.Clear()
        ' Replaces the whole entry with a quarter, written with a comma.
        txtNum.Text = "0,25"
    End Sub
    Private Sub btnOsmina_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOsmina.MouseUp
        txtNum.Clear()
        ' Replaces the whole entry with an eighth, written with a comma.
        txtNum.Text = "0,125"
    End Sub

    Private Sub btn1_MouseUp(sender As Object, e As MouseEventArgs) Handles btn1.MouseUp
        ' A fully selected entry is replaced, and otherwise the digit is appended at the end,
        ' wherever the caret is. With "12" fully selected, pressing 1 gives "1"; without a
        ' selection it gives "121". An empty field also counts as fully selected, and clearing it
        ' changes nothing.
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear() ' ako je unesen broj, selektiraj cijeli broj, nakon sljedeceg unosa znaka broj se brise
        txtNum.Text &= "1"
    End Sub
    Private Sub btn2_MouseUp(sender As Object, e As MouseEventArgs) Handles btn2.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        ' Same replace-or-append rule as btn1.
        txtNum.Text &= "2"
    End Sub
    Private Sub btn3_MouseUp(sender As Object, e As MouseEventArgs) Handles btn3.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "3"
    End Sub
    Private Sub btn4_MouseUp(sender As Object, e As MouseEventArgs) Handles btn4.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "4"
    End Sub
    Private Sub btn5_MouseUp(sender As Object, e As MouseEventArgs) Handles btn5.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "5"
    End Sub
    Private Sub btn6_MouseUp(sender As Object, e As MouseEventArgs) Handles btn6.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "6"
    End Sub
    Private Sub btn7_MouseUp(sender As Object, e As MouseEventArgs) Handles btn7.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "7"
    End Sub
    Private Sub btn8_MouseUp(sender As Object, e As MouseEventArgs) Handles btn8.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "8"
    End Sub
    Private Sub btn9_MouseUp(sender As Object, e As MouseEventArgs) Handles btn9.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text &= "9"
    End Sub
    Private Sub btn0_MouseUp(sender As Object, e As MouseEventArgs) Handles btn0.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        ' btn0 follows the same rule, so leading zeros such as "007" are accepted and read as 7.
        txtNum.Text &= "0"
    End Sub
    Private Sub btnZarez_MouseUp(sender As Object, e As MouseEventArgs) Handles btnZarez.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        ' A second comma is not blocked here. Text such as "1,2,3" then fails the numeric check in
        ' ok.
        txtNum.Text &= ","
    End Sub

    ''' <summary>
    ''' Toggles the extra-unit flag that Num reads at return. The button colour shows the state: a
    ''' dark-red centre means off, and a green centre means on.
    ''' </summary>
    Sub mJMJDodatno_checked()
        Dim color1 As New CButtonLib.cBlendItems


        If chkJMJDodatno.Checked Then
            chkJMJDodatno.Checked = False

            ' The "off" blend is the same as the one Num and NumString assign before showing the
            ' dialog.
            color1.iColor = New System.Drawing.Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            color1.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
            btnJMJDodatno.ColorFillBlend = color1
        Else
            chkJMJDodatno.Checked = True

            ' Only the middle stop changes, to green; the outer dark stops stay as they are.
            color1.iColor = New System.Drawing.Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            color1.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
            btnJMJDodatno.ColorFillBlend = color1
        End If

    End Sub
    Private Sub btnJMJDodatno_MouseUp(sender As Object, e As MouseEventArgs) Handles btnJMJDodatno.MouseUp
        ' Each press flips the state, so an even number of presses leaves the factor unapplied.
        mJMJDodatno_checked()
    End Sub
    Private Sub btnPlusMinus_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlusMinus.ClickButtonArea

    End Sub

    Private Sub btnOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub

    Private Sub txtNum_TextChanged(sender As Object, e As EventArgs) Handles txtNum.TextChanged

    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea


    End Sub
End Class
