Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' Whether the box offers its context menu.
''' </summary>
Public Enum TazaMenu As Integer
    MostrarMenu = 0
    NoMostrarMenu = 1
End Enum

''' <summary>
''' Zalrera's GTextBox (ToolTipTex, Tipo, focus colours, Enter as Tab) for amounts: it takes digits
''' and one decimal separator, at most Decimales digits after it (no separator when Decimales is 0).
''' A '.' or ',' typed becomes the decimal separator of the current culture.
''' </summary>
Public Class GTextBoxNumerico
    Inherits Zalrera.IU.GTextBox

    Private intDecimales As Integer = 2
    Private bolExistePuntoComa As Boolean = False
    Private bolSololectura As Boolean = False
    Private nTecla As TazaMenu = TazaMenu.MostrarMenu

#Region "Propiedades"
    <Category("ZalreRa"), DefaultValue(2), Description("Número de decimales que admite")> _
    Public Property Decimales() As Integer
        Get
            Return intDecimales
        End Get
        Set(ByVal Value As Integer)
            intDecimales = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the text holds the decimal separator; kept up to date as the text changes.
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(False), Description("Indica si el texto tiene separador decimal")> _
    Public Property ExistePuntoComa() As Boolean
        Get
            Return bolExistePuntoComa
        End Get
        Set(ByVal Value As Boolean)
            bolExistePuntoComa = Value
        End Set
    End Property

    ''' <summary>
    ''' True refuses every key typed; the text can still be set from code.
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(False), Description("No admite teclas")> _
    Public Property Sololectura() As Boolean
        Get
            Return bolSololectura
        End Get
        Set(ByVal Value As Boolean)
            bolSololectura = Value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(TazaMenu.MostrarMenu), Description("Muestra o no el menú contextual")> _
    Public Property Tecla() As TazaMenu
        Get
            Return nTecla
        End Get
        Set(ByVal Value As TazaMenu)
            nTecla = Value
            If Value = TazaMenu.NoMostrarMenu Then
                Me.ContextMenu = New ContextMenu
            Else
                Me.ContextMenu = Nothing
            End If
        End Set
    End Property
#End Region

#Region "Teclado"
    Private ReadOnly Property Separador() As String
        Get
            Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

    Private Sub GTextBoxNumerico_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        If Sololectura Then
            e.Handled = True
            Exit Sub
        End If
        ' Backspace y demás teclas de control pasan.
        If Char.IsControl(e.KeyChar) Then Exit Sub

        ' Lo que queda fuera de la selección es lo que seguirá en la caja.
        Dim Resto As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength)
        Dim PosSeparador As Integer = Resto.IndexOf(Separador)

        If e.KeyChar = "."c OrElse e.KeyChar = ","c Then
            If Decimales <= 0 OrElse PosSeparador >= 0 Then
                e.Handled = True
            Else
                e.KeyChar = Separador.Chars(0)
            End If
        ElseIf Char.IsDigit(e.KeyChar) Then
            ' Tras el separador caben Decimales cifras.
            If PosSeparador >= 0 AndAlso Me.SelectionStart > PosSeparador AndAlso Resto.Length - PosSeparador - Separador.Length >= Decimales Then
                e.Handled = True
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub GTextBoxNumerico_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.TextChanged
        ExistePuntoComa = Me.Text.IndexOf(Separador) >= 0
    End Sub
#End Region

End Class
