''' <summary>
''' One line of a purchase invoice (table factura2c), with the columns the line entry panel binds.
''' </summary>
Partial Public Class DSFactura2cRegistro
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSFactura2cRegistro"
        Me.Tables.Add(New factura2cDataTable())
    End Sub

    Public ReadOnly Property factura2c() As factura2cDataTable
        Get
            Return CType(Me.Tables("factura2c"), factura2cDataTable)
        End Get
    End Property

    Public Class factura2cDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("factura2c")
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("idarticulo2", GetType(String))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("dto", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSFactura2cRegistroTableAdapters

    Public Class factura2cTableAdapter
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

        ''' <summary>The line nli of the invoice ejercicio/idcentro/serie/numero.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSFactura2cRegistro.factura2cDataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal nli As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT idarticulo, descripcion, idarticulo2, iva, canservida, precio, dto FROM factura2c WHERE ejercicio = @ejercicio AND idcentro = @idcentro AND serie = @serie AND numero = @numero AND nli = @nli", Me.Connection)
            cmd.Parameters.AddWithValue("@ejercicio", ejercicio)
            cmd.Parameters.AddWithValue("@idcentro", idcentro)
            cmd.Parameters.AddWithValue("@serie", serie)
            cmd.Parameters.AddWithValue("@numero", numero)
            cmd.Parameters.AddWithValue("@nli", nli)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
