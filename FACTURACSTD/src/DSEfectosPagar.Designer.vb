''' <summary>
''' The bills to pay of one purchase invoice (table efectospagar), with the names of their bank
''' and payment method, as the bills grid shows them.
''' </summary>
Partial Public Class DSEfectosPagar
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSEfectosPagar"
        Me.Tables.Add(New efectospagarDataTable())
    End Sub

    Public ReadOnly Property efectospagar() As efectospagarDataTable
        Get
            Return CType(Me.Tables("efectospagar"), efectospagarDataTable)
        End Get
    End Property

    Public Class efectospagarDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("efectospagar")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Decimal))
            Me.Columns.Add("importe", GetType(Decimal))
            Me.Columns.Add("femision", GetType(Date))
            Me.Columns.Add("fvto", GetType(Date))
            Me.Columns.Add("DesBanco", GetType(String))
            Me.Columns.Add("DesFP", GetType(String))
            Me.Columns.Add("idproveedor", GetType(Decimal))
            Me.Columns.Add("idbanco", GetType(Integer))
            Me.Columns.Add("gastos", GetType(Decimal))
            Me.Columns.Add("imppagado", GetType(Decimal))
            Me.Columns.Add("gastosdevolucion", GetType(Decimal))
            Me.Columns.Add("naviso", GetType(Integer))
            Me.Columns.Add("fnuevovto", GetType(Date))
            Me.Columns.Add("nuevoimporte", GetType(Decimal))
            Me.Columns.Add("tipo", GetType(Integer))
            Me.Columns.Add("concepto", GetType(String))
            Me.Columns.Add("cobrado", GetType(Boolean))
            Me.Columns.Add("contabilizado", GetType(Boolean))
            Me.Columns.Add("devuelto", GetType(Boolean))
            Me.Columns.Add("fpago", GetType(Integer))
            Me.Columns.Add("remesa", GetType(Decimal))
            Me.Columns.Add("numerocheque", GetType(String))
            Me.Columns.Add("cta", GetType(String))
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("ejerciciodoc", GetType(Integer))
            Me.Columns.Add("centrodoc", GetType(Integer))
            Me.Columns.Add("seriedoc", GetType(String))
            Me.Columns.Add("numerodoc", GetType(Decimal))
        End Sub
    End Class
End Class

Namespace DSEfectosPagarTableAdapters

    Public Class efectospagarTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As New Global.System.Data.SqlClient.SqlDataAdapter()
        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If Me._connection Is Nothing Then
                    Me._connection = New Global.System.Data.SqlClient.SqlConnection(My.Settings.ConexionGestion)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The bills of the document ejerciciodoc/centrodoc/seriedoc/numerodoc, in line order.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSEfectosPagar.efectospagarDataTable, ByVal ejerciciodoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT e.ejercicio, e.idcentro, e.serie, e.numero, e.importe, e.femision, e.fvto, b.nombre AS DesBanco, f.descripcion AS DesFP, e.idproveedor, e.idbanco, e.gastos, e.imppagado, e.gastosdevolucion, e.naviso, e.fnuevovto, e.nuevoimporte, e.tipo, e.concepto, e.cobrado, e.contabilizado, e.devuelto, e.fpago, e.remesa, e.numerocheque, e.cta, e.nli, e.ejerciciodoc, e.centrodoc, e.seriedoc, e.numerodoc FROM efectospagar e LEFT JOIN bancos b ON b.idbanco = e.idbanco LEFT JOIN fpago f ON f.idfpago = e.fpago WHERE e.ejerciciodoc = @ejerciciodoc AND e.centrodoc = @centrodoc AND e.seriedoc = @seriedoc AND e.numerodoc = @numerodoc ORDER BY e.nli", Me.Connection)
            cmd.Parameters.AddWithValue("@ejerciciodoc", ejerciciodoc)
            cmd.Parameters.AddWithValue("@centrodoc", centrodoc)
            cmd.Parameters.AddWithValue("@seriedoc", seriedoc)
            cmd.Parameters.AddWithValue("@numerodoc", numerodoc)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
