' Creates CButton controls at runtime on one host form and tracks them in this collection. Each
' addition and removal is mirrored in the form's Controls. AddNewButton gives every button the
' same look: an ellipse shape, a gradient-path fill from a dark start colour to a pale end colour,
' and bold Arial text. Only the start colour, size, text and tag change per call. Removal works
' from the end, so buttons go away in reverse order of creation.
Imports System.Windows.Forms
Imports CButtonLib
Public Class clsCbutton
    Inherits CollectionBase

    Private ReadOnly HostForm As Form

    Public Function AddNewButton(X As Int32, Y As Int32, Height As Int32, Width As Int32, Tekst As String, Tag As Int32, Optional Boja As Int32 = 0) As CButtonLib.CButton
        Dim new_button As New CButton

        List.Add(new_button)
        HostForm.Controls.Add(new_button)

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMenu_1024))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New cBlendItems()

        new_button.BorderColor = System.Drawing.Color.SaddleBrown
        ' Boja is read as a packed 32-bit ARGB value by Color.FromArgb(Int32), so alpha sits in
        ' the top byte. For example, &H008000 without an alpha byte gives a fully transparent
        ' green. The default of zero selects the brown start colour 139,69,19.
        If Boja <> 0 Then
            cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(Boja), System.Drawing.Color.FromArgb(238, 232, 170)}
        Else
            cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(139, 69, 19), System.Drawing.Color.FromArgb(238, 232, 170)}
        End If

        ' The positions pair one-to-one with the two iColor entries: 0 puts the first colour at
        ' the start of the blend and 1 puts the pale colour at the end. Both arrays must keep the
        ' same length.
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        new_button.ColorFillBlend = cBlendItems1
        new_button.ColorFillSolid = System.Drawing.Color.OrangeRed
        ' All corners get radius 10, first through All and then one by one. Changing the rounding
        ' therefore means editing every one of these lines.
        new_button.Corners.All = (CType(10, Short))
        new_button.Corners.LowerLeft = (CType(10, Short))
        new_button.Corners.LowerRight = (CType(10, Short))
        new_button.Corners.UpperLeft = (CType(10, Short))
        new_button.Corners.UpperRight = (CType(10, Short))

        new_button.FillType = CButtonLib.CButton.eFillType.GradientPath
        new_button.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        new_button.FocalPoints.CenterPtX = 0.4943820285797119!
        new_button.FocalPoints.CenterPtY = 0.4716981053352356!
        new_button.FocalPoints.FocusPtX = 0.7191011309623718!
        new_button.FocalPoints.FocusPtY = 0.5283019!
        new_button.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        new_button.ForeColor = System.Drawing.Color.FromArgb(64, 0, 0)
        new_button.Image = Nothing
        new_button.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        new_button.ImageIndex = 0
        new_button.ImageSize = New System.Drawing.Size(16, 16)
        ' This fixed location does not last, because Top and Left are assigned again near the end
        ' of the method. The final position comes from those two assignments.
        new_button.Location = New System.Drawing.Point(195, 59)
        new_button.Shape = CButtonLib.CButton.eShape.Ellipse
        new_button.SideImage = Nothing
        new_button.SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        new_button.SideImageSize = New System.Drawing.Size(48, 48)
        ' The button is made 5 pixels shorter than requested; for example, a Height of 40 gives a
        ' 35-pixel-tall button. Width is used as given.
        new_button.Size = New System.Drawing.Size(Width, Height - 5)
        new_button.TabIndex = 65
        new_button.Text = Tekst
        new_button.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        new_button.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        new_button.TextMargin = New System.Windows.Forms.Padding(0)
        new_button.TextShadow = System.Drawing.Color.LightSteelBlue
        new_button.TextShadowShow = False
        new_button.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        new_button.UseMnemonic = True

        new_button.Top = X
        new_button.Left = Y
        new_button.Tag = Tag


        Return new_button

    End Function

    Public Sub New(ByVal host As Form)
        HostForm = host
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CButtonLib.CButton
        Get
            Return DirectCast(List(Index), CButtonLib.CButton)
        End Get
    End Property

    Public Sub Remove()
        If Count > 0 Then 'item(0) postoji 
            ' Same rule as above: the control leaves the form first, then the list entry is
            ' dropped, and an empty collection is left unchanged.
            HostForm.Controls.Remove(Item(Count - 1))
            List.RemoveAt(Count - 1)
        End If
    End Sub

End Class
