''' <summary>
''' The payments of one purchase invoice (table pagos), with the names of their bank and payment
''' method, as the payments grid shows them.
''' </summary>
Partial Public Class DSPagosDocumentos
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSPagosDocumentos"
        Me.Tables.Add(New pagosDataTable())
    End Sub

    Public ReadOnly Property pagos() As pagosDataTable
        Get
            Return CType(Me.Tables("pagos"), pagosDataTable)
        End Get
    End Property

    Public Class pagosDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("pagos")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Decimal))
            Me.Columns.Add("fvto", GetType(Date))
            Me.Columns.Add("importe", GetType(Decimal))
            Me.Columns.Add("concepto", GetType(String))
            Me.Columns.Add("gastos", GetType(Decimal))
            Me.Columns.Add("cobrado", GetType(Boolean))
            Me.Columns.Add("remesa", GetType(Decimal))
            Me.Columns.Add("numerocheque", GetType(String))
            Me.Columns.Add("DesBanco", GetType(String))
            Me.Columns.Add("DesFPago", GetType(String))
            Me.Columns.Add("ejerciciodoc", GetType(Integer))
            Me.Columns.Add("centrodoc", GetType(Integer))
            Me.Columns.Add("seriedoc", GetType(String))
            Me.Columns.Add("numerodoc", GetType(Decimal))
        End Sub
    End Class
End Class

Namespace DSPagosDocumentosTableAdapters

    Public Class pagosTableAdapter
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

        ''' <summary>The payments of the document ejerciciodoc/centrodoc/seriedoc/numerodoc.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSPagosDocumentos.pagosDataTable, ByVal ejerciciodoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT p.ejercicio, p.idcentro, p.serie, p.numero, p.fvto, p.importe, p.concepto, p.gastos, p.cobrado, p.remesa, p.numerocheque, b.nombre AS DesBanco, f.descripcion AS DesFPago, p.ejerciciodoc, p.centrodoc, p.seriedoc, p.numerodoc FROM pagos p LEFT JOIN bancos b ON b.idbanco = p.idbanco LEFT JOIN fpago f ON f.idfpago = p.idfpago WHERE p.ejerciciodoc = @ejerciciodoc AND p.centrodoc = @centrodoc AND p.seriedoc = @seriedoc AND p.numerodoc = @numerodoc ORDER BY p.fvto", Me.Connection)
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
