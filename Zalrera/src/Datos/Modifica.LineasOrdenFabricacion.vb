' Sends one manufacturing-order line to the stored procedure
' dbo.gestion_ActualizaOrdenFabricacionL and hands back that procedure's integer return code. The
' single function opens its own connection from the string it is given. It then adds every
' argument as a typed input parameter, adds a return-value parameter, executes the command and
' reads the code back. No state is kept between calls, and the connection is closed before the
' function returns or rethrows. Option Strict Off lets the late conversions below, such as the
' Integer arguments bound to Decimal parameters, compile without explicit casts.
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Modifica

#Region "Funciones para ejecutar ordenes sql al servidor (update/insert/delete)"
    

    Public Function ActualizaOrdenFabricacion2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' A malformed connection string throws here, outside the Try, so it reaches the caller
        ' without a message box.
        Dim Cn As New SqlConnection(CadenaConexion)

        Try
            ' A freshly constructed SqlConnection starts Closed, so this test always leads to Open
            ' on this path.
            If Cn.State <> ConnectionState.Open Then Cn.Open()
        Catch err As SqlException
            ' The SqlException is shown to the user and then rethrown to the caller.
            MessageBox.Show(err.Message)
            ' Throw with no operand keeps the original stack trace. Only SqlException is caught,
            ' so other exceptions from Open pass straight through without a message box.
            Throw
        End Try


        Dim cmm = New SqlCommand
        Dim prm As SqlParameter
        ' Stays 0 unless the return value is read successfully below.
        Dim ErrPrc As Integer


        cmm.Connection = Cn
        ' With CommandType.StoredProcedure, CommandText is only the procedure name; the arguments
        ' travel as the named parameters added below.
        cmm.CommandText = "dbo.gestion_ActualizaOrdenFabricacionL"
        cmm.CommandType = CommandType.StoredProcedure


        prm = New SqlParameter("@Ejercicio", SqlDbType.Int)
        prm.Value = Ejercicio
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idcentro", SqlDbType.Int)
        prm.Value = Centro
        cmm.Parameters.Add(prm)

        ' No Size is given for this or any other string parameter, so SqlClient infers it from the
        ' length of the value. If the caller passes Nothing, the parameter is sent as if not
        ' supplied, so the procedure's default is used or the call fails when it has none.
        prm = New SqlParameter("@Serie", SqlDbType.Char)
        prm.Value = Serie
        cmm.Parameters.Add(prm)

        ' An Integer is bound to a Decimal parameter with no precision or scale set, so 1234
        ' arrives as decimal 1234. The same pattern is used for the other number-like fields
        ' declared as Decimal.
        prm = New SqlParameter("@Numero", SqlDbType.Decimal)
        prm.Value = Numero
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        prm.Value = Cliente
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Nli", SqlDbType.Int)
        prm.Value = Nli
        cmm.Parameters.Add(prm)

        ' Article codes go as NVarChar (Unicode), while series and some text fields below go as
        ' Char, which is non-Unicode.
        prm = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        prm.Value = Articulo
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        prm.Value = Descripcion
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Cantidad", SqlDbType.Float)
        prm.Value = Cantidad
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Precio", SqlDbType.Float)
        prm.Value = Precio
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Dto", SqlDbType.Float)
        prm.Value = Dto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Dtolinea", SqlDbType.Float)
        prm.Value = Dtolinea
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Comision1", SqlDbType.Float)
        prm.Value = Comision1
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Comision2", SqlDbType.Float)
        prm.Value = Comision2
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idpverde", SqlDbType.Int)
        prm.Value = Pverde
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Iva", SqlDbType.Int)
        prm.Value = Iva
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idalmacen", SqlDbType.Int)
        prm.Value = Almacen
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Dtokilo", SqlDbType.Float)
        prm.Value = Dtokilo
        cmm.Parameters.Add(prm)

        ' The money type keeps four decimal places, so any finer fraction carried by the Double is
        ' not kept. The two commission amounts that follow are bound the same way.
        prm = New SqlParameter("@Dtoeuros", SqlDbType.Money)
        prm.Value = Dtoeuros
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        prm.Value = Comisioneuros1
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        prm.Value = Comisioneuros2
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Canservida", SqlDbType.Float)
        prm.Value = Canservida
        cmm.Parameters.Add(prm)

        ' A Boolean bound to Bit arrives as 1 for True and 0 for False. The same applies to @Fijo
        ' and @Marco.
        prm = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        prm.Value = Lineacompleta
        cmm.Parameters.Add(prm)

        ' Cajas is an Integer here but the parameter is Decimal, so a value such as 12 becomes
        ' decimal 12.
        prm = New SqlParameter("@Cajas", SqlDbType.Decimal)
        prm.Value = Cajas
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Largo", SqlDbType.Float)
        prm.Value = Largo
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Ancho", SqlDbType.Float)
        prm.Value = Ancho
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Alto", SqlDbType.Float)
        prm.Value = Alto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Nserie", SqlDbType.Char)
        prm.Value = Nserie
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idtalla", SqlDbType.Int)
        prm.Value = Talla
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idcolor", SqlDbType.Int)
        prm.Value = Color
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idmodelo", SqlDbType.Int)
        prm.Value = Modelo
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idacabado", SqlDbType.Int)
        prm.Value = Acabado
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idplaca", SqlDbType.Int)
        prm.Value = Placa
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Suplemento", SqlDbType.Float)
        prm.Value = Suplemento
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Tipo", SqlDbType.Int)
        prm.Value = Tipo
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Cantidadb", SqlDbType.Float)
        prm.Value = Cantidadb
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idpartida", SqlDbType.Int)
        prm.Value = Partida
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idincidencia", SqlDbType.Int)
        prm.Value = Incidencia
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Peso", SqlDbType.Float)
        prm.Value = Peso
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idembalaje", SqlDbType.Int)
        prm.Value = Embalaje
        cmm.Parameters.Add(prm)

        ' Unlike @Descripcion, which goes as NVarChar, these two text fields are bound as Char.
        prm = New SqlParameter("@Descripcion2", SqlDbType.Char)
        prm.Value = Descripcion2
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Observaciones", SqlDbType.Char)
        prm.Value = Observaciones
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        prm.Value = Articulo2
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Seriedoc", SqlDbType.Char)
        prm.Value = Seriedoc
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        prm.Value = Numerodoc
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Idusuario", SqlDbType.Int)
        prm.Value = Usuario
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Fijo", SqlDbType.Bit)
        prm.Value = Fijo
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@Marco", SqlDbType.Bit)
        prm.Value = Marco
        cmm.Parameters.Add(prm)

        ' The next block carries paired height (alto) and width (ancho) values for each named
        ' side, passed through unchanged as Float.
        prm = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        prm.Value = lateralizquierdoalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        prm.Value = lateralizquierdoancho
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        prm.Value = lateralderechoalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        prm.Value = lateralderechoancho
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@frontalalto", SqlDbType.Float)
        prm.Value = frontalalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@frontalancho", SqlDbType.Float)
        prm.Value = frontalancho
        cmm.Parameters.Add(prm)

        ' The two type selectors are plain Int codes; their meaning is defined only by the
        ' procedure.
        prm = New SqlParameter("@tipomarco", SqlDbType.Int)
        prm.Value = tipomarco
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@tipoplegable", SqlDbType.Int)
        prm.Value = tipoplegable
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        prm.Value = plegablederechoalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        prm.Value = plegablederechoancho
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        prm.Value = plegableizquierdoalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        prm.Value = plegableizquierdoancho
        cmm.Parameters.Add(prm)

        ' The ruta value is passed as NVarChar with its size inferred from the value, like the
        ' other strings.
        prm = New SqlParameter("@ruta", SqlDbType.NVarChar)
        prm.Value = ruta
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        prm.Value = lateralfijoanguloalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        prm.Value = lateralfijoanguloancho
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        prm.Value = lateralfijofrontalalto
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        prm.Value = lateralfijofrontalancho
        cmm.Parameters.Add(prm)

        ' Four series/number pairs follow: serieticke/numeroticke, serieoferta/numerooferta,
        ' seriepedido/numeropedido and seriealbaran/numeroalbaran. Each series goes as Char and
        ' each number as Decimal, matching the Seriedoc/Numerodoc pair above.
        prm = New SqlParameter("@serieticke", SqlDbType.Char)
        prm.Value = serieticke
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@numeroticke", SqlDbType.Decimal)
        prm.Value = numeroticke
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@serieoferta", SqlDbType.Char)
        prm.Value = serieoferta
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@numerooferta", SqlDbType.Decimal)
        prm.Value = numerooferta
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@seriepedido", SqlDbType.Char)
        prm.Value = seriepedido
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@numeropedido", SqlDbType.Decimal)
        prm.Value = numeropedido
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@seriealbaran", SqlDbType.Char)
        prm.Value = seriealbaran
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        prm.Value = numeroalbaran
        cmm.Parameters.Add(prm)

        prm = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm.Direction = ParameterDirection.ReturnValue
        cmm.Parameters.Add(prm)

        ' An error raised inside the procedure surfaces here as an SqlException. It propagates to
        ' the caller after the Finally closes the connection; the Return below is not reached.
        Try
            ' The affected-row count returned by ExecuteNonQuery is discarded; only the return
            ' code matters to the caller. The return-value parameter is populated only after
            ' execution completes, which is why it is read after this call.
            cmm.ExecuteNonQuery()

            ' CShort narrows to the Short range (-32768 to 32767) before the value widens back to
            ' Integer. A code of 5 gives 5, but a code of 40000 throws OverflowException, which
            ' escapes after the Finally closes the connection.
            ErrPrc = CShort(cmm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing is reached whether or not the procedure ran without an exception.
            Cn.Close()
        End Try

        ' Reached only when both execution and conversion succeeded. The caller interprets the
        ' code; 0 is also what a procedure without RETURN yields.
        Return ErrPrc

    End Function

#End Region

End Class
End Namespace
