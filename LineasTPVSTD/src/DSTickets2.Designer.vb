'''<summary>Typed DataSet: ticket lines shown in LineasTicketRadGridView (gestion table tickets2).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSTickets2
    Inherits Global.System.Data.DataSet

    Private tabletickets2 As tickets2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTickets2"
        Me.tabletickets2 = New tickets2DataTable()
        Me.Tables.Add(Me.tabletickets2)
    End Sub

    Public ReadOnly Property tickets2() As tickets2DataTable
        Get
            Return Me.tabletickets2
        End Get
    End Property

    Public Class tickets2DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tickets2")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Integer))
            Me.Columns.Add("idcliente", GetType(Integer))
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("dto", GetType(Double))
            Me.Columns.Add("Total", GetType(Decimal))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("idalmacen", GetType(Integer))
            Me.Columns.Add("eurosagen2", GetType(Decimal))
            Me.Columns.Add("idmarca", GetType(Integer))
            Me.Columns.Add("idmodelo", GetType(Integer))
            Me.Columns.Add("nserie", GetType(String))
        End Sub
    End Class
End Class

Namespace DSTickets2TableAdapters

    Public Class tickets2TableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSTickets2.tickets2DataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
            Return Llena(dataTable, "SELECT ejercicio, idcentro, serie, numero, idcliente, nli, idarticulo, descripcion, canservida, precio, dto, canservida * precio * (100 - dto) / 100 AS Total, iva, idalmacen, eurosagen2, idmarca, idmodelo, nserie FROM tickets2 WHERE ejercicio = @ejercicio AND idcentro = @idcentro AND serie = @serie AND numero = @numero ORDER BY nli", "@ejercicio", ejercicio, "@idcentro", idcentro, "@serie", serie, "@numero", numero)
        End Function
    End Class

End Namespace
