' Finds every codbarras row whose ean equals a given code and loads them into a six-column typed
' table through the adapter's parameterised SELECT. The column names equal those of the SELECT, so
' rows land by name. The count Fill returns tells the caller how many rows were found: 0 means no
' row has the code, and 2 or more means several rows share it. The connection is kept by the
' adapter and reused on every call.
Imports System.Data.SqlClient

''' <summary>
''' The barcodes equal to a given code (table codbarras), in the hidden grid
''' CodbarrasArticuloDataGridView, whose fifth cell (idarticulo) names the article holding it.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSCodBarrasArticulo
    Inherits DataSet

    Private tablacodbarras As codbarrasDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCodBarrasArticulo"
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
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("fecha", GetType(Date))
            ' The grid reads the article from the fifth cell, so this column has to stay fifth, at
            ' index 4.
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("ean", GetType(String))
        End Sub
    End Class
End Class

Namespace DSCodBarrasArticuloTableAdapters

    Public Class codbarrasTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is built from the ConexionGestion setting only when none was
                ' assigned earlier. A connection set by the host before the first Fill is used as
                ' given.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The barcodes equal to ean; returns how many.</summary>
        Public Function Fill(ByVal dataTable As DSCodBarrasArticulo.codbarrasDataTable, ByVal ean As String) As Integer
            ' This is a plain equality test, not a LIKE pattern, and every row carrying the code
            ' comes back.
            Dim Comando As New SqlCommand("SELECT idcodigo, nli, descripcion, fecha, idarticulo, ean FROM dbo.codbarras WHERE ean = @ean", Me.Connection)
            Comando.Parameters.Add("@ean", SqlDbType.NVarChar, 50).Value = ean
            ' Clearing first keeps the table to the results of this lookup alone. Without it, the
            ' rows of an earlier code would stay beside the new ones.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
