' Collects a weight and a price per kilo for one sale line and shows their product, rounded to two
' decimals, as the amount. Both text boxes recompute the amount on every change. The on-screen
' keypad writes only to the price box through the oClaveEntrada buffer, which the price box's
' TextChanged handler keeps in step with manual typing. Pressing Enter in the price box, or
' pressing Accept, copies weight, amount, price per kilo, description and VAT position into
' FrmTarjetasCliente and closes with OK, but only when the amount is non-zero. Load fills the VAT
' list from the database before choosing a position, and the weigh button reads serial-port
' settings from a local file.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO.Ports

Public Class FrmPrecioPeso

    ''' <summary>
    ''' Amount taken on confirmation from the amount box; stays 0 until Enter or Accept finds a
    ''' numeric amount there.
    ''' </summary>
    Public oEntregado As Double = 0
    ''' <summary>
    ''' Weight given to the first constructor. Load enables the weight box only when it is 0, and
    ''' Enter in the weight box overwrites it with a numeric entry.
    ''' </summary>
    Public oPeso As Double = 0
    ''' <summary>
    ''' Set by the first constructor and forced to False by the second. Load uses it to choose
    ''' whether the price box or the weight box gets focus.
    ''' </summary>
    Public oBalanza As Boolean = False
    ''' <summary>
    ''' VAT combo position from the second constructor; Load treats 0 as position 2.
    ''' </summary>
    Dim oIva As Integer = 0


    ''' <summary>
    ''' Weight read by PesarButton_Click, which shows it in the weight box only when it is greater
    ''' than zero. The attributes are design-time metadata.
    ''' </summary>
    <Category("ZalreRa"), Description("Ejercicio"), _
    DefaultValue(0)> _
    Private Property _Peso() As Double
        Get
            Return dblPeso
        End Get
        Set(ByVal Value As Double)
            dblPeso = Value
        End Set
    End Property
    Dim dblPeso As Double = 0

    ''' <summary>
    ''' Keypad buffer for the price text. Keypad buttons append to it and copy it into the price
    ''' box, and the clear button empties it.
    ''' </summary>
    Dim oClaveEntrada As String = ""

    'Constructor
    Public Sub New(ByVal descripcion As String, ByVal peso As Double, ByVal balanza As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        DescripcionRadTextBox.Enabled = True
        ArticuloLabel.Text = descripcion
        ' A weight of 0 means none was supplied, so the user must type one; a non-zero weight is
        ' shown but locked. Load can change this again.
        PesoRadTextBox.Enabled = IIf(peso = 0, True, False)
        PesoRadTextBox.Text = peso

        PrecioKiloRadTextBox.Enabled = True
        oBalanza = balanza
        oPeso = peso

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Variant without a scale: oPeso stays 0 and the description box is hidden, so Load leaves the
    ''' weight box disabled. The iva value is used as a combo position.
    ''' </summary>
    Public Sub New(ByVal descripcion As String, ByVal peso As Double, ByVal iva As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ArticuloLabel.Text = descripcion
        PesoRadTextBox.Text = peso
        oBalanza = False
        oIva = iva

        DescripcionRadTextBox.Visible = False
        Label5.Visible = False

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' The VAT list must be filled before any SelectedIndex is assigned. Only a SqlException
    ''' cancels the form; any other exception is swallowed and loading continues with whatever the
    ''' list holds.
    ''' </summary>
    Private Sub FrmPrecioPeso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'cargo Iva
            Me.IvaTableAdapter.Connection.ConnectionString = My.Settings.ConexionGestion
            Me.IvaTableAdapter.Fill(Me.DSIva.Iva)
            ' This needs at least three IVA rows. A failed connection or fill is reported and the
            ' form closes.
            IvaComboBox.SelectedIndex = 2
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Return
        Catch ex As Exception
        End Try

        ' Without a scale the price is the next input; with a scale the weight box gets focus so
        ' the operator can weigh first.
        If oBalanza = False Then
            'comprobar si hay peso escrito
            PesoRadTextBox.Enabled = IIf(oPeso = 0, True, False)
            ' oIva is used directly as a list position, not a rate. For example, 0 becomes
            ' position 2 and 1 stays position 1.
            IvaComboBox.SelectedIndex = IIf(oIva = 0, 2, oIva)
            PrecioKiloRadTextBox.Focus()

        Else
            IvaComboBox.SelectedIndex = 2
            Me.PesoRadTextBox.Focus()
        End If

        'si ha venido tecla de producto
        If DescripcionRadTextBox.Visible = True Then


        Else
            ' When the description box reports not visible, as after the second constructor, the
            ' weight box is locked whatever the earlier checks decided.
            PesoRadTextBox.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Enter in the description moves on to the price box without confirming.
    ''' </summary>
    Private Sub DescripcionRadTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DescripcionRadTextBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                PrecioKiloRadTextBox.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Shared filter for weight and price. A typed '.' is swallowed and a ',' is sent through
    ''' SendKeys instead. That ',' arrives as a new key press and passes the same checks, so a
    ''' second comma is refused.
    ''' </summary>
    Private Sub GTextBoxNumerico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PesoRadTextBox.KeyPress, PrecioKiloRadTextBox.KeyPress
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
        If e.KeyChar = "," Then
            If CType(sender, Telerik.WinControls.UI.RadTextBox).Text.IndexOf(",") > -1 Then
                e.Handled = True
            End If
        End If
        ' Any key other than a digit, a separator or backspace (Chr(8)) has its character blanked,
        ' which keeps letters and minus signs out.
        If InStr(1, "0123456789.," & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter stores a numeric weight in oPeso and always moves on to the price box. Non-numeric
    ''' text leaves oPeso unchanged.
    ''' </summary>
    Private Sub PesoRadTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesoRadTextBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Comprobamos si es una cadena numero
                If IsNumeric(PesoRadTextBox.Text) Then
                    ' Convertimos a numero y guardamos el precio
                    oPeso = PesoRadTextBox.Text
                End If
                PrecioKiloRadTextBox.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Recomputes the amount when the weight changes. A non-numeric box counts as 0, so an empty
    ''' weight or price gives an amount of 0.
    ''' </summary>
    Private Sub PesoRadTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PesoRadTextBox.TextChanged

        Dim nPeso As Double = 0
        If IsNumeric(PesoRadTextBox.Text) Then
            nPeso = PesoRadTextBox.Text
        End If
        Dim oPrecio As Double = 0
        If IsNumeric(PrecioKiloRadTextBox.Text) Then
            oPrecio = PrecioKiloRadTextBox.Text
        End If

        Try
            ' AwayFromZero rounds exact halves up in magnitude. For example, 0,25 kg at 2,5 per
            ' kilo gives 0.625, shown as 0.63 rather than the 0.62 of banker's rounding.
            ImporteRadTextBox.Text = Math.Round((nPeso * oPrecio), 2, MidpointRounding.AwayFromZero)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Handles Enter in the price box and confirms like AceptarRadButton_Click. The difference is
    ''' that a non-numeric amount still reaches the zero check, which then uses the previous
    ''' oEntregado.
    ''' </summary>
    Private Sub EntregadoRadTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PrecioKiloRadTextBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If IsNumeric(ImporteRadTextBox.Text) Then
                    oEntregado = ImporteRadTextBox.Text
                End If

                Dim nPeso As Double = 0
                If IsNumeric(PesoRadTextBox.Text) Then
                    nPeso = PesoRadTextBox.Text
                End If
                Dim oPrecio As Double = 0
                If IsNumeric(PrecioKiloRadTextBox.Text) Then
                    oPrecio = PrecioKiloRadTextBox.Text
                End If

                ' A zero amount, for example when the weight or price is still 0, is refused with
                ' a message and the form stays open.
                If oEntregado <> 0 Then
                    Me.DialogResult = DialogResult.OK
                    ' Results are written into FrmTarjetasCliente's members. The VAT value sent is
                    ' the combo position, not a rate.
                    FrmTarjetasCliente.oCantidadCero = nPeso
                    FrmTarjetasCliente.oPrecioCero = oEntregado
                    FrmTarjetasCliente.oPrecioKilo = oPrecio
                    FrmTarjetasCliente.oDescripcion = DescripcionRadTextBox.Text.Trim
                    FrmTarjetasCliente.oIva = IvaComboBox.SelectedIndex

                    Me.Close()
                Else
                    MessageBox.Show("Error en los datos", "Se le informa")
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Same calculation as the weight handler, triggered by price changes, whether typed or written
    ''' by the keypad.
    ''' </summary>
    Private Sub EntregadoRadTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrecioKiloRadTextBox.TextChanged

        Dim nPeso As Double = 0
        If IsNumeric(PesoRadTextBox.Text) Then
            nPeso = PesoRadTextBox.Text
        End If
        Dim oPrecio As Double = 0
        If IsNumeric(PrecioKiloRadTextBox.Text) Then
            oPrecio = PrecioKiloRadTextBox.Text
        End If
        Try
            ImporteRadTextBox.Text = Math.Round((nPeso * oPrecio), 2, MidpointRounding.AwayFromZero)
        Catch ex As Exception

        End Try
        oClaveEntrada = PrecioKiloRadTextBox.Text


    End Sub
    ''' <summary>
    ''' The keypad always writes to the price box, never to the weight. It rebuilds the text from
    ''' its own buffer, which TextChanged keeps equal to the digits typed directly.
    ''' </summary>
    Private Sub RadButton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton0.Click
        oClaveEntrada = oClaveEntrada & "0"
        PrecioKiloRadTextBox.Text = oClaveEntrada

    End Sub


    Private Sub RadButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton1.Click
        oClaveEntrada = oClaveEntrada & "1"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton2.Click
        oClaveEntrada = oClaveEntrada & "2"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton3.Click
        oClaveEntrada = oClaveEntrada & "3"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton4.Click
        oClaveEntrada = oClaveEntrada & "4"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton5.Click
        oClaveEntrada = oClaveEntrada & "5"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton6.Click
        oClaveEntrada = oClaveEntrada & "6"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton7.Click
        oClaveEntrada = oClaveEntrada & "7"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton8.Click
        oClaveEntrada = oClaveEntrada & "8"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    Private Sub RadButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton9.Click
        oClaveEntrada = oClaveEntrada & "9"
        PrecioKiloRadTextBox.Text = oClaveEntrada
    End Sub

    ''' <summary>
    ''' The comma is added only to the buffer, so it appears in the price box with the next digit.
    ''' For example, buffer "12", then comma, then 5 gives "12,5". A buffer that already holds a
    ''' comma, including one typed directly, ignores the button.
    ''' </summary>
    Private Sub RadButtonComa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButtonComa.Click
        Dim a As String = oClaveEntrada
        If a.IndexOf(",") = -1 Then
            oClaveEntrada = oClaveEntrada & ","
        End If
    End Sub

    ''' <summary>
    ''' Closing with Cancel leaves FrmTarjetasCliente untouched.
    ''' </summary>
    Private Sub CancelarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelarRadButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only when the amount box holds a number; otherwise the click does nothing.
    ''' </summary>
    Private Sub AceptarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarRadButton.Click
        If IsNumeric(ImporteRadTextBox.Text) Then
            oEntregado = ImporteRadTextBox.Text

            Dim nPeso As Double = 0
            If IsNumeric(PesoRadTextBox.Text) Then
                nPeso = PesoRadTextBox.Text
            End If
            Dim oPrecio As Double = 0
            If IsNumeric(PrecioKiloRadTextBox.Text) Then
                oPrecio = PrecioKiloRadTextBox.Text
            End If

            If oEntregado <> 0 Then
                Me.DialogResult = DialogResult.OK
                FrmTarjetasCliente.oCantidadCero = nPeso
                FrmTarjetasCliente.oPrecioCero = oEntregado
                FrmTarjetasCliente.oPrecioKilo = oPrecio

                FrmTarjetasCliente.oDescripcion = DescripcionRadTextBox.Text.Trim
                FrmTarjetasCliente.oIva = IvaComboBox.SelectedIndex

                Me.Close()
            Else
                MessageBox.Show("Error en los datos", "Se le informa")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each assignment fires the TextChanged handlers, which set the amount to 0 and copy the empty
    ''' price into the buffer. The amount is cleared after them, so it ends empty and Accept does
    ''' nothing until new input arrives.
    ''' </summary>
    Private Sub BorrarEntregadoRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarEntregadoRadButton.Click
        'borro campos
        PesoRadTextBox.Text = ""
        PrecioKiloRadTextBox.Text = ""
        ImporteRadTextBox.Text = ""
        DescripcionRadTextBox.Text = ""
        oClaveEntrada = ""

    End Sub

    ''' <summary>
    ''' Needs a text file named balanza.dll in the current directory holding comma-separated
    ''' settings. Its first two fields go to UserControl1.OpenCom2 with no parity, 8 data bits and
    ''' one stop bit.
    ''' </summary>
    Private Sub PesarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PesarButton.Click
        'cargo balanza

        If System.IO.File.Exists("balanza.dll") Then
            'abro puerto
            Dim gc As New UserControl1
            Dim sr As New System.IO.StreamReader("balanza.dll")
            Dim ContaLeidos As Int16 = 0

            Dim parametros As String = sr.ReadToEnd()
            sr.Close()

            Dim Separador() As String
            ' A file with fewer than two comma-separated fields makes Separador(1) throw, and
            ' nothing here catches it.
            Separador = Split(parametros, ",")

            gc.OpenCom2(Separador(0), Separador(1), Parity.None, 8, StopBits.One)

            If _Peso > 0 Then
                PesoRadTextBox.Text = _Peso
            Else
                MessageBox.Show("No puedo leer el peso", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Else
            MessageBox.Show("Configure la Balanza", "Se le informa")
        End If


    End Sub
    ''' <summary>
    ''' Reopens SerialPort1 with the given settings and writes "$" to it, returning False if any
    ''' step throws. The Parity argument is not applied; the port always gets no parity.
    ''' </summary>
    Public Function OpenCom2(ByVal Puerto As String, ByVal BaudRate As Integer, _
        ByVal Parity As System.IO.Ports.Parity, ByVal DataBits As Integer, _
        ByVal StopBits As System.IO.Ports.StopBits) As Boolean
        Dim Completado As Boolean = True
        Try
            With SerialPort1
                ' PortName cannot be changed while the port is open, so closing first lets
                ' repeated calls reconfigure it.
                If .IsOpen = True Then .Close()
                .PortName = Puerto
                .BaudRate = BaudRate
                .Parity = System.IO.Ports.Parity.None
                .DataBits = DataBits
                .StopBits = StopBits
                .Open()
                .Write("$")
            End With
        Catch ex As Exception
            Completado = False
        End Try
        Return Completado
    End Function
    Public Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

    End Sub


End Class
