Imports System.Data.SqlClient
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The initial rows of table number Tipo (the numbering of FrmCargandoTablas.ObtenerUltimoId) in the database
    ''' Servidor opens: 43 divisas (the euro), 44 plancontable (the groups and subgroups of the Spanish chart of
    ''' accounts), 49 ratios. 1 and 2 (zalrera) have none: the first company and the master user are made by the
    ''' program that uses zalrera (Conexion.CompruebaEmpresas, FrmCUM). A row goes in only when its first column's
    ''' value is not there yet, so a second call adds nothing. An error ends it without a message.
    ''' </summary>
    Sub CreaRegistros(ByVal Servidor As String, ByVal Tipo As Integer)
        ' Declared outside the Try so that the Finally can still see it and close a connection
        ' that opened before an exception.
        Dim cn As SqlConnection = Nothing
        Try
            ' Servidor is used as a full connection string, and the rows go into whatever database
            ' it opens. This connection is separate from the caller's, so it is opened and closed
            ' within each call.
            cn = New SqlConnection(Servidor)
            ' A newly built SqlConnection starts Closed, so this test is true here and the
            ' connection is opened.
            If cn.State = ConnectionState.Closed Then cn.Open()
            ' A Tipo other than 43, 44 or 49 matches no Case, so the connection opens and closes
            ' with nothing written.
            Select Case Tipo
                Case 43
                    ' Values line up by position with the column names. codigo 1 is the value
                    ' checked, so an existing divisas row with codigo 1 blocks the insert.
                    CreaRegistro(cn, "divisas", New String() {"codigo", "descripcion", "decimales", "simbolo", "posicion", "cambio", "difnegativas", "difpositivas", "difmoneda"},
                                 New Object() {1, "Euro", 2, "€", 1, 1, "668", "768", ""})
                Case 44
                    ' Flat pairs of code and title: even indexes hold idcuenta and odd indexes
                    ' hold titulo. The array must keep an even length, or the loop drops the last
                    ' code.
                    Dim Cuentas() As String = {
                        "1", "Financiación básica", "10", "Capital", "11", "Reservas y otros instrumentos de patrimonio", "12", "Resultados pendientes de aplicación",
                        "13", "Subvenciones, donaciones y ajustes por cambios de valor", "14", "Provisiones", "15", "Deudas a largo plazo con características especiales",
                        "16", "Deudas a largo plazo con partes vinculadas", "17", "Deudas a largo plazo por préstamos recibidos, empréstitos y otros conceptos",
                        "18", "Pasivos por fianzas, garantías y otros conceptos a largo plazo", "19", "Situaciones transitorias de financiación",
                        "2", "Activo no corriente", "20", "Inmovilizaciones intangibles", "21", "Inmovilizaciones materiales", "22", "Inversiones inmobiliarias",
                        "23", "Inmovilizaciones materiales en curso", "24", "Inversiones financieras a largo plazo en partes vinculadas",
                        "25", "Otras inversiones financieras a largo plazo", "26", "Fianzas y depósitos constituidos a largo plazo",
                        "28", "Amortización acumulada del inmovilizado", "29", "Deterioro de valor de activos no corrientes",
                        "3", "Existencias", "30", "Comerciales", "31", "Materias primas", "32", "Otros aprovisionamientos", "33", "Productos en curso",
                        "34", "Productos semiterminados", "35", "Productos terminados", "36", "Subproductos, residuos y materiales recuperados",
                        "39", "Deterioro de valor de las existencias",
                        "4", "Acreedores y deudores por operaciones comerciales", "40", "Proveedores", "41", "Acreedores varios", "43", "Clientes",
                        "44", "Deudores varios", "46", "Personal", "47", "Administraciones públicas", "48", "Ajustes por periodificación",
                        "49", "Deterioro de valor de créditos comerciales y provisiones a corto plazo",
                        "5", "Cuentas financieras", "50", "Empréstitos, deudas con características especiales y otras emisiones análogas a corto plazo",
                        "51", "Deudas a corto plazo con partes vinculadas", "52", "Deudas a corto plazo por préstamos recibidos y otros conceptos",
                        "53", "Inversiones financieras a corto plazo en partes vinculadas", "54", "Otras inversiones financieras a corto plazo",
                        "55", "Otras cuentas no bancarias", "56", "Fianzas y depósitos recibidos y constituidos a corto plazo y ajustes por periodificación",
                        "57", "Tesorería", "58", "Activos no corrientes mantenidos para la venta y activos y pasivos asociados",
                        "59", "Deterioro del valor de inversiones financieras a corto plazo y de activos no corrientes mantenidos para la venta",
                        "6", "Compras y gastos", "60", "Compras", "61", "Variación de existencias", "62", "Servicios exteriores", "63", "Tributos",
                        "64", "Gastos de personal", "65", "Otros gastos de gestión", "66", "Gastos financieros",
                        "67", "Pérdidas procedentes de activos no corrientes y gastos excepcionales", "68", "Dotaciones para amortizaciones",
                        "69", "Pérdidas por deterioro y otras dotaciones",
                        "7", "Ventas e ingresos", "70", "Ventas de mercaderías, de producción propia, de servicios, etc.", "71", "Variación de existencias",
                        "73", "Trabajos realizados para la empresa", "74", "Subvenciones, donaciones y legados", "75", "Otros ingresos de gestión",
                        "76", "Ingresos financieros", "77", "Beneficios procedentes de activos no corrientes e ingresos excepcionales",
                        "79", "Excesos y aplicaciones de provisiones y de pérdidas por deterioro",
                        "8", "Gastos imputados al patrimonio neto", "9", "Ingresos imputados al patrimonio neto"}
                    ' Stopping at Length - 2 keeps i + 1 in range. With 4 elements, i takes 0 and
                    ' 2 and gives two rows; with 5, index 4 is never read.
                    For i As Integer = 0 To Cuentas.Length - 2 Step 2
                        ' Each pair is checked by idcuenta alone, so a code already in
                        ' plancontable keeps its stored title and is not overwritten.
                        CreaRegistro(cn, "plancontable", New String() {"idcuenta", "titulo"}, New Object() {Cuentas(i), Cuentas(i + 1)})
                    Next
                Case 49
                    ' Shared by two ratios below, as the numerator of one and the denominator of
                    ' the other.
                    Dim Pasivo As String = "14,15,16,17,18,40,41,50,51,52,56"
                    ' The check is on descripcion, the first column. idcodigo is not listed, so
                    ' the server numbers the row through the table's identity column.
                    CreaRegistro(cn, "ratios", New String() {"descripcion", "desnumerador", "cuentanumera", "formulanumera", "desdenominador", "cuentadenomina", "formulademonina"},
                                 New Object() {"Liquidez", "Activo corriente", "3,43,44,47,48,53,54,57", "", "Pasivo corriente", "40,41,50,51,52,56", ""})
                    CreaRegistro(cn, "ratios", New String() {"descripcion", "desnumerador", "cuentanumera", "formulanumera", "desdenominador", "cuentadenomina", "formulademonina"},
                                 New Object() {"Endeudamiento", "Pasivo", Pasivo, "", "Patrimonio neto", "10,11,12,13", ""})
                    ' A second call finds Liquidez, Endeudamiento and Solvencia already present
                    ' and inserts none of them.
                    CreaRegistro(cn, "ratios", New String() {"descripcion", "desnumerador", "cuentanumera", "formulanumera", "desdenominador", "cuentadenomina", "formulademonina"},
                                 New Object() {"Solvencia", "Activo", "2,3,43,44,47,48,53,54,57", "", "Pasivo", Pasivo, ""})
            End Select
            ' Closes after success; the Finally repeats the check so that the connection also
            ' closes after a failure.
            If cn.State = ConnectionState.Open Then cn.Close()
        Catch ex As Exception

        Finally
            ' Runs after the empty Catch too, so the connection is released even though the error
            ' is not reported.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row into Tabla unless a row already has the value of its first column.
    ''' </summary>
    Private Sub CreaRegistro(ByVal cn As SqlConnection, ByVal Tabla As String, ByVal Columnas() As String, ByVal Valores() As Object)
        ' Only the value is a parameter. Table and column names are joined into the text, so they
        ' must be names that exist in the database.
        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM " & Tabla & " WHERE " & Columnas(0) & " = @p0", cn)
        cmd.Parameters.AddWithValue("@p0", Valores(0))
        ' Any count above 0 means the row exists. For example, a count of 1 for codigo 1 leaves
        ' divisas untouched.
        If CInt(cmd.ExecuteScalar()) > 0 Then Exit Sub
        Dim Nombres(Columnas.Length - 1) As String
        ' A new command, so the @p0 added for the check does not carry over into the insert, which
        ' adds its own @p0.
        cmd = New SqlCommand()
        cmd.Connection = cn
        For i As Integer = 0 To Columnas.Length - 1
            ' Names are positional: column i gets @pi. Valores must be at least as long as
            ' Columnas, or Valores(i) throws IndexOutOfRangeException.
            Nombres(i) = "@p" & i
            ' AddWithValue takes the SQL type from the .NET value, so String values go as nvarchar
            ' and Integer values as int.
            cmd.Parameters.AddWithValue(Nombres(i), Valores(i))
        Next
        ' For plancontable this builds INSERT INTO plancontable (idcuenta,titulo) VALUES
        ' (@p0,@p1).
        cmd.CommandText = "INSERT INTO " & Tabla & " (" & String.Join(",", Columnas) & ") VALUES (" & String.Join(",", Nombres) & ")"
        ' An exception here returns to CreaRegistros, whose Catch skips the remaining rows of that
        ' Tipo. Rows inserted before it stay.
        cmd.ExecuteNonQuery()
    End Sub
End Class
