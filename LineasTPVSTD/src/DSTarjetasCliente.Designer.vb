'''<summary>Typed DataSet: loyalty cards found by reference or customer name (gestion table tarjetas).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSTarjetasCliente
    Inherits Global.System.Data.DataSet

    Private tabletarjetas As tarjetasDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTarjetasCliente"
        Me.tabletarjetas = New tarjetasDataTable()
        Me.Tables.Add(Me.tabletarjetas)
    End Sub

    Public ReadOnly Property tarjetas() As tarjetasDataTable
        Get
            Return Me.tabletarjetas
        End Get
    End Property

    Public Class tarjetasDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tarjetas")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("referencia", GetType(String))
            Me.Columns.Add("fecalta", GetType(Date))
            Me.Columns.Add("nombrefiscal", GetType(String))
            Me.Columns.Add("nombrecomercial", GetType(String))
            Me.Columns.Add("idcliente", GetType(Integer))
        End Sub
    End Class
End Class

Namespace DSTarjetasClienteTableAdapters

    Public Class tarjetasTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSTarjetasCliente.tarjetasDataTable, ByVal texto As String) As Integer
            Return Llena(dataTable, "SELECT t.idcodigo, t.referencia, t.fecalta, c.nombrefiscal, c.nombrecomercial, t.idcliente FROM tarjetas t LEFT JOIN clientes c ON c.idcliente = t.idcliente WHERE t.referencia LIKE @texto OR c.nombrefiscal LIKE @texto OR c.nombrecomercial LIKE @texto", "@texto", "%" & Trim(texto) & "%")
        End Function
    End Class

End Namespace
