Imports System.Data.SqlClient

''' <summary>
''' One article looked up by its code (idcodigo), with the 18 columns of ArticuloCodigoRadGridView.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSArticuloCodigo
    Inherits DataSet

    ''' <summary>The columns both article lookups select, in the grids' order.</summary>
    Friend Const Columnas As String = "idcodigo, descripcion, detalle, codbarras, codbarrasprov, ivasn, localizacion, iva, inventaria, controlexistencias, formaventa, pvptpv, dtotpv, cantultima, existencias, ultpreciocompra, coste, perdido"

    ''' <summary>
    ''' Created once in the constructor and never replaced, so the articulo property always hands
    ''' out this instance.
    ''' </summary>
    Private tablaarticulo As articuloDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticuloCodigo"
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
            ' The five text columns are added in one loop. The rest are added one by one because
            ' their types differ, keeping the order of Columnas.
            For Each Columna As String In New String() {"idcodigo", "descripcion", "detalle", "codbarras", "codbarrasprov"}
                Me.Columns.Add(Columna, GetType(String))
            Next
            ' Fill matches query columns to these by name. Each name here must equal one in
            ' Columnas, or that column stays null in every filled row.
            Me.Columns.Add("ivasn", GetType(Boolean))
            Me.Columns.Add("localizacion", GetType(String))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("inventaria", GetType(Boolean))
            Me.Columns.Add("controlexistencias", GetType(Boolean))
            Me.Columns.Add("formaventa", GetType(Integer))
            Me.Columns.Add("pvptpv", GetType(Decimal))
            Me.Columns.Add("dtotpv", GetType(Double))
            Me.Columns.Add("cantultima", GetType(Double))
            Me.Columns.Add("existencias", GetType(Double))
            Me.Columns.Add("ultpreciocompra", GetType(Decimal))
            Me.Columns.Add("coste", GetType(Decimal))
            Me.Columns.Add("perdido", GetType(Boolean))
        End Sub
    End Class
End Class

Namespace DSArticuloCodigoTableAdapters

    Public Class articuloTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is created on first read from the ConexionGestion setting. The
                ' setter lets a caller supply its own, and Nothing makes the next read rebuild it.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSArticuloCodigo.articuloDataTable, ByVal idcodigo As String) As Integer
            ' Columnas is joined in as text, but the code itself travels in @idcodigo, apart from
            ' the SQL. Any quote in it is compared literally.
            Dim Comando As New SqlCommand("SELECT " & DSArticuloCodigo.Columnas & " FROM dbo.articulo WHERE idcodigo = @idcodigo", Me.Connection)
            Comando.Parameters.Add("@idcodigo", SqlDbType.NVarChar).Value = idcodigo
            ' With clearing off, the table keeps earlier articles. The returned count then still
            ' tells whether this code found anything (0 when no article has it).
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
