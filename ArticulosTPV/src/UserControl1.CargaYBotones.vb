Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

#Region "Carga de datos"

    ''' <summary>
    ''' The adapters take the new connection string; the sections, the articles and the terminal's
    ''' settings are loaded from it.
    ''' </summary>
    Private Sub UserControl1_ActualizaCadena(ByVal Valor As String) Handles Me.ActualizaCadena
        Try
            ArticuloTableAdapter.Connection.ConnectionString = Trim(Valor)
            ArticuloTableAdapter1.Connection.ConnectionString = Trim(Valor)
            SeccionTableAdapter.Connection.ConnectionString = Trim(Valor)
            ConfigtpvTableAdapter.Connection.ConnectionString = Trim(Valor)

            SeccionTableAdapter.Fill(DSSeccion.seccion)
            TotalSecciones = SeccionBindingSource.Count
            PrimeraFilaGrid = 0
            MuestraSecciones()
            ArticuloTableAdapter.Fill(DSArticulos.articulo, "%" & BuscarTextBox.Text & "%")
            CargaConfiguracion()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The article search and the settings panel lie over the touch tab, each shown as the host
    ''' asks through TabArticulos and TabAjustes; the data is loaded for the terminal the host set.
    ''' </summary>
    Private Sub UserControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ArticulosPanel.BringToFront()
        AjustesPanel.BringToFront()
        AjustesPanel.Visible = oTabAjuste
        UserControl1_ActualizaCadena(If(Trim(Cadena).Length > 0, Cadena, My.Settings.ConexionGestion))
    End Sub

#End Region

#Region "Tactil: secciones y articulos"

    ' The five touch buttons, in the order of their row.
    Private Function Botones() As Button()
        Return New Button() {Button1, Button2, Button3, Button4, Button5}
    End Function

    ' Puts rows Primera on of Filas on the touch buttons (the description as text, the row in Tag);
    ' a button with no row left is hidden. Returns the last row shown.
    Private Function Muestra(ByVal Filas As BindingSource, ByVal Primera As Integer) As Short
        Dim Fila As Integer = Primera
        For Each Boton As Button In Botones()
            Boton.Visible = Fila < Filas.Count
            If Boton.Visible Then
                Boton.Text = CStr(CType(Filas(Fila), DataRowView)("descripcion"))
                Boton.Tag = Fila
            End If
            Fila += 1
        Next
        Return CShort(Math.Min(Fila, Filas.Count) - 1)
    End Function

    Private Sub MuestraSecciones()
        intTabTactil = 0
        UltimaFilaGrid = Muestra(SeccionBindingSource, PrimeraFilaGrid)
    End Sub

    Private Sub MuestraArticulos()
        intTabTactil = 1
        UltimaFilaGridArticulos = Muestra(ArticuloBindingSource1, PrimeraFilaGridArticulos)
    End Sub

    ''' <summary>
    ''' A section opens its articles on the buttons; an article is handed to the till.
    ''' </summary>
    Private Sub Boton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click
        Dim Fila As DataRowView
        If intTabTactil = 0 Then
            Fila = CType(SeccionBindingSource(CInt(CType(sender, Button).Tag)), DataRowView)
            Seccion = CShort(Fila("idcodigo"))
            Try
                ArticuloTableAdapter1.Fill(DSArticulo.articulo, Seccion)
            Catch ex As Exception

            End Try
            TotalArticulos = ArticuloBindingSource1.Count
            PrimeraFilaGridArticulos = 0
            MuestraArticulos()
        Else
            Fila = CType(ArticuloBindingSource1(CInt(CType(sender, Button).Tag)), DataRowView)
            EligeArticulo(Fila)
        End If
    End Sub

    Private Sub SiguienteSeccionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SiguienteSeccionButton.Click
        If intTabTactil = 0 AndAlso UltimaFilaGrid < TotalSecciones - 1 Then PrimeraFilaGrid = UltimaFilaGrid + 1S
        MuestraSecciones()
    End Sub

    Private Sub AnteriorSeccionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnteriorSeccionButton.Click
        If intTabTactil = 0 Then PrimeraFilaGrid = CShort(Math.Max(0, PrimeraFilaGrid - Botones().Length))
        MuestraSecciones()
    End Sub

    Private Sub SiguienteArticulosButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SiguienteArticulosButton.Click
        If intTabTactil <> 1 Then Exit Sub
        If UltimaFilaGridArticulos < TotalArticulos - 1 Then PrimeraFilaGridArticulos = UltimaFilaGridArticulos + 1S
        MuestraArticulos()
    End Sub

    Private Sub AnteriorArticulosButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnteriorArticulosButton.Click
        If intTabTactil <> 1 Then Exit Sub
        PrimeraFilaGridArticulos = CShort(Math.Max(0, PrimeraFilaGridArticulos - Botones().Length))
        MuestraArticulos()
    End Sub

#End Region

#Region "Busqueda de articulos"

    Private Sub BuscarTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuscarTextBox.TextChanged
        Try
            ArticuloTableAdapter.Fill(DSArticulos.articulo, "%" & BuscarTextBox.Text & "%")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ArticulosDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ArticulosDataGridView.CellClick
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
        EligeArticulo(CType(ArticuloBindingSource(oFila), DataRowView))
    End Sub

    ' The article chosen becomes the control's article and is handed to the till.
    Private Sub EligeArticulo(ByVal Fila As DataRowView)
        strArticulo = CStr(Fila("idcodigo"))
        strArticuloBarras = Fila("codbarras").ToString()
        RaiseEvent CodArticulo(strArticulo)
    End Sub

#End Region

#Region "Ajustes"

    ' The switches of the settings panel, in the order of DSConfiguraTPV.Botones.
    Private Function BotonesCheck() As BotonCheck.BotonCheck()
        Return New BotonCheck.BotonCheck() {BotonCheckModificarPrecio, BotonCheckDescuentoLinea, BotonCheckDevolucion, BotonCheckAbrirCajon, BotonCheckFactura, BotonCheckParking, BotonCheckEntrega, BotonCheckDtoGeneral, BotonCheckSinIVA, BotonCheckAlbaran, BotonCheckBonificacion, BotonCheckInvitacion, BotonCheckHistorico, BotonCheckProductos, BotonCheckConsumoInterno, BotonCheckCredito}
    End Function

    ''' <summary>
    ''' Shows the settings of the terminal; a terminal with none leaves the panel as it is. The
    ''' switches it turns tell the till, but nothing is written back while it loads.
    ''' </summary>
    Private Sub CargaConfiguracion()
        blnInicio = True
        Try
            ConfigtpvTableAdapter.Fill(DSConfiguraTPV.configtpv, intTerminal)
            If DSConfiguraTPV.configtpv.Rows.Count = 0 Then Exit Sub
            Dim Fila As DataRow = DSConfiguraTPV.configtpv.Rows(0)
            Dim Switches As BotonCheck.BotonCheck() = BotonesCheck()
            For i As Integer = 0 To Switches.Length - 1
                Switches(i).Estado = CBool(Fila(DSConfiguraTPV.Botones(i)))
            Next
            GComboImpresoras.Text = CStr(Fila("impresora")).Trim
            VisorCheckBox.Checked = CBool(Fila("visor"))
            VisorPuertoComboBox.Text = CStr(Fila("visorpuerto")).Trim
            VisorConfiguracionComboBox.Text = CStr(Fila("visorconfiguracion")).Trim
            BalanzaCheckBox.Checked = CBool(Fila("balanza"))
            BalanzaPuertoComboBox.Text = CStr(Fila("balanzapuerto")).Trim
            BalanzaConfiguracionComboBox.Text = CStr(Fila("balanzaconfiguracion")).Trim
        Finally
            blnInicio = False
        End Try
    End Sub

    ''' <summary>
    ''' A switch tells the till to show or hide its button, and is saved for the terminal.
    ''' </summary>
    Private Sub BotonCheck_EstadoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BotonCheckModificarPrecio.EstadoChanged, BotonCheckDescuentoLinea.EstadoChanged, BotonCheckDevolucion.EstadoChanged, BotonCheckAbrirCajon.EstadoChanged, BotonCheckFactura.EstadoChanged, BotonCheckParking.EstadoChanged, BotonCheckEntrega.EstadoChanged, BotonCheckDtoGeneral.EstadoChanged, BotonCheckSinIVA.EstadoChanged, BotonCheckAlbaran.EstadoChanged, BotonCheckBonificacion.EstadoChanged, BotonCheckInvitacion.EstadoChanged, BotonCheckHistorico.EstadoChanged, BotonCheckProductos.EstadoChanged, BotonCheckConsumoInterno.EstadoChanged, BotonCheckCredito.EstadoChanged
        Dim Boton As BotonCheck.BotonCheck = CType(sender, BotonCheck.BotonCheck)
        Dim Estado As Boolean = Boton.Estado
        Select Case Boton.Name
            Case "BotonCheckModificarPrecio" : RaiseEvent BotonCheckModificarPrecioVisible(Estado)
            Case "BotonCheckDescuentoLinea" : RaiseEvent BotonCheckDescuentoLineaVisible(Estado)
            Case "BotonCheckDevolucion" : RaiseEvent BotonCheckDevolucionVisible(Estado)
            Case "BotonCheckAbrirCajon" : RaiseEvent BotonCheckAbrirCajonVisible(Estado)
            Case "BotonCheckFactura" : RaiseEvent BotonCheckFacturaVisible(Estado)
            Case "BotonCheckParking" : RaiseEvent BotonCheckParkingVisible(Estado)
            Case "BotonCheckEntrega" : RaiseEvent BotonCheckEntregaVisible(Estado)
            Case "BotonCheckDtoGeneral" : RaiseEvent BotonCheckDtoGeneralVisible(Estado)
            Case "BotonCheckSinIVA" : RaiseEvent BotonCheckSinIVAVisible(Estado)
            Case "BotonCheckAlbaran" : RaiseEvent BotonCheckAlbaranVisible(Estado)
            Case "BotonCheckBonificacion" : RaiseEvent BotonCheckBonificacionVisible(Estado)
            Case "BotonCheckInvitacion" : RaiseEvent BotonCheckInvitacionVisible(Estado)
            Case "BotonCheckHistorico" : RaiseEvent BotonCheckHistoricoVisible(Estado)
            Case "BotonCheckProductos" : RaiseEvent BotonCheckProductosVisible(Estado)
            Case "BotonCheckConsumoInterno" : RaiseEvent BotonCheckConsumoInternoVisible(Estado)
            Case "BotonCheckCredito" : RaiseEvent BotonCheckCreditoVisible(Estado)
        End Select
        If Not blnInicio Then GuardaConfiguracion(DSConfiguraTPV.Botones(Array.IndexOf(BotonesCheck(), Boton)), Estado)
    End Sub

    Private Sub GuardarImpresoraPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarImpresoraPictureBox.Click
        GuardaConfiguracion("impresora", GComboImpresoras.Text)
    End Sub

    Private Sub GuardarVisorPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarVisorPictureBox.Click
        GuardaConfiguracion("visor", VisorCheckBox.Checked, "visorpuerto", VisorPuertoComboBox.Text, "visorconfiguracion", VisorConfiguracionComboBox.Text)
    End Sub

    ''' <summary>
    ''' Saves the scale for the terminal. The sale ticket (LineasTPVSTD) opens the scale with the port and
    ''' speed it reads from balanza.dll ("COM1,9600,8,1"), and asks for it to be set up when the
    ''' file is not there.
    ''' </summary>
    Private Sub GuardarBalanzaPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarBalanzaPictureBox.Click
        GuardaConfiguracion("balanza", BalanzaCheckBox.Checked, "balanzapuerto", BalanzaPuertoComboBox.Text, "balanzaconfiguracion", BalanzaConfiguracionComboBox.Text)
        If BalanzaCheckBox.Checked Then
            System.IO.File.WriteAllText("balanza.dll", BalanzaPuertoComboBox.Text & "," & BalanzaConfiguracionComboBox.Text)
        Else
            System.IO.File.Delete("balanza.dll")
        End If
    End Sub

    ' Writes Valores (column, value, column, value ...) into the terminal's row of configtpv, which
    ' is added when the terminal has none.
    Private Sub GuardaConfiguracion(ByVal ParamArray Valores() As Object)
        Dim Tabla As DSConfiguraTPV.configtpvDataTable = DSConfiguraTPV.configtpv
        If Tabla.Rows.Find(intTerminal) Is Nothing Then ConfigtpvTableAdapter.Fill(Tabla, intTerminal)
        Dim Fila As DataRow = Tabla.Rows.Find(intTerminal)
        If Fila Is Nothing Then
            Fila = Tabla.NewRow()
            Fila("terminal") = intTerminal
            Tabla.Rows.Add(Fila)
        End If
        For i As Integer = 0 To Valores.Length - 2 Step 2
            Fila(CStr(Valores(i))) = Valores(i + 1)
        Next
        ConfigtpvTableAdapter.Update(Tabla)
    End Sub

#End Region

End Class
