' Runs the stored procedure dbo.gestion_NuevoPedidoVentas1 on SQL Server and returns the integer
' status that the procedure hands back. The one method opens its own connection from the given
' connection string and copies each argument into a typed SqlParameter of a command. It then adds
' a return-value parameter, executes the command, and reads that status once the call has
' finished. Nothing is kept between calls: the connection and command live for one invocation and
' are closed in a Finally block whether execution succeeds or throws. Only the first five
' arguments are required, and every other one falls back to a fixed default that is sent as an
' ordinary value.
Imports System.Data.SqlClient
Imports Zalrera.Datos.EntidadesDatos


Namespace Datos
Partial Public Class Crea


    Public Function NuevoPedidoVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
  ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, _
  Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As DateTime = #1/1/2000#, Optional ByVal Entregado As Double = 0, _
  Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, _
  Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, _
  Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As DateTime = #1/1/2000#, _
   Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As DateTime = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, _
    Optional ByVal fecprevisto As DateTime = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As DateTime = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As DateTime = #1/1/2000#, Optional ByVal fecvisita As DateTime = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, _
     Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As DateTime = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, _
      Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, _
       Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, _
      Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As DateTime = #1/1/2000#, Optional ByVal fecfinalizacion As DateTime = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As DateTime = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As DateTime = #1/1/2000#) As Int32


        ' A new connection is built for each call. A malformed connection string makes this
        ' constructor throw, and that is not caught below. Only a SqlException from Open is
        ' caught: its message is shown and the same exception is then rethrown, so the caller
        ' gets an exception rather than a result code.
        Dim cnn As New SqlConnection(CadenaConexion)

        'Declaramos una variable para guardar errores
        Dim Resul As Integer
        'Iniciamos nuestro bloque de codigo para ejecutar el procedimiento
        Try

            'verificamos si la conexion esta cerrada y la abrimos
            If cnn.State <> ConnectionState.Open Then cnn.Open()

        Catch ex As SqlException

            'Mostramos si existe un error en la conexion
            MessageBox.Show(ex.Message)
            ' Throw without an argument rethrows the caught SqlException with its original stack
            ' trace. The message box is shown, the caller still receives the failure, and no
            ' command is built.
            Throw

        End Try

        'Inicialisamos el command que utilizaremos para ejecutar el procedimiento
        Dim cmd As New SqlCommand


        'Llamamos al procedimiento con su nombre 
        cmd.Connection = cnn
        ' With CommandType.StoredProcedure, SqlClient sends the parameters below by name. Each
        ' name must match a parameter of this procedure, and the order in which they are added
        ' does not affect binding.
        cmd.CommandText = "dbo.gestion_NuevoPedidoVentas1"
        'Definimos que vamos a utilizar el tipo Procedimiento almacenado
        cmd.CommandType = CommandType.StoredProcedure

        ' Every parameter follows the same three steps: create it with a name and a SqlDbType,
        ' assign the argument, then add it to cmd. The numbers in the Parametro variable names do
        ' not follow the order of addition and have no effect on the call.
        Dim Parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        cmd.Parameters.Add(Parametro1)
        ' The Centro argument travels under the name @Idcentro, so the argument name and the
        ' procedure's parameter name differ here.
        Dim Parametro20 As New SqlParameter("@Idcentro", SqlDbType.Int)
        Parametro20.Value = Centro
        cmd.Parameters.Add(Parametro20)

        ' No Size is set on any Char or NVarChar parameter, so SqlClient takes the length from the
        ' string supplied at execution time rather than from a fixed declaration.
        Dim Parametro25 As New SqlParameter("@Serie", SqlDbType.Char)
        Parametro25.Value = Serie
        cmd.Parameters.Add(Parametro25)
        ' Numero is an Integer but is declared as Decimal, so SqlClient converts it: 125 travels
        ' as the decimal 125 with no fractional part. The same Integer-to-Decimal pairing is used
        ' for Numeroalbaran, Numerofactura, Idcliente, Bultos and idproveedor.
        Dim Parametro32 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro32.Value = Numero
        cmd.Parameters.Add(Parametro32)
        Dim Parametro46 As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        Parametro46.Value = Seriealbaran
        cmd.Parameters.Add(Parametro46)
        Dim Parametro51 As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        Parametro51.Value = Numeroalbaran
        cmd.Parameters.Add(Parametro51)
        Dim Parametro58 As New SqlParameter("@Seriefactura", SqlDbType.Char)
        Parametro58.Value = Seriefactura
        cmd.Parameters.Add(Parametro58)
        Dim Parametro63 As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        Parametro63.Value = Numerofactura
        cmd.Parameters.Add(Parametro63)
        Dim Parametro69 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        Parametro69.Value = idcliente
        cmd.Parameters.Add(Parametro69)

        ' Dto and Dtopp are Doubles sent as SqlDbType.Float, which holds a Double as it is, unlike
        ' the Money parameters further down that change precision.
        Dim Parametro2 As New SqlParameter("@Dto", SqlDbType.Float)
        Parametro2.Value = Dto
        cmd.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlParameter("@Dtopp", SqlDbType.Float)
        Parametro3.Value = Dtopp
        cmd.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlParameter("@Idfpago", SqlDbType.Int)
        Parametro4.Value = Idfpago
        cmd.Parameters.Add(Parametro4)
        ' SQL Server datetime values start in the year 1753. The default 1/1/2000 lies inside that
        ' range, but a caller passing DateTime.MinValue would make the parameter conversion fail
        ' when the command runs. The same rule holds for every DateTime parameter below.
        Dim Parametro5 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        Parametro5.Value = Fecha

        cmd.Parameters.Add(Parametro5)
        ' Money parameters receive a Double, which SqlClient converts to a money value with four
        ' decimal places. Digits after the fourth decimal place are not kept.
        Dim Parametro6 As New SqlParameter("@Entregado", SqlDbType.Money)
        Parametro6.Value = Entregado
        cmd.Parameters.Add(Parametro6)
        Dim Parametro7 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        Parametro7.Value = Observaciones
        cmd.Parameters.Add(Parametro7)
        ' Boolean arguments map to Bit, so False and True reach the procedure as 0 and 1.
        Dim Parametro8 As New SqlParameter("@Facturado", SqlDbType.Bit)
        Parametro8.Value = Facturado
        cmd.Parameters.Add(Parametro8)
        Dim Parametro9 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Parametro9.Value = Contabilizado
        cmd.Parameters.Add(Parametro9)
        Dim Parametro10 As New SqlParameter("@Pagado", SqlDbType.Bit)
        Parametro10.Value = pagado
        cmd.Parameters.Add(Parametro10)
        Dim Parametro11 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        Parametro11.Value = Naturaleza
        cmd.Parameters.Add(Parametro11)
        ' Idcuenta and Idcuentaabono use the non-Unicode Char type, so only characters the
        ' database code page can represent survive. Naturaleza and Observaciones use NVarChar and
        ' keep Unicode text.
        Dim Parametro13 As New SqlParameter("@Idcuenta", SqlDbType.Char)
        Parametro13.Value = Idcuenta
        cmd.Parameters.Add(Parametro13)
        Dim Parametro14 As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        Parametro14.Value = Idcuentaabono
        cmd.Parameters.Add(Parametro14)
        ' @Iva is an Int taken from the Integer argument Iva. It is separate from the seven Money
        ' parameters @iva1 to @iva7 added later.
        Dim Parametro15 As New SqlParameter("@Iva", SqlDbType.Int)
        Parametro15.Value = Iva
        cmd.Parameters.Add(Parametro15)
        Dim Parametro16 As New SqlParameter("@Bultos", SqlDbType.Decimal)
        Parametro16.Value = Bultos
        cmd.Parameters.Add(Parametro16)
        Dim Parametro17 As New SqlParameter("@Idagente1", SqlDbType.Int)
        Parametro17.Value = Idagente1
        cmd.Parameters.Add(Parametro17)
        Dim Parametro18 As New SqlParameter("@Comision1", SqlDbType.Float)
        Parametro18.Value = Comision1
        cmd.Parameters.Add(Parametro18)
        Dim Parametro19 As New SqlParameter("@Idagente2", SqlDbType.Int)
        Parametro19.Value = Idagente2
        cmd.Parameters.Add(Parametro19)
        Dim Parametro21 As New SqlParameter("@Comision2", SqlDbType.Float)
        Parametro21.Value = Comision2
        cmd.Parameters.Add(Parametro21)
        Dim Parametro22 As New SqlParameter("@idmoneda", SqlDbType.Int)
        Parametro22.Value = Idmoneda
        cmd.Parameters.Add(Parametro22)
        Dim Parametro23 As New SqlParameter("@Kilos", SqlDbType.Float)
        Parametro23.Value = Kilos
        cmd.Parameters.Add(Parametro23)
        Dim Parametro24 As New SqlParameter("@Completo", SqlDbType.Bit)
        Parametro24.Value = Completo
        cmd.Parameters.Add(Parametro24)
        Dim Parametro26 As New SqlParameter("@Idzona", SqlDbType.Int)
        Parametro26.Value = idzona
        cmd.Parameters.Add(Parametro26)

        Dim Parametro27 As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        Parametro27.Value = Idrepartidor
        cmd.Parameters.Add(Parametro27)
        Dim Parametro28 As New SqlParameter("@Aceptado", SqlDbType.Bit)
        Parametro28.Value = Aceptado
        cmd.Parameters.Add(Parametro28)
        ' Portes and Suplidos go through the same Double-to-Money conversion as Entregado, keeping
        ' four decimal places.
        Dim Parametro29 As New SqlParameter("@Portes", SqlDbType.Money)
        Parametro29.Value = Portes
        cmd.Parameters.Add(Parametro29)
        Dim Parametro30 As New SqlParameter("@Suplidos", SqlDbType.Money)
        Parametro30.Value = Suplidos
        cmd.Parameters.Add(Parametro30)
        Dim Parametro31 As New SqlParameter("@Pverde", SqlDbType.Bit)
        Parametro31.Value = Pverde
        cmd.Parameters.Add(Parametro31)
        Dim Parametro33 As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        Parametro33.Value = Reqfinanciero
        cmd.Parameters.Add(Parametro33)
        Dim Parametro34 As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        Parametro34.Value = Fecsalida
        cmd.Parameters.Add(Parametro34)
        Dim Parametro36 As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        Parametro36.Value = Idtipoportes
        cmd.Parameters.Add(Parametro36)
        Dim Parametro37 As New SqlParameter("@Idtransporte", SqlDbType.Int)
        Parametro37.Value = Idtransporte
        cmd.Parameters.Add(Parametro37)
        ' Expedicion and tracking are also Char. Their length comes from the string passed in, as
        ' with the other text parameters.
        Dim Parametro40 As New SqlParameter("@expedicion", SqlDbType.Char)
        Parametro40.Value = Expedicion
        cmd.Parameters.Add(Parametro40)
        Dim Parametro41 As New SqlParameter("@tracking", SqlDbType.Char)
        Parametro41.Value = tracking
        cmd.Parameters.Add(Parametro41)
        Dim Parametro42 As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        Parametro42.Value = fecprevistasalida
        cmd.Parameters.Add(Parametro42)
        Dim Parametro44 As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        Parametro44.Value = idcodigoespecia
        cmd.Parameters.Add(Parametro44)
        Dim Parametro45 As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        Parametro45.Value = fecprevisto
        cmd.Parameters.Add(Parametro45)
        Dim Parametro47 As New SqlParameter("@caja", SqlDbType.Int)
        Parametro47.Value = caja
        cmd.Parameters.Add(Parametro47)

        Dim Parametro48 As New SqlParameter("@feccontable", SqlDbType.DateTime)
        Parametro48.Value = feccontable
        cmd.Parameters.Add(Parametro48)
        Dim Parametro49 As New SqlParameter("@idincidencias", SqlDbType.Int)
        Parametro49.Value = idincidencias
        cmd.Parameters.Add(Parametro49)
        Dim Parametro50 As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        Parametro50.Value = fecservicio
        cmd.Parameters.Add(Parametro50)
        Dim Parametro54 As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        Parametro54.Value = fecvisita
        cmd.Parameters.Add(Parametro54)
        Dim Parametro55 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        Parametro55.Value = liqcomision1
        cmd.Parameters.Add(Parametro55)
        Dim Parametro56 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        Parametro56.Value = liqcomision2
        cmd.Parameters.Add(Parametro56)
        Dim Parametro57 As New SqlParameter("@idtecnico", SqlDbType.Int)
        Parametro57.Value = idtecnico
        cmd.Parameters.Add(Parametro57)

        Dim Parametro59 As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        Parametro59.Value = fecreparacion
        cmd.Parameters.Add(Parametro59)
        ' bi1 to bi7, iva1 to iva7, irq1 to irq7 and irpf1 to irpf7 form four groups of seven
        ' Money parameters, 28 in all. Each defaults to 0, and the digit in each argument name
        ' matches the digit in its parameter name.
        Dim Parametro60 As New SqlParameter("@bi1", SqlDbType.Money)
        Parametro60.Value = bi1
        cmd.Parameters.Add(Parametro60)
        Dim Parametro61 As New SqlParameter("@bi2", SqlDbType.Money)
        Parametro61.Value = bi2
        cmd.Parameters.Add(Parametro61)
        Dim Parametro62 As New SqlParameter("@bi3", SqlDbType.Money)
        Parametro62.Value = bi3
        cmd.Parameters.Add(Parametro62)
        Dim Parametro64 As New SqlParameter("@bi4", SqlDbType.Money)
        Parametro64.Value = bi4
        cmd.Parameters.Add(Parametro64)
        Dim Parametro65 As New SqlParameter("@bi5", SqlDbType.Money)
        Parametro65.Value = bi5
        cmd.Parameters.Add(Parametro65)
        Dim Parametro66 As New SqlParameter("@bi6", SqlDbType.Money)
        Parametro66.Value = bi6
        cmd.Parameters.Add(Parametro66)
        Dim Parametro67 As New SqlParameter("@bi7", SqlDbType.Money)
        Parametro67.Value = bi7
        cmd.Parameters.Add(Parametro67)

        ' The seven @ivaN values come from the Double arguments iva1 to iva7, not from the Integer
        ' Iva sent earlier as @Iva.
        Dim Parametro68 As New SqlParameter("@iva1", SqlDbType.Money)
        Parametro68.Value = iva1
        cmd.Parameters.Add(Parametro68)
        Dim Parametro70 As New SqlParameter("@iva2", SqlDbType.Money)
        Parametro70.Value = iva2
        cmd.Parameters.Add(Parametro70)
        Dim Parametro71 As New SqlParameter("@iva3", SqlDbType.Money)
        Parametro71.Value = iva3
        cmd.Parameters.Add(Parametro71)
        Dim Parametro72 As New SqlParameter("@iva4", SqlDbType.Money)
        Parametro72.Value = iva4
        cmd.Parameters.Add(Parametro72)
        Dim Parametro73 As New SqlParameter("@iva5", SqlDbType.Money)
        Parametro73.Value = iva5
        cmd.Parameters.Add(Parametro73)
        Dim Parametro74 As New SqlParameter("@iva6", SqlDbType.Money)
        Parametro74.Value = iva6
        cmd.Parameters.Add(Parametro74)
        Dim Parametro75 As New SqlParameter("@iva7", SqlDbType.Money)
        Parametro75.Value = iva7
        cmd.Parameters.Add(Parametro75)

        ' The irq group uses the same Double-to-Money conversion and 0 default as the bi and iva
        ' groups.
        Dim Parametro76 As New SqlParameter("@irq1", SqlDbType.Money)
        Parametro76.Value = irq1
        cmd.Parameters.Add(Parametro76)
        Dim Parametro77 As New SqlParameter("@irq2", SqlDbType.Money)
        Parametro77.Value = irq2
        cmd.Parameters.Add(Parametro77)
        Dim Parametro78 As New SqlParameter("@irq3", SqlDbType.Money)
        Parametro78.Value = irq3
        cmd.Parameters.Add(Parametro78)
        Dim Parametro79 As New SqlParameter("@irq4", SqlDbType.Money)
        Parametro79.Value = irq4
        cmd.Parameters.Add(Parametro79)
        Dim Parametro80 As New SqlParameter("@irq5", SqlDbType.Money)
        Parametro80.Value = irq5
        cmd.Parameters.Add(Parametro80)
        Dim Parametro81 As New SqlParameter("@irq6", SqlDbType.Money)
        Parametro81.Value = irq6
        cmd.Parameters.Add(Parametro81)
        Dim Parametro82 As New SqlParameter("@irq7", SqlDbType.Money)
        Parametro82.Value = irq7
        cmd.Parameters.Add(Parametro82)

        ' The irpf group is the last of the four seven-slot Money groups. With it, each index from
        ' 1 to 7 carries four values.
        Dim Parametro83 As New SqlParameter("@irpf1", SqlDbType.Money)
        Parametro83.Value = irpf1
        cmd.Parameters.Add(Parametro83)
        Dim Parametro84 As New SqlParameter("@irpf2", SqlDbType.Money)
        Parametro84.Value = irpf2
        cmd.Parameters.Add(Parametro84)
        Dim Parametro85 As New SqlParameter("@irpf3", SqlDbType.Money)
        Parametro85.Value = irpf3
        cmd.Parameters.Add(Parametro85)
        Dim Parametro86 As New SqlParameter("@irpf4", SqlDbType.Money)
        Parametro86.Value = irpf4
        cmd.Parameters.Add(Parametro86)
        Dim Parametro87 As New SqlParameter("@irpf5", SqlDbType.Money)
        Parametro87.Value = irpf5
        cmd.Parameters.Add(Parametro87)
        Dim Parametro88 As New SqlParameter("@irpf6", SqlDbType.Money)
        Parametro88.Value = irpf6
        cmd.Parameters.Add(Parametro88)
        Dim Parametro89 As New SqlParameter("@irpf7", SqlDbType.Money)
        Parametro89.Value = irpf7
        cmd.Parameters.Add(Parametro89)

        ' asunto and personacontacto are NVarChar, so Unicode text passes unchanged, unlike the
        ' Char parameters above.
        Dim Parametro90 As New SqlParameter("@asunto", SqlDbType.NVarChar)
        Parametro90.Value = asunto
        cmd.Parameters.Add(Parametro90)
        Dim Parametro91 As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        Parametro91.Value = personacontacto
        cmd.Parameters.Add(Parametro91)
        Dim Parametro92 As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        Parametro92.Value = feccomienzo
        cmd.Parameters.Add(Parametro92)
        Dim Parametro93 As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        Parametro93.Value = fecfinalizacion
        cmd.Parameters.Add(Parametro93)
        ' estado is a plain Int. The Integer from the caller is forwarded without any range check
        ' in this method.
        Dim Parametro94 As New SqlParameter("@estado", SqlDbType.Int)
        Parametro94.Value = estado
        cmd.Parameters.Add(Parametro94)
        Dim Parametro95 As New SqlParameter("@fectope", SqlDbType.DateTime)
        Parametro95.Value = fectope
        cmd.Parameters.Add(Parametro95)
        Dim Parametro96 As New SqlParameter("@idusuario", SqlDbType.Int)
        Parametro96.Value = idusuario
        cmd.Parameters.Add(Parametro96)
        ' idproveedor is sent as Decimal, like Idcliente, while most other id arguments go as Int.
        Dim Parametro97 As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        Parametro97.Value = idproveedor
        cmd.Parameters.Add(Parametro97)
        Dim Parametro98 As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Parametro98.Value = idserviciocontratado
        cmd.Parameters.Add(Parametro98)
        Dim Parametro99 As New SqlParameter("@idportes", SqlDbType.Int)
        Parametro99.Value = idportes
        cmd.Parameters.Add(Parametro99)
        Dim Parametro100 As New SqlParameter("@idcde", SqlDbType.Int)
        Parametro100.Value = idcde
        cmd.Parameters.Add(Parametro100)
        Dim Parametro101 As New SqlParameter("@idreembolso", SqlDbType.Int)
        Parametro101.Value = idreembolso
        cmd.Parameters.Add(Parametro101)
        ' copia and fechacopia are set independently: passing copia as True does not fill
        ' fechacopia, which stays 1/1/2000 unless it is passed too.
        Dim Parametro102 As New SqlParameter("@copia", SqlDbType.Bit)
        Parametro102.Value = copia
        cmd.Parameters.Add(Parametro102)
        Dim Parametro103 As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        Parametro103.Value = fechacopia
        cmd.Parameters.Add(Parametro103)

        ' The name @RETURN_VALUE is local to this command. With Direction set to ReturnValue,
        ' SqlClient fills it with the integer from the procedure's RETURN statement, and its Value
        ' can be read only after the command has executed.
        Dim Parametro35 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro35.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(Parametro35)

        ' There is no Catch here, so a SqlException from ExecuteNonQuery reaches the caller
        ' without a message box, unlike a failure to open. The Finally block still closes the
        ' connection first. The status is narrowed with CShort before going into the Integer
        ' Resul, so it must lie between -32768 and 32767. A status of 0 comes back as 0, while
        ' 40000 would raise an OverflowException.
        Try
            'ejecutamos el procedimiento
            cmd.ExecuteNonQuery()
            'Recuperamos el error del procedimiento
            Resul = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            'Cerramos la conexion
            cnn.Close()
            ' Close and Dispose run on both success and failure. Disposing the command does not
            ' affect the result, because the status was already copied into Resul.
            cmd.Dispose()
        End Try
        ' Resul holds the procedure's status unchanged. What each value means is decided by
        ' dbo.gestion_NuevoPedidoVentas1, and this method neither checks it nor shows it.
        Return Resul
    End Function

End Class
End Namespace
