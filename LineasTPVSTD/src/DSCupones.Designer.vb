'''<summary>Typed DataSet: coupons (nothing reads them yet) (gestion table cupones).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSCupones
    Inherits Global.System.Data.DataSet

    Private tablecupones As cuponesDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCupones"
        Me.tablecupones = New cuponesDataTable()
        Me.Tables.Add(Me.tablecupones)
    End Sub

    Public ReadOnly Property cupones() As cuponesDataTable
        Get
            Return Me.tablecupones
        End Get
    End Property

    Public Class cuponesDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("cupones")
        End Sub
    End Class
End Class

Namespace DSCuponesTableAdapters

    Public Class cuponesTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion
    End Class

End Namespace
