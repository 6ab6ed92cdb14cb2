Imports System.Data.SqlClient

''' <summary>
''' One article looked up by a barcode: its own (codbarras) or one of the EAN codes that table
''' codbarras holds for it. Same columns as DSArticuloCodigo.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSArticuloEAN
    Inherits DataSet

    Private tablaarticulo As articuloDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticuloEAN"
        Me.tablaarticulo = New articuloDataTable()
        Me.Tables.Add(Me.tablaarticulo)
    End Sub

    Public ReadOnly Property articulo() As articuloDataTable
        Get
            Return Me.tablaarticulo
        End Get
    End Property

    ''' <summary>
    ''' No constructor is declared, so the implicit one calls the base New. The table gets the name
    ''' articulo and the same eighteen columns as DSArticuloCodigo.articuloDataTable.
    ''' </summary>
    Public Class articuloDataTable
        Inherits DSArticuloCodigo.articuloDataTable
    End Class
End Class

Namespace DSArticuloEANTableAdapters

    Public Class articuloTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is built on first use from the ConexionGestion setting and kept
                ' for later fills.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSArticuloEAN.articuloDataTable, ByVal codbarras As String) As Integer
            ' A single SELECT with OR returns each matching article once, even when the code is
            ' both its own codbarras and one of its EAN entries. Different articles matching by
            ' either route all come back, so the result can hold several rows.
            Dim Comando As New SqlCommand("SELECT " & DSArticuloCodigo.Columnas & " FROM dbo.articulo WHERE codbarras = @codbarras " &
                "OR idcodigo IN (SELECT idarticulo FROM dbo.codbarras WHERE ean = @codbarras)", Me.Connection)
            ' This one parameter fills both places @codbarras appears in the statement.
            Comando.Parameters.Add("@codbarras", SqlDbType.NVarChar).Value = codbarras
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
