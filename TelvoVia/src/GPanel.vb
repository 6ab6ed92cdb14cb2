Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' Which corners of a GPanel are rounded.
''' </summary>
<Flags()> _
Public Enum Corner As Integer
    TopLeft = 1
    TopRight = 2
    BottomLeft = 4
    BottomRight = 8
    ''' <summary>
    ''' All is the sum 1+2+4+8, so every bit test in Contorno succeeds. Combine single corners with
    ''' Or; for example, TopLeft Or TopRight = 3 rounds only the top edge.
    ''' </summary>
    All = 15
End Enum

''' <summary>
''' Where a GPanel draws its Image.
''' </summary>
Public Enum ImagePosition As Integer
    Left = 0
    Right = 1
    ''' <summary>
    ''' Any value other than Left or Right, not only BottomRight, gets the bottom-right placement in
    ''' OnPaintBackground's Case Else.
    ''' </summary>
    BottomRight = 2
End Enum

''' <summary>
''' Panel with rounded corners, a gradient fill, a border and a faded image behind its controls.
''' </summary>
Public Class GPanel
    Inherits System.Windows.Forms.Panel

    ' Colores del degradado: de claro (arriba o izquierda) a oscuro.
    Private Shared ReadOnly ColorInicio As Color = SystemColors.ControlLightLight
    Private Shared ReadOnly ColorFin As Color = SystemColors.ControlDark

    Private bolBorder As Boolean = True
    Private cBorderColor As Color = SystemColors.ActiveBorder
    ''' <summary>
    ''' Radius in pixels. Contorno doubles it to get the arc's diameter and then caps that by the
    ''' panel's shorter side.
    ''' </summary>
    Private intCornerRadius As Integer = 20
    Private nCorners As Corner = Corner.All
    Private bolGradient As Boolean = True
    Private nGradientMode As LinearGradientMode = LinearGradientMode.Vertical
    Private sGradientOffset As Single = 1.0!
    ''' <summary>
    ''' Both width and height must be positive for it to be used. A size with either one zero or
    ''' negative is ignored, and the gradient spans the whole panel.
    ''' </summary>
    Private oGradientSize As Size = Size.Empty
    Private nGradientWrapMode As WrapMode = WrapMode.Tile
    Private bolGrayscale As Boolean = False
    Private oImage As Image
    ''' <summary>
    ''' OnPaintBackground clamps this to 0–255 before dividing by 255, so the default 75 draws the
    ''' image at about 29% opacity.
    ''' </summary>
    Private intImageAlpha As Integer = 75
    Private oImagePadding As New Padding(5)
    Private nImagePosition As ImagePosition = ImagePosition.BottomRight
    Private oImageSize As New Size(48, 48)
    Private bolRounded As Boolean = True

    Public Sub New()
        MyBase.New()
        ' UserPaint with AllPaintingInWmPaint sends all drawing through the paint message, so
        ' OnPaintBackground draws the whole look, and double buffering avoids flicker.
        ' ResizeRedraw repaints everything on resize, because the gradient and corners depend on
        ' size. SupportsTransparentBackColor lets BackColor be Transparent, so the parent shows in
        ' the cut-off corners.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

#Region "Propiedades"
    <Category("ZalreRa"), DefaultValue(True)> _
    Public Property Border() As Boolean
        Get
            Return bolBorder
        End Get
        Set(ByVal Value As Boolean)
            bolBorder = Value
            ' Each drawing property's setter calls Invalidate, so the change appears on the next
            ' paint.
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa")> _
    Public Property BorderColor() As Color
        Get
            Return cBorderColor
        End Get
        Set(ByVal Value As Color)
            cBorderColor = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Space between the edge and the controls inside (the panel's Padding).
    ''' </summary>
    <Category("ZalreRa")> _
    Public Property ContentPadding() As Padding
        Get
            ' Unlike the other setters, this one does not invalidate. Padding moves the child
            ' controls but nothing this class draws.
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Padding)
            MyBase.Padding = Value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(20)> _
    Public Property CornerRadius() As Integer
        Get
            Return intCornerRadius
        End Get
        Set(ByVal Value As Integer)
            intCornerRadius = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(Corner.All)> _
    Public Property Corners() As Corner
        Get
            Return nCorners
        End Get
        Set(ByVal Value As Corner)
            nCorners = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(True)> _
    Public Property Gradient() As Boolean
        Get
            Return bolGradient
        End Get
        Set(ByVal Value As Boolean)
            bolGradient = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(LinearGradientMode.Vertical)> _
    Public Property GradientMode() As LinearGradientMode
        Get
            Return nGradientMode
        End Get
        Set(ByVal Value As LinearGradientMode)
            nGradientMode = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Where, from 0 to 1 along the gradient, the end colour is reached.
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(1.0!)> _
    Public Property GradientOffset() As Single
        Get
            Return sGradientOffset
        End Get
        Set(ByVal Value As Single)
            sGradientOffset = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Size of one gradient tile; empty means the whole panel.
    ''' </summary>
    <Category("ZalreRa")> _
    Public Property GradientSize() As Size
        Get
            Return oGradientSize
        End Get
        Set(ByVal Value As Size)
            oGradientSize = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(WrapMode.Tile)> _
    Public Property GradientWrapMode() As WrapMode
        Get
            Return nGradientWrapMode
        End Get
        Set(ByVal Value As WrapMode)
            nGradientWrapMode = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(False)> _
    Public Property Grayscale() As Boolean
        Get
            Return bolGrayscale
        End Get
        Set(ByVal Value As Boolean)
            bolGrayscale = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(GetType(Image), Nothing)> _
    Public Property Image() As Image
        Get
            Return oImage
        End Get
        Set(ByVal Value As Image)
            oImage = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Opacity of the image, 0 (invisible) to 255 (solid).
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(75)> _
    Public Property ImageAlpha() As Integer
        Get
            Return intImageAlpha
        End Get
        Set(ByVal Value As Integer)
            intImageAlpha = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa")> _
    Public Property ImagePadding() As Padding
        Get
            Return oImagePadding
        End Get
        Set(ByVal Value As Padding)
            oImagePadding = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(ImagePosition.BottomRight)> _
    Public Property ImagePosition() As ImagePosition
        Get
            Return nImagePosition
        End Get
        Set(ByVal Value As ImagePosition)
            nImagePosition = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa")> _
    Public Property ImageSize() As Size
        Get
            Return oImageSize
        End Get
        Set(ByVal Value As Size)
            oImageSize = Value
            Invalidate()
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(True)> _
    Public Property Rounded() As Boolean
        Get
            Return bolRounded
        End Get
        Set(ByVal Value As Boolean)
            bolRounded = Value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Pintado"
    ''' <summary>
    ''' The outline of the panel, with the chosen corners rounded when Rounded is set.
    ''' </summary>
    Private Function Contorno(ByVal Rect As Rectangle) As GraphicsPath
        Dim Camino As New GraphicsPath
        ' d is the arc diameter. For example, CornerRadius 20 on a 100×30 panel gives Rect 99×29
        ' and d = Min(40, 29) = 29, so the two arcs on a short side just meet instead of
        ' overlapping.
        Dim d As Integer = Math.Min(CornerRadius * 2, Math.Min(Rect.Width, Rect.Height))
        ' With Rounded off, or a zero or negative radius, the outline is the plain rectangle.
        If Not Rounded OrElse d <= 0 Then
            Camino.AddRectangle(Rect)
            Return Camino
        End If
        If (Corners And Corner.TopLeft) <> 0 Then
            ' Each AddArc draws a quarter circle in the d×d box at its corner. The four corners
            ' are visited clockwise, and GraphicsPath joins each segment to the previous one with
            ' a straight line, which forms the edges.
            Camino.AddArc(Rect.Left, Rect.Top, d, d, 180, 90)
        Else
            ' A zero-length line puts the exact corner point into the path, so an unrounded corner
            ' comes out square while the edges still connect in order.
            Camino.AddLine(Rect.Left, Rect.Top, Rect.Left, Rect.Top)
        End If
        If (Corners And Corner.TopRight) <> 0 Then
            Camino.AddArc(Rect.Right - d, Rect.Top, d, d, 270, 90)
        Else
            Camino.AddLine(Rect.Right, Rect.Top, Rect.Right, Rect.Top)
        End If
        If (Corners And Corner.BottomRight) <> 0 Then
            Camino.AddArc(Rect.Right - d, Rect.Bottom - d, d, d, 0, 90)
        Else
            Camino.AddLine(Rect.Right, Rect.Bottom, Rect.Right, Rect.Bottom)
        End If
        If (Corners And Corner.BottomLeft) <> 0 Then
            Camino.AddArc(Rect.Left, Rect.Bottom - d, d, d, 90, 90)
        Else
            Camino.AddLine(Rect.Left, Rect.Bottom, Rect.Left, Rect.Bottom)
        End If
        ' CloseFigure adds the left edge, from the bottom-left segment back to the start.
        Camino.CloseFigure()
        Return Camino
    End Function

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' BackColor (normalmente Transparent) queda en las esquinas.
        MyBase.OnPaintBackground(e)
        ' This guard keeps Rect at least 1×1, so neither the path nor the gradient brush's
        ' rectangle is ever empty.
        If Width <= 1 OrElse Height <= 1 Then Exit Sub

        ' The rectangle is one pixel smaller each way so that the border pen's right and bottom
        ' edges fall inside the control instead of being cut off.
        Dim Rect As New Rectangle(0, 0, Width - 1, Height - 1)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        ' One outline serves both the gradient fill and the border, so their corners always match,
        ' and Using disposes the path when painting ends.
        Using Camino As GraphicsPath = Contorno(Rect)
            If Gradient Then
                Dim Zona As Rectangle = Rect
                ' For example, GradientSize 50×20 with WrapMode Tile repeats a 50×20 gradient
                ' across the panel. The tile starts at the origin, so the repeats line up with the
                ' top-left corner.
                If GradientSize.Width > 0 AndAlso GradientSize.Height > 0 Then Zona = New Rectangle(Point.Empty, GradientSize)
                Using Brocha As New LinearGradientBrush(Zona, ColorInicio, ColorFin, GradientMode)
                    Brocha.WrapMode = GradientWrapMode
                    ' Triangular blend with focus f: the start colour at 0, the end colour at f,
                    ' and back to the start colour at 1. f = 1 gives a plain light-to-dark ramp,
                    ' and f = 0.5 is light at both edges and darkest in the middle. Values outside
                    ' 0–1 are clamped.
                    Brocha.SetBlendTriangularShape(Math.Max(0.0!, Math.Min(1.0!, GradientOffset)))
                    e.Graphics.FillPath(Brocha, Camino)
                End Using
            End If

            If Image IsNot Nothing Then
                ' Area is the panel minus ImagePadding. For example, a 200×100 panel gives Rect
                ' 199×99, and padding 5 gives Area (5, 5, 189, 89).
                Dim Area As Rectangle = Rect
                Area.X += ImagePadding.Left
                Area.Y += ImagePadding.Top
                Area.Width -= ImagePadding.Horizontal
                Area.Height -= ImagePadding.Vertical
                Dim Sitio As Point
                ' With that Area and a 48×48 image, Left gives (5, 25), since (89 − 48) \ 2 = 20.
                ' Right gives (146, 25), and the default branch gives (146, 46), the bottom-right
                ' corner of Area.
                Select Case ImagePosition
                    Case ImagePosition.Left
                        Sitio = New Point(Area.Left, Area.Top + (Area.Height - ImageSize.Height) \ 2)
                    Case ImagePosition.Right
                        Sitio = New Point(Area.Right - ImageSize.Width, Area.Top + (Area.Height - ImageSize.Height) \ 2)
                    Case Else
                        Sitio = New Point(Area.Right - ImageSize.Width, Area.Bottom - ImageSize.Height)
                End Select
                ' Matriz de color: gris opcional y la opacidad de ImageAlpha.
                Dim Matriz As ColorMatrix
                If Grayscale Then
                    ' Each of the first three rows sends one source channel into R, G and B with
                    ' the weights 0.299, 0.587 and 0.114. Every output channel therefore gets the
                    ' same luminance and the image turns grey, while alpha passes through
                    ' unchanged.
                    Matriz = New ColorMatrix(New Single()() { _
                        New Single() {0.299!, 0.299!, 0.299!, 0, 0}, _
                        New Single() {0.587!, 0.587!, 0.587!, 0, 0}, _
                        New Single() {0.114!, 0.114!, 0.114!, 0, 0}, _
                        New Single() {0, 0, 0, 1, 0}, _
                        New Single() {0, 0, 0, 0, 1}})
                Else
                    ' The parameterless ColorMatrix is the identity, so colours stay as they are.
                    Matriz = New ColorMatrix()
                End If
                ' Matrix33 scales the alpha channel. It is set after the branch, so the opacity
                ' applies in both colour and grey mode.
                Matriz.Matrix33 = Math.Max(0, Math.Min(255, ImageAlpha)) / 255.0!
                Using Atributos As New ImageAttributes
                    Atributos.SetColorMatrix(Matriz)
                    ' The whole source image, in pixels, is scaled into an ImageSize box at Sitio,
                    ' so the image's own size does not affect the layout.
                    e.Graphics.DrawImage(Image, New Rectangle(Sitio, ImageSize), 0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, Atributos)
                End Using
            End If

            ' The border is drawn last, on top of the gradient and the image.
            If Border Then
                Using Lapiz As New Pen(BorderColor)
                    e.Graphics.DrawPath(Lapiz, Camino)
                End Using
            End If
        End Using
    End Sub
#End Region

End Class
