Imports System.Data.SqlClient

''' <summary>
''' The VAT rates for IVARadComboBox: idiva and descripcion of table iva.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSIva
    Inherits DataSet

    ''' <summary>
    ''' Set only in the constructor and returned by the Iva property.
    ''' </summary>
    Private tablaIva As IvaDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSIva"
        Me.tablaIva = New IvaDataTable()
        Me.Tables.Add(Me.tablaIva)
    End Sub

    Public ReadOnly Property Iva() As IvaDataTable
        Get
            Return Me.tablaIva
        End Get
    End Property

    Public Class IvaDataTable
        Inherits DataTable

        Public Sub New()
            ' The table is named Iva while the query reads dbo.iva. Fill matches result columns to
            ' this table by column name, so the table name plays no part.
            MyBase.New("Iva")
            Me.Columns.Add("idiva", GetType(Integer))
            Me.Columns.Add("descripcion", GetType(String))
        End Sub
    End Class
End Class

Namespace DSIvaTableAdapters

    Public Class IvaTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As SqlConnection

        Public Property ClearBeforeFill() As Boolean = True

        Friend Property Connection() As SqlConnection
            Get
                ' The connection is created lazily from the ConexionGestion setting. A connection
                ' assigned through the setter is used as is.
                If Me._connection Is Nothing Then Me._connection = New SqlConnection(My.Settings.ConexionGestion)
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DSIva.IvaDataTable) As Integer
            Dim Comando As New SqlCommand("SELECT idiva, descripcion FROM dbo.iva", Me.Connection)
            ' With clearing off, the rates are appended again, since no primary key lets Fill
            ' merge them.
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' Fill opens and closes the connection itself when it is closed, and returns the
            ' number of rates loaded.
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function
    End Class
End Namespace
