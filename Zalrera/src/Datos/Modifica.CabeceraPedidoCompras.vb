' Saves one purchase order header to SQL Server by calling the stored procedure
' dbo.gestion_ActualizaPedidoComprasC once, and returns the integer that the procedure returns.
' Each call opens its own connection and builds one SqlParameter per argument, under the name the
' procedure expects, plus one return-value parameter. It then runs the command a single time. If
' the connection cannot be opened, the error is shown in a message box and rethrown. Errors during
' execution are not caught, but the command and connection are released in a Finally block either
' way.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Each argument maps one to one onto a procedure parameter, so this argument list and the
    ''' procedure's parameter list must change together. A new column needs a new argument, a new
    ''' SqlParameter below and a matching parameter in the procedure. The last seven arguments are
    ''' Optional, so callers that leave them out still compile and send 0, False or the #1/1/2000#
    ''' default. The result is the procedure's RETURN value, not a count of rows.
    ''' </summary>
    Public Function ActualizaPedidoCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, _
                                                ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, _
                                                Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection belongs to this call only and is closed in the Finally block at the end,
        ' so no connection state is shared between calls.
        Dim conn As New SqlConnection(CadenaConexion)

        Try
            ' A newly constructed SqlConnection starts in the Closed state, so Open runs on every
            ' call.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch exepted As SqlException
            ' Only a SqlException from Open is caught here. The message is shown to the user and
            ' the exception is then rethrown.
            MessageBox.Show(exepted.Message)
            ' Throw with no argument keeps the original stack trace, so the caller gets the same
            ' SqlException after the user has seen its text. Other exception types raised by Open
            ' skip the message box and reach the caller directly.
            Throw
        End Try

        Dim _SqlCommand As New SqlCommand
        _SqlCommand.Connection = conn
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds
        ' parameters by their names. The order of the Add calls below therefore does not decide
        ' which value goes where; the name strings do.
        _SqlCommand.CommandText = "dbo.gestion_ActualizaPedidoComprasC"
        _SqlCommand.CommandType = CommandType.StoredProcedure

        ' crear parametros
        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Every block below repeats three steps: create the parameter with an explicit SqlDbType,
        ' set Value from the argument, and add it to the command. The SqlDbType decides how the
        ' .NET value is converted before it is sent.
        parameter0.Value = Ejercicio
        _SqlCommand.Parameters.Add(parameter0)
        'crear parametros
        Dim parameter1 As New SqlParameter("@Idcentro", SqlDbType.Int)
        ' The argument is called Centro but is sent as @Idcentro. When renaming, follow the
        ' string, because the procedure only sees the string.
        parameter1.Value = Centro
        _SqlCommand.Parameters.Add(parameter1)
        'crear parametros
        Dim parameter3 As New SqlParameter("@Serie", SqlDbType.Char)
        ' SqlDbType.Char is a non-Unicode type, so characters outside the server's code page can
        ' be lost, unlike the NVarChar parameters such as @Observaciones. A Nothing string is
        ' assigned as is and is not replaced with DBNull.Value.
        parameter3.Value = Serie
        _SqlCommand.Parameters.Add(parameter3)
        'crear parametros
        Dim parameter4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        ' Numero is an Integer sent as decimal. It arrives with no fractional part, so 1234 is
        ' received as 1234.
        parameter4.Value = Numero
        _SqlCommand.Parameters.Add(parameter4)
        'crear parametros
        Dim parameter5 As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        ' The same Char series plus Decimal number pairing as @Serie and @Numero, repeated for the
        ' next two series/number pairs.
        parameter5.Value = Seriealbaran
        _SqlCommand.Parameters.Add(parameter5)
        'crear parametros
        Dim parameter6 As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        parameter6.Value = Numeroalbaran
        _SqlCommand.Parameters.Add(parameter6)
        'crear parametros
        Dim parameter7 As New SqlParameter("@Seriefactura", SqlDbType.Char)
        parameter7.Value = Seriefactura
        _SqlCommand.Parameters.Add(parameter7)
        'crear parametros
        Dim parameter8 As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        parameter8.Value = Numerofactura
        _SqlCommand.Parameters.Add(parameter8)
        'crear parametros
        Dim parameter9 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        ' @Idcliente is typed Decimal, while most ids below are Int. The Integer argument converts
        ' to either type without loss.
        parameter9.Value = idcliente
        _SqlCommand.Parameters.Add(parameter9)
        'crear parametros
        Dim parameter10 As New SqlParameter("@Dto", SqlDbType.Float)
        ' A Double sent as SQL float keeps its binary value. The Money parameters further down, by
        ' contrast, hold only four decimal places.
        parameter10.Value = Dto
        _SqlCommand.Parameters.Add(parameter10)
        'crear parametros
        Dim parameter11 As New SqlParameter("@Dtopp", SqlDbType.Float)
        parameter11.Value = Dtopp
        _SqlCommand.Parameters.Add(parameter11)
        'crear parametros
        Dim parameter12 As New SqlParameter("@Idfpago", SqlDbType.Int)
        parameter12.Value = Idfpago
        _SqlCommand.Parameters.Add(parameter12)
        'crear parametros
        Dim parameter13 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        ' SQL datetime cannot hold dates as early as the default value of a VB Date. A Date
        ' argument that was never set therefore makes the execution fail with an overflow, and the
        ' same applies to every DateTime parameter below.
        parameter13.Value = Fecha
        _SqlCommand.Parameters.Add(parameter13)
        'crear parametros
        Dim parameter14 As New SqlParameter("@Entregado", SqlDbType.Money)
        ' A Double sent as Money keeps only four decimal places, so any further decimals of the
        ' argument do not reach the procedure.
        parameter14.Value = Entregado
        _SqlCommand.Parameters.Add(parameter14)
        'crear parametros
        Dim parameter15 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ' Free text goes as NVarChar, which keeps any Unicode character the caller supplies.
        parameter15.Value = Observaciones
        _SqlCommand.Parameters.Add(parameter15)
        'crear parametros
        Dim parameter16 As New SqlParameter("@Facturado", SqlDbType.Bit)
        ' Booleans go as bit, with True sent as 1 and False as 0. The same holds for every Bit
        ' parameter in this method.
        parameter16.Value = Facturado
        _SqlCommand.Parameters.Add(parameter16)
        'crear parametros
        Dim parameter17 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        parameter17.Value = Contabilizado
        _SqlCommand.Parameters.Add(parameter17)
        'crear parametros
        Dim parameter18 As New SqlParameter("@Pagado", SqlDbType.Bit)
        parameter18.Value = pagado
        _SqlCommand.Parameters.Add(parameter18)
        'crear parametros
        Dim parameter19 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        parameter19.Value = Naturaleza
        _SqlCommand.Parameters.Add(parameter19)
        'crear parametros
        Dim parameter20 As New SqlParameter("@Idcuenta", SqlDbType.Char)
        ' @Idcuenta and @Idcuentaabono are identifiers passed as strings and sent as Char, unlike
        ' the numeric ids around them.
        parameter20.Value = Idcuenta
        _SqlCommand.Parameters.Add(parameter20)
        'crear parametros
        Dim parameter21 As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        parameter21.Value = Idcuentaabono
        _SqlCommand.Parameters.Add(parameter21)
        'crear parametros
        Dim parameter22 As New SqlParameter("@Iva", SqlDbType.Int)
        ' @Iva is a single Integer sent as int. It is separate from the seven Money amounts @iva1
        ' to @iva7 further down.
        parameter22.Value = Iva
        _SqlCommand.Parameters.Add(parameter22)
        'crear parametros
        Dim parameter23 As New SqlParameter("@Bultos", SqlDbType.Decimal)
        ' Bultos is an Integer sent as decimal, in the same way as @Numero.
        parameter23.Value = Bultos
        _SqlCommand.Parameters.Add(parameter23)
        'crear parametros
        Dim parameter24 As New SqlParameter("@Idagente1", SqlDbType.Int)
        ' The agent ids and commissions come in two independent pairs: @Idagente1 with @Comision1,
        ' and @Idagente2 with @Comision2. The @liqcomision1 and @liqcomision2 bits further down
        ' use the same numbering.
        parameter24.Value = Idagente1
        _SqlCommand.Parameters.Add(parameter24)
        'crear parametros
        Dim parameter25 As New SqlParameter("@Comision1", SqlDbType.Float)
        parameter25.Value = Comision1
        _SqlCommand.Parameters.Add(parameter25)
        'crear parametros
        Dim parameter26 As New SqlParameter("@Idagente2", SqlDbType.Int)
        parameter26.Value = Idagente2
        _SqlCommand.Parameters.Add(parameter26)
        'crear parametros
        Dim parameter27 As New SqlParameter("@Comision2", SqlDbType.Float)
        parameter27.Value = Comision2
        _SqlCommand.Parameters.Add(parameter27)
        'crear parametros
        Dim parameter28 As New SqlParameter("@Idmoneda", SqlDbType.Int)
        parameter28.Value = Idmoneda
        _SqlCommand.Parameters.Add(parameter28)
        'crear parametros
        Dim parameter29 As New SqlParameter("@Kilos", SqlDbType.Float)
        parameter29.Value = Kilos
        _SqlCommand.Parameters.Add(parameter29)
        'crear parametros
        Dim parameter31 As New SqlParameter("@Completo", SqlDbType.Bit)
        ' The local variable numbers skip some values. They are only local names and have no
        ' effect on the call.
        parameter31.Value = Completo
        _SqlCommand.Parameters.Add(parameter31)
        'crear parametros
        Dim parameter32 As New SqlParameter("@Idzona", SqlDbType.Int)
        parameter32.Value = idzona
        _SqlCommand.Parameters.Add(parameter32)
        'crear parametros
        Dim parameter33 As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        parameter33.Value = Idrepartidor
        _SqlCommand.Parameters.Add(parameter33)
        'crear parametros
        Dim parameter34 As New SqlParameter("@Aceptado", SqlDbType.Bit)
        parameter34.Value = Aceptado
        _SqlCommand.Parameters.Add(parameter34)
        'crear parametros
        Dim parameter35 As New SqlParameter("@Portes", SqlDbType.Money)
        ' @Portes and @Suplidos are Money, so they follow the four-decimal rule described for
        ' @Entregado.
        parameter35.Value = Portes
        _SqlCommand.Parameters.Add(parameter35)
        'crear parametros
        Dim parameter36 As New SqlParameter("@Suplidos", SqlDbType.Money)
        parameter36.Value = Suplidos
        _SqlCommand.Parameters.Add(parameter36)
        'crear parametros
        Dim parameter37 As New SqlParameter("@Pverde", SqlDbType.Bit)
        parameter37.Value = Pverde
        _SqlCommand.Parameters.Add(parameter37)
        'crear parametros
        Dim parameter38 As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        parameter38.Value = Reqfinanciero
        _SqlCommand.Parameters.Add(parameter38)
        'crear parametros
        Dim parameter39 As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        parameter39.Value = Fecsalida
        _SqlCommand.Parameters.Add(parameter39)
        'crear parametros
        Dim parameter40 As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        parameter40.Value = Idtipoportes
        _SqlCommand.Parameters.Add(parameter40)
        'crear parametros
        Dim parameter41 As New SqlParameter("@Idtransporte", SqlDbType.Int)
        parameter41.Value = Idtransporte
        _SqlCommand.Parameters.Add(parameter41)
        'crear parametros
        Dim parameter42 As New SqlParameter("@expedicion", SqlDbType.Char)
        ' @expedicion and @tracking are strings sent as Char, like the series fields, with the
        ' same non-Unicode limit.
        parameter42.Value = Expedicion
        _SqlCommand.Parameters.Add(parameter42)
        'crear parametros
        Dim parameter44 As New SqlParameter("@tracking", SqlDbType.Char)
        parameter44.Value = tracking
        _SqlCommand.Parameters.Add(parameter44)
        'crear parametros
        Dim parameter45 As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        parameter45.Value = fecprevistasalida
        _SqlCommand.Parameters.Add(parameter45)
        'crear parametros
        Dim parameter46 As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        parameter46.Value = idcodigoespecia
        _SqlCommand.Parameters.Add(parameter46)
        'crear parametros
        Dim parameter47 As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        parameter47.Value = fecprevisto
        _SqlCommand.Parameters.Add(parameter47)
        'crear parametros
        Dim parameter91 As New SqlParameter("@caja", SqlDbType.Int)
        ' parameter91 carries @caja and sits out of numeric order. When editing, check the name
        ' strings, not the variable numbers.
        parameter91.Value = caja
        _SqlCommand.Parameters.Add(parameter91)
        'crear parametros
        Dim parameter49 As New SqlParameter("@feccontable", SqlDbType.DateTime)
        parameter49.Value = feccontable
        _SqlCommand.Parameters.Add(parameter49)
        'crear parametros
        Dim parameter50 As New SqlParameter("@idincidencias", SqlDbType.Int)
        parameter50.Value = idincidencias
        _SqlCommand.Parameters.Add(parameter50)
        'crear parametros
        Dim parameter51 As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        parameter51.Value = fecservicio
        _SqlCommand.Parameters.Add(parameter51)
        'crear parametros
        Dim parameter52 As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        parameter52.Value = fecvisita
        _SqlCommand.Parameters.Add(parameter52)
        'crear parametros
        Dim parameter53 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        parameter53.Value = liqcomision1
        _SqlCommand.Parameters.Add(parameter53)
        'crear parametros
        Dim parameter54 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        parameter54.Value = liqcomision2
        _SqlCommand.Parameters.Add(parameter54)
        'crear parametros
        Dim parameter55 As New SqlParameter("@idtecnico", SqlDbType.Int)
        parameter55.Value = idtecnico
        _SqlCommand.Parameters.Add(parameter55)
        'crear parametros
        Dim parameter56 As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        parameter56.Value = fecreparacion
        _SqlCommand.Parameters.Add(parameter56)
        ' Four parallel groups of seven Money amounts follow: bi1 to bi7, iva1 to iva7, irq1 to
        ' irq7 and irpf1 to irpf7. Each argument is sent under the parameter with the same suffix.
        ' Because all 28 share one type, swapping two arguments at the call site sends the values
        ' to the wrong parameters without any error.
        Dim parameter57 As New SqlParameter("@bi1", SqlDbType.Money)
        parameter57.Value = bi1
        _SqlCommand.Parameters.Add(parameter57)
        'crear parametros
        Dim parameter58 As New SqlParameter("@bi2", SqlDbType.Money)
        parameter58.Value = bi2
        _SqlCommand.Parameters.Add(parameter58)
        'crear parametros
        Dim parameter59 As New SqlParameter("@bi3", SqlDbType.Money)
        parameter59.Value = bi3
        _SqlCommand.Parameters.Add(parameter59)
        'crear parametros
        Dim parameter60 As New SqlParameter("@bi4", SqlDbType.Money)
        parameter60.Value = bi4
        _SqlCommand.Parameters.Add(parameter60)
        'crear parametros
        Dim parameter61 As New SqlParameter("@bi5", SqlDbType.Money)
        parameter61.Value = bi5
        _SqlCommand.Parameters.Add(parameter61)
        'crear parametros
        Dim parameter62 As New SqlParameter("@bi6", SqlDbType.Money)
        parameter62.Value = bi6
        _SqlCommand.Parameters.Add(parameter62)
        'crear parametros
        Dim parameter63 As New SqlParameter("@bi7", SqlDbType.Money)
        parameter63.Value = bi7
        _SqlCommand.Parameters.Add(parameter63)
        'crear parametros
        Dim parameter64 As New SqlParameter("@iva1", SqlDbType.Money)
        parameter64.Value = iva1
        _SqlCommand.Parameters.Add(parameter64)
        'crear parametros
        Dim parameter65 As New SqlParameter("@iva2", SqlDbType.Money)
        parameter65.Value = iva2
        _SqlCommand.Parameters.Add(parameter65)
        'crear parametros
        Dim parameter92 As New SqlParameter("@iva3", SqlDbType.Money)
        ' The variable parameter92 carries @iva3. The variable numbers in this group do not follow
        ' the name suffixes.
        parameter92.Value = iva3
        _SqlCommand.Parameters.Add(parameter92)
        'crear parametros
        Dim parameter66 As New SqlParameter("@iva4", SqlDbType.Money)
        parameter66.Value = iva4
        _SqlCommand.Parameters.Add(parameter66)
        'crear parametros
        Dim parameter67 As New SqlParameter("@iva5", SqlDbType.Money)
        parameter67.Value = iva5
        _SqlCommand.Parameters.Add(parameter67)
        'crear parametros
        Dim parameter68 As New SqlParameter("@iva6", SqlDbType.Money)
        parameter68.Value = iva6
        _SqlCommand.Parameters.Add(parameter68)
        'crear parametros
        Dim parameter69 As New SqlParameter("@iva7", SqlDbType.Money)
        parameter69.Value = iva7
        _SqlCommand.Parameters.Add(parameter69)
        'crear parametros
        Dim parameter70 As New SqlParameter("@irq1", SqlDbType.Money)
        parameter70.Value = irq1
        _SqlCommand.Parameters.Add(parameter70)
        'crear parametros
        Dim parameter71 As New SqlParameter("@irq2", SqlDbType.Money)
        parameter71.Value = irq2
        _SqlCommand.Parameters.Add(parameter71)
        'crear parametros
        Dim parameter72 As New SqlParameter("@irq3", SqlDbType.Money)
        parameter72.Value = irq3
        _SqlCommand.Parameters.Add(parameter72)
        'crear parametros
        Dim parameter73 As New SqlParameter("@irq4", SqlDbType.Money)
        parameter73.Value = irq4
        _SqlCommand.Parameters.Add(parameter73)
        'crear parametros
        Dim parameter74 As New SqlParameter("@irq5", SqlDbType.Money)
        parameter74.Value = irq5
        _SqlCommand.Parameters.Add(parameter74)
        'crear parametros
        Dim parameter75 As New SqlParameter("@irq6", SqlDbType.Money)
        parameter75.Value = irq6
        _SqlCommand.Parameters.Add(parameter75)
        'crear parametros
        Dim parameter76 As New SqlParameter("@irq7", SqlDbType.Money)
        parameter76.Value = irq7
        _SqlCommand.Parameters.Add(parameter76)
        'crear parametros
        Dim parameter77 As New SqlParameter("@irpf1", SqlDbType.Money)
        parameter77.Value = irpf1
        _SqlCommand.Parameters.Add(parameter77)
        'crear parametros
        Dim parameter78 As New SqlParameter("@irpf2", SqlDbType.Money)
        parameter78.Value = irpf2
        _SqlCommand.Parameters.Add(parameter78)
        'crear parametros
        Dim parameter79 As New SqlParameter("@irpf3", SqlDbType.Money)
        parameter79.Value = irpf3
        _SqlCommand.Parameters.Add(parameter79)
        'crear parametros
        Dim parameter80 As New SqlParameter("@irpf4", SqlDbType.Money)
        parameter80.Value = irpf4
        _SqlCommand.Parameters.Add(parameter80)
        'crear parametros
        Dim parameter81 As New SqlParameter("@irpf5", SqlDbType.Money)
        parameter81.Value = irpf5
        _SqlCommand.Parameters.Add(parameter81)
        'crear parametros
        Dim parameter82 As New SqlParameter("@irpf6", SqlDbType.Money)
        parameter82.Value = irpf6
        _SqlCommand.Parameters.Add(parameter82)
        'crear parametros
        Dim parameter83 As New SqlParameter("@irpf7", SqlDbType.Money)
        parameter83.Value = irpf7
        _SqlCommand.Parameters.Add(parameter83)
        'crear parametros
        Dim parameter84 As New SqlParameter("@asunto", SqlDbType.NVarChar)
        ' @asunto and @personacontacto are NVarChar and keep any Unicode characters.
        parameter84.Value = asunto
        _SqlCommand.Parameters.Add(parameter84)
        'crear parametros
        Dim parameter85 As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        parameter85.Value = personacontacto
        _SqlCommand.Parameters.Add(parameter85)
        'crear parametros
        Dim parameter86 As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        ' @feccomienzo and @fecfinalizacion are sent independently. Nothing here checks that one
        ' comes before the other.
        parameter86.Value = feccomienzo
        _SqlCommand.Parameters.Add(parameter86)
        'crear parametros
        Dim parameter87 As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        parameter87.Value = fecfinalizacion
        _SqlCommand.Parameters.Add(parameter87)
        'crear parametros
        Dim parameter88 As New SqlParameter("@estado", SqlDbType.Int)
        parameter88.Value = estado
        _SqlCommand.Parameters.Add(parameter88)
        'crear parametros
        Dim parameter89 As New SqlParameter("@fectope", SqlDbType.DateTime)
        parameter89.Value = fectope
        _SqlCommand.Parameters.Add(parameter89)

        'crear parametros
        Dim parameter90 As New SqlParameter("@idusuario", SqlDbType.Int)
        parameter90.Value = idusuario
        _SqlCommand.Parameters.Add(parameter90)

        'crear parametros
        Dim Parameter93 As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        ' From here on, the values come from the Optional arguments. A caller that omits them
        ' still sends explicit zeros, False or the fechacopia default, never an absent parameter.
        ' @idproveedor is typed Decimal, like @Idcliente.
        Parameter93.Value = idproveedor
        _SqlCommand.Parameters.Add(Parameter93)

        'crear parametros
        Dim Parameter94 As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Parameter94.Value = idserviciocontratado
        _SqlCommand.Parameters.Add(Parameter94)

        'crear parametros
        Dim Parameter95 As New SqlParameter("@idportes", SqlDbType.Int)
        Parameter95.Value = idportes
        _SqlCommand.Parameters.Add(Parameter95)

        'crear parametros
        Dim Parameter96 As New SqlParameter("@idcde", SqlDbType.Int)
        Parameter96.Value = idcde
        _SqlCommand.Parameters.Add(Parameter96)

        'crear parametros
        Dim Parameter97 As New SqlParameter("@idreembolso", SqlDbType.Int)
        Parameter97.Value = idreembolso
        _SqlCommand.Parameters.Add(Parameter97)

        'crear parametros
        Dim Parameter98 As New SqlParameter("@copia", SqlDbType.Bit)
        Parameter98.Value = copia
        _SqlCommand.Parameters.Add(Parameter98)

        'crear parametros
        Dim Parameter99 As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        ' The #1/1/2000# default falls within the range of SQL datetime, so omitting fechacopia
        ' does not cause an overflow.
        Parameter99.Value = fechacopia
        _SqlCommand.Parameters.Add(Parameter99)

        'crear parametros
        Dim Parameter51x As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' After execution, the procedure's RETURN status is placed in this parameter and read back
        ' below by the same name string, so the two strings must match. SQL Server returns 0 when
        ' a procedure ends without an explicit RETURN.
        Parameter51x.Direction = ParameterDirection.ReturnValue
        _SqlCommand.Parameters.Add(Parameter51x)

        ' resultado is declared outside the Try so that it can be returned after the Finally
        ' block. On any exception, the method exits before reaching the Return.
        Dim resultado As Integer
        '' ejecutar sentencia de actualizacion
        Try
            ' The row count from ExecuteNonQuery is discarded; only the RETURN value counts as the
            ' result. Exceptions raised here are not shown to the user, unlike those from Open.
            ' They go to the caller after the Finally block has run.
            _SqlCommand.ExecuteNonQuery()
            ' The boxed int is narrowed to Int16 by CType and then widened back to Integer on
            ' assignment. For example, a RETURN of 7 gives 7 and a RETURN of -1 gives -1. A RETURN
            ' of 40000 is above the Int16 maximum of 32767, so CType raises an OverflowException,
            ' which leaves through the Finally block.
            resultado = CType(_SqlCommand.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            ' Disposing the command does not close its connection, so Close below is a separate,
            ' necessary step.
            _SqlCommand.Dispose()
            ' Reached whether or not the call and the conversion above succeed, so the connection is
            ' closed before any exception leaves the method.
            conn.Close()
        End Try

        ' This line is reached only when both the execution and the conversion succeed. The caller
        ' therefore gets either the procedure's status or an exception, never a leftover 0 from a
        ' failed run.
        Return resultado

    End Function

End Class
End Namespace
