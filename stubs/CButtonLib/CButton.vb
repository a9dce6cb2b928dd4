' Stand-in for CButtonLib.CButton (the third-party shaped/gradient button control, not available here).
' A Windows Forms Button that paints its fill colours, border, images and text, keeps every property
' the forms set, and raises ClickButtonArea after the normal MouseDown/MouseUp/Click on a left click.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace CButtonLib

    ''' <summary>Colours and positions (0..1) of a gradient fill.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class cBlendItems
        Public Property iColor As Color() = New Color() {Color.White, Color.White}
        Public Property iPoint As Single() = New Single() {0.0!, 1.0!}

        Public Sub New()
        End Sub

        Public Sub New(colors As Color(), points As Single())
            iColor = colors
            iPoint = points
        End Sub
    End Class

    Public Class CButton
        Inherits Button

        Public Enum eFillType
            Solid = 0
            GradientLinear = 1
            GradientPath = 2
            Gradient = 3
            Linear = 4
            LinearGradient = 5
            Radial = 6
            RadialCenter = 7
            RadialVerticalCenter = 8
            eLinearGradientSessionFill = 9
        End Enum

        Public Enum eShape
            [Default] = 0
            Rectangle = 1
            Ellipse = 2
            Triangle = 3
            RoundedSquare = 4
            Rounded = 5
            Round = 6
            RoundRectangle = 7
            Arrow_Down = 8
            Arrow_Up = 9
            Donut = 10
            Octagon = 11
            Parallelogram = 12
            Pentagon = 13
            Preso = 14
            Star = 15
            Trapezoid = 16
            TriangleLeft = 17
            TriangleRight = 18
        End Enum

        ''' <summary>Corner radii of the button outline.</summary>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Class CornersProperty
            Private ReadOnly owner As CButton
            Private _ul, _ur, _ll, _lr As Short

            Friend Sub New(owner As CButton)
                Me.owner = owner
            End Sub

            Public Property All As Short
                Get
                    If _ul = _ur AndAlso _ul = _ll AndAlso _ul = _lr Then Return _ul
                    Return -1
                End Get
                Set(value As Short)
                    _ul = value : _ur = value : _ll = value : _lr = value
                    owner.Invalidate()
                End Set
            End Property

            Public Property UpperLeft As Short
                Get
                    Return _ul
                End Get
                Set(value As Short)
                    _ul = value : owner.Invalidate()
                End Set
            End Property

            Public Property UpperRight As Short
                Get
                    Return _ur
                End Get
                Set(value As Short)
                    _ur = value : owner.Invalidate()
                End Set
            End Property

            Public Property LowerLeft As Short
                Get
                    Return _ll
                End Get
                Set(value As Short)
                    _ll = value : owner.Invalidate()
                End Set
            End Property

            Public Property LowerRight As Short
                Get
                    Return _lr
                End Get
                Set(value As Short)
                    _lr = value : owner.Invalidate()
                End Set
            End Property
        End Class

        ''' <summary>Centre and focus points (fractions of the size) of a path gradient.</summary>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Class cFocalPoints
            Private ReadOnly owner As CButton
            Private _cx As Single = 0.5!, _cy As Single = 0.5!, _fx As Single, _fy As Single

            Friend Sub New(owner As CButton)
                Me.owner = owner
            End Sub

            Public Property CenterPtX As Single
                Get
                    Return _cx
                End Get
                Set(value As Single)
                    _cx = value : owner.Invalidate()
                End Set
            End Property

            Public Property CenterPtY As Single
                Get
                    Return _cy
                End Get
                Set(value As Single)
                    _cy = value : owner.Invalidate()
                End Set
            End Property

            Public Property FocusPtX As Single
                Get
                    Return _fx
                End Get
                Set(value As Single)
                    _fx = value : owner.Invalidate()
                End Set
            End Property

            Public Property FocusPtY As Single
                Get
                    Return _fy
                End Get
                Set(value As Single)
                    _fy = value : owner.Invalidate()
                End Set
            End Property
        End Class

        Public Event ClickButtonArea(Sender As Object, e As MouseEventArgs)

        Private ReadOnly _corners As CornersProperty
        Private ReadOnly _focal As cFocalPoints
        Private _blend As New cBlendItems()
        Private _fillSolid As Color = Color.White
        Private _fillType As eFillType = eFillType.GradientLinear
        Private _fillLinear As LinearGradientMode = LinearGradientMode.Vertical
        Private _shape As eShape = eShape.Rectangle
        Private _borderColor As Color = Color.Black
        Private _borderShow As Boolean = True
        Private _textShadow As Color = Color.Gray
        Private _textShadowShow As Boolean
        Private _textMargin As New Padding(0)
        Private _textSmoothing As Drawing.Text.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        Private _sideImage As Image
        Private _sideImageAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Private _sideImageSize As New Size(48, 48)
        Private _imageSize As New Size(16, 16)
        Private _pressed As Boolean

        Public Sub New()
            _corners = New CornersProperty(Me)
            _focal = New cFocalPoints(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Corners As CornersProperty
            Get
                Return _corners
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property FocalPoints As cFocalPoints
            Get
                Return _focal
            End Get
        End Property

        Public Property ColorFillBlend As cBlendItems
            Get
                Return _blend
            End Get
            Set(value As cBlendItems)
                _blend = value : Invalidate()
            End Set
        End Property

        Public Property ColorFillSolid As Color
            Get
                Return _fillSolid
            End Get
            Set(value As Color)
                _fillSolid = value : Invalidate()
            End Set
        End Property

        Public Property FillType As eFillType
            Get
                Return _fillType
            End Get
            Set(value As eFillType)
                _fillType = value : Invalidate()
            End Set
        End Property

        Public Property FillTypeLinear As LinearGradientMode
            Get
                Return _fillLinear
            End Get
            Set(value As LinearGradientMode)
                _fillLinear = value : Invalidate()
            End Set
        End Property

        Public Property Shape As eShape
            Get
                Return _shape
            End Get
            Set(value As eShape)
                _shape = value : Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value : Invalidate()
            End Set
        End Property

        Public Property BorderShow As Boolean
            Get
                Return _borderShow
            End Get
            Set(value As Boolean)
                _borderShow = value : Invalidate()
            End Set
        End Property

        Public Property DesignerSelected As Boolean

        ''' <summary>Kept as a plain number: the button has no image list, so it leaves Image as it is.</summary>
        Public Shadows Property ImageIndex As Integer = -1

        Public Property ImageSize As Size
            Get
                Return _imageSize
            End Get
            Set(value As Size)
                _imageSize = value : Invalidate()
            End Set
        End Property

        Public Property TextShadow As Color
            Get
                Return _textShadow
            End Get
            Set(value As Color)
                _textShadow = value : Invalidate()
            End Set
        End Property

        Public Property TextShadowShow As Boolean
            Get
                Return _textShadowShow
            End Get
            Set(value As Boolean)
                _textShadowShow = value : Invalidate()
            End Set
        End Property

        Public Property TextMargin As Padding
            Get
                Return _textMargin
            End Get
            Set(value As Padding)
                _textMargin = value : Invalidate()
            End Set
        End Property

        Public Property TextSmoothingMode As Drawing.Text.TextRenderingHint
            Get
                Return _textSmoothing
            End Get
            Set(value As Drawing.Text.TextRenderingHint)
                _textSmoothing = value : Invalidate()
            End Set
        End Property

        Public Property SideImage As Image
            Get
                Return _sideImage
            End Get
            Set(value As Image)
                _sideImage = value : Invalidate()
            End Set
        End Property

        Public Property SideImageAlign As ContentAlignment
            Get
                Return _sideImageAlign
            End Get
            Set(value As ContentAlignment)
                _sideImageAlign = value : Invalidate()
            End Set
        End Property

        Public Property SideImageSize As Size
            Get
                Return _sideImageSize
            End Get
            Set(value As Size)
                _sideImageSize = value : Invalidate()
            End Set
        End Property

        Public Property SideImageBehindText As Boolean
        Public Property SideImageIsClickable As Boolean

        Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
            If mevent.Button = MouseButtons.Left Then _pressed = True : Invalidate()
            MyBase.OnMouseDown(mevent)
        End Sub

        Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
            Dim wasPressed As Boolean = _pressed
            _pressed = False
            Invalidate()
            ' The base raises Click (and MouseClick) and then MouseUp.
            MyBase.OnMouseUp(mevent)
            ' In this stub ClickButtonArea fires for a left click released anywhere in the client
            ' rectangle, and SideImageIsClickable is never read. CButtonLib instead raises it only
            ' for clicks inside the drawn shape, or on the side image when that image is set
            ' clickable.
            If wasPressed AndAlso mevent.Button = MouseButtons.Left AndAlso Not IsDisposed AndAlso Enabled AndAlso ClientRectangle.Contains(mevent.Location) Then
                RaiseEvent ClickButtonArea(Me, mevent)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _pressed Then _pressed = False : Invalidate()
        End Sub

        Private Function OutlinePath(r As Rectangle) As GraphicsPath
            Dim p As New GraphicsPath()
            Select Case _shape
                Case eShape.Ellipse, eShape.Round, eShape.Donut
                    p.AddEllipse(r)
                Case eShape.Triangle, eShape.Arrow_Up
                    p.AddPolygon(New Point() {New Point(r.Left + r.Width \ 2, r.Top), New Point(r.Right, r.Bottom), New Point(r.Left, r.Bottom)})
                Case eShape.Arrow_Down
                    p.AddPolygon(New Point() {New Point(r.Left, r.Top), New Point(r.Right, r.Top), New Point(r.Left + r.Width \ 2, r.Bottom)})
                Case eShape.TriangleLeft
                    p.AddPolygon(New Point() {New Point(r.Left, r.Top + r.Height \ 2), New Point(r.Right, r.Top), New Point(r.Right, r.Bottom)})
                Case eShape.TriangleRight
                    p.AddPolygon(New Point() {New Point(r.Left, r.Top), New Point(r.Right, r.Top + r.Height \ 2), New Point(r.Left, r.Bottom)})
                ' Every shape not matched above is drawn here as a rectangle rounded by the
                ' Corners radii, including star, pentagon, octagon, parallelogram and trapezoid,
                ' unlike CButtonLib, which draws the outline each shape names.
                Case Else
                    Dim ul = Radius(_corners.UpperLeft, r), ur = Radius(_corners.UpperRight, r)
                    Dim ll = Radius(_corners.LowerLeft, r), lr = Radius(_corners.LowerRight, r)
                    If ul + ur + ll + lr = 0 Then
                        p.AddRectangle(r)
                    Else
                        AddCorner(p, r.Left, r.Top, ul, 180)
                        AddCorner(p, r.Right - ur * 2, r.Top, ur, 270)
                        AddCorner(p, r.Right - lr * 2, r.Bottom - lr * 2, lr, 0)
                        AddCorner(p, r.Left, r.Bottom - ll * 2, ll, 90)
                        p.CloseFigure()
                    End If
            End Select
            Return p
        End Function

        Private Shared Function Radius(value As Short, r As Rectangle) As Integer
            Return Math.Max(0, Math.Min(CInt(value), Math.Min(r.Width, r.Height) \ 2))
        End Function

        Private Shared Sub AddCorner(p As GraphicsPath, x As Integer, y As Integer, rad As Integer, startAngle As Single)
            If rad <= 0 Then
                p.AddLine(x, y, x, y)
            Else
                p.AddArc(x, y, rad * 2, rad * 2, startAngle, 90)
            End If
        End Sub

        Private Function FillBrush(r As Rectangle, path As GraphicsPath) As Brush
            Dim colors = If(_blend IsNot Nothing, _blend.iColor, Nothing)
            Dim points = If(_blend IsNot Nothing, _blend.iPoint, Nothing)
            If _fillType = eFillType.Solid OrElse colors Is Nothing OrElse colors.Length < 2 OrElse points Is Nothing OrElse points.Length <> colors.Length OrElse r.Width < 1 OrElse r.Height < 1 Then
                Return New SolidBrush(If(colors IsNot Nothing AndAlso colors.Length = 1, colors(0), _fillSolid))
            End If
            Dim cb As New ColorBlend(colors.Length)
            cb.Colors = colors
            cb.Positions = points
            Select Case _fillType
                Case eFillType.GradientPath, eFillType.Radial, eFillType.RadialCenter, eFillType.RadialVerticalCenter
                    Dim pb As New PathGradientBrush(path)
                    pb.CenterPoint = New PointF(r.Left + r.Width * _focal.CenterPtX, r.Top + r.Height * _focal.CenterPtY)
                    pb.FocusScales = New PointF(_focal.FocusPtX, _focal.FocusPtY)
                    ' A path brush runs from the outline (position 0) to the centre (position 1).
                    pb.InterpolationColors = cb
                    Return pb
                Case Else
                    Dim lb As New LinearGradientBrush(r, colors(0), colors(colors.Length - 1), _fillLinear)
                    lb.InterpolationColors = cb
                    Return lb
            End Select
        End Function

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            Dim g = pevent.Graphics
            Dim parentColor = If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control)
            g.Clear(If(BackColor.A = 255, BackColor, parentColor))
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            If _pressed Then r.Offset(1, 1)
            If r.Width > 0 AndAlso r.Height > 0 Then
                Using path = OutlinePath(r)
                    Try
                        Using b = FillBrush(r, path)
                            g.FillPath(b, path)
                        End Using
                    Catch ex As ArgumentException
                        Using b As New SolidBrush(_fillSolid)
                            g.FillPath(b, path)
                        End Using
                    End Try
                    If _borderShow Then
                        Using pen As New Pen(_borderColor)
                            g.DrawPath(pen, path)
                        End Using
                    End If
                End Using
            End If

            Dim content As New Rectangle(r.Left + _textMargin.Left + 2, r.Top + _textMargin.Top + 2,
                                         r.Width - _textMargin.Horizontal - 4, r.Height - _textMargin.Vertical - 4)
            If _sideImage IsNot Nothing Then
                Dim sr = Align(content, _sideImageSize, _sideImageAlign)
                g.DrawImage(_sideImage, sr)
            End If
            If Image IsNot Nothing Then
                Dim isz = If(_imageSize.IsEmpty, Image.Size, _imageSize)
                g.DrawImage(Image, Align(content, isz, ImageAlign))
            End If
            If Not String.IsNullOrEmpty(Text) Then
                g.TextRenderingHint = _textSmoothing
                Dim flags = TextFlags(TextAlign) Or TextFormatFlags.WordBreak
                If Not UseMnemonic Then flags = flags Or TextFormatFlags.NoPrefix
                If _textShadowShow Then
                    Dim sh = content : sh.Offset(1, 1)
                    TextRenderer.DrawText(g, Text, Font, sh, _textShadow, flags)
                End If
                TextRenderer.DrawText(g, Text, Font, content, If(Enabled, ForeColor, SystemColors.GrayText), flags)
            End If
            If Focused AndAlso ShowFocusCues Then
                ControlPaint.DrawFocusRectangle(g, New Rectangle(3, 3, Width - 6, Height - 6))
            End If
        End Sub

        Private Shared Function Align(area As Rectangle, sz As Size, a As ContentAlignment) As Rectangle
            Dim x = area.Left, y = area.Top
            Select Case a
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    x = area.Left + (area.Width - sz.Width) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = area.Right - sz.Width
            End Select
            Select Case a
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    y = area.Top + (area.Height - sz.Height) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = area.Bottom - sz.Height
            End Select
            Return New Rectangle(x, y, sz.Width, sz.Height)
        End Function

        Private Shared Function TextFlags(a As ContentAlignment) As TextFormatFlags
            Dim f As TextFormatFlags
            Select Case a
                Case ContentAlignment.TopLeft : f = TextFormatFlags.Top Or TextFormatFlags.Left
                Case ContentAlignment.TopCenter : f = TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight : f = TextFormatFlags.Top Or TextFormatFlags.Right
                Case ContentAlignment.MiddleLeft : f = TextFormatFlags.VerticalCenter Or TextFormatFlags.Left
                Case ContentAlignment.MiddleRight : f = TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
                Case ContentAlignment.BottomLeft : f = TextFormatFlags.Bottom Or TextFormatFlags.Left
                Case ContentAlignment.BottomCenter : f = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.BottomRight : f = TextFormatFlags.Bottom Or TextFormatFlags.Right
                Case Else : f = TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
            End Select
            Return f
        End Function
    End Class

End Namespace
