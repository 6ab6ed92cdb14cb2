Imports System.Data.SqlClient

''' <summary>
''' The sections shown on the till (visibletpv) for the touch buttons (SeccionDataGridView).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSSeccion
    Inherits DataSet

    Private tablaseccion As seccionDataTable

    ''' <summary>
    ''' Builds the set and adds its single seccion table.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSSeccion"
        Me.tablaseccion = New seccionDataTable()
        Me.Tables.Add(Me.tablaseccion)
    End Sub

    Public ReadOnly Property seccion() As seccionDataTable
        Get
            Return Me.tablaseccion
        End Get
    End Property

    Public Class seccionDataTable
        Inherits DataTable

        Public Sub New()
            ' There is no primary key, so rows are never merged and ClearBeforeFill alone prevents
            ' duplicates.
            MyBase.New("seccion")
            Me.Columns.Add("idcodigo", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("visibleweb", GetType(Boolean))
            Me.Columns.Add("visibletpv", GetType(Boolean))
            Me.Columns.Add("imagen", GetType(String))
        End Sub
    End Class
End Class

Namespace DSSeccionTableAdapters

    Public Class seccionTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        ''' <summary>
        ''' Clearing first matters because UserControl1 reads SeccionBindingSource.Count right after
        ''' Fill to get TotalSecciones.
        ''' </summary>
        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' Lazily made from the setting; ActualizaCadena replaces its ConnectionString
                ' before the first Fill.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSSeccion.seccionDataTable) As Integer
            ' Only sections with visibletpv = 1 are loaded, ordered by idcodigo, so the
            ' five-button pages step through codes in ascending order. visibleweb is loaded, but
            ' the query does not filter on it.
            Dim Comando As New SqlCommand("SELECT idcodigo, descripcion, visibleweb, visibletpv, imagen FROM dbo.seccion WHERE visibletpv = 1 ORDER BY idcodigo", Me.Connection)
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
