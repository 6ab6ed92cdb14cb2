' Sends updates to three SQL Server stored procedures in the dbo schema and hands each procedure's
' integer return code back to the caller. Two of the procedures take a document key made of year,
' centre, series and number; the third takes a text id plus many field values. Every function
' works the same way: it builds its own connection from the string it receives and opens it. It
' then fills a stored-procedure command with one typed parameter per argument plus a return-value
' slot, executes it, reads the code and closes the connection in a Finally. The functions share no
' state, so they can be called in any order and each call is independent of the others.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Updates one record, identified by Ejercicio, Centro, Serie and Numero, through
    ''' gestion_ActualizaEntradaAlmacenC. Every later argument is optional, and an omitted one is
    ''' still sent as a value rather than as SQL NULL: Doubles, Integers and completo become 0 or
    ''' False, strings become empty and Fecha becomes 1 January 2000. The procedure therefore
    ''' receives those defaults exactly as if the caller had typed them in.
    ''' </summary>
    Public Function ActualizaEntradaAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal proveedor As Integer = 0, Optional ByVal fpago As Integer = 0, Optional ByVal agente As Integer = 0, Optional ByVal bi1 As Double = Nothing, Optional ByVal bi2 As Double = Nothing, Optional ByVal bi3 As Double = Nothing, Optional ByVal bi4 As Double = Nothing, Optional ByVal bi5 As Double = Nothing, Optional ByVal bi6 As Double = Nothing, Optional ByVal bi7 As Double = Nothing, Optional ByVal iva1 As Double = Nothing, Optional ByVal iva2 As Double = Nothing, Optional ByVal iva3 As Double = Nothing, Optional ByVal iva4 As Double = Nothing, Optional ByVal iva5 As Double = Nothing, Optional ByVal iva6 As Double = Nothing, Optional ByVal iva7 As Double = Nothing, Optional ByVal irq1 As Double = Nothing, Optional ByVal irq2 As Double = Nothing, Optional ByVal irq3 As Double = Nothing, Optional ByVal irq4 As Double = Nothing, Optional ByVal irq5 As Double = Nothing, Optional ByVal irq6 As Double = Nothing, Optional ByVal irq7 As Double = Nothing, Optional ByVal irpf1 As Double = Nothing, Optional ByVal irpf2 As Double = Nothing, Optional ByVal irpf3 As Double = Nothing, Optional ByVal irpf4 As Double = Nothing, Optional ByVal irpf5 As Double = Nothing, Optional ByVal irpf6 As Double = Nothing, Optional ByVal irpf7 As Double = Nothing, Optional ByVal transporte As Integer = 0, Optional ByVal dto As Double = Nothing, Optional ByVal dtopp As Double = Nothing, Optional ByVal cliente As Integer = 0, Optional ByVal portes As Integer = 0, Optional ByVal estado As Integer = 0, Optional ByVal usuario As Integer = 0, Optional ByVal completo As Boolean = Nothing, Optional ByVal kilos As Double = Nothing, Optional ByVal bultos As Integer = Nothing, Optional ByVal iva As Integer = 0, Optional ByVal observaciones As String = "", Optional ByVal tipo As Integer = 0, Optional ByVal ejerdoc As Integer = 0, Optional ByVal centrodoc As Integer = 0, Optional ByVal seriedoc As String = "", Optional ByVal numerodoc As Integer = 0, Optional ByVal almacen As Integer = 0) As Integer

        ' The constructor parses the connection string, so a malformed string throws here, outside
        ' the Try below, and shows no message box.
        Dim MiConexion As New SqlConnection(CadenaConexion)
        Dim Retorno As Integer

        ' Only SqlException is caught; it shows the message and is then passed on to the caller.
        Try
            ' A connection created one line earlier starts closed, so this test is always true and
            ' Open runs on every call.
            If MiConexion.State <> ConnectionState.Open Then
                MiConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace. An exception from Open that
            ' is not a SqlException skips the message box and goes straight to the caller.
            Throw
        End Try

        Dim MiComando As New SqlCommand()

        MiComando.Connection = MiConexion

        MiComando.CommandText = "dbo.gestion_ActualizaEntradaAlmacenC"
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by name. The order of
        ' the Add calls below therefore need not follow the procedure's declared order, but every
        ' name must be one the procedure declares.
        MiComando.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        MiComando.Parameters.Add(ParamEjercicio)
        Dim ParamCentro As New SqlParameter("@centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        MiComando.Parameters.Add(ParamCentro)
        ' @Serie is Char with no Size set, so its length is taken from the string passed in; a
        ' one-character series goes out as one character.
        Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        MiComando.Parameters.Add(ParamSerie)
        ' Numero is an Integer but goes out as SqlDbType.Decimal, so its usable range is still
        ' that of Integer, up to 2147483647.
        Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        MiComando.Parameters.Add(ParamNumero)
        ' The default #1/1/2000# lies inside the SQL datetime range. A Date before the year 1753
        ' would fail when the command executes, not here.
        Dim Paramfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        Paramfecha.Value = Fecha
        MiComando.Parameters.Add(Paramfecha)
        ' @Idproveedor is Decimal while the neighbouring ids are Int; the Integer argument
        ' converts without loss either way.
        Dim Paramproveedor As New SqlParameter("@Idproveedor", SqlDbType.Decimal)
        Paramproveedor.Value = proveedor
        MiComando.Parameters.Add(Paramproveedor)
        Dim Paramfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        Paramfpago.Value = fpago
        MiComando.Parameters.Add(Paramfpago)
        Dim Paramagente As New SqlParameter("@idagente", SqlDbType.Int)
        Paramagente.Value = agente
        MiComando.Parameters.Add(Paramagente)

        ' The bi, iva, req and irpf groups each have seven Money slots fed from Doubles. An
        ' omitted slot defaults to Nothing, which for Double is 0.0, so leaving out bi3 sends 0
        ' for @bi3.
        Dim ParamBi1 As New SqlParameter("@bi1", SqlDbType.Money)
        ParamBi1.Value = bi1
        MiComando.Parameters.Add(ParamBi1)
        Dim ParamBi2 As New SqlParameter("@bi2", SqlDbType.Money)
        ParamBi2.Value = bi2
        MiComando.Parameters.Add(ParamBi2)
        Dim ParamBi3 As New SqlParameter("@bi3", SqlDbType.Money)
        ParamBi3.Value = bi3
        MiComando.Parameters.Add(ParamBi3)
        Dim ParamBi4 As New SqlParameter("@bi4", SqlDbType.Money)
        ParamBi4.Value = bi4
        MiComando.Parameters.Add(ParamBi4)
        Dim ParamBi5 As New SqlParameter("@bi5", SqlDbType.Money)
        ParamBi5.Value = bi5
        MiComando.Parameters.Add(ParamBi5)
        Dim ParamBi6 As New SqlParameter("@bi6", SqlDbType.Money)
        ParamBi6.Value = bi6
        MiComando.Parameters.Add(ParamBi6)
        Dim ParamBi7 As New SqlParameter("@bi7", SqlDbType.Money)
        ParamBi7.Value = bi7
        MiComando.Parameters.Add(ParamBi7)

        Dim ParamIva1 As New SqlParameter("@iva1", SqlDbType.Money)
        ParamIva1.Value = iva1
        MiComando.Parameters.Add(ParamIva1)
        Dim ParamIva2 As New SqlParameter("@iva2", SqlDbType.Money)
        ParamIva2.Value = iva2
        MiComando.Parameters.Add(ParamIva2)
        Dim ParamIva3 As New SqlParameter("@iva3", SqlDbType.Money)
        ParamIva3.Value = iva3
        MiComando.Parameters.Add(ParamIva3)
        Dim ParamIva4 As New SqlParameter("@iva4", SqlDbType.Money)
        ParamIva4.Value = iva4
        MiComando.Parameters.Add(ParamIva4)
        Dim ParamIva5 As New SqlParameter("@iva5", SqlDbType.Money)
        ParamIva5.Value = iva5
        MiComando.Parameters.Add(ParamIva5)
        Dim ParamIva6 As New SqlParameter("@iva6", SqlDbType.Money)
        ParamIva6.Value = iva6
        MiComando.Parameters.Add(ParamIva6)
        Dim ParamIva7 As New SqlParameter("@iva7", SqlDbType.Money)
        ParamIva7.Value = iva7
        MiComando.Parameters.Add(ParamIva7)

        ' The irq arguments feed parameters named @req1 to @req7. The procedure only sees the @req
        ' names, so renaming either side must keep this pairing intact.
        Dim ParamReq1 As New SqlParameter("@req1", SqlDbType.Money)
        ParamReq1.Value = irq1
        MiComando.Parameters.Add(ParamReq1)
        Dim ParamReq2 As New SqlParameter("@req2", SqlDbType.Money)
        ParamReq2.Value = irq2
        MiComando.Parameters.Add(ParamReq2)
        Dim ParamReq3 As New SqlParameter("@req3", SqlDbType.Money)
        ParamReq3.Value = irq3
        MiComando.Parameters.Add(ParamReq3)
        Dim ParamReq4 As New SqlParameter("@req4", SqlDbType.Money)
        ParamReq4.Value = irq4
        MiComando.Parameters.Add(ParamReq4)
        Dim ParamReq5 As New SqlParameter("@req5", SqlDbType.Money)
        ParamReq5.Value = irq5
        MiComando.Parameters.Add(ParamReq5)
        Dim ParamReq6 As New SqlParameter("@req6", SqlDbType.Money)
        ParamReq6.Value = irq6
        MiComando.Parameters.Add(ParamReq6)
        Dim ParamReq7 As New SqlParameter("@req7", SqlDbType.Money)
        ParamReq7.Value = irq7
        MiComando.Parameters.Add(ParamReq7)

        Dim ParamIrpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        ParamIrpf1.Value = irpf1
        MiComando.Parameters.Add(ParamIrpf1)
        Dim ParamIrpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        ParamIrpf2.Value = irpf2
        MiComando.Parameters.Add(ParamIrpf2)
        Dim ParamIrpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        ParamIrpf3.Value = irpf3
        MiComando.Parameters.Add(ParamIrpf3)
        Dim ParamIrpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        ParamIrpf4.Value = irpf4
        MiComando.Parameters.Add(ParamIrpf4)
        Dim ParamIrpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        ParamIrpf5.Value = irpf5
        MiComando.Parameters.Add(ParamIrpf5)
        Dim ParamIrpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        ParamIrpf6.Value = irpf6
        MiComando.Parameters.Add(ParamIrpf6)
        Dim ParamIrpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        ParamIrpf7.Value = irpf7
        MiComando.Parameters.Add(ParamIrpf7)

        Dim ParamTransporte As New SqlParameter("@idtransporte", SqlDbType.Int)
        ParamTransporte.Value = transporte
        MiComando.Parameters.Add(ParamTransporte)
        ' dto and dtopp go out as Float, which is the same type as Double, so no conversion
        ' happens. Like the amounts, an omitted value arrives as 0.
        Dim Paramdto As New SqlParameter("@dto", SqlDbType.Float)
        Paramdto.Value = dto
        MiComando.Parameters.Add(Paramdto)
        Dim Paramdtopp As New SqlParameter("@dtopp", SqlDbType.Float)
        Paramdtopp.Value = dtopp
        MiComando.Parameters.Add(Paramdtopp)
        ' @idcliente is Decimal like @Idproveedor, while @idportes and the other ids that follow
        ' are Int.
        Dim Paramcliente As New SqlParameter("@idcliente", SqlDbType.Decimal)
        Paramcliente.Value = cliente
        MiComando.Parameters.Add(Paramcliente)
        Dim Paramportes As New SqlParameter("@idportes", SqlDbType.Int)
        Paramportes.Value = portes
        MiComando.Parameters.Add(Paramportes)
        Dim Paramestado As New SqlParameter("@estado", SqlDbType.Int)
        Paramestado.Value = estado
        MiComando.Parameters.Add(Paramestado)
        Dim Paramusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        Paramusuario.Value = usuario
        MiComando.Parameters.Add(Paramusuario)
        ' completo defaults to Nothing, which for Boolean is False, so an omitted flag is sent as
        ' bit 0.
        Dim Paramcompleto As New SqlParameter("@completo", SqlDbType.Bit)
        Paramcompleto.Value = completo
        MiComando.Parameters.Add(Paramcompleto)
        Dim Paramkilos As New SqlParameter("@kilos", SqlDbType.Float)
        Paramkilos.Value = kilos
        MiComando.Parameters.Add(Paramkilos)
        ' bultos is an Integer sent as Decimal; its Nothing default means 0, so omitting it sends
        ' 0 packages' worth of value rather than NULL.
        Dim Parambultos As New SqlParameter("@bultos", SqlDbType.Decimal)
        Parambultos.Value = bultos
        MiComando.Parameters.Add(Parambultos)
        Dim Paramiva As New SqlParameter("@iva", SqlDbType.Int)
        Paramiva.Value = iva
        MiComando.Parameters.Add(Paramiva)
        ' An omitted observaciones is sent as an empty NVarChar string, not NULL. With no Size
        ' set, the parameter length follows the text passed.
        Dim Paramobservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Paramobservaciones.Value = observaciones
        MiComando.Parameters.Add(Paramobservaciones)
        Dim Paramtipo As New SqlParameter("@tipo", SqlDbType.Int)
        Paramtipo.Value = tipo
        MiComando.Parameters.Add(Paramtipo)
        ' ejerdoc, centrodoc, seriedoc and numerodoc repeat the year, centre, series and number
        ' shape of the key at the top. Left at their defaults they go out as 0, 0, an empty string
        ' and 0.
        Dim Paramejerdoc As New SqlParameter("@ejerdoc", SqlDbType.Int)
        Paramejerdoc.Value = ejerdoc
        MiComando.Parameters.Add(Paramejerdoc)
        Dim Paramcentrodoc As New SqlParameter("@centrodoc", SqlDbType.Int)
        Paramcentrodoc.Value = centrodoc
        MiComando.Parameters.Add(Paramcentrodoc)
        Dim Paramseriedoc As New SqlParameter("@seriedoc", SqlDbType.Char)
        Paramseriedoc.Value = seriedoc
        MiComando.Parameters.Add(Paramseriedoc)
        Dim Paramnumerodoc As New SqlParameter("@numerodoc", SqlDbType.Decimal)
        Paramnumerodoc.Value = numerodoc
        MiComando.Parameters.Add(Paramnumerodoc)
        Dim Paramalmacen As New SqlParameter("@idalmacen", SqlDbType.Int)
        Paramalmacen.Value = almacen
        MiComando.Parameters.Add(Paramalmacen)
        ' The ReturnValue parameter collects the integer from the procedure's RETURN statement. It
        ' only holds that value after ExecuteNonQuery completes, which is why it is read
        ' afterwards.
        Dim retval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        retval.Direction = ParameterDirection.ReturnValue
        MiComando.Parameters.Add(retval)

        Try
            ' The row count returned by ExecuteNonQuery is discarded; only the procedure's return
            ' code reaches the caller.
            MiComando.ExecuteNonQuery()

            ' CShort narrows the return code to 16 bits before it is widened back into the Integer
            ' Retorno. A code between -32768 and 32767, such as 1, comes back unchanged. A code of
            ' 40000 raises OverflowException, but only after the procedure has already run.
            Retorno = CShort(MiComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether execution and conversion succeed or throw, so a failure in either
            ' still frees the connection before the exception leaves the method.
            MiConexion.Close()
        End Try
        Return Retorno

    End Function


    ''' <summary>
    ''' Updates one record through gestion_ActualizaPrevisionComprasC, addressed by the same
    ''' Ejercicio, Centro, Serie and Numero key shape as ActualizaEntradaAlmacen1. Omitted optional
    ''' arguments are sent as values: Fecha as 1 January 2000, descripcion as an empty string, and
    ''' anual and periodo as 0.
    ''' </summary>
    Public Function ActualizaPrevisionCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal descripcion As String = "", Optional ByVal anual As Double = Nothing, Optional ByVal periodo As Integer = 0) As Integer

        Dim MiConexion As New SqlConnection(CadenaConexion)
        Dim Retorno As Integer

        ' Same failure path as in ActualizaEntradaAlmacen1: a failed Open shows the message, and
        ' the error is then passed on to the caller.
        Try
            ' As in ActualizaEntradaAlmacen1, the connection was just created, so Open runs on
            ' every call.
            If MiConexion.State <> ConnectionState.Open Then
                MiConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim MiComando As New SqlCommand()

        MiComando.Connection = MiConexion
        MiComando.CommandText = "dbo.gestion_ActualizaPrevisionComprasC"
        MiComando.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        MiComando.Parameters.Add(ParamEjercicio)
        Dim ParamCentro As New SqlParameter("@centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        MiComando.Parameters.Add(ParamCentro)
        Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        MiComando.Parameters.Add(ParamSerie)
        ' The Integer Numero goes out as Decimal here too, so both methods send the key in the
        ' same types.
        Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        MiComando.Parameters.Add(ParamNumero)
        Dim Paramfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        Paramfecha.Value = Fecha
        MiComando.Parameters.Add(Paramfecha)
        Dim Paramdescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Paramdescripcion.Value = descripcion
        MiComando.Parameters.Add(Paramdescripcion)
        ' anual is a Double sent as Money. With no argument it is Nothing, that is 0.0, so @anual
        ' is sent as 0.
        Dim Paramanual As New SqlParameter("@anual", SqlDbType.Money)
        Paramanual.Value = anual
        MiComando.Parameters.Add(Paramanual)
        Dim Paramperiodo As New SqlParameter("@periodo", SqlDbType.Int)
        Paramperiodo.Value = periodo
        MiComando.Parameters.Add(Paramperiodo)
        Dim retval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        retval.Direction = ParameterDirection.ReturnValue
        MiComando.Parameters.Add(retval)
        Try
            MiComando.ExecuteNonQuery()

            ' The return code is narrowed the same way as in ActualizaEntradaAlmacen1, so a code
            ' outside -32768 to 32767 throws OverflowException here instead of being returned.
            Retorno = CShort(MiComando.Parameters("@RETURN_VALUE").Value)
        Finally
            MiConexion.Close()
        End Try
        Return Retorno

    End Function


    ''' <summary>
    ''' Updates one record keyed by the text idhabitacion through gestion_ActualizaHabitacionC;
    ''' ejercicio, centro, seriereserva and numeroreserva form a second key of the same four-part
    ''' shape. Unlike the other two methods, every argument is required, so each call must supply
    ''' every field, including all the Boolean flags.
    ''' </summary>
    Public Function ActualizaHabitacion1(ByVal CadenaConexion As String, ByVal idhabitacion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal seriereserva As String, ByVal numeroreserva As Integer, ByVal idtipo As Integer, ByVal descripcion As String, ByVal idestado As Integer, ByVal idsituacion As Integer, ByVal observaciones As String, ByVal extelefonica As String, ByVal extelefonica2 As String, ByVal pax As Integer, ByVal maxpax As Integer, ByVal idtemporada As Integer, ByVal bano As Boolean, ByVal aire As Boolean, ByVal television As Boolean, ByVal satelite As Boolean, ByVal caja As Boolean, ByVal musica As Boolean, ByVal vistamar As Boolean, ByVal vistainterior As Boolean, ByVal vistapiscina As Boolean, ByVal minibar As Boolean, ByVal secador As Boolean, ByVal calefaccion As Boolean, ByVal telefono As Boolean, ByVal video As Boolean, ByVal internet As Boolean, ByVal terraza As Boolean, ByVal salon As Boolean, ByVal jacuzi As Boolean, ByVal cambiocada As Integer, ByVal caracteristicas As String, ByVal fumador As Boolean, ByVal web As Boolean, ByVal idzona As Integer, ByVal idplanta As Integer, ByVal foto As String) As Integer

        Dim MiConexion As New SqlConnection(CadenaConexion)
        Dim Retorno As Integer

        ' Same failure path as the other methods: the message is shown, then the error is passed
        ' on to the caller.
        Try
            If MiConexion.State <> ConnectionState.Open Then
                MiConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim MiComando As New SqlCommand()

        MiComando.Connection = MiConexion
        MiComando.CommandText = "dbo.gestion_ActualizaHabitacionC"
        MiComando.CommandType = CommandType.StoredProcedure

        ' @idhabitacion is NVarChar, so the id is passed as text unchanged; for example, "012" is
        ' not trimmed to "12".
        Dim Paramidhabitacion As New SqlParameter("@idhabitacion", SqlDbType.NVarChar)
        Paramidhabitacion.Value = idhabitacion
        MiComando.Parameters.Add(Paramidhabitacion)
        Dim Paramejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        Paramejercicio.Value = ejercicio
        MiComando.Parameters.Add(Paramejercicio)
        Dim Paramcentro As New SqlParameter("@centro", SqlDbType.Int)
        Paramcentro.Value = centro
        MiComando.Parameters.Add(Paramcentro)
        Dim Paramseriereserva As New SqlParameter("@seriereserva", SqlDbType.Char)
        Paramseriereserva.Value = seriereserva
        MiComando.Parameters.Add(Paramseriereserva)
        ' numeroreserva is an Integer sent as Decimal, the same pairing used for @Numero in the
        ' other methods.
        Dim Paramnumeroreserva As New SqlParameter("@numeroreserva", SqlDbType.Decimal)
        Paramnumeroreserva.Value = numeroreserva
        MiComando.Parameters.Add(Paramnumeroreserva)
        Dim Paramidtipo As New SqlParameter("@idtipo", SqlDbType.Int)
        Paramidtipo.Value = idtipo
        MiComando.Parameters.Add(Paramidtipo)
        Dim Paramdescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Paramdescripcion.Value = descripcion
        MiComando.Parameters.Add(Paramdescripcion)
        Dim Paramidestado As New SqlParameter("@idestado", SqlDbType.Int)
        Paramidestado.Value = idestado
        MiComando.Parameters.Add(Paramidestado)
        Dim Paramidsituacion As New SqlParameter("@idsituacion", SqlDbType.Int)
        Paramidsituacion.Value = idsituacion
        MiComando.Parameters.Add(Paramidsituacion)
        Dim Paramobservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Paramobservaciones.Value = observaciones
        MiComando.Parameters.Add(Paramobservaciones)
        ' Both extension fields are free NVarChar text, and their length follows the string passed
        ' because no Size is set.
        Dim Paramextelefonica As New SqlParameter("@extelefonica", SqlDbType.NVarChar)
        Paramextelefonica.Value = extelefonica
        MiComando.Parameters.Add(Paramextelefonica)
        Dim Paramextelefonica2 As New SqlParameter("@extelefonica2", SqlDbType.NVarChar)
        Paramextelefonica2.Value = extelefonica2
        MiComando.Parameters.Add(Paramextelefonica2)
        Dim Parampax As New SqlParameter("@pax", SqlDbType.Int)
        Parampax.Value = pax
        MiComando.Parameters.Add(Parampax)
        Dim Parammaxpax As New SqlParameter("@maxpax", SqlDbType.Int)
        Parammaxpax.Value = maxpax
        MiComando.Parameters.Add(Parammaxpax)
        Dim Paramidtemporada As New SqlParameter("@idtemporada", SqlDbType.Int)
        Paramidtemporada.Value = idtemporada
        MiComando.Parameters.Add(Paramidtemporada)
        ' Each Boolean flag maps to a Bit parameter, so True is sent as 1 and False as 0.
        Dim Parambano As New SqlParameter("@bano", SqlDbType.Bit)
        Parambano.Value = bano
        MiComando.Parameters.Add(Parambano)
        Dim Paramaire As New SqlParameter("@aire", SqlDbType.Bit)
        Paramaire.Value = aire
        MiComando.Parameters.Add(Paramaire)
        Dim Paramtelevision As New SqlParameter("@television", SqlDbType.Bit)
        Paramtelevision.Value = television
        MiComando.Parameters.Add(Paramtelevision)
        Dim Paramsatelite As New SqlParameter("@satelite", SqlDbType.Bit)
        Paramsatelite.Value = satelite
        MiComando.Parameters.Add(Paramsatelite)
        Dim Paramcaja As New SqlParameter("@caja", SqlDbType.Bit)
        Paramcaja.Value = caja
        MiComando.Parameters.Add(Paramcaja)
        Dim Parammusica As New SqlParameter("@musica", SqlDbType.Bit)
        Parammusica.Value = musica
        MiComando.Parameters.Add(Parammusica)
        Dim Paramvistamar As New SqlParameter("@vistamar", SqlDbType.Bit)
        Paramvistamar.Value = vistamar
        MiComando.Parameters.Add(Paramvistamar)
        ' @vistapiscina is added before @vistainterior, and @calefaccion before @secador, which is
        ' the reverse of the argument list. Because parameters bind by name, this order does not
        ' change what the procedure receives.
        Dim Paramvistapiscina As New SqlParameter("@vistapiscina", SqlDbType.Bit)
        Paramvistapiscina.Value = vistapiscina
        MiComando.Parameters.Add(Paramvistapiscina)
        Dim Paramvistainterior As New SqlParameter("@vistainterior", SqlDbType.Bit)
        Paramvistainterior.Value = vistainterior
        MiComando.Parameters.Add(Paramvistainterior)
        Dim Paramminibar As New SqlParameter("@minibar", SqlDbType.Bit)
        Paramminibar.Value = minibar
        MiComando.Parameters.Add(Paramminibar)
        Dim Paramcalefaccion As New SqlParameter("@calefaccion", SqlDbType.Bit)
        Paramcalefaccion.Value = calefaccion
        MiComando.Parameters.Add(Paramcalefaccion)
        Dim Paramsecador As New SqlParameter("@secador", SqlDbType.Bit)
        Paramsecador.Value = secador
        MiComando.Parameters.Add(Paramsecador)
        Dim Paramtelefono As New SqlParameter("@telefono", SqlDbType.Bit)
        Paramtelefono.Value = telefono
        MiComando.Parameters.Add(Paramtelefono)
        Dim Paramvideo As New SqlParameter("@video", SqlDbType.Bit)
        Paramvideo.Value = video
        MiComando.Parameters.Add(Paramvideo)
        Dim Paraminternet As New SqlParameter("@internet", SqlDbType.Bit)
        Paraminternet.Value = internet
        MiComando.Parameters.Add(Paraminternet)
        Dim Paramterraza As New SqlParameter("@terraza", SqlDbType.Bit)
        Paramterraza.Value = terraza
        MiComando.Parameters.Add(Paramterraza)
        Dim Paramsalon As New SqlParameter("@salon", SqlDbType.Bit)
        Paramsalon.Value = salon
        MiComando.Parameters.Add(Paramsalon)
        Dim Paramjacuzi As New SqlParameter("@jacuzi", SqlDbType.Bit)
        Paramjacuzi.Value = jacuzi
        MiComando.Parameters.Add(Paramjacuzi)
        Dim Paramcambiocada As New SqlParameter("@cambiocada", SqlDbType.Int)
        Paramcambiocada.Value = cambiocada
        MiComando.Parameters.Add(Paramcambiocada)
        Dim Paramcaracteristicas As New SqlParameter("@caracteristicas", SqlDbType.NVarChar)
        Paramcaracteristicas.Value = caracteristicas
        MiComando.Parameters.Add(Paramcaracteristicas)
        ' fumador and web follow the same Boolean-to-Bit mapping as the amenity flags above.
        Dim Paramfumador As New SqlParameter("@fumador", SqlDbType.Bit)
        Paramfumador.Value = fumador
        MiComando.Parameters.Add(Paramfumador)
        Dim Paramweb As New SqlParameter("@web", SqlDbType.Bit)
        Paramweb.Value = web
        MiComando.Parameters.Add(Paramweb)
        Dim Paramidzona As New SqlParameter("@idzona", SqlDbType.Int)
        Paramidzona.Value = idzona
        MiComando.Parameters.Add(Paramidzona)
        Dim Paramidplanta As New SqlParameter("@idplanta", SqlDbType.Int)
        Paramidplanta.Value = idplanta
        MiComando.Parameters.Add(Paramidplanta)
        ' foto is sent as NVarChar text, not as binary data, so the procedure receives exactly the
        ' string the caller passes.
        Dim Paramfoto As New SqlParameter("@foto", SqlDbType.NVarChar)
        Paramfoto.Value = foto
        MiComando.Parameters.Add(Paramfoto)
        ' As in the other methods, the return-value slot is filled only once execution finishes.
        Dim RetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        MiComando.Parameters.Add(RetVal)
        Try
            MiComando.ExecuteNonQuery()

            ' Retorno only gets a value when both execution and the 16-bit conversion succeed. On
            ' any exception the method leaves through the Finally without returning a code.
            Retorno = CShort(MiComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing here covers a failed execution as well as a failed conversion, so the
            ' connection is not held open after either one.
            MiConexion.Close()
        End Try
        Return Retorno

    End Function

End Class
End Namespace
