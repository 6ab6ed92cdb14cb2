' Base form that keeps the user's last company and fiscal year, offers empty overridable hooks for
' data forms, and reads user and company data from SQL Server. DatosUsuario calls the stored
' procedure ges_LeeUltUsuario with the login and password. It copies the results into the last
' company and year, the button permissions, the supervisor and properties flags, and idUsuario. It
' then calls PathBD with the company it just read, which fills DirectorioBD and NombreEmpresa.
' Each method opens and closes its own connection from the same connection string.
Option Strict On
Imports System.ComponentModel
Imports Zalrera.Datos
Namespace IU

    Public Class FormularioInicio
        Inherits Zalrera.IU.ClaseFormulario

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' Holds 0 until DatosUsuario copies the company returned by the stored procedure into it.
        ''' </summary>
        Private intUltEmpresa As Integer = 0
        <DefaultValue(0), Category("ZalreRa"), Description("Ultima empresa que el usuario entra ")> _
        Public Property UltEmpresa() As Integer
            Get
                Return intUltEmpresa
            End Get
            Set(ByVal Value As Integer)
                intUltEmpresa = Value
            End Set
        End Property

        Private intUltEjercicio As Integer = 0
        <DefaultValue(0), Category("ZalreRa"), Description("Ultimo ejercicio que el usuario entra ")> _
         Public Property UltEjercicio() As Integer
            Get
                Return intUltEjercicio
            End Get
            Set(ByVal Value As Integer)
                intUltEjercicio = Value
            End Set
        End Property

        'Formulario principal para la conexión y el logueo con las bases de datos
        'y principal para que herencien los formularios de datos 
#Region "Sobrecargadas"
        'Sobrecargadas a los botones
        Public Overridable Sub ImprimeDocumento()
        End Sub
        ''' <summary>
        ''' These hooks are empty here, so calling them on this class does nothing until a derived
        ''' form overrides them.
        ''' </summary>
        Public Overridable Sub IniciaControles()
        End Sub
        Public Overridable Sub CompruebaCambios()
        End Sub
        Public Overridable Sub PintaDatos()
        End Sub
        Public Overridable Sub ActualizaDatos()
        End Sub
        Public Overridable Sub RemoveBindings()
        End Sub
        Public Overridable Sub AddBindings()
        End Sub
        Public Sub ActualizaFormulario()
        End Sub
#End Region
        ''' <summary>
        ''' Runs one stored procedure call and then PathBD. If the call fails, the exception
        ''' propagates and PathBD is not reached.
        ''' </summary>
        Public Sub DatosUsuario(ByVal Cadena As String, ByVal Usuario As String, ByVal Password As String)

            Dim cn As New SqlClient.SqlConnection(Cadena)
            Dim cm As SqlClient.SqlCommand
            Dim loginUsuario As SqlClient.SqlParameter
            Dim passwordUsuario As SqlClient.SqlParameter
            Dim parUltEmpresa As SqlClient.SqlParameter
            Dim parUltEjercicio As SqlClient.SqlParameter
            Dim parIdUsuario As SqlClient.SqlParameter
            Dim Nuevo As SqlClient.SqlParameter
            Dim Borrar As SqlClient.SqlParameter
            Dim Imprime As SqlClient.SqlParameter
            Dim parSupervisor As SqlClient.SqlParameter
            Dim parPropiedades As SqlClient.SqlParameter


            ' Abre la conexión.
            Try
                ' A connection created on the line above starts closed, so Open always runs. On a
                ' SqlException the message is shown to the user, and the exception is then
                ' rethrown to the caller.
                If cn.State <> ConnectionState.Open Then cn.Open()
            Catch ex As SqlClient.SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            ' Crea el objeto command.
            cm = New SqlClient.SqlCommand

            ' Utiliza la conexión abierta.
            cm.Connection = cn

            ' Indica que se va a ejecutar un procedimiento almacenado.
            cm.CommandText = "dbo.ges_LeeUltUsuario"
            cm.CommandType = CommandType.StoredProcedure


            ' Agrega los parámetros de entrada y salida.
            loginUsuario = New SqlClient.SqlParameter("@login", SqlDbType.NVarChar)
            loginUsuario.Value = Usuario
            cm.Parameters.Add(loginUsuario)
            passwordUsuario = New SqlClient.SqlParameter("@password", SqlDbType.NVarChar)
            passwordUsuario.Value = Password
            cm.Parameters.Add(passwordUsuario)

            ' Every output parameter is declared InputOutput with a starting value of 0, so the
            ' procedure receives 0 and the value it sets is read back after the call.
            parUltEmpresa = New SqlClient.SqlParameter("@Empresa", SqlDbType.Int)
            parUltEmpresa.Value = 0
            parUltEmpresa.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(parUltEmpresa)

            parUltEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
            parUltEjercicio.Value = 0
            parUltEjercicio.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(parUltEjercicio)

            parIdUsuario = New SqlClient.SqlParameter("@idUsuario", SqlDbType.Int)
            parIdUsuario.Value = 0
            parIdUsuario.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(parIdUsuario)

            Nuevo = New SqlClient.SqlParameter("@Nuevo", SqlDbType.Bit)
            Nuevo.Value = 0
            Nuevo.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(Nuevo)

            Borrar = New SqlClient.SqlParameter("@Borra", SqlDbType.Bit)
            Borrar.Value = 0
            Borrar.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(Borrar)

            Imprime = New SqlClient.SqlParameter("@Imprime", SqlDbType.Bit)
            Imprime.Value = 0
            Imprime.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(Imprime)

            parSupervisor = New SqlClient.SqlParameter("@Supervisor", SqlDbType.Bit)
            parSupervisor.Value = 0
            parSupervisor.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(parSupervisor)

            parPropiedades = New SqlClient.SqlParameter("@Propiedades", SqlDbType.Bit)
            parPropiedades.Value = 0
            parPropiedades.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(parPropiedades)

            ' Ejecuta el procedimiento almacenado.
            Try
                cm.ExecuteNonQuery()

                ' Recoge los valores de los parámetros de salida.
                UltEjercicio = CType(cm.Parameters("@Ejercicio").Value, Integer)
                UltEmpresa = CType(cm.Parameters("@Empresa").Value, Integer)

                ' A NULL bit output leaves the matching property at whatever value it already had.
                If Not IsDBNull(cm.Parameters("@Nuevo").Value) Then
                    BtnNuevo = CType(cm.Parameters("@Nuevo").Value, Boolean)
                End If
                If Not IsDBNull(cm.Parameters("@Borra").Value) Then
                    BtnBorra = CType(cm.Parameters("@Borra").Value, Boolean)
                End If
                If Not IsDBNull(cm.Parameters("@Imprime").Value) Then
                    BtnImprime = CType(cm.Parameters("@Imprime").Value, Boolean)
                End If
                If Not IsDBNull(cm.Parameters("@Supervisor").Value) Then
                    Supervisor = CType(cm.Parameters("@Supervisor").Value, Boolean)
                End If
                If Not IsDBNull(cm.Parameters("@Propiedades").Value) Then
                    Propiedades = CType(cm.Parameters("@Propiedades").Value, Boolean)
                End If
                ' BtnGuarda is turned off when either the new or the delete permission is missing.
                ' For example, Nuevo = 1 and Borra = 0 gives True Or False, so BtnGuarda becomes
                ' False. When both permissions are present, BtnGuarda is left unchanged rather
                ' than set to True.
                If (Not (BtnNuevo) Or Not (BtnBorra)) Then
                    BtnGuarda = False
                End If

                idUsuario = CType(cm.Parameters("@idUsuario").Value, Integer)
            Finally
                ' The connection is closed whether or not ExecuteNonQuery or a conversion throws.
                cn.Close()
            End Try

            ' The company passed here is the one just read, so the path and company name match the
            ' user's last company.
            PathBD(Cadena, UltEmpresa)

        End Sub

        ''' <summary>
        ''' Looks up the data directory and company name for one company code through
        ''' ges_LeePathEmpresa, and stores them in DirectorioBD and NombreEmpresa.
        ''' </summary>
        Public Sub PathBD(ByVal Cadena As String, ByVal CodigoEmpresa As Integer)

            Dim cn As New SqlClient.SqlConnection(Cadena)
            Dim cm As SqlClient.SqlCommand
            Dim Empre As SqlClient.SqlParameter
            Dim Path As SqlClient.SqlParameter
            Dim NombreF As SqlClient.SqlParameter

            ' Abre la conexión.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
            Catch ex As SqlClient.SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            ' Crea el objeto command.
            cm = New SqlClient.SqlCommand

            ' Utiliza la conexión abierta.
            cm.Connection = cn

            ' Indica que se va a ejecutar un procedimiento almacenado.
            cm.CommandText = "dbo.ges_LeePathEmpresa"
            cm.CommandType = CommandType.StoredProcedure


            ' Agrega los parámetros de entrada y salida.
            Empre = New SqlClient.SqlParameter("@Empre", SqlDbType.Int)
            Empre.Value = CodigoEmpresa
            cm.Parameters.Add(Empre)

            Path = New SqlClient.SqlParameter("@Path", SqlDbType.Char)
            ' The space-filled starting values give the InputOutput text parameters a length of
            ' 255 and 200 characters, which sizes the space for the text the procedure returns.
            Path.Value = Space(255)
            Path.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(Path)

            NombreF = New SqlClient.SqlParameter("@NombreF", SqlDbType.NVarChar)
            NombreF.Value = Space(200)
            NombreF.Direction = ParameterDirection.InputOutput
            cm.Parameters.Add(NombreF)

            ' Ejecuta el procedimiento almacenado.
            Try
                cm.ExecuteNonQuery()

                ' Both strings are stored exactly as returned, so any padding the procedure leaves
                ' in them is kept.
                DirectorioBD = CType(cm.Parameters("@Path").Value, String)
                NombreEmpresa = CType(cm.Parameters("@NombreF").Value, String)
            Finally
                cn.Close()
            End Try
        End Sub

    End Class
End Namespace
