' Wraps five SQL Server stored procedures, each called through its own public function: stock
' limits and location, two warehouse movement calls, one document line update, and an account
' balance reset. Every function follows the same sequence: it creates and opens a connection from
' the string the caller passes, builds a stored-procedure command with one named input parameter
' per argument, adds a return-value parameter, runs it, and reads back the procedure's RETURN
' status. The functions keep no state between calls and use only their arguments. Each one closes
' its connection in a Finally block once the command has been built.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' Sends every field of one numbered line to dbo.gestion_ActualizaSATL, keyed by Ejercicio,
    ''' Centro, Serie, Numero and Nli, and returns that procedure's RETURN status. Each argument
    ''' after the connection string becomes exactly one input parameter. Adding a field means
    ''' declaring the argument, creating a parameter whose name matches the procedure's, and adding
    ''' it to the command.
    ''' </summary>
    Public Function ActualizaSAT2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' A new connection is built on every call, so calls share no connection and the caller's
        ' string alone decides the server and database.
        Dim Conexion As New SqlConnection(CadenaConexion)
        'Creamos la conexión
        Dim Registros As Integer
        Dim Comando As SqlCommand
        Dim parEjercicio, parSerie, parNumero, parCliente, parNli, ParCentro, ParArticulo As SqlParameter
        Dim ParDescripcion, PCantidad, PrecioPed, pardto, pardtolinea, ParCom1, ParCom2 As SqlParameter
        Dim pvr, piva, palmacen, pdtokilo, pdtoeuros, PComisioneuros1, PComisioneuros2, pcanservida, plineacompleta As SqlParameter
        Dim pcajas, pLargo, PAncho, PAlto, PNSerie, PTalla, PColor, PModelo, PAcabado, PPlaca, PSuplemento As SqlParameter
        Dim pTipo, PCantidadb, pPartida, pIdincidencia, ppeso, pembalaje, pdesc2, pobserva, Particulo2 As SqlParameter
        Dim pserieDoc, pnumerodoc, pu As SqlParameter
        Dim parfijo, parmarco, plateralizquierdoalto, plateralizquierdoancho, plateralderechoalto, plateralderechoancho, pfrontalalto, pfrontalancho, ptipomarco, ptipoplegable, pplegablederechoalto, pplegablederechoancho, pplegableizquierdoalto, pplegableizquierdoancho, pruta As SqlParameter
        Dim plateralfijoanguloalto, plateralfijoanguloancho, plateralfijofrontalalto, plateralfijofrontalancho, pserieticke, pnumeroticke, pserieoferta, pnumerooferta, pseriepedido, pnumeropedido, pseriealbaran, pnumeroalbaran As SqlParameter
        Try
            ' A connection that has just been constructed is closed, so this check always leads to
            ' Open. If Open throws a SqlException, the message is shown and the exception is
            ' rethrown, so none of the code below runs and the caller still receives the failure.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
                'Abrimos la conexión

            End If
        Catch SqlException As SqlClient.SqlException
            ' The message box blocks the calling thread until it is dismissed. The bare Throw that
            ' follows keeps the original exception and its stack trace.
            MessageBox.Show(SqlException.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        ' With CommandType.StoredProcedure the text is only the procedure name. SqlClient passes
        ' parameters by name, so the order of the Add calls below does not matter, but every name
        ' must match one the procedure declares.
        Comando.CommandText = "dbo.gestion_ActualizaSATL"

        Comando.CommandType = CommandType.StoredProcedure

        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)

        parEjercicio.Value = Ejercicio

        Comando.Parameters.Add(parEjercicio)

        ParCentro = New SqlParameter("@Idcentro", SqlDbType.Int)

        ParCentro.Value = Centro

        Comando.Parameters.Add(ParCentro)

        ' No size is given for this or the other Char/NVarChar parameters, so SqlClient sizes each
        ' one from the length of the value it holds when the command runs.
        parSerie = New SqlParameter("@Serie", SqlDbType.Char)

        parSerie.Value = Serie

        Comando.Parameters.Add(parSerie)

        ' Numero is an Integer but is typed Decimal here, so a value such as 1500 reaches the
        ' procedure as the exact decimal 1500 with no fraction.
        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)

        parNumero.Value = Numero

        Comando.Parameters.Add(parNumero)

        parCliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)

        parCliente.Value = Cliente

        Comando.Parameters.Add(parCliente)

        parNli = New SqlParameter("@Nli", SqlDbType.Int)

        parNli.Value = Nli

        Comando.Parameters.Add(parNli)

        ParArticulo = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)

        ParArticulo.Value = Articulo

        Comando.Parameters.Add(ParArticulo)

        ParDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)

        ParDescripcion.Value = Descripcion

        Comando.Parameters.Add(ParDescripcion)

        PCantidad = New SqlParameter("@Cantidad", SqlDbType.Float)

        PCantidad.Value = Cantidad

        Comando.Parameters.Add(PCantidad)

        PrecioPed = New SqlParameter("@Precio", SqlDbType.Float)

        PrecioPed.Value = Precio

        Comando.Parameters.Add(PrecioPed)

        Pardto = New SqlParameter("@Dto", SqlDbType.Float)

        Pardto.Value = Dto

        Comando.Parameters.Add(Pardto)

        Pardtolinea = New SqlParameter("@Dtolinea", SqlDbType.Float)

        Pardtolinea.Value = Dtolinea

        Comando.Parameters.Add(Pardtolinea)

        ParCom1 = New SqlParameter("@Comision1", SqlDbType.Float)

        ParCom1.Value = Comision1

        Comando.Parameters.Add(ParCom1)

        ParCom2 = New SqlParameter("@Comision2", SqlDbType.Float)

        ParCom2.Value = Comision2

        Comando.Parameters.Add(ParCom2)

        Pvr = New SqlParameter("@Idpverde", SqlDbType.Int)

        Pvr.Value = Pverde

        Comando.Parameters.Add(Pvr)

        Piva = New SqlParameter("@Iva", SqlDbType.Int)

        Piva.Value = Iva

        Comando.Parameters.Add(Piva)

        Palmacen = New SqlParameter("@Idalmacen", SqlDbType.Int)

        Palmacen.Value = Almacen

        Comando.Parameters.Add(Palmacen)

        Pdtokilo = New SqlParameter("@Dtokilo", SqlDbType.Float)

        Pdtokilo.Value = Dtokilo

        Comando.Parameters.Add(Pdtokilo)

        ' These Money parameters take Double values, which are converted to money with four
        ' decimal places. For example, 2.5 arrives as 2.5000.
        Pdtoeuros = New SqlParameter("@Dtoeuros", SqlDbType.Money)

        Pdtoeuros.Value = Dtoeuros

        Comando.Parameters.Add(Pdtoeuros)

        PComisioneuros1 = New SqlParameter("@Comisioneuros1", SqlDbType.Money)

        PComisioneuros1.Value = Comisioneuros1

        Comando.Parameters.Add(PComisioneuros1)

        PComisioneuros2 = New SqlParameter("@Comisioneuros2", SqlDbType.Money)

        PComisioneuros2.Value = Comisioneuros2

        Comando.Parameters.Add(PComisioneuros2)

        pcanservida = New SqlParameter("@Canservida", SqlDbType.Float)

        pcanservida.Value = Canservida

        Comando.Parameters.Add(pcanservida)

        ' Boolean values map to bit, with True sent as 1 and False as 0.
        plineacompleta = New SqlParameter("@Lineacompleta", SqlDbType.Bit)

        plineacompleta.Value = Lineacompleta

        Comando.Parameters.Add(plineacompleta)

        ' Cajas is passed as an Integer and typed Decimal, so whole numbers arrive unchanged.
        pcajas = New SqlParameter("@Cajas", SqlDbType.Decimal)

        pcajas.Value = Cajas

        Comando.Parameters.Add(pcajas)

        pLargo = New SqlParameter("@Largo", SqlDbType.Float)

        pLargo.Value = Largo

        Comando.Parameters.Add(pLargo)

        PAncho = New SqlParameter("@Ancho", SqlDbType.Float)

        PAncho.Value = Ancho

        Comando.Parameters.Add(PAncho)

        PAlto = New SqlParameter("@Alto", SqlDbType.Float)

        PAlto.Value = Alto

        Comando.Parameters.Add(PAlto)


        PNSerie = New SqlParameter("@Nserie", SqlDbType.Char)

        PNSerie.Value = Nserie

        Comando.Parameters.Add(PNSerie)

        PTalla = New SqlParameter("@Idtalla", SqlDbType.Int)

        PTalla.Value = Talla

        Comando.Parameters.Add(PTalla)

        PColor = New SqlParameter("@Idcolor", SqlDbType.Int)

        PColor.Value = Color

        Comando.Parameters.Add(PColor)

        PModelo = New SqlParameter("@Idmodelo", SqlDbType.Int)

        PModelo.Value = Modelo

        Comando.Parameters.Add(PModelo)

        PAcabado = New SqlParameter("@Idacabado", SqlDbType.Int)

        PAcabado.Value = Acabado

        Comando.Parameters.Add(PAcabado)

        PPlaca = New SqlParameter("@Idplaca", SqlDbType.Int)

        PPlaca.Value = Placa

        Comando.Parameters.Add(PPlaca)

        PSuplemento = New SqlParameter("@Suplemento", SqlDbType.Float)

        PSuplemento.Value = Suplemento

        Comando.Parameters.Add(PSuplemento)

        pTipo = New SqlParameter("@Tipo", SqlDbType.Int)

        pTipo.Value = Tipo

        Comando.Parameters.Add(pTipo)

        pcantidadb = New SqlParameter("@Cantidadb", SqlDbType.Float)

        pcantidadb.Value = Cantidadb

        Comando.Parameters.Add(pcantidadb)

        ppartida = New SqlParameter("@Idpartida", SqlDbType.Int)

        ppartida.Value = Partida

        Comando.Parameters.Add(ppartida)

        pIdincidencia = New SqlParameter("@Idincidencia", SqlDbType.Int)

        pIdincidencia.Value = Incidencia

        Comando.Parameters.Add(pIdincidencia)

        ppeso = New SqlParameter("@Peso", SqlDbType.Float)

        ppeso.Value = Peso

        Comando.Parameters.Add(ppeso)

        pEmbalaje = New SqlParameter("@Idembalaje", SqlDbType.Int)

        pEmbalaje.Value = Embalaje

        Comando.Parameters.Add(pEmbalaje)

        ' Descripcion2 and Observaciones are typed Char, which is non-Unicode and fixed-length,
        ' while @Descripcion above uses NVarChar.
        Pdesc2 = New SqlParameter("@Descripcion2", SqlDbType.Char)

        Pdesc2.Value = Descripcion2

        Comando.Parameters.Add(Pdesc2)

        Pobserva = New SqlParameter("@Observaciones", SqlDbType.Char)

        Pobserva.Value = Observaciones

        Comando.Parameters.Add(Pobserva)

        Particulo2 = New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)

        Particulo2.Value = Articulo2

        Comando.Parameters.Add(Particulo2)
        PSerieDoc = New SqlParameter("@Seriedoc", SqlDbType.Char)

        PSerieDoc.Value = Seriedoc

        Comando.Parameters.Add(PSerieDoc)

        PNumerodoc = New SqlParameter("@Numerodoc", SqlDbType.Decimal)

        PNumerodoc.Value = Numerodoc

        Comando.Parameters.Add(PNumerodoc)

        ' @Idusuario carries the Usuario argument exactly as given. No value is looked up or
        ' checked here.
        pU = New SqlParameter("@Idusuario", SqlDbType.Int)

        pU.Value = Usuario

        Comando.Parameters.Add(pU)

        ' The Fijo and Marco flags and all the dimension values after them are sent exactly as
        ' given. Nothing here zeroes a dimension when a flag is False, so how these fields relate
        ' is decided only by the procedure.
        parfijo = New SqlParameter("@Fijo", SqlDbType.Bit)

        parfijo.Value = Fijo

        Comando.Parameters.Add(parfijo)

        parmarco = New SqlParameter("@Marco", SqlDbType.Bit)

        parmarco.Value = Marco

        Comando.Parameters.Add(parmarco)
        plateralizquierdoalto = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)

        plateralizquierdoalto.Value = lateralizquierdoalto

        Comando.Parameters.Add(plateralizquierdoalto)
        plateralizquierdoancho = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)

        plateralizquierdoancho.Value = lateralizquierdoancho

        Comando.Parameters.Add(plateralizquierdoancho)
        plateralderechoalto = New SqlParameter("@lateralderechoalto", SqlDbType.Float)

        plateralderechoalto.Value = lateralderechoalto

        Comando.Parameters.Add(plateralderechoalto)
        plateralderechoancho = New SqlParameter("@lateralderechoancho", SqlDbType.Float)

        plateralderechoancho.Value = lateralderechoancho

        Comando.Parameters.Add(plateralderechoancho)
        pfrontalalto = New SqlParameter("@frontalalto", SqlDbType.Float)

        pfrontalalto.Value = frontalalto

        Comando.Parameters.Add(pfrontalalto)
        pfrontalancho = New SqlParameter("@frontalancho", SqlDbType.Float)

        pfrontalancho.Value = frontalancho

        Comando.Parameters.Add(pfrontalancho)
        ptipomarco = New SqlParameter("@tipomarco", SqlDbType.Int)

        ptipomarco.Value = tipomarco

        Comando.Parameters.Add(ptipomarco)
        ptipoplegable = New SqlParameter("@tipoplegable", SqlDbType.Int)

        ptipoplegable.Value = tipoplegable

        Comando.Parameters.Add(ptipoplegable)
        pplegablederechoalto = New SqlParameter("@plegablederechoalto", SqlDbType.Float)

        pplegablederechoalto.Value = plegablederechoalto

        Comando.Parameters.Add(pplegablederechoalto)
        pplegablederechoancho = New SqlParameter("@plegablederechoancho", SqlDbType.Float)

        pplegablederechoancho.Value = plegablederechoancho

        Comando.Parameters.Add(pplegablederechoancho)
        pplegableizquierdoalto = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)

        pplegableizquierdoalto.Value = plegableizquierdoalto

        Comando.Parameters.Add(pplegableizquierdoalto)
        pplegableizquierdoancho = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)

        pplegableizquierdoancho.Value = plegableizquierdoancho

        Comando.Parameters.Add(pplegableizquierdoancho)
        ' @ruta is typed NVarChar, so the path text is sent as Unicode without any change.
        pruta = New SqlParameter("@ruta", SqlDbType.NVarChar)

        pruta.Value = ruta

        Comando.Parameters.Add(pruta)
        plateralfijoanguloalto = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)

        plateralfijoanguloalto.Value = lateralfijoanguloalto

        Comando.Parameters.Add(plateralfijoanguloalto)
        plateralfijoanguloancho = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)

        plateralfijoanguloancho.Value = lateralfijoanguloancho

        Comando.Parameters.Add(plateralfijoanguloancho)
        plateralfijofrontalalto = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)

        plateralfijofrontalalto.Value = lateralfijofrontalalto

        Comando.Parameters.Add(plateralfijofrontalalto)
        plateralfijofrontalancho = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)

        plateralfijofrontalancho.Value = lateralfijofrontalancho

        Comando.Parameters.Add(plateralfijofrontalancho)

        ' Each of the four references below is a pair: a Char series and a Decimal number, with
        ' each Integer number converted exactly.
        pserieticke = New SqlParameter("@serieticke", SqlDbType.Char)

        pserieticke.Value = serieticke

        Comando.Parameters.Add(pserieticke)
        pnumeroticke = New SqlParameter("@numeroticke", SqlDbType.Decimal)

        pnumeroticke.Value = numeroticke

        Comando.Parameters.Add(pnumeroticke)
        pserieoferta = New SqlParameter("@serieoferta", SqlDbType.Char)

        pserieoferta.Value = serieoferta

        Comando.Parameters.Add(pserieoferta)
        pnumerooferta = New SqlParameter("@numerooferta", SqlDbType.Decimal)

        pnumerooferta.Value = numerooferta

        Comando.Parameters.Add(pnumerooferta)
        pseriepedido = New SqlParameter("@seriepedido", SqlDbType.Char)

        pseriepedido.Value = seriepedido

        Comando.Parameters.Add(pseriepedido)
        pnumeropedido = New SqlParameter("@numeropedido", SqlDbType.Decimal)

        pnumeropedido.Value = numeropedido

        Comando.Parameters.Add(pnumeropedido)
        pseriealbaran = New SqlParameter("@seriealbaran", SqlDbType.Char)

        pseriealbaran.Value = seriealbaran

        Comando.Parameters.Add(pseriealbaran)
        pnumeroalbaran = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)

        pnumeroalbaran.Value = numeroalbaran

        Comando.Parameters.Add(pnumeroalbaran)

        ' SqlClient fills this parameter with the value of the procedure's RETURN statement once
        ' execution finishes. It is found again later by the name "@RETURN_VALUE", so both
        ' spellings must stay the same.
        Dim ParRetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        ParRetVal.Direction = ParameterDirection.ReturnValue

        Comando.Parameters.Add(ParRetVal)

        Try
            ' The row count that ExecuteNonQuery returns is ignored. Only the procedure's RETURN
            ' status becomes this function's result.
            Comando.ExecuteNonQuery()

            ' The boxed Int32 is narrowed to Int16 and then widened back to Integer, so a RETURN
            ' of 5 yields 5, but the value must lie within -32768..32767 or the conversion throws.
            ' Unlike ActualizaStock, this call has no DBNull check.
            Registros = CType(Comando.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            ' The Finally block closes the connection even when execution or the conversion
            ' throws, so no call leaves its connection open after the command has been built.
            Conexion.Close()
        End Try
        'Cerramos la conexión con la base de datos

        Return Registros
    End Function

    ''' <summary>
    ''' Sends an article's minimum and maximum quantities and its location, for one centre and
    ''' warehouse, to dbo.gestion_ActualizaStock. It returns the procedure's RETURN status, or 0
    ''' when that value comes back as DBNull.
    ''' </summary>
    Public Function ActualizaStock(ByVal CadenaConexion As String, ByVal Articulo As String, ByVal centro As Integer, ByVal almacen As Integer, ByVal Minimo As Double, ByVal Maximo As Double, ByVal localizacion As String) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)
        'Creamos la conexión
        Dim Registros As Integer
        Dim Comando As SqlCommand
        Dim PArticulo As SqlParameter
        Dim varcentro, varmaximo, varminimo, varalmacen, pLocalizacion As SqlParameter
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
                'Abrimos la conexión

            End If
        Catch SqlException As SqlClient.SqlException
            MessageBox.Show(SqlException.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_ActualizaStock"

        Comando.CommandType = CommandType.StoredProcedure

        ' The article code goes to a parameter named @idcodigo, whose name differs from the
        ' @Idarticulo used by ActualizaSAT2. Each procedure's own declared names are used.
        PArticulo = New SqlParameter("@idcodigo", SqlDbType.NVarChar)

        PArticulo.Value = Articulo

        Comando.Parameters.Add(PArticulo)

        varcentro = New SqlParameter("@centro", SqlDbType.Int)

        varcentro.Value = centro

        Comando.Parameters.Add(varcentro)

        varalmacen = New SqlParameter("@almacen", SqlDbType.Int)

        varalmacen.Value = almacen

        Comando.Parameters.Add(varalmacen)

        ' The maximum is added before the minimum, which is the reverse of the signature order.
        ' That is harmless because binding is by name, but exchanging Maximo and Minimo in these
        ' two assignments would exchange the limits that get stored.
        varmaximo = New SqlParameter("@cantidadmaxima", SqlDbType.Float)
        varmaximo.Value = Maximo
        Comando.Parameters.Add(varmaximo)

        varminimo = New SqlParameter("@cantidadminima", SqlDbType.Float)
        varminimo.Value = Minimo
        Comando.Parameters.Add(varminimo)


        pLocalizacion = New SqlParameter("@Localizacion", SqlDbType.NVarChar)
        pLocalizacion.Value = localizacion
        Comando.Parameters.Add(pLocalizacion)

        Dim ParRetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        ParRetVal.Direction = ParameterDirection.ReturnValue

        Comando.Parameters.Add(ParRetVal)

        Try
            Comando.ExecuteNonQuery()

            ' Registros is reset to 0 before the check below, so a DBNull return value makes the
            ' function return 0 instead of throwing.
            Registros = 0

            If Not IsDBNull(Comando.Parameters.Item("@RETURN_VALUE").Value) Then

                ' The same Int16 narrowing applies here, so a RETURN value outside -32768..32767
                ' throws even though the DBNull case is handled.
                Registros = CType(Comando.Parameters.Item("@RETURN_VALUE").Value, Int16)

            End If
        Finally
            ' The connection is closed whether or not the procedure or the conversion succeeded.
            Conexion.Close()
        End Try
        'Cerramos la conexión con la base de datos

        Return Registros
    End Function


    ''' <summary>
    ''' Sends one numbered line of a warehouse movement (article, description and quantity) to
    ''' dbo.gestion_ActualizaMovimientoAlmacenL. It uses the same Ejercicio, Centro, Serie and
    ''' Numero key as ActualizaMovimientoAlmacen1, plus Nli. The result is the procedure's RETURN
    ''' status.
    ''' </summary>
    Public Function ActualizaMovimientoAlmacen2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)
        'Creamos la conexión
        Dim Registros As Integer
        Dim Comando As SqlCommand
        Dim parEjercicio, parSerie, parNumero, parcentro, parNli, ParArticulo As SqlParameter
        Dim ParDescripcion, PCantidad As SqlParameter
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
                'Abrimos la conexión

            End If
        Catch SqlException As SqlClient.SqlException
            MessageBox.Show(SqlException.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_ActualizaMovimientoAlmacenL"

        Comando.CommandType = CommandType.StoredProcedure

        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)

        parEjercicio.Value = Ejercicio

        Comando.Parameters.Add(parEjercicio)


        ' The centre goes to @centro here, whereas ActualizaSAT2 uses @Idcentro, so each parameter
        ' name has to follow the procedure being called.
        parcentro = New SqlParameter("@centro", SqlDbType.Int)
        parcentro.Value = Centro

        Comando.Parameters.Add(parcentro)


        parSerie = New SqlParameter("@Serie", SqlDbType.Char)

        parSerie.Value = Serie

        Comando.Parameters.Add(parSerie)

        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)

        parNumero.Value = Numero

        Comando.Parameters.Add(parNumero)

        parNli = New SqlParameter("@Nli", SqlDbType.Int)

        parNli.Value = Nli

        Comando.Parameters.Add(parNli)

        ParDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)

        ParDescripcion.Value = Descripcion

        Comando.Parameters.Add(ParDescripcion)

        PCantidad = New SqlParameter("@Cantidad", SqlDbType.Float)

        PCantidad.Value = Cantidad

        Comando.Parameters.Add(PCantidad)



        'Campos de la tabla

        ParArticulo = New SqlParameter("@articulo", SqlDbType.NVarChar)

        ' The article is added last but is still bound by its name, @articulo.
        ParArticulo.Value = Articulo

        Comando.Parameters.Add(ParArticulo)

        Dim ParRetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        ParRetVal.Direction = ParameterDirection.ReturnValue

        Comando.Parameters.Add(ParRetVal)

        Try
            Comando.ExecuteNonQuery()

            ' The RETURN status is narrowed to Int16 and not checked for DBNull, the same as in
            ' ActualizaSAT2.
            Registros = CType(Comando.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            Conexion.Close()
        End Try
        'Cerramos la conexión con la base de datos

        Return Registros
    End Function

    ''' <summary>
    ''' Sends the movement-level values to dbo.gestion_ActualizaMovimientoAlmacenC: origin and
    ''' destination warehouse, date, observations, user, state, the Completo flag, kilos and bultos.
    ''' It is keyed by Ejercicio, Centro, Serie and Numero with no line number. The result is the
    ''' procedure's RETURN status.
    ''' </summary>
    Public Function ActualizaMovimientoAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal AlmacenOrigen As Integer, ByVal Almacendestino As Integer, ByVal Fecha As Date, ByVal Observaciones As String, ByVal usuario As Integer, ByVal Estado As Integer, ByVal Completo As Boolean, ByVal Kilos As Double, ByVal Bultos As Integer) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)
        'Creamos la conexión
        Dim Registros As Integer
        Dim Comando As SqlCommand
        Dim parEjercicio, parSerie, parNumero, parcentro, pAlmacenOrigen, parAlmacendestino As SqlParameter
        Dim PObservaciones, PFecha, pusuario, parestado, parcompleto, pkilos, palbaranes As SqlParameter

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
                'Abrimos la conexión

            End If
        Catch SqlException As SqlClient.SqlException
            MessageBox.Show(SqlException.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_ActualizaMovimientoAlmacenC"

        Comando.CommandType = CommandType.StoredProcedure

        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)

        parEjercicio.Value = Ejercicio

        Comando.Parameters.Add(parEjercicio)


        parcentro = New SqlParameter("@centro", SqlDbType.Int)
        parcentro.Value = Centro
        Comando.Parameters.Add(parcentro)


        parSerie = New SqlParameter("@Serie", SqlDbType.Char)

        parSerie.Value = Serie

        Comando.Parameters.Add(parSerie)

        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)

        parNumero.Value = Numero

        Comando.Parameters.Add(parNumero)

        pAlmacenOrigen = New SqlParameter("@Almacenorigen", SqlDbType.Int)

        pAlmacenOrigen.Value = AlmacenOrigen

        Comando.Parameters.Add(pAlmacenOrigen)

        parAlmacendestino = New SqlParameter("@AlmacenDestino", SqlDbType.Int)

        parAlmacendestino.Value = Almacendestino

        Comando.Parameters.Add(parAlmacendestino)

        ' SQL datetime cannot hold dates before 1753. A Date left at its default of 0001-01-01
        ' therefore makes the execution throw instead of being stored.
        PFecha = New SqlParameter("@Fecha", SqlDbType.DateTime)

        PFecha.Value = Fecha

        Comando.Parameters.Add(PFecha)

        PObservaciones = New SqlParameter("@Observaciones", SqlDbType.NVarChar)

        PObservaciones.Value = Observaciones

        Comando.Parameters.Add(PObservaciones)

        pusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        pusuario.Value = usuario
        Comando.Parameters.Add(pusuario)
        parestado = New SqlParameter("@Estado", SqlDbType.Int)

        parestado.Value = Estado

        Comando.Parameters.Add(parestado)

        parcompleto = New SqlParameter("@Completo", SqlDbType.Bit)

        parcompleto.Value = Completo

        Comando.Parameters.Add(parcompleto)

        pkilos = New SqlParameter("@Kilos", SqlDbType.Float)

        pkilos.Value = Kilos

        Comando.Parameters.Add(pkilos)

        ' The variable palbaranes carries the Bultos argument to @Bultos, typed Decimal, so an
        ' Integer such as 12 arrives as 12 exactly.
        palbaranes = New SqlParameter("@Bultos", SqlDbType.Decimal)

        palbaranes.Value = Bultos

        Comando.Parameters.Add(palbaranes)


        Dim ParRetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        ParRetVal.Direction = ParameterDirection.ReturnValue

        Comando.Parameters.Add(ParRetVal)

        Try
            Comando.ExecuteNonQuery()

            ' The RETURN status is narrowed to Int16 without a DBNull check, the same as in the
            ' other movement call.
            Registros = CType(Comando.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            ' The connection is closed even if ExecuteNonQuery throws, after which the exception
            ' propagates to the caller.
            Conexion.Close()
        End Try
        'Cerramos la conexión con la base de datos

        Return Registros
    End Function

    ''' <summary>
    ''' Calls dbo.conta_ResetSaldoCuenta for one account, ejercicio and tipo, and returns the
    ''' procedure's RETURN status. It follows the same open, bind, execute and close sequence as the
    ''' functions above.
    ''' </summary>
    Public Function ResetSaldoCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal ejercicio As Integer, ByVal tipo As Integer) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)

        Dim Registros As Integer
        Dim Comando As SqlCommand
        Dim parEjercicio, pcuenta, ptipo As SqlParameter
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()

            End If
        Catch SqlException As SqlClient.SqlException
            MessageBox.Show(SqlException.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.conta_ResetSaldoCuenta"

        Comando.CommandType = CommandType.StoredProcedure

        ' The account code is sent as fixed-length non-Unicode Char, so its text must match the
        ' form the procedure expects, including any spacing.
        pcuenta = New SqlParameter("@idcuenta", SqlDbType.Char)

        pcuenta.Value = cuenta

        Comando.Parameters.Add(pcuenta)

        parEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)

        parEjercicio.Value = ejercicio
        Comando.Parameters.Add(parEjercicio)

        ptipo = New SqlParameter("@Tipo", SqlDbType.Int)

        ptipo.Value = tipo
        Comando.Parameters.Add(ptipo)

        Dim Parretval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        Parretval.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parretval)

        Try
            Comando.ExecuteNonQuery()

            ' Registros holds the RETURN status, not a row count. It is narrowed to Int16 without
            ' a DBNull check.
            Registros = CType(Comando.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            ' The connection is closed whether the reset succeeded or threw.
            Conexion.Close()
        End Try
        'Cerramos la conexión con la base de datos

        Return Registros
    End Function

End Class
End Namespace
