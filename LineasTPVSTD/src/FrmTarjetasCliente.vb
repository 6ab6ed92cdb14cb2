' Lets the user search the tarjetas table and pick a row. Pressing Enter in the search box fills
' the grid through the table adapter. Double-clicking a row copies two of its cells into
' ClaseFormulario and closes the form.
Imports Zalrera.IU
Public Class FrmTarjetasCliente
    Private oSerie As String = ""
    Private oEjercicio As Short = ClaseFormulario.Ejercicio
    Private oFila As Integer
    Private oNumero As Short = 0
    Private oRegistros As Integer = 0
    Public oPrecioCero As Double = 0
    Public oCantidadCero As Double = 0
    Public oPrecioKilo As Double = 0
    Public oDescripcion As String = ""
    Public oIva As Double = 0
    Private Sub FrmTarjetasCliente_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If setting the connection string fails, the error is swallowed, so the adapter keeps
            ' whatever connection it already had.
            Me.TarjetasTableAdapter.Connection.ConnectionString = My.Settings.ConexionGestion
        Catch ex As Exception
        End Try

        BuscaTextBox.Focus()

    End Sub

    Private Sub TarjetasDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TarjetasDataGridView.CellClick
        ' Clicks on the column header report row -1, so they are ignored instead of indexing
        ' Rows(-1).
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
    End Sub

    Private Sub TarjetasDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TarjetasDataGridView.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        oFila = e.RowIndex
        ' Column 1 is trimmed and column 5 is taken as is. Both are set before Close, so the
        ' choice stays in ClaseFormulario after the form is gone.
        ClaseFormulario.CodigoAlfa = CStr(TarjetasDataGridView.Rows(oFila).Cells(1).Value).Trim
        ClaseFormulario.Codigol = TarjetasDataGridView.Rows(oFila).Cells(5).Value
        Me.Close()
    End Sub

    Private Sub BuscaTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles BuscaTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Blank or whitespace-only text runs no search. Handled stops the Enter key from being
            ' processed further.
            If BuscaTextBox.Text.Trim.Length > 0 Then BuscaTexto()
            e.Handled = True
        End If
    End Sub


    Private Sub BuscaTexto()
        Try
            ' The typed text is passed untrimmed as the query argument, and any failure is shown
            ' in a message box.
            Me.TarjetasTableAdapter.Fill(Me.DSTarjetasCliente.tarjetas, BuscaTextBox.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
