' Sends edits to SQL Server by calling one stored procedure per method: an account with its yearly
' amounts, a line of a model's escandallo, a cargo line, an envio, the end of an orden de
' fabricacion, and a single amount for an account's saldo. Every method follows the same sequence:
' build a connection from the caller's connection string, open it, fill a StoredProcedure
' SqlCommand with typed parameters, add a ReturnValue parameter, run ExecuteNonQuery and hand back
' the procedure's return code as the method's result. The methods share no state; each opens its
' own connection and closes it in a Finally block, so they can be called in any order. A
' SqlException while opening is shown in a message box and then rethrown, while failures during
' execution reach the caller with no message box.
Imports System.Data.SqlClient


Namespace Datos


    Partial Public Class Modifica

        ''' <summary>
        ''' Sends every value of one account for one ejercicio to dbo.conta_ActualizaCuenta in a
        ''' single call and returns that procedure's return code. Nothing is computed here: the
        ''' twelve de and twelve ha values, the second series with the b suffix, the apertura,
        ''' regula and cierre pairs, observaciones and tipo all arrive as the caller passed them,
        ''' and all of them are sent on every call.
        ''' </summary>
        Public Function ActualizaCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal descripcion As String _
, ByVal ejercicio As Integer, ByVal de1 As Double, ByVal de2 As Double, ByVal de3 As Double, ByVal de4 As Double, ByVal de5 As Double, ByVal de6 As Double, ByVal de7 As Double _
, ByVal de8 As Double, ByVal de9 As Double, ByVal de10 As Double, ByVal de11 As Double, ByVal de12 As Double, ByVal ha1 As Double, ByVal ha2 As Double, ByVal ha3 As Double, ByVal ha4 As Double _
, ByVal ha5 As Double, ByVal ha6 As Double, ByVal ha7 As Double, ByVal ha8 As Double, ByVal ha9 As Double, ByVal ha10 As Double, ByVal ha11 As Double, ByVal ha12 As Double, ByVal de1b As Double _
, ByVal de2b As Double, ByVal de3b As Double, ByVal de4b As Double, ByVal de5b As Double, ByVal de6b As Double, ByVal de7b As Double, ByVal de8b As Double, ByVal de9b As Double, ByVal de10b As Double _
, ByVal de11b As Double, ByVal de12b As Double, ByVal ha1b As Double, ByVal ha2b As Double, ByVal ha3b As Double, ByVal ha4b As Double, ByVal ha5b As Double, ByVal ha6b As Double, ByVal ha7b As Double _
, ByVal ha8b As Double, ByVal ha9b As Double, ByVal ha10b As Double, ByVal ha11b As Double, ByVal ha12b As Double, ByVal deapertura As Double, ByVal haapertura As Double _
, ByVal deapertur2 As Double, ByVal haapertur2 As Double, ByVal deregula As Double, ByVal haregula As Double _
, ByVal deregulab As Double, ByVal haregulab As Double, ByVal decierre As Double, ByVal hacierre As Double, ByVal decierreb As Double, ByVal hacierreb As Double _
, ByVal observaciones As String, ByVal tipo As Integer) As Integer

            ' The connection is local to this call and is never handed out, so no other method or
            ' caller can share or reuse it.
            Dim DBconn As SqlConnection

            ' A connection string that cannot be parsed makes this constructor throw before the
            ' Try below, so that case never reaches the message box.
            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    ' A connection that has just been built is always Closed, so this branch
                    ' always runs; the state check only matters if a connection is ever reused.
                    DBconn.Open()
                End If
            Catch ex As SqlException
                ' Only SqlException is caught, such as an unreachable server or a rejected login;
                ' the user sees its text and Throw passes the same exception on with its stack
                ' trace, so the caller still has to handle it.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            ' For a StoredProcedure command SqlClient binds parameters by name, so the Add order
            ' below does not matter, but each name must match the one the procedure declares.
            oCommand.CommandText = "dbo.conta_ActualizaCuenta"
            oCommand.CommandType = CommandType.StoredProcedure

            ' No Size is set, so SqlClient takes the length from the string given. A Nothing
            ' string is not turned into DBNull, so the parameter is then sent with no value.
            Dim ParamCuenta As New SqlParameter("@idcuenta", SqlDbType.Char)
            ParamCuenta.Value = cuenta
            oCommand.Parameters.Add(ParamCuenta)

            Dim ParamDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
            ParamDescripcion.Value = descripcion
            oCommand.Parameters.Add(ParamDescripcion)

            Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
            ParamEjercicio.Value = ejercicio
            oCommand.Parameters.Add(ParamEjercicio)

            ' Every amount in this method is sent as SQL money, which keeps four decimal places
            ' and spans about plus or minus 922 trillion, so Doubles with more decimals are
            ' reduced to four and larger magnitudes fail when the command runs.
            Dim ParamDe1 As New SqlParameter("@de1", SqlDbType.Money)
            ParamDe1.Value = de1
            oCommand.Parameters.Add(ParamDe1)

            Dim ParamDe2 As New SqlParameter("@de2", SqlDbType.Money)
            ParamDe2.Value = de2
            oCommand.Parameters.Add(ParamDe2)

            Dim ParamDe3 As New SqlParameter("@de3", SqlDbType.Money)
            ParamDe3.Value = de3
            oCommand.Parameters.Add(ParamDe3)

            Dim ParamDe4 As New SqlParameter("@de4", SqlDbType.Money)
            ParamDe4.Value = de4
            oCommand.Parameters.Add(ParamDe4)

            Dim ParamDe5 As New SqlParameter("@de5", SqlDbType.Money)
            ParamDe5.Value = de5
            oCommand.Parameters.Add(ParamDe5)

            Dim ParamDe6 As New SqlParameter("@de6", SqlDbType.Money)
            ParamDe6.Value = de6
            oCommand.Parameters.Add(ParamDe6)

            Dim ParamDe7 As New SqlParameter("@de7", SqlDbType.Money)
            ParamDe7.Value = de7
            oCommand.Parameters.Add(ParamDe7)

            Dim ParamDe8 As New SqlParameter("@de8", SqlDbType.Money)
            ParamDe8.Value = de8
            oCommand.Parameters.Add(ParamDe8)

            Dim ParamDe9 As New SqlParameter("@de9", SqlDbType.Money)
            ParamDe9.Value = de9
            oCommand.Parameters.Add(ParamDe9)

            Dim ParamDe10 As New SqlParameter("@de10", SqlDbType.Money)
            ParamDe10.Value = de10
            oCommand.Parameters.Add(ParamDe10)


            Dim ParamDe11 As New SqlParameter("@de11", SqlDbType.Money)
            ParamDe11.Value = de11
            oCommand.Parameters.Add(ParamDe11)

            Dim ParamDe12 As New SqlParameter("@de12", SqlDbType.Money)
            ParamDe12.Value = de12
            oCommand.Parameters.Add(ParamDe12)

            ' The ha series mirrors de1 to de12 slot by slot; since every slot is a Double, a
            ' value passed in the wrong position goes through without any error here.
            Dim ParamHa1 As New SqlParameter("@ha1", SqlDbType.Money)
            ParamHa1.Value = ha1
            oCommand.Parameters.Add(ParamHa1)

            Dim ParamHa2 As New SqlParameter("@ha2", SqlDbType.Money)
            ParamHa2.Value = ha2
            oCommand.Parameters.Add(ParamHa2)


            Dim ParamHa3 As New SqlParameter("@ha3", SqlDbType.Money)
            ParamHa3.Value = ha3
            oCommand.Parameters.Add(ParamHa3)


            Dim ParamHa4 As New SqlParameter("@ha4", SqlDbType.Money)
            ParamHa4.Value = ha4
            oCommand.Parameters.Add(ParamHa4)


            Dim ParamHa5 As New SqlParameter("@ha5", SqlDbType.Money)
            ParamHa5.Value = ha5
            oCommand.Parameters.Add(ParamHa5)


            Dim ParamHa6 As New SqlParameter("@ha6", SqlDbType.Money)
            ParamHa6.Value = ha6
            oCommand.Parameters.Add(ParamHa6)


            Dim ParamHa7 As New SqlParameter("@ha7", SqlDbType.Money)
            ParamHa7.Value = ha7
            oCommand.Parameters.Add(ParamHa7)


            Dim ParamHa8 As New SqlParameter("@ha8", SqlDbType.Money)
            ParamHa8.Value = ha8
            oCommand.Parameters.Add(ParamHa8)


            Dim ParamHa9 As New SqlParameter("@ha9", SqlDbType.Money)
            ParamHa9.Value = ha9
            oCommand.Parameters.Add(ParamHa9)


            Dim ParamHa10 As New SqlParameter("@ha10", SqlDbType.Money)
            ParamHa10.Value = ha10
            oCommand.Parameters.Add(ParamHa10)


            Dim ParamHa11 As New SqlParameter("@ha11", SqlDbType.Money)
            ParamHa11.Value = ha11
            oCommand.Parameters.Add(ParamHa11)

            Dim ParamHa12 As New SqlParameter("@ha12", SqlDbType.Money)
            ParamHa12.Value = ha12
            oCommand.Parameters.Add(ParamHa12)

            ' The b series repeats the same twenty-four month slots under suffixed names and is
            ' bound independently of the first series.
            Dim ParamDe1b As New SqlParameter("@de1b", SqlDbType.Money)
            ParamDe1b.Value = de1b
            oCommand.Parameters.Add(ParamDe1b)

            Dim ParamDe2b As New SqlParameter("@de2b", SqlDbType.Money)
            ParamDe2b.Value = de2b
            oCommand.Parameters.Add(ParamDe2b)


            Dim ParamDe3b As New SqlParameter("@de3b", SqlDbType.Money)
            ParamDe3b.Value = de3b
            oCommand.Parameters.Add(ParamDe3b)


            Dim ParamDe4b As New SqlParameter("@de4b", SqlDbType.Money)
            ParamDe4b.Value = de4b
            oCommand.Parameters.Add(ParamDe4b)


            Dim ParamDe5b As New SqlParameter("@de5b", SqlDbType.Money)
            ParamDe5b.Value = de5b
            oCommand.Parameters.Add(ParamDe5b)


            Dim ParamDe6b As New SqlParameter("@de6b", SqlDbType.Money)
            ParamDe6b.Value = de6b
            oCommand.Parameters.Add(ParamDe6b)


            Dim ParamDe7b As New SqlParameter("@de7b", SqlDbType.Money)
            ParamDe7b.Value = de7b
            oCommand.Parameters.Add(ParamDe7b)


            Dim ParamDe8b As New SqlParameter("@de8b", SqlDbType.Money)
            ParamDe8b.Value = de8b
            oCommand.Parameters.Add(ParamDe8b)


            Dim ParamDe9b As New SqlParameter("@de9b", SqlDbType.Money)
            ParamDe9b.Value = de9b
            oCommand.Parameters.Add(ParamDe9b)


            Dim ParamDe10b As New SqlParameter("@de10b", SqlDbType.Money)
            ParamDe10b.Value = de10b
            oCommand.Parameters.Add(ParamDe10b)

            Dim ParamDe11b As New SqlParameter("@de11b", SqlDbType.Money)
            ParamDe11b.Value = de11b
            oCommand.Parameters.Add(ParamDe11b)

            Dim ParamDe12b As New SqlParameter("@de12b", SqlDbType.Money)
            ParamDe12b.Value = de12b
            oCommand.Parameters.Add(ParamDe12b)

            Dim ParamHa1b As New SqlParameter("@ha1b", SqlDbType.Money)
            ParamHa1b.Value = ha1b
            oCommand.Parameters.Add(ParamHa1b)

            Dim ParamHa2b As New SqlParameter("@ha2b", SqlDbType.Money)
            ParamHa2b.Value = ha2b
            oCommand.Parameters.Add(ParamHa2b)

            Dim ParamHa3b As New SqlParameter("@ha3b", SqlDbType.Money)
            ParamHa3b.Value = ha3b
            oCommand.Parameters.Add(ParamHa3b)

            Dim ParamHa4b As New SqlParameter("@ha4b", SqlDbType.Money)
            ParamHa4b.Value = ha4b
            oCommand.Parameters.Add(ParamHa4b)

            Dim ParamHa5b As New SqlParameter("@ha5b", SqlDbType.Money)
            ParamHa5b.Value = ha5b
            oCommand.Parameters.Add(ParamHa5b)

            Dim ParamHa6b As New SqlParameter("@ha6b", SqlDbType.Money)
            ParamHa6b.Value = ha6b
            oCommand.Parameters.Add(ParamHa6b)

            Dim ParamHa7b As New SqlParameter("@ha7b", SqlDbType.Money)
            ParamHa7b.Value = ha7b
            oCommand.Parameters.Add(ParamHa7b)

            Dim ParamHa8b As New SqlParameter("@ha8b", SqlDbType.Money)
            ParamHa8b.Value = ha8b
            oCommand.Parameters.Add(ParamHa8b)

            Dim ParamHa9b As New SqlParameter("@ha9b", SqlDbType.Money)
            ParamHa9b.Value = ha9b
            oCommand.Parameters.Add(ParamHa9b)

            Dim ParamHa10b As New SqlParameter("@ha10b", SqlDbType.Money)
            ParamHa10b.Value = ha10b
            oCommand.Parameters.Add(ParamHa10b)

            Dim ParamHa11b As New SqlParameter("@ha11b", SqlDbType.Money)
            ParamHa11b.Value = ha11b
            oCommand.Parameters.Add(ParamHa11b)

            Dim ParamHa12b As New SqlParameter("@ha12b", SqlDbType.Money)
            ParamHa12b.Value = ha12b
            oCommand.Parameters.Add(ParamHa12b)


            ' The apertura, regula and cierre values come as de/ha pairs, each in a plain form and
            ' a second form (apertur2 or the b suffix), twelve values in all.
            Dim ParamAD As New SqlParameter("@deapertura", SqlDbType.Money)
            ParamAD.Value = deapertura
            oCommand.Parameters.Add(ParamAD)

            Dim ParamAH As New SqlParameter("@haapertura", SqlDbType.Money)
            ParamAH.Value = haapertura
            oCommand.Parameters.Add(ParamAH)

            ' The name is spelled apertur2, without the final a, and has to stay exactly as
            ' written for the match with the procedure.
            Dim ParamAD2 As New SqlParameter("@deapertur2", SqlDbType.Money)
            ParamAD2.Value = deapertur2
            oCommand.Parameters.Add(ParamAD2)

            Dim ParamAH2 As New SqlParameter("@haapertur2", SqlDbType.Money)
            ParamAH2.Value = haapertur2
            oCommand.Parameters.Add(ParamAH2)

            Dim ParamDR As New SqlParameter("@deregula", SqlDbType.Money)
            ParamDR.Value = deregula
            oCommand.Parameters.Add(ParamDR)

            Dim ParamHR As New SqlParameter("@haregula", SqlDbType.Money)
            ParamHR.Value = haregula
            oCommand.Parameters.Add(ParamHR)

            Dim ParamDRb As New SqlParameter("@deregulab", SqlDbType.Money)
            ParamDRb.Value = deregulab
            oCommand.Parameters.Add(ParamDRb)


            Dim ParamHRb As New SqlParameter("@haregulab", SqlDbType.Money)
            ParamHRb.Value = haregulab
            oCommand.Parameters.Add(ParamHRb)


            Dim ParamACD2 As New SqlParameter("@decierre", SqlDbType.Money)
            ParamACD2.Value = decierre
            oCommand.Parameters.Add(ParamACD2)

            Dim ParamACH2 As New SqlParameter("@hacierre", SqlDbType.Money)
            ParamACH2.Value = hacierre
            oCommand.Parameters.Add(ParamACH2)

            Dim ParamACD2b As New SqlParameter("@decierreb", SqlDbType.Money)
            ParamACD2b.Value = decierreb
            oCommand.Parameters.Add(ParamACD2b)

            Dim ParamACH2b As New SqlParameter("@hacierreb", SqlDbType.Money)
            ParamACH2b.Value = hacierreb
            oCommand.Parameters.Add(ParamACH2b)


            ' As with @descripcion, the length comes from the text passed, so an empty string is
            ' sent as zero-length text rather than as no value.
            Dim ParamObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
            ParamObservaciones.Value = observaciones
            oCommand.Parameters.Add(ParamObservaciones)

            Dim ParamTipo As New SqlParameter("@tipo", SqlDbType.Int)
            ParamTipo.Value = tipo
            oCommand.Parameters.Add(ParamTipo)

            ' A ReturnValue parameter receives the integer from the procedure's RETURN statement;
            ' SQL Server gives 0 when the procedure ends without one. The name only serves to find
            ' the parameter again after the call.
            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                ' Any row count or result set the procedure produces is discarded; only the return
                ' code is read back.
                oCommand.ExecuteNonQuery()
                ' CShort narrows the Int32 return code to Int16 before it widens back to the
                ' Integer result, so a code outside -32768 to 32767, for example 40000, raises an
                ' OverflowException instead of being returned.
                ActualizaCuenta = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                ' Runs whether ExecuteNonQuery succeeds or throws, so the connection is released
                ' in both cases; the exception itself is not caught and reaches the caller.
                DBconn.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends modelo, nli, cantidad, grosor, alto, ancho, placa, color and descripcion to
        ''' dbo.gestion_ActualizaEscandalloModeloL and returns the procedure's return code, using
        ''' the same open, execute and close steps as ActualizaCuenta.
        ''' </summary>
        Public Function ActualizaEscandalloModelo2(ByVal CadenaConexion As String, ByVal modelo As Integer, ByVal nli As Integer _
        , ByVal cantidad As Double, ByVal grosor As Integer, ByVal alto As Double, ByVal ancho As Double _
        , ByVal placa As Integer, ByVal color As Integer, ByVal descripcion As String) As Integer

            Dim DBconn As SqlConnection

            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    DBconn.Open()
                End If
            Catch ex As SqlException
                ' Same open-failure handling as the other methods: the message is shown, then the
                ' SqlException is rethrown.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            ' The procedure name ends in L, not 2; callers reach it only through this method.
            oCommand.CommandText = "dbo.gestion_ActualizaEscandalloModeloL"
            oCommand.CommandType = CommandType.StoredProcedure

            Dim ParamModelo As New SqlParameter("@modelo", SqlDbType.Int)
            ParamModelo.Value = modelo
            oCommand.Parameters.Add(ParamModelo)

            Dim ParamNli As New SqlParameter("@nli", SqlDbType.Int)
            ParamNli.Value = nli
            oCommand.Parameters.Add(ParamNli)

            ' cantidad, alto and ancho go out as SQL float, which carries a Double without loss.
            Dim ParamCantidad As New SqlParameter("@cantidad", SqlDbType.Float)
            ParamCantidad.Value = cantidad
            oCommand.Parameters.Add(ParamCantidad)

            ' grosor is an Integer bound as float, so 18 arrives as 18.0; a fractional grosor
            ' cannot be passed through this method.
            Dim ParamGrosor As New SqlParameter("@grosor", SqlDbType.Float)
            ParamGrosor.Value = grosor
            oCommand.Parameters.Add(ParamGrosor)

            Dim ParamAlto As New SqlParameter("@alto", SqlDbType.Float)
            ParamAlto.Value = alto
            oCommand.Parameters.Add(ParamAlto)

            Dim ParamAncho As New SqlParameter("@ancho", SqlDbType.Float)
            ParamAncho.Value = ancho
            oCommand.Parameters.Add(ParamAncho)

            ' placa and color are passed as plain integers; nothing here checks that they exist.
            Dim ParamPlaca As New SqlParameter("@placa", SqlDbType.Int)
            ParamPlaca.Value = placa
            oCommand.Parameters.Add(ParamPlaca)

            Dim ParamColor As New SqlParameter("@color", SqlDbType.Int)
            ParamColor.Value = color
            oCommand.Parameters.Add(ParamColor)

            Dim ParamDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
            ParamDescripcion.Value = descripcion
            oCommand.Parameters.Add(ParamDescripcion)


            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                oCommand.ExecuteNonQuery()
                ' Same Int16 narrowing of the return code as in ActualizaCuenta, inside the same
                ' Try so the connection still closes on overflow.
                ActualizaEscandalloModelo2 = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                DBconn.Close()
            End Try

        End Function


        ''' <summary>
        ''' Sends one cargo line to dbo.gestion_ActualizaCargoL: the cargo id, descripcion, familia,
        ''' the two iva integers, cantidad, dto, coste, pvp, margen and the line number nli, and
        ''' returns the procedure's return code. No value is derived here, so coste, pvp and margen
        ''' reach the procedure exactly as the caller computed them.
        ''' </summary>
        Public Function ActualizaCargo2L(ByVal CadenaConexion As String, ByVal cargo As Integer, ByVal descripcion As String _
        , ByVal familia As Integer, ByVal iva As Integer, ByVal tipoiva As Integer _
        , ByVal cantidad As Double, ByVal dto As Double, ByVal coste As Double, ByVal pvp As Double, ByVal margen As Double, ByVal nli As Integer) As Integer

            Dim DBconn As SqlConnection

            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    DBconn.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            oCommand.CommandText = "dbo.gestion_ActualizaCargoL"
            oCommand.CommandType = CommandType.StoredProcedure

            Dim ParamCargo As New SqlParameter("@idcargo", SqlDbType.Int)
            ParamCargo.Value = cargo
            oCommand.Parameters.Add(ParamCargo)

            Dim ParamDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
            ParamDescripcion.Value = descripcion
            oCommand.Parameters.Add(ParamDescripcion)

            Dim ParamFamilia As New SqlParameter("@idfamilia", SqlDbType.Int)
            ParamFamilia.Value = familia
            oCommand.Parameters.Add(ParamFamilia)

            ' iva and tipoiva are two separate integers, each bound to its own parameter; neither
            ' is derived from the other here.
            Dim ParamIva As New SqlParameter("@iva", SqlDbType.Int)
            ParamIva.Value = iva
            oCommand.Parameters.Add(ParamIva)


            Dim ParamTIva As New SqlParameter("@tipoiva", SqlDbType.Int)
            ParamTIva.Value = tipoiva
            oCommand.Parameters.Add(ParamTIva)

            Dim ParamCantidad As New SqlParameter("@cantidad", SqlDbType.Float)
            ParamCantidad.Value = cantidad
            oCommand.Parameters.Add(ParamCantidad)

            ' dto and margen go out as float while coste and pvp go out as money, so only the two
            ' prices are cut to four decimals.
            Dim ParamDto As New SqlParameter("@dto", SqlDbType.Float)
            ParamDto.Value = dto
            oCommand.Parameters.Add(ParamDto)

            Dim ParamCoste As New SqlParameter("@coste", SqlDbType.Money)
            ParamCoste.Value = coste
            oCommand.Parameters.Add(ParamCoste)

            Dim ParamPvp As New SqlParameter("@pvp", SqlDbType.Money)
            ParamPvp.Value = pvp
            oCommand.Parameters.Add(ParamPvp)

            ' The argument margen is bound to @margenc; the parameter name must stay as written
            ' for the match with the procedure.
            Dim ParamMargen As New SqlParameter("@margenc", SqlDbType.Float)
            ParamMargen.Value = margen
            oCommand.Parameters.Add(ParamMargen)

            Dim ParamNli As New SqlParameter("@nli", SqlDbType.Int)
            ParamNli.Value = nli
            oCommand.Parameters.Add(ParamNli)

            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                oCommand.ExecuteNonQuery()
                ' The return code is narrowed to Int16 the same way as in the other methods.
                ActualizaCargo2L = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                DBconn.Close()
            End Try

        End Function

        ''' <summary>
        ''' Passes Ejercicio, centro, Serie and Numero together with agencia, fecha, bultos, kilos
        ''' and importe to dbo.gestion_ActualizaEnvio and returns its return code.
        ''' </summary>
        Public Function ActualizaEnvio(ByVal CadenaConexion As String, ByVal Ejercicio As Integer _
     , ByVal centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal agencia As Integer, ByVal fecha As Date _
     , ByVal bultos As Double, ByVal kilos As Double, ByVal importe As Double) As Integer
            Dim DBconn As SqlConnection

            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    DBconn.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            oCommand.CommandText = "dbo.gestion_ActualizaEnvio"
            oCommand.CommandType = CommandType.StoredProcedure

            Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
            ParamEjercicio.Value = Ejercicio
            oCommand.Parameters.Add(ParamEjercicio)

            ' This method binds centro to @centro, while ActualizaOrdenFabricacionTerminado binds
            ' its centre to @Idcentro; each name follows its own procedure.
            Dim ParamCentro As New SqlParameter("@centro", SqlDbType.Int)
            ParamCentro.Value = centro
            oCommand.Parameters.Add(ParamCentro)


            ' Serie is fixed-length char sized from the value, so a one-character series goes out
            ' as char(1).
            Dim ParamSerie As New SqlParameter("@serie", SqlDbType.Char)
            ParamSerie.Value = Serie
            oCommand.Parameters.Add(ParamSerie)

            Dim ParamNumero As New SqlParameter("@numero", SqlDbType.Int)
            ParamNumero.Value = Numero
            oCommand.Parameters.Add(ParamNumero)


            Dim ParamAgencia As New SqlParameter("@agencia", SqlDbType.Int)
            ParamAgencia.Value = agencia
            oCommand.Parameters.Add(ParamAgencia)

            ' SQL datetime starts in 1753, so an unset Date (1 January of year 1) fails when the
            ' command runs, after the connection is already open; the Finally below still closes
            ' it.
            Dim Paramfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
            Paramfecha.Value = fecha
            oCommand.Parameters.Add(Paramfecha)


            ' bultos is a Double, so a fractional number of bultos passes through unchanged as
            ' float, as does kilos.
            Dim ParamBultos As New SqlParameter("@bultos", SqlDbType.Float)
            ParamBultos.Value = bultos
            oCommand.Parameters.Add(ParamBultos)

            Dim ParamKilos As New SqlParameter("@kilos", SqlDbType.Float)
            ParamKilos.Value = kilos
            oCommand.Parameters.Add(ParamKilos)

            ' importe is the only money value here and is cut to four decimals.
            Dim ParamImporte As New SqlParameter("@importe", SqlDbType.Money)
            ParamImporte.Value = importe
            oCommand.Parameters.Add(ParamImporte)

            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                oCommand.ExecuteNonQuery()
                ActualizaEnvio = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                ' The connection is closed here on both success and failure of the call.
                DBconn.Close()
            End Try
        End Function


        ''' <summary>
        ''' Passes an order given by Ejercicio, Centro, Serie and Numero, with the Pagado flag, the
        ''' finishing date and an estado code, to dbo.gestion_ActualizaOrdenFabricacionTerminado and
        ''' returns the procedure's return code.
        ''' </summary>
        Public Function ActualizaOrdenFabricacionTerminado(ByVal CadenaConexion As String, ByVal Ejercicio As Integer _
        , ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Pagado As Boolean, ByVal fecha As Date, ByVal estado As Integer) As Integer
            Dim DBconn As SqlConnection

            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    DBconn.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            oCommand.CommandText = "dbo.gestion_ActualizaOrdenFabricacionTerminado"
            oCommand.CommandType = CommandType.StoredProcedure


            ' Parameter names in this method start with a capital letter; SQL Server matches them
            ' to the procedure without regard to case under the usual collations, but they must
            ' still be spelled the same.
            Dim ParamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParamEjercicio.Value = Ejercicio
            oCommand.Parameters.Add(ParamEjercicio)

            Dim ParamIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            ParamIdcentro.Value = Centro
            oCommand.Parameters.Add(ParamIdcentro)

            Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
            ParamSerie.Value = Serie
            oCommand.Parameters.Add(ParamSerie)

            ' Numero is an Integer but is bound as Decimal with no precision or scale set, so
            ' SqlClient infers them from the value; 125 arrives as 125 with no fraction.
            Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
            ParamNumero.Value = Numero
            oCommand.Parameters.Add(ParamNumero)

            ' Pagado maps to bit: True is sent as 1 and False as 0.
            Dim ParamPagado As New SqlParameter("@pagado", SqlDbType.Bit)
            ParamPagado.Value = Pagado
            oCommand.Parameters.Add(ParamPagado)

            ' fecha is bound to @Fecfinalizacion and has the same 1753 lower limit as the date in
            ' ActualizaEnvio.
            Dim Paramfecha As New SqlParameter("@Fecfinalizacion", SqlDbType.DateTime)
            Paramfecha.Value = fecha
            oCommand.Parameters.Add(Paramfecha)


            ' estado is forwarded as given; its accepted values are decided by the procedure.
            Dim Paramestado As New SqlParameter("@estado", SqlDbType.Int)
            Paramestado.Value = estado
            oCommand.Parameters.Add(Paramestado)

            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                oCommand.ExecuteNonQuery()
                ActualizaOrdenFabricacionTerminado = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                DBconn.Close()
            End Try
        End Function

        ''' <summary>
        ''' Sends one Importe for an account, ejercicio and Mes to dbo.conta_ActualizaSaldoCuenta,
        ''' with tipo and DH as integer codes whose meaning the procedure decides, and returns its
        ''' return code. Unlike ActualizaCuenta, which sends all slots at once, this call carries a
        ''' single amount.
        ''' </summary>
        Public Function ActualizaSaldoCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal ejercicio As Integer, ByVal Mes As Integer, ByVal tipo As Integer, ByVal Importe As Double, ByVal DH As Integer) As Integer

            Dim DBconn As SqlConnection

            DBconn = New SqlConnection(CadenaConexion)

            Try
                ' Abrimos la conexión
                If DBconn.State <> ConnectionState.Open Then
                    DBconn.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim oCommand As New SqlCommand
            oCommand.Connection = DBconn
            oCommand.CommandText = "dbo.conta_ActualizaSaldoCuenta"
            oCommand.CommandType = CommandType.StoredProcedure

            ' cuenta is bound as char sized from the value, the same way as in ActualizaCuenta.
            Dim ParamCuenta As New SqlParameter("@idcuenta", SqlDbType.Char)
            ParamCuenta.Value = cuenta
            oCommand.Parameters.Add(ParamCuenta)

            Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
            ParamEjercicio.Value = ejercicio
            oCommand.Parameters.Add(ParamEjercicio)

            ' Mes is not range-checked here, so values such as 0 or 13 reach the procedure
            ' unchanged.
            Dim ParamMes As New SqlParameter("@Mes", SqlDbType.Int)
            ParamMes.Value = Mes
            oCommand.Parameters.Add(ParamMes)

            Dim ParamTipo As New SqlParameter("@Tipo", SqlDbType.Int)
            ParamTipo.Value = tipo
            oCommand.Parameters.Add(ParamTipo)

            ' Importe goes out as money, so it is reduced to four decimals like the amounts in
            ' ActualizaCuenta.
            Dim ParamImporte As New SqlParameter("@Importe", SqlDbType.Money)
            ParamImporte.Value = Importe
            oCommand.Parameters.Add(ParamImporte)

            ' DH is forwarded as given; which values it accepts is up to the procedure.
            Dim ParamDH As New SqlParameter("@DH", SqlDbType.Int)
            ParamDH.Value = DH
            oCommand.Parameters.Add(ParamDH)

            Dim ParamReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParamReturn.Direction = ParameterDirection.ReturnValue
            oCommand.Parameters.Add(ParamReturn)

            Try
                oCommand.ExecuteNonQuery()
                ' The Int32 return code is narrowed with CShort, so a code outside the Int16 range
                ' raises an OverflowException instead of being returned.
                ActualizaSaldoCuenta = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                ' Closes the connection whether the procedure call succeeded or threw.
                DBconn.Close()
            End Try

        End Function

    End Class
End Namespace
