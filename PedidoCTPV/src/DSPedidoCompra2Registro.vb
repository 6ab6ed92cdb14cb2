Imports System.Data.SqlClient

''' <summary>
''' The one purchase-order line being edited, bound to the entry fields of GPanel1 (idarticulo2
''' is the batch, nserie the expiry date).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSPedidoCompra2Registro
    Inherits DataSet

    ''' <summary>
    ''' The single table of the set, created in the constructor and exposed read-only.
    ''' </summary>
    Private tablapedidocompras2 As pedidocompras2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSPedidoCompra2Registro"
        Me.tablapedidocompras2 = New pedidocompras2DataTable()
        Me.Tables.Add(Me.tablapedidocompras2)
    End Sub

    Public ReadOnly Property pedidocompras2() As pedidocompras2DataTable
        Get
            Return Me.tablapedidocompras2
        End Get
    End Property

    Public Class pedidocompras2DataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("pedidocompras2")
            ' Only the editable fields of a line are held. The key columns (ejercicio, idcentro,
            ' serie, numero, nli) are not in the table, so code that saves the line must keep the
            ' values it passed to Fill.
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("idarticulo2", GetType(String))
            Me.Columns.Add("nserie", GetType(String))
            ' Integer like idalmacen in DSAlmacen, so a warehouse combo can bind its value
            ' straight to this column.
            Me.Columns.Add("idalmacen", GetType(Integer))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("comision2", GetType(Double))
            Me.Columns.Add("dto", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSPedidoCompra2RegistroTableAdapters

    Public Class pedidocompras2TableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>
        ''' Only a row matching all five values is returned. The result is 0 when no line has that
        ''' order and line number.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DSPedidoCompra2Registro.pedidocompras2DataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Decimal, ByVal nli As Decimal) As Integer
            Dim Comando As New SqlCommand("SELECT idarticulo, descripcion, idarticulo2, nserie, idalmacen, iva, canservida, precio, comision2, dto FROM dbo.pedidocompras2 " &
                "WHERE ejercicio = @ejercicio AND idcentro = @idcentro AND serie = @serie AND numero = @numero AND nli = @nli", Me.Connection)
            Comando.Parameters.Add("@ejercicio", SqlDbType.Int).Value = ejercicio
            Comando.Parameters.Add("@idcentro", SqlDbType.Int).Value = idcentro
            ' No size is given, so the Char parameter takes its length from the serie string
            ' passed in.
            Comando.Parameters.Add("@serie", SqlDbType.Char).Value = serie
            Comando.Parameters.Add("@numero", SqlDbType.Decimal).Value = numero
            Comando.Parameters.Add("@nli", SqlDbType.Decimal).Value = nli
            ' Keep clearing on here. The entry fields are bound to this one table, and without it
            ' the previous line's row would stay beside the new one.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
