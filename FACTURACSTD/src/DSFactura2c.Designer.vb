''' <summary>
''' The lines of one purchase invoice (table factura2c) as the lines grid shows them: the line's
''' own columns, the VAT rate's description (DesIva), the line total and the article's
''' serial-number flag.
''' </summary>
Partial Public Class DSFactura2c
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSFactura2c"
        Me.Tables.Add(New factura2cDataTable())
    End Sub

    Public ReadOnly Property factura2c() As factura2cDataTable
        Get
            Return CType(Me.Tables("factura2c"), factura2cDataTable)
        End Get
    End Property

    Public Class factura2cDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("factura2c")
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
            Me.Columns.Add("dto", GetType(Double))
            Me.Columns.Add("DesIva", GetType(String))
            Me.Columns.Add("Total", GetType(Double))
            Me.Columns.Add("peso", GetType(Double))
            Me.Columns.Add("cajas", GetType(Integer))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("cantidad", GetType(Double))
            Me.Columns.Add("controlnserie", GetType(Boolean))
        End Sub
    End Class
End Class

Namespace DSFactura2cTableAdapters

    ''' <summary>Reads the lines of one purchase invoice into DSFactura2c.factura2c.</summary>
    Public Class factura2cTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As New Global.System.Data.SqlClient.SqlDataAdapter()
        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If Me._connection Is Nothing Then
                    Me._connection = New Global.System.Data.SqlClient.SqlConnection(My.Settings.ConexionGestion)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Property ClearBeforeFill() As Boolean = True

        ''' <summary>The lines of the invoice ejercicio/idcentro/serie/numero in line order; returns how many.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSFactura2c.factura2cDataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT f.nli, f.ejercicio, f.idcentro, f.serie, f.numero, f.idarticulo, f.nserie, f.descripcion, f.canservida, f.precio, f.dto, i.descripcion AS DesIva, f.canservida * f.precio * (100 - f.dto) / 100 AS Total, f.peso, f.cajas, f.iva, f.cantidad, a.controlnserie FROM factura2c f LEFT JOIN iva i ON i.idiva = f.iva LEFT JOIN articulo a ON a.idcodigo = f.idarticulo WHERE f.ejercicio = @ejercicio AND f.idcentro = @idcentro AND f.serie = @serie AND f.numero = @numero ORDER BY f.nli", Me.Connection)
            cmd.Parameters.AddWithValue("@ejercicio", ejercicio)
            cmd.Parameters.AddWithValue("@idcentro", idcentro)
            cmd.Parameters.AddWithValue("@serie", serie)
            cmd.Parameters.AddWithValue("@numero", numero)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
