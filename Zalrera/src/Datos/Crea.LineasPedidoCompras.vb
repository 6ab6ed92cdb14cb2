' Sends the data for one new purchase order line to the SQL Server stored procedure
' dbo.gestion_NuevoPedidoCompras2 and returns the integer that the procedure hands back through
' RETURN. NuevoPedidoComprasL, a member of the partial class Crea, first opens its own
' SqlConnection from the supplied connection string. It then maps each argument one-to-one onto a
' named, typed procedure parameter and appends a return-value parameter. Finally it executes the
' command and closes the connection in a Finally block. Nothing is shared between calls: each call
' builds a fresh connection and command.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Every field of the line arrives as a separate positional argument, so callers must pass all
    ''' of them in this exact order. None is validated or transformed here beyond the SQL type it is
    ''' tagged with below. The result is whatever integer the procedure returns. Any failure while
    ''' opening or executing propagates to the caller, so no result is returned in that case.
    ''' </summary>
    Public Function NuevoPedidoComprasL(ByVal CadenaConexion As String, _
 ByVal Ejercicio As Integer, _
 ByVal Centro As Integer, _
 ByVal Serie As String, _
 ByVal Numero As Integer, _
 ByVal Cliente As Integer, _
 ByVal Nli As Integer, _
 ByVal Articulo As String, _
     ByVal Descripcion As String, _
 ByVal Cantidad As Double, _
 ByVal Precio As Double, _
 ByVal Dto As Double, _
 ByVal Dtolinea As Double, _
 ByVal Comision1 As Double, _
 ByVal Comision2 As Double, _
 ByVal Idpverde As Integer, _
 ByVal Iva As Integer, _
 ByVal Idalmacen As Integer, _
 ByVal Dtokilo As Double, _
 ByVal Dtoeuros As Double, _
 ByVal Comisioneuros1 As Double, _
 ByVal Comisioneuros2 As Double, _
 ByVal Canservida As Double, _
 ByVal Lineacompleta As Boolean, _
 ByVal Cajas As Integer, _
 ByVal Largo As Double, _
 ByVal Ancho As Double, _
 ByVal Alto As Double, _
 ByVal Nserie As String, _
 ByVal Idtalla As Integer, _
 ByVal Idcolor As Integer, _
 ByVal idmodelo As Integer, _
 ByVal Idacabado As Integer, _
 ByVal Idplaca As Integer, _
 ByVal Suplemento As Double, _
 ByVal Tipo As Integer, _
 ByVal Cantidadb As Double, _
 ByVal Idpartida As Integer, _
 ByVal Idincidencia As Integer, _
 ByVal Peso As Double, _
 ByVal Idembalaje As Integer, _
 ByVal Descripcion2 As String, _
     ByVal Observaciones As String, _
 ByVal Idarticulo2 As String, _
 ByVal Seriedoc As String, _
 ByVal Numerodoc As Integer, _
 ByVal Idusuario As Integer, _
ByVal Fijo As Boolean, _
ByVal Marco As Boolean, _
ByVal lateralizquierdoalto As Double, _
ByVal lateralizquierdoancho As Double, _
ByVal lateralderechoalto As Double, _
ByVal lateralderechoancho As Double, _
ByVal frontalalto As Double, _
ByVal frontalancho As Double, _
ByVal tipomarco As Integer, _
ByVal tipoplegable As Integer, _
ByVal plegablederechoalto As Double, _
ByVal plegablederechoancho As Double, _
ByVal plegableizquierdoalto As Double, _
ByVal plegableizquierdoancho As Double, _
ByVal ruta As String, _
ByVal lateralfijoanguloalto As Double, _
ByVal lateralfijoanguloancho As Double, _
ByVal lateralfijofrontalalto As Double, _
ByVal lateralfijofrontalancho As Double, _
 ByVal serieticke As String, _
ByVal numeroticke As Integer, _
ByVal serieoferta As String, _
ByVal numerooferta As Integer, _
ByVal seriepedido As String, _
ByVal numeropedido As Integer, _
ByVal seriealbaran As String, _
ByVal numeroalbaran As Integer, _
ByVal seriefactura As String, _
ByVal numerofactura As Integer _
 ) As Integer
        ' A new connection is made per call, and SqlClient's default pooling normally keeps this
        ' cheap. Because the object was just created, its State is Closed, so the check below
        ' always reaches Open.
        Dim conexion As SqlConnection = New SqlConnection(CadenaConexion)
        Dim resultado As Integer
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            Else : : End If
        Catch excepcion As SqlException
            ' On a SqlException the message is shown in a dialog and then rethrown with a bare
            ' Throw, which keeps the original stack trace, so the caller still sees the failure.
            ' Other exception types raised by Open are not caught here and pass through without a
            ' dialog.
            MessageBox.Show(excepcion.Message)
            Throw
        End Try
        Dim comando As New SqlCommand
        comando.Connection = conexion
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds each
        ' parameter by its @name. The Add order below therefore does not need to match the
        ' procedure's declaration order, but every name must exist in the procedure.
        comando.CommandText = "dbo.gestion_NuevoPedidoCompras2"
        comando.CommandType = CommandType.StoredProcedure
        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        comando.Parameters.Add(parametro1)
        Dim parametro10 As New SqlParameter("@Idcentro", SqlDbType.Int)
        parametro10.Value = Centro
        comando.Parameters.Add(parametro10)
        ' Char parameters are created without a Size, so SqlClient sizes them from the string's
        ' length at execution. A string argument passed as Nothing leaves Value null, which
        ' SqlClient treats as not supplied rather than as SQL NULL; only DBNull.Value sends NULL.
        Dim parametro13 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro13.Value = Serie
        comando.Parameters.Add(parametro13)
        ' Integer arguments such as Numero are tagged Decimal, and the Integer is converted on the
        ' way, so 1523 is sent as decimal 1523 with no fractional part. The same pairing is used
        ' for every document number in this method.
        Dim parametro16 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro16.Value = Numero
        comando.Parameters.Add(parametro16)
        ' The Cliente argument is bound to the parameter named @Idcliente; only the parameter name
        ' matters for the procedure.
        Dim parametro23 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        parametro23.Value = Cliente
        comando.Parameters.Add(parametro23)
        Dim parametro36 As New SqlParameter("@Nli", SqlDbType.Decimal)
        parametro36.Value = Nli
        comando.Parameters.Add(parametro36)
        Dim parametro43 As New SqlParameter("@Idarticulo", SqlDbType.Char)
        parametro43.Value = Articulo
        comando.Parameters.Add(parametro43)
        ' Descripcion goes as NVarChar, which is Unicode. The Char parameters further down are
        ' non-Unicode, so their text depends on the server collation's code page.
        Dim parametro432 As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parametro432.Value = Descripcion
        comando.Parameters.Add(parametro432)
        ' Float is SQL Server's 8-byte floating type, so a Double such as Cantidad passes through
        ' without loss.
        Dim parametro44 As New SqlParameter("@Cantidad", SqlDbType.Float)
        parametro44.Value = Cantidad
        comando.Parameters.Add(parametro44)
        ' Money keeps four decimal places, so any extra precision in the Double Precio is rounded
        ' away when it is converted. Dtoeuros and the two Comisioneuros values follow the same
        ' rule.
        Dim parametro4 As New SqlParameter("@Precio", SqlDbType.Money)
        parametro4.Value = Precio
        comando.Parameters.Add(parametro4)
        Dim parametro5 As New SqlParameter("@Dto", SqlDbType.Float)
        parametro5.Value = Dto
        comando.Parameters.Add(parametro5)
        Dim parametro6 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        parametro6.Value = Dtolinea
        comando.Parameters.Add(parametro6)
        Dim parametro7 As New SqlParameter("@Comision1", SqlDbType.Float)
        parametro7.Value = Comision1
        comando.Parameters.Add(parametro7)
        Dim parametro8 As New SqlParameter("@Comision2", SqlDbType.Float)
        parametro8.Value = Comision2
        comando.Parameters.Add(parametro8)
        Dim parametro9 As New SqlParameter("@Idpverde", SqlDbType.Int)
        parametro9.Value = Idpverde
        comando.Parameters.Add(parametro9)
        Dim parametro11 As New SqlParameter("@Iva", SqlDbType.Int)
        parametro11.Value = Iva
        comando.Parameters.Add(parametro11)
        Dim parametro12 As New SqlParameter("@Idalmacen", SqlDbType.Int)
        parametro12.Value = Idalmacen
        comando.Parameters.Add(parametro12)
        Dim parametro14 As New SqlParameter("@Dtokilo", SqlDbType.Float)
        parametro14.Value = Dtokilo
        comando.Parameters.Add(parametro14)
        Dim parametro15 As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        parametro15.Value = Dtoeuros
        comando.Parameters.Add(parametro15)
        Dim parametro17 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        parametro17.Value = Comisioneuros1
        comando.Parameters.Add(parametro17)
        Dim parametro18 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        parametro18.Value = Comisioneuros2
        comando.Parameters.Add(parametro18)
        Dim parametro19 As New SqlParameter("@Canservida", SqlDbType.Float)
        parametro19.Value = Canservida
        comando.Parameters.Add(parametro19)
        ' Bit receives the Boolean directly: True is sent as 1 and False as 0. Fijo and Marco
        ' below work the same way.
        Dim parametro20 As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        parametro20.Value = Lineacompleta
        comando.Parameters.Add(parametro20)
        Dim parametro21 As New SqlParameter("@Cajas", SqlDbType.Int)
        parametro21.Value = Cajas
        comando.Parameters.Add(parametro21)
        Dim parametro22 As New SqlParameter("@Largo", SqlDbType.Float)
        parametro22.Value = Largo
        comando.Parameters.Add(parametro22)
        Dim parametro24 As New SqlParameter("@Ancho", SqlDbType.Float)
        parametro24.Value = Ancho
        comando.Parameters.Add(parametro24)
        Dim parametro25 As New SqlParameter("@Alto", SqlDbType.Float)
        parametro25.Value = Alto
        comando.Parameters.Add(parametro25)
        Dim parametro26 As New SqlParameter("@Nserie", SqlDbType.Char)
        parametro26.Value = Nserie
        comando.Parameters.Add(parametro26)
        Dim parametro27 As New SqlParameter("@Idtalla", SqlDbType.Int)
        parametro27.Value = Idtalla
        comando.Parameters.Add(parametro27)
        Dim parametro28 As New SqlParameter("@Idcolor", SqlDbType.Int)
        parametro28.Value = Idcolor
        comando.Parameters.Add(parametro28)
        Dim parametro281 As New SqlParameter("@Idmodelo", SqlDbType.Int)
        parametro281.Value = idmodelo
        comando.Parameters.Add(parametro281)
        Dim parametro29 As New SqlParameter("@Idacabado", SqlDbType.Int)
        parametro29.Value = Idacabado
        comando.Parameters.Add(parametro29)
        Dim parametro30 As New SqlParameter("@Idplaca", SqlDbType.Int)
        parametro30.Value = Idplaca
        comando.Parameters.Add(parametro30)
        Dim parametro31 As New SqlParameter("@Suplemento", SqlDbType.Float)
        parametro31.Value = Suplemento
        comando.Parameters.Add(parametro31)
        Dim parametro32 As New SqlParameter("@Tipo", SqlDbType.Int)
        parametro32.Value = Tipo
        comando.Parameters.Add(parametro32)
        Dim parametro33 As New SqlParameter("@Cantidadb", SqlDbType.Float)
        parametro33.Value = Cantidadb
        comando.Parameters.Add(parametro33)
        Dim parametro34 As New SqlParameter("@Idpartida", SqlDbType.Int)
        parametro34.Value = Idpartida
        comando.Parameters.Add(parametro34)
        Dim parametro35 As New SqlParameter("@Idincidencia", SqlDbType.Int)
        parametro35.Value = Idincidencia
        comando.Parameters.Add(parametro35)
        Dim parametro37 As New SqlParameter("@Peso", SqlDbType.Float)
        parametro37.Value = Peso
        comando.Parameters.Add(parametro37)
        Dim parametro38 As New SqlParameter("@Idembalaje", SqlDbType.Int)
        parametro38.Value = Idembalaje
        comando.Parameters.Add(parametro38)
        ' Unlike Descripcion, Descripcion2 and Observaciones are sent as Char, so they go as
        ' non-Unicode, length-inferred values.
        Dim parametro39 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        parametro39.Value = Descripcion2
        comando.Parameters.Add(parametro39)
        Dim parametro52 As New SqlParameter("@Observaciones", SqlDbType.Char)
        parametro52.Value = Observaciones
        comando.Parameters.Add(parametro52)
        Dim parametro40 As New SqlParameter("@Idarticulo2", SqlDbType.Char)
        parametro40.Value = Idarticulo2
        comando.Parameters.Add(parametro40)
        Dim parametro41 As New SqlParameter("@Seriedoc", SqlDbType.Char)
        parametro41.Value = Seriedoc
        comando.Parameters.Add(parametro41)
        Dim parametro42 As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        parametro42.Value = Numerodoc
        comando.Parameters.Add(parametro42)

        Dim parametro45 As New SqlParameter("@Idusuario", SqlDbType.Int)
        parametro45.Value = Idusuario
        comando.Parameters.Add(parametro45)

        Dim parametro46 As New SqlParameter("@Fijo", SqlDbType.Bit)
        parametro46.Value = Fijo
        comando.Parameters.Add(parametro46)

        Dim parametro47 As New SqlParameter("@Marco", SqlDbType.Bit)
        parametro47.Value = Marco
        comando.Parameters.Add(parametro47)

        ' The lateral, frontal and plegable measurements are all Doubles sent as Float. Each one
        ' is passed as given, with no check that alto or ancho is positive.
        Dim parametro48 As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        parametro48.Value = lateralizquierdoalto
        comando.Parameters.Add(parametro48)

        Dim parametro49 As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        parametro49.Value = lateralizquierdoancho
        comando.Parameters.Add(parametro49)

        Dim parametro50 As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        parametro50.Value = lateralderechoalto
        comando.Parameters.Add(parametro50)

        Dim parametro51 As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        parametro51.Value = lateralderechoancho
        comando.Parameters.Add(parametro51)

        Dim parametro53 As New SqlParameter("@frontalalto", SqlDbType.Float)
        parametro53.Value = frontalalto
        comando.Parameters.Add(parametro53)

        Dim parametro54 As New SqlParameter("@frontalancho", SqlDbType.Float)
        parametro54.Value = frontalancho
        comando.Parameters.Add(parametro54)

        Dim parametro55 As New SqlParameter("@tipomarco", SqlDbType.Int)
        parametro55.Value = tipomarco
        comando.Parameters.Add(parametro55)

        Dim parametro56 As New SqlParameter("@tipoplegable", SqlDbType.Int)
        parametro56.Value = tipoplegable
        comando.Parameters.Add(parametro56)

        Dim parametro57 As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        parametro57.Value = plegablederechoalto
        comando.Parameters.Add(parametro57)

        Dim parametro58 As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        parametro58.Value = plegablederechoancho
        comando.Parameters.Add(parametro58)

        Dim parametro59 As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        parametro59.Value = plegableizquierdoalto
        comando.Parameters.Add(parametro59)

        Dim parametro60 As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        parametro60.Value = plegableizquierdoancho
        comando.Parameters.Add(parametro60)

        ' ruta is NVarChar, so it keeps any Unicode characters in the string.
        Dim parametro61 As New SqlParameter("@ruta", SqlDbType.NVarChar)
        parametro61.Value = ruta
        comando.Parameters.Add(parametro61)

        Dim parametro62 As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        parametro62.Value = lateralfijoanguloalto
        comando.Parameters.Add(parametro62)

        Dim parametro63 As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        parametro63.Value = lateralfijoanguloancho
        comando.Parameters.Add(parametro63)

        Dim parametro64 As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        parametro64.Value = lateralfijofrontalalto
        comando.Parameters.Add(parametro64)

        Dim parametro65 As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        parametro65.Value = lateralfijofrontalancho
        comando.Parameters.Add(parametro65)


        ' Each series/number pair in this group follows the same pattern: the series as Char and
        ' the number as Decimal. A caller that has no related document must still supply both
        ' values.
        Dim parametro66 As New SqlParameter("@serieticke", SqlDbType.Char)
        parametro66.Value = serieticke
        comando.Parameters.Add(parametro66)

        Dim parametro67 As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        parametro67.Value = numeroticke
        comando.Parameters.Add(parametro67)

        Dim parametro68 As New SqlParameter("@serieoferta", SqlDbType.Char)
        parametro68.Value = serieoferta
        comando.Parameters.Add(parametro68)

        Dim parametro69 As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        parametro69.Value = numerooferta
        comando.Parameters.Add(parametro69)


        Dim parametro70 As New SqlParameter("@seriepedido", SqlDbType.Char)
        parametro70.Value = seriepedido
        comando.Parameters.Add(parametro70)

        Dim parametro71 As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        parametro71.Value = numeropedido
        comando.Parameters.Add(parametro71)

        Dim parametro72 As New SqlParameter("@seriealbaran", SqlDbType.Char)
        parametro72.Value = seriealbaran
        comando.Parameters.Add(parametro72)

        Dim parametro73 As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        parametro73.Value = numeroalbaran
        comando.Parameters.Add(parametro73)


        Dim parametro74 As New SqlParameter("@seriefactura", SqlDbType.Char)
        parametro74.Value = seriefactura
        comando.Parameters.Add(parametro74)

        Dim parametro75 As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        parametro75.Value = numerofactura
        comando.Parameters.Add(parametro75)


        ' Because Direction is ReturnValue, SqlClient fills this parameter with the integer from
        ' the procedure's RETURN statement after execution. The name only serves as the lookup key
        ' used below. If the procedure ends without an explicit RETURN value, SQL Server reports
        ' 0.
        Dim parametro92 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parametro92.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parametro92)

        Try
            ' The affected-row count from ExecuteNonQuery is discarded; only the return value is
            ' used. That value becomes readable once this call completes.
            comando.ExecuteNonQuery()
            ' CShort narrows the Int32 return value to Short before it widens back to Integer. The
            ' value must therefore lie between -32768 and 32767, otherwise the conversion raises
            ' OverflowException; for example, a return of 42 comes back as 42.
            resultado = CShort(comando.Parameters.Item("@RETURN_VALUE").Value) 'Capturamos el valor de retorno
        Finally
            ' The Finally block closes the connection and disposes the command whether execution
            ' succeeded or threw. On a throw the exception continues to the caller, and the Return
            ' below is not reached.
            conexion.Close()
            comando.Dispose()
        End Try
        ' This is reached only after a successful execution, so resultado always holds the
        ' procedure's converted return value here.
        Return resultado
    End Function

End Class
End Namespace
