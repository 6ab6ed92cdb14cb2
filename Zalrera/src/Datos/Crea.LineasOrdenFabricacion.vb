' Inserts one production-order line by calling the stored procedure
' dbo.gestion_NuevoOrdenFabricacion2 and returns the integer code that the procedure gives back.
' The function opens its own SqlConnection from the connection string it receives. It then binds
' every argument to a typed SqlParameter of the same name, plus a ReturnValue parameter. After
' running the command it reads the return code and closes the connection in a Finally block.
' Option Strict Off lets implicit narrowing conversions compile without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Crea
#Region "Funciones de creación"

	 
    ''' <summary>
    ''' The result is the procedure's RETURN value after narrowing to Short. A procedure that ends
    ''' without an explicit RETURN yields 0. The caller supplies every column value. Nothing here
    ''' validates or defaults them, so an empty string or zero reaches the procedure unchanged. Any
    ''' SqlException from opening or executing propagates to the caller.
    ''' </summary>
    Public Function NuevoOrdenFabricacionL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer
        'Abrimos la conexión
        Dim Conect As New SqlConnection(CadenaConexion)
        ' Regs is assigned only after ExecuteNonQuery succeeds. If execution or the conversion
        ' throws, the Return below is never reached.
        Dim Regs As Integer
        Try
            ' A freshly constructed SqlConnection is in the Closed state, so Open runs on every
            ' call here.
            If Conect.State <> ConnectionState.Open Then
                Conect.Open()
            End If
        Catch ex As SqlException
            ' The message box reports the failure to the user. The bare Throw then rethrows the
            ' same exception with its stack trace intact, so no command is built and the caller
            ' still sees the error.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        'Definimos la llamada al procedimiento almacendo
        Dim Comm As New SqlCommand
        Comm.Connection = Conect
        ' The procedure must declare a parameter matching each name added below. SqlClient sends
        ' stored-procedure parameters by name, so the order of the Add calls need not follow the
        ' procedure's declaration order.
        Comm.CommandText = "dbo.gestion_NuevoOrdenFabricacion2"
        ' With CommandType.StoredProcedure, CommandText is taken as the procedure name rather than
        ' as a SQL batch.
        Comm.CommandType = CommandType.StoredProcedure
        'Definimos los parámetros
        Dim prmEje As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEje.Value = Ejercicio
        Comm.Parameters.Add(prmEje)
        Dim prmCen As New SqlParameter("@Idcentro", SqlDbType.Int)
        prmCen.Value = Centro
        Comm.Parameters.Add(prmCen)
        ' A Char parameter created without a Size takes its length from the assigned string. A
        ' Serie of "A" is sent as char(1). If the string is Nothing, the parameter has no value
        ' and SQL Server treats it as not supplied.
        Dim prmSer As New SqlParameter("@Serie", SqlDbType.Char)
        prmSer.Value = Serie
        Comm.Parameters.Add(prmSer)
        ' Numero, Cliente, Nli and the other document numbers arrive as Integer but are sent as
        ' Decimal. Every Integer fits exactly, so 1234 is sent as 1234 with no rounding.
        Dim prmNum As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNum.Value = Numero
        Comm.Parameters.Add(prmNum)
        Dim prmCli As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmCli.Value = Cliente
        Comm.Parameters.Add(prmCli)
        Dim prmNli As New SqlParameter("@Nli", SqlDbType.Decimal)
        prmNli.Value = Nli
        Comm.Parameters.Add(prmNli)
        Dim prmArt As New SqlParameter("@Idarticulo", SqlDbType.Char)
        prmArt.Value = Articulo
        Comm.Parameters.Add(prmArt)
        ' Descripcion is sent as Unicode NVarChar, so characters outside the database code page
        ' survive. Its length is inferred from the value, like the Char parameters.
        Dim prmDes As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        prmDes.Value = Descripcion
        Comm.Parameters.Add(prmDes)
        Dim prmCan As New SqlParameter("@Cantidad", SqlDbType.Float)
        prmCan.Value = Cantidad
        Comm.Parameters.Add(prmCan)
        ' SQL money keeps four decimal places, so the Double values for Precio, Dtoeuros and the
        ' two euro commissions are rounded on the way in. For example, 12.34567 is stored as
        ' 12.3457.
        Dim prmPre As New SqlParameter("@Precio", SqlDbType.Money)
        prmPre.Value = Precio
        Comm.Parameters.Add(prmPre)
        Dim prmDt1 As New SqlParameter("@Dto", SqlDbType.Float)
        prmDt1.Value = Dto
        Comm.Parameters.Add(prmDt1)
        Dim prmDt2 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        prmDt2.Value = Dtolinea
        Comm.Parameters.Add(prmDt2)
        Dim prmCom1 As New SqlParameter("@Comision1", SqlDbType.Float)
        prmCom1.Value = Comision1
        Comm.Parameters.Add(prmCom1)
        Dim prmCom2 As New SqlParameter("@Comision2", SqlDbType.Float)
        prmCom2.Value = Comision2
        Comm.Parameters.Add(prmCom2)
        Dim prmPverde As New SqlParameter("@Idpverde", SqlDbType.Int)
        prmPverde.Value = Idpverde
        Comm.Parameters.Add(prmPverde)
        Dim prmIva As New SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        Comm.Parameters.Add(prmIva)
        Dim prmAlm As New SqlParameter("@Idalmacen", SqlDbType.Int)
        prmAlm.Value = Idalmacen
        Comm.Parameters.Add(prmAlm)
        Dim prmDtokilo As New SqlParameter("@Dtokilo", SqlDbType.Float)
        prmDtokilo.Value = Dtokilo
        Comm.Parameters.Add(prmDtokilo)
        Dim prmDtoeuros As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        prmDtoeuros.Value = Dtoeuros
        Comm.Parameters.Add(prmDtoeuros)
        Dim prmComieuros1 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        prmComieuros1.Value = Comisioneuros1
        Comm.Parameters.Add(prmComieuros1)
        Dim prmComieuros2 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        prmComieuros2.Value = Comisioneuros2
        Comm.Parameters.Add(prmComieuros2)
        Dim prmCanserv As New SqlParameter("@Canservida", SqlDbType.Float)
        prmCanserv.Value = Canservida
        Comm.Parameters.Add(prmCanserv)
        ' Bit parameters take the Boolean directly: True is sent as 1 and False as 0. The same
        ' holds for Fijo and Marco below.
        Dim prmLinco As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        prmLinco.Value = Lineacompleta
        Comm.Parameters.Add(prmLinco)
        Dim prmCaj As New SqlParameter("@Cajas", SqlDbType.Int)
        prmCaj.Value = Cajas
        Comm.Parameters.Add(prmCaj)
        Dim prmLar As New SqlParameter("@Largo", SqlDbType.Float)
        prmLar.Value = Largo
        Comm.Parameters.Add(prmLar)
        Dim prmAnc As New SqlParameter("@Ancho", SqlDbType.Float)
        prmAnc.Value = Ancho
        Comm.Parameters.Add(prmAnc)
        Dim prmAlt As New SqlParameter("@Alto", SqlDbType.Float)
        prmAlt.Value = Alto
        Comm.Parameters.Add(prmAlt)
        Dim prmNSer As New SqlParameter("@Nserie", SqlDbType.Char)
        prmNSer.Value = Nserie
        Comm.Parameters.Add(prmNSer)
        Dim prmTal As New SqlParameter("@Idtalla", SqlDbType.Int)
        prmTal.Value = Idtalla
        Comm.Parameters.Add(prmTal)
        Dim prmCol As New SqlParameter("@Idcolor", SqlDbType.Int)
        prmCol.Value = Idcolor
        Comm.Parameters.Add(prmCol)
        Dim prmMod As New SqlParameter("@Idmodelo", SqlDbType.Int)
        prmMod.Value = idmodelo
        Comm.Parameters.Add(prmMod)
        Dim prmIdAca As New SqlParameter("@Idacabado", SqlDbType.Int)
        prmIdAca.Value = Idacabado
        Comm.Parameters.Add(prmIdAca)
        Dim prmIdPla As New SqlParameter("@Idplaca", SqlDbType.Int)
        prmIdPla.Value = Idplaca
        Comm.Parameters.Add(prmIdPla)
        Dim prmSuplemento As New SqlParameter("@Suplemento", SqlDbType.Float)
        prmSuplemento.Value = Suplemento
        Comm.Parameters.Add(prmSuplemento)
        Dim prmTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        Comm.Parameters.Add(prmTipo)
        ' Cantidadb is a second Double quantity, sent as Float like Cantidad, so fractional values
        ' pass without rounding.
        Dim prmCantidadb As New SqlParameter("@Cantidadb", SqlDbType.Float)
        prmCantidadb.Value = Cantidadb
        Comm.Parameters.Add(prmCantidadb)
        Dim prmIdpartida As New SqlParameter("@Idpartida", SqlDbType.Int)
        prmIdpartida.Value = Idpartida
        Comm.Parameters.Add(prmIdpartida)
        Dim prmIdincidencia As New SqlParameter("@Idincidencia", SqlDbType.Int)
        prmIdincidencia.Value = Idincidencia
        Comm.Parameters.Add(prmIdincidencia)
        Dim prmPeso As New SqlParameter("@Peso", SqlDbType.Float)
        prmPeso.Value = Peso
        Comm.Parameters.Add(prmPeso)
        Dim prmIdembalaje As New SqlParameter("@Idembalaje", SqlDbType.Int)
        prmIdembalaje.Value = Idembalaje
        Comm.Parameters.Add(prmIdembalaje)
        ' Descripcion2 and Observaciones use non-Unicode Char, unlike Descripcion. Their text is
        ' therefore converted to the database code page, and their length follows the value passed
        ' in.
        Dim prmDescripcion2 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        prmDescripcion2.Value = Descripcion2
        Comm.Parameters.Add(prmDescripcion2)
        Dim prmObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
        prmObservaciones.Value = Observaciones
        Comm.Parameters.Add(prmObservaciones)
        Dim prmIdarticulo2 As New SqlParameter("@Idarticulo2", SqlDbType.Char)
        prmIdarticulo2.Value = Idarticulo2
        Comm.Parameters.Add(prmIdarticulo2)
        Dim prmSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
        prmSeriedoc.Value = Seriedoc
        Comm.Parameters.Add(prmSeriedoc)
        ' Numerodoc pairs with the Seriedoc Char parameter above, using the same series-as-Char,
        ' number-as-Decimal pattern as the document pairs near the end.
        Dim prmNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        prmNumerodoc.Value = Numerodoc
        Comm.Parameters.Add(prmNumerodoc)
        Dim prmIdusuario As New SqlParameter("@Idusuario", SqlDbType.Int)
        prmIdusuario.Value = Idusuario
        Comm.Parameters.Add(prmIdusuario)
        Dim prmFijo As New SqlParameter("@Fijo", SqlDbType.Bit)
        prmFijo.Value = Fijo
        Comm.Parameters.Add(prmFijo)
        Dim prmMarco As New SqlParameter("@Marco", SqlDbType.Bit)
        prmMarco.Value = Marco
        Comm.Parameters.Add(prmMarco)
        ' The dimension parameters come in alto/ancho pairs, one pair per panel name. Each pair is
        ' passed through unchanged as Float, and no relation between them is checked here.
        Dim prmllAltura As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        prmllAltura.Value = lateralizquierdoalto
        Comm.Parameters.Add(prmllAltura)
        Dim prmllAncho As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        prmllAncho.Value = lateralizquierdoancho
        Comm.Parameters.Add(prmllAncho)
        Dim prmlrAltura As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        prmlrAltura.Value = lateralderechoalto
        Comm.Parameters.Add(prmlrAltura)
        Dim prmlrAncho As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        prmlrAncho.Value = lateralderechoancho
        Comm.Parameters.Add(prmlrAncho)
        Dim prmflAltura As New SqlParameter("@frontalalto", SqlDbType.Float)
        prmflAltura.Value = frontalalto
        Comm.Parameters.Add(prmflAltura)
        Dim prmflAncho As New SqlParameter("@frontalancho", SqlDbType.Float)
        prmflAncho.Value = frontalancho
        Comm.Parameters.Add(prmflAncho)
        ' tipomarco and tipoplegable are plain Int codes. Their meaning is defined by the
        ' procedure, and this code forwards them as given.
        Dim prmTipomarco As New SqlParameter("@tipomarco", SqlDbType.Int)
        prmTipomarco.Value = tipomarco
        Comm.Parameters.Add(prmTipomarco)
        Dim prmTipoplegable As New SqlParameter("@tipoplegable", SqlDbType.Int)
        prmTipoplegable.Value = tipoplegable
        Comm.Parameters.Add(prmTipoplegable)
        Dim prmPdAltura As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        prmPdAltura.Value = plegablederechoalto
        Comm.Parameters.Add(prmPdAltura)
        Dim prmPdAncho As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        prmPdAncho.Value = plegablederechoancho
        Comm.Parameters.Add(prmPdAncho)
        Dim prmPiAltura As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        prmPiAltura.Value = plegableizquierdoalto
        Comm.Parameters.Add(prmPiAltura)
        Dim prmPiAncho As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        prmPiAncho.Value = plegableizquierdoancho
        Comm.Parameters.Add(prmPiAncho)
        ' ruta goes as Unicode NVarChar with its length taken from the string, the same as
        ' Descripcion.
        Dim prmRuta As New SqlParameter("@ruta", SqlDbType.NVarChar)
        prmRuta.Value = ruta
        Comm.Parameters.Add(prmRuta)
        Dim prmFaltura As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        prmFaltura.Value = lateralfijoanguloalto
        Comm.Parameters.Add(prmFaltura)
        Dim prmFancho As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        prmFancho.Value = lateralfijoanguloancho
        Comm.Parameters.Add(prmFancho)
        Dim prmfflAltura As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        prmfflAltura.Value = lateralfijofrontalalto
        Comm.Parameters.Add(prmfflAltura)
        Dim prmfflAncho As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        prmfflAncho.Value = lateralfijofrontalancho
        Comm.Parameters.Add(prmfflAncho)
        ' Five series/number pairs follow: serieticke, serieoferta, seriepedido, seriealbaran and
        ' seriefactura, each paired with its number. In every pair the series is Char and the
        ' number is Decimal, matching the Serie/Numero pair at the top.
        Dim prmSerieTicke As New SqlParameter("@serieticke", SqlDbType.Char)
        prmSerieTicke.Value = serieticke
        Comm.Parameters.Add(prmSerieTicke)
        Dim prmNumTicke As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        prmNumTicke.Value = numeroticke
        Comm.Parameters.Add(prmNumTicke)

        Dim prmSerieOferta As New SqlParameter("@serieoferta", SqlDbType.Char)
        prmSerieOferta.Value = serieoferta
        Comm.Parameters.Add(prmSerieOferta)
        Dim prmNumOferta As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        prmNumOferta.Value = numerooferta
        Comm.Parameters.Add(prmNumOferta)

        Dim prmSeriePedido As New SqlParameter("@seriepedido", SqlDbType.Char)
        prmSeriePedido.Value = seriepedido
        Comm.Parameters.Add(prmSeriePedido)
        Dim prmNumPedido As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        prmNumPedido.Value = numeropedido
        Comm.Parameters.Add(prmNumPedido)

        Dim prmSerieAlbaran As New SqlParameter("@seriealbaran", SqlDbType.Char)
        prmSerieAlbaran.Value = seriealbaran
        Comm.Parameters.Add(prmSerieAlbaran)
        Dim prmNumAlbaran As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        prmNumAlbaran.Value = numeroalbaran
        Comm.Parameters.Add(prmNumAlbaran)

        Dim prmSerieFactura As New SqlParameter("@seriefactura", SqlDbType.Char)
        prmSerieFactura.Value = seriefactura
        Comm.Parameters.Add(prmSerieFactura)
        Dim prmNumFactura As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        prmNumFactura.Value = numerofactura
        Comm.Parameters.Add(prmNumFactura)

        ' This parameter receives the procedure's RETURN value rather than sending one. SqlClient
        ' recognises it by its ReturnValue direction, and its Value is filled only after the
        ' command finishes executing.
        Dim prmVR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmVR.Direction = ParameterDirection.ReturnValue
        Comm.Parameters.Add(prmVR)
        'Ejecutamos el procedimiento almacenado
        Try
            ' The affected-row count returned by ExecuteNonQuery is discarded. The result of the
            ' call comes from the return-value parameter read on the next statement.
            Comm.ExecuteNonQuery()
            ' The return value passes through CShort, so only codes from -32768 to 32767 convert. A
            ' larger code throws OverflowException.
            Regs = CShort(Comm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether execution succeeds, the procedure raises an error, or the CShort
            ' conversion overflows. A connection opened above is therefore closed before any
            ' exception leaves the function.
            Conect.Close()
        End Try
        ' On success this is the narrowed return code. For example, a procedure that ends with
        ' RETURN 5 makes the function return 5, and one with no RETURN makes it return 0.
        Return Regs
    End Function


#End Region

End Class
End Namespace
