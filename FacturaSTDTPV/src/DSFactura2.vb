''' <summary>
''' The lines of one sales invoice (table factura2) as the lines grid shows them: the line's own
''' columns, the VAT rate's description (DesIva), the line total and the article's serial-number flag.
''' </summary>
Partial Public Class DSFactura2
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set is named DSFactura2 and holds one table, factura2, whose columns are built in code,
    ''' so a new instance is empty but already has its full schema.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSFactura2"
        Me.Tables.Add(New factura2DataTable())
    End Sub

    Public ReadOnly Property factura2() As factura2DataTable
        Get
            ' Looks the table up by the name its constructor passes to the base DataTable; if that
            ' table were removed or renamed, the lookup yields Nothing and so does this property.
            Return CType(Me.Tables("factura2"), factura2DataTable)
        End Get
    End Property

    Public Class factura2DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("factura2")
            ' nli, numero and precio are Decimal while canservida, dto, peso and Total are Double,
            ' so arithmetic that mixes them needs explicit conversion.
            Me.Columns.Add("nli", GetType(Decimal))
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Decimal))
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("nserie", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("canservida", GetType(Double))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("dto", GetType(Double))
            Me.Columns.Add("DesIva", GetType(String))
            ' Total is a plain column with no Expression, so it holds only the value stored in it
            ' and is not recalculated from quantity, price or discount.
            Me.Columns.Add("Total", GetType(Double))
            Me.Columns.Add("peso", GetType(Double))
            Me.Columns.Add("cajas", GetType(Integer))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("controlnserie", GetType(Boolean))
        End Sub
    End Class
End Class

Namespace DSFactura2TableAdapters

    ''' <summary>The adapter the designer places for DSFactura2; nothing in the part fills it.</summary>
    Public Class factura2TableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                ' On first read the connection is created from the ConexionGestion setting and
                ' then reused; assigning through the setter replaces that object.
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
