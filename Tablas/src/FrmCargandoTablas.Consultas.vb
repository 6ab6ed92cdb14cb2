' Reads integer RETURN values from SQL Server stored procedures for this form. ObtenerUltimoId
' turns a table type number into an application code and passes that code, with the table name, to
' LeeUltimoId on oLee. LeeUltimoId and ExisteIndice each open their own connection from the given
' string, run one procedure with ExecuteNonQuery, read @RETURN_VALUE and close the connection in a
' Finally block, so no connection is shared between calls.
#Region " Imports "

Imports System.Data.SqlClient
#End Region

Partial Public Class FrmCargandoTablas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Example: Tipo 23 gives Aplicacion 3, Tipo 2 gives 1 and Tipo 50 gives 2; a Tipo not listed
    ''' in any case, such as 40 or 0, keeps Aplicacion at 0.
    ''' </summary>
    Protected Function ObtenerUltimoId(ByVal Tabla As String, ByVal CadenaConexion As String, ByVal Tipo As Integer) As Integer
        Dim result As Integer = 0
        Dim Aplicacion As Integer = 0
        Dim Codigo As Integer = 0
        Try
            Select Case Tipo
                Case 43, 23, 44, 49
                    Aplicacion = 3
                Case 1, 2
                    Aplicacion = 1
                Case 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 41, 42, 45, 46, 47, 48, 50
                    Aplicacion = 2
            End Select
            ' Any exception from the lookup is passed on to the caller.
            result = oLee.LeeUltimoId(CadenaConexion, Tabla, Aplicacion)

        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function
    Public Function LeeUltimoId(ByVal Cadena As String, ByVal Tabla As String, ByVal Tipo As Integer) As Integer
        Dim Conx1 As New SqlConnection(Cadena)
        Dim iRetorno As Integer
        Try
            If Conx1.State <> ConnectionState.Open Then
                Conx1.Open()
            End If
        Catch Sexc As SqlException
            ' A failed open is shown and then passed on to the caller.
            MessageBox.Show(Sexc.Message)
            Throw
        End Try
        Dim Comd1 As New SqlCommand()
        Comd1.Connection = Conx1

        ' Tipo 1, 2 and 3 select the ges, gestion and conta procedures, the same codes 1 to 3 that
        ' ObtenerUltimoId computes.
        Select Case Tipo
            Case 1
                Comd1.CommandText = "dbo.ges_UltimoId"
            Case 2
                Comd1.CommandText = "dbo.gestion_UltimoId"
            Case 3
                Comd1.CommandText = "dbo.conta_UltimoId"
        End Select

        Comd1.CommandType = CommandType.StoredProcedure

        Dim prm1 As New SqlParameter("@Tabla", SqlDbType.NVarChar)
        prm1.Value = Tabla
        Comd1.Parameters.Add(prm1)
        ' The procedure's RETURN statement is read through this ReturnValue parameter, whose value
        ' is set only after ExecuteNonQuery completes.
        Dim prm4 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm4.Direction = System.Data.ParameterDirection.ReturnValue
        Comd1.Parameters.Add(prm4)
        Try
            Comd1.ExecuteNonQuery()

            iRetorno = 0

            ' A NULL return gives 0, so a caller cannot tell it apart from a procedure that
            ' returned 0.
            If Not IsDBNull(Comd1.Parameters("@RETURN_VALUE").Value) Then iRetorno = CInt(Comd1.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally releases the connection even when the procedure throws, and the
            ' exception still reaches the caller.
            Conx1.Close()
        End Try
        Return iRetorno
    End Function
    ''' <summary>
    ''' Returns the RETURN value of dbo.INDEX_OBJECT_ID, or 0 when it is NULL. An open error is
    ''' passed on to the caller.
    ''' </summary>
    Private Function ExisteIndice(ByVal cadenaconexion As String, ByVal NombreIX As String, ByVal Tabla As String) As Integer
        Dim Conx1 As New SqlConnection(cadenaconexion)
        Dim iRetorno As Integer
        Try
            If Conx1.State <> ConnectionState.Open Then
                Conx1.Open()
            End If
        Catch Sexc As SqlException
            Throw
        End Try
        Dim CmdObjeto2 As New SqlCommand()
        CmdObjeto2.Connection = Conx1
        CmdObjeto2.CommandText = "dbo.INDEX_OBJECT_ID"
        CmdObjeto2.CommandType = CommandType.StoredProcedure

        ' Table and index names are sent as VarChar, unlike the NVarChar table name in
        ' LeeUltimoId.
        Dim prm As New SqlParameter("@tableName", SqlDbType.VarChar)
        prm.Value = Tabla
        CmdObjeto2.Parameters.Add(prm)

        Dim prm1 As New SqlParameter("@indexName", SqlDbType.VarChar)
        prm1.Value = NombreIX
        CmdObjeto2.Parameters.Add(prm1)
        Dim prm4 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm4.Direction = System.Data.ParameterDirection.ReturnValue
        CmdObjeto2.Parameters.Add(prm4)
        Try
            CmdObjeto2.ExecuteNonQuery()

            iRetorno = 0

            If Not IsDBNull(CmdObjeto2.Parameters("@RETURN_VALUE").Value) Then iRetorno = CInt(CmdObjeto2.Parameters("@RETURN_VALUE").Value)
        Finally
            Conx1.Close()
        End Try
        Return iRetorno
    End Function

End Class
