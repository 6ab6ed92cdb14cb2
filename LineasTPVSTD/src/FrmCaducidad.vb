Imports System.Data.SqlClient
Public Class FrmCaducidad
    Private oArticulo As String = ""
    Private oCantidad As Double = 0
    Private oRegistros As Integer = 0
    Private oFila As Integer

    Public Sub New(ByVal Articulo As String, ByVal Cantidad As Double)
        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        oArticulo = Articulo
        oCantidad = Cantidad
    End Sub

    Private Sub FrmCaducidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPreview lets Escape reach the form while the grid has focus. With no control box or
        ' border, this is the keyboard way to close.
        If (e.KeyChar = Convert.ToChar(Keys.Escape)) Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub FrmCaducidad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Must run before Recarga, which fills through this connection.
            Me.CaducidadTableAdapter.Connection.ConnectionString = My.Settings.ConexionGestion
        Catch ex As Exception
        End Try
        Me.Recarga()
    End Sub
    Private Sub Recarga()
        ' Fill returns the number of rows loaded for the article.
        oRegistros = Me.CaducidadTableAdapter.Fill(Me.DSCaducidad.caducidad, oArticulo)
    End Sub

    Private Sub CaducidadRadGridView_CellClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles CaducidadRadGridView.CellClick
        If (e.RowIndex < 0) Then
            Return ' ignora encabezados, autocolumna, etc.
        End If
        oFila = e.RowIndex
        ' Columns 1–4 are the data columns (date, stock, lot, brand). Column 5 is left out so the
        ' clicks of a double-click on the delete icon never deduct stock.
        If (e.ColumnIndex >= 1 And e.ColumnIndex <= 4) Then  ' cualquier columna: Traslada cantidad a la caducidad
            ' Cell 0 is the hidden idcodigo column. These indexes follow the designer's column
            ' order, so reordering the columns breaks them.
            Dim oCodigo As Integer = Me.CaducidadRadGridView.Rows(e.RowIndex).Cells.Item(0).Value
            ActualizaExistenciasCaducidad(oCodigo, oCantidad)
            Me.Close()
        End If
    End Sub

    Private Sub CaducidadRadGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles CaducidadRadGridView.CellDoubleClick
        If (e.RowIndex < 0) Then
            Return ' ignora encabezados, autocolumna, etc.
        End If
        oFila = e.RowIndex
        If (e.ColumnIndex = 5) Then  ' es la columna eliminar
            BorraCaducidad(Me.CaducidadRadGridView.Rows(e.RowIndex).Cells.Item(0).Value)
            ' ClearBeforeFill is True, so the refill replaces the table rather than appending to
            ' it.
            Me.Recarga()
        End If

    End Sub

    Private Sub CaducidadRadGridView_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles CaducidadRadGridView.CellFormatting

        If (e.RowIndex < 0) Then
            Return ' ignora encabezados, autocolumna, etc.
        End If
        oFila = e.RowIndex
        If (e.CellElement.ColumnIndex >= 1 And e.CellElement.ColumnIndex <= 4) Then  ' La caducidad del producto
            ' Cell 1 holds fecaducidad. A batch is highlighted when its month and year match
            ' today, so 15/03 turns orange every day of March that year.
            If CDate(e.CellElement.RowInfo.Cells(1).Value).Month = Date.Now.Month And CDate(e.CellElement.RowInfo.Cells(1).Value).Year = Date.Now.Year Then
                e.CellElement.DrawFill = True
                e.CellElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                e.CellElement.BackColor = Color.Orange
                ' Every row expiring this month gets marked selected, not just one.
                e.Row.IsSelected = True

            Else
                ' Telerik reuses cell elements while scrolling, so local styles must be cleared or
                ' the orange would carry over to other rows.
                e.CellElement.ResetValue(Telerik.WinControls.UI.LightVisualElement.BackColorProperty, Telerik.WinControls.ValueResetFlags.Local)
                e.CellElement.ResetValue(Telerik.WinControls.UI.LightVisualElement.GradientStyleProperty, Telerik.WinControls.ValueResetFlags.Local)
                e.CellElement.ResetValue(Telerik.WinControls.UI.LightVisualElement.DrawFillProperty, Telerik.WinControls.ValueResetFlags.Local)
            End If
        End If

        ' The delete column has no data field, so the image is set and the text cleared on every
        ' formatting pass.
        If (e.CellElement.ColumnIndex = 5) Then
            e.CellElement.Image = My.Resources.Delete16
            e.CellElement.Text = ""
        End If
    End Sub


    Private Function BorraCaducidad(ByVal Codigo As Integer) As Short
        Dim cnn As New SqlConnection(My.Settings.ConexionGestion)
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch ex As SqlException
            Throw
        End Try

        ' 1. create a command object identifying the stored procedure
        Dim cmd As New SqlCommand()
        cmd.Connection = cnn
        cmd.CommandText = "dbo.gestion_BorraCaducidad"
        cmd.CommandType = CommandType.StoredProcedure

        ' 2. add parameter to command, which will be passed to the stored procedure
        Dim pCodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        cmd.Parameters.Add(pCodigo)

        ' 3. add RETURN_VALUE to the command
        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(returnValue)

        'Grabar el maestro
        Try
            cmd.ExecuteNonQuery()
            '4. Collect the return value of the stored procedure
            BorraCaducidad = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            cnn.Close()
        End Try

    End Function

    Function ActualizaExistenciasCaducidad(ByVal Codigo As Integer, ByVal Cantidad As Double) As Short
        Dim cnn As New SqlConnection(My.Settings.ConexionGestion)
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch ex As SqlException
            Throw
        End Try

        ' 1. create a command object identifying the stored procedure
        Dim cmd As New SqlCommand()
        cmd.Connection = cnn
        cmd.CommandText = "dbo.gestion_ActualizaExistenciasCaducida"
        cmd.CommandType = CommandType.StoredProcedure

        ' 2. add parameter to command, which will be passed to the stored procedure
        Dim pCodigo As New SqlParameter("@idcodigo", SqlDbType.Int) 'idcodigo Articulo
        pCodigo.Value = Codigo
        cmd.Parameters.Add(pCodigo)

        ' 2. add parameter to command, which will be passed to the stored procedure
        Dim pCantidad As New SqlParameter("@Cantidad", SqlDbType.Float) 'Cantidad a decontar stcok
        pCantidad.Value = Cantidad
        cmd.Parameters.Add(pCantidad)

        'Grabar la tabla de Caducidades 
        Try
            cmd.ExecuteNonQuery()
        Finally
            cnn.Close()
        End Try
        ' Always returns 0. No return value is read from the procedure.
        ActualizaExistenciasCaducidad = 0
    End Function

End Class
