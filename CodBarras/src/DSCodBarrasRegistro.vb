' Loads one barcode, chosen by its idcodigo, into a table of just fecha and ean, the two fields
' the editors bind to. The key itself is not loaded, so a caller that needs it after Fill must
' keep it. The adapter creates its connection from the settings the first time it is used, unless
' one was already assigned.
Imports System.Data.SqlClient

''' <summary>
''' The one barcode clicked in the grid (table codbarras), bound to the date picker and the code box.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSCodBarrasRegistro
    Inherits DataSet

    Private tablacodbarras As codbarrasDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSCodBarrasRegistro"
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
            Me.Columns.Add("fecha", GetType(Date))
            Me.Columns.Add("ean", GetType(String))
        End Sub
    End Class
End Class

Namespace DSCodBarrasRegistroTableAdapters

    Public Class codbarrasTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        ''' <summary>The barcode whose idcodigo is given.</summary>
        Public Function Fill(ByVal dataTable As DSCodBarrasRegistro.codbarrasDataTable, ByVal idcodigo As Integer) As Integer
            ' An id that matches no row leaves the table empty after the clear, and Fill returns
            ' 0.
            Dim Comando As New SqlCommand("SELECT fecha, ean FROM dbo.codbarras WHERE idcodigo = @idcodigo", Me.Connection)
            ' The parameter is typed Int to match the Integer argument, so the id is passed as a
            ' number rather than as text.
            Comando.Parameters.Add("@idcodigo", SqlDbType.Int).Value = idcodigo
            ' Clearing makes each click replace the previous row. With ClearBeforeFill False, each
            ' click would add another row beside the earlier ones.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
