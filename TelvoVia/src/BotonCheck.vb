Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.BotonCheck

    ''' <summary>
    ''' On/off switch: a click flips Estado and raises EstadoChanged. It shows "SI" on green when
    ''' on and "NO" on grey when off.
    ''' </summary>
    <DefaultEvent("EstadoChanged"), DefaultProperty("Estado")> _
    Public Class BotonCheck
        Inherits System.Windows.Forms.Control

        ''' <summary>
        ''' Backing value for Estado; the switch starts off, so a new control paints "NO" on grey.
        ''' </summary>
        Private bolEstado As Boolean = False

        Public Event EstadoChanged As EventHandler

        Public Sub New()
            MyBase.New()
            ' ResizeRedraw repaints the whole control after a resize so the pill shape is rebuilt
            ' for the new size. The double-buffer and AllPaintingInWmPaint styles stop it
            ' flickering. SupportsTransparentBackColor must come first, because the next line's
            ' transparent BackColor is rejected without it.
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            Me.BackColor = Color.Transparent
            Me.Size = New Size(70, 28)
            Me.Cursor = Cursors.Hand
        End Sub

        <Category("ZalreRa"), DefaultValue(False), Bindable(True), Description("Encendido o apagado")> _
        Public Property Estado() As Boolean
            Get
                Return bolEstado
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning the current value does nothing, so EstadoChanged is raised only on a
                ' real change, never twice for the same value.
                If bolEstado = Value Then Exit Property
                bolEstado = Value
                Invalidate()
                RaiseEvent EstadoChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            ' Going through the property gets the repaint and the event, and Click handlers run by
            ' the base call already see the new value.
            Estado = Not Estado
            MyBase.OnClick(e)
        End Sub

        ' La barra espaciadora también cambia el estado.
        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            ' Toggling on key-up gives one change per press, because held-key repeats arrive as
            ' KeyDown.
            If e.KeyCode = Keys.Space Then Estado = Not Estado
            MyBase.OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Below this size the ball's side (d - 4) would be zero or negative.
            If Width <= 2 OrElse Height <= 2 Then Exit Sub
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            ' One pixel less on each side keeps the outline inside the client area.
            Dim Rect As New Rectangle(0, 0, Width - 1, Height - 1)
            ' The cap diameter equals the height, so both ends are half circles. For the default
            ' 70x28 size, Rect is 69x27 and d is 27.
            Dim d As Integer = Rect.Height
            Using Camino As New GraphicsPath
                ' The left half circle runs from 90 to 270 degrees. The right one, at x = 69 - 27
                ' = 42, runs on from 270. CloseFigure joins them into a pill.
                Camino.AddArc(Rect.Left, Rect.Top, d, d, 90, 180)
                Camino.AddArc(Rect.Right - d, Rect.Top, d, d, 270, 180)
                Camino.CloseFigure()
                Using Fondo As New SolidBrush(If(Estado, Color.ForestGreen, Color.Gray))
                    e.Graphics.FillPath(Fondo, Camino)
                End Using
                Using Lapiz As New Pen(SystemColors.ControlDark)
                    e.Graphics.DrawPath(Lapiz, Camino)
                End Using
            End Using
            ' La bola, a la derecha encendido y a la izquierda apagado.
            Dim Bola As New Rectangle(If(Estado, Rect.Right - d + 2, Rect.Left + 2), Rect.Top + 2, d - 4, d - 4)
            e.Graphics.FillEllipse(Brushes.White, Bola)
            ' The text takes the side the ball leaves free. With the default size, "on" gives x 0
            ' to 42 and "off" gives x 27 to 69.
            Dim Zona As New Rectangle(If(Estado, Rect.Left, Rect.Left + d), Rect.Top, Rect.Width - d, Rect.Height)
            TextRenderer.DrawText(e.Graphics, If(Estado, "SI", "NO"), Me.Font, Zona, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

    End Class

End Namespace
