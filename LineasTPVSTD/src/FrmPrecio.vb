Public Class FrmPrecio
    ''' <summary>
    ''' Last numeric value read from the text box, converted implicitly from the string. When the
    ''' text turns non-numeric, TextChanged leaves it at its previous value.
    ''' </summary>
    Public oEntregado As Double = 0
    ''' <summary>
    ''' Buffer for the on-screen keypad. TextChanged keeps it equal to the text box, so pressing
    ''' a keypad digit after typing on the keyboard appends the digit to the typed text.
    ''' </summary>
    Dim oClaveEntrada As String = ""
    ''' <summary>
    ''' Shows the item description passed in by the caller above the price entry.
    ''' </summary>
    Public Sub New(ByVal descripcion As String)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        ArticuloLabel.Text = descripcion

    End Sub
    Private Sub FrmPrecio_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape cancels the dialog from anywhere on the form, without writing a price.
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            e.Handled = True
        End If
    End Sub
    Private Sub FrmPrecio_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        ' Focus goes to the text box so that typing on the keyboard lands there straight away.
        EntregadoRadTextBox.Focus()

    End Sub
    Private Sub BorrarEntregadoRadButton_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles BorrarEntregadoRadButton.Click
        ' Setting the text to empty fires TextChanged. Empty text is not numeric, so oEntregado
        ' keeps its old value and Accept may be re-enabled. Disabling Accept on the next lines,
        ' after the text is cleared, overrides that.
        oClaveEntrada = ""
        EntregadoRadTextBox.Text = ""
        AceptarRadButton.Enabled = False
        EntregadoRadTextBox.Focus()
    End Sub
    Private Sub GTextBoxNumerico_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles EntregadoRadTextBox.KeyPress
        ' Si se está pulsando el punto, lo transformamos a coma
        If e.KeyChar = "."c Then
            ' The period is swallowed and a comma is sent in its place. That comma comes back
            ' through this handler, so the one-comma check below also covers a typed period.
            e.Handled = True
            SendKeys.Send(",")
        End If
        ' Si se está presionando la coma, y ya existe al menos una, desechamos la pulsación
        If (e.KeyChar = ","c) AndAlso CType(sender, Telerik.WinControls.UI.RadTextBox).Text.IndexOf(",") > -1 Then
            e.Handled = True
        End If
        ' Permitir la entrada sólo de correctos caracteres 
        If InStr(1, "0123456789.," & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub EntregadoRadTextBox_TextChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles EntregadoRadTextBox.TextChanged
        ' Only numeric text updates oEntregado. For example, backspacing "5" down to "" leaves it
        ' at 5, so Accept stays enabled.
        If IsNumeric(EntregadoRadTextBox.Text) Then
            oEntregado = EntregadoRadTextBox.Text
        End If
        ' Keeps the keypad buffer equal to whatever is in the box, whichever way the text changed.
        oClaveEntrada = EntregadoRadTextBox.Text
        AceptarRadButton.Enabled = IIf(oEntregado <> 0, True, False)
    End Sub
    Private Sub EntregadoRadTextBox_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles EntregadoRadTextBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If IsNumeric(EntregadoRadTextBox.Text) Then
                    oEntregado = EntregadoRadTextBox.Text
                Else
                    oEntregado = 0
                End If
                ' Non-numeric text sets oEntregado to zero, so Enter does not accept a stale
                ' price.
                If oEntregado <> 0 Then 'No aceptamos cantidades cero
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    ' The price goes back to the caller through FrmTarjetasCliente.oPrecioCero,
                    ' together with the OK result.
                    FrmTarjetasCliente.oPrecioCero = oEntregado
                    Me.Close()
                End If
        End Select
    End Sub
    Private Sub AceptarRadButton_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles AceptarRadButton.Click
        ' Re-reads the text instead of trusting oEntregado. In the "5" to "" case above, Accept is
        ' enabled but a click does nothing, because the text is not numeric.
        If IsNumeric(EntregadoRadTextBox.Text) Then
            oEntregado = EntregadoRadTextBox.Text
            If oEntregado <> 0 Then 'No aceptamos cantidades cero
                Me.DialogResult = Windows.Forms.DialogResult.OK
                FrmTarjetasCliente.oPrecioCero = oEntregado
                Me.Close()
            Else
                ' Reached when the text parses to zero, for example "0" or "0,0".
                MessageBox.Show("Debe de indicar un precio", "Se le informa")
            End If
        End If
    End Sub
    Private Sub CancelarRadButton_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles CancelarRadButton.Click
        ' This sets the button's DialogResult, not the form's. Oceano closing the modal form with
        ' Close leaves the caller with Cancel. The shared price is reset to 0 so the caller sees
        ' no price.
        CancelarRadButton.DialogResult = Windows.Forms.DialogResult.Cancel
        FrmTarjetasCliente.oPrecioCero = 0
        Me.Close()
    End Sub
    Private Sub RadButton0_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton0.Click
        ' Each keypad digit appends to the buffer and writes the whole buffer back. TextChanged
        ' then parses it. For example, pressing 1 then 2 gives "12" and oEntregado 12.
        oClaveEntrada = oClaveEntrada & "0"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton1_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton1.Click
        oClaveEntrada = oClaveEntrada & "1"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton2_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton2.Click
        oClaveEntrada = oClaveEntrada & "2"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton3_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton3.Click
        oClaveEntrada = oClaveEntrada & "3"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton4.Click
        oClaveEntrada = oClaveEntrada & "4"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton5_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton5.Click
        oClaveEntrada = oClaveEntrada & "5"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton6_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton6.Click
        oClaveEntrada = oClaveEntrada & "6"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton7_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton7.Click
        oClaveEntrada = oClaveEntrada & "7"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton8_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton8.Click
        oClaveEntrada = oClaveEntrada & "8"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButton9_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButton9.Click
        oClaveEntrada = oClaveEntrada & "9"
        EntregadoRadTextBox.Text = oClaveEntrada
    End Sub
    Private Sub RadButtonComa_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadButtonComa.Click
        ' The check reads the box text rather than the buffer. The two match because TextChanged
        ' keeps them equal, so a comma typed on the keyboard also blocks this button.
        Dim oText As String = EntregadoRadTextBox.Text
        If oText.IndexOf(",") = -1 Then
            oClaveEntrada = oClaveEntrada & ","
            EntregadoRadTextBox.Text = oClaveEntrada
        End If
    End Sub
End Class
