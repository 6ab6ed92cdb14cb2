''' <summary>
''' The articles sold on one day for the Top tab, most sold first: article, description and the
''' quantity of its ticket lines.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSTopVentas
    Inherits DataSet

    Private tablatickets As ticketsDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTopVentas"
        Me.tablatickets = New ticketsDataTable()
        Me.Tables.Add(Me.tablatickets)
    End Sub

    Public ReadOnly Property tickets() As ticketsDataTable
        Get
            Return Me.tablatickets
        End Get
    End Property

    Public Class ticketsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tickets")
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("cantidad", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSTopVentasTableAdapters

    Public Class ticketsTableAdapter
        Inherits Global.BotonesTPV.AdaptadorGestion

        ''' <summary>The lines of the centre's tickets dated on the day of fecha whose pagado flag is pagado, summed by article.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSTopVentas.ticketsDataTable, ByVal idcentro As Integer, ByVal pagado As Boolean, ByVal fecha As Date) As Integer
            Return Llena(dataTable, "SELECT l.idarticulo, l.descripcion, SUM(l.cantidad) AS cantidad FROM tickets t INNER JOIN tickets2 l ON l.ejercicio = t.ejercicio AND l.idcentro = t.idcentro AND l.serie = t.serie AND l.numero = t.numero WHERE t.idcentro = @idcentro AND t.pagado = @pagado AND t.fecha >= @fecha AND t.fecha < DATEADD(day, 1, @fecha) GROUP BY l.idarticulo, l.descripcion ORDER BY SUM(l.cantidad) DESC", "@idcentro", idcentro, "@pagado", pagado, "@fecha", fecha)
        End Function
    End Class

End Namespace
