''' <summary>
''' One article looked up by its bar code (table articulo), with the same columns as DSArticuloCodigo.
''' </summary>
Partial Public Class DSArticuloEAN
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSArticuloEAN"
        Me.Tables.Add(New articuloDataTable())
    End Sub

    Public ReadOnly Property articulo() As articuloDataTable
        Get
            Return CType(Me.Tables("articulo"), articuloDataTable)
        End Get
    End Property

    Public Class articuloDataTable
        Inherits DSArticuloCodigo.articuloDataTable
    End Class
End Class

Namespace DSArticuloEANTableAdapters

    ''' <summary>Reads the article with this bar code into DSArticuloEAN.articulo.</summary>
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

        Public Overridable Function Fill(ByVal dataTable As DSArticuloEAN.articuloDataTable, ByVal codbarras As String) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT * FROM articulo WHERE codbarras = @codbarras", Me.Connection)
            cmd.Parameters.AddWithValue("@codbarras", codbarras)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
