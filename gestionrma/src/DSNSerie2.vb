Imports System.Data.SqlClient

''' <summary>
''' The one RMA note clicked in the grid (table nserie2), bound to the date picker and the
''' description box; TableAdapterManager.UpdateAll writes its changes back.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSNSerie2
    Inherits DataSet

    ''' <summary>
    ''' The single table instance, shared by the nserie2 property, both Fill and Update, and the
    ''' controls bound to it.
    ''' </summary>
    Private tablanserie2 As nserie2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSNSerie2"
        Me.tablanserie2 = New nserie2DataTable()
        Me.Tables.Add(Me.tablanserie2)
    End Sub

    Public ReadOnly Property nserie2() As nserie2DataTable
        Get
            Return Me.tablanserie2
        End Get
    End Property

    Public Class nserie2DataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("nserie2")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("nserie", GetType(String))
            ' The column order differs from DSGestionesNSerie2's table (descripcion comes before
            ' fecha). Fill maps columns by name, so the order matters only to code that reads
            ' cells by index.
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("idusuario", GetType(Integer))
            Me.Columns.Add("archivos", GetType(String))
        End Sub
    End Class
End Class

Namespace DSNSerie2TableAdapters

    Public Class nserie2TableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' Created lazily from ConexionGestion, the same way as the grid's adapter. Fill
                ' and all three Update commands go through this one connection.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The note whose idcodigo is given.</summary>
        Public Function Fill(ByVal dataTable As DSNSerie2.nserie2DataTable, ByVal idcodigo As Integer) As Integer
            Dim Comando As New SqlCommand("SELECT idcodigo, nserie, descripcion, fecha, nli, idusuario, archivos FROM dbo.nserie2 WHERE idcodigo = @idcodigo", Me.Connection)
            Comando.Parameters.Add("@idcodigo", SqlDbType.Int).Value = idcodigo
            ' After Clear, an idcodigo with no matching row leaves the table empty and Fill
            ' returns 0, so the bound editors show no note.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function

        ''' <summary>Writes the table's added, changed and deleted notes; returns the rows written.</summary>
        Public Function Update(ByVal dataTable As DSNSerie2.nserie2DataTable) As Integer
            ' A new adapter and new commands are built on every call. The adapter opens and closes
            ' the shared connection itself.
            Dim Adaptador As New SqlDataAdapter()
            ' idcodigo is left out and the command returns no row, so a newly inserted note's
            ' database idcodigo is not copied back into its DataRow.
            Adaptador.InsertCommand = New SqlCommand("INSERT INTO dbo.nserie2 (nserie, descripcion, fecha, nli, idusuario, archivos) VALUES (@nserie, @descripcion, @fecha, @nli, @idusuario, @archivos)", Me.Connection)
            Adaptador.UpdateCommand = New SqlCommand("UPDATE dbo.nserie2 SET nserie = @nserie, descripcion = @descripcion, fecha = @fecha, nli = @nli, idusuario = @idusuario, archivos = @archivos WHERE idcodigo = @idcodigo", Me.Connection)
            Adaptador.DeleteCommand = New SqlCommand("DELETE FROM dbo.nserie2 WHERE idcodigo = @idcodigo", Me.Connection)
            ' The six value parameters are bound by source column to each row's current values,
            ' and they are shared by the insert and update commands.
            For Each Comando As SqlCommand In New SqlCommand() {Adaptador.InsertCommand, Adaptador.UpdateCommand}
                Comando.Parameters.Add("@nserie", SqlDbType.NVarChar, 250, "nserie")
                Comando.Parameters.Add("@descripcion", SqlDbType.NVarChar, 1000, "descripcion")
                Comando.Parameters.Add("@fecha", SqlDbType.DateTime, 0, "fecha")
                Comando.Parameters.Add("@nli", SqlDbType.Int, 0, "nli")
                Comando.Parameters.Add("@idusuario", SqlDbType.Int, 0, "idusuario")
                Comando.Parameters.Add("@archivos", SqlDbType.NVarChar, 250, "archivos")
            Next
            ' Original is used so the WHERE finds the row by the idcodigo it had when it was
            ' loaded. A deleted row holds only Original values, so Current would fail for the
            ' delete command.
            Adaptador.UpdateCommand.Parameters.Add("@idcodigo", SqlDbType.Int, 0, "idcodigo").SourceVersion = DataRowVersion.Original
            Adaptador.DeleteCommand.Parameters.Add("@idcodigo", SqlDbType.Int, 0, "idcodigo").SourceVersion = DataRowVersion.Original
            ' Rows are handled one at a time: Added rows run the insert, Modified rows run the
            ' update, Deleted rows run the delete, and Unchanged rows are skipped. An update or
            ' delete that affects 0 rows raises DBConcurrencyException.
            Return Adaptador.Update(dataTable)
        End Function
    End Class

    ''' <summary>Writes the changes of a DSNSerie2 through its adapter.</summary>
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        ''' <summary>
        ''' UpdateAll reads neither of these two properties.
        ''' </summary>
        Public Property BackupDataSetBeforeUpdate() As Boolean
        Public Property UpdateOrder() As UpdateOrderOption
        ''' <summary>
        ''' Must be set before UpdateAll is called on a DataSet that has changes; otherwise the call
        ''' dereferences Nothing.
        ''' </summary>
        Public Property nserie2TableAdapter() As nserie2TableAdapter

        ''' <summary>Writes every change of the DataSet; returns the rows written.</summary>
        Public Function UpdateAll(ByVal dataSet As DSNSerie2) As Integer
            ' With no pending changes, this returns 0 without touching the adapter or the
            ' database.
            If Not dataSet.HasChanges() Then Return 0
            Return Me.nserie2TableAdapter.Update(dataSet.nserie2)
        End Function
    End Class
End Namespace
