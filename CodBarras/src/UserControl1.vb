' Manages the barcode (EAN) codes of one article, showing them in grids filled by table adapters.
' Set CadenaConexion first, then Articulo, then call Inicia. The connection string goes to the
' adapters and to My.Settings, which the direct SqlConnection calls read. Entering a code and
' pressing OK while Estado is 1 runs NuevaLinea(). It removes the code from any article that
' already holds it, if the user agrees, and then adds it through a stored procedure. Clicking a
' grid row stores its id in oNli, and the delete button removes that id through another procedure.
' Both paths then reload through Inicia.
Imports TelvoVia
Imports System.Data
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Zalrera

Public Class UserControl1
    Private oNli As Int32
    Private oLineas As Int16
    Private oFila As Int16
    ''' <summary>
    ''' Mode of the OK button: 1 adds the typed code and 3 is set after a row click. GBotonOk acts
    ''' only on 1 and then returns to 1.
    ''' </summary>
    Private intEstado As Int16 = 1
    Private oFecha As Date
    Private Cadena As String = ""
    Private strArticulo As String = ""
    Private oActualiza As New Datos.Modifica
    Private oBorrar As New Datos.Borra
    Private oLee As New Datos.Existe
    Private oNuevo As New Datos.Crea


    Private Sub UserControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub Inicia()

        Try
            ' Fill returns the row count. If it throws, oLineas is reset to 0 and the error is
            ' shown.
            oLineas = CodbarrasTableAdapter.Fill(DSCodBarras.codbarras, Articulo)
        Catch ex As Exception
            oLineas = 0
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' The delete button shows only when Fill returned at least one row. For example, 0 rows
        ' hides it.
        BorrarRadButton.Visible = IIf(oLineas = 0, False, True)
        Estado = 1

        IniciaControles()
    End Sub
    Private Sub GActualizaCadena(ByVal Cadena As String)
        ' Any failure, such as an adapter whose connection is not yet created, is ignored, so the
        ' property setter does not throw from here.
        Try
            CodbarrasTableAdapter.Connection.ConnectionString = Cadena.Trim
            CodbarrasTableAdapter1.Connection.ConnectionString = Cadena.Trim
            CodbarrasTableAdapter2.Connection.ConnectionString = Cadena.Trim
        Catch ex As Exception

        End Try
    End Sub
    Public Sub IniciaControles()
        FechaDateTimePicker.Value = Date.Now
        txtean.Text = ""
    End Sub
#Region "ININIO PROPIEDADES ZALRERA"


    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue(1),
    System.ComponentModel.Description("Estado del boton.")>
    Public Property Estado() As Int16
        Get
            Return intEstado
        End Get
        Set(ByVal value As Int16)
            intEstado = value
        End Set
    End Property

    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description("Fecha")>
    Public Property Fecha() As Date
        Get
            Return oFecha
        End Get
        Set(ByVal value As Date)
            oFecha = value
        End Set
    End Property

    <System.ComponentModel.Category("ZalreRa"),
   System.ComponentModel.Description("Cadena de conexion"),
   System.ComponentModel.DefaultValue("")>
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            Cadena = value
            ' A blank or whitespace value is kept in the field but not pushed to the settings or
            ' the adapters, so the previous connection stays in use. The setting matters because
            ' BorraLinea, NuevaLinea and the inline delete open their own connections from it.
            If value.Trim.Length > 0 Then
                My.Settings.ConexionGestion = value
                GActualizaCadena(value)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("ZalreRa"),
    System.ComponentModel.Description("Articulo"),
    System.ComponentModel.DefaultValue("")>
    Public Property Articulo() As String
        Get
            Return strArticulo
        End Get
        Set(ByVal value As String)
            strArticulo = value

        End Set
    End Property

#End Region

    Private Sub BorrarRadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarRadButton.Click
        BorraLinea()
    End Sub
    Private Sub BorraLinea()
        ' The reload runs whether the user confirmed or not, so the grid and the delete button
        ' reflect the table afterwards.
        BorraLineaEAN()
        IniciaControles()
        Inicia()
        txtean.Focus()
    End Sub

    Private Sub BorraLineaEAN()
        ' Button2 makes No the default, so pressing Enter does not delete.
        If MessageBox.Show("Está seguro de borrar la linea", "Se le informa", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' A return value of 0, including a NULL return, is taken as failure. Any other
                ' value, e.g. 1, counts as deleted.
                If BorraLinea(oNli) = 0 Then
                    MessageBox.Show("Se ha producido un error, al borrar la linea", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Public Sub NuevaLinea()


        If txtean.Text.Trim.Length = 0 Then
            MessageBox.Show("No se ha introducido un codigo valido", "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try

            ' Looks the typed code up across all articles. A count above 0 means it is already
            ' stored somewhere.
            If CodbarrasTableAdapter2.Fill(DSCodBarrasArticulo.codbarras, txtean.Text.Trim) > 0 Then
                ' The two tests cover both a different article and the same one, so any match
                ' reaches the prompts. Cell 4 of the first row is read as the article that holds
                ' the code.
                If (CStr(CodbarrasArticuloDataGridView.Rows(0).Cells(4).Value) <> Articulo) Or CStr(CodbarrasArticuloDataGridView.Rows(0).Cells(4).Value) = Articulo Then
                    MessageBox.Show("ya existe este código " & CStr(CodbarrasArticuloDataGridView.Rows(0).Cells(4).Value), "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If (MessageBox.Show("Desea borrarlo de la referencia " & CStr(CodbarrasArticuloDataGridView.Rows(0).Cells(4).Value), "Se le informa", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes) Then
                        Using sql As New SqlConnection(My.Settings.ConexionGestion)
                            ' This removes only the code typed in from the holding article.
                            Dim strComando As String = "delete from codbarras where idarticulo = @codigo and ean = @ean"
                            Dim cmd As New SqlCommand(strComando, sql)
                            cmd.Parameters.Add("@codigo", SqlDbType.NVarChar).Value = CStr(CodbarrasArticuloDataGridView.Rows(0).Cells(4).Value)
                            cmd.Parameters.Add("@ean", SqlDbType.NVarChar).Value = txtean.Text.Trim
                            If sql.State <> ConnectionState.Open Then
                                sql.Open()
                            End If
                            cmd.ExecuteNonQuery()
                            sql.Close()
                        End Using
                    Else
                        ' Declining leaves the existing code in place and adds nothing.
                        Exit Sub
                    End If
                End If
            End If
            ' Reached when the code was not found or after its old row was deleted. It passes nli
            ' 0 and an empty description.
            NuevaLinea(0, "", FechaDateTimePicker.Value, Articulo, txtean.Text.Trim)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub GBotonoK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GBotonOk.Click
        ' States 2 and 3 take no action here, but the reload below still runs.
        Select Case Estado
            Case 1
                NuevaLinea()
            Case 2
            Case 3
        End Select
        IniciaControles()
        Inicia()
        Estado = 1

    End Sub

    Private Sub CodEANRadGridView_CellClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles CodEANRadGridView.CellClick
        ' Header clicks give a negative index and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
        ' If the first cell is empty or not numeric, the error is swallowed and oNli keeps its
        ' previous id. Estado still becomes 3.
        Try
            oNli = CInt(CodEANRadGridView.Rows(e.RowIndex).Cells(0).Value)
            CodbarrasTableAdapter1.Fill(DSCodBarrasRegistro.codbarras, oNli)
        Catch ex As Exception
        End Try
        Estado = 3
        txtean.Focus()
    End Sub
    Public Function BorraLinea(ByVal Registro As Int32) As Int32
        ' Opens its own connection from the saved setting rather than the adapters' connections.
        ' Errors raised while opening are rethrown to the caller.
        Using sql As New SqlConnection(My.Settings.ConexionGestion)
            Try
                If sql.State <> ConnectionState.Open Then
                    sql.Open()
                End If
            Catch ex As SqlException
                Throw
            End Try
            Dim cmdGestion As New SqlCommand
            cmdGestion.Connection = sql
            cmdGestion.CommandText = "dbo.gestion_BorraCodBarras"
            cmdGestion.CommandType = CommandType.StoredProcedure
            Dim prmnli As New SqlParameter("@Registro", SqlDbType.Int)


            prmnli.Value = Registro
            cmdGestion.Parameters.Add(prmnli)
            ' This parameter captures the procedure's RETURN code, which is read after execution.
            cmdGestion.Parameters.Add("@RETURN_VALUE", SqlDbType.Int).Direction = ParameterDirection.ReturnValue

            cmdGestion.ExecuteNonQuery()
            Dim valorret As Int32 = 0
            ' A NULL return is mapped to 0, the same value BorraLineaEAN treats as failure.
            If Not IsDBNull(cmdGestion.Parameters("@RETURN_VALUE").Value) Then
                valorret = CInt(cmdGestion.Parameters("@RETURN_VALUE").Value)
            End If
            sql.Close()
            Return valorret
        End Using
    End Function
    Public Function NuevaLinea(ByVal nli As Int32, ByVal descripcion As String, ByVal fecha As Date, ByVal Articulo As String, ByVal ean As String) As Int32


        ' Same connection handling as BorraLinea. Errors from opening or executing reach
        ' NuevaLinea(), which shows them in a message box.
        Using sql As New SqlConnection(My.Settings.ConexionGestion)
            Try
                If sql.State <> ConnectionState.Open Then
                    sql.Open()
                End If
            Catch ex As SqlException
                Throw
            End Try
            Dim cmdGestion As New SqlCommand
            cmdGestion.Connection = sql
            cmdGestion.CommandText = "dbo.gestion_NuevoCodBarras"
            cmdGestion.CommandType = CommandType.StoredProcedure
            Dim prmnli As New SqlParameter("@nli", SqlDbType.Int)
            Dim prmdescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
            Dim prmfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
            Dim prmidarticulo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
            Dim prmean As New SqlParameter("@ean", SqlDbType.NVarChar)

            prmnli.Value = nli
            cmdGestion.Parameters.Add(prmnli)

            prmdescripcion.Value = descripcion
            cmdGestion.Parameters.Add(prmdescripcion)

            prmfecha.Value = fecha
            cmdGestion.Parameters.Add(prmfecha)

            prmidarticulo.Value = Articulo
            cmdGestion.Parameters.Add(prmidarticulo)

            prmean.Value = ean
            cmdGestion.Parameters.Add(prmean)
            cmdGestion.ExecuteNonQuery()
            ' No output is read from the procedure, so the caller always receives 0, and
            ' NuevaLinea() discards it.
            Dim valorret As Int32 = 0


            sql.Close()
            Return valorret
        End Using
    End Function
End Class
