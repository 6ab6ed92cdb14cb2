' Creates new records for agents, counters, notes, receivable items and payable items, each
' through its own SQL Server stored procedure. Every public method follows the same path: it opens
' a new SqlConnection from the given connection string and builds a stored-procedure SqlCommand.
' It adds one typed input parameter per argument plus a return-value parameter, runs the command
' and returns the procedure's integer return code. No fields or connections are shared, so the
' methods can be called in any order and each call stands alone. What a given return code means is
' decided by the procedures, not here.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Sends every argument, the id included, as an input to dbo.gestion_NuevoAgente and returns
    ''' whatever integer that procedure RETURNs. Nothing is read back from the procedure except that
    ''' return code, so any value it generates itself is lost unless it is the return code.
    ''' </summary>
    Public Function NuevoAgente(ByVal CadenaConexion As String, ByVal Idagente As Integer, ByVal Nombre As String, ByVal Direccion As String, ByVal Poblacion As String, ByVal Cp As String, ByVal Provincia As String, ByVal Cif As String, ByVal Telefono As String, ByVal Fax As String, ByVal Email As String, ByVal Iva As Integer, ByVal Comision As Double, ByVal Retencion As Double, ByVal Ctacontable As String, ByVal Basefija As Double, ByVal Falta As Date, ByVal Observaciones As String, ByVal Idzona As Integer, ByVal Idruta As Integer, ByVal Banco As String, ByVal Dirban As String, ByVal Poban As String, ByVal Cpban As String, ByVal Proban As String, ByVal Ccc As String, ByVal Movil As String, ByVal Irpf As Boolean, ByVal Tipo As Integer, ByVal Porcentajefijo As Double, ByVal imagen As String, ByVal password As String) As Integer
        ' The connection is new on every call, so it starts closed and the Open below always runs.
        ' An invalid connection string makes this constructor throw before the Try is reached, and
        ' no dialog is shown.
        Dim Conexion As New SqlConnection(CadenaConexion)

        ' If Open fails, the message is shown in a dialog and the SqlException is thrown again, so
        ' the caller gets that exception rather than a return code. Only SqlException is caught
        ' here; any other exception from Open reaches the caller directly.
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try

        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_NuevoAgente"
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. Each SqlParameter
        ' name must match a parameter of the procedure exactly, but the order they are added in
        ' has no effect.
        Comando.CommandType = CommandType.StoredProcedure

        Dim Parim As New SqlParameter("@Idagente", SqlDbType.Int)
        Parim.Value = Idagente
        Comando.Parameters.Add(Parim)

        ' Char parameters are created without a Size, so SqlClient sizes each one from the
        ' string's length at execution. A Nothing string leaves Value null, which SqlClient treats
        ' as not supplied, so the procedure's default for that parameter applies or the call
        ' fails.
        Dim Parnom As New SqlParameter("@Nombre", SqlDbType.Char)
        Parnom.Value = Nombre
        Comando.Parameters.Add(Parnom)

        Dim Pardir As New SqlParameter("@Direccion", SqlDbType.Char)
        Pardir.Value = Direccion
        Comando.Parameters.Add(Pardir)

        Dim Parpob As New SqlParameter("@Poblacion", SqlDbType.Char)
        Parpob.Value = Poblacion
        Comando.Parameters.Add(Parpob)

        Dim Parcp As New SqlParameter("@Cp", SqlDbType.Char)
        Parcp.Value = Cp
        Comando.Parameters.Add(Parcp)

        Dim Parpro As New SqlParameter("@Provincia", SqlDbType.Char)
        Parpro.Value = Provincia
        Comando.Parameters.Add(Parpro)

        Dim Parcif As New SqlParameter("@Cif", SqlDbType.Char)
        Parcif.Value = Cif
        Comando.Parameters.Add(Parcif)

        Dim Partel As New SqlParameter("@Telefono", SqlDbType.Char)
        Partel.Value = Telefono
        Comando.Parameters.Add(Partel)

        Dim Parfax As New SqlParameter("@Fax", SqlDbType.Char)
        Parfax.Value = Fax
        Comando.Parameters.Add(Parfax)

        Dim Paremail As New SqlParameter("@Email", SqlDbType.Char)
        Paremail.Value = Email
        Comando.Parameters.Add(Paremail)

        Dim Pariva As New SqlParameter("@Iva", SqlDbType.Int)
        Pariva.Value = Iva
        Comando.Parameters.Add(Pariva)

        ' Float maps straight to a Double, so Comision, Retencion and Porcentajefijo reach the
        ' server without conversion.
        Dim Parcomision As New SqlParameter("@Comision", SqlDbType.Float)
        Parcomision.Value = Comision
        Comando.Parameters.Add(Parcomision)

        Dim Parretencion As New SqlParameter("@Retencion", SqlDbType.Float)
        Parretencion.Value = Retencion
        Comando.Parameters.Add(Parretencion)

        Dim Parcc As New SqlParameter("@Ctacontable", SqlDbType.Char)
        Parcc.Value = Ctacontable
        Comando.Parameters.Add(Parcc)

        ' Money keeps four decimal places, so any finer fraction in the Double Basefija cannot
        ' survive the conversion.
        Dim pafij As New SqlParameter("@Basefija", SqlDbType.Money)
        pafij.Value = Basefija
        Comando.Parameters.Add(pafij)

        ' SQL datetime has a narrower range than a .NET Date. A Date left at its default value
        ' falls below it, and ExecuteNonQuery then throws instead of inserting.
        Dim parf As New SqlParameter("@Falta", SqlDbType.DateTime)
        parf.Value = Falta
        Comando.Parameters.Add(parf)

        Dim parobs As New SqlParameter("@Observaciones", SqlDbType.Char)
        parobs.Value = Observaciones
        Comando.Parameters.Add(parobs)

        Dim parzon As New SqlParameter("@Idzona", SqlDbType.Int)
        parzon.Value = Idzona
        Comando.Parameters.Add(parzon)

        Dim parrut As New SqlParameter("@Idruta", SqlDbType.Int)
        parrut.Value = Idruta
        Comando.Parameters.Add(parrut)

        Dim parbcoh As New SqlParameter("@Banco", SqlDbType.Char)
        parbcoh.Value = Banco
        Comando.Parameters.Add(parbcoh)

        Dim parbcod As New SqlParameter("@Dirban", SqlDbType.Char)
        parbcod.Value = Dirban
        Comando.Parameters.Add(parbcod)

        Dim parbcop As New SqlParameter("@Poban", SqlDbType.Char)
        parbcop.Value = Poban
        Comando.Parameters.Add(parbcop)

        Dim parbcocp As New SqlParameter("@Cpban", SqlDbType.Char)
        parbcocp.Value = Cpban
        Comando.Parameters.Add(parbcocp)

        Dim parbcopro As New SqlParameter("@Proban", SqlDbType.Char)
        parbcopro.Value = Proban
        Comando.Parameters.Add(parbcopro)

        Dim parbccc As New SqlParameter("@Ccc", SqlDbType.Char)
        parbccc.Value = Ccc
        Comando.Parameters.Add(parbccc)

        Dim parmov As New SqlParameter("@Movil", SqlDbType.Char)
        parmov.Value = Movil
        Comando.Parameters.Add(parmov)

        ' A Bit parameter sends True as 1 and False as 0.
        Dim parirpf As New SqlParameter("@Irpf", SqlDbType.Bit)
        parirpf.Value = Irpf
        Comando.Parameters.Add(parirpf)

        Dim partip As New SqlParameter("@Tipo", SqlDbType.Int)
        partip.Value = Tipo
        Comando.Parameters.Add(partip)

        Dim parpor As New SqlParameter("@Porcentajefijo", SqlDbType.Float)
        parpor.Value = Porcentajefijo
        Comando.Parameters.Add(parpor)

        ' Unlike the Char parameters above, NVarChar is Unicode, so characters outside the
        ' server's code page are kept as they are.
        Dim parimagen As New SqlParameter("@imagen", SqlDbType.NVarChar)
        parimagen.Value = imagen
        Comando.Parameters.Add(parimagen)

        Dim parpass As New SqlParameter("@password", SqlDbType.NVarChar)
        parpass.Value = password
        Comando.Parameters.Add(parpass)

        ' The name of a ReturnValue parameter matters only for the lookup after execution. It
        ' receives the integer from the procedure's RETURN statement, which is 0 when the
        ' procedure ends without one.
        Dim Parvalor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parvalor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parvalor)

        Try
            ' The return value is only filled once the command has run, and the affected-row count
            ' that ExecuteNonQuery gives back is not used.
            Comando.ExecuteNonQuery()
            ' CShort narrows the return code to the Int16 range, -32768 to 32767. A larger code
            ' raises OverflowException here, and the Finally below still runs.
            NuevoAgente = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally closes the connection whether execution and conversion succeed or throw.
            ' An error raised by the procedure reaches the caller without the dialog used for Open
            ' failures.
            Conexion.Close()
        End Try
    End Function


    Public Function NuevoContador(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal borrado1 As Integer, ByVal borrado2 As Integer, ByVal borrado3 As Integer, ByVal borrado4 As Integer, ByVal borrado5 As Integer, ByVal borrado6 As Integer, ByVal Tipo As Integer, ByVal descripcion As String, ByVal Ofi As Boolean, ByVal Conta As Boolean) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)

        Try
            ' Same open-and-report pattern as in NuevoAgente: only SqlException gets a dialog
            ' before it is rethrown.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_NuevoContador"
        Comando.CommandType = CommandType.StoredProcedure

        Dim Parej As New SqlParameter("@Ejer", SqlDbType.Int)
        Parej.Value = Ejercicio
        Comando.Parameters.Add(Parej)

        Dim Parcen As New SqlParameter("@Centro", SqlDbType.Int)
        Parcen.Value = centro
        Comando.Parameters.Add(Parcen)

        ' Serie is Char with no Size, so its length, trailing spaces included, decides the size
        ' sent.
        Dim Parser As New SqlParameter("@Seri", SqlDbType.Char)
        Parser.Value = Serie
        Comando.Parameters.Add(Parser)

        Dim Parnum As New SqlParameter("@Numer", SqlDbType.Int)
        Parnum.Value = Numero
        Comando.Parameters.Add(Parnum)

        ' borrado1 through borrado6 go one to one to @Bor1 through @Bor6, in the same numeric
        ' order.
        Dim Parbor1 As New SqlParameter("@Bor1", SqlDbType.Int)
        Parbor1.Value = borrado1
        Comando.Parameters.Add(Parbor1)

        Dim Parbor2 As New SqlParameter("@Bor2", SqlDbType.Int)
        Parbor2.Value = borrado2
        Comando.Parameters.Add(Parbor2)

        Dim Parbor3 As New SqlParameter("@Bor3", SqlDbType.Int)
        Parbor3.Value = borrado3
        Comando.Parameters.Add(Parbor3)

        Dim Parbor4 As New SqlParameter("@Bor4", SqlDbType.Int)
        Parbor4.Value = borrado4
        Comando.Parameters.Add(Parbor4)

        Dim Parbor5 As New SqlParameter("@Bor5", SqlDbType.Int)
        Parbor5.Value = borrado5
        Comando.Parameters.Add(Parbor5)

        Dim Parbor6 As New SqlParameter("@Bor6", SqlDbType.Int)
        Parbor6.Value = borrado6
        Comando.Parameters.Add(Parbor6)

        Dim Parti As New SqlParameter("@Tip", SqlDbType.Int)
        Parti.Value = Tipo
        Comando.Parameters.Add(Parti)

        ' descripcion is NVarChar, so a description in any script is sent unchanged.
        Dim Pardes As New SqlParameter("@Descri", SqlDbType.NVarChar)
        Pardes.Value = descripcion
        Comando.Parameters.Add(Pardes)

        ' Conta is added before Ofi even though the signature lists Ofi first. Because parameters
        ' bind by name, this order does not change which value reaches which procedure parameter.
        Dim ParCta As New SqlParameter("@Conta", SqlDbType.Bit)
        ParCta.Value = Conta
        Comando.Parameters.Add(ParCta)

        Dim ParOfi As New SqlParameter("@Ofi", SqlDbType.Bit)
        ParOfi.Value = Ofi
        Comando.Parameters.Add(ParOfi)

        Dim Parvalor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parvalor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parvalor)

        Try
            Comando.ExecuteNonQuery()
            ' Same Int16 narrowing as in NuevoAgente: codes outside -32768 to 32767 raise
            ' OverflowException, and the connection is still closed by the Finally.
            NuevoContador = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Calls dbo.gestion_NuevaNota with the note id, user, text, date, header and footer, and
    ''' returns the procedure's return code.
    ''' </summary>
    Public Function NuevaNota(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Usuario As Integer, ByVal texto As String, ByVal Fecha As Date, ByVal Cabecera As String, ByVal Pie As String) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_NuevaNota"
        Comando.CommandType = CommandType.StoredProcedure

        ' Codigo is an Integer but is sent as Decimal. With no Precision or Scale set, SqlClient
        ' takes them from the value, so 42 goes out as 42 with scale 0 and whole numbers pass
        ' unchanged.
        Dim Parcod As New SqlParameter("@Idnota", SqlDbType.Decimal)
        Parcod.Value = Codigo
        Comando.Parameters.Add(Parcod)

        Dim Parusu As New SqlParameter("@Idusuario", SqlDbType.Int)
        Parusu.Value = Usuario
        Comando.Parameters.Add(Parusu)

        ' Texto, Cabecera and Pie are all NVarChar without a Size, so each is sized from its own
        ' text at execution.
        Dim Partex As New SqlParameter("@Texto", SqlDbType.NVarChar)
        Partex.Value = texto
        Comando.Parameters.Add(Partex)

        ' Fecha must lie inside the SQL datetime range, or the command throws before anything is
        ' inserted.
        Dim Parfec As New SqlParameter("@Fecha", SqlDbType.DateTime)
        Parfec.Value = Fecha
        Comando.Parameters.Add(Parfec)

        Dim Parcab As New SqlParameter("@Cabecera", SqlDbType.NVarChar)
        Parcab.Value = Cabecera
        Comando.Parameters.Add(Parcab)

        Dim Parpie As New SqlParameter("@Pie", SqlDbType.NVarChar)
        Parpie.Value = Pie
        Comando.Parameters.Add(Parpie)

        Dim Parvalor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parvalor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parvalor)

        Try
            Comando.ExecuteNonQuery()
            ' Any failure from ExecuteNonQuery or CShort propagates to the caller after the
            ' Finally has closed the connection.
            NuevaNota = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function

    Public Function NuevoEfectoCobrar(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Cliente As Integer, ByVal Banco As Integer, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Gastosdevolucion As Double, ByVal Naviso As Integer, ByVal Femision As Date, ByVal Fvto As Date, ByVal Fnuevovto As Date, ByVal Nuevoimporte As Double, ByVal Tipo As Integer, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal Contabilizado As Boolean, ByVal Devuelto As Boolean, ByVal FP As Integer, ByVal Remesa As Integer, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Integer, ByVal Ejerciciodoc As Integer, ByVal Centrodoc As Integer, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_NuevoEfectoCobrar"
        Comando.CommandType = CommandType.StoredProcedure

        ' Ejercicio, Serie, Numero and Centro are sent separately from Ejerciciodoc, Seriedoc,
        ' Numerodoc and Centrodoc further down, so two sets of these four values travel in the
        ' same call.
        Dim Parejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Parejercicio.Value = Ejercicio
        Comando.Parameters.Add(Parejercicio)

        Dim Parserie As New SqlParameter("@Serie", SqlDbType.Char)
        Parserie.Value = Serie
        Comando.Parameters.Add(Parserie)

        Dim Parnumero As New SqlParameter("@Numero", SqlDbType.Int)
        Parnumero.Value = Numero
        Comando.Parameters.Add(Parnumero)

        Dim Parcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        Parcentro.Value = Centro
        Comando.Parameters.Add(Parcentro)

        Dim Parcliente As New SqlParameter("@Idcliente", SqlDbType.Int)
        Parcliente.Value = Cliente
        Comando.Parameters.Add(Parcliente)

        Dim Parbanco As New SqlParameter("@Idbanco", SqlDbType.Int)
        Parbanco.Value = Banco
        Comando.Parameters.Add(Parbanco)

        ' Importe, Gastos, Impcobrado, Gastosdedevolucion and Nuevoimporte are all Money, so each
        ' Double is limited to four decimal places on the way in.
        Dim Parimporte As New SqlParameter("@Importe", SqlDbType.Money)
        Parimporte.Value = importe
        Comando.Parameters.Add(Parimporte)


        Dim Pargastos As New SqlParameter("@Gastos", SqlDbType.Money)
        Pargastos.Value = Gastos
        Comando.Parameters.Add(Pargastos)

        Dim Parimpcobrado As New SqlParameter("@Impcobrado", SqlDbType.Money)
        Parimpcobrado.Value = Impcobrado
        Comando.Parameters.Add(Parimpcobrado)

        Dim Pargastosdevo As New SqlParameter("@Gastosdedevolucion", SqlDbType.Money)
        Pargastosdevo.Value = Gastosdevolucion
        Comando.Parameters.Add(Pargastosdevo)

        Dim Parnavisos As New SqlParameter("@Naviso", SqlDbType.Int)
        Parnavisos.Value = Naviso
        Comando.Parameters.Add(Parnavisos)

        ' Femision, Fvto and Fnuevovto are all sent unconditionally. Every one of them must be
        ' inside the SQL datetime range, including any the caller does not use, or the whole
        ' insert fails.
        Dim Parfemision As New SqlParameter("@Femision", SqlDbType.DateTime)
        Parfemision.Value = Femision
        Comando.Parameters.Add(Parfemision)

        Dim Parfvto As New SqlParameter("@Fvto", SqlDbType.DateTime)
        Parfvto.Value = Fvto
        Comando.Parameters.Add(Parfvto)

        Dim Parfnuevovto As New SqlParameter("@Fnuevovto", SqlDbType.DateTime)
        Parfnuevovto.Value = Fnuevovto
        Comando.Parameters.Add(Parfnuevovto)

        Dim Parnuevoimporte As New SqlParameter("@Nuevoimporte", SqlDbType.Money)
        Parnuevoimporte.Value = Nuevoimporte
        Comando.Parameters.Add(Parnuevoimporte)

        Dim Partipo As New SqlParameter("@Tipo", SqlDbType.Int)
        Partipo.Value = Tipo
        Comando.Parameters.Add(Partipo)

        ' Concepto, Numerocheque, Cta and Seriedoc are Char. A Nothing in any of them counts as a
        ' missing parameter when the command runs.
        Dim Parconcepto As New SqlParameter("@Concepto", SqlDbType.Char)
        Parconcepto.Value = Concepto
        Comando.Parameters.Add(Parconcepto)

        ' Cobrado, Contabilizado and Devuelto are three independent Bit flags. The code sends them
        ' as given and does not check their combinations.
        Dim Parcobrado As New SqlParameter("@Cobrado", SqlDbType.Bit)
        Parcobrado.Value = Cobrado
        Comando.Parameters.Add(Parcobrado)

        Dim Parconta As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Parconta.Value = Contabilizado
        Comando.Parameters.Add(Parconta)

        Dim Pardevuelto As New SqlParameter("@Devuelto", SqlDbType.Bit)
        Pardevuelto.Value = Devuelto
        Comando.Parameters.Add(Pardevuelto)

        Dim Parformapago As New SqlParameter("@Idfpago", SqlDbType.Int)
        Parformapago.Value = FP
        Comando.Parameters.Add(Parformapago)

        Dim Parremesa As New SqlParameter("@Remesa", SqlDbType.Int)
        Parremesa.Value = Remesa
        Comando.Parameters.Add(Parremesa)

        Dim Parcheque As New SqlParameter("@Numerocheque", SqlDbType.Char)
        Parcheque.Value = Cheque
        Comando.Parameters.Add(Parcheque)

        Dim ParCta As New SqlParameter("@Cta", SqlDbType.Char)
        ParCta.Value = Cta
        Comando.Parameters.Add(ParCta)

        Dim ParNli As New SqlParameter("@Nli", SqlDbType.Int)
        ParNli.Value = Nli
        Comando.Parameters.Add(ParNli)

        ' These four values are bound by name, so renaming an argument is harmless, but renaming a
        ' parameter string breaks the binding.
        Dim ParEjercicioDoc As New SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        ParEjercicioDoc.Value = Ejerciciodoc
        Comando.Parameters.Add(ParEjercicioDoc)

        Dim ParCentroDoc As New SqlParameter("@Centrodoc", SqlDbType.Int)
        ParCentroDoc.Value = Centrodoc
        Comando.Parameters.Add(ParCentroDoc)

        Dim ParSerieDoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
        ParSerieDoc.Value = Seriedoc
        Comando.Parameters.Add(ParSerieDoc)

        Dim ParNumeroDoc As New SqlParameter("@Numerodoc", SqlDbType.Int)
        ParNumeroDoc.Value = numerodoc
        Comando.Parameters.Add(ParNumeroDoc)

        Dim Parvalor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parvalor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parvalor)
        Try
            Comando.ExecuteNonQuery()
            ' The return code goes through the same Int16 narrowing as in the other methods before
            ' it is widened back to Integer.
            NuevoEfectoCobrar = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is released here on both success and failure. Because each call makes
            ' its own connection, nothing is left open between calls.
            Conexion.Close()
        End Try
    End Function

    Public Function NuevoEfectoPagar(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Cliente As Integer, ByVal Banco As Integer, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Gastosdevolucion As Double, ByVal Naviso As Integer, ByVal Femision As Date, ByVal Fvto As Date, ByVal Fnuevovto As Date, ByVal Nuevoimporte As Double, ByVal Tipo As Integer, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal Contabilizado As Boolean, ByVal Devuelto As Boolean, ByVal FP As Integer, ByVal Remesa As Integer, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Integer, ByVal Ejerciciodoc As Integer, ByVal Centrodoc As Integer, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        Dim Conexion As New SqlConnection(CadenaConexion)

        Try
            ' As in every method here, only SqlException is shown in a dialog. Other exceptions
            ' from Open go straight to the caller.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_NuevoEfectoPagar"
        Comando.CommandType = CommandType.StoredProcedure

        Dim Parejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Parejercicio.Value = Ejercicio
        Comando.Parameters.Add(Parejercicio)

        Dim Parserie As New SqlParameter("@Serie", SqlDbType.Char)
        Parserie.Value = Serie
        Comando.Parameters.Add(Parserie)

        Dim Parnumero As New SqlParameter("@Numero", SqlDbType.Int)
        Parnumero.Value = Numero
        Comando.Parameters.Add(Parnumero)

        Dim Parcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        Parcentro.Value = Centro
        Comando.Parameters.Add(Parcentro)

        ' The argument keeps the name Cliente, but its value is bound to the procedure's
        ' @Idproveedor parameter.
        Dim Parcliente As New SqlParameter("@Idproveedor", SqlDbType.Int)
        Parcliente.Value = Cliente
        Comando.Parameters.Add(Parcliente)

        Dim Parbanco As New SqlParameter("@Idbanco", SqlDbType.Int)
        Parbanco.Value = Banco
        Comando.Parameters.Add(Parbanco)

        Dim Parimporte As New SqlParameter("@Importe", SqlDbType.Money)
        Parimporte.Value = importe
        Comando.Parameters.Add(Parimporte)


        Dim Pargastos As New SqlParameter("@Gastos", SqlDbType.Money)
        Pargastos.Value = Gastos
        Comando.Parameters.Add(Pargastos)

        ' The same parameter names used for receivable items, such as @Impcobrado and @Cobrado,
        ' are sent here. The meaning of each value is decided by the procedure.
        Dim Parimpcobrado As New SqlParameter("@Impcobrado", SqlDbType.Money)
        Parimpcobrado.Value = Impcobrado
        Comando.Parameters.Add(Parimpcobrado)

        Dim Pargastosdevo As New SqlParameter("@Gastosdedevolucion", SqlDbType.Money)
        Pargastosdevo.Value = Gastosdevolucion
        Comando.Parameters.Add(Pargastosdevo)

        Dim Parnavisos As New SqlParameter("@Naviso", SqlDbType.Int)
        Parnavisos.Value = Naviso
        Comando.Parameters.Add(Parnavisos)

        Dim Parfemision As New SqlParameter("@Femision", SqlDbType.DateTime)
        Parfemision.Value = Femision
        Comando.Parameters.Add(Parfemision)

        Dim Parfvto As New SqlParameter("@Fvto", SqlDbType.DateTime)
        Parfvto.Value = Fvto
        Comando.Parameters.Add(Parfvto)

        ' Fnuevovto, like Femision and Fvto, must be a date the SQL datetime type can hold.
        Dim Parfnuevovto As New SqlParameter("@Fnuevovto", SqlDbType.DateTime)
        Parfnuevovto.Value = Fnuevovto
        Comando.Parameters.Add(Parfnuevovto)

        Dim Parnuevoimporte As New SqlParameter("@Nuevoimporte", SqlDbType.Money)
        Parnuevoimporte.Value = Nuevoimporte
        Comando.Parameters.Add(Parnuevoimporte)

        Dim Partipo As New SqlParameter("@Tipo", SqlDbType.Int)
        Partipo.Value = Tipo
        Comando.Parameters.Add(Partipo)

        Dim Parconcepto As New SqlParameter("@Concepto", SqlDbType.Char)
        Parconcepto.Value = Concepto
        Comando.Parameters.Add(Parconcepto)

        Dim Parcobrado As New SqlParameter("@Cobrado", SqlDbType.Bit)
        Parcobrado.Value = Cobrado
        Comando.Parameters.Add(Parcobrado)

        Dim Parconta As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Parconta.Value = Contabilizado
        Comando.Parameters.Add(Parconta)

        Dim Pardevuelto As New SqlParameter("@Devuelto", SqlDbType.Bit)
        Pardevuelto.Value = Devuelto
        Comando.Parameters.Add(Pardevuelto)

        Dim Parformapago As New SqlParameter("@Idfpago", SqlDbType.Int)
        Parformapago.Value = FP
        Comando.Parameters.Add(Parformapago)

        Dim Parremesa As New SqlParameter("@Remesa", SqlDbType.Int)
        Parremesa.Value = Remesa
        Comando.Parameters.Add(Parremesa)

        ' Numerocheque and Cta go out as Char sized from their strings, as in NuevoEfectoCobrar.
        Dim Parcheque As New SqlParameter("@Numerocheque", SqlDbType.Char)
        Parcheque.Value = Cheque
        Comando.Parameters.Add(Parcheque)

        Dim ParCta As New SqlParameter("@Cta", SqlDbType.Char)
        ParCta.Value = Cta
        Comando.Parameters.Add(ParCta)

        Dim ParNli As New SqlParameter("@Nli", SqlDbType.Int)
        ParNli.Value = Nli
        Comando.Parameters.Add(ParNli)

        Dim ParEjercicioDoc As New SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        ParEjercicioDoc.Value = Ejerciciodoc
        Comando.Parameters.Add(ParEjercicioDoc)

        Dim ParCentroDoc As New SqlParameter("@Centrodoc", SqlDbType.Int)
        ParCentroDoc.Value = Centrodoc
        Comando.Parameters.Add(ParCentroDoc)

        Dim ParSerieDoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
        ParSerieDoc.Value = Seriedoc
        Comando.Parameters.Add(ParSerieDoc)

        ' Numerodoc is the last input. The return-value parameter below is looked up by name, not
        ' by position.
        Dim ParNumeroDoc As New SqlParameter("@Numerodoc", SqlDbType.Int)
        ParNumeroDoc.Value = numerodoc
        Comando.Parameters.Add(ParNumeroDoc)

        Dim Parvalor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parvalor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parvalor)
        Try
            Comando.ExecuteNonQuery()
            ' Return codes outside the Int16 range raise OverflowException here instead of being
            ' returned.
            NuevoEfectoPagar = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in the Finally returns the connection whether the insert succeeded or the
            ' procedure raised an error.
            Conexion.Close()
        End Try
    End Function


End Class
End Namespace
