Imports System.ComponentModel

''' <summary>
''' Label that lets what lies under it show through: it paints its parent's background and the
''' sibling controls it covers instead of its own BackColor, so it can lie over other controls and
''' take their clicks while they stay visible.
''' </summary>
Public Class GlabelTransparente
    Inherits Glabel

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If Parent Is Nothing Then
            MyBase.OnPaintBackground(e)
            Exit Sub
        End If
        ' El fondo del padre, desplazado a la posición de la etiqueta.
        Dim Estado As Drawing2D.GraphicsState = e.Graphics.Save()
        e.Graphics.TranslateTransform(-Left, -Top)
        Using Pe As New PaintEventArgs(e.Graphics, Bounds)
            InvokePaintBackground(Parent, Pe)
            InvokePaint(Parent, Pe)
        End Using
        e.Graphics.Restore(Estado)
        ' Los controles hermanos que quedan debajo, del más profundo al más cercano.
        Dim Indice As Integer = Parent.Controls.GetChildIndex(Me)
        For i As Integer = Parent.Controls.Count - 1 To Indice + 1 Step -1
            Dim Hermano As Control = Parent.Controls(i)
            If Hermano.Visible AndAlso Hermano.Width > 0 AndAlso Hermano.Height > 0 AndAlso Hermano.Bounds.IntersectsWith(Bounds) Then
                Using Imagen As New Bitmap(Hermano.Width, Hermano.Height)
                    Hermano.DrawToBitmap(Imagen, New Rectangle(0, 0, Hermano.Width, Hermano.Height))
                    e.Graphics.DrawImage(Imagen, Hermano.Left - Left, Hermano.Top - Top)
                End Using
            End If
        Next
    End Sub

    ' Cuando cambia un control que tapa, se vuelve a pintar.
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        MyBase.OnParentChanged(e)
        If Parent IsNot Nothing Then
            AddHandler Parent.ControlAdded, AddressOf Hermano_Agregado
            For Each Hermano As Control In Parent.Controls
                Vigila(Hermano)
            Next
        End If
    End Sub

    Private Sub Hermano_Agregado(ByVal sender As Object, ByVal e As ControlEventArgs)
        Vigila(e.Control)
    End Sub

    Private Sub Vigila(ByVal Hermano As Control)
        If Hermano Is Me Then Exit Sub
        AddHandler Hermano.TextChanged, AddressOf Hermano_Cambia
        AddHandler Hermano.VisibleChanged, AddressOf Hermano_Cambia
    End Sub

    Private Sub Hermano_Cambia(ByVal sender As Object, ByVal e As EventArgs)
        Invalidate()
    End Sub

End Class
