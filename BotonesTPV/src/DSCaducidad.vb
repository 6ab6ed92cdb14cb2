''' <summary>
''' The expiry batches due between two dates for the Caducidad tab: article, expiry date, the
''' article's and its brand's descriptions, quantity of the batch and its supplier's name.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSCaducidad
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and added to Tables, so the caducidad property and the
    ''' DataSet share this one table, and filling it fills the DataSet.
    ''' </summary>
    Private tablacaducidad As caducidadDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCaducidad"
        Me.tablacaducidad = New caducidadDataTable()
        Me.Tables.Add(Me.tablacaducidad)
    End Sub

    Public ReadOnly Property caducidad() As caducidadDataTable
        Get
            Return Me.tablacaducidad
        End Get
    End Property

    Public Class caducidadDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("caducidad")
            ' These column names are the same as the aliases selected by
            ' caducidadTableAdapter.Fill.
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("fecaducidad", GetType(Date))
            Me.Columns.Add("DesArticulo", GetType(String))
            Me.Columns.Add("DesMarca", GetType(String))
            Me.Columns.Add("cantidad", GetType(Double))
            Me.Columns.Add("nombrefiscal", GetType(String))
        End Sub
    End Class
End Class

Namespace DSCaducidadTableAdapters

    Public Class caducidadTableAdapter
        Inherits Global.BotonesTPV.AdaptadorGestion

        ''' <summary>
        ''' BETWEEN keeps both ends. If fecaducidad carries times, desde 10 January and hasta 11
        ''' March at midnight include a batch at 11 March 00:00 but not one later that day. The LEFT
        ''' JOINs keep batches with no matching article, brand or supplier, and leave those
        ''' description columns null.
        ''' </summary>
        Public Overridable Function Fill(ByVal dataTable As DSCaducidad.caducidadDataTable, ByVal desde As Date, ByVal hasta As Date) As Integer
            Return Llena(dataTable, "SELECT c.idarticulo, c.fecaducidad, a.descripcion AS DesArticulo, m.descripcion AS DesMarca, c.cantidad, p.nombrefiscal FROM caducidad c LEFT JOIN articulo a ON a.idcodigo = c.idarticulo LEFT JOIN marca m ON m.idcodigo = a.idmarca LEFT JOIN proveedores p ON p.idproveedor = c.idproveedor WHERE c.fecaducidad BETWEEN @desde AND @hasta ORDER BY c.fecaducidad", "@desde", desde, "@hasta", hasta)
        End Function
    End Class

End Namespace
