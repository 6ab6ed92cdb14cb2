Imports System.Data.SqlClient

''' <summary>
''' The lines of one purchase order for PedidoRadGridView, in the grid's column order: cell 5
''' is idarticulo and cell 8 canservida. DesIva is the VAT rate's name and Total the line's
''' net amount (quantity by price less the discount).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSPedidoCompras2
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor; the pedidocompras2 property always returns it.
    ''' </summary>
    Private tablapedidocompras2 As pedidocompras2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSPedidoCompras2"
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
            ' Columns are added in the grid's order: idarticulo is the sixth (index 5) and
            ' canservida the ninth (index 8). Inserting or moving a column above them shifts the
            ' cell numbers the grid code reads.
            Me.Columns.Add("nli", GetType(Decimal))
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Decimal))
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("nserie", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("comision2", GetType(Double))
            Me.Columns.Add("dto", GetType(Double))
            ' DesIva and Total have no column in pedidocompras2; they come from the query's join
            ' and its arithmetic.
            Me.Columns.Add("DesIva", GetType(String))
            ' Total is canservida × precio × (100 − dto) / 100. For example, 10 units at 2.50 with
            ' dto 20 gives 10 × 2.50 × 80 / 100 = 20. If any of the three is null, Total is null.
            Me.Columns.Add("Total", GetType(Double))
            Me.Columns.Add("peso", GetType(Double))
            Me.Columns.Add("cajas", GetType(Integer))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("cantidad", GetType(Double))
            Me.Columns.Add("idpartida", GetType(Integer))
        End Sub
    End Class
End Class

Namespace DSPedidoCompras2TableAdapters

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

        Public Function Fill(ByVal dataTable As DSPedidoCompras2.pedidocompras2DataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Decimal) As Integer
            ' The LEFT OUTER JOIN keeps lines whose iva matches no idiva, giving them a null
            ' DesIva instead of dropping them. ORDER BY nli lists the lines by line number.
            Dim Comando As New SqlCommand("SELECT p.nli, p.ejercicio, p.idcentro, p.serie, p.numero, p.idarticulo, p.nserie, p.descripcion, p.canservida, p.precio, p.comision2, p.dto, i.descripcion AS DesIva, " &
                "p.canservida * p.precio * (100 - p.dto) / 100 AS Total, p.peso, p.cajas, p.iva, p.cantidad, p.idpartida " &
                "FROM dbo.pedidocompras2 p LEFT OUTER JOIN dbo.iva i ON i.idiva = p.iva " &
                "WHERE p.ejercicio = @ejercicio AND p.idcentro = @idcentro AND p.serie = @serie AND p.numero = @numero ORDER BY p.nli", Me.Connection)
            Comando.Parameters.Add("@ejercicio", SqlDbType.Int).Value = ejercicio
            Comando.Parameters.Add("@idcentro", SqlDbType.Int).Value = idcentro
            ' No size is given, so the Char parameter takes its length from the serie value passed
            ' in.
            Comando.Parameters.Add("@serie", SqlDbType.Char).Value = serie
            Comando.Parameters.Add("@numero", SqlDbType.Decimal).Value = numero
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' The returned count is the number of lines the order has, or 0 for an order with
            ' none.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
