'''<summary>Typed DataSet: movements of a loyalty card (gestion table tarjetamovimientos).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSMovimientosTarjeta
    Inherits Global.System.Data.DataSet

    Private tabletarjetamovimientos As tarjetamovimientosDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSMovimientosTarjeta"
        Me.tabletarjetamovimientos = New tarjetamovimientosDataTable()
        Me.Tables.Add(Me.tabletarjetamovimientos)
    End Sub

    Public ReadOnly Property tarjetamovimientos() As tarjetamovimientosDataTable
        Get
            Return Me.tabletarjetamovimientos
        End Get
    End Property

    Public Class tarjetamovimientosDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tarjetamovimientos")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("idtarjeta", GetType(String))
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("idmovimiento", GetType(Integer))
            Me.Columns.Add("puntos", GetType(Integer))
            Me.Columns.Add("euros", GetType(Decimal))
            Me.Columns.Add("idcampaña", GetType(Integer))
            Me.Columns.Add("idticket", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("manualautomatico", GetType(Integer))
            Me.Columns.Add("idusuario", GetType(Integer))
        End Sub
    End Class
End Class

Namespace DSMovimientosTarjetaTableAdapters

    Public Class tarjetamovimientosTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSMovimientosTarjeta.tarjetamovimientosDataTable, ByVal idtarjeta As String, ByVal idcampana As Integer) As Integer
            Return Llena(dataTable, "SELECT idcodigo, idtarjeta, fecha, idmovimiento, puntos, euros, idcampaña, idticket, descripcion, manualautomatico, idusuario FROM tarjetamovimientos WHERE idtarjeta = @idtarjeta AND idcampaña = @idcampana", "@idtarjeta", idtarjeta, "@idcampana", idcampana)
        End Function
    End Class

End Namespace
