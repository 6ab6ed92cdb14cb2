Imports System.Data.SqlClient

''' <summary>
''' The articles of the search panel (ArticulosDataGridView): code, description, till price,
''' barcode and stock of table articulo.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSArticulos
    Inherits DataSet

    Private tablaarticulo As articuloDataTable

    ''' <summary>
    ''' Same shape as DSArticulo: one table, built here and added to Tables.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticulos"
        Me.tablaarticulo = New articuloDataTable()
        Me.Tables.Add(Me.tablaarticulo)
    End Sub

    Public ReadOnly Property articulo() As articuloDataTable
        Get
            Return Me.tablaarticulo
        End Get
    End Property

    Public Class articuloDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("articulo")
            ' The order differs from the SELECT, but that does not matter because Fill matches
            ' columns by name.
            Me.Columns.Add("idcodigo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("pvptpv", GetType(Decimal))
            Me.Columns.Add("codbarras", GetType(String))
            ' Stock is filled only because the query aliases existencias AS Stock. Without the
            ' alias, the adapter would add an existencias column and leave Stock empty.
            Me.Columns.Add("Stock", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSArticulosTableAdapters

    Public Class articuloTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        ''' <summary>
        ''' The search box refills the table on every keystroke; clearing first keeps only the
        ''' latest matches.
        ''' </summary>
        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' Created lazily from the setting, as in the other adapters.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The articles whose description is like descripcion (a LIKE pattern).</summary>
        Public Function Fill(ByVal dataTable As DSArticulos.articuloDataTable, ByVal descripcion As String) As Integer
            ' The caller wraps the typed text in %. For example, "pan" becomes "%pan%" and also
            ' matches "Empanada". An empty box gives "%%", which matches every article whose
            ' description is not null.
            Dim Comando As New SqlCommand("SELECT idcodigo, descripcion, pvptpv, codbarras, existencias AS Stock FROM dbo.articulo WHERE descripcion LIKE @descripcion ORDER BY descripcion", Me.Connection)
            Comando.Parameters.Add("@descripcion", SqlDbType.NVarChar).Value = descripcion
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' Returns the number of rows added. The caller does not read it.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
