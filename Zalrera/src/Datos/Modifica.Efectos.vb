' Sends the full state of one payment instalment to SQL Server through one of two stored
' procedures: one for amounts to be collected from a client, one for amounts to be paid to a
' supplier. Both methods open their own connection from the given connection string, bind every
' argument as a typed, named parameter and run the procedure. They then read its integer return
' code and close the connection. Nothing is kept between calls, so the two methods can be called
' in any order and any number of times.
Imports System.Data.SqlClient
Imports System.Math


Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' Updates a receivable instalment by running dbo.gestion_ActualizaEfectoCobrar with all thirty
    ''' arguments. It returns the procedure's return code, so the procedure's own rules for the
    ''' values decide what that code means. Each call builds a fresh connection and command, and no
    ''' state is shared with ActualizaEfectoPagar.
    ''' </summary>
    Public Function ActualizaEfectoCobrar(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Serie As String, ByVal Numero As Int32, ByVal Centro As Int32, ByVal Cliente As Int32, ByVal Banco As Int32, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Gastosdevolucion As Double, ByVal Naviso As Int32, ByVal Femision As Date, ByVal Fvto As Date, ByVal Fnuevovto As Date, ByVal Nuevoimporte As Double, ByVal Tipo As Int32, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal Contabilizado As Boolean, ByVal Devuelto As Boolean, ByVal FP As Int32, ByVal Remesa As Int32, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Int32, ByVal Ejerciciodoc As Int32, ByVal Centrodoc As Int32, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        ' The connection is local to this call and is closed in the Finally below. A failing Open
        ' therefore leaves nothing open.
        Dim Con As SqlConnection = New SqlConnection(CadenaConexion)

        Try
            ' A new SqlConnection always starts Closed, so this check always opens it. Only a
            ' SqlException is caught and shown to the user, and it is then rethrown. Any other
            ' exception from Open propagates to the caller.
            If Con.State <> ConnectionState.Open Then Con.Open()
        Catch err As SqlException
            MessageBox.Show(err.Message)
            Throw
        End Try
        ' The command is set up inside the With block. Its parameters are added one per argument,
        ' and each is bound to the procedure by name, not by position.
        Dim cmd As New SqlCommand

        With cmd
            .Connection = Con
            ' With CommandType.StoredProcedure this text is taken as the procedure name, not as
            ' SQL. The argument values are never spliced into it.
            .CommandText = "dbo.gestion_ActualizaEfectoCobrar"
            .CommandType = CommandType.StoredProcedure


            ' Every SqlParameter sets an explicit SqlDbType, so the Int32, Double, Date, Boolean
            ' and String arguments are converted to that SQL type rather than inferred from the
            ' .NET value.
            Dim eEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            eEjercicio.Value = Ejercicio
            .Parameters.Add(eEjercicio)

            ' Char parameters are created without a size, so SqlClient takes the length from the
            ' value itself. For example, a Serie of "A" is sent as one character.
            Dim eSerie As New SqlParameter("@Serie", SqlDbType.Char)
            eSerie.Value = Serie
            .Parameters.Add(eSerie)

            Dim eNumero As New SqlParameter("@Numero", SqlDbType.Int)
            eNumero.Value = Numero
            .Parameters.Add(eNumero)

            Dim cCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            cCentro.Value = Centro
            .Parameters.Add(cCentro)

            Dim cCliente As New SqlParameter("@Idcliente", SqlDbType.Int)
            cCliente.Value = Cliente
            .Parameters.Add(cCliente)

            Dim cbanco As New SqlParameter("@Idbanco", SqlDbType.Int)
            cbanco.Value = Banco
            .Parameters.Add(cbanco)

            ' The four amounts and Nuevoimporte are Doubles sent as Money. SQL Server's money type
            ' keeps at most four decimal places, so finer fractions are not kept.
            Dim cImporte As New SqlParameter("@Importe", SqlDbType.Money)
            cImporte.Value = importe
            .Parameters.Add(cImporte)

            Dim cGastos As New SqlParameter("@Gastos", SqlDbType.Money)
            cGastos.Value = Gastos
            .Parameters.Add(cGastos)

            Dim cImpCobrado As New SqlParameter("@Impcobrado", SqlDbType.Money)
            cImpCobrado.Value = Impcobrado
            .Parameters.Add(cImpCobrado)

            Dim cGastosDevolucion As New SqlParameter("@Gastosdedevolucion", SqlDbType.Money)
            cGastosDevolucion.Value = Gastosdevolucion
            .Parameters.Add(cGastosDevolucion)


            Dim cNavisos As New SqlParameter("@Naviso", SqlDbType.Int)
            cNavisos.Value = Naviso
            .Parameters.Add(cNavisos)

            ' The three Date arguments go out as DateTime. A value outside SQL Server's datetime
            ' range makes ExecuteNonQuery fail, and the connection is then closed by the Finally.
            Dim cFemision As New SqlParameter("@Femision", SqlDbType.DateTime)
            cFemision.Value = Femision
            .Parameters.Add(cFemision)

            Dim cvto As New SqlParameter("@Fvto", SqlDbType.DateTime)
            cvto.Value = Fvto
            .Parameters.Add(cvto)

            ' Both the original due date (Fvto) and the new one (Fnuevovto) are always sent. The
            ' procedure receives both even when the due date has not changed.
            Dim cvto2 As New SqlParameter("@Fnuevovto", SqlDbType.DateTime)
            cvto2.Value = Fnuevovto
            .Parameters.Add(cvto2)

            Dim cNuevoImporte As New SqlParameter("@Nuevoimporte", SqlDbType.Money)
            cNuevoImporte.Value = Nuevoimporte
            .Parameters.Add(cNuevoImporte)

            Dim cTipo As New SqlParameter("@Tipo", SqlDbType.Int)
            cTipo.Value = Tipo
            .Parameters.Add(cTipo)

            Dim cConcepto As New SqlParameter("@Concepto", SqlDbType.Char)
            cConcepto.Value = Concepto
            .Parameters.Add(cConcepto)

            ' Cobrado, Contabilizado and Devuelto go out as Bit, so True and False reach the
            ' procedure as 1 and 0.
            Dim cCobrado As New SqlParameter("@Cobrado", SqlDbType.Bit)
            cCobrado.Value = Cobrado
            .Parameters.Add(cCobrado)

            Dim cContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
            cContabilizado.Value = Contabilizado
            .Parameters.Add(cContabilizado)

            Dim cDevuelto As New SqlParameter("@Devuelto", SqlDbType.Bit)
            cDevuelto.Value = Devuelto
            .Parameters.Add(cDevuelto)

            Dim cfp As New SqlParameter("@Idfpago", SqlDbType.Int)
            cfp.Value = FP
            .Parameters.Add(cfp)

            Dim cRemesa As New SqlParameter("@Remesa", SqlDbType.Int)
            cRemesa.Value = Remesa
            .Parameters.Add(cRemesa)

            ' Cheque and Cta are fixed-character parameters, like Serie and Concepto. Each is
            ' sized by its own value length.
            Dim cCheque As New SqlParameter("@Numerocheque", SqlDbType.Char)
            cCheque.Value = Cheque
            .Parameters.Add(cCheque)

            Dim CCta As New SqlParameter("@Cta", SqlDbType.Char)
            CCta.Value = Cta
            .Parameters.Add(CCta)


            ' Nli and the four document fields (Ejerciciodoc, Centrodoc, Seriedoc, Numerodoc) are
            ' passed through unchanged. This method never checks or derives them.
            Dim CNli As New SqlParameter("@Nli", SqlDbType.Int)
            CNli.Value = Nli
            .Parameters.Add(CNli)

            Dim cEjerciciodoc As New SqlParameter("@Ejerciciodoc", SqlDbType.Int)
            cEjerciciodoc.Value = Ejerciciodoc
            .Parameters.Add(cEjerciciodoc)

            Dim cCentrodoc As New SqlParameter("@Centrodoc", SqlDbType.Int)
            cCentrodoc.Value = Centrodoc
            .Parameters.Add(cCentrodoc)

            Dim cSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
            cSeriedoc.Value = Seriedoc
            .Parameters.Add(cSeriedoc)

            Dim cNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Int)
            cNumerodoc.Value = numerodoc
            .Parameters.Add(cNumerodoc)

            ' A ReturnValue parameter receives the integer that the procedure returns. Its
            ' direction, not its place in the collection, ties it to the return code.
            Dim retval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            retval.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(retval)

            ' The connection is closed whether the procedure succeeds or throws. Any SqlException
            ' from ExecuteNonQuery is not caught here and goes to the caller.
            Try
                .ExecuteNonQuery()
                ' The return code is read after execution and narrowed with CShort before it is
                ' widened back to Integer. For example, a code of 5 comes back as 5, while 40000
                ' raises an OverflowException after the procedure has already run.
                ActualizaEfectoCobrar = CShort(.Parameters("@RETURN_VALUE").Value)
            Finally
                Con.Close()
            End Try
        End With
    End Function

    ''' <summary>
    ''' Same steps as ActualizaEfectoCobrar, but it runs dbo.gestion_ActualizaEfectoPagar for an
    ''' instalment to be paid. It takes the same thirty arguments in the same order and returns that
    ''' procedure's code.
    ''' </summary>
    Public Function ActualizaEfectoPagar(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Serie As String, ByVal Numero As Int32, ByVal Centro As Int32, ByVal Cliente As Int32, ByVal Banco As Int32, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Gastosdevolucion As Double, ByVal Naviso As Int32, ByVal Femision As Date, ByVal Fvto As Date, ByVal Fnuevovto As Date, ByVal Nuevoimporte As Double, ByVal Tipo As Int32, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal Contabilizado As Boolean, ByVal Devuelto As Boolean, ByVal FP As Int32, ByVal Remesa As Int32, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Int32, ByVal Ejerciciodoc As Int32, ByVal Centrodoc As Int32, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        Dim Con As SqlConnection = New SqlConnection(CadenaConexion)

        Try
            ' The same rule applies as for receivables: only a SqlException is caught, shown and
            ' rethrown, and other exceptions from Open propagate.
            If Con.State <> ConnectionState.Open Then Con.Open()
        Catch err As SqlException
            MessageBox.Show(err.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand

        With cmd
            .Connection = Con
            ' Only the procedure name and the party parameter differ from the receivable method.
            ' Every other parameter name and type matches it.
            .CommandText = "dbo.gestion_ActualizaEfectoPagar"
            .CommandType = CommandType.StoredProcedure


            Dim eEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            eEjercicio.Value = Ejercicio
            .Parameters.Add(eEjercicio)

            Dim eSerie As New SqlParameter("@Serie", SqlDbType.Char)
            eSerie.Value = Serie
            .Parameters.Add(eSerie)

            Dim eNumero As New SqlParameter("@Numero", SqlDbType.Int)
            eNumero.Value = Numero
            .Parameters.Add(eNumero)

            Dim cCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            cCentro.Value = Centro
            .Parameters.Add(cCentro)

            ' The Cliente argument is bound to @Idproveedor here. In this method it carries the
            ' supplier id, while the receivable method sends it as @Idcliente.
            Dim cCliente As New SqlParameter("@Idproveedor", SqlDbType.Int)
            cCliente.Value = Cliente
            .Parameters.Add(cCliente)

            Dim cbanco As New SqlParameter("@Idbanco", SqlDbType.Int)
            cbanco.Value = Banco
            .Parameters.Add(cbanco)

            ' The amount parameters keep the receivable names, including @Impcobrado and
            ' @Gastosdedevolucion. The payable procedure must therefore accept those same names.
            Dim cImporte As New SqlParameter("@Importe", SqlDbType.Money)
            cImporte.Value = importe
            .Parameters.Add(cImporte)

            Dim cGastos As New SqlParameter("@Gastos", SqlDbType.Money)
            cGastos.Value = Gastos
            .Parameters.Add(cGastos)

            Dim cImpCobrado As New SqlParameter("@Impcobrado", SqlDbType.Money)
            cImpCobrado.Value = Impcobrado
            .Parameters.Add(cImpCobrado)

            Dim cGastosDevolucion As New SqlParameter("@Gastosdedevolucion", SqlDbType.Money)
            cGastosDevolucion.Value = Gastosdevolucion
            .Parameters.Add(cGastosDevolucion)


            Dim cNavisos As New SqlParameter("@Naviso", SqlDbType.Int)
            cNavisos.Value = Naviso
            .Parameters.Add(cNavisos)

            Dim cFemision As New SqlParameter("@Femision", SqlDbType.DateTime)
            cFemision.Value = Femision
            .Parameters.Add(cFemision)

            Dim cvto As New SqlParameter("@Fvto", SqlDbType.DateTime)
            cvto.Value = Fvto
            .Parameters.Add(cvto)

            Dim cvto2 As New SqlParameter("@Fnuevovto", SqlDbType.DateTime)
            cvto2.Value = Fnuevovto
            .Parameters.Add(cvto2)

            Dim cNuevoImporte As New SqlParameter("@Nuevoimporte", SqlDbType.Money)
            cNuevoImporte.Value = Nuevoimporte
            .Parameters.Add(cNuevoImporte)

            Dim cTipo As New SqlParameter("@Tipo", SqlDbType.Int)
            cTipo.Value = Tipo
            .Parameters.Add(cTipo)

            Dim cConcepto As New SqlParameter("@Concepto", SqlDbType.Char)
            cConcepto.Value = Concepto
            .Parameters.Add(cConcepto)

            Dim cCobrado As New SqlParameter("@Cobrado", SqlDbType.Bit)
            cCobrado.Value = Cobrado
            .Parameters.Add(cCobrado)

            Dim cContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
            cContabilizado.Value = Contabilizado
            .Parameters.Add(cContabilizado)

            Dim cDevuelto As New SqlParameter("@Devuelto", SqlDbType.Bit)
            cDevuelto.Value = Devuelto
            .Parameters.Add(cDevuelto)

            Dim cfp As New SqlParameter("@Idfpago", SqlDbType.Int)
            cfp.Value = FP
            .Parameters.Add(cfp)

            Dim cRemesa As New SqlParameter("@Remesa", SqlDbType.Int)
            cRemesa.Value = Remesa
            .Parameters.Add(cRemesa)

            Dim cCheque As New SqlParameter("@Numerocheque", SqlDbType.Char)
            cCheque.Value = Cheque
            .Parameters.Add(cCheque)

            Dim CCta As New SqlParameter("@Cta", SqlDbType.Char)
            CCta.Value = Cta
            .Parameters.Add(CCta)


            Dim CNli As New SqlParameter("@Nli", SqlDbType.Int)
            CNli.Value = Nli
            .Parameters.Add(CNli)

            Dim cEjerciciodoc As New SqlParameter("@Ejerciciodoc", SqlDbType.Int)
            cEjerciciodoc.Value = Ejerciciodoc
            .Parameters.Add(cEjerciciodoc)

            Dim cCentrodoc As New SqlParameter("@Centrodoc", SqlDbType.Int)
            cCentrodoc.Value = Centrodoc
            .Parameters.Add(cCentrodoc)

            Dim cSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
            cSeriedoc.Value = Seriedoc
            .Parameters.Add(cSeriedoc)

            Dim cNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Int)
            cNumerodoc.Value = numerodoc
            .Parameters.Add(cNumerodoc)

            ' As in the receivable method, this parameter collects the procedure's integer return
            ' code after ExecuteNonQuery.
            Dim retval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            retval.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(retval)

            Try
                .ExecuteNonQuery()
                ' The same CShort narrowing applies. A return code outside -32768 to 32767 throws
                ' here even though the procedure has already completed.
                ActualizaEfectoPagar = CShort(.Parameters("@RETURN_VALUE").Value)
            Finally
                ' The connection is closed in Finally, so both success and failure end with it
                ' closed.
                Con.Close()
            End Try
        End With
    End Function


End Class
End Namespace
