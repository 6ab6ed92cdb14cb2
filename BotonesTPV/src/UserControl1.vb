' Provides a panel of keypad and function buttons plus data tabs, which the host form drives
' through public properties and listens to through events. Digit and comma presses append
' characters to oClaveEntrada, which is mirrored in CantidadLabel and read back as a number
' through Cantidad. Function buttons only raise events. While return mode is active, most of them
' do nothing; return mode is entered with DevolucionRadButton, left with a second press or
' ResetDevolucion, and shown by Timer1 blinking the button. Selecting a tab reloads that tab's
' table adapter with the connection string from CadenaConexion, and clicks on the tickets grid
' raise ticket events carrying the first four cells of a row.
Imports System.ComponentModel

Public Class UserControl1
    Public Event Devolucion()
    Public Event AbrirCajon()
    Public Event Factura()
    Public Event Descuento()
    Public Event SinIva()
    Public Event Albaran()
    Public Event ModificarPrecio()
    Public Event ConsumoInterno()
    Public Event Parking()
    ''' <summary>
    ''' Raised after nearly every keypad press and after every function press that is not blocked by
    ''' return mode. Handlers can treat it as a generic "something was pressed" notification.
    ''' </summary>
    Public Event Accion()
    Public Event Entrega()
    Public Event Bonificacion()
    Public Event Articulos()
    Public Event Invitacion()
    ''' <summary>
    ''' Raised only from the CadenaConexion setter, and only for a value that is not blank.
    ''' </summary>
    Public Event ActualizaCadena(ByVal Cadena As String)
    ''' <summary>
    ''' The four arguments come from cells 0 to 3 of the clicked grid row, in that order. VerTicket
    ''' and VisualizaTicket carry the same four values.
    ''' </summary>
    Public Event RecuperaTicket(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer)
    Public Event Historico()
    Public Event VerTicket(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer)
    Public Event VisualizaTicket(ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer)
    Public Event DevolucionReset()
    Public Event ResetFinDevolucion()
    Public Event ResetFinConsumoInterno()
    Public Event Credito()
    ''' <summary>
    ''' This is the text typed on the keypad. The digit and comma handlers append to it, and
    ''' Cantidad, BorrarRadButton and BorraCantidad replace it. CantidadLabel shows the same text,
    ''' so any change to one of them must be made to the other as well.
    ''' </summary>
    Private oClaveEntrada As String = ""
    ''' <summary>
    ''' Defaults to the calendar year at the moment the control is constructed.
    ''' ShouldSerializeEjercicio compares against the same expression.
    ''' </summary>
    Private intEjercicio As Short = Year(Date.Now)
    Private intCentro As Integer = 0
    Private strSerie As String = ""
    Private intNumero As Integer = 0
    ''' <summary>
    ''' Holds the untrimmed connection string. Each tab load trims it before assigning it to a table
    ''' adapter.
    ''' </summary>
    Private Cadena As String = ""
    ''' <summary>
    ''' Until the host sets FechaDia, this holds the default Date value, and the Tickets and Top
    ''' tabs would load with that value.
    ''' </summary>
    Private dFecha As Date
    Private bolBotonDevolucion As Boolean = False
    Private bolConsumoInterno As Boolean = False
    Private intTPV As Integer = 0
    Private intNumeroParking As Integer = 0
    ''' <summary>
    ''' Row index of the last grid row clicked with a valid index. CellClick writes it, and the two
    ''' context-menu items read it. It starts at 0, so the menu targets the first row if no row has
    ''' been clicked yet.
    ''' </summary>
    Private oFila As Integer = 0

    <Description("Ejercicio"), Category("ZalreRa")> _
    Public Property Ejercicio() As Short
        Get
            Return intEjercicio
        End Get
        Set(ByVal value As Short)
            intEjercicio = value
        End Set
    End Property
    ''' <summary>
    ''' The Windows Forms designer calls this to decide whether to persist Ejercicio. A value equal
    ''' to the year in which the designer runs is not written out, so at run time the control falls
    ''' back to whatever the current year is then.
    ''' </summary>
    Private Function ShouldSerializeEjercicio() As Boolean
        Return intEjercicio <> Year(Date.Now)
    End Function
    <Description("Centro"), DefaultValue(0), Category("ZalreRa")> _
    Public Property Centro() As Integer
        Get
            Return intCentro
        End Get
        Set(ByVal value As Integer)
            intCentro = value
        End Set
    End Property
    <Description("Serie"), DefaultValue(""), Category("ZalreRa")> _
    Public Property Serie() As String
        Get
            Return strSerie
        End Get
        Set(ByVal value As String)
            strSerie = value
        End Set
    End Property
    <Description("Numero"), DefaultValue(0), Category("ZalreRa")> _
    Public Property Numero() As Integer
        Get
            Return intNumero
        End Get
        Set(ByVal value As Integer)
            intNumero = value
        End Set
    End Property
    <Description("Cadena de conexion"), DefaultValue(""), Category("ZalreRa")> _
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            ' The value is always stored. Only a value that is still non-empty after trimming is
            ' copied to My.Settings.ConexionGestion and announced through ActualizaCadena. For
            ' example, "   " is kept in Cadena but leaves the setting unchanged and raises
            ' nothing.
            Cadena = value
            If Trim(value).Length > 0 Then
                My.Settings.ConexionGestion = value
                RaiseEvent ActualizaCadena(value)
            End If
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property Cantidad() As Integer
        Get
            Dim CantidadValor = 0
            ' The label text is parsed rather than a separate counter being kept. "12" gives 12
            ' and "" gives 0. Text that IsNumeric rejects, such as "1,,2" after two comma presses,
            ' also gives 0. A comma is interpreted under the current culture, and CInt rounds any
            ' fraction to a whole number. A digit string too long for Integer makes CInt throw.
            If IsNumeric(CantidadLabel.Text) Then CantidadValor = CInt(CantidadLabel.Text)
            Return CantidadValor
        End Get
        Set(ByVal value As Integer)
            ' Zero clears both the label and the buffer. Any other value puts its digits into
            ' both, so later keypad presses append to it. For example, setting Cantidad to 3 and
            ' then pressing 5 leaves "35" and Cantidad returns 35.
            CantidadLabel.Text = IIf(value = 0, "", value.ToString)
            oClaveEntrada = IIf(value = 0, "", value.ToString)
        End Set
    End Property

    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property FechaDia() As Date
        Get
            Return dFecha
        End Get
        Set(ByVal value As Date)
            dFecha = value
        End Set
    End Property
    <Description("TPV."), DefaultValue(1), Category("ZalreRa")> _
    Public Property TPV() As Integer
        Get
            Return intTPV
        End Get
        Set(ByVal value As Integer)
            intTPV = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is return mode. DevolucionRadButton sets it and ResetDevolucion clears it. While
    ''' it is True, the Factura, Parking, Entrega, Descuento, SinIva, Albaran, Bonificacion,
    ''' Invitacion, Historico, ConsumoInterno and Credito handlers return without raising anything.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonDevolucion() As Boolean
        Get
            Return bolBotonDevolucion
        End Get
        Set(ByVal value As Boolean)
            bolBotonDevolucion = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonDevolucionVisible() As Boolean
        Get
            Return DevolucionRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            DevolucionRadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonAbrirCajon() As Boolean
        Get
            Return AbrirCajonRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            AbrirCajonRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonAbrirCajonVisible() As Boolean
        Get
            Return AbrirCajonRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            AbrirCajonRadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonFactura() As Boolean
        Get
            Return FacturaRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            FacturaRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonFacturaVisible() As Boolean
        Get
            Return FacturaRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            FacturaRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Despite its name, this enables or disables ParkingRadButton.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonRadButton11() As Boolean
        Get
            Return ParkingRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            ParkingRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property ParkingRadButtonVisible() As Boolean
        Get
            Return ParkingRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            ParkingRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Enables or disables EntregaRadButton. BotonEntrega, just below, controls the same button's
    ''' visibility instead.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonRadButton16() As Boolean
        Get
            Return EntregaRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            EntregaRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonEntrega() As Boolean
        Get
            Return EntregaRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            EntregaRadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonDescuento() As Boolean
        Get
            Return DescuentoRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            DescuentoRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonDescuentoVisible() As Boolean
        Get
            Return DescuentoRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            DescuentoRadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonSinIVA() As Boolean
        Get
            Return SinIVARadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            SinIVARadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonSinIVAVisible() As Boolean
        Get
            Return SinIVARadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            SinIVARadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonAlbaran() As Boolean
        Get
            Return AlbaranRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonAlbaranVisible() As Boolean
        Get
            Return AlbaranRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Enables or disables BonificacionRadButton.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonButton22() As Boolean
        Get
            Return BonificacionRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            BonificacionRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BonificacionRadButtonVisible() As Boolean
        Get
            Return BonificacionRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            BonificacionRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Enables or disables InvitacionRadButton.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonButton13() As Boolean
        Get
            Return InvitacionRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            InvitacionRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property InvitacionRadButtonVisible() As Boolean
        Get
            Return InvitacionRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            InvitacionRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' This property controls visibility, not Enabled, unlike most of the plain Boton properties.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonModificarPrecio() As Boolean
        Get
            Return ModificarPrecioRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            ModificarPrecioRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Enables or disables HistoricoRadButton.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonButton23() As Boolean
        Get
            Return HistoricoRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            HistoricoRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property HistoricoRadButtonVisible() As Boolean
        Get
            Return HistoricoRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            HistoricoRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' This is a stored flag only. Setting it does not change ConsumoInternoRadButton, and unlike
    ''' BotonDevolucion no click handler here checks it.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonConsumoInterno() As Boolean
        Get
            Return bolConsumoInterno
        End Get
        Set(ByVal value As Boolean)
            bolConsumoInterno = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonConsumoInternoVisible() As Boolean
        Get
            Return ConsumoInternoRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            ConsumoInternoRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' BotonButton19 and BotonCredito both read and write CreditoRadButton.Enabled, so either one
    ''' changes the other.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonButton19() As Boolean
        Get
            Return CreditoRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            CreditoRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonCredito() As Boolean
        Get
            Return CreditoRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            CreditoRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonCreditoVisible() As Boolean
        Get
            Return CreditoRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            CreditoRadButton.Visible = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonProducto() As Boolean
        Get
            Return ProductoRadButton.Enabled
        End Get
        Set(ByVal value As Boolean)
            ProductoRadButton.Enabled = value
        End Set
    End Property
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property BotonProductoVisible() As Boolean
        Get
            Return ProductoRadButton.Visible
        End Get
        Set(ByVal value As Boolean)
            ProductoRadButton.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Stores a flag without showing or hiding any tab page.
    ''' </summary>
    <Description("Estado del boton."), DefaultValue(1), Category("ZalreRa")> _
    Public Property PestanaStockMinimoVisible() As Boolean
        Get
            Return bolPestanaStockMinimo
        End Get
        Set(ByVal value As Boolean)
            bolPestanaStockMinimo = value
        End Set
    End Property
    Dim bolPestanaStockMinimo As Boolean = False
    ' ***************************************************
    ' *                    BOTONES                      *
    '****************************************************

    Private Sub RadButton0_Click(sender As System.Object, e As System.EventArgs) Handles Button0.Click
        ' Every digit handler follows the same three steps: append one character, copy the whole
        ' buffer to the label, then raise Accion. Nothing limits the length, so repeated presses
        ' keep growing the text.
        oClaveEntrada += "0"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        oClaveEntrada += "1"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        oClaveEntrada += "2"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        oClaveEntrada += "3"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        oClaveEntrada += "4"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        oClaveEntrada += "5"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        oClaveEntrada += "6"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        oClaveEntrada += "7"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        oClaveEntrada += "8"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub RadButton9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        oClaveEntrada += "9"
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub

    Private Sub BorrarRadButton_Click(sender As System.Object, e As System.EventArgs) Handles ButtonBorrar.Click
        ' The label and the buffer are cleared together, so Cantidad reads 0 afterwards.
        CantidadLabel.Text = ""
        oClaveEntrada = ""
        RaiseEvent Accion()
    End Sub

    Private Sub RadButtonComa_Click(sender As System.Object, e As System.EventArgs) Handles ButtonComa.Click
        ' A comma is appended even if the text already holds one. The resulting text then fails
        ' IsNumeric and Cantidad reads 0.
        oClaveEntrada += ","
        CantidadLabel.Text = oClaveEntrada
        RaiseEvent Accion()
    End Sub


    Private Sub DevolucionRadButton_Click(sender As System.Object, e As System.EventArgs) Handles DevolucionRadButton.Click

        ' Timer1.Enabled serves as the on/off state of return mode, so this one button both enters
        ' and leaves it.
        If Not Timer1.Enabled Then
            ' LA devolución empezará pidiendo un ticket.
            DevolucionRadButton.BackColor = Color.Red
            ' Iniciar Cadencia.
            Timer1.Enabled = True
            ' The flag is set before Devolucion and Accion are raised. Handlers of those events
            ' therefore already see BotonDevolucion as True, and the blocked function buttons stay
            ' inert from this point on.
            BotonDevolucion = True
            ' en el motor pide ticket, hay que llamar al motor para  que quede parado con borde de color amarillo y hasta que se seleccione el ticket.
            RaiseEvent Devolucion()
            ' Al pulsar el boton devolucion, si hay algun numero ya tecleado se deberia borrar
            RaiseEvent Accion()
        Else
            ' Si se vuelve a pulsar el boton se sale sin más.
            Timer1.Enabled = False
            ' ResetDevolucion restores the colour, clears the flag and raises ResetFinDevolucion.
            ' Leaving by a second press therefore notifies the host the same way as a reset the
            ' host asks for.
            ResetDevolucion()
            BotonDevolucion = False
        End If
    End Sub

    Private Sub AbrirCajonRadButton_Click(sender As System.Object, e As System.EventArgs) Handles AbrirCajonRadButton.Click
        ' Not gated by return mode, so the drawer event fires even while a return is in progress.
        RaiseEvent AbrirCajon()
        RaiseEvent Accion()
    End Sub

    Private Sub FacturaRadButton_Click(sender As System.Object, e As System.EventArgs) Handles FacturaRadButton.Click
        ' While return mode is on, the click is swallowed completely and neither Factura nor
        ' Accion is raised. The handlers below for Parking, Entrega, Descuento, SinIva, Albaran,
        ' Bonificacion, Invitacion, Historico, ConsumoInterno and Credito use the same check.
        If Not BotonDevolucion Then
            RaiseEvent Factura()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub RadButton11_Click(sender As System.Object, e As System.EventArgs) Handles ParkingRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Parking()
            RaiseEvent Accion()
        End If
    End Sub
    Private Sub EntregaRadButton_Click(sender As System.Object, e As System.EventArgs) Handles EntregaRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Entrega()
            RaiseEvent Accion()
        End If
    End Sub
    Private Sub DescuentoRadButton_Click(sender As System.Object, e As System.EventArgs) Handles DescuentoRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Descuento()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub SinIVARadButton_Click(sender As System.Object, e As System.EventArgs) Handles SinIVARadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent SinIva()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub AlbaranRadButton_Click(sender As System.Object, e As System.EventArgs) Handles AlbaranRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Albaran()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub BonificacionRadButton_Click(sender As System.Object, e As System.EventArgs) Handles BonificacionRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Bonificacion()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub InvitacionRadButton_Click(sender As System.Object, e As System.EventArgs) Handles InvitacionRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Invitacion()
            RaiseEvent Accion()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the gated buttons, this raises its event even in return mode and does not raise
    ''' Accion afterwards.
    ''' </summary>
    Private Sub ModificarPrecioRadButton_Click(sender As System.Object, e As System.EventArgs) Handles ModificarPrecioRadButton.Click
        ' Permite modificar el precio de un articulos temporalmente ( al hacer enter se elimina para cualquier cliente que compre nos costara lo pactado con los proveedores.).
        RaiseEvent ModificarPrecio()
    End Sub
    Private Sub HistoricoRadButton_Click(sender As System.Object, e As System.EventArgs) Handles HistoricoRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Historico()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub ConsumoInternoRadButton_Click(sender As System.Object, e As System.EventArgs) Handles ConsumoInternoRadButton.Click
        If Not BotonDevolucion Then
            ' Raising ConsumoInterno does not start Timer2 or change the button colour here.
            ' ResetConsumoInterno is the code that stops Timer2 and restores the colour.
            RaiseEvent ConsumoInterno()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub CreditoRadButton_Click(sender As System.Object, e As System.EventArgs) Handles CreditoRadButton.Click
        If Not BotonDevolucion Then
            RaiseEvent Credito()
            RaiseEvent Accion()
        End If
    End Sub

    Private Sub ProductoRadButton_Click(sender As System.Object, e As System.EventArgs) Handles ProductoRadButton.Click

        ' Like ModificarPrecio, this is not gated by return mode and is not followed by Accion.
        RaiseEvent Articulos()
    End Sub


    ' ***************************************************
    ' *                   CONTROLES                     *
    '****************************************************
    Public Sub ResetDevolucion()
        ' Public so the host can end return mode itself, for example once a ticket has been
        ' chosen. ResetFinDevolucion is raised last, after the timer, flag and colour are
        ' restored, so its handlers see the control already out of return mode.
        Timer1.Enabled = False
        BotonDevolucion = False
        DevolucionRadButton.BackColor = System.Windows.Forms.Control.DefaultBackColor
        RaiseEvent ResetFinDevolucion()
    End Sub
    Public Sub ResetConsumoInterno()
        ' Stops the orange blinking and restores the default colour. The BotonConsumoInterno flag
        ' is left unchanged.
        Timer2.Enabled = False
        ConsumoInternoRadButton.BackColor = System.Windows.Forms.Control.DefaultBackColor
        RaiseEvent ResetFinConsumoInterno()
    End Sub

    Public Sub BorraCantidad()
        ' Does the same as the Borrar button, for callers outside the control.
        CantidadLabel.Text = ""
        oClaveEntrada = ""
        RaiseEvent Accion()
    End Sub
    Private Sub GActualizaCadena(ByVal Cadena As String) Handles Me.ActualizaCadena
        Try
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TicketsDataGridView_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TicketsDataGridView.CellClick
        ' A click on the column header has RowIndex -1 and is ignored, so oFila keeps its previous
        ' row.
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
        If oFila >= 0 Then
            ' Each cell Value is an Object that is converted implicitly to the event's parameter
            ' type. Grid columns 0 to 3 must stay in the order year, centre, series, number for
            ' these conversions to fit.
            RaiseEvent RecuperaTicket(TicketsDataGridView.Rows(oFila).Cells(0).Value, TicketsDataGridView.Rows(oFila).Cells(1).Value, TicketsDataGridView.Rows(oFila).Cells(2).Value, TicketsDataGridView.Rows(oFila).Cells(3).Value)
        End If
    End Sub

    Private Sub TicketsDataGridView_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TicketsDataGridView.MouseDown

        ' Only the right button opens the menu. This handler does not change oFila, so the menu
        ' items act on the row last stored by CellClick.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim pos As New Point
                ' e.Location is relative to the grid, so it is converted to screen coordinates
                ' before the menu is shown there. If sender is not a Control, TryCast returns
                ' Nothing, the call throws, and the empty Catch means no menu appears.
                pos = TryCast(sender, Windows.Forms.Control).PointToScreen(e.Location)
                RadContextMenu.Show(pos.X, pos.Y)
                RadContextMenu.Items(0).Enabled = True
            Catch ex As Exception

            End Try
        End If

    End Sub 'TicketsDataGridView_MouseDown

    Private Sub VerTicketRadMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerTicketRadMenuItem.Click
        ' Rows(oFila) is indexed only while the grid still has that row. After a refill with
        ' fewer rows, or on an empty grid, nothing is raised.
        If oFila >= 0 AndAlso oFila < TicketsDataGridView.Rows.Count Then
            RaiseEvent VerTicket(TicketsDataGridView.Rows(oFila).Cells(0).Value, TicketsDataGridView.Rows(oFila).Cells(1).Value, TicketsDataGridView.Rows(oFila).Cells(2).Value, TicketsDataGridView.Rows(oFila).Cells(3).Value)
        End If

    End Sub

    Private Sub VisualizaTicketRadMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VisualizaTicketRadMenuItem.Click
        If oFila >= 0 AndAlso oFila < TicketsDataGridView.Rows.Count Then
            ' Uses the same stored row and bounds check as VerTicket, but raises the separate
            ' VisualizaTicket event with the same four values.
            RaiseEvent VisualizaTicket(TicketsDataGridView.Rows(oFila).Cells(0).Value, TicketsDataGridView.Rows(oFila).Cells(1).Value, TicketsDataGridView.Rows(oFila).Cells(2).Value, TicketsDataGridView.Rows(oFila).Cells(3).Value)
        End If
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Each tick flips between red and the default colour; the blink period is Timer1's
        ' Interval. Because the click sets red before enabling the timer, the first tick turns the
        ' button back to default.
        If DevolucionRadButton.BackColor = Color.Red Then
            DevolucionRadButton.BackColor = System.Windows.Forms.Control.DefaultBackColor
        Else
            DevolucionRadButton.BackColor = Color.Red
        End If
    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' Same toggling as Timer1_Tick, using orange for ConsumoInternoRadButton.
        If ConsumoInternoRadButton.BackColor = Color.Orange Then
            ConsumoInternoRadButton.BackColor = System.Windows.Forms.Control.DefaultBackColor
        Else
            ConsumoInternoRadButton.BackColor = Color.Orange
        End If
    End Sub

    Public Sub LTE(Opcion As Boolean)
        ' Writes the same Enabled flags as the Boton properties for these three buttons. Enabled
        ' is independent of the return-mode check, which the click handlers apply on their own.
        FacturaRadButton.Enabled = Opcion
        DescuentoRadButton.Enabled = Opcion
        BonificacionRadButton.Enabled = Opcion
    End Sub
    Public Sub FREE(Opcion As Boolean)
        ' Overlaps LTE on Factura, Descuento and Bonificacion, so whichever of the two is called
        ' last decides those three. For example, LTE(False) followed by FREE(True) leaves all nine
        ' buttons enabled.
        FacturaRadButton.Enabled = Opcion
        EntregaRadButton.Enabled = Opcion
        DescuentoRadButton.Enabled = Opcion
        SinIVARadButton.Enabled = Opcion
        BonificacionRadButton.Enabled = Opcion
        InvitacionRadButton.Enabled = Opcion
        HistoricoRadButton.Enabled = Opcion
        ConsumoInternoRadButton.Enabled = Opcion
        CreditoRadButton.Enabled = Opcion
    End Sub
  
    ' ***************************************************
    ' *                   PESTAÑAS                      *
    '****************************************************

    Private Sub TabControl1_Selected(sender As Object, e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        ' Data loads each time a tab is selected, so returning to a tab reloads it with the
        ' current connection string and FechaDia. Selecting tab 0 loads nothing.
        Select Case e.TabPageIndex
            Case 0 ' Botones 

            Case 1 ' Tickets
                Try
                    ' The connection string is reassigned on every load, so a new CadenaConexion
                    ' takes effect the next time the tab is selected. Here the assignment is
                    ' inside the Try, so a failure is shown in a message.
                    TicketsTableAdapter.Connection.ConnectionString = Trim(Me.Cadena)
                    ' FechaDia itself is overwritten with its midnight, so callers reading it
                    ' afterwards get midnight, not the time they set.
                    FechaDia = FechaDia.Date
                    ' Any error while loading is shown in a message, and the tab then shows
                    ' whatever the table holds.
                    TicketsTableAdapter.Fill(DSTickets.tickets, FechaDia, True)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case 2 ' Stock
                Try
                    StockTableAdapter.Connection.ConnectionString = Trim(Me.Cadena)
                    ' This load takes no date, so FechaDia has no effect on the stock tab.
                    StockTableAdapter.Fill(DSStockMinimo.stock)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case 3 ' Caducidad
                ' Unlike the Tickets and Stock tabs, this assignment sits outside the Try, so an
                ' exception here leaves the Selected handler instead of appearing in a message
                ' box.
                CaducidadTableAdapter.Connection.ConnectionString = Trim(Me.Cadena)
                ' The window runs from today at midnight to 60 days ahead at midnight. On 10
                ' January of a non-leap year it ends on 11 March.
                Dim FinCaducidad As DateTimePicker = New DateTimePicker
                ' The two pickers only hold the two window dates for the Fill call. They are never
                ' added to any container.
                Dim InicioCaducidad As DateTimePicker = New DateTimePicker()
                Try
                    InicioCaducidad.Value() = Date.Now.Date
                    FinCaducidad.Value() = Date.Now.AddDays(60).Date
                    CaducidadTableAdapter.Fill(DSCaducidad.caducidad, InicioCaducidad.Value, FinCaducidad.Value)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try


            Case 4 ' Top

                ' This assignment is also outside the Try, like the Caducidad case.
                TicketsTableAdapter1.Connection.ConnectionString = Trim(Me.Cadena)
                ' This is the same midnight truncation as the Tickets tab, and it also rewrites
                ' FechaDia.
                FechaDia = FechaDia.Date
                Try
                    ' Fills the separate DSTopVentas dataset through a second adapter, so the
                    ' Tickets tab's data is left unchanged. FechaDia is passed last here, while
                    ' the Tickets load passes it second.
                    TicketsTableAdapter1.Fill(Me.DSTopVentas.tickets, 1, True, FechaDia)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
        End Select
    End Sub
End Class
