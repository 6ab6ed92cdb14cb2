' Each function inserts one record of a commercial lookup table by calling a SQL Server stored
' procedure, and each builds and drops its own connection. Every function follows the same
' sequence: open a connection from the string passed in, build a stored-procedure command, add one
' typed parameter per argument, run it with ExecuteNonQuery, then close the connection in a
' Finally block. Five of the six functions add a ReturnValue parameter and hand back whatever
' integer the procedure RETURNs. NuevoDtomodelo has no such parameter and returns 0 after a
' successful call. No state is shared between calls, so the functions can be called in any order.
Namespace Datos
Partial Public Class Crea

#Region "Tipos Descuento"
    Public Function NuevoTipoDescuento(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Dto As Double = 0, Optional ByVal Detalle As Boolean = False) As Integer

        ' The connection is built before the Try. A malformed connection string makes this
        ' constructor throw, so no message box is shown for that failure.
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        Dim Llave As Integer
        ' Only a SqlException thrown by Open is caught. Its message is shown to the user, and the
        ' exception is then passed on to the caller.
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' With CommandType.StoredProcedure, CommandText holds only the schema-qualified procedure
        ' name. SqlClient binds parameters by name here, so the order in which they are added does
        ' not matter, but each name must match the procedure's parameter.
        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevoTipoDescuento"
        cmnd.CommandType = CommandType.StoredProcedure

        ' No size is given for NVarChar, so SqlClient takes the length from the value. The default
        ' "" is sent as an empty string, not as NULL.
        Dim parametro1 As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parametro1.Value = Descripcion
        cmnd.Parameters.Add(parametro1)

        ' SqlDbType.Float is SQL Server's 64-bit float, so the Double discount reaches the
        ' procedure at full precision.
        Dim parametro4 As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        parametro4.Value = Dto
        cmnd.Parameters.Add(parametro4)

        ' The Boolean travels as a bit: True becomes 1 and False becomes 0.
        Dim parametro13 As New SqlClient.SqlParameter("@Detalle", SqlDbType.Bit)
        parametro13.Value = Detalle
        cmnd.Parameters.Add(parametro13)

        ' A parameter with Direction ReturnValue receives the procedure's RETURN integer after
        ' execution. Its name only has to match the lookup two steps below; it is not sent as a
        ' procedure argument.
        Dim RETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmnd.Parameters.Add(RETURN_VALUE)

        Try
            ' The return-value parameter is only filled once the call completes, so it must be
            ' read after ExecuteNonQuery and not before.
            cmnd.ExecuteNonQuery()
            ' CInt converts the boxed return value to Integer. This line runs only if execution
            ' did not throw, so on failure Llave is never read.
            Llave = CInt(cmnd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally block closes the connection whether the insert succeeds or throws. An
            ' exception from ExecuteNonQuery still propagates to the caller after the close, with
            ' no message box.
            conn.Close()
        End Try

        ' Llave holds the procedure's return value; the method reaches this line only on success.
        Return Llave
    End Function
#End Region

#Region "Estados del Pedido"
    ''' <summary>
    ''' Same pattern as NuevoTipoDescuento, with a single description argument, against
    ''' dbo.gestion_NuevoEstado. Called with no description, it sends an empty string and returns
    ''' whatever the procedure RETURNs.
    ''' </summary>
    Public Function NuevoEstado(ByVal CadenaConexion As String, _
                                 Optional ByVal Descripcion As String = "") As Integer

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        Dim Llave As Integer
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevoEstado"
        cmnd.CommandType = CommandType.StoredProcedure

        ' This parameter is named "@Descripcion" with a capital D, while NuevoTipoDescuento uses
        ' "@descripcion". Each call must use the spelling its own procedure declares.
        Dim parametro1 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parametro1.Value = Descripcion
        cmnd.Parameters.Add(parametro1)

        Dim RETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmnd.Parameters.Add(RETURN_VALUE)

        Try
            cmnd.ExecuteNonQuery()
            ' The return-value parameter is read only after ExecuteNonQuery has completed.
            Llave = CInt(cmnd.Parameters("@RETURN_VALUE").Value)
        Finally
            conn.Close()
        End Try

        Return Llave

    End Function
#End Region

#Region "Marcas"
    Public Function NuevaMarca(ByVal CadenaConexion As String, _
                               Optional ByVal Descripcion As String = "", _
                               Optional ByVal Visible As Boolean = True) As Integer
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        Dim Llave As Integer
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevaMarca"
        cmnd.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parametro1.Value = Descripcion
        cmnd.Parameters.Add(parametro1)

        ' The Boolean maps to bit, so the default True arrives as 1.
        Dim parametro2 As New SqlClient.SqlParameter("@Visible", SqlDbType.Bit)
        parametro2.Value = Visible
        cmnd.Parameters.Add(parametro2)

        Dim RETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmnd.Parameters.Add(RETURN_VALUE)

        Try
            cmnd.ExecuteNonQuery()
            Llave = CInt(cmnd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally block closes the connection on success or failure, and any exception
            ' from the insert still reaches the caller.
            conn.Close()
        End Try

        Return Llave

    End Function
#End Region

#Region "Departamentos"
    ''' <summary>
    ''' Sends description, two visibility flags and an image string to
    ''' dbo.gestion_NuevaDepartamento, a procedure name used exactly as written. It returns the
    ''' procedure's return value. The defaults send Visible=1, visibletpv=0 and an empty image
    ''' string.
    ''' </summary>
    Public Function NuevoDepartamento(ByVal CadenaConexion As String, _
                                      Optional ByVal Descripcion As String = "", _
                                      Optional ByVal Visible As Boolean = True, _
                                      Optional ByVal visibletpv As Boolean = False, _
                                      Optional ByVal imagen As String = "") As Integer
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        Dim Llave As Integer
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevaDepartamento"
        cmnd.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parametro1.Value = Descripcion
        cmnd.Parameters.Add(parametro1)

        Dim parametro2 As New SqlClient.SqlParameter("@Visible", SqlDbType.Bit)
        parametro2.Value = Visible
        cmnd.Parameters.Add(parametro2)


        ' This flag defaults to False, unlike Visible, so omitting both sends @Visible=1 and
        ' @visibletpv=0.
        Dim parametro4 As New SqlClient.SqlParameter("@visibletpv", SqlDbType.Bit)
        parametro4.Value = visibletpv
        cmnd.Parameters.Add(parametro4)

        ' The image is passed as text, sized by SqlClient from the string's length; the default
        ' sends an empty string rather than NULL.
        Dim parametro5 As New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        parametro5.Value = imagen
        cmnd.Parameters.Add(parametro5)

        Dim RETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmnd.Parameters.Add(RETURN_VALUE)

        Try
            cmnd.ExecuteNonQuery()
            ' The key is read only after ExecuteNonQuery returns; if the procedure raises an
            ' error, control goes to the Finally block and then to the caller.
            Llave = CInt(cmnd.Parameters("@RETURN_VALUE").Value)
        Finally
            conn.Close()
        End Try

        Return Llave

    End Function

#End Region

#Region "Formas de Pago"

    ''' <summary>
    ''' Inserts a record of dbo.gestion_NuevoFpago from twenty-three arguments after the connection
    ''' string and returns the procedure's return value. Every argument is optional. Zero, False and
    ''' "" are sent as real values, never as NULL, so the procedure cannot tell an omitted argument
    ''' from an explicit zero.
    ''' </summary>
    Public Function NuevoFpago(ByVal CadenaConexion As String, _
                               Optional ByVal Descripcion As String = "", _
                               Optional ByVal Dia1 As Integer = 0, _
                               Optional ByVal Dia2 As Integer = 0, _
                               Optional ByVal Dia3 As Integer = 0, _
                               Optional ByVal Dia4 As Integer = 0, _
                               Optional ByVal Dia5 As Integer = 0, _
                               Optional ByVal Plazo1 As Double = 0, _
                               Optional ByVal Plazo2 As Double = 0, _
                               Optional ByVal Plazo3 As Double = 0, _
                               Optional ByVal Plazo4 As Double = 0, _
                               Optional ByVal Plazo5 As Double = 0, _
                               Optional ByVal Contado As Boolean = False, _
                               Optional ByVal Recibo As Boolean = False, _
                               Optional ByVal variable As Boolean = False, _
                               Optional ByVal Dtopp As Double = 0, _
                               Optional ByVal Tipo As String = "", _
                               Optional ByVal NRecibos As Integer = 0, _
                               Optional ByVal Separacion As Integer = 0, _
                               Optional ByVal Recargo As Double = 0, _
                               Optional ByVal DatBancarios As Boolean = False, _
                               Optional ByVal Prevision As Boolean = False, _
                               Optional ByVal Observaciones As String = "", _
                               Optional ByVal Ruta As String = "") As Integer

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        Dim Llave As Integer
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevoFpago"
        cmnd.CommandType = CommandType.StoredProcedure

        ' Parameters are bound by name, so the local variable numbering (parametro1, parametro8,
        ' parametro13, parametro2, ...) plays no part in the call.
        Dim parametro1 As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parametro1.Value = Descripcion
        cmnd.Parameters.Add(parametro1)

        ' Dia1 to Dia5 are sent as int under @dia1 to @dia5; each defaults to 0.
        Dim parametro8 As New SqlClient.SqlParameter("@dia1", SqlDbType.Int)
        parametro8.Value = Dia1
        cmnd.Parameters.Add(parametro8)

        Dim parametro9 As New SqlClient.SqlParameter("@dia2", SqlDbType.Int)
        parametro9.Value = Dia2
        cmnd.Parameters.Add(parametro9)

        Dim parametro10 As New SqlClient.SqlParameter("@dia3", SqlDbType.Int)
        parametro10.Value = Dia3
        cmnd.Parameters.Add(parametro10)

        Dim parametro11 As New SqlClient.SqlParameter("@dia4", SqlDbType.Int)
        parametro11.Value = Dia4
        cmnd.Parameters.Add(parametro11)

        Dim parametro12 As New SqlClient.SqlParameter("@dia5", SqlDbType.Int)
        parametro12.Value = Dia5
        cmnd.Parameters.Add(parametro12)

        ' Plazo1 to Plazo5 are Doubles sent as 64-bit float under the names @plaso1 to @plaso5.
        ' Those names, spelled as shown, must match the procedure's parameter names.
        Dim parametro13 As New SqlClient.SqlParameter("@plaso1", SqlDbType.Float)
        parametro13.Value = Plazo1
        cmnd.Parameters.Add(parametro13)

        Dim parametro14 As New SqlClient.SqlParameter("@plaso2", SqlDbType.Float)
        parametro14.Value = Plazo2
        cmnd.Parameters.Add(parametro14)

        Dim parametro15 As New SqlClient.SqlParameter("@plaso3", SqlDbType.Float)
        parametro15.Value = Plazo3
        cmnd.Parameters.Add(parametro15)

        Dim parametro2 As New SqlClient.SqlParameter("@plaso4", SqlDbType.Float)
        parametro2.Value = Plazo4
        cmnd.Parameters.Add(parametro2)

        Dim parametro3 As New SqlClient.SqlParameter("@plaso5", SqlDbType.Float)
        parametro3.Value = Plazo5
        cmnd.Parameters.Add(parametro3)

        ' Contado, Recibo and variable become bits @conta, @reci and @vari; each defaults to
        ' False, which is sent as 0.
        Dim parametro4 As New SqlClient.SqlParameter("@conta", SqlDbType.Bit)
        parametro4.Value = Contado
        cmnd.Parameters.Add(parametro4)

        Dim parametro5 As New SqlClient.SqlParameter("@reci", SqlDbType.Bit)
        parametro5.Value = Recibo
        cmnd.Parameters.Add(parametro5)

        Dim parametro6 As New SqlClient.SqlParameter("@vari", SqlDbType.Bit)
        parametro6.Value = variable
        cmnd.Parameters.Add(parametro6)

        ' Dtopp goes to @dtop and Recargo to @recar, both as 64-bit float with a default of 0.
        Dim parametro7 As New SqlClient.SqlParameter("@dtop", SqlDbType.Float)
        parametro7.Value = Dtopp
        cmnd.Parameters.Add(parametro7)

        ' Tipo is free text with no length given, so SqlClient sizes it from the value.
        Dim parametro16 As New SqlClient.SqlParameter("@tip", SqlDbType.NVarChar)
        parametro16.Value = Tipo
        cmnd.Parameters.Add(parametro16)

        ' NRecibos and Separacion are sent as int under @nrecibo and @separa, each defaulting to
        ' 0.
        Dim parametro18 As New SqlClient.SqlParameter("@nrecibo", SqlDbType.Int)
        parametro18.Value = NRecibos
        cmnd.Parameters.Add(parametro18)

        Dim parametro19 As New SqlClient.SqlParameter("@separa", SqlDbType.Int)
        parametro19.Value = Separacion
        cmnd.Parameters.Add(parametro19)

        Dim parametro20 As New SqlClient.SqlParameter("@recar", SqlDbType.Float)
        parametro20.Value = Recargo
        cmnd.Parameters.Add(parametro20)

        Dim parametro22 As New SqlClient.SqlParameter("@datban", SqlDbType.Bit)
        parametro22.Value = DatBancarios
        cmnd.Parameters.Add(parametro22)

        Dim parametro23 As New SqlClient.SqlParameter("@previsi", SqlDbType.Bit)
        parametro23.Value = Prevision
        cmnd.Parameters.Add(parametro23)

        ' Observaciones and Ruta are NVarChar parameters sized from their values.
        Dim parametro24 As New SqlClient.SqlParameter("@observa", SqlDbType.NVarChar)
        parametro24.Value = Observaciones
        cmnd.Parameters.Add(parametro24)

        Dim parametro25 As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        parametro25.Value = Ruta
        cmnd.Parameters.Add(parametro25)

        Dim RETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmnd.Parameters.Add(RETURN_VALUE)

        Try
            ' A failure here skips the read of the return value; the connection is still closed
            ' and the exception reaches the caller.
            cmnd.ExecuteNonQuery()
            Llave = CInt(cmnd.Parameters("@RETURN_VALUE").Value)
        Finally
            conn.Close()
        End Try

        Return Llave

    End Function
#End Region

#Region "Dto/Modelo"
    ''' <summary>
    ''' Sends a model id, six measurements, two flags and twenty-eight text values to
    ''' dbo.gestion_NuevoDtoModelo. None of these arguments is optional, so every call supplies all
    ''' thirty-eight values after the connection string. No return-value parameter is added, so the
    ''' function yields 0 on every successful call.
    ''' </summary>
    Public Function NuevoDtomodelo(ByVal CadenaConexion As String, _
                                      ByVal Modelo As Integer, _
                                      ByVal MedidaSalto As Double, _
                                      ByVal LimiteSup As Double, _
                                      ByVal LimiteInf As Double, _
                                      ByVal AlturaStandar As Double, _
                                      ByVal LadoI As Double, _
                                      ByVal LadoD As Double, _
                                      ByVal Marco As Boolean, _
                                      ByVal Fijo As Boolean, _
                                      ByVal MarcoAncholiMarcoSup As String, _
                                      ByVal MarcoAncholiPerfilFij As String, _
                                      ByVal MarcoAncholiAcrilicoFij As String, _
                                      ByVal MarcoAncholiAlturaFij As String, _
                                      ByVal MarcoAncholiPerfilHoj As String, _
                                      ByVal MarcoAncholiAcrilicoHoj As String, _
                                      ByVal MarcoAncholiAlturaHoj As String, _
                                      ByVal MarcoEstrecholiMarcoSupein As String, _
                                      ByVal MarcoEstrecholiPerfilFij As String, _
                                      ByVal MarcoEstrecholiAcrilicoFij As String, _
                                      ByVal MarcoEstrecholiAlturaFij As String, _
                                      ByVal MarcoEstrecholiPerfilHoj As String, _
                                      ByVal MarcoEstrecholiAcrilicohoj As String, _
                                      ByVal MarcoEstrecholiAlturaHoj As String, _
                                      ByVal MarcoAncholdMarcoSupein As String, _
                                      ByVal MarcoAncholdPerfilFij As String, _
                                      ByVal MarcoAncholdAcrilicoFij As String, _
                                      ByVal MarcoAncholdAlturaFij As String, _
                                      ByVal MarcoAncholdPerfilHoj As String, _
                                      ByVal MarcoAncholdAcrilicoHoj As String, _
                                      ByVal MarcoAncholdAlturaHoj As String, _
                                      ByVal MarcoEstrecholdMarcoSupein As String, _
                                      ByVal MarcoEstrecholdPerfilFij As String, _
                                      ByVal MarcoEstrecholdAcrilicoFij As String, _
                                      ByVal MarcoEstrecholdAlturaFij As String, _
                                      ByVal MarcoEstrecholdPerfilHoj As String, _
                                      ByVal MarcoEstrecholdAcrilicoHoj As String, _
                                      ByVal MarcoEstrecholdAlturaHoj As String) As Integer

        ' As in the other functions, a fresh connection is built per call and a malformed string
        ' throws here, outside the Try.
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmnd As New SqlClient.SqlCommand
        cmnd.Connection = conn
        cmnd.CommandText = "dbo.gestion_NuevoDtoModelo"
        cmnd.CommandType = CommandType.StoredProcedure

        ' The model id is sent as int under @idmodel.
        Dim parametro1 As New SqlClient.SqlParameter("@idmodel", SqlDbType.Int)
        parametro1.Value = Modelo
        cmnd.Parameters.Add(parametro1)

        ' The six measurements go as 64-bit float; LimiteSup and LimiteInf are passed as given,
        ' with no ordering check in this method.
        Dim parametro2 As New SqlClient.SqlParameter("@medidasalt", SqlDbType.Float)
        parametro2.Value = MedidaSalto
        cmnd.Parameters.Add(parametro2)

        Dim parametro3 As New SqlClient.SqlParameter("@limitesup", SqlDbType.Float)
        parametro3.Value = LimiteSup
        cmnd.Parameters.Add(parametro3)

        Dim parametro4 As New SqlClient.SqlParameter("@limiteinf", SqlDbType.Float)
        parametro4.Value = LimiteInf
        cmnd.Parameters.Add(parametro4)

        Dim parametro5 As New SqlClient.SqlParameter("@alturastand", SqlDbType.Float)
        parametro5.Value = AlturaStandar
        cmnd.Parameters.Add(parametro5)

        Dim parametro6 As New SqlClient.SqlParameter("@LadoI", SqlDbType.Float)
        parametro6.Value = LadoI
        cmnd.Parameters.Add(parametro6)

        Dim parametro7 As New SqlClient.SqlParameter("@LadoD", SqlDbType.Float)
        parametro7.Value = LadoD
        cmnd.Parameters.Add(parametro7)

        ' Marco and Fijo become bits @Mar and @Fij.
        Dim parametro8 As New SqlClient.SqlParameter("@Mar", SqlDbType.Bit)
        parametro8.Value = Marco
        cmnd.Parameters.Add(parametro8)

        Dim parametro9 As New SqlClient.SqlParameter("@Fij", SqlDbType.Bit)
        parametro9.Value = Fijo
        cmnd.Parameters.Add(parametro9)

        ' The twenty-eight string arguments map one-to-one to lower-case NVarChar parameters of
        ' the same shape. Only the spelling of each "@..." name decides where a value lands, so a
        ' mistyped name breaks only that parameter's binding.
        Dim parametro10 As New SqlClient.SqlParameter("@marcoancholimarcosup", SqlDbType.NVarChar)
        parametro10.Value = MarcoAncholiMarcoSup
        cmnd.Parameters.Add(parametro10)

        Dim parametro11 As New SqlClient.SqlParameter("@marcoancholiperfilfij", SqlDbType.NVarChar)
        parametro11.Value = MarcoAncholiPerfilFij
        cmnd.Parameters.Add(parametro11)

        Dim parametro12 As New SqlClient.SqlParameter("@marcoancholiacrilicofij", SqlDbType.NVarChar)
        parametro12.Value = MarcoAncholiAcrilicoFij
        cmnd.Parameters.Add(parametro12)

        Dim parametro13 As New SqlClient.SqlParameter("@marcoancholialturafij", SqlDbType.NVarChar)
        parametro13.Value = MarcoAncholiAlturaFij
        cmnd.Parameters.Add(parametro13)

        Dim parametro14 As New SqlClient.SqlParameter("@marcoancholiperfilhoj", SqlDbType.NVarChar)
        parametro14.Value = MarcoAncholiPerfilHoj
        cmnd.Parameters.Add(parametro14)

        Dim parametro15 As New SqlClient.SqlParameter("@marcoancholiacrilicohoj", SqlDbType.NVarChar)
        parametro15.Value = MarcoAncholiAcrilicoHoj
        cmnd.Parameters.Add(parametro15)

        Dim parametro16 As New SqlClient.SqlParameter("@marcoancholialturahoj", SqlDbType.NVarChar)
        parametro16.Value = MarcoAncholiAlturaHoj
        cmnd.Parameters.Add(parametro16)

        Dim parametro17 As New SqlClient.SqlParameter("@marcoestrecholimarcosupein", SqlDbType.NVarChar)
        parametro17.Value = MarcoEstrecholiMarcoSupein
        cmnd.Parameters.Add(parametro17)

        Dim parametro18 As New SqlClient.SqlParameter("@marcoestrecholiperfilfij", SqlDbType.NVarChar)
        parametro18.Value = MarcoEstrecholiPerfilFij
        cmnd.Parameters.Add(parametro18)

        Dim parametro19 As New SqlClient.SqlParameter("@marcoestrecholiacrilicofij", SqlDbType.NVarChar)
        parametro19.Value = MarcoEstrecholiAcrilicoFij
        cmnd.Parameters.Add(parametro19)

        Dim parametro20 As New SqlClient.SqlParameter("@marcoestrecholialturafij", SqlDbType.NVarChar)
        parametro20.Value = MarcoEstrecholiAlturaFij
        cmnd.Parameters.Add(parametro20)

        Dim parametro21 As New SqlClient.SqlParameter("@marcoestrecholiperfilhoj", SqlDbType.NVarChar)
        parametro21.Value = MarcoEstrecholiPerfilHoj
        cmnd.Parameters.Add(parametro21)

        Dim parametro22 As New SqlClient.SqlParameter("@marcoestrecholiacrilicohoj", SqlDbType.NVarChar)
        parametro22.Value = MarcoEstrecholiAcrilicohoj
        cmnd.Parameters.Add(parametro22)

        Dim parametro23 As New SqlClient.SqlParameter("@marcoestrecholialturahoj", SqlDbType.NVarChar)
        parametro23.Value = MarcoEstrecholiAlturaHoj
        cmnd.Parameters.Add(parametro23)

        Dim parametro24 As New SqlClient.SqlParameter("@marcoancholdmarcosupein", SqlDbType.NVarChar)
        parametro24.Value = MarcoAncholdMarcoSupein
        cmnd.Parameters.Add(parametro24)

        Dim parametro25 As New SqlClient.SqlParameter("@marcoancholdperfilfij", SqlDbType.NVarChar)
        parametro25.Value = MarcoAncholdPerfilFij
        cmnd.Parameters.Add(parametro25)

        Dim parametro26 As New SqlClient.SqlParameter("@marcoancholdacrilicofij", SqlDbType.NVarChar)
        parametro26.Value = MarcoAncholdAcrilicoFij
        cmnd.Parameters.Add(parametro26)

        Dim parametro27 As New SqlClient.SqlParameter("@marcoancholdalturafij", SqlDbType.NVarChar)
        parametro27.Value = MarcoAncholdAlturaFij
        cmnd.Parameters.Add(parametro27)

        Dim parametro28 As New SqlClient.SqlParameter("@marcoancholdperfilhoj", SqlDbType.NVarChar)
        parametro28.Value = MarcoAncholdPerfilHoj
        cmnd.Parameters.Add(parametro28)

        Dim parametro29 As New SqlClient.SqlParameter("@marcoancholdacrilicohoj", SqlDbType.NVarChar)
        parametro29.Value = MarcoAncholdAcrilicoHoj
        cmnd.Parameters.Add(parametro29)

        Dim parametro30 As New SqlClient.SqlParameter("@marcoancholdalturahoj", SqlDbType.NVarChar)
        parametro30.Value = MarcoAncholdAlturaHoj
        cmnd.Parameters.Add(parametro30)

        Dim parametro31 As New SqlClient.SqlParameter("@marcoestrecholdmarcosupein", SqlDbType.NVarChar)
        parametro31.Value = MarcoEstrecholdMarcoSupein
        cmnd.Parameters.Add(parametro31)

        Dim parametro32 As New SqlClient.SqlParameter("@marcoestrecholdperfilfij", SqlDbType.NVarChar)
        parametro32.Value = MarcoEstrecholdPerfilFij
        cmnd.Parameters.Add(parametro32)

        Dim parametro33 As New SqlClient.SqlParameter("@marcoestrecholdacrilicofij", SqlDbType.NVarChar)
        parametro33.Value = MarcoEstrecholdAcrilicoFij
        cmnd.Parameters.Add(parametro33)

        Dim parametro34 As New SqlClient.SqlParameter("@marcoestrecholdalturafij", SqlDbType.NVarChar)
        parametro34.Value = MarcoEstrecholdAlturaFij
        cmnd.Parameters.Add(parametro34)

        Dim parametro35 As New SqlClient.SqlParameter("@marcoestrecholdperfilhoj", SqlDbType.NVarChar)
        parametro35.Value = MarcoEstrecholdPerfilHoj
        cmnd.Parameters.Add(parametro35)

        Dim parametro36 As New SqlClient.SqlParameter("@marcoestrecholdacrilicohoj", SqlDbType.NVarChar)
        parametro36.Value = MarcoEstrecholdAcrilicoHoj
        cmnd.Parameters.Add(parametro36)

        Dim parametro37 As New SqlClient.SqlParameter("@marcoestrecholdalturahoj", SqlDbType.NVarChar)
        parametro37.Value = MarcoEstrecholdAlturaHoj
        cmnd.Parameters.Add(parametro37)

        ' An Integer starts at 0, so llave is already 0 before the explicit assignment below.
        Dim llave As Integer

        Try
            cmnd.ExecuteNonQuery()

            ' The value is fixed at 0 rather than read from the procedure. Callers get 0 on
            ' success and an exception on failure.
            llave = 0
        Finally
            ' The Finally block closes the connection whether or not the insert throws.
            conn.Close()
        End Try

        Return llave

    End Function
#End Region


End Class
End Namespace
