''' <summary>
''' One article looked up by its code (table articulo), with the columns of the hidden
''' ArticuloCodigoDataGridView.
''' </summary>
Partial Public Class DSArticuloCodigo
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticuloCodigo"
        Me.Tables.Add(New articuloDataTable())
    End Sub

    Public ReadOnly Property articulo() As articuloDataTable
        Get
            Return CType(Me.Tables("articulo"), articuloDataTable)
        End Get
    End Property

    Public Class articuloDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("articulo")
            Me.Columns.Add("idcodigo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("detalle", GetType(String))
            Me.Columns.Add("codbarras", GetType(String))
            Me.Columns.Add("codbarrasprov", GetType(String))
            Me.Columns.Add("ctaventas", GetType(String))
            Me.Columns.Add("ctacompras", GetType(String))
            Me.Columns.Add("idfamilia", GetType(Integer))
            Me.Columns.Add("idmarca", GetType(Integer))
            Me.Columns.Add("idmodelo", GetType(Integer))
            Me.Columns.Add("idcolor", GetType(Integer))
            Me.Columns.Add("idacabado", GetType(Integer))
            Me.Columns.Add("tiposervicio", GetType(Integer))
            Me.Columns.Add("idmateria", GetType(Integer))
            Me.Columns.Add("falta", GetType(Date))
            Me.Columns.Add("fbaja", GetType(Date))
            Me.Columns.Add("fedicion", GetType(Date))
            Me.Columns.Add("ivasn", GetType(Boolean))
            Me.Columns.Add("localizacion", GetType(String))
            Me.Columns.Add("unimedida", GetType(Integer))
            Me.Columns.Add("peso", GetType(Double))
            Me.Columns.Add("pesocaja", GetType(Double))
            Me.Columns.Add("unicaja", GetType(Double))
            Me.Columns.Add("aranceles", GetType(Decimal))
            Me.Columns.Add("fcaducidad", GetType(Date))
            Me.Columns.Add("volumen", GetType(Double))
            Me.Columns.Add("alto", GetType(Double))
            Me.Columns.Add("ancho", GetType(Double))
            Me.Columns.Add("largo", GetType(Double))
            Me.Columns.Add("tara", GetType(Double))
            Me.Columns.Add("stockini", GetType(Double))
            Me.Columns.Add("stockmini", GetType(Double))
            Me.Columns.Add("stockmax", GetType(Double))
            Me.Columns.Add("pendienterecibir", GetType(Double))
            Me.Columns.Add("pendienteservir", GetType(Double))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("servicio", GetType(Boolean))
            Me.Columns.Add("usointerno", GetType(Boolean))
            Me.Columns.Add("compuesto", GetType(Boolean))
            Me.Columns.Add("deteriorado", GetType(Boolean))
            Me.Columns.Add("robado", GetType(Boolean))
            Me.Columns.Add("perdido", GetType(Boolean))
            Me.Columns.Add("obsoleto", GetType(Boolean))
            Me.Columns.Add("inventaria", GetType(Boolean))
            Me.Columns.Add("novedad", GetType(Boolean))
            Me.Columns.Add("controlexistencias", GetType(Boolean))
            Me.Columns.Add("listar", GetType(Boolean))
            Me.Columns.Add("web", GetType(Boolean))
            Me.Columns.Add("formaventa", GetType(Integer))
            Me.Columns.Add("precauciones", GetType(Integer))
            Me.Columns.Add("descripcionoferta", GetType(String))
            Me.Columns.Add("tipoenvase", GetType(Integer))
            Me.Columns.Add("refprov", GetType(String))
            Me.Columns.Add("idautor", GetType(Integer))
            Me.Columns.Add("ideditorial", GetType(Integer))
            Me.Columns.Add("idcoleccion", GetType(Integer))
            Me.Columns.Add("unidadvolumen", GetType(Integer))
            Me.Columns.Add("observaciones", GetType(String))
            Me.Columns.Add("pvp1", GetType(Decimal))
            Me.Columns.Add("pvp2", GetType(Decimal))
            Me.Columns.Add("pvp3", GetType(Decimal))
            Me.Columns.Add("pvp4", GetType(Decimal))
            Me.Columns.Add("pvptpv", GetType(Decimal))
            Me.Columns.Add("dto1", GetType(Double))
            Me.Columns.Add("dto2", GetType(Double))
            Me.Columns.Add("dto3", GetType(Double))
            Me.Columns.Add("dto4", GetType(Double))
            Me.Columns.Add("dtotpv", GetType(Double))
            Me.Columns.Add("ean", GetType(Integer))
            Me.Columns.Add("idproveedor", GetType(Decimal))
            Me.Columns.Add("cantultima", GetType(Double))
            Me.Columns.Add("existencias", GetType(Double))
            Me.Columns.Add("activarpeyme", GetType(Boolean))
            Me.Columns.Add("lote", GetType(String))
            Me.Columns.Add("unidadlote", GetType(Double))
            Me.Columns.Add("controlnserie", GetType(Boolean))
            Me.Columns.Add("controllote", GetType(Boolean))
            Me.Columns.Add("diaslote", GetType(Integer))
            Me.Columns.Add("garantia", GetType(Integer))
            Me.Columns.Add("fenvase", GetType(Date))
            Me.Columns.Add("preciotalla", GetType(Boolean))
            Me.Columns.Add("preciocolor", GetType(Boolean))
            Me.Columns.Add("soloweb", GetType(Boolean))
            Me.Columns.Add("www", GetType(String))
            Me.Columns.Add("ofertasn", GetType(Boolean))
            Me.Columns.Add("pvpoferta", GetType(Decimal))
            Me.Columns.Add("finioferta", GetType(Date))
            Me.Columns.Add("ffinoferta", GetType(Date))
            Me.Columns.Add("iddepartamentoweb", GetType(Integer))
            Me.Columns.Add("idseccion", GetType(Integer))
            Me.Columns.Add("consultar", GetType(Boolean))
            Me.Columns.Add("factumes", GetType(Integer))
            Me.Columns.Add("desdemes", GetType(Integer))
            Me.Columns.Add("tasapverde", GetType(Double))
            Me.Columns.Add("margencomercial1", GetType(Double))
            Me.Columns.Add("portes", GetType(Decimal))
            Me.Columns.Add("imagen", GetType(String))
            Me.Columns.Add("webconsulta", GetType(String))
            Me.Columns.Add("articulokit", GetType(Boolean))
            Me.Columns.Add("fultcompra", GetType(Date))
            Me.Columns.Add("ultcantcompra", GetType(Double))
            Me.Columns.Add("ultpreciocompra", GetType(Decimal))
            Me.Columns.Add("fultfactura", GetType(Date))
            Me.Columns.Add("coste", GetType(Decimal))
            Me.Columns.Add("fecactualizado", GetType(Byte()))
            Me.Columns.Add("iddisponibilidad", GetType(Integer))
            Me.Columns.Add("feclprevistallegada", GetType(Date))
            Me.Columns.Add("idusuario", GetType(Integer))
            Me.Columns.Add("ultpreciocoste", GetType(Decimal))
            Me.Columns.Add("margencomercial2", GetType(Double))
            Me.Columns.Add("margencomercial3", GetType(Double))
            Me.Columns.Add("margencomercial4", GetType(Double))
            Me.Columns.Add("margencomercialtpv", GetType(Double))
            Me.Columns.Add("margencomercialoferta", GetType(Double))
            Me.Columns.Add("isbn", GetType(String))
            Me.Columns.Add("idplaca", GetType(Integer))
            Me.Columns.Add("unidadesplaca", GetType(Integer))
            Me.Columns.Add("dtoexposicion", GetType(Boolean))
            Me.Columns.Add("importedescuentoexposicion", GetType(Decimal))
            Me.Columns.Add("unidadmedidasale", GetType(Integer))
            Me.Columns.Add("idacrilico", GetType(Integer))
            Me.Columns.Add("idserigrafia", GetType(Integer))
            Me.Columns.Add("unidadentra", GetType(Double))
            Me.Columns.Add("unidadsale", GetType(Double))
            Me.Columns.Add("equivalenciaentra", GetType(String))
            Me.Columns.Add("equivalenciasale", GetType(String))
            Me.Columns.Add("bloquede", GetType(String))
            Me.Columns.Add("preciosalida", GetType(Decimal))
        End Sub
    End Class
End Class

Namespace DSArticuloCodigoTableAdapters

    ''' <summary>Reads the article with this code into DSArticuloCodigo.articulo.</summary>
    Public Class articuloTableAdapter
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

        Public Overridable Function Fill(ByVal dataTable As DSArticuloCodigo.articuloDataTable, ByVal idcodigo As String) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT * FROM articulo WHERE idcodigo = @idcodigo", Me.Connection)
            cmd.Parameters.AddWithValue("@idcodigo", idcodigo)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
