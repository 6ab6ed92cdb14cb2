' Holds one typed table of barcode rows and fills it through its adapter, which runs a
' parameterised SELECT on the article key over its own connection and loads the result into that
' table. The DataSet must be created before Fill is called, because Fill writes into the table
' that codbarras exposes. The table's column names equal the SELECT's column names, so each value
' lands in the column of the same name.
Imports System.Data.SqlClient

''' <summary>
''' The barcodes of one article (table codbarras), shown in CodEANRadGridView.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSCodBarras
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and added to Tables, so the property returns the same table
    ''' that Fill loads.
    ''' </summary>
    Private tablacodbarras As codbarrasDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCodBarras"
        Me.tablacodbarras = New codbarrasDataTable()
        Me.Tables.Add(Me.tablacodbarras)
    End Sub

    Public ReadOnly Property codbarras() As codbarrasDataTable
        Get
            Return Me.tablacodbarras
        End Get
    End Property

    Public Class codbarrasDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("codbarras")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("ean", GetType(String))
        End Sub
    End Class
End Class

Namespace DSCodBarrasTableAdapters

    Public Class codbarrasTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is made on first use from the ConexionGestion setting unless one
                ' was assigned before. The same instance is then reused, so a later change to its
                ' ConnectionString applies to every following Fill.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The barcodes of article idarticulo; returns how many.</summary>
        Public Function Fill(ByVal dataTable As DSCodBarras.codbarrasDataTable, ByVal idarticulo As String) As Integer
            Dim Comando As New SqlCommand("SELECT idcodigo, idarticulo, fecha, ean FROM dbo.codbarras WHERE idarticulo = @idarticulo", Me.Connection)
            Comando.Parameters.Add("@idarticulo", SqlDbType.NVarChar, 50).Value = idarticulo
            ' With ClearBeforeFill False, a second Fill appends. The table has no primary key, so
            ' rows already loaded are added again rather than merged.
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards. The
            ' count is the number of rows added, which is 0 for an article with no barcodes.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
