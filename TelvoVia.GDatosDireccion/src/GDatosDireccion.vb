' A Windows Forms user control that looks up a customer's or supplier's commercial, fiscal and
' shipping address through SQL Server stored procedures and shows it in labels on tab pages.
' CadenaConexion and Tipo must be set before Codigo, because assigning a positive Codigo at once
' runs Busca, which picks its procedure by Tipo and fills the commercial labels through the string
' properties. Assigning DireccionEnvio shows the number in the masked edit and runs
' BuscaDireccionEnvio, which also sends Codigo, so Codigo should be set first. The fiscal labels
' are filled only when the user selects the fiscal tab. The NIF and Mensaje labels are shared by
' the commercial and fiscal reads, so whichever read ran last decides what they show.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms.Application
Imports System.Data.SqlClient

Public Class GDatosDireccion
#Region "DORTALIX"

    ''' <summary>
    ''' Exposes facts about the running process, the user, the machine and file version resources.
    ''' Each property reads Environment or FileVersionInfo again on every access, so nothing is
    ''' cached and a value can differ between two reads.
    ''' </summary>
    Public Class Entorno
#Region "Las propiedades de infamación de la dirección"
        ReadOnly Property Version() As String
            Get
                ' Environment.Version is the version of the common language runtime in use, not
                ' the version of the application or of this control.
                Return Environment.Version.ToString()
            End Get
        End Property
        ReadOnly Property Usuario() As String
            Get
                Return Environment.UserName

            End Get
        End Property

        ReadOnly Property Dominio() As String
            Get
                Return Environment.UserDomainName
            End Get
        End Property

        ReadOnly Property DirInicio() As String
            Get
                ' CurrentDirectory is the working directory at the moment of the read. Any code
                ' that changes it also changes what this returns, so it is not necessarily the
                ' directory the process started in.
                Return Environment.CurrentDirectory
            End Get
        End Property

        ReadOnly Property VerSO() As String
            Get
                Return Environment.OSVersion.ToString()
            End Get
        End Property

        ReadOnly Property Maquina() As String
            Get
                Return Environment.MachineName
            End Get
        End Property

        Default ReadOnly Property VersionMajor(ByVal Path As String) As Integer
            Get
                Return FileVersionInfo.GetVersionInfo(Path).FileMajorPart
            End Get
        End Property

        ReadOnly Property VersionMinor(ByVal Path As String) As Integer
            Get
                Return FileVersionInfo.GetVersionInfo(Path).FileMinorPart
            End Get
        End Property

        ReadOnly Property VersionBuild(ByVal Path As String) As Integer
            Get
                Return FileVersionInfo.GetVersionInfo(Path).FileBuildPart
            End Get
        End Property

        ReadOnly Property VersionPrivate(ByVal Path As String) As Integer
            Get
                Return FileVersionInfo.GetVersionInfo(Path).FilePrivatePart
            End Get
        End Property

        ''' <summary>
        ''' FileVersion returns the file's version string resource as written, which is not built
        ''' from the four numeric parts and can differ from them. A file with no version resource
        ''' can give Nothing here.
        ''' </summary>
        ReadOnly Property VersionFichero(ByVal Path As String) As String
            Get
                Return FileVersionInfo.GetVersionInfo(Path).FileVersion
            End Get
        End Property

        ''' <summary>
        ''' Returns the process name, which is the executable's file name without its extension: for
        ''' App.exe it returns "App". The name comes from the process and not from any assembly
        ''' metadata.
        ''' </summary>
        Public Function NombreExe() As String
            Dim Ensamblados() As [Assembly]
            Dim Miens As [Assembly] = Nothing

            Ensamblados = Thread.GetDomain().GetAssemblies()
            Return Diagnostics.Process.GetCurrentProcess.ProcessName

        End Function
#End Region

    End Class
#End Region

#Region "Define los Eventos"
    ''' <summary>
    ''' Within this class only PintaDireccionEnvio is raised, from the GBotonAyuda click. Pinta, Lee
    ''' and LeeDireccionEnvio are declared here but nothing in this class raises them.
    ''' </summary>
    Public Event Pinta()
    Public Event Lee()
    Public Event LeeDireccionEnvio()
    Public Event PintaDireccionEnvio()
#End Region

#Region "Define las constantes"
    ''' <summary>
    ''' One ToolTip instance is shared by every MouseEnter handler. Each handler sets the tip on Me,
    ''' the whole control, rather than on the label it belongs to, so the last label entered decides
    ''' the text shown anywhere over the control.
    ''' </summary>
    Private ToolTip As New ToolTip
    Private cMiToolT As String
    ''' <summary>
    ''' Holds the connection string that Busca, BuscaDireccionEnvio and the fiscal tab handler each
    ''' pass to a new SqlConnection. It must be set before Codigo or DireccionEnvio is assigned,
    ''' because those setters query at once.
    ''' </summary>
    Private strCadena As String
    Private intCodigo As Integer
    Private intDireccionEnvio As Integer
    ''' <summary>
    ''' Starts False, which the constructor relies on to remove the shipping address tab page from
    ''' every new instance.
    ''' </summary>
    Private bolTabPageDireccionEnvio As Boolean = False
    ''' <summary>
    ''' Selects which stored procedures Busca and BuscaDireccionEnvio call. Proveedor also hides the
    ''' fiscal tab page through the Tipo setter.
    ''' </summary>
    Enum TipoCP
        Cliente = 1
        Proveedor = 2

    End Enum
    Private nStado As TipoCP = TipoCP.Cliente


#End Region

#Region "Las Propiedades"
    ''' <summary>
    ''' The field is assigned before Busca runs because Busca reads Me.Codigo rather than its own
    ''' argument. A value of zero or less is stored without any query and without clearing the
    ''' labels, so the previous record stays on screen. Assigning the same positive code again runs
    ''' the query again.
    ''' </summary>
    <Category("ZalreRa"), _
    Description("Codigo"), _
      DefaultValue(0)> _
    Public Property Codigo() As Integer
        Get
            Return intCodigo
        End Get
        Set(ByVal Value As Integer)
            intCodigo = Value
            If Value > 0 Then
                Call Busca(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Value is written to GMaskEditDireccionEnvio.Text through an implicit conversion, so 3 shows
    ''' as "3". Zero still shows "0" but runs no query. BuscaDireccionEnvio reads both Me.Codigo and
    ''' Me.DireccionEnvio, so this field is stored first and Codigo should already hold the owning
    ''' code.
    ''' </summary>
    <Category("ZalreRa"), _
    Description("Codigo"), _
    Bindable(True), _
    DefaultValue(0)> _
    Public Property DireccionEnvio() As Integer
        Get
            Return intDireccionEnvio
        End Get
        Set(ByVal Value As Integer)
            intDireccionEnvio = Value
            GMaskEditDireccionEnvio.Text = Value
            If Value > 0 Then
                Call BuscaDireccionEnvio(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Proveedor removes the fiscal page. Setting Cliente afterwards does not put it back. Changing
    ''' Tipo does not reload data, so it has to be set before Codigo for Busca to call the matching
    ''' procedure.
    ''' </summary>
    <Category("ZalreRa"), _
   DefaultValue(TipoCP.Cliente), _
  Description("Establece el formato del control ")> _
     Public Property Tipo() As TipoCP
        Get
            Return nStado
        End Get
        Set(ByVal Value As TipoCP)
            nStado = Value
            If Value = TipoCP.Proveedor Then
                TabControlGeneral.Controls.Remove(TabPageFiscal)

            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the following address properties have no backing field: they read and write the
    ''' label's Text directly, so the getter returns whatever the label currently shows, including
    ''' text written by a query.
    ''' </summary>
    <Category("ZalreRa"), _
Description("Dirección Comercial")> _
    Public Property DireccionComercial() As String
        Get
            Return GlabelDireccionComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelDireccionComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
 Description("Dirección Fiscal")> _
     Public Property DireccionFiscal() As String
        Get
            Return GLabelDireccionFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelDireccionFiscal.Text = Value
        End Set
    End Property


    <Category("ZalreRa"), _
    Description("Código Postal")> _
   Public Property CPComercial() As String
        Get
            Return GlabelCPComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelCPComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
      Description("Código Postal")> _
    Public Property CPFiscal() As String
        Get
            Return GLabelCPFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelCPFiscal.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
    Description("Fax Comercial")> _
    Public Property FaxComercial() As String
        Get
            Return GlabelFaxComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelFaxComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
      Description("Fax Fiscal")> _
    Public Property FaxFiscal() As String
        Get
            Return GLabelFaxFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelFaxFiscal.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' A single label, GlabelNIFComercial, holds the NIF. Busca writes it and the fiscal tab read
    ''' overwrites it, so after the fiscal page has been shown it holds the fiscal value.
    ''' </summary>
    <Category("ZalreRa"), _
  Description("NIF")> _
    Public Property NIF() As String
        Get
            Return GlabelNIFComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelNIFComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
    Description("Poblacíon Comercial")> _
      Public Property PoblacionComercial() As String
        Get
            Return GlabelPoblacionComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelPoblacionComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
Description("Poblacíon Fiscal")> _
    Public Property PoblacionFiscal() As String
        Get
            Return GLabelPoblacionFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelPoblacionFiscal.Text = Value
        End Set
    End Property

    <Category("ZalreRa"), _
  Description("Provincia Comercial")> _
      Public Property ProvinciaComercial() As String
        Get
            Return GlabelProvinciaComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelProvinciaComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
  Description("Provincia Fiscal")> _
      Public Property ProvinciaFiscal() As String
        Get
            Return GLabelProvinciaFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelProvinciaFiscal.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
         Description("Telefono Comercial")> _
      Public Property TelefonoComercial() As String
        Get
            Return GlabelTelefonoComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelTelefonoComercial.Text = Value
        End Set
    End Property
    <Category("ZalreRa"), _
         Description("Telefono Fiscal")> _
      Public Property TelefonoFiscal() As String
        Get
            Return GLabelTelefonoFiscal.Text
        End Get
        Set(ByVal Value As String)
            GLabelTelefonoFiscal.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Like NIF, this single label is written by both Busca and the fiscal tab read. The Mensaje
    ''' tooltip handler reads it at hover time.
    ''' </summary>
    <Category("ZalreRa"), _
   Description("Mensaje")> _
      Public Property Mensaje() As String
        Get
            Return GlabelMensajeComercial.Text
        End Get
        Set(ByVal Value As String)
            GlabelMensajeComercial.Text = Value
        End Set
    End Property

#Region "Para utilizar en otras clases"
    ''' <summary>
    ''' Not validated. An empty or malformed value surfaces only when a query opens the connection,
    ''' and the setter itself never queries.
    ''' </summary>
    <Category("ZalreRa"), _
    Description("Cadena conexion")> _
Public Property CadenaConexion() As String
        Get
            Return strCadena
        End Get
        Set(ByVal Value As String)
            strCadena = Value

        End Set
    End Property
#End Region

    <Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control "), _
    Category("ZalreRa")> _
Public Property ToolTipTex() As String
        Get
            Return cMiToolT
        End Get
        Set(ByVal Value As String)
            cMiToolT = Value
        End Set
    End Property
    ''' <summary>
    ''' False removes TabPageDirecciones and True adds it back. Controls.Add appends, so a re-added
    ''' shipping page comes after the commercial and fiscal pages. The fiscal handler's SelectedTab
    ''' check stops the shipping page from starting the fiscal query when it lands at index 1.
    ''' </summary>
    <Category("ZalreRa"), _
      Description("Obtiene o establece visible el TabPage Direccion de envio "), _
      DefaultValue(False)> _
  Public Property VisibleTabPageDireccionEnvio() As Boolean
        Get
            Return bolTabPageDireccionEnvio
        End Get
        Set(ByVal Value As Boolean)
            Dim bolsi As Boolean = True
            If Value = False Then
                TabControlGeneral.Controls.Remove(TabPageDirecciones)
                bolTabPageDireccionEnvio = Value

            ElseIf Value = bolsi Then
                TabControlGeneral.Controls.Add(TabPageDirecciones)
                bolTabPageDireccionEnvio = Value

            End If
        End Set
    End Property
    <Category("ZalreRa"), _
     Description("Copyright ")> _
  Public ReadOnly Property CopyRight() As String
        Get
            Return "ZalreRa"
        End Get
    End Property

    ''' <summary>
    ''' Reports the version of the assembly that contains this control, not of the host executable
    ''' that uses it.
    ''' </summary>
    <Category("ZalreRa"), _
    Description("Versión del programa "), _
    DefaultValue("")> _
    Public ReadOnly Property Version() As String
        Get
            Dim Maquina As New Entorno
            Return Assembly.GetExecutingAssembly().GetName().Version.ToString

        End Get
    End Property

    <Category("ZalreRa"), _
    Description("Clase padre Hereda "), _
    DefaultValue("")> _
     Public ReadOnly Property ClasePadre() As String
        Get
            ' A fixed literal, not read from the control's actual base type, so it does not follow
            ' any change of inheritance.
            Return "GTextBox"
        End Get

    End Property
#End Region


#Region "ToolTipTextbox"
    ''' <summary>
    ''' These handlers have no Handles clause, so they run only when attached with AddHandler. Each
    ''' one replaces the control-wide tip text with a fixed caption.
    ''' </summary>
    Private Sub GlabelDireccion_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Dirección")
    End Sub


    Private Sub GlabelCP_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Código Postal")

    End Sub
    Private Sub GlabelFax_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Fax")

    End Sub
    Private Sub GlabelNIF_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "N.I.F./C.I.F")

    End Sub
    Private Sub GlabelPoblacion_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Población")

    End Sub
    Private Sub GlabelProvincia_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Província")
    End Sub

    Private Sub GlabelTelefono_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, "Teléfono")
    End Sub

    ''' <summary>
    ''' Uses the message label's text at the moment the pointer enters, so the tip follows whatever
    ''' the last query wrote there.
    ''' </summary>
    Private Sub GlabelMensaje_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip.SetToolTip(Me, GlabelMensajeComercial.Text)

    End Sub
#End Region

#Region "Los Méotod"
    ''' <summary>
    ''' Clears the commercial, fiscal, NIF and message labels through their properties. It leaves
    ''' intCodigo and the shipping labels untouched, so a later assignment of the same Codigo still
    ''' runs a fresh query.
    ''' </summary>
    Public Sub BorraDatos()
        DireccionComercial = ""
        DireccionFiscal = ""
        CPComercial = ""
        CPFiscal = ""
        PoblacionComercial = ""
        PoblacionFiscal = ""
        ProvinciaComercial = ""
        ProvinciaFiscal = ""
        TelefonoComercial = ""
        TelefonoFiscal = ""
        FaxComercial = ""
        FaxFiscal = ""
        NIF = ""
        Mensaje = ""

    End Sub

    ''' <summary>
    ''' Blanks only the shipping labels. The masked edit and intDireccionEnvio keep their values.
    ''' </summary>
    Public Sub BorraDatosDireccionEnvio()
        GlabelCPostalEnvio.Text = ""
        GlabelPoblacionEnvio.Text = ""
        GlabelProvinciaEnvio.Text = ""
        GlabelTelefonoEnvio.Text = ""
        GlabelfaxEnvio.Text = ""

    End Sub
#End Region

#Region "Busca en la tabla con select"
    ''' <summary>
    ''' Reads the commercial address for the current Tipo into the commercial labels. CadenaConexion
    ''' must already be set, because the Codigo setter calls this straight away. An exception from
    ''' opening the connection or from ExecuteNonQuery propagates to whoever set Codigo.
    ''' </summary>
    Private Sub Busca(ByVal Codigo As Integer)
        ' The labels are blanked before the connection opens, so a failed lookup leaves them empty
        ' instead of showing the previous record. The fiscal labels are blanked here too, although
        ' Busca itself never refills them; they are filled again only when the fiscal tab is
        ' selected.
        DireccionComercial = ""
        DireccionFiscal = ""
        CPComercial = ""
        CPFiscal = ""
        PoblacionComercial = ""
        PoblacionFiscal = ""
        ProvinciaComercial = ""
        ProvinciaFiscal = ""
        TelefonoComercial = ""
        FaxComercial = ""
        FaxFiscal = ""
        NIF = ""
        Mensaje = ""
        Dim Cn As New SqlConnection

        Cn = New SqlConnection(CadenaConexion)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Try
            With Cmd
                .Connection = Cn
                ' Both branches send the same parameters and read the same outputs; they differ
                ' only in the procedure name. Cliente calls gestion_LeeDatosDireccionCliente and
                ' Proveedor calls gestion_LeeDatosDireccionProveedor. Any other TipoCP value
                ' matches no branch, runs nothing and leaves the labels blank.
                Select Case Tipo
                    Case TipoCP.Cliente

                        .CommandText = "dbo.gestion_LeeDatosDireccionCliente"
                        .CommandType = CommandType.StoredProcedure

                        ' The code is sent as Decimal from Me.Codigo, which the Codigo setter has
                        ' already assigned, so it equals the argument.
                        Dim ParaCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
                        ParaCodigo.Value = Me.Codigo
                        .Parameters.Add(ParaCodigo)

                        ' No Size is set, so SqlClient takes each output buffer's size from the
                        ' initial value's length. Space(250) allows up to 250 characters back,
                        ' while @CP's Space(5) allows five, and a longer value from the procedure
                        ' would be cut to that length.
                        Dim paraDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
                        paraDireccion.Value = Space(250)
                        paraDireccion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraDireccion)

                        Dim paraCP As New SqlParameter("@CP", SqlDbType.Char)
                        paraCP.Value = Space(5)
                        paraCP.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCP)

                        Dim paraPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
                        paraPoblacion.Value = Space(250)
                        paraPoblacion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraPoblacion)

                        Dim paraProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
                        paraProvincia.Value = Space(25)
                        paraProvincia.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraProvincia)

                        Dim paraTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
                        paraTelefono.Value = Space(15)
                        paraTelefono.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraTelefono)

                        Dim paraFax As New SqlParameter("@Fax", SqlDbType.Char)
                        paraFax.Value = Space(15)
                        paraFax.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraFax)

                        Dim paraCIF As New SqlParameter("@CIF", SqlDbType.Char)
                        paraCIF.Value = Space(15)
                        paraCIF.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCIF)

                        Dim paraMensaje As New SqlParameter("@Mensaje", SqlDbType.[Char])
                        paraMensaje.Value = Space(250)
                        paraMensaje.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraMensaje)

                        ' The InputOutput parameters hold the procedure's values only after the
                        ' command has run, so the label assignments must follow this call.
                        Cmd.ExecuteNonQuery()

                        ' Each Object value is converted to String implicitly and assigned as
                        ' returned, without trimming.
                        DireccionComercial = .Parameters("@Direccion").Value
                        CPComercial = .Parameters("@CP").Value
                        PoblacionComercial = .Parameters("@Poblacion").Value
                        ProvinciaComercial = .Parameters("@Provincia").Value
                        TelefonoComercial = .Parameters("@Telefono").Value
                        FaxComercial = .Parameters("@Fax").Value
                        NIF = .Parameters("@CIF").Value
                        Mensaje = .Parameters("@Mensaje").Value
                    Case TipoCP.Proveedor
                        .CommandText = "dbo.gestion_LeeDatosDireccionProveedor"
                        .CommandType = CommandType.StoredProcedure

                        Dim ParaCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
                        ParaCodigo.Value = Me.Codigo
                        .Parameters.Add(ParaCodigo)

                        Dim paraDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
                        paraDireccion.Value = Space(250)
                        paraDireccion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraDireccion)

                        Dim paraCP As New SqlParameter("@CP", SqlDbType.Char)
                        paraCP.Value = Space(5)
                        paraCP.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCP)

                        Dim paraPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
                        paraPoblacion.Value = Space(250)
                        paraPoblacion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraPoblacion)

                        Dim paraProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
                        paraProvincia.Value = Space(25)
                        paraProvincia.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraProvincia)

                        Dim paraTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
                        paraTelefono.Value = Space(15)
                        paraTelefono.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraTelefono)

                        Dim paraFax As New SqlParameter("@Fax", SqlDbType.Char)
                        paraFax.Value = Space(15)
                        paraFax.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraFax)

                        Dim paraCIF As New SqlParameter("@CIF", SqlDbType.Char)
                        paraCIF.Value = Space(15)
                        paraCIF.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCIF)

                        Dim paraMensaje As New SqlParameter("@Mensaje", SqlDbType.[Char])
                        paraMensaje.Value = Space(250)
                        paraMensaje.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraMensaje)

                        Cmd.ExecuteNonQuery()

                        DireccionComercial = .Parameters("@Direccion").Value
                        CPComercial = .Parameters("@CP").Value
                        PoblacionComercial = .Parameters("@Poblacion").Value
                        ProvinciaComercial = .Parameters("@Provincia").Value
                        TelefonoComercial = .Parameters("@Telefono").Value
                        FaxComercial = .Parameters("@Fax").Value
                        NIF = .Parameters("@CIF").Value
                        Mensaje = .Parameters("@Mensaje").Value
                End Select
            End With

        Finally
            ' Runs on success and on failure: the command is disposed and the connection closed,
            ' and any exception from ExecuteNonQuery still reaches the code that set Codigo.
            Cmd.Dispose()
            Cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the five shipping labels, then for Cliente calls the shipping procedure with the
    ''' owner code and the shipping number. For Proveedor the connection is opened and closed
    ''' without a query, so the labels stay blank.
    ''' </summary>
    Private Sub BuscaDireccionEnvio(ByVal Codigo As Integer)
        GlabelCPostalEnvio.Text = ""
        GlabelPoblacionEnvio.Text = ""
        GlabelProvinciaEnvio.Text = ""
        GlabelTelefonoEnvio.Text = ""
        GlabelfaxEnvio.Text = ""
        Dim Cn As New SqlConnection

        Cn = New SqlConnection(CadenaConexion)
        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch ex As SqlException
            ' Unlike Busca, a failure to open the connection is shown to the
            ' user here, and then passed on to the caller.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Try
            With Cmd
                .Connection = Cn
                Select Case Tipo
                    Case TipoCP.Cliente
                        .CommandText = "dbo.gestion_LeeDatosDireccionEnvioCliente"
                        .CommandType = CommandType.StoredProcedure

                        Dim ParaCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
                        ParaCodigo.Value = Me.Codigo
                        .Parameters.Add(ParaCodigo)

                        ' The shipping number comes from Me.DireccionEnvio, which the setter
                        ' assigned just before calling here. For example, Codigo 120 and
                        ' DireccionEnvio 2 send 120 as @Codigo and 2 as @nli. If Codigo was never
                        ' set, 0 is sent as @Codigo.
                        Dim ParaDEnvio As New SqlParameter("@nli", SqlDbType.Decimal)
                        ParaDEnvio.Value = Me.DireccionEnvio
                        .Parameters.Add(ParaDEnvio)

                        Dim paraDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
                        paraDireccion.Value = Space(250)
                        paraDireccion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraDireccion)

                        Dim paraCP As New SqlParameter("@CP", SqlDbType.Char)
                        paraCP.Value = Space(5)
                        paraCP.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCP)

                        Dim paraPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
                        paraPoblacion.Value = Space(250)
                        paraPoblacion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraPoblacion)

                        Dim paraProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
                        paraProvincia.Value = Space(25)
                        paraProvincia.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraProvincia)

                        Dim paraTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
                        paraTelefono.Value = Space(15)
                        paraTelefono.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraTelefono)

                        Dim paraFax As New SqlParameter("@Fax", SqlDbType.Char)
                        paraFax.Value = Space(15)
                        paraFax.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraFax)

                        ' Only CP, Poblacion, Provincia, Telefono and Fax are copied to labels
                        ' after the call.
                        Cmd.ExecuteNonQuery()


                        GlabelCPostalEnvio.Text = .Parameters("@CP").Value
                        GlabelPoblacionEnvio.Text = .Parameters("@Poblacion").Value
                        GlabelProvinciaEnvio.Text = .Parameters("@Provincia").Value
                        GlabelTelefonoEnvio.Text = .Parameters("@Telefono").Value
                        GlabelfaxEnvio.Text = .Parameters("@Fax").Value
                    Case TipoCP.Proveedor
                End Select

            End With

        Finally
            ' Always closes the connection, whether or not the query succeeded.
            Cmd.Dispose()
            Cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only raises the event. It loads no data, so what the help button does depends entirely on
    ''' the event's handlers.
    ''' </summary>
    Private Sub GBotonAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GBotonAyuda.Click
        RaiseEvent PintaDireccionEnvio()

    End Sub


    Public Sub New()
        ' Llamada necesaria para el investigador de formularios de Windows Forms.
        InitializeComponent()
        ' The field default is False, so this always removes the shipping page during
        ' construction. A host that wants the page sets VisibleTabPageDireccionEnvio to True
        ' afterwards, which adds it back.
        If Not Me.VisibleTabPageDireccionEnvio Then
            TabControlGeneral.Controls.Remove(TabPageDirecciones)
        End If
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().


    End Sub

#End Region

    ''' <summary>
    ''' The commercial page, index 0, needs no work because the Codigo setter already filled it.
    ''' </summary>
    Private Sub TabControlGeneral_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlGeneral.SelectedIndexChanged
        Select Case TabControlGeneral.SelectedIndex
            Case 0


            ' The fiscal query runs again every time the fiscal page is selected; with Tipo
            ' Proveedor that page is gone and index 1 is another page, so nothing runs. The fiscal
            ' labels are not blanked beforehand.
            Case 1
                If TabControlGeneral.SelectedTab IsNot TabPageFiscal Then Exit Select
                Dim Cn As New SqlConnection

                Cn = New SqlConnection(CadenaConexion)
                Try
                    ' Unlike Busca, a failure to open here shows the message and returns without
                    ' rethrowing. No exception leaves the event handler, and the fiscal labels
                    ' keep what they held before.
                    If Cn.State <> ConnectionState.Open Then Cn.Open()
                Catch ex As SqlException
                    MessageBox.Show(ex.Message)
                    Exit Sub
                End Try

                Dim Cmd As New SqlCommand
                Try
                    With Cmd
                        .Connection = Cn
                        ' This always calls the Cliente fiscal procedure, whatever Tipo is. It is
                        ' reached only while the fiscal page exists, and Proveedor removes that
                        ' page. If Codigo was never set, it queries with 0.
                        .CommandText = "dbo.gestion_LeeDatosDireccionFiscalCliente"
                        .CommandType = CommandType.StoredProcedure

                        Dim ParaCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
                        ParaCodigo.Value = Me.Codigo
                        .Parameters.Add(ParaCodigo)

                        Dim paraDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
                        paraDireccion.Value = Space(250)
                        paraDireccion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraDireccion)

                        Dim paraCP As New SqlParameter("@CP", SqlDbType.Char)
                        paraCP.Value = Space(5)
                        paraCP.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCP)

                        Dim paraPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
                        paraPoblacion.Value = Space(250)
                        paraPoblacion.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraPoblacion)

                        Dim paraProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
                        paraProvincia.Value = Space(25)
                        paraProvincia.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraProvincia)

                        Dim paraTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
                        paraTelefono.Value = Space(15)
                        paraTelefono.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraTelefono)

                        Dim paraFax As New SqlParameter("@Fax", SqlDbType.Char)
                        paraFax.Value = Space(15)
                        paraFax.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraFax)

                        Dim paraCIF As New SqlParameter("@CIF", SqlDbType.Char)
                        paraCIF.Value = Space(15)
                        paraCIF.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraCIF)

                        Dim paraMensaje As New SqlParameter("@Mensaje", SqlDbType.[Char])
                        paraMensaje.Value = Space(250)
                        paraMensaje.Direction = ParameterDirection.InputOutput
                        .Parameters.Add(paraMensaje)

                        Cmd.ExecuteNonQuery()

                        ' The fiscal read overwrites the shared NIF and Mensaje labels. Going back
                        ' to index 0 runs nothing, so the commercial values Busca put there are
                        ' not restored until Codigo is assigned again.
                        DireccionFiscal = .Parameters("@Direccion").Value
                        CPFiscal = .Parameters("@CP").Value
                        PoblacionFiscal = .Parameters("@Poblacion").Value
                        ProvinciaFiscal = .Parameters("@Provincia").Value
                        TelefonoFiscal = .Parameters("@Telefono").Value
                        FaxFiscal = .Parameters("@Fax").Value
                        NIF = .Parameters("@CIF").Value
                        Mensaje = .Parameters("@Mensaje").Value

                    End With

                Finally
                    ' Disposes the command and closes the connection even when the query throws.
                    ' That exception is not caught here and leaves the event handler.
                    Cmd.Dispose()
                    Cn.Close()
                End Try
        End Select
    End Sub

#Region "Los Eventos de dirección"

#End Region
End Class
