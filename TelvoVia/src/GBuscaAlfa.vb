Imports System.ComponentModel

Namespace Global.GBuscaAlfa

    ''' <summary>
    ''' Code lookup box: the code typed (Codigo), a button that asks the host for a lookup by raising
    ''' Pinta (as GDatosDireccion's help button raises PintaDireccionEnvio), and the description the
    ''' host writes into Label.
    ''' </summary>
    <DefaultEvent("Pinta"), DefaultBindingProperty("Codigo")> _
    Public Class GBuscaAlfa
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Numerico lets only digits be typed into the code.
        ''' </summary>
        Enum TipoFormato As Integer
            Alfanumerico = 0
            Numerico = 1
        End Enum

        ''' <summary>
        ''' Pinta carries no sender or arguments, so a handler shared by several boxes can't tell
        ''' which one raised it.
        ''' </summary>
        Public Event Pinta()
        ''' <summary>
        ''' The event also fires when Codigo is assigned in code, because the setter writes the text
        ''' box and that raises TextChanged when the text differs.
        ''' </summary>
        Public Event CodigoChanged As EventHandler

        Friend WithEvents TextBoxCodigo As New TextBox
        Friend WithEvents BotonBusca As New Button
        Friend WithEvents LabelDescripcion As New System.Windows.Forms.Label
        Private ToolTip As New System.Windows.Forms.ToolTip
        Private cMiToolT As String
        Private nFormato As TipoFormato = TipoFormato.Alfanumerico
        Private oGrid As Control

        Public Sub New()
            MyBase.New()
            ' The code box is fixed at the left with a width of 60, and Coloca places the button
            ' and description relative to its right edge.
            TextBoxCodigo.Location = New Point(0, 0)
            TextBoxCodigo.Width = 60
            BotonBusca.Text = "..."
            BotonBusca.FlatStyle = FlatStyle.Flat
            ' With no tab stop, Tab moves from the code box straight past the button.
            BotonBusca.TabStop = False
            LabelDescripcion.AutoSize = False
            LabelDescripcion.TextAlign = ContentAlignment.MiddleLeft
            Me.Controls.Add(TextBoxCodigo)
            Me.Controls.Add(BotonBusca)
            Me.Controls.Add(LabelDescripcion)
            Me.Size = New Size(273, 27)
            Coloca()
        End Sub

#Region "Propiedades"
        <Category("ZalreRa"), Bindable(True), DefaultValue(""), Description("Código")> _
        Public Property Codigo() As String
            Get
                ' Codigo reads and writes the text box directly, so there is no separate copy to
                ' drift out of step.
                Return TextBoxCodigo.Text
            End Get
            Set(ByVal Value As String)
                TextBoxCodigo.Text = Value
            End Set
        End Property

        <Category("ZalreRa"), Description("Fuente del código y de la descripción")> _
        Public Property Fuente() As Font
            Get
                Return TextBoxCodigo.Font
            End Get
            Set(ByVal Value As Font)
                ' The text box's height follows the font, and Coloca sizes the button and label
                ' from that height, so the layout is redone here.
                TextBoxCodigo.Font = Value
                LabelDescripcion.Font = Value
                Coloca()
            End Set
        End Property

        <Category("ZalreRa"), DefaultValue(GetType(Control), Nothing), Description("Rejilla de la búsqueda")> _
        Public Property Grid() As Control
            Get
                Return oGrid
            End Get
            Set(ByVal Value As Control)
                oGrid = Value
            End Set
        End Property

        <Category("ZalreRa"), DefaultValue(""), Description("Descripción del código")> _
        Public Property Label() As String
            Get
                Return LabelDescripcion.Text
            End Get
            Set(ByVal Value As String)
                LabelDescripcion.Text = Value
            End Set
        End Property

        <Category("ZalreRa"), Description("Longitud máxima del código")> _
        Public Property Longitud() As Short
            Get
                ' The text box's default MaxLength of 32767 fits in a Short.
                Return CShort(TextBoxCodigo.MaxLength)
            End Get
            Set(ByVal Value As Short)
                ' A negative length is rejected by the TextBox with an
                ' ArgumentOutOfRangeException.
                TextBoxCodigo.MaxLength = Value
            End Set
        End Property

        <Category("ZalreRa"), DefaultValue(TipoFormato.Alfanumerico), Description("Formato del código")> _
        Public Property Numerico() As TipoFormato
            Get
                Return nFormato
            End Get
            Set(ByVal Value As TipoFormato)
                ' Changing the format doesn't check text already in the box. It filters only keys
                ' typed after the change.
                nFormato = Value
            End Set
        End Property

        <Category("ZalreRa"), DefaultValue(False), Description("Sólo lectura")> _
        Public Property SoloLectura() As Boolean
            Get
                Return TextBoxCodigo.ReadOnly
            End Get
            Set(ByVal Value As Boolean)
                ' Read-only also disables the button, so a click can't raise Pinta while the code
                ' can't be edited.
                TextBoxCodigo.ReadOnly = Value
                BotonBusca.Enabled = Not Value
            End Set
        End Property

        <Category("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> _
        Public Property ToolTipTex() As String
            Get
                Return cMiToolT
            End Get
            Set(ByVal Value As String)
                ' The text is only stored here. Muestra_ToolTip applies it on the next mouse
                ' entry.
                cMiToolT = Value
            End Set
        End Property
#End Region

#Region "Métodos"
        ' Código a la izquierda, botón detrás y la descripción en el resto.
        Private Sub Coloca()
            ' Every part uses the text box's height, so the button is a square as tall as the code
            ' box.
            Dim Alto As Integer = TextBoxCodigo.Height
            ' For example, with the code box ending at x 60 and a height of 20, the button covers
            ' x 62 to 82. The label then starts at 86 and is 273 - 86 = 187 wide.
            BotonBusca.SetBounds(TextBoxCodigo.Right + 2, 0, Alto, Alto)
            ' Math.Max keeps the label width at zero instead of negative when the control is
            ' narrower than the box and button.
            LabelDescripcion.SetBounds(BotonBusca.Right + 4, 0, Math.Max(0, Me.Width - BotonBusca.Right - 4), Alto)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Only the description label takes up changes in width, because the code box and
            ' button keep their sizes.
            Coloca()
        End Sub

        Private Sub BotonBusca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BotonBusca.Click
            RaiseEvent Pinta()
        End Sub

        Private Sub TextBoxCodigo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxCodigo.TextChanged
            RaiseEvent CodigoChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub TextBoxCodigo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBoxCodigo.KeyPress
            ' Control characters pass the filter so Backspace and other editing keys still work in
            ' numeric mode.
            If Numerico = TipoFormato.Numerico AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End Sub

        Private Sub Muestra_ToolTip(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxCodigo.MouseEnter, LabelDescripcion.MouseEnter
            ' The tooltip is set again on each entry, so a ToolTipTex changed at run time shows on
            ' the next hover. Only the code box and the label are wired here.
            ToolTip.SetToolTip(CType(sender, Control), ToolTipTex)
        End Sub
#End Region

    End Class

End Namespace
