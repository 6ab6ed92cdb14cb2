' Manages editing of one order line in a grid-based order control. It totals units from the grid,
' deletes a line and resets the editing controls, keeps a margin box in step with the cost and
' sale price, and offers to save changed prices back to the article. The expiry-date box switches
' between six typed digits (ddMMyy) while focused and dd/MM/yyyy once left, and Validating checks
' its length, day and month. Both price prompts compare each box's text with the value stored in
' its Tag, so Tag must hold the loaded price before the user edits.
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Event signatures offered to the host form. Of these, this file raises only UltimosPedido.
    ''' </summary>
    Public Delegate Sub ActualizaCadenaEventHandler(ByVal Cadena As String)
    Public Delegate Sub AyudaArticuloEventHandler()
    Public Delegate Sub AyudaBancoEventHandler()
    Public Delegate Sub AyudaEventHandler()
    Public Delegate Sub AyudaFpagoEventHandler()
    Public Delegate Sub CalculaPieEventHandler()
    Public Delegate Sub CobrosDocumentoEventHandler(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal NUmero As Integer)
    Public Delegate Sub CreaArticuloEventHandler()
    Public Delegate Sub ExtractoEventHandler(ByVal CodArticulo As String)
    Public Delegate Sub GuardarEventHandler(ByVal Mensaje As String)
    Public Delegate Sub NumeroSerieEventHandler()
    Public Delegate Sub UltimosPedidoEventHandler(ByVal CodArticulo As String)

    ''' <summary>
    ''' Zeroes the bundle, weight and integer-unit totals, then adds the units column of each grid
    ''' row into TotalUnidades. Any exception ends the loop silently and keeps whatever was added
    ''' before it.
    ''' </summary>
    Public Sub CalculaBultosKilos()
        TotalBultos = 0
        TotalKilos = 0.0
        intTotalUnidades = 0

        Try
            With PedidoRadGridView
                For a As Int16 = 0 To .RowCount - 1
                    ' Cell 8 holds the units. A cell that isn't numeric counts as zero, and the
                    ' loop goes on with the remaining rows.
                    If IsNumeric(.Rows(a).Cells.Item(8).Value) Then TotalUnidades = TotalUnidades + CDbl(.Rows(a).Cells.Item(8).Value)
                Next
            End With
        Catch oKe As Exception
        End Try
    End Sub

    Private Sub BorrarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarRadButton.Click
        BorraLinea()

    End Sub


    ''' <summary>
    ''' Removes the invoice line first, then resets the controls and the line state, and finally
    ''' returns focus to the article box so the next line can be typed at once.
    ''' </summary>
    Private Sub BorraLinea()
        BorraLineaFactura()
        IniciaControles()
        Inicia()
        GTexboxArticulo.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes the margin percentage from cost and sale price as 100 - cost*100/PVP, rounded to
    ''' two decimals. For cost 60 and PVP 80 that gives 100 - 75 = 25; for cost 2 and PVP 3 it gives
    ''' 100 - 66.666… = 33.33.
    ''' </summary>
    Private Sub PVPRadTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PVPRadTextBox.TextChanged
        Dim oCoste As Double = 0
        Dim oMargen As Double = 0
        Dim oPVP As Double = 0


        If IsNumeric(GTextBoxNumericoPrecio.Text) Then oCoste = CDbl(GTextBoxNumericoPrecio.Text)
        If IsNumeric(PVPRadTextBox.Text) Then oPVP = CDbl(PVPRadTextBox.Text)

        MCRadTextBox.Text = ""
        ' Both values must be positive. This prevents a division by zero and leaves the margin box
        ' empty when either price is missing or not numeric.
        If oCoste > 0.0 And oPVP > 0 Then MCRadTextBox.Text = Math.Round(100 - (oCoste * 100 / oPVP), 2, MidpointRounding.AwayFromZero)

    End Sub

    ''' <summary>
    ''' The new PVP counts as changed when it differs from the value stored in the box's Tag.
    ''' Non-numeric text or Tag counts as 0, and the current margin box value is passed along with
    ''' the new price.
    ''' </summary>
    Private Sub PVPRadTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PVPRadTextBox.Validating
        Dim PrecioUNuevo As Double = 0
        Dim PrecioUAnterior As Double = 0
        Dim oMargen As Double = 0

        If IsNumeric(PVPRadTextBox.Text) Then PrecioUNuevo = PVPRadTextBox.Text

        If IsNumeric(PVPRadTextBox.Tag) Then PrecioUAnterior = PVPRadTextBox.Tag

        oMargen = 0

        If IsNumeric(MCRadTextBox.Text) Then oMargen = MCRadTextBox.Text

        If PrecioUNuevo <> PrecioUAnterior Then
            If MessageBox.Show("¿ Desea cambiar el nuevo PVP ?", "Se le informa", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then ActualizaPVPRArticulo(CodigoArticulo, PrecioUNuevo, oMargen)
        End If

    End Sub

    Private Sub GTextBoxNumericoPrecio_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GTextBoxNumericoPrecio.Validating
        Dim PrecioUNuevo As Double = 0
        Dim PrecioUAnterior As Double = 0

        If IsNumeric(GTextBoxNumericoPrecio.Text) Then PrecioUNuevo = GTextBoxNumericoPrecio.Text

        If IsNumeric(GTextBoxNumericoPrecio.Tag) Then PrecioUAnterior = GTextBoxNumericoPrecio.Tag

        ' When BloqueoPVP is set, a changed cost price brings no prompt and the article is not
        ' updated.
        If PrecioUNuevo <> PrecioUAnterior And Not BloqueoPVP Then
            If MessageBox.Show("¿ Desea cambiar el nuevo Precio de coste ?", "Se le informa", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then ActualizaPCosteArticulo(CodigoArticulo, PrecioUNuevo)
        End If

    End Sub

    ''' <summary>
    ''' Runs when the date box loses focus. Its end result should be ten characters in dd/MM/yyyy
    ''' form, and any other length is reported as an error.
    ''' </summary>
    Private Sub FCaducidadRadTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FCaducidadRadTextBox.Validating
        Try


            If FCaducidadRadTextBox.Text.Trim.Length = 6 Then
                FCaducidadRadTextBox.Text = "010100"

                Dim IsDate As Boolean
                Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                Dim dt As DateTime
                IsDate = DateTime.TryParseExact(FCaducidadRadTextBox.Text, "ddMMyy", ci, System.Globalization.DateTimeStyles.None, dt)
                If IsDate Then
                    FCaducidadRadTextBox.Text = String.Format("{0:dd/MM/yyyy}", dt)
                Else
                    FCaducidadRadTextBox.Text = "010100"
                End If
            End If

            If FCaducidadRadTextBox.Text.Trim.Length <> 10 Then
                MessageBox.Show("Fecha incorrecta ... formato ddMMyy", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
                FCaducidadRadTextBox.Text = "010100"
                Dim IsDate As Boolean

                Dim dt As DateTime
                IsDate = DateTime.TryParse(FCaducidadRadTextBox.Text, dt)
                If IsDate Then
                    FCaducidadRadTextBox.Text = String.Format("{0:ddMMyy}", dt)
                Else
                    FCaducidadRadTextBox.Clear()
                End If
            End If
            ' The day is read from characters 1-2 and the month from characters 4-5, which are
            ' their positions in dd/MM/yyyy. A slice that is not numeric makes CInt throw, and the
            ' Catch then clears the box.
            If CInt(Microsoft.VisualBasic.Left(FCaducidadRadTextBox.Text.Trim, 2)) > 31 Then
                MessageBox.Show("Día de fecha incorrecta", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
                FCaducidadRadTextBox.Text = "010100"
            End If
            If CInt(Mid(FCaducidadRadTextBox.Text.Trim, 4, 2)) > 12 Then
                MessageBox.Show("Mes de fecha incorrecta", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
                FCaducidadRadTextBox.Text = "010100"
            End If

        Catch ex As Exception
            FCaducidadRadTextBox.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' On entry, a date that can be parsed is turned back into six digits (ddMMyy) for editing.
    ''' Unparseable text is cleared.
    ''' </summary>
    Private Sub FCaducidadRadTextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCaducidadRadTextBox.Enter
        Try
            Dim IsDate As Boolean

            Dim dt As DateTime
            IsDate = DateTime.TryParse(FCaducidadRadTextBox.Text, dt)
            If IsDate Then
                FCaducidadRadTextBox.Text = String.Format("{0:ddMMyy}", dt)
            Else
                FCaducidadRadTextBox.Clear()
            End If
        Catch ex As Exception
            FCaducidadRadTextBox.Text = "010100"
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, six digits in ddMMyy form, parsed with the current culture, are expanded to
    ''' dd/MM/yyyy with a four-digit year. Anything else is replaced with "010100".
    ''' </summary>
    Private Sub FCaducidadRadTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCaducidadRadTextBox.Leave
        Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Dim IsDate As Boolean
            Dim dt As DateTime
            IsDate = DateTime.TryParseExact(FCaducidadRadTextBox.Text, "ddMMyy", ci, System.Globalization.DateTimeStyles.None, dt)

            If IsDate Then
                FCaducidadRadTextBox.Text = String.Format("{0:dd/MM/yyyy}", dt)
            Else
                FCaducidadRadTextBox.Text = "010100"
            End If
        Catch ex As Exception
            FCaducidadRadTextBox.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Only digits, Backspace, space, comma and slash reach the box. Every other key is swallowed
    ''' by setting Handled.
    ''' </summary>
    Private Sub FCaducidadRadTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FCaducidadRadTextBox.KeyPress
        If e.KeyChar >= "0" And e.KeyChar <= "9" Then
            e.KeyChar = e.KeyChar
        ElseIf Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
            e.KeyChar = e.KeyChar
        ElseIf e.KeyChar = Chr(32) Then '  espacio
            e.KeyChar = Chr(32)
        ElseIf e.KeyChar = ","c Then
            e.KeyChar = ","c
        ElseIf e.KeyChar = "/" Then
            Dim strCadenaBuscar As String
            strCadenaBuscar = "/"
            Dim patrones = System.Text.RegularExpressions.Regex.Matches(FCaducidadRadTextBox.Text, strCadenaBuscar, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' A slash is refused once the text already holds more than two, which allows at most
            ' three slashes.
            If patrones.Count > 2 Then
                e.Handled = True

            End If

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub UltimasVentasRadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UltimasVentasRadMenuItem.Click
        ' Passes the value in column 5 of the row at index oFila to the host. That index must
        ' point at an existing row, or the lookup throws.
        RaiseEvent UltimosPedido(Me.PedidoRadGridView.Rows(oFila).Cells(5).Value)
    End Sub

    Private Sub NuevoRadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoRadMenuItem.Click
        IniciaControles()
        Estado = 1
    End Sub

    Private Sub EliminarRadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarRadMenuItem.Click
        BorraLinea()
    End Sub

End Class
