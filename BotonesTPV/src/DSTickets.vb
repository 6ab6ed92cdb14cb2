''' <summary>
''' The tickets of one day for the Tickets tab: keys, date, total of the lines, amount handed and
''' the payment method's description.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSTickets
    Inherits DataSet

    Private tablatickets As ticketsDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTickets"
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
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Decimal))
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("Total", GetType(Decimal))
            Me.Columns.Add("entregado", GetType(Decimal))
            Me.Columns.Add("DesFP", GetType(String))
        End Sub
    End Class
End Class

Namespace DSTicketsTableAdapters

    Public Class ticketsTableAdapter
        Inherits Global.BotonesTPV.AdaptadorGestion

        ''' <summary>The tickets dated on the day of fecha whose pagado flag is pagado, in time order.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSTickets.ticketsDataTable, ByVal fecha As Date, ByVal pagado As Boolean) As Integer
            Return Llena(dataTable, "SELECT t.ejercicio, t.idcentro, t.serie, t.numero, t.fecha, ISNULL((SELECT SUM(l.canservida * l.precio * (100 - l.dto) / 100) FROM tickets2 l WHERE l.ejercicio = t.ejercicio AND l.idcentro = t.idcentro AND l.serie = t.serie AND l.numero = t.numero), 0) AS Total, t.entregado, f.descripcion AS DesFP FROM tickets t LEFT JOIN fpago f ON f.idfpago = t.idfpago WHERE t.fecha >= @fecha AND t.fecha < DATEADD(day, 1, @fecha) AND t.pagado = @pagado ORDER BY t.fecha", "@fecha", fecha, "@pagado", pagado)
        End Function
    End Class

End Namespace
