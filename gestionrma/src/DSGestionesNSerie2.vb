Imports System.Data.SqlClient

''' <summary>
''' The RMA notes of one serial number (table nserie2), shown in GestionRMARadGridView.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSGestionesNSerie2
    Inherits DataSet

    ''' <summary>
    ''' The DataSet's only table, created once in the constructor; the nserie2 property returns this
    ''' same instance, so the grid's bindings and Fill both work on it.
    ''' </summary>
    Private tablanserie2 As nserie2DataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSGestionesNSerie2"
        Me.tablanserie2 = New nserie2DataTable()
        ' Adding the table to Tables makes it part of the DataSet, so DataSet-wide operations such
        ' as HasChanges and Clear include it.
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
            ' Fill's SqlDataAdapter matches result columns to these columns by name, so the names
            ' and types here must match the SELECT in Fill.
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("nserie", GetType(String))
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("nli", GetType(Integer))
            Me.Columns.Add("idusuario", GetType(Integer))
            Me.Columns.Add("archivos", GetType(String))
        End Sub
    End Class
End Class

Namespace DSGestionesNSerie2TableAdapters

    Public Class nserie2TableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        ''' <summary>
        ''' True by default, so each Fill replaces the rows with one serial number's notes. The
        ''' table has no primary key, so with False a second Fill of the same serial appends
        ''' duplicate rows.
        ''' </summary>
        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' Created on first read from the current ConexionGestion setting. Changing the
                ' setting later does not affect a connection that already exists, so a retarget
                ' must change this connection's ConnectionString.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The notes of serial number nserie; returns how many.</summary>
        Public Function Fill(ByVal dataTable As DSGestionesNSerie2.nserie2DataTable, ByVal nserie As String) As Integer
            Dim Comando As New SqlCommand("SELECT idcodigo, nserie, fecha, descripcion, nli, idusuario, archivos FROM dbo.nserie2 WHERE nserie = @nserie", Me.Connection)
            Comando.Parameters.Add("@nserie", SqlDbType.NVarChar, 250).Value = nserie
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' SqlDataAdapter.Fill opens the closed connection, closes it again afterwards, and
            ' returns the number of rows it added.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class

    ''' <summary>The designer's manager of this DataSet; it holds no adapter.</summary>
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' Nothing in this class reads UpdateOrder or BackupDataSetBeforeUpdate; they only hold
        ''' values.
        ''' </summary>
        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        Public Property BackupDataSetBeforeUpdate() As Boolean
        Public Property UpdateOrder() As UpdateOrderOption
    End Class
End Namespace
