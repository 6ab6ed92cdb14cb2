'''<summary>Typed DataSet: VAT and surcharge rates of the year bound to PieDocumento (gestion table ejercicio).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSEjercicio
    Inherits Global.System.Data.DataSet

    Private tableejercicio As ejercicioDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSEjercicio"
        Me.tableejercicio = New ejercicioDataTable()
        Me.Tables.Add(Me.tableejercicio)
    End Sub

    Public ReadOnly Property ejercicio() As ejercicioDataTable
        Get
            Return Me.tableejercicio
        End Get
    End Property

    Public Class ejercicioDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("ejercicio")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("ivarepercutido1", GetType(Double))
            Me.Columns.Add("ivarepercutido2", GetType(Double))
            Me.Columns.Add("ivarepercutido3", GetType(Double))
            Me.Columns.Add("ivarepercutido4", GetType(Double))
            Me.Columns.Add("recargo1", GetType(Double))
            Me.Columns.Add("recargo2", GetType(Double))
            Me.Columns.Add("recargo3", GetType(Double))
            Me.Columns.Add("recargo4", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSEjercicioTableAdapters

    Public Class ejercicioTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSEjercicio.ejercicioDataTable, ByVal ejercicio As Integer) As Integer
            Return Llena(dataTable, "SELECT ejercicio, ivarepercutido1, ivarepercutido2, ivarepercutido3, ivarepercutido4, recargo1, recargo2, recargo3, recargo4 FROM ejercicio WHERE ejercicio = @ejercicio", "@ejercicio", ejercicio)
        End Function
    End Class

End Namespace
