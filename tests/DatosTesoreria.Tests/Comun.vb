Imports System.Data.SqlClient
Imports System.Reflection

' The tests share gestion1 and contabilidad1 of the SQL Server stand-in; each one works on keys of its own.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the treasury, cash, till and tax-form tests share: the databases of company 1 (made by Tablas), keys of a
''' test's own, a look at a column that no data-layer method reads, and a call of a data-layer method that takes many
''' arguments with only those the test names.
''' </summary>
Module Comun
    Public Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    Public Const Contabilidad As String = "Data Source=localhost;Initial Catalog=contabilidad1;Integrated Security=True"
    Private ReadOnly Azar As New Random()

    ''' <summary>A number of the test's own, between Desde and Hasta.</summary>
    Public Function NuevoId(Optional ByVal Desde As Integer = 1000, Optional ByVal Hasta As Integer = 999999999) As Integer
        Return Azar.Next(Desde, Hasta)
    End Function

    ''' <summary>A series of the test's own (four characters).</summary>
    Public Function NuevaSerie() As String
        Return "T" & Azar.Next(100, 999).ToString()
    End Function

    ''' <summary>A day of the test's own, far from every other test's rows.</summary>
    Public Function NuevoDia() As Date
        Return New Date(2400, 1, 1).AddDays(Azar.Next(0, 200000))
    End Function

    Public Function Escalar(ByVal Cadena As String, ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqlConnection(Cadena)
            cn.Open()
            Dim cmd As New SqlCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Calls Objeto.Metodo on Cadena with the given name / value pairs (names as the method declares its arguments);
    ''' every other argument takes its default, or 0, "", False or 1-1-2000.
    ''' </summary>
    Public Function Llama(ByVal Cadena As String, ByVal Objeto As Object, ByVal Metodo As String, ByVal ParamArray Pares() As Object) As Object
        Dim Info As MethodInfo = Objeto.GetType().GetMethod(Metodo)
        Dim Parametros() As ParameterInfo = Info.GetParameters()
        Dim Argumentos(Parametros.Length - 1) As Object
        Argumentos(0) = Cadena
        For i As Integer = 1 To Parametros.Length - 1
            Dim Tipo As Type = Parametros(i).ParameterType
            If Parametros(i).HasDefaultValue Then
                Argumentos(i) = Parametros(i).DefaultValue
            ElseIf Tipo Is GetType(String) Then
                Argumentos(i) = ""
            ElseIf Tipo Is GetType(Date) Then
                Argumentos(i) = New Date(2000, 1, 1)
            Else
                Argumentos(i) = Activator.CreateInstance(Tipo)
            End If
        Next
        For k As Integer = 0 To Pares.Length - 1 Step 2
            Dim Nombre As String = CStr(Pares(k))
            Dim i As Integer = Array.FindIndex(Parametros, Function(p) String.Equals(p.Name, Nombre, StringComparison.OrdinalIgnoreCase))
            If i < 1 Then Throw New ArgumentException(Metodo & " has no argument " & Nombre)
            Argumentos(i) = Convert.ChangeType(Pares(k + 1), Parametros(i).ParameterType)
        Next
        Try
            Return Info.Invoke(Objeto, Argumentos)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function
End Module
