' Exposes the designer-visible settings of an invoice-line editing control and connects its grid
' of invoice lines to the line edit fields. Most properties just read and write a backing field.
' The two connection-string setters also save non-blank values to My.Settings, and the main one
' raises ActualizaCadena. Inicia loads the lines of the invoice identified by Ejercicio, Centro,
' Serie and Numero, so those four must be set before it runs; it then enables tabs from the row
' count and raises CalculaPie. A grid click loads one line into the edit fields and sets Estado to
' 3, while cell formatting draws zero amounts in white.
Imports System.ComponentModel
Imports Telerik.WinControls.UI

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Grid column fields declared WithEvents so handlers in the class can attach to them with
    ''' Handles; none of them is referenced in this file.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn186 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn187 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn188 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn189 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn190 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn191 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn192 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn193 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn194 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn195 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn196 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn197 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn198 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn46 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn199 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn200 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn201 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn202 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn203 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn204 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn205 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn206 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn207 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn208 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Events raised to the host. Of these, this file raises only ActualizaCadena, from the
    ''' CadenaConexion setter, and CalculaPie, from Inicia.
    ''' </summary>
    Public Event AyudaArticulo As AyudaArticuloEventHandler
    Public Event AyudaFpago As AyudaFpagoEventHandler
    Public Event AyudaBanco As AyudaBancoEventHandler
    Public Event Ayuda As AyudaEventHandler
    Public Event CalculaPie As CalculaPieEventHandler
    Public Event NumeroSerie As NumeroSerieEventHandler
    Public Event CobrosDocumento As CobrosDocumentoEventHandler
    Public Event ActualizaCadena As ActualizaCadenaEventHandler
    Public Event UltimasVentasFactura As UltimasVentasFacturaEventHandler
    Public Event Extracto As ExtractoEventHandler

    ''' <summary>
    ''' Values assigned in this file are 1, after Inicia or a failed line load, and 3, after a grid
    ''' click loads a line. The DefaultValue attributes on these properties only guide designer
    ''' serialization and reset; they do not initialise the backing fields.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")>
    Public Property Estado() As Short
        Get
            Return intEstado
        End Get
        Set(ByVal value As Short)
            intEstado = value
        End Set
    End Property

    <Description("Ejercicio"), Category("ZalreRa"), DefaultValue(0)>
    Public Property Ejercicio() As Short
        Get
            Return intEjercicio
        End Get
        Set(ByVal value As Short)
            intEjercicio = value
        End Set
    End Property

    <Category("ZalreRa"), Description("Centro"), DefaultValue(0)>
    Public Property Centro() As Integer
        Get
            Return intCentro
        End Get
        Set(ByVal value As Integer)
            intCentro = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(""), Description("Serie")>
    Public Property Serie() As String
        Get
            Return strSerie
        End Get
        Set(ByVal value As String)
            strSerie = value
        End Set
    End Property

    <DefaultValue(0), Category("ZalreRa"), Description("Numero")>
    Public Property Numero() As Integer
        Get
            Return intNumero
        End Get
        Set(ByVal value As Integer)
            intNumero = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the value of cell 8 of the row last clicked in the grid, or 0 when that cell is
    ''' DBNull.
    ''' </summary>
    <DefaultValue(0), Category("ZalreRa")>
    Public Property CantidadOld() As Double
        Get
            Return CDbl(dblCantidadOld)
        End Get
        Set(ByVal value As Double)
            dblCantidadOld = value
        End Set
    End Property

    ''' <summary>
    ''' A blank or whitespace-only value is still stored in Cadena, but it is not saved to
    ''' My.Settings and raises no event. Nothing also goes through Trim as an empty string, so it is
    ''' stored but not saved.
    ''' </summary>
    <DefaultValue(""), Category("ZalreRa"), Description("Cadena de conexion")>
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            Cadena = value
            If Trim(value).Length > 0 Then
                My.Settings.ConexionGestion = value
                RaiseEvent ActualizaCadena(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as CadenaConexion, storing every value but saving only non-blank ones,
    ''' except that no event is raised.
    ''' </summary>
    <DefaultValue(""), Description("Cadena de conexion"), Category("ZalreRa")>
    Public Property CadenaConexionContabilidad() As String
        Get
            Return CadenaContabilidad
        End Get
        Set(ByVal value As String)
            CadenaContabilidad = value
            If Trim(value).Length > 0 Then
                My.Settings.ConexionContabilidad = value
            End If
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Almacen")>
    Public Property Almacen() As Short
        Get
            Return intAlmacen
        End Get
        Set(ByVal value As Short)
            intAlmacen = value
        End Set
    End Property

    <Description("Fecha"), DefaultValue(""), Category("ZalreRa")>
    Public Property Fecha() As Date
        Get
            Return odFecha
        End Get
        Set(ByVal value As Date)
            odFecha = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("Cliente")>
    Public Property Cliente() As Integer
        Get
            Return intCliente
        End Get
        Set(ByVal value As Integer)
            intCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field and reads and writes the article text box directly. Setting it changes
    ''' what the user sees, and reading it returns whatever is typed there.
    ''' </summary>
    <Category("ZalreRa"), DefaultValue(0), Description("Codigo del articulo")>
    Public Property CodigoArticulo() As String
        Get
            Return GTexboxArticulo.Text
        End Get
        Set(ByVal value As String)
            GTexboxArticulo.Text = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(False)>
    Public Property ExistenciasArticulo() As Boolean
        Get
            Return bolExisteArticulo
        End Get
        Set(ByVal value As Boolean)
            bolExisteArticulo = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0), Description("")>
    Public Property Localizacion() As String
        Get
            Return strLocalizacion
        End Get
        Set(ByVal value As String)
            strLocalizacion = value
        End Set
    End Property

    <DefaultValue(0), Description("Modo existencias"), Category("ZalreRa")>
    Public Property TipoExistencia() As Short
        Get
            Return intTipoExistencia
        End Get
        Set(ByVal value As Short)
            intTipoExistencia = value
        End Set
    End Property

    ''' <summary>
    ''' Modelo, Color, Acabado, Placa and Serigrafia declare -1 as their designer default, while the
    ''' other numeric properties declare 0.
    ''' </summary>
    <DefaultValue(-1), Category("ZalreRa"), Description("Modelo")>
    Public Property Modelo() As Short
        Get
            Return intModelo
        End Get
        Set(ByVal value As Short)
            intModelo = value
        End Set
    End Property

    <Category("ZalreRa"), Description("Color"), DefaultValue(-1)>
    Public Property Color() As Short
        Get
            Return intColor
        End Get
        Set(ByVal value As Short)
            intColor = value
        End Set
    End Property

    <Category("ZalreRa"), Description("Acabado"), DefaultValue(-1)>
    Public Property Acabado() As Short
        Get
            Return intAcabado
        End Get
        Set(ByVal value As Short)
            intAcabado = value
        End Set
    End Property

    <DefaultValue(-1), Category("ZalreRa"), Description("Placa")>
    Public Property Placa() As Short
        Get
            Return intPlaca
        End Get
        Set(ByVal value As Short)
            intPlaca = value
        End Set
    End Property

    <Description("Serigrafia"), DefaultValue(-1), Category("ZalreRa")>
    Public Property Serigrafia() As Short
        Get
            Return intSerigrafia
        End Get
        Set(ByVal value As Short)
            intSerigrafia = value
        End Set
    End Property

    <DefaultValue(0), Category("ZalreRa"), Description("Tipo de I.V.A.")>
    Public Property TipoIva() As Short
        Get
            Return intTipoIva
        End Get
        Set(ByVal value As Short)
            intTipoIva = value
        End Set
    End Property

    <Description("I.V.A."), DefaultValue(0), Category("ZalreRa")>
    Public Property Iva() As Short
        Get
            Return intIva
        End Get
        Set(ByVal value As Short)
            intIva = value
        End Set
    End Property

    <DefaultValue(0), Category("ZalreRa"), Description("Tarifa del cliente")>
    Public Property TarifaCliente() As Short
        Get
            Return intTarifa
        End Get
        Set(ByVal value As Short)
            intTarifa = value
        End Set
    End Property

    <DefaultValue(0), Description("PVP"), Category("ZalreRa")>
    Public Property PVP() As Double
        Get
            Return dobPVP
        End Get
        Set(ByVal value As Double)
            dobPVP = value
        End Set
    End Property

    <Description("Precio de coste"), Category("ZalreRa"), DefaultValue(0)>
    Public Property PrecioCoste() As Double
        Get
            Return dobPCoste
        End Get
        Set(ByVal value As Double)
            dobPCoste = value
        End Set
    End Property

    <DefaultValue(0), Category("ZalreRa")>
    Public Property TotalBultos() As Short
        Get
            Return CShort(intTotalBultos)
        End Get
        Set(ByVal value As Short)
            intTotalBultos = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0)>
    Public Property TotalKilos() As Double
        Get
            Return intTotalKilos
        End Get
        Set(ByVal value As Double)
            intTotalKilos = value
        End Set
    End Property

    <Category("ZalreRa"), DefaultValue(0)>
    Public Property TotalUnidades() As Double
        Get
            Return intTotalUnidades
        End Get
        Set(ByVal value As Double)
            intTotalUnidades = value
        End Set
    End Property

    <DefaultValue(0), Category("ZalreRa")>
    Public Property ControlNumeroSerie() As Boolean
        Get
            Return bolControlNSerie
        End Get
        Set(ByVal value As Boolean)
            bolControlNSerie = value
        End Set
    End Property


    ''' <summary>
    ''' Copies the current Almacen value into oAlmacen once, at load time, so a later change to the
    ''' Almacen property does not reach oAlmacen through this handler.
    ''' </summary>
    Private Sub UserControl1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        oAlmacen = Almacen
        ' The VAT rates of the VAT combo box; without a database the list stays empty.
        Try
            IvaTableAdapter.Fill(Me.DSIva.Iva)
        Catch ex As Exception
        End Try
        GTexboxArticulo.Focus()
        ' The effects amount label and box start hidden; nothing in this file makes them visible
        ' again.
        ImporteEfectosLabel.Visible = False
        ImporteEfectosRadTextBox.Visible = False
    End Sub


    ''' <summary>
    ''' Loads the lines of the invoice selected by the Ejercicio, Centro, Serie and Numero
    ''' properties. For example, with 3 lines loaded, the effects and collections tabs are enabled,
    ''' the delete button is shown and the grid scrolls to the third line. With 0 lines, or when
    ''' Fill fails, both tabs are disabled and the button is hidden.
    ''' </summary>
    Public Sub Inicia()


        Try

            ' Fill returns the number of rows loaded. If it throws, oLineasFactura is set to 0,
            ' and the tab states below follow that value.
            oLineasFactura = Me.Factura2cTableAdapter.Fill(Me.DSFactura2c.factura2c, Ejercicio, Centro, Serie, Numero)


        Catch ex As Exception
            oLineasFactura = 0
        End Try


        ' Enabled even when zero lines were loaded or Fill failed.
        LineasRadPageViewPage.Enabled = True


        ' IIf evaluates both branches and returns an Object, which is converted to Boolean here;
        ' each of these three lines amounts to oLineasFactura <> 0.
        EfectosRadPageViewPage.Enabled = IIf(oLineasFactura = 0, False, True)
        CobrosRadPageViewPage.Enabled = IIf(oLineasFactura = 0, False, True)
        BorrarRadButton.Visible = IIf(oLineasFactura = 0, False, True)


        ' Estado goes back to 1 before CalculaPie is raised, so handlers of the event already see
        ' state 1 and the refilled dataset.
        Estado = 1

        RaiseEvent CalculaPie()


        ' Rows.Last has no row to return when the grid is empty, so the scroll only runs when at
        ' least one line was loaded.
        If oLineasFactura > 0 Then
            FacturacRadGridView.TableElement.ScrollToRow(FacturacRadGridView.Rows.Last)
        End If


    End Sub

    ''' <summary>
    ''' Clears the line edit fields. The numeric boxes get the text "0" rather than empty text, and
    ''' SelectedIndex -1 leaves the VAT combo with no selection. Estado, CantidadOld and
    ''' ControlNumeroSerie are left unchanged.
    ''' </summary>
    Public Sub IniciaControles()
        GTexboxArticulo.Text = ""
        GTexboxDescripcion.Text = ""
        GTexboxLote.Text = ""
        IVARadComboBox.SelectedIndex = -1

        GTextBoxNumericoCantidadServidad.Text = "0"
        GTextBoxNumericoPrecio.Text = "0"
        GTextBoxNumericoDto.Text = "0"
    End Sub

    ''' <summary>
    ''' A negative RowIndex does not point to a data row, so the click is ignored. For a data row,
    ''' cells 0 to 4 give the line number and the invoice key, which refill DSFactura2cRegistro with
    ''' that single line through the second table adapter. ExisteArticulo is called after
    ''' CodigoArticulo has put the cell 5 code into the article box.
    ''' </summary>
    Private Sub FacturacRadGridView_CellClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles FacturacRadGridView.CellClick
        If e.RowIndex < 0 Then Exit Sub


        ' Recorded before the Try, so oFila changes to the clicked row even when loading that line
        ' fails.
        oFila = e.RowIndex

        Try


            ' Cells are read by position, so moving grid columns would shift these indexes: cell 0
            ' is oNli and cells 1 to 4 feed oEjercicio, oCentro, oSerie and oNumero in that order.
            ' A DBNull in cell 0 makes CInt throw, which leads to the Catch.
            oNli = CInt(FacturacRadGridView.Rows(e.RowIndex).Cells(0).Value)
            oEjercicio = FacturacRadGridView.Rows(e.RowIndex).Cells(1).Value
            oCentro = FacturacRadGridView.Rows(e.RowIndex).Cells(2).Value
            oSerie = FacturacRadGridView.Rows(e.RowIndex).Cells(3).Value
            oNumero = FacturacRadGridView.Rows(e.RowIndex).Cells(4).Value

            ' CantidadOld is a Double, so a missing value in cell 8 is read as 0.
            If IsDBNull(FacturacRadGridView.Rows(e.RowIndex).Cells(8).Value) Then
                CantidadOld = 0
            Else
                CantidadOld = FacturacRadGridView.Rows(e.RowIndex).Cells(8).Value
            End If

            ' Assigning through the property writes the code straight into GTexboxArticulo before
            ' ExisteArticulo runs.
            CodigoArticulo = FacturacRadGridView.Rows(e.RowIndex).Cells(5).Value
            ' A missing value in cell 17 counts as False; any other value is converted to Boolean.
            If IsDBNull(FacturacRadGridView.Rows(e.RowIndex).Cells(17).Value) Then
                ControlNumeroSerie = False
            Else
                ControlNumeroSerie = FacturacRadGridView.Rows(e.RowIndex).Cells(17).Value
            End If

            ' Uses the same key as the grid row plus oNli, so the filled table holds only the
            ' clicked line.
            Me.Factura2cTableAdapter1.Fill(Me.DSFactura2cRegistro.factura2c, oEjercicio, oCentro, oSerie, oNumero, oNli)
            ExisteArticulo()
            ' Set only when the line was loaded.
            Estado = 3
        Catch ex As Exception
            ' Any failure while reading cells, filling or running ExisteArticulo ends up here.
            ' Values assigned before the failure, such as CantidadOld or CodigoArticulo, keep what
            ' was set.
            Estado = 1

        End Try


        ' Focus returns to the article box whether or not the line loaded.
        GTexboxArticulo.Focus()
    End Sub

    ''' <summary>
    ''' Cell elements are reused as the grid scrolls. The color is therefore reset first and each
    ''' branch sets black for non-zero values, or a recycled white could hide real amounts.
    ''' </summary>
    Private Sub FacturacRadGridView_CellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles FacturacRadGridView.CellFormatting
        ' A value CDbl cannot convert throws, and the cell keeps the default color.
        Try
            e.CellElement.ResetValue(Telerik.WinControls.UI.LightVisualElement.ForeColorProperty, Telerik.WinControls.ValueResetFlags.Local)

            ' Only columns 8, 9, 10 and 12 are recolored; every other column keeps the reset
            ' color. For example, a value of 0 in column 9 is drawn white, and 2.5 in the same
            ' column is drawn black.
            If e.CellElement.ColumnInfo.Index = 8 Then
                If CDbl(e.CellElement.RowInfo.Cells(8).Value) = 0 Then
                    e.CellElement.ForeColor = System.Drawing.Color.White
                Else
                    e.CellElement.ForeColor = System.Drawing.Color.Black
                End If
            End If

            ' Each block compares its own column index with the cell's value in that same column,
            ' so a cell's color depends only on its own value.
            If e.CellElement.ColumnInfo.Index = 9 Then
                If CDbl(e.CellElement.RowInfo.Cells(9).Value) = 0 Then
                    e.CellElement.ForeColor = System.Drawing.Color.White
                Else
                    e.CellElement.ForeColor = System.Drawing.Color.Black
                End If
            End If

            If e.CellElement.ColumnInfo.Index = 10 Then
                If CDbl(e.CellElement.RowInfo.Cells(10).Value) = 0 Then
                    e.CellElement.ForeColor = System.Drawing.Color.White
                Else
                    e.CellElement.ForeColor = System.Drawing.Color.Black
                End If
            End If

            ' Column 11 is skipped, so its zeros keep the default color.
            If e.CellElement.ColumnInfo.Index = 12 Then
                If CDbl(e.CellElement.RowInfo.Cells(12).Value) = 0 Then
                    e.CellElement.ForeColor = System.Drawing.Color.White
                Else
                    e.CellElement.ForeColor = System.Drawing.Color.Black
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

End Class
