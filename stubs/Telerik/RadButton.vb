' Stand-in for Telerik's WinForms controls (Telerik.WinControls.UI.RadButton), written from this
' code base's callers and built on System.Windows.Forms. Not the vendor's code.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    ''' <summary>A Button; DisplayStyle Text leaves its image undrawn (no caller gives text to an Image-style button).</summary>
    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize

        Private oEstilo As DisplayStyle = DisplayStyle.ImageAndText
        Private oImagen As Image

        <DefaultValue(GetType(DisplayStyle), "ImageAndText")>
        Public Property DisplayStyle As DisplayStyle
            Get
                Return oEstilo
            End Get
            Set(value As DisplayStyle)
                oEstilo = value
                MyBase.Image = If(value = DisplayStyle.Text, Nothing, oImagen)
                Invalidate()
                If Parent IsNot Nothing Then Parent.PerformLayout(Me, "DisplayStyle")
            End Set
        End Property

        ''' <summary>The image; it is drawn unless DisplayStyle is Text.</summary>
        Public Shadows Property Image As Image
            Get
                Return oImagen
            End Get
            Set(value As Image)
                oImagen = value
                MyBase.Image = If(oEstilo = DisplayStyle.Text, Nothing, value)
            End Set
        End Property

        Public Property ImageAlignment As ContentAlignment
            Get
                Return ImageAlign
            End Get
            Set(value As ContentAlignment)
                ImageAlign = value
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
