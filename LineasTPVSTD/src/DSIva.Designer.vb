'''<summary>Typed DataSet: VAT types of FrmPrecioPeso's list (its position is the type) (gestion table iva).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSIva
    Inherits Global.System.Data.DataSet

    Private tableIva As IvaDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSIva"
        Me.tableIva = New IvaDataTable()
        Me.Tables.Add(Me.tableIva)
    End Sub

    Public ReadOnly Property Iva() As IvaDataTable
        Get
            Return Me.tableIva
        End Get
    End Property

    Public Class IvaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("Iva")
            Me.Columns.Add("idiva", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
        End Sub
    End Class
End Class

Namespace DSIvaTableAdapters

    Public Class IvaTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSIva.IvaDataTable) As Integer
            Return Llena(dataTable, "SELECT idiva, descripcion FROM iva ORDER BY idiva")
        End Function
    End Class

End Namespace
