Imports System.Data.SqlClient
Imports System.Reflection

' The tests share the gestion1 database of the SQL Server stand-in; each one uses codes of its own.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the gestion database of company 1 on the stand-in (made by Tablas), free codes, a
''' look at a row where the data layer has no method that reads it, and a call of a data-layer method that takes
''' a hundred arguments with only those the test cares about.
''' </summary>
Module Comun
    Public Const Cadena As String = "Server=localhost; database=gestion1; integrated security=yes"
    Private ReadOnly Azar As New Random

    Public Function NuevoId() As Integer
        Return Azar.Next(100000, 999999999)
    End Function

    Public Function Escalar(ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqlConnection(Cadena)
            cn.Open()
            Dim cmd As New SqlCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A code between Desde and Hasta that no row of Tabla has in Columna.</summary>
    Public Function CodigoLibre(ByVal Tabla As String, ByVal Columna As String, Optional ByVal Desde As Integer = 100000, Optional ByVal Hasta As Integer = 999999999) As Integer
        Dim Codigo As Integer
        Do
            Codigo = Azar.Next(Desde, Hasta)
        Loop While CInt(Escalar("SELECT COUNT(*) FROM " & Tabla & " WHERE " & Columna & " = @p0", Codigo)) > 0
        Return Codigo
    End Function

    ''' <summary>
    ''' Calls the method Metodo of Objeto with the connection string and the given name / value pairs; every other
    ''' argument takes its Optional default, or 0, "", False or 1-1-2000.
    ''' </summary>
    Public Function Llama(ByVal Objeto As Object, ByVal Metodo As String, ByVal ParamArray Pares() As Object) As Object
        Dim Info As MethodInfo = Objeto.GetType().GetMethod(Metodo)
        Dim Parametros() As ParameterInfo = Info.GetParameters()
        Dim Argumentos(Parametros.Length - 1) As Object
        For i As Integer = 1 To Parametros.Length - 1
            Dim Tipo As Type = Parametros(i).ParameterType
            If Parametros(i).IsOptional Then
                Argumentos(i) = Parametros(i).DefaultValue
            ElseIf Tipo Is GetType(String) Then
                Argumentos(i) = ""
            ElseIf Tipo Is GetType(Date) Then
                Argumentos(i) = New Date(2000, 1, 1)
            Else
                Argumentos(i) = Activator.CreateInstance(Tipo)
            End If
        Next
        Argumentos(0) = Cadena
        For i As Integer = 0 To Pares.Length - 1 Step 2
            Dim Nombre As String = CStr(Pares(i))
            Dim Parametro As ParameterInfo = Parametros.Single(Function(p) String.Equals(p.Name, Nombre, StringComparison.OrdinalIgnoreCase))
            Argumentos(Parametro.Position) = Convert.ChangeType(Pares(i + 1), Parametro.ParameterType)
        Next
        Try
            Return Info.Invoke(Objeto, Argumentos)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function
End Module
