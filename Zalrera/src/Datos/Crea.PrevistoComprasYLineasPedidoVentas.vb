' Each method saves one record by calling a SQL Server stored procedure and returns the integer
' that procedure hands back. Each call builds its own connection from the string it is given and
' opens it. It then fills a SqlCommand with one typed parameter per argument, plus a return-value
' slot, and runs the command. Afterwards it closes the connection and returns the code. The two
' methods share no state and can be called in any order, but each uses its own connection, so no
' transaction spans the two. A failure to open the connection is shown in a message box and
' rethrown; a failure while the procedure runs goes up to the caller without a message.
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' A caller may pass only the connection string, year, centre, series and number. The optional
    ''' arguments then reach the procedure as real values (the fixed default date in the signature,
    ''' an empty description, 0.0 and 0), never as missing parameters, so defaults declared in the
    ''' procedure do not apply to them.
    ''' </summary>
    Public Function NuevoPrevistoCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal descripcion As String = "", Optional ByVal previstoanual As Double = 0.0, Optional ByVal periodo As Integer = 0) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)
        ' Only SqlException is caught, and the user sees its message. It is then passed on to the
        ' caller, so the command is built and run only when the connection opened.
        Try
            ' A connection built a line earlier starts Closed, so in this method Open always runs.
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If
        Catch SQLexc As SqlException
            ' The message box blocks this thread until the user dismisses it, and only then is the
            ' exception rethrown. A bare Throw keeps the original stack trace for the caller.
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        ' With CommandType.StoredProcedure, CommandText is just the procedure name, and SqlClient
        ' sends the parameters by name. Their order in the collection does not matter, but each
        ' name must match a parameter the procedure declares.
        cmd.CommandText = "dbo.gestion_NuevoPrevistoCompras1"
        cmd.CommandType = CommandType.StoredProcedure

        ' Every parameter below follows the same three steps: create it with an explicit
        ' SqlDbType, set its value from the argument of the same meaning, and add it to the
        ' command.
        Dim ParamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        cmd.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlParameter("@centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        cmd.Parameters.Add(ParamCentro)

        ' No Size is set, so SqlClient takes the size from the string it is given. A Nothing
        ' string sets Value to null, which SqlClient treats as not supplied, so the procedure's
        ' own default is used or the call fails.
        Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        cmd.Parameters.Add(ParamSerie)

        ' The Integer argument goes out as Decimal. Every Integer fits a decimal exactly, so no
        ' value is lost in the conversion.
        Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        cmd.Parameters.Add(ParamNumero)

        Dim Paramfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        Paramfecha.Value = Fecha
        cmd.Parameters.Add(Paramfecha)

        Dim Paramdescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Paramdescripcion.Value = descripcion
        cmd.Parameters.Add(Paramdescripcion)

        ' The Double is sent as money, which keeps four decimal places, so 1234.56789 reaches the
        ' procedure as 1234.5679.
        Dim Paramprevistoanual As New SqlParameter("@previstoanual", SqlDbType.Money)
        Paramprevistoanual.Value = previstoanual
        cmd.Parameters.Add(Paramprevistoanual)

        Dim Paramperiodo As New SqlParameter("@periodo", SqlDbType.Int)
        Paramperiodo.Value = periodo
        cmd.Parameters.Add(Paramperiodo)

        ' This slot receives the value of the procedure's RETURN statement. Its name must stay
        ' equal to the one looked up after execution.
        Dim ReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ReturnValue)

        Dim RetornoProc As Integer
        Try
            ' The row count that ExecuteNonQuery returns is discarded. The return-value slot is
            ' filled only once the procedure has finished.
            cmd.ExecuteNonQuery()

            ' The value is narrowed to Short before being widened back to Integer. A return code
            ' of 5 gives 5, but any code outside -32768 to 32767, say 40000, raises an
            ' OverflowException here even though the slot is an Int.
            RetornoProc = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' This Finally closes the connection whether execution succeeds or throws. An
            ' exception from the procedure still propagates afterwards, with no message box.
            Conexion.Close()
        End Try

        ' If the procedure ends without an explicit RETURN value, SQL Server returns 0, so 0 comes
        ' back here.
        Return RetornoProc
    End Function

    ''' <summary>
    ''' Writes one line of a sales order through the same open, fill, execute, close sequence. All
    ''' arguments are required and each maps to exactly one parameter of the same name; a caller
    ''' must supply every dimension, identifier and linked-document pair, even ones it does not use.
    ''' </summary>
    Public Function NuevoPedidoVentasL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        Dim Conexion As New SqlConnection(CadenaConexion)
        ' As in the purchase forecast call, only SqlException is caught and shown, and it is then
        ' passed on to the caller.
        Try
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If
        Catch SQLexc As SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        ' The procedure name here differs from the method's suffix. Only the string below decides
        ' which procedure runs.
        cmd.CommandText = "dbo.gestion_NuevoPedidoVentas2"
        cmd.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        cmd.Parameters.Add(ParamEjercicio)

        ' The centre goes out as @Idcentro here but as @centro in the forecast call, because each
        ' name has to match its own procedure.
        Dim ParamCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        ParamCentro.Value = Centro
        cmd.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        cmd.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        cmd.Parameters.Add(ParamNumero)

        ' The customer and line-number Integers are sent as Decimal, like @Numero, so they convert
        ' exactly.
        Dim Paramcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        Paramcliente.Value = Cliente
        cmd.Parameters.Add(Paramcliente)

        Dim Paramnli As New SqlParameter("@Nli", SqlDbType.Decimal)
        Paramnli.Value = Nli
        cmd.Parameters.Add(Paramnli)


        Dim ParamArticulo As New SqlParameter("@Idarticulo", SqlDbType.Char)
        ParamArticulo.Value = Articulo
        cmd.Parameters.Add(ParamArticulo)

        ' Descripcion is sent as NVarChar, which keeps Unicode text. Descripcion2 and
        ' Observaciones further down are sent as Char, whose text is converted to the database's
        ' code page.
        Dim ParamDescripcion As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ParamDescripcion.Value = Descripcion
        cmd.Parameters.Add(ParamDescripcion)

        ' Float parameters take the Double as is, with no rounding on the way out, unlike the
        ' Money ones.
        Dim ParamCantidad As New SqlParameter("@Cantidad", SqlDbType.Float)
        ParamCantidad.Value = Cantidad
        cmd.Parameters.Add(ParamCantidad)

        ' The price is sent as money, so it is rounded to four decimals: 9.87654 becomes 9.8765.
        Dim ParamPrecio As New SqlParameter("@Precio", SqlDbType.Money)
        ParamPrecio.Value = Precio
        cmd.Parameters.Add(ParamPrecio)

        Dim ParamDto As New SqlParameter("@Dto", SqlDbType.Float)
        ParamDto.Value = Dto
        cmd.Parameters.Add(ParamDto)

        Dim ParamDtolinea As New SqlParameter("@Dtolinea", SqlDbType.Float)
        ParamDtolinea.Value = Dtolinea
        cmd.Parameters.Add(ParamDtolinea)

        Dim ParamComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        ParamComision1.Value = Comision1
        cmd.Parameters.Add(ParamComision1)

        Dim ParamComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        ParamComision2.Value = Comision2
        cmd.Parameters.Add(ParamComision2)

        Dim Paramidpverde As New SqlParameter("@Idpverde", SqlDbType.Int)
        Paramidpverde.Value = Idpverde
        cmd.Parameters.Add(Paramidpverde)

        Dim ParamIva As New SqlParameter("@Iva", SqlDbType.Int)
        ParamIva.Value = Iva
        cmd.Parameters.Add(ParamIva)

        Dim ParamIdalmacen As New SqlParameter("@Idalmacen", SqlDbType.Int)
        ParamIdalmacen.Value = Idalmacen
        cmd.Parameters.Add(ParamIdalmacen)

        Dim Paramdtokilo As New SqlParameter("@Dtokilo", SqlDbType.Float)
        Paramdtokilo.Value = Dtokilo
        cmd.Parameters.Add(Paramdtokilo)

        ' The amount-based discount and both amount-based commissions below use Money and get the
        ' same four-decimal rounding as the price.
        Dim Paramdtoeuros As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        Paramdtoeuros.Value = Dtoeuros
        cmd.Parameters.Add(Paramdtoeuros)


        Dim Paramcomisioneuros1 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Paramcomisioneuros1.Value = Comisioneuros1
        cmd.Parameters.Add(Paramcomisioneuros1)

        Dim Paramcomisioneuros2 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Paramcomisioneuros2.Value = Comisioneuros2
        cmd.Parameters.Add(Paramcomisioneuros2)

        Dim Paramcanservida As New SqlParameter("@Canservida", SqlDbType.Float)
        Paramcanservida.Value = Canservida
        cmd.Parameters.Add(Paramcanservida)

        ' Boolean arguments become Bit values, with True sent as 1 and False as 0.
        Dim Paramlineacompleta As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        Paramlineacompleta.Value = Lineacompleta
        cmd.Parameters.Add(Paramlineacompleta)

        Dim Paramcajas As New SqlParameter("@Cajas", SqlDbType.Int)
        Paramcajas.Value = Cajas
        cmd.Parameters.Add(Paramcajas)

        Dim Paramlargo As New SqlParameter("@Largo", SqlDbType.Float)
        Paramlargo.Value = Largo
        cmd.Parameters.Add(Paramlargo)

        Dim Paramancho As New SqlParameter("@Ancho", SqlDbType.Float)
        Paramancho.Value = Ancho
        cmd.Parameters.Add(Paramancho)

        Dim Paramalto As New SqlParameter("@Alto", SqlDbType.Float)
        Paramalto.Value = Alto
        cmd.Parameters.Add(Paramalto)

        ' Nserie is sent as Char sized to its string, so an empty string and Nothing reach the
        ' procedure differently: the second lets the procedure default apply.
        Dim Paramnserie As New SqlParameter("@Nserie", SqlDbType.Char)
        Paramnserie.Value = Nserie
        cmd.Parameters.Add(Paramnserie)

        Dim Paramidtalla As New SqlParameter("@Idtalla", SqlDbType.Int)
        Paramidtalla.Value = Idtalla
        cmd.Parameters.Add(Paramidtalla)

        Dim Paramidcolor As New SqlParameter("@Idcolor", SqlDbType.Int)
        Paramidcolor.Value = Idcolor
        cmd.Parameters.Add(Paramidcolor)

        Dim Paramidmodelo As New SqlParameter("@Idmodelo", SqlDbType.Int)
        Paramidmodelo.Value = idmodelo
        cmd.Parameters.Add(Paramidmodelo)

        Dim Paramidacabado As New SqlParameter("@Idacabado", SqlDbType.Int)
        Paramidacabado.Value = Idacabado
        cmd.Parameters.Add(Paramidacabado)

        Dim Paramidplaca As New SqlParameter("@Idplaca", SqlDbType.Int)
        Paramidplaca.Value = Idplaca
        cmd.Parameters.Add(Paramidplaca)

        Dim Paramsuplemento As New SqlParameter("@Suplemento", SqlDbType.Float)
        Paramsuplemento.Value = Suplemento
        cmd.Parameters.Add(Paramsuplemento)

        Dim Paramtipo As New SqlParameter("@Tipo", SqlDbType.Int)
        Paramtipo.Value = Tipo
        cmd.Parameters.Add(Paramtipo)

        Dim Paramcantidadb As New SqlParameter("@Cantidadb", SqlDbType.Float)
        Paramcantidadb.Value = Cantidadb
        cmd.Parameters.Add(Paramcantidadb)

        Dim Paramidpartida As New SqlParameter("@Idpartida", SqlDbType.Int)
        Paramidpartida.Value = Idpartida
        cmd.Parameters.Add(Paramidpartida)

        Dim Paramidincidencia As New SqlParameter("@Idincidencia", SqlDbType.Int)
        Paramidincidencia.Value = Idincidencia
        cmd.Parameters.Add(Paramidincidencia)

        Dim Parampeso As New SqlParameter("@Peso", SqlDbType.Float)
        Parampeso.Value = Peso
        cmd.Parameters.Add(Parampeso)

        Dim Paramidembalaje As New SqlParameter("@Idembalaje", SqlDbType.Int)
        Paramidembalaje.Value = Idembalaje
        cmd.Parameters.Add(Paramidembalaje)

        ' Descripcion2, Observaciones and Idarticulo2 all go out as Char with no set size, each
        ' sized by the string passed.
        Dim Paramdescripcion2 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        Paramdescripcion2.Value = Descripcion2
        cmd.Parameters.Add(Paramdescripcion2)

        Dim Paramobservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
        Paramobservaciones.Value = Observaciones
        cmd.Parameters.Add(Paramobservaciones)

        Dim Paramidarticulo2 As New SqlParameter("@Idarticulo2", SqlDbType.Char)
        Paramidarticulo2.Value = Idarticulo2
        cmd.Parameters.Add(Paramidarticulo2)

        Dim Paramseriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
        Paramseriedoc.Value = Seriedoc
        cmd.Parameters.Add(Paramseriedoc)

        Dim Paramnumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        Paramnumerodoc.Value = Numerodoc
        cmd.Parameters.Add(Paramnumerodoc)

        Dim Paramidusuario As New SqlParameter("@Idusuario", SqlDbType.Int)
        Paramidusuario.Value = Idusuario
        cmd.Parameters.Add(Paramidusuario)

        Dim Paramfijo As New SqlParameter("@Fijo", SqlDbType.Bit)
        Paramfijo.Value = Fijo
        cmd.Parameters.Add(Paramfijo)

        Dim Parammarco As New SqlParameter("@Marco", SqlDbType.Bit)
        Parammarco.Value = Marco
        cmd.Parameters.Add(Parammarco)

        Dim Paramlateralizquierdoalto As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        Paramlateralizquierdoalto.Value = lateralizquierdoalto
        cmd.Parameters.Add(Paramlateralizquierdoalto)

        Dim Paramlateralizquierdoancho As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        Paramlateralizquierdoancho.Value = lateralizquierdoancho
        cmd.Parameters.Add(Paramlateralizquierdoancho)

        Dim Paramlateralderechoalto As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        Paramlateralderechoalto.Value = lateralderechoalto
        cmd.Parameters.Add(Paramlateralderechoalto)

        Dim Paramlateralderechoancho As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        Paramlateralderechoancho.Value = lateralderechoancho
        cmd.Parameters.Add(Paramlateralderechoancho)

        Dim Paramfrontalalto As New SqlParameter("@frontalalto", SqlDbType.Float)
        Paramfrontalalto.Value = frontalalto
        cmd.Parameters.Add(Paramfrontalalto)

        Dim Paramfrontalancho As New SqlParameter("@frontalancho", SqlDbType.Float)
        Paramfrontalancho.Value = frontalancho
        cmd.Parameters.Add(Paramfrontalancho)

        Dim Paramtipomarco As New SqlParameter("@tipomarco", SqlDbType.Int)
        Paramtipomarco.Value = tipomarco
        cmd.Parameters.Add(Paramtipomarco)

        Dim Paramtipoplegable As New SqlParameter("@tipoplegable", SqlDbType.Int)
        Paramtipoplegable.Value = tipoplegable
        cmd.Parameters.Add(Paramtipoplegable)

        Dim Paramplegablederechoalto As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        Paramplegablederechoalto.Value = plegablederechoalto
        cmd.Parameters.Add(Paramplegablederechoalto)

        Dim Paramplegablederechoancho As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        Paramplegablederechoancho.Value = plegablederechoancho
        cmd.Parameters.Add(Paramplegablederechoancho)

        Dim Paramplegableizquierdoalto As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        Paramplegableizquierdoalto.Value = plegableizquierdoalto
        cmd.Parameters.Add(Paramplegableizquierdoalto)

        Dim Paramplegableizquierdoancho As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        Paramplegableizquierdoancho.Value = plegableizquierdoancho
        cmd.Parameters.Add(Paramplegableizquierdoancho)

        ' The path text is sent as NVarChar, so any Unicode characters in it are preserved.
        Dim Paramruta As New SqlParameter("@ruta", SqlDbType.NVarChar)
        Paramruta.Value = ruta
        cmd.Parameters.Add(Paramruta)


        Dim Paramlateralfijoanguloalto As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        Paramlateralfijoanguloalto.Value = lateralfijoanguloalto
        cmd.Parameters.Add(Paramlateralfijoanguloalto)

        Dim Paramlateralfijoanguloancho As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        Paramlateralfijoanguloancho.Value = lateralfijoanguloancho
        cmd.Parameters.Add(Paramlateralfijoanguloancho)

        Dim Paramlateralfijofrontalalto As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        Paramlateralfijofrontalalto.Value = lateralfijofrontalalto
        cmd.Parameters.Add(Paramlateralfijofrontalalto)

        Dim Paramlateralfijofrontalancho As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        Paramlateralfijofrontalancho.Value = lateralfijofrontalancho
        cmd.Parameters.Add(Paramlateralfijofrontalancho)

        ' From here on, each Char series is paired with a Decimal number for the same linked
        ' document. A caller should keep each pair filled together, because the procedure receives
        ' them as separate parameters.
        Dim Paramserieticke As New SqlParameter("@serieticke", SqlDbType.Char)
        Paramserieticke.Value = serieticke
        cmd.Parameters.Add(Paramserieticke)

        Dim Paramnumeroticke As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        Paramnumeroticke.Value = numeroticke
        cmd.Parameters.Add(Paramnumeroticke)

        Dim Paramserieoferta As New SqlParameter("@serieoferta", SqlDbType.Char)
        Paramserieoferta.Value = serieoferta
        cmd.Parameters.Add(Paramserieoferta)

        Dim Paramnumerooferta As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        Paramnumerooferta.Value = numerooferta
        cmd.Parameters.Add(Paramnumerooferta)

        Dim Paramseriepedido As New SqlParameter("@seriepedido", SqlDbType.Char)
        Paramseriepedido.Value = seriepedido
        cmd.Parameters.Add(Paramseriepedido)

        Dim Paramnumeropedido As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        Paramnumeropedido.Value = numeropedido
        cmd.Parameters.Add(Paramnumeropedido)

        Dim Paramseriealbaran As New SqlParameter("@seriealbaran", SqlDbType.Char)
        Paramseriealbaran.Value = seriealbaran
        cmd.Parameters.Add(Paramseriealbaran)

        Dim Paramnumeroalbaran As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        Paramnumeroalbaran.Value = numeroalbaran
        cmd.Parameters.Add(Paramnumeroalbaran)

        Dim Paramseriefactura As New SqlParameter("@seriefactura", SqlDbType.Char)
        Paramseriefactura.Value = seriefactura
        cmd.Parameters.Add(Paramseriefactura)

        Dim Paramnumerofactura As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        Paramnumerofactura.Value = numerofactura
        cmd.Parameters.Add(Paramnumerofactura)

        ' This is the same return-value slot as in the forecast call, read by the same name after
        ' execution.
        Dim ReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ReturnValue)

        Dim RetornoProc As Integer
        Try
            cmd.ExecuteNonQuery()
            ' The Short narrowing applies here too: return codes outside -32768 to 32767 throw
            ' instead of being returned.
            RetornoProc = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' The connection is closed even when the procedure fails. Open is never reached again
            ' in this call, so nothing is left open.
            Conexion.Close()
        End Try

        ' The procedure's return code passes to the caller unchanged, or 0 when the procedure sets
        ' none.
        Return RetornoProc
    End Function

End Class
End Namespace
