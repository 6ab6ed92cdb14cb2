Imports System.Data.SqlClient
Imports System.Reflection

' The tests share gestion1 of the SQL Server stand-in; each one works on codes and years of its own.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the marina and nautical tests share: the gestion database of company 1 (made by Tablas), the four
''' data-layer classes, free codes, a look at a row that no data-layer method reads, and a call of a data-layer
''' method that takes a hundred and more arguments with only those the test names.
''' </summary>
Module Comun
    Public Const Gestion As String = "Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True"
    Public ReadOnly oCrea As New Zalrera.Datos.Crea()
    Public ReadOnly oModifica As New Zalrera.Datos.Modifica()
    Public ReadOnly oBorra As New Zalrera.Datos.Borra()
    Public ReadOnly oLee As New Zalrera.Datos.Existe()
    Private ReadOnly Azar As New Random()

    ''' <summary>A code of the test's own, between Desde and Hasta.</summary>
    Public Function NuevoId(Optional ByVal Desde As Integer = 100000, Optional ByVal Hasta As Integer = 999999999) As Integer
        Return Azar.Next(Desde, Hasta)
    End Function

    Public Function Escalar(ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqlConnection(Gestion)
            cn.Open()
            Dim cmd As New SqlCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Calls Objeto.Metodo with the connection string and the given name / value pairs (names as the method
    ''' declares its arguments); every other argument is 0, "", False or 1-1-2000.
    ''' </summary>
    Public Function Llama(ByVal Objeto As Object, ByVal Metodo As String, ByVal ParamArray Pares() As Object) As Object
        Dim Info As MethodInfo = Objeto.GetType().GetMethod(Metodo)
        Dim Parametros() As ParameterInfo = Info.GetParameters()
        Dim Argumentos(Parametros.Length - 1) As Object
        Argumentos(0) = Gestion
        For i As Integer = 1 To Parametros.Length - 1
            Dim Tipo As Type = Parametros(i).ParameterType
            If Tipo Is GetType(String) Then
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
