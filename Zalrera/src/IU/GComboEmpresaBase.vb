' Combo box base that fills its item list from SQL Server using designer-set properties: Servidor
' and BD form a Windows-authenticated connection string, and Cadena is the command text. Lee is
' Overridable, so a derived combo can query a fixed table instead. Tooltip text set through
' ToolTipTex is applied to a private ToolTip at once, without waiting for a mouse event.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Namespace IU

    Public Class GComboEmpresaBase

        Public Sub New()
            MyBase.New()

            'Llamada necesaria para el Diseñador de componentes.
            InitializeComponent()

            'Agregar cualquier inicialización después de la llamada a InitializeComponent()

        End Sub

        Private ToolTip As New System.Windows.Forms.ToolTip

#Region " PROPIEDADES "
        '------------------------------
        '   Nombre de la BD
        '------------------------------
        Private strBD As String = ""
        <DefaultValue(""), Category("Zalrera"), Description("Nombre de la base de datos ")> Public Property BD() As String
            Get
                Return (strBD)
            End Get
            Set(ByVal Value As String)
                strBD = Value
            End Set
        End Property
        '------------------------------
        '   Cadena base de datos
        '------------------------------
        Private strCadena As String = ""
        ''' <summary>
        ''' Executed verbatim as the query by Lee; its result must include a nombrecomercial column,
        ''' because Lee reads each row by that name.
        ''' </summary>
        <DefaultValue(""), Description("Cadena comando a la base de datos "), Category("Zalrera")> Public Property Cadena() As String
            Get
                Return (strCadena)
            End Get
            Set(ByVal Value As String)
                strCadena = Value
            End Set
        End Property
        '------------------------------
        '   Servidor
        '------------------------------
        Private strServidor As String = ""
        ''' <summary>
        ''' Used as-is as the Data Source of the connection, so it must already be plain text; this
        ''' class does not decrypt it.
        ''' </summary>
        <DefaultValue(""), Category("Zalrera"), Description("Servidor ")> Public Property Servidor() As String
            Get
                Return (strServidor)
            End Get
            Set(ByVal Value As String)
                strServidor = Value
            End Set
        End Property
        '------------------------------
        '   Tabla
        '------------------------------
        Private strTabla As String = ""
        <DefaultValue(""), Description("Tabla base de datos "), Category("Zalrera")> Public Property Tabla() As String
            Get
                Return (strTabla)
            End Get
            Set(ByVal Value As String)
                strTabla = Value
            End Set
        End Property

        Private cMiToolT As String
        '   Exponer:  ToolTipText
        <CategoryAttribute("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> Public Property ToolTipTex() As String
            Get
                Return cMiToolT
            End Get

            Set(ByVal Value As String)
                cMiToolT = Value
                ' The tooltip is registered as soon as the text is set, so this control needs no
                ' MouseEnter handler to show it.
                ToolTip.SetToolTip(Me, Value)
            End Set
        End Property
 
#End Region

#Region " PROCEDIMIENTOS "
        '---------------------------------------------------------------------------------------------------------------
        '   NOMBRE: Lee()
        '   OBJETIVO:   Lee empresas
        '   PARAMETROS: N/a
        '---------------------------------------------------------------------------------------------------------------
        Overridable Sub Lee()

            Dim Connection As SqlClient.SqlConnection
            Dim Sql As String
            Dim Command As SqlClient.SqlCommand = Nothing
            Dim DataReader As SqlClient.SqlDataReader = Nothing

            ' Credentials come from the current Windows account (SSPI); for example BD "ventas"
            ' and Servidor "srv1" yield Initial Catalog=ventas;Integrated Security=SSPI;Data
            ' Source=srv1.
            Connection = New SqlClient.SqlConnection("Initial Catalog=" & BD & ";Integrated Security=SSPI;Data Source=" & Servidor)
            Sql = Cadena
            Command = New SqlClient.SqlCommand(Sql, Connection)
            ' Opened before the Try, so if Open throws there is no open connection for Finally to
            ' close and the exception reaches the caller unchanged.
            Connection.Open()
            Try
                DataReader = Command.ExecuteReader
                ' Items are cleared only after ExecuteReader succeeds, so a failing query leaves
                ' the previous list in place.
                Items.Clear()

                While DataReader.Read()
                    Me.Items.Add(DataReader("nombrecomercial"))
                End While

                DataReader.Close()
            Finally
                ' Finally closes the connection whether or not reading throws.
                Connection.Close()
            End Try

        End Sub
#End Region

    End Class

End Namespace
