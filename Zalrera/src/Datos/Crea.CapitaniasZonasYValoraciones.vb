' Each of the three functions inserts one record through a SQL Server stored procedure and returns
' the integer that the procedure hands back with RETURN. They all follow the same sequence: open a
' new connection, build a StoredProcedure command with typed, named parameters, run it with
' ExecuteNonQuery, read the return value, and close and dispose everything in a Finally block. No
' class fields are read or written, and each call opens and releases its own connection, so calls
' share no state and can come in any order. A failure to connect is shown in a message box and
' then rethrown, while a failure during execution reaches the caller with no message shown.
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Crea

#Region " Metodos Nuevo"

    ''' <summary>
    ''' The seven text arguments are sent as NVarChar to dbo.gestion_NuevoCapitania, and the
    ''' function returns the procedure's RETURN value. If the procedure ends without an explicit
    ''' RETURN, SQL Server reports 0, so that is what comes back.
    ''' </summary>
    Public Function NuevoCapitania(ByVal CadenaConexion As String, ByVal direccion As String, ByVal cp As String, ByVal localidad As String, ByVal provincia As String, ByVal telefono As String, ByVal fax As String, ByVal contacto As String) As Integer

        ' Creamos conexion y abrimos
        Dim cn As New SqlConnection(CadenaConexion)
        ' The connection is opened before the command is built, so a bad server or bad credentials
        ' are reported before any parameter work is done.
        Try
            ' A newly created connection starts closed, so this normally opens it, and the check
            ' only keeps Open from being called on a connection that is already open.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch cne As SqlException
            ' The user sees the server's message, and Throw then rethrows the same exception with
            ' its stack intact, so the caller still has to handle it. Only SqlException is caught
            ' here, and other exceptions raised by Open pass through with no message box.
            MessageBox.Show((cne.Message))
            Throw
        End Try

        ' The command has no explicit transaction, so whatever the procedure writes is committed
        ' by the procedure's own logic when it finishes.
        Dim cms As New SqlCommand
        cms.Connection = cn
        ' Because the name carries the dbo schema, the procedure resolves the same way whatever
        ' the login's default schema is.
        cms.CommandText = "dbo.gestion_NuevoCapitania"
        ' With StoredProcedure, parameters are matched to the procedure's declaration by name and
        ' not by position, so the order of the Add calls does not matter, but every name must
        ' exist in the procedure.
        cms.CommandType = CommandType.StoredProcedure

        ' Parametro direccion
        Dim ParDireccion As New SqlParameter("@direccion", SqlDbType.NVarChar)
        ' The NVarChar parameters are created without a size, so the provider takes the size from
        ' each value; "Calle Mayor 1", for example, is sent as 13 characters. A string argument
        ' that is Nothing leaves the parameter without a value, so it is not sent, and the
        ' procedure then needs a default for it or the call fails.
        ParDireccion.Value = direccion
        cms.Parameters.Add(ParDireccion)

        ' Parametro cp
        Dim ParCp As New SqlParameter("@cp", SqlDbType.NVarChar)
        ParCp.Value = cp
        cms.Parameters.Add(ParCp)

        ' Parametro localidad
        Dim ParLocalidad As New SqlParameter("@localidad", SqlDbType.NVarChar)
        ParLocalidad.Value = localidad
        cms.Parameters.Add(ParLocalidad)

        ' Parametro provincia
        Dim ParProvincia As New SqlParameter("@provincia", SqlDbType.NVarChar)
        ParProvincia.Value = provincia
        cms.Parameters.Add(ParProvincia)

        ' Parametro telefono
        Dim ParTelefono As New SqlParameter("@telefono", SqlDbType.NVarChar)
        ParTelefono.Value = telefono
        cms.Parameters.Add(ParTelefono)

        ' Parametro fax
        Dim ParFax As New SqlParameter("@fax", SqlDbType.NVarChar)
        ParFax.Value = fax
        cms.Parameters.Add(ParFax)

        ' Parametro contacto
        Dim Parcontacto As New SqlParameter("@contacto", SqlDbType.NVarChar)
        Parcontacto.Value = contacto
        cms.Parameters.Add(Parcontacto)

        ' Parametro de retorno
        Dim RetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The ReturnValue direction captures the integer from the procedure's RETURN statement. It
        ' does not capture a result set or the row count, and the rows-affected count from
        ' ExecuteNonQuery is discarded.
        RetVal.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(RetVal)

        ' Ejecutamos y devolvemos
        Try
            ' The return parameter is filled only after execution completes. A server error raised
            ' here propagates as a SqlException without the message box used for connection
            ' failures.
            cms.ExecuteNonQuery()
            ' A DBNull value fails the conversion.
            NuevoCapitania = CType(cms.Parameters("@RETURN_VALUE").Value, Integer)
        Finally
            ' Finally runs on both success and failure, so the connection goes back to the pool
            ' even when ExecuteNonQuery throws.
            cn.Close()
            cms.Dispose()
            cn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same sequence as NuevoCapitania, with only two NVarChar values sent to
    ''' dbo.gestion_NuevoZonaNavegacion, and the function returns that procedure's RETURN value.
    ''' </summary>
    Public Function NuevoZonaNavegacion(ByVal CadenaConexion As String, ByVal zona As String, ByVal limite As String) As Integer

        ' Creamos conexion y abrimos
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch cne As SqlException
            ' As in NuevoCapitania, the message is shown and the exception is rethrown, so no
            ' command is created when the connection cannot be opened.
            MessageBox.Show((cne.Message))
            Throw
        End Try

        Dim cms As New SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoZonaNavegacion"
        cms.CommandType = CommandType.StoredProcedure

        ' Parametro zona
        Dim ParZona As New SqlParameter("@zona", SqlDbType.NVarChar)
        ParZona.Value = zona
        cms.Parameters.Add(ParZona)

        ' Parametro limite
        Dim ParLimite As New SqlParameter("@limite", SqlDbType.NVarChar)
        ' limite is passed as text, so the value is stored exactly as the caller formatted it, and
        ' no numeric check happens on this side.
        ParLimite.Value = limite
        cms.Parameters.Add(ParLimite)

        ' Parametro de retorno
        Dim RetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(RetVal)

        ' Ejecutamos y devolvemos
        Try
            cms.ExecuteNonQuery()
            ' The value is looked up by the same name given to RetVal above, so renaming one means
            ' renaming the other.
            NuevoZonaNavegacion = CType(cms.Parameters("@RETURN_VALUE").Value, Integer)
        Finally
            cn.Close()
            cms.Dispose()
            cn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' The procedure receives, in one call, a header of identifiers and engine data, eleven
    ''' numbered line slots of five values each (idgestion, texto, cantidad, precio, dto), and the
    ''' payment and numbering values. Every slot has to be supplied by the caller, even when it is
    ''' not used. The function returns the procedure's RETURN value.
    ''' </summary>
    Public Function NuevoValoracion(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal fecha As Date, ByVal idcliente As Integer, ByVal idbuque As Integer, ByVal idpropulsion As Integer, ByVal idfabricante As Integer, ByVal idmodelo As Integer, ByVal idcombustible As Integer, ByVal idmaxmotores As Integer, ByVal potenciau As Integer, ByVal nserie1 As String, ByVal nserie2 As String, ByVal anosuso As Integer, ByVal fecmatri As Date, ByVal idgestion1 As Integer, ByVal texto1 As String, ByVal cantidad1 As Double, ByVal precio1 As Double, ByVal dto1 As Double, ByVal idgestion2 As Integer, ByVal texto2 As String, ByVal cantidad2 As Double, ByVal precio2 As Double, ByVal dto2 As Double, ByVal idgestion3 As Integer, ByVal texto3 As String, ByVal cantidad3 As Double, ByVal precio3 As Double, ByVal dto3 As Double, ByVal idgestion4 As Integer, ByVal texto4 As String, ByVal cantidad4 As Double, ByVal precio4 As Double, ByVal dto4 As Double, ByVal idgestion5 As Integer, ByVal texto5 As String, ByVal cantidad5 As Double, ByVal precio5 As Double, ByVal dto5 As Double, ByVal idgestion6 As Integer, ByVal texto6 As String, ByVal cantidad6 As Double, ByVal precio6 As Double, ByVal dto6 As Double, ByVal idgestion7 As Integer, ByVal texto7 As String, ByVal cantidad7 As Double, ByVal precio7 As Double, ByVal dto7 As Double, ByVal idgestion8 As Integer, ByVal texto8 As String, ByVal cantidad8 As Double, ByVal precio8 As Double, ByVal dto8 As Double, ByVal idgestion9 As Integer, ByVal texto9 As String, ByVal cantidad9 As Double, ByVal precio9 As Double, ByVal dto9 As Double, ByVal idgestion10 As Integer, ByVal texto10 As String, ByVal cantidad10 As Double, ByVal precio10 As Double, ByVal dto10 As Double, ByVal idgestion11 As Integer, ByVal texto11 As String, ByVal cantidad11 As Double, ByVal precio11 As Double, ByVal dto11 As Double, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) As Integer

        ' Creamos conexion y abrimos
        Dim cn As New SqlConnection(CadenaConexion)
        ' This is the same opening step as the other two functions, and a failure here is shown
        ' and rethrown before any of the many parameters below are built.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch cne As SqlException
            MessageBox.Show((cne.Message))
            Throw
        End Try

        Dim cms As New SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoValoracion"
        cms.CommandType = CommandType.StoredProcedure

        ' Parametro descripcion
        Dim Pardescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Pardescripcion.Value = Descripcion
        cms.Parameters.Add(Pardescripcion)

        ' Parametro fecha
        Dim Parfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        ' Date.MinValue lies before the earliest value SQL datetime can hold, so a Date argument
        ' left at its default makes the call fail with an overflow before the procedure runs. The
        ' same rule applies to fecmatri and fecpago.
        Parfecha.Value = fecha
        cms.Parameters.Add(Parfecha)

        ' Parametro idcliente
        Dim Paridcliente As New SqlParameter("@idcliente", SqlDbType.Int)
        ' The Integer arguments cannot be Nothing, so each Int parameter always carries a value,
        ' and an id of 0 reaches the procedure as 0, not as NULL.
        Paridcliente.Value = idcliente
        cms.Parameters.Add(Paridcliente)

        ' Parametro idbuque
        Dim Paridbuque As New SqlParameter("@idbuque", SqlDbType.Int)
        Paridbuque.Value = idbuque
        cms.Parameters.Add(Paridbuque)

        ' Parametro idpropulsion
        Dim Paridpropulsion As New SqlParameter("@idpropulsion", SqlDbType.Int)
        Paridpropulsion.Value = idpropulsion
        cms.Parameters.Add(Paridpropulsion)

        ' Parametro idfabricante
        Dim Paridfabricante As New SqlParameter("@idfabricante", SqlDbType.Int)
        Paridfabricante.Value = idfabricante
        cms.Parameters.Add(Paridfabricante)

        ' Parametro idmodelo
        Dim Paridmodelo As New SqlParameter("@idmodelo", SqlDbType.Int)
        Paridmodelo.Value = idmodelo
        cms.Parameters.Add(Paridmodelo)

        ' Parametro idcombustible
        Dim Paridcombustible As New SqlParameter("@idcombustible", SqlDbType.Int)
        Paridcombustible.Value = idcombustible
        cms.Parameters.Add(Paridcombustible)

        ' Parametro idmaxmotores
        Dim Paridmaxmotores As New SqlParameter("@idmaxmotores", SqlDbType.Int)
        Paridmaxmotores.Value = idmaxmotores
        cms.Parameters.Add(Paridmaxmotores)

        ' Parametro potenciau
        Dim Parpotenciau As New SqlParameter("@potenciau", SqlDbType.Int)
        Parpotenciau.Value = potenciau
        cms.Parameters.Add(Parpotenciau)

        ' Parametro nserie1
        Dim Parnserie1 As New SqlParameter("@nserie1", SqlDbType.NVarChar)
        ' The serial-number strings follow the NVarChar rule described in NuevoCapitania: the size
        ' comes from the value, and a Nothing string is not sent.
        Parnserie1.Value = nserie1
        cms.Parameters.Add(Parnserie1)

        ' Parametro nserie2
        Dim Parnserie2 As New SqlParameter("@nserie2", SqlDbType.NVarChar)
        Parnserie2.Value = nserie2
        cms.Parameters.Add(Parnserie2)

        ' Parametro anosuso
        Dim Paranosuso As New SqlParameter("@anosuso", SqlDbType.Int)
        Paranosuso.Value = anosuso
        cms.Parameters.Add(Paranosuso)

        ' Parametro fecmatri
        Dim Parfecmatri As New SqlParameter("@fecmatri", SqlDbType.DateTime)
        Parfecmatri.Value = fecmatri
        cms.Parameters.Add(Parfecmatri)

        ' Parametro idgestion1
        Dim Paridgestion1 As New SqlParameter("@idgestion1", SqlDbType.Int)
        ' The eleven slots repeat the same five parameters with their suffix number. Adding a
        ' twelfth slot would need five more function arguments, five more parameters here, and
        ' matching declarations in the procedure.
        Paridgestion1.Value = idgestion1
        cms.Parameters.Add(Paridgestion1)

        ' Parametro texto1
        Dim Partexto1 As New SqlParameter("@texto1", SqlDbType.NVarChar)
        Partexto1.Value = texto1
        cms.Parameters.Add(Partexto1)

        ' Parametro cantidad1
        Dim Parcantidad1 As New SqlParameter("@cantidad1", SqlDbType.Float)
        ' A Double maps to SQL float exactly, since both are 64-bit, so quantities arrive without
        ' rounding.
        Parcantidad1.Value = cantidad1
        cms.Parameters.Add(Parcantidad1)

        ' Parametro precio1
        Dim Parprecio1 As New SqlParameter("@precio1", SqlDbType.Money)
        ' Money keeps four decimal places, so a Double price of 19.99999 is stored as 20.0000 and
        ' 10.123456 as 10.1235. Values beyond about 9.2 × 10^14 in either direction overflow the
        ' Money range and make the call fail.
        Parprecio1.Value = precio1
        cms.Parameters.Add(Parprecio1)

        ' Parametro dto1
        Dim Pardto1 As New SqlParameter("@dto1", SqlDbType.Float)
        ' dto travels as Float, so unlike precio it is not rounded to four decimals.
        Pardto1.Value = dto1
        cms.Parameters.Add(Pardto1)

        ' Parametro idgestion2
        Dim Paridgestion2 As New SqlParameter("@idgestion2", SqlDbType.Int)
        Paridgestion2.Value = idgestion2
        cms.Parameters.Add(Paridgestion2)

        ' Parametro texto2
        Dim Partexto2 As New SqlParameter("@texto2", SqlDbType.NVarChar)
        Partexto2.Value = texto2
        cms.Parameters.Add(Partexto2)

        ' Parametro cantidad2
        Dim Parcantidad2 As New SqlParameter("@cantidad2", SqlDbType.Float)
        Parcantidad2.Value = cantidad2
        cms.Parameters.Add(Parcantidad2)

        ' Parametro precio2
        Dim Parprecio2 As New SqlParameter("@precio2", SqlDbType.Money)
        Parprecio2.Value = precio2
        cms.Parameters.Add(Parprecio2)

        ' Parametro dto2
        Dim Pardto2 As New SqlParameter("@dto2", SqlDbType.Float)
        Pardto2.Value = dto2
        cms.Parameters.Add(Pardto2)

        ' Parametro idgestion3
        Dim Paridgestion3 As New SqlParameter("@idgestion3", SqlDbType.Int)
        Paridgestion3.Value = idgestion3
        cms.Parameters.Add(Paridgestion3)

        ' Parametro texto3
        Dim Partexto3 As New SqlParameter("@texto3", SqlDbType.NVarChar)
        Partexto3.Value = texto3
        cms.Parameters.Add(Partexto3)

        ' Parametro cantidad3
        Dim Parcantidad3 As New SqlParameter("@cantidad3", SqlDbType.Float)
        Parcantidad3.Value = cantidad3
        cms.Parameters.Add(Parcantidad3)

        ' Parametro precio3
        Dim Parprecio3 As New SqlParameter("@precio3", SqlDbType.Money)
        Parprecio3.Value = precio3
        cms.Parameters.Add(Parprecio3)

        ' Parametro dto3
        Dim Pardto3 As New SqlParameter("@dto3", SqlDbType.Float)
        ' Each slot is bound to its own parameter name, so a value passed to the wrong numbered
        ' argument lands silently in another line of the record.
        Pardto3.Value = dto3
        cms.Parameters.Add(Pardto3)

        ' Parametro idgestion4
        Dim Paridgestion4 As New SqlParameter("@idgestion4", SqlDbType.Int)
        Paridgestion4.Value = idgestion4
        cms.Parameters.Add(Paridgestion4)

        ' Parametro texto4
        Dim Partexto4 As New SqlParameter("@texto4", SqlDbType.NVarChar)
        Partexto4.Value = texto4
        cms.Parameters.Add(Partexto4)

        ' Parametro cantidad4
        Dim Parcantidad4 As New SqlParameter("@cantidad4", SqlDbType.Float)
        Parcantidad4.Value = cantidad4
        cms.Parameters.Add(Parcantidad4)

        ' Parametro precio4
        Dim Parprecio4 As New SqlParameter("@precio4", SqlDbType.Money)
        Parprecio4.Value = precio4
        cms.Parameters.Add(Parprecio4)

        ' Parametro dto4
        Dim Pardto4 As New SqlParameter("@dto4", SqlDbType.Float)
        Pardto4.Value = dto4
        cms.Parameters.Add(Pardto4)

        ' Parametro idgestion5
        Dim Paridgestion5 As New SqlParameter("@idgestion5", SqlDbType.Int)
        Paridgestion5.Value = idgestion5
        cms.Parameters.Add(Paridgestion5)

        ' Parametro texto5
        Dim Partexto5 As New SqlParameter("@texto5", SqlDbType.NVarChar)
        Partexto5.Value = texto5
        cms.Parameters.Add(Partexto5)

        ' Parametro cantidad5
        Dim Parcantidad5 As New SqlParameter("@cantidad5", SqlDbType.Float)
        Parcantidad5.Value = cantidad5
        cms.Parameters.Add(Parcantidad5)

        ' Parametro precio5
        Dim Parprecio5 As New SqlParameter("@precio5", SqlDbType.Money)
        Parprecio5.Value = precio5
        cms.Parameters.Add(Parprecio5)

        ' Parametro dto5
        Dim Pardto5 As New SqlParameter("@dto5", SqlDbType.Float)
        Pardto5.Value = dto5
        cms.Parameters.Add(Pardto5)

        ' Parametro idgestion6
        Dim Paridgestion6 As New SqlParameter("@idgestion6", SqlDbType.Int)
        Paridgestion6.Value = idgestion6
        cms.Parameters.Add(Paridgestion6)

        ' Parametro texto6
        Dim Partexto6 As New SqlParameter("@texto6", SqlDbType.NVarChar)
        Partexto6.Value = texto6
        cms.Parameters.Add(Partexto6)

        ' Parametro cantidad6
        Dim Parcantidad6 As New SqlParameter("@cantidad6", SqlDbType.Float)
        Parcantidad6.Value = cantidad6
        cms.Parameters.Add(Parcantidad6)

        ' Parametro precio6
        Dim Parprecio6 As New SqlParameter("@precio6", SqlDbType.Money)
        Parprecio6.Value = precio6
        cms.Parameters.Add(Parprecio6)

        ' Parametro dto6
        Dim Pardto6 As New SqlParameter("@dto6", SqlDbType.Float)
        Pardto6.Value = dto6
        cms.Parameters.Add(Pardto6)

        ' Parametro idgestion7
        Dim Paridgestion7 As New SqlParameter("@idgestion7", SqlDbType.Int)
        Paridgestion7.Value = idgestion7
        cms.Parameters.Add(Paridgestion7)

        ' Parametro texto7
        Dim Partexto7 As New SqlParameter("@texto7", SqlDbType.NVarChar)
        Partexto7.Value = texto7
        cms.Parameters.Add(Partexto7)

        ' Parametro cantidad7
        Dim Parcantidad7 As New SqlParameter("@cantidad7", SqlDbType.Float)
        Parcantidad7.Value = cantidad7
        cms.Parameters.Add(Parcantidad7)

        ' Parametro precio7
        Dim Parprecio7 As New SqlParameter("@precio7", SqlDbType.Money)
        Parprecio7.Value = precio7
        cms.Parameters.Add(Parprecio7)

        ' Parametro dto7
        Dim Pardto7 As New SqlParameter("@dto7", SqlDbType.Float)
        Pardto7.Value = dto7
        cms.Parameters.Add(Pardto7)

        ' Parametro idgestion8
        Dim Paridgestion8 As New SqlParameter("@idgestion8", SqlDbType.Int)
        Paridgestion8.Value = idgestion8
        cms.Parameters.Add(Paridgestion8)

        ' Parametro texto8
        Dim Partexto8 As New SqlParameter("@texto8", SqlDbType.NVarChar)
        Partexto8.Value = texto8
        cms.Parameters.Add(Partexto8)

        ' Parametro cantidad8
        Dim Parcantidad8 As New SqlParameter("@cantidad8", SqlDbType.Float)
        Parcantidad8.Value = cantidad8
        cms.Parameters.Add(Parcantidad8)

        ' Parametro precio8
        Dim Parprecio8 As New SqlParameter("@precio8", SqlDbType.Money)
        Parprecio8.Value = precio8
        cms.Parameters.Add(Parprecio8)

        ' Parametro dto8
        Dim Pardto8 As New SqlParameter("@dto8", SqlDbType.Float)
        Pardto8.Value = dto8
        cms.Parameters.Add(Pardto8)

        ' Parametro idgestion9
        Dim Paridgestion9 As New SqlParameter("@idgestion9", SqlDbType.Int)
        Paridgestion9.Value = idgestion9
        cms.Parameters.Add(Paridgestion9)

        ' Parametro texto9
        Dim Partexto9 As New SqlParameter("@texto9", SqlDbType.NVarChar)
        Partexto9.Value = texto9
        cms.Parameters.Add(Partexto9)

        ' Parametro cantidad9
        Dim Parcantidad9 As New SqlParameter("@cantidad9", SqlDbType.Float)
        Parcantidad9.Value = cantidad9
        cms.Parameters.Add(Parcantidad9)

        ' Parametro precio9
        Dim Parprecio9 As New SqlParameter("@precio9", SqlDbType.Money)
        Parprecio9.Value = precio9
        cms.Parameters.Add(Parprecio9)

        ' Parametro dto9
        Dim Pardto9 As New SqlParameter("@dto9", SqlDbType.Float)
        Pardto9.Value = dto9
        cms.Parameters.Add(Pardto9)

        ' Parametro idgestion10
        Dim Paridgestion10 As New SqlParameter("@idgestion10", SqlDbType.Int)
        Paridgestion10.Value = idgestion10
        cms.Parameters.Add(Paridgestion10)

        ' Parametro texto10
        Dim Partexto10 As New SqlParameter("@texto10", SqlDbType.NVarChar)
        Partexto10.Value = texto10
        cms.Parameters.Add(Partexto10)

        ' Parametro cantidad10
        Dim Parcantidad10 As New SqlParameter("@cantidad10", SqlDbType.Float)
        Parcantidad10.Value = cantidad10
        cms.Parameters.Add(Parcantidad10)

        ' Parametro precio10
        Dim Parprecio10 As New SqlParameter("@precio10", SqlDbType.Money)
        Parprecio10.Value = precio10
        cms.Parameters.Add(Parprecio10)

        ' Parametro dto10
        Dim Pardto10 As New SqlParameter("@dto10", SqlDbType.Float)
        Pardto10.Value = dto10
        cms.Parameters.Add(Pardto10)

        ' Parametro idgestion11
        Dim Paridgestion11 As New SqlParameter("@idgestion11", SqlDbType.Int)
        Paridgestion11.Value = idgestion11
        cms.Parameters.Add(Paridgestion11)

        ' Parametro texto11
        Dim Partexto11 As New SqlParameter("@texto11", SqlDbType.NVarChar)
        Partexto11.Value = texto11
        cms.Parameters.Add(Partexto11)

        ' Parametro cantidad11
        Dim Parcantidad11 As New SqlParameter("@cantidad11", SqlDbType.Float)
        Parcantidad11.Value = cantidad11
        cms.Parameters.Add(Parcantidad11)

        ' Parametro precio11
        Dim Parprecio11 As New SqlParameter("@precio11", SqlDbType.Money)
        Parprecio11.Value = precio11
        cms.Parameters.Add(Parprecio11)

        ' Parametro dto11
        Dim Pardto11 As New SqlParameter("@dto11", SqlDbType.Float)
        Pardto11.Value = dto11
        cms.Parameters.Add(Pardto11)

        ' Parametro idcita
        Dim Paridcita As New SqlParameter("@idcita", SqlDbType.Int)
        ' Like the ids above, idcita and idestado are plain Integers and are always sent with a
        ' value.
        Paridcita.Value = idcita
        cms.Parameters.Add(Paridcita)

        ' Parametro idestado
        Dim Paridestado As New SqlParameter("@idestado", SqlDbType.Int)
        Paridestado.Value = idestado
        cms.Parameters.Add(Paridestado)

        ' Parametro cta
        Dim Parcta As New SqlParameter("@cta", SqlDbType.Char)
        ' The Char parameter has no explicit size, so its length comes from the string. Char is
        ' non-Unicode, so characters outside the server's code page can be altered in transit, and
        ' the same applies to serie.
        Parcta.Value = cta
        cms.Parameters.Add(Parcta)

        ' Parametro pagado
        Dim Parpagado As New SqlParameter("@pagado", SqlDbType.Bit)
        ' The Boolean is sent as a bit, True as 1 and False as 0.
        Parpagado.Value = pagado
        cms.Parameters.Add(Parpagado)

        ' Parametro fecpago
        Dim Parfecpago As New SqlParameter("@fecpago", SqlDbType.DateTime)
        Parfecpago.Value = fecpago
        cms.Parameters.Add(Parfecpago)

        ' Parametro entregado
        Dim Parentregado As New SqlParameter("@entregado", SqlDbType.Money)
        ' entregado and importe follow the same four-decimal Money rounding as the precio values,
        ' and no total is checked against the line amounts in this method.
        Parentregado.Value = entregado
        cms.Parameters.Add(Parentregado)

        ' Parametro importe
        Dim Parimporte As New SqlParameter("@importe", SqlDbType.Money)
        Parimporte.Value = importe
        cms.Parameters.Add(Parimporte)

        ' Parametro ejercicio
        Dim Parejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ' ejercicio, serie and numero are sent exactly as given, and no numbering is computed
        ' here, so the caller must supply the number it wants recorded.
        Parejercicio.Value = ejercicio
        cms.Parameters.Add(Parejercicio)

        ' Parametro serie
        Dim Parserie As New SqlParameter("@serie", SqlDbType.Char)
        Parserie.Value = serie
        cms.Parameters.Add(Parserie)

        ' Parametro numero
        Dim Parnumero As New SqlParameter("@numero", SqlDbType.Int)
        Parnumero.Value = numero
        cms.Parameters.Add(Parnumero)

        ' Parametro idfpago
        Dim Paridfpago As New SqlParameter("@idfpago", SqlDbType.Int)
        Paridfpago.Value = idfpago
        cms.Parameters.Add(Paridfpago)

        ' Parametro idcaja
        Dim Paridcaja As New SqlParameter("@idcaja", SqlDbType.Int)
        Paridcaja.Value = idcaja
        cms.Parameters.Add(Paridcaja)

        ' Parametro idusuario
        Dim Paridusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        Paridusuario.Value = idusuario
        cms.Parameters.Add(Paridusuario)

        ' Parametro idarticulo
        Dim Paridarticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        ' Unlike the other ids, idarticulo is a String sent as NVarChar, so codes that are not
        ' numeric pass through as text.
        Paridarticulo.Value = idarticulo
        cms.Parameters.Add(Paridarticulo)

        ' Parametro de retorno
        Dim RetVal As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' As in the other two functions, only the integer from the procedure's RETURN statement is
        ' captured.
        RetVal.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(RetVal)

        ' Ejecutamos y devolvemos
        Try
            ' With more than eighty parameters, a name or type that the procedure does not declare
            ' surfaces only here, as a SqlException from the server.
            cms.ExecuteNonQuery()
            ' The lookup by name returns the same parameter object as RetVal, so its value is the
            ' one set by the procedure run just above.
            NuevoValoracion = CType(cms.Parameters("@RETURN_VALUE").Value, Integer)
        Finally
            ' Close and the two Dispose calls run even when execution throws, so no connection is
            ' left open by a failed insert.
            cn.Close()
            cms.Dispose()
            cn.Dispose()
        End Try

    End Function

#End Region

End Class
End Namespace
