Imports System.Data.SqlClient

''' <summary>
''' The stock rows below their minimum for the Stock tab: article, its description, current stock and
''' the minimum of that centre and warehouse (stock.minimo, set by gestion_ActualizaStockMinimo).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSStockMinimo
    Inherits DataSet

    Private tablastock As stockDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSStockMinimo"
        Me.tablastock = New stockDataTable()
        Me.Tables.Add(Me.tablastock)
    End Sub

    Public ReadOnly Property stock() As stockDataTable
        Get
            Return Me.tablastock
        End Get
    End Property

    Public Class stockDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("stock")
            Me.Columns.Add("idcodigo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("actual", GetType(Double))
            Me.Columns.Add("Minimo", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSStockMinimoTableAdapters

    Public Class stockTableAdapter
        Inherits Global.BotonesTPV.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSStockMinimo.stockDataTable) As Integer
            Return Llena(dataTable, "SELECT s.idcodigo, a.descripcion, s.actual, s.minimo AS Minimo FROM stock s LEFT JOIN articulo a ON a.idcodigo = s.idcodigo WHERE s.actual < s.minimo ORDER BY s.idcodigo")
        End Function
    End Class

    ''' <summary>The designer's manager of the DataSet's adapters: the members the control sets.</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
        End Enum

        Public Property BackupDataSetBeforeUpdate() As Boolean
        Public Property Connection() As SqlConnection
        Public Property UpdateOrder() As UpdateOrderOption
    End Class

End Namespace
