Imports System.Data.SqlClient

''' <summary>
''' The warehouses for GComboboxAlmacen: idalmacen and descripcion of table almacen.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSAlmacen
    Inherits DataSet

    ''' <summary>
    ''' The one table of this set, created in the constructor and returned by the almacen property,
    ''' so callers and the adapter share this same instance.
    ''' </summary>
    Private tablaalmacen As almacenDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSAlmacen"
        Me.tablaalmacen = New almacenDataTable()
        Me.Tables.Add(Me.tablaalmacen)
    End Sub

    Public ReadOnly Property almacen() As almacenDataTable
        Get
            Return Me.tablaalmacen
        End Get
    End Property

    Public Class almacenDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("almacen")
            Me.Columns.Add("idalmacen", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
        End Sub
    End Class
End Class

Namespace DSAlmacenTableAdapters

    Public Class almacenTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is built lazily from the ConexionGestion setting on first read.
                ' Assigning Nothing through the setter makes the next read build a fresh one.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSAlmacen.almacenDataTable) As Integer
            Dim Comando As New SqlCommand("SELECT idalmacen, descripcion FROM dbo.almacen", Me.Connection)
            ' With ClearBeforeFill off, rows are appended rather than merged, because the table
            ' has no primary key. A second Fill would then list every warehouse twice.
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
            ' afterwards. The returned count is the number of rows added.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
