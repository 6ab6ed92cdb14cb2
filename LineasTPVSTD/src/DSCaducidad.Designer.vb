'''<summary>Typed DataSet: expiry batches of an article (gestion table caducidad).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSCaducidad
    Inherits Global.System.Data.DataSet

    Private tablecaducidad As caducidadDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCaducidad"
        Me.tablecaducidad = New caducidadDataTable()
        Me.Tables.Add(Me.tablecaducidad)
    End Sub

    Public ReadOnly Property caducidad() As caducidadDataTable
        Get
            Return Me.tablecaducidad
        End Get
    End Property

    Public Class caducidadDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("caducidad")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("fecaducidad", GetType(Date))
            Me.Columns.Add("Stock", GetType(Double))
            Me.Columns.Add("lote", GetType(String))
            Me.Columns.Add("DesMarca", GetType(String))
        End Sub
    End Class
End Class

Namespace DSCaducidadTableAdapters

    Public Class caducidadTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSCaducidad.caducidadDataTable, ByVal idarticulo As String) As Integer
            Return Llena(dataTable, "SELECT c.idcodigo, c.fecaducidad, c.stock AS Stock, c.lote, m.descripcion AS DesMarca FROM caducidad c LEFT JOIN articulo a ON a.idcodigo = c.idarticulo LEFT JOIN marca m ON m.idcodigo = a.idmarca WHERE c.idarticulo = @idarticulo ORDER BY c.fecaducidad", "@idarticulo", idarticulo)
        End Function
    End Class

End Namespace
