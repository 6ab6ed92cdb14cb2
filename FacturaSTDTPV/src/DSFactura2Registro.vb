''' <summary>
''' One line of a sales invoice (table factura2), with the columns the line entry panel binds.
''' </summary>
Partial Public Class DSFactura2Registro
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Creates the one-table set with every column already defined, so controls bound to it find
    ''' their columns before any row exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSFactura2Registro"
        Me.Tables.Add(New factura2DataTable())
    End Sub

    Public ReadOnly Property factura2() As factura2DataTable
        Get
            Return CType(Me.Tables("factura2"), factura2DataTable)
        End Get
    End Property

    Public Class factura2DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("factura2")
            ' Unlike DSFactura2's table, this one has no nli, ejercicio, idcentro, serie or numero
            ' column, so a row here carries no key for the invoice line it belongs to.
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("nserie", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("idarticulo2", GetType(String))
            Me.Columns.Add("idalmacen", GetType(Integer))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("dto", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSFactura2RegistroTableAdapters

    ''' <summary>The adapter the designer places for DSFactura2Registro; nothing in the part fills it.</summary>
    Public Class factura2TableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                ' Same rule as DSFactura2's adapter: the first read builds a SqlConnection from
                ' ConexionGestion, and later reads return that same object until the setter
                ' replaces it.
                If Me._connection Is Nothing Then
                    Me._connection = New Global.System.Data.SqlClient.SqlConnection(My.Settings.ConexionGestion)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
                Me._connection = value
            End Set
        End Property
    End Class
End Namespace
