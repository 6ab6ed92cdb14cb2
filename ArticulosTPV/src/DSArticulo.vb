Imports System.Data.SqlClient

''' <summary>
''' The articles of one section for the touch buttons (ArticuloDataGridView).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSArticulo
    Inherits DataSet

    ''' <summary>
    ''' The set's only table; the constructor adds this same object to Tables, so the articulo
    ''' property and Tables("articulo") give the same instance.
    ''' </summary>
    Private tablaarticulo As articuloDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticulo"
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

        ''' <summary>
        ''' Column names match the SELECT in articuloTableAdapter.Fill, and SqlDataAdapter.Fill
        ''' pairs result columns to these by name. There is no primary key, so each Fill appends
        ''' rows rather than merging them with the ones already there.
        ''' </summary>
        Public Sub New()
            MyBase.New("articulo")
            Me.Columns.Add("idcodigo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("codbarras", GetType(String))
            Me.Columns.Add("pvptpv", GetType(Decimal))
            Me.Columns.Add("idseccion", GetType(Integer))
            Me.Columns.Add("imagen", GetType(String))
        End Sub
    End Class
End Class

Namespace DSArticuloTableAdapters

    Public Class articuloTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        ''' <summary>
        ''' True by default, so the buttons show only the section asked for last. With False, a
        ''' second section's articles would be added after the first's.
        ''' </summary>
        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' Created from the ConexionGestion setting on first read.
                ' UserControl1_ActualizaCadena later replaces its ConnectionString, which a
                ' SqlConnection accepts only while closed.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSArticulo.articuloDataTable, ByVal idseccion As Integer) As Integer
            Dim Comando As New SqlCommand("SELECT idcodigo, descripcion, codbarras, pvptpv, idseccion, imagen FROM dbo.articulo WHERE idseccion = @idseccion ORDER BY descripcion", Me.Connection)
            Comando.Parameters.Add("@idseccion", SqlDbType.Int).Value = idseccion
            ' The table is emptied before the query runs, so a query that throws leaves it empty.
            ' A section with no articles also ends empty, and Fill returns 0.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
