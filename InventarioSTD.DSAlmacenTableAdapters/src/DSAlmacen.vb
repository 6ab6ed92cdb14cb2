Namespace Global.InventarioSTD

    ''' <summary>
    ''' The DataSet of the warehouses that almacenTableAdapter fills and saves: one table,
    ''' "almacen", with the columns of its SQL.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class DSAlmacen
        Inherits Global.System.Data.DataSet

        ''' <summary>
        ''' Holds the one warehouse table; the constructor creates it once, and the almacen property
        ''' returns this same instance every time.
        ''' </summary>
        Private tablealmacen As almacenDataTable

        Public Sub New()
            MyBase.New()
            Me.DataSetName = "DSAlmacen"
            Me.tablealmacen = New almacenDataTable()
            ' Adding the table to Tables makes Tables("almacen") and the almacen property the same
            ' object, so rows filled through either are seen through both.
            Me.Tables.Add(Me.tablealmacen)
        End Sub

        Public ReadOnly Property almacen() As almacenDataTable
            Get
                Return Me.tablealmacen
            End Get
        End Property

        Public Class almacenDataTable
            Inherits Global.System.Data.DataTable

            Public Sub New()
                MyBase.New("almacen")
                ' New rows get negative keys until the INSERT hands back the identity.
                With Me.Columns.Add("idalmacen", GetType(Integer))
                    ' With seed -1 and step -1, three rows added before saving get -1, -2 and -3,
                    ' so they cannot clash with positive identities already loaded.
                    .AutoIncrement = True
                    .AutoIncrementSeed = -1
                    .AutoIncrementStep = -1
                    .AllowDBNull = False
                End With
                For Each Columna As String In New String() {"descripcion", "direccion", "poblacion", "codpostal", "provincia", "pais", "observaciones"}
                    ' An empty string is allowed, but DBNull is rejected, so every one of these
                    ' columns must be set before the row is added.
                    Me.Columns.Add(Columna, GetType(String)).AllowDBNull = False
                Next
                Me.Columns.Add("fecalta", GetType(Date)).AllowDBNull = False
                Me.Columns.Add("telefono", GetType(String)).AllowDBNull = False
                ' The key makes Rows.Find work by idalmacen and rejects a second row with the same
                ' value.
                Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("idalmacen")}
            End Sub
        End Class
    End Class
End Namespace
