' Sends the fields of one line record and one header record to SQL Server by calling two stored
' procedures, dbo.gestion_ActualizaEntradaAlmacenL and dbo.gestion_ActualizaTicketsC, each through
' its own short-lived connection. Both functions follow the same sequence: build a SqlConnection
' from the caller's connection string, open it, fill a SqlCommand with one typed parameter per
' argument plus a return-value slot, execute, then read the procedure's integer status and close
' the connection in a Finally block. No state is shared between the two functions or between
' calls, so they can be called in any order. Option Strict Off relaxes compile-time conversion
' checks for the whole file.
Option Strict Off
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' Forwards every argument unchanged to dbo.gestion_ActualizaEntradaAlmacenL and returns the
    ''' integer status the procedure ends with; what that status means is decided by the procedure,
    ''' not here. No range, empty-string or zero-id validation happens on this side, so such input
    ''' reaches the database as given. When opening or executing fails, the caller gets an exception
    ''' instead of a status.
    ''' </summary>
    Function ActualizaEntradaAlmacen2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                      ByVal Serie As String, ByVal Numero As Integer, ByVal almacen As Integer, ByVal Nli As Integer, _
                                      ByVal fecha As Date, ByVal Articulo As String, ByVal Descripcion As String, ByVal CantidadP As Double, ByVal cantidadS As Double, _
                                      ByVal Proveedor As Integer, ByVal precio As Double, ByVal tipo As Integer, _
                                      ByVal ejerDoc As Integer, ByVal CentroDoc As Integer, ByVal SerieDoc As String, ByVal numerodoc As Integer, _
                                      ByVal cliente As Integer, ByVal talla As Integer, ByVal color As Integer, ByVal modelo As Integer, _
                                      ByVal placa As Integer, ByVal incidencia As Integer, ByVal observaciones As String, ByVal nserie As String, _
                                      ByVal dto As Double, ByVal iva As Integer, ByVal partida As Integer, ByVal embalaje As Integer, _
                                      ByVal usuario As Integer) As Integer

        ' The constructor parses the connection string before the Try below, so a malformed string
        ' raises its exception here, without any message box.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            ' A newly created connection starts Closed, so on this path the test always passes and
            ' Open is always attempted.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            ' Only SqlException is caught: the user sees the server message, and the bare Throw
            ' then rethrows the same exception with its stack trace intact, so the caller must
            ' still handle the failure. Other exception types propagate with no message shown.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaEntradaAlmacenL"
        ' With StoredProcedure, SqlClient sends each parameter by name, so the order of the Add
        ' calls below does not matter, but every name must match a parameter of the procedure or
        ' the server rejects the call.
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejer.Value = Ejercicio
        cm.Parameters.Add(Ejer)

        Dim Cen As New SqlParameter("@centro", SqlDbType.Int)
        Cen.Value = Centro
        cm.Parameters.Add(Cen)

        ' Char and NVarChar parameters get no explicit Size, so SqlClient infers it from the
        ' length of the string value on each call.
        Dim Serie1 As New SqlParameter("@Serie", SqlDbType.Char)
        Serie1.Value = Serie
        cm.Parameters.Add(Serie1)

        ' Integer arguments are sent as Decimal here and for @Nli, @idproveedor, @NumeroDoc and
        ' @idcliente; for example, Numero = 1250 arrives as 1250 with no fraction.
        Dim Numero1 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero1.Value = Numero
        cm.Parameters.Add(Numero1)

        Dim idalmacen As New SqlParameter("@idalmacen", SqlDbType.Int)
        idalmacen.Value = almacen
        cm.Parameters.Add(idalmacen)

        Dim Nli1 As New SqlParameter("@Nli", SqlDbType.Decimal)
        Nli1.Value = Nli
        cm.Parameters.Add(Nli1)

        ' SQL datetime starts in the year 1753, so a Date left at its default value (year 1)
        ' cannot be represented and makes ExecuteNonQuery throw; callers must pass a real date.
        Dim Fecha1 As New SqlParameter("@fecha", SqlDbType.DateTime)
        Fecha1.Value = fecha
        cm.Parameters.Add(Fecha1)

        ' The article code and description go as NVarChar (Unicode), while @Serie and @SerieDoc go
        ' as Char (non-Unicode).
        Dim Idarticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        Idarticulo.Value = Articulo
        cm.Parameters.Add(Idarticulo)

        Dim Descripcion1 As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Descripcion1.Value = Descripcion
        cm.Parameters.Add(Descripcion1)

        ' Quantities travel as Float, the SQL double type, so a Double such as 2.5 passes through
        ' without rounding.
        Dim Cantidadpedida As New SqlParameter("@Cantidadpedida", SqlDbType.Float)
        Cantidadpedida.Value = CantidadP
        cm.Parameters.Add(Cantidadpedida)

        Dim Cantidadservida As New SqlParameter("@Cantidadservida", SqlDbType.Float)
        Cantidadservida.Value = cantidadS
        cm.Parameters.Add(Cantidadservida)

        Dim Idproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        Idproveedor.Value = Proveedor
        cm.Parameters.Add(Idproveedor)

        ' Money keeps at most four decimal places, so any precision beyond that in the Double
        ' price does not reach the procedure.
        Dim Precio1 As New SqlParameter("@Precio", SqlDbType.Money)
        Precio1.Value = precio
        cm.Parameters.Add(Precio1)

        Dim tipo1 As New SqlParameter("@tipo", SqlDbType.Int)
        tipo1.Value = tipo
        cm.Parameters.Add(tipo1)

        Dim EjerDoc1 As New SqlParameter("@EjerDoc", SqlDbType.Int)
        EjerDoc1.Value = ejerDoc
        cm.Parameters.Add(EjerDoc1)

        Dim CentroDoc1 As New SqlParameter("@CentroDoc", SqlDbType.Int)
        CentroDoc1.Value = CentroDoc
        cm.Parameters.Add(CentroDoc1)

        ' @SerieDoc and @NumeroDoc name a second document alongside the line's own @Serie and
        ' @Numero; both pairs are sent exactly as given.
        Dim SerieDoc1 As New SqlParameter("@SerieDoc", SqlDbType.Char)
        SerieDoc1.Value = SerieDoc
        cm.Parameters.Add(SerieDoc1)

        Dim NumeroDoc1 As New SqlParameter("@NumeroDoc", SqlDbType.Decimal)
        NumeroDoc1.Value = numerodoc
        cm.Parameters.Add(NumeroDoc1)

        Dim Idcliente As New SqlParameter("@idcliente", SqlDbType.Decimal)
        Idcliente.Value = cliente
        cm.Parameters.Add(Idcliente)

        Dim Idtalla As New SqlParameter("@idtalla", SqlDbType.Int)
        Idtalla.Value = talla
        cm.Parameters.Add(Idtalla)

        Dim Idcolor As New SqlParameter("@idcolor", SqlDbType.Int)
        Idcolor.Value = color
        cm.Parameters.Add(Idcolor)

        Dim Idmodelo As New SqlParameter("@idmodelo", SqlDbType.Int)
        Idmodelo.Value = modelo
        cm.Parameters.Add(Idmodelo)

        Dim Idplaca As New SqlParameter("@idplaca", SqlDbType.Int)
        Idplaca.Value = placa
        cm.Parameters.Add(Idplaca)

        Dim Idincidencia As New SqlParameter("@idincidencia", SqlDbType.Int)
        Idincidencia.Value = incidencia
        cm.Parameters.Add(Idincidencia)

        ' An empty observaciones or nserie string is sent as an empty value, which is distinct
        ' from NULL.
        Dim Observaciones1 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Observaciones1.Value = observaciones
        cm.Parameters.Add(Observaciones1)

        Dim nserie1 As New SqlParameter("@nserie", SqlDbType.NVarChar)
        nserie1.Value = nserie
        cm.Parameters.Add(nserie1)

        Dim Dto1 As New SqlParameter("@dto", SqlDbType.Float)
        Dto1.Value = dto
        cm.Parameters.Add(Dto1)

        Dim Iva1 As New SqlParameter("@iva", SqlDbType.Int)
        Iva1.Value = iva
        cm.Parameters.Add(Iva1)

        Dim idpartida1 As New SqlParameter("@idpartida", SqlDbType.Int)
        idpartida1.Value = partida
        cm.Parameters.Add(idpartida1)

        Dim idembalaje1 As New SqlParameter("@idembalaje", SqlDbType.Int)
        idembalaje1.Value = embalaje
        cm.Parameters.Add(idembalaje1)

        ' In this function the user id is a required argument, unlike the optional one in
        ' ActualizaTickets1.
        Dim idusuario1 As New SqlParameter("@idusuario", SqlDbType.Int)
        idusuario1.Value = usuario
        cm.Parameters.Add(idusuario1)

        ' The ReturnValue slot receives the integer the procedure passes to RETURN; its name
        ' serves only as the local key for reading it back below.
        Dim RE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RE.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(RE)

        Try
            ' ExecuteNonQuery runs the procedure to completion. No reader stays open, so the
            ' return value is already filled in when the call returns, and the affected-row count
            ' it yields is discarded.
            cm.ExecuteNonQuery()

            ' CShort narrows the status to 16 bits before it widens back to Integer, so a status
            ' of 0 or -1 comes through unchanged, while one above 32767 or below -32768 raises
            ' OverflowException instead of producing a result.
            ActualizaEntradaAlmacen2 = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Finally closes the connection whether execution succeeds or throws, so an error from
            ' the procedure still propagates to the caller and the connection is still released.
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sends a whole header record to dbo.gestion_ActualizaTicketsC and returns the procedure's
    ''' integer status. The record holds four linked series/number pairs, seven numbered slots each
    ''' for bi, iva, irq and irpf, and a set of dates, flags and ids. It follows the same open,
    ''' build, execute and close sequence as ActualizaEntradaAlmacen2, and nothing is shared between
    ''' the two. idusuario is optional, so callers that omit it send 0.
    ''' </summary>
    Function ActualizaTickets1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                                   ByVal Serieoferta As String, ByVal Numerooferta As Integer, ByVal Seriepedido As String, ByVal Numeropedido As Integer, _
                                   ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, _
                                   ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, _
                                   ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, _
                                   ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, _
                                   ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, _
                                   ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, _
                                   ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, _
                                   ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, _
                                   ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, _
                                   ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, _
                                   ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, _
                                   ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, _
                                   ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, _
                                   ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, _
                               ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, _
                               ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, _
                               ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, _
                               ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, _
                               ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, _
                               ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, _
                               ByVal asunto As String, ByVal personacontacto As String, _
                               ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal Abono As Boolean, _
                               ByVal fectope As Date, Optional ByVal idusuario As Integer = 0) As Integer

        ' As in ActualizaEntradaAlmacen2, a malformed connection string fails in this constructor,
        ' outside the Try.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            ' An open failure shows the server message, then the bare Throw rethrows it unchanged
            ' to the caller.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        ' This procedure names the centre parameter @Idcentro, whereas the line procedure uses
        ' @centro; each name must follow its own procedure exactly.
        cm.CommandText = "dbo.gestion_ActualizaTicketsC"
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejer.Value = Ejercicio
        cm.Parameters.Add(Ejer)

        Dim cen As New SqlParameter("@Idcentro", SqlDbType.Int)
        cen.Value = Centro
        cm.Parameters.Add(cen)

        Dim Serie1 As New SqlParameter("@Serie", SqlDbType.Char)
        Serie1.Value = Serie
        cm.Parameters.Add(Serie1)

        Dim Numero1 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero1.Value = Numero
        cm.Parameters.Add(Numero1)

        ' Each linked document travels as a Char series plus a Decimal number. The four pairs are
        ' sent independently of the record's own @Serie and @Numero, and none of them is checked
        ' against the others.
        Dim Serieo As New SqlParameter("@Serieoferta", SqlDbType.Char)
        Serieo.Value = Serieoferta
        cm.Parameters.Add(Serieo)

        Dim Numeroo As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        Numeroo.Value = Numerooferta
        cm.Parameters.Add(Numeroo)

        Dim Seriep As New SqlParameter("@Seriepedido", SqlDbType.Char)
        Seriep.Value = Seriepedido
        cm.Parameters.Add(Seriep)

        Dim Numerop As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        Numerop.Value = Numeropedido
        cm.Parameters.Add(Numerop)

        Dim Seriea As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        Seriea.Value = Seriealbaran
        cm.Parameters.Add(Seriea)

        Dim Numeroa As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        Numeroa.Value = Numeroalbaran
        cm.Parameters.Add(Numeroa)

        Dim Seriefac As New SqlParameter("@Seriefactura", SqlDbType.Char)
        Seriefac.Value = Seriefactura
        cm.Parameters.Add(Seriefac)

        Dim Numerofac As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        Numerofac.Value = Numerofactura
        cm.Parameters.Add(Numerofac)

        ' The client id goes as Decimal, in the same way the line function sends @idcliente.
        Dim cliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        cliente.Value = idcliente
        cm.Parameters.Add(cliente)

        Dim Dto2 As New SqlParameter("@Dto", SqlDbType.Float)
        Dto2.Value = Dto
        cm.Parameters.Add(Dto2)

        Dim Dtopp2 As New SqlParameter("@Dtopp", SqlDbType.Float)
        Dtopp2.Value = Dtopp
        cm.Parameters.Add(Dtopp2)

        Dim Idfpago2 As New SqlParameter("@Idfpago", SqlDbType.Int)
        Idfpago2.Value = Idfpago
        cm.Parameters.Add(Idfpago2)

        ' This is the first of eleven DateTime parameters, running from @Fecha through @fectope.
        ' Each one obeys the 1753 lower bound, so no Date argument may be left at its default
        ' value.
        Dim Fecha2 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        Fecha2.Value = Fecha
        cm.Parameters.Add(Fecha2)

        ' Entregado, Portes, Suplidos and the twenty-eight bi, iva, irq and irpf amounts are
        ' Money, so each carries at most four decimal places. Discounts, commissions, Kilos and
        ' Reqfinanciero use Float and keep full Double precision.
        Dim Entregado2 As New SqlParameter("@Entregado", SqlDbType.Money)
        Entregado2.Value = Entregado
        cm.Parameters.Add(Entregado2)

        Dim Observaciones2 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        Observaciones2.Value = Observaciones
        cm.Parameters.Add(Observaciones2)

        ' Boolean flags map to Bit, so True arrives as 1 and False as 0.
        Dim Facturado2 As New SqlParameter("@Facturado", SqlDbType.Bit)
        Facturado2.Value = Facturado
        cm.Parameters.Add(Facturado2)

        Dim Contabilizado2 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Contabilizado2.Value = Contabilizado
        cm.Parameters.Add(Contabilizado2)

        Dim Pagado2 As New SqlParameter("@Pagado", SqlDbType.Bit)
        Pagado2.Value = pagado
        cm.Parameters.Add(Pagado2)

        Dim Naturaleza2 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        Naturaleza2.Value = Naturaleza
        cm.Parameters.Add(Naturaleza2)

        ' Account codes are Char strings whose length is inferred on each call, so no padding to a
        ' fixed width happens on this side.
        Dim IdCuenta2 As New SqlParameter("@Idcuenta", SqlDbType.Char)
        IdCuenta2.Value = Idcuenta
        cm.Parameters.Add(IdCuenta2)

        Dim IdCuentaabono2 As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        IdCuentaabono2.Value = Idcuentaabono
        cm.Parameters.Add(IdCuentaabono2)

        Dim Iva0 As New SqlParameter("@Iva", SqlDbType.Int)
        Iva0.Value = Iva
        cm.Parameters.Add(Iva0)

        ' Bultos comes in as an Integer but is sent as Decimal, so 3 arrives as 3 with no
        ' fraction.
        Dim Bultos2 As New SqlParameter("@Bultos", SqlDbType.Decimal)
        Bultos2.Value = Bultos
        cm.Parameters.Add(Bultos2)

        Dim Idagente12 As New SqlParameter("@Idagente1", SqlDbType.Int)
        Idagente12.Value = Idagente1
        cm.Parameters.Add(Idagente12)

        Dim Comision12 As New SqlParameter("@Comision1", SqlDbType.Float)
        Comision12.Value = Comision1
        cm.Parameters.Add(Comision12)


        Dim Idagente22 As New SqlParameter("@Idagente2", SqlDbType.Int)
        Idagente22.Value = Idagente2
        cm.Parameters.Add(Idagente22)

        Dim Comision22 As New SqlParameter("@Comision2", SqlDbType.Float)
        Comision22.Value = Comision2
        cm.Parameters.Add(Comision22)

        Dim Idmoneda2 As New SqlParameter("@Idmoneda", SqlDbType.Int)
        Idmoneda2.Value = Idmoneda
        cm.Parameters.Add(Idmoneda2)

        Dim Kilos2 As New SqlParameter("@Kilos", SqlDbType.Float)
        Kilos2.Value = Kilos
        cm.Parameters.Add(Kilos2)

        Dim Completo2 As New SqlParameter("@Completo", SqlDbType.Bit)
        Completo2.Value = Completo
        cm.Parameters.Add(Completo2)

        Dim idzona2 As New SqlParameter("@Idzona", SqlDbType.Int)
        idzona2.Value = idzona
        cm.Parameters.Add(idzona2)

        Dim Idrepartidor2 As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        Idrepartidor2.Value = Idrepartidor
        cm.Parameters.Add(Idrepartidor2)

        Dim Aceptado2 As New SqlParameter("@Aceptado", SqlDbType.Bit)
        Aceptado2.Value = Aceptado
        cm.Parameters.Add(Aceptado2)

        Dim Portes2 As New SqlParameter("@Portes", SqlDbType.Money)
        Portes2.Value = Portes
        cm.Parameters.Add(Portes2)

        Dim Suplidos2 As New SqlParameter("@Suplidos", SqlDbType.Money)
        Suplidos2.Value = Suplidos
        cm.Parameters.Add(Suplidos2)

        Dim Pverde2 As New SqlParameter("@Pverde", SqlDbType.Bit)
        Pverde2.Value = Pverde
        cm.Parameters.Add(Pverde2)

        Dim Reqfinanciero2 As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        Reqfinanciero2.Value = Reqfinanciero
        cm.Parameters.Add(Reqfinanciero2)

        Dim Fecsalida2 As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        Fecsalida2.Value = Fecsalida
        cm.Parameters.Add(Fecsalida2)

        Dim idtipoportes2 As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        idtipoportes2.Value = Idtipoportes
        cm.Parameters.Add(idtipoportes2)

        Dim idtransporte1 As New SqlParameter("@Idtransporte", SqlDbType.Int)
        idtransporte1.Value = Idtransporte
        cm.Parameters.Add(idtransporte1)

        ' Expedicion and tracking go as Char (non-Unicode text), unlike Observaciones, Naturaleza,
        ' asunto and personacontacto, which use NVarChar.
        Dim expedicion1 As New SqlParameter("@expedicion", SqlDbType.Char)
        expedicion1.Value = Expedicion
        cm.Parameters.Add(expedicion1)

        Dim tracking1 As New SqlParameter("@tracking", SqlDbType.Char)
        tracking1.Value = tracking
        cm.Parameters.Add(tracking1)

        Dim fecprevistasalida1 As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        fecprevistasalida1.Value = fecprevistasalida
        cm.Parameters.Add(fecprevistasalida1)

        Dim idcodigoespecia1 As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        idcodigoespecia1.Value = idcodigoespecia
        cm.Parameters.Add(idcodigoespecia1)

        Dim fecprevisto1 As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        fecprevisto1.Value = fecprevisto
        cm.Parameters.Add(fecprevisto1)

        Dim caja1 As New SqlParameter("@caja", SqlDbType.Int)
        caja1.Value = caja
        cm.Parameters.Add(caja1)

        Dim feccontable1 As New SqlParameter("@feccontable", SqlDbType.DateTime)
        feccontable1.Value = feccontable
        cm.Parameters.Add(feccontable1)

        Dim idincidencias1 As New SqlParameter("@idincidencias", SqlDbType.Int)
        idincidencias1.Value = idincidencias
        cm.Parameters.Add(idincidencias1)

        Dim fecservicio1 As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        fecservicio1.Value = fecservicio
        cm.Parameters.Add(fecservicio1)

        Dim fecvisita1 As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        fecvisita1.Value = fecvisita
        cm.Parameters.Add(fecvisita1)

        Dim liqcomision11 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        liqcomision11.Value = liqcomision1
        cm.Parameters.Add(liqcomision11)

        Dim liqcomision21 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        liqcomision21.Value = liqcomision2
        cm.Parameters.Add(liqcomision21)

        Dim idtecnico1 As New SqlParameter("@idtecnico", SqlDbType.Int)
        idtecnico1.Value = idtecnico
        cm.Parameters.Add(idtecnico1)

        Dim fecreparacioneje1 As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        fecreparacioneje1.Value = fecreparacion
        cm.Parameters.Add(fecreparacioneje1)

        ' Seven bi slots come first, then iva, irq and irpf slots numbered the same way. Each slot
        ' is passed as given, with no totals computed or cross-checked here: bi1 = 100 and iva1 =
        ' 21 reach the procedure as 100 and 21.
        Dim bi11 As New SqlParameter("@bi1", SqlDbType.Money)
        bi11.Value = bi1
        cm.Parameters.Add(bi11)

        Dim bi21 As New SqlParameter("@bi2", SqlDbType.Money)
        bi21.Value = bi2
        cm.Parameters.Add(bi21)

        Dim bi31 As New SqlParameter("@bi3", SqlDbType.Money)
        bi31.Value = bi3
        cm.Parameters.Add(bi31)

        Dim bi41 As New SqlParameter("@bi4", SqlDbType.Money)
        bi41.Value = bi4
        cm.Parameters.Add(bi41)

        Dim bi51 As New SqlParameter("@bi5", SqlDbType.Money)
        bi51.Value = bi5
        cm.Parameters.Add(bi51)

        Dim bi61 As New SqlParameter("@bi6", SqlDbType.Money)
        bi61.Value = bi6
        cm.Parameters.Add(bi61)

        Dim bi71 As New SqlParameter("@bi7", SqlDbType.Money)
        bi71.Value = bi7
        cm.Parameters.Add(bi71)

        Dim iva11 As New SqlParameter("@iva1", SqlDbType.Money)
        iva11.Value = iva1
        cm.Parameters.Add(iva11)

        Dim iva21 As New SqlParameter("@iva2", SqlDbType.Money)
        iva21.Value = iva2
        cm.Parameters.Add(iva21)

        Dim iva31 As New SqlParameter("@iva3", SqlDbType.Money)
        iva31.Value = iva3
        cm.Parameters.Add(iva31)

        Dim iva41 As New SqlParameter("@iva4", SqlDbType.Money)
        iva41.Value = iva4
        cm.Parameters.Add(iva41)

        Dim iva51 As New SqlParameter("@iva5", SqlDbType.Money)
        iva51.Value = iva5
        cm.Parameters.Add(iva51)

        Dim iva61 As New SqlParameter("@iva6", SqlDbType.Money)
        iva61.Value = iva6
        cm.Parameters.Add(iva61)

        Dim iva71 As New SqlParameter("@iva7", SqlDbType.Money)
        iva71.Value = iva7
        cm.Parameters.Add(iva71)

        Dim irq11 As New SqlParameter("@irq1", SqlDbType.Money)
        irq11.Value = irq1
        cm.Parameters.Add(irq11)

        Dim irq21 As New SqlParameter("@irq2", SqlDbType.Money)
        irq21.Value = irq2
        cm.Parameters.Add(irq21)

        Dim irq31 As New SqlParameter("@irq3", SqlDbType.Money)
        irq31.Value = irq3
        cm.Parameters.Add(irq31)

        Dim irq41 As New SqlParameter("@irq4", SqlDbType.Money)
        irq41.Value = irq4
        cm.Parameters.Add(irq41)

        Dim irq51 As New SqlParameter("@irq5", SqlDbType.Money)
        irq51.Value = irq5
        cm.Parameters.Add(irq51)

        Dim irq61 As New SqlParameter("@irq6", SqlDbType.Money)
        irq61.Value = irq6
        cm.Parameters.Add(irq61)

        Dim irq71 As New SqlParameter("@irq7", SqlDbType.Money)
        irq71.Value = irq7
        cm.Parameters.Add(irq71)

        Dim irpf11 As New SqlParameter("@irpf1", SqlDbType.Money)
        irpf11.Value = irpf1
        cm.Parameters.Add(irpf11)

        Dim irpf21 As New SqlParameter("@irpf2", SqlDbType.Money)
        irpf21.Value = irpf2
        cm.Parameters.Add(irpf21)

        Dim irpf31 As New SqlParameter("@irpf3", SqlDbType.Money)
        irpf31.Value = irpf3
        cm.Parameters.Add(irpf31)

        Dim irpf41 As New SqlParameter("@irpf4", SqlDbType.Money)
        irpf41.Value = irpf4
        cm.Parameters.Add(irpf41)

        Dim irpf51 As New SqlParameter("@irpf5", SqlDbType.Money)
        irpf51.Value = irpf5
        cm.Parameters.Add(irpf51)

        Dim irpf61 As New SqlParameter("@irpf6", SqlDbType.Money)
        irpf61.Value = irpf6
        cm.Parameters.Add(irpf61)

        Dim irpf71 As New SqlParameter("@irpf7", SqlDbType.Money)
        irpf71.Value = irpf7
        cm.Parameters.Add(irpf71)

        ' asunto and personacontacto are NVarChar, so they carry Unicode text, and an empty string
        ' is sent as an empty value rather than NULL.
        Dim asunto1 As New SqlParameter("@asunto", SqlDbType.NVarChar)
        asunto1.Value = asunto
        cm.Parameters.Add(asunto1)

        Dim personacontacto1 As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        personacontacto1.Value = personacontacto
        cm.Parameters.Add(personacontacto1)

        Dim feccomienzo1 As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        feccomienzo1.Value = feccomienzo
        cm.Parameters.Add(feccomienzo1)

        Dim fecfinalizacion1 As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        fecfinalizacion1.Value = fecfinalizacion
        cm.Parameters.Add(fecfinalizacion1)

        Dim estado1 As New SqlParameter("@estado", SqlDbType.Int)
        estado1.Value = estado
        cm.Parameters.Add(estado1)

        Dim Abono1 As New SqlParameter("@abono", SqlDbType.Bit)
        Abono1.Value = Abono
        cm.Parameters.Add(Abono1)

        Dim fectope1 As New SqlParameter("@fectope", SqlDbType.DateTime)
        fectope1.Value = fectope
        cm.Parameters.Add(fectope1)

        ' The same Idtipoportes argument is sent a second time, under @idtipoporte, in addition to
        ' @Idtipoportes above. The procedure must declare both names or the call is rejected.
        Dim idtipopor1 As New SqlParameter("@idtipoporte", SqlDbType.Int)
        idtipopor1.Value = Idtipoportes
        cm.Parameters.Add(idtipopor1)

        ' When the caller omits idusuario it defaults to 0, and that 0 is sent as an ordinary
        ' value, not as NULL.
        Dim idusuario1 As New SqlParameter("@idusuario", SqlDbType.Int)
        idusuario1.Value = idusuario
        cm.Parameters.Add(idusuario1)

        ' Holds the procedure's RETURN status, which is read after execution in the same way as in
        ' ActualizaEntradaAlmacen2.
        Dim Re As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Re.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(Re)

        Try
            cm.ExecuteNonQuery()

            ' Uses the same CShort narrowing as the line function: a status outside -32768 to
            ' 32767 throws OverflowException instead of being returned.
            ActualizaTickets1 = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection on success or failure; any exception raised during execution,
            ' such as a datetime range error, still reaches the caller.
            cn.Close()
        End Try

    End Function

End Class
End Namespace
