' Creates a record through the stored procedure dbo.gestion_NuevoAlmacen and returns the integer
' that procedure returns. NuevoAlmacen opens its own connection from the given string, passes
' eight text values and one date as parameters, then runs the procedure. The connection is closed
' after the call whether or not the call succeeds.
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Crea


    Public Function NuevoAlmacen(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal Direccion As String, ByVal Poblacion As String, ByVal Provincia As String, ByVal Codpostal As String, ByVal Telefono As String, ByVal Observaciones As String, ByVal Pais As String, ByVal Fecha As Date) As Integer
        Dim SQLConexion As New SqlConnection(CadenaConexion)
        ' If the connection cannot be opened, the SQL error is shown to the user and then
        ' rethrown, so the caller still receives the exception and no command is built.
        Try
            If SQLConexion.State <> ConnectionState.Open Then
                SQLConexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmdAlmacen As New SqlCommand
        cmdAlmacen.Connection = SQLConexion
        cmdAlmacen.CommandText = "dbo.gestion_NuevoAlmacen"
        cmdAlmacen.CommandType = CommandType.StoredProcedure

        ' The text parameters are typed Char with no size set, so each one takes its size from the
        ' length of its value.
        Dim paramDescripcion As New SqlParameter("@Descripcion", SqlDbType.Char)
        paramDescripcion.Value = Descripcion
        cmdAlmacen.Parameters.Add(paramDescripcion)

        Dim paramDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
        paramDireccion.Value = Direccion
        cmdAlmacen.Parameters.Add(paramDireccion)

        Dim paramPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
        paramPoblacion.Value = Poblacion
        cmdAlmacen.Parameters.Add(paramPoblacion)

        Dim paramProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
        paramProvincia.Value = Provincia
        cmdAlmacen.Parameters.Add(paramProvincia)

        Dim paramCodpostal As New SqlParameter("@Codpostal", SqlDbType.Char)
        paramCodpostal.Value = Codpostal
        cmdAlmacen.Parameters.Add(paramCodpostal)

        Dim paramTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
        paramTelefono.Value = Telefono
        cmdAlmacen.Parameters.Add(paramTelefono)

        Dim paramObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
        paramObservaciones.Value = Observaciones
        cmdAlmacen.Parameters.Add(paramObservaciones)

        Dim paramPais As New SqlParameter("@Pais", SqlDbType.Char)
        paramPais.Value = Pais
        cmdAlmacen.Parameters.Add(paramPais)

        Dim paramFecalta As New SqlParameter("@Fecalta", SqlDbType.DateTime)
        paramFecalta.Value = Fecha
        cmdAlmacen.Parameters.Add(paramFecalta)

        ' This parameter carries the procedure's RETURN result. Its Value is filled only after the
        ' command has run, which is why it is read after ExecuteNonQuery.
        Dim param_returnN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param_returnN.Direction = ParameterDirection.ReturnValue
        cmdAlmacen.Parameters.Add(param_returnN)

        Try
            cmdAlmacen.ExecuteNonQuery()
            NuevoAlmacen = CInt(cmdAlmacen.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLConexion.Close()
        End Try

    End Function


End Class
End Namespace
