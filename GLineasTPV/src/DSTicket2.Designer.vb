''' <summary>Typed DataSet: the lines of one ticket shown in RadGridView1 (gestion table tickets2).</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class DSTicket2
    Inherits Global.System.Data.DataSet

    Private tabletickets2 As tickets2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTicket2"
        Me.tabletickets2 = New tickets2DataTable()
        Me.Tables.Add(Me.tabletickets2)
    End Sub

    Public ReadOnly Property tickets2() As tickets2DataTable
        Get
            Return Me.tabletickets2
        End Get
    End Property

    Public Class tickets2DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tickets2")
            Me.Columns.Add("ejercicio", GetType(Integer))
            Me.Columns.Add("idcentro", GetType(Integer))
            Me.Columns.Add("serie", GetType(String))
            Me.Columns.Add("numero", GetType(Integer))
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("idarticulo", GetType(String))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("precio", GetType(Decimal))
            Me.Columns.Add("dto", GetType(Double))
            Me.Columns.Add("iva", GetType(Integer))
            Me.Columns.Add("idalmacen", GetType(Integer))
            Me.Columns.Add("canservida", GetType(Double))
        End Sub
    End Class
End Class

Namespace DSTicket2TableAdapters

    <Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class tickets2TableAdapter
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

        ''' <summary>The lines of ticket ejercicio/idcentro/serie/numero, in line order.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSTicket2.tickets2DataTable, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT ejercicio, idcentro, serie, numero, nli, idarticulo, descripcion, precio, dto, iva, idalmacen, canservida FROM tickets2 WHERE ejercicio = @ejercicio AND idcentro = @idcentro AND serie = @serie AND numero = @numero ORDER BY nli", Me.Connection)
            cmd.Parameters.AddWithValue("@ejercicio", ejercicio)
            cmd.Parameters.AddWithValue("@idcentro", idcentro)
            cmd.Parameters.AddWithValue("@serie", serie)
            cmd.Parameters.AddWithValue("@numero", numero)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class

    ''' <summary>The designer's manager of the DataSet's adapters: the members the control sets.</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
        End Enum

        Public Property BackupDataSetBeforeUpdate() As Boolean
        Public Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Public Property UpdateOrder() As UpdateOrderOption
    End Class

End Namespace
