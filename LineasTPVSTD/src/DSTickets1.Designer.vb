'''<summary>Typed DataSet: ticket header looked up by a discount voucher's code (gestion table tickets).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSTickets1
    Inherits Global.System.Data.DataSet

    Private tabletickets As ticketsDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTickets1"
        Me.tabletickets = New ticketsDataTable()
        Me.Tables.Add(Me.tabletickets)
    End Sub

    Public ReadOnly Property tickets() As ticketsDataTable
        Get
            Return Me.tabletickets
        End Get
    End Property

    Public Class ticketsDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tickets")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Integer))
            Me.Columns.Add("idcliente", GetType(Integer))
            Me.Columns.Add("irpf7", GetType(Decimal))
            Me.Columns.Add("entregado", GetType(Decimal))
            Me.Columns.Add("fecsalida", GetType(Date))
        End Sub
    End Class
End Class

Namespace DSTickets1TableAdapters

    Public Class ticketsTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSTickets1.ticketsDataTable, ByVal anyo As Integer, ByVal mes As Integer, ByVal tienda As String, ByVal numero As Integer) As Integer
            Return Llena(dataTable, "SELECT ejercicio, idcentro, serie, numero, idcliente, irpf7, entregado, fecsalida FROM tickets WHERE ejercicio = @anyo AND MONTH(fecha) = @mes AND serie = @tienda AND numero = @numero", "@anyo", anyo, "@mes", mes, "@tienda", tienda, "@numero", numero)
        End Function
    End Class

End Namespace
