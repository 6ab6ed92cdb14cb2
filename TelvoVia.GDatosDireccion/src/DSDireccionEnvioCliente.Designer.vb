Option Strict Off
Option Explicit On

'''<summary>
'''Typed DataSet of the customers' shipping addresses (table dirreccioneviocliente of gestion).
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSDireccionEnvioCliente")>  _
Partial Public Class DSDireccionEnvioCliente
    Inherits Global.System.Data.DataSet

    Private tabledirreccioneviocliente As dirreccionevioclienteDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property dirreccioneviocliente() As dirreccionevioclienteDataTable
        Get
            Return Me.tabledirreccioneviocliente
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "DSDireccionEnvioCliente"
        Me.tabledirreccioneviocliente = New dirreccionevioclienteDataTable()
        MyBase.Tables.Add(Me.tabledirreccioneviocliente)
    End Sub

    '''<summary>
    '''The columns of table dirreccioneviocliente; idcliente and nli make the key.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class dirreccionevioclienteDataTable
        Inherits Global.System.Data.TypedTableBase(Of dirreccionevioclienteRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "dirreccioneviocliente"
            Dim idcliente As Global.System.Data.DataColumn = Me.Columns.Add("idcliente", GetType(Decimal))
            Dim nli As Global.System.Data.DataColumn = Me.Columns.Add("nli", GetType(Decimal))
            Me.Columns.Add("direccion", GetType(String))
            Me.Columns.Add("poblacion", GetType(String))
            Me.Columns.Add("provincia", GetType(String))
            Me.Columns.Add("cpostal", GetType(String))
            Me.Columns.Add("telefono", GetType(String))
            Me.Columns.Add("contacto", GetType(String))
            Me.Columns.Add("fax", GetType(String))
            Me.Columns.Add("pais", GetType(String))
            Me.PrimaryKey = New Global.System.Data.DataColumn() {idcliente, nli}
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dirreccionevioclienteRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dirreccionevioclienteRow)
        End Function
    End Class

    Partial Public Class dirreccionevioclienteRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class

Namespace DSDireccionEnvioClienteTableAdapters

    '''<summary>
    '''The connection to gestion for table dirreccioneviocliente.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class dirreccionevioclienteTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Private _clearBeforeFill As Boolean

        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = New Global.System.Data.SqlClient.SqlConnection(Global.TelvoVia.My.MySettings.Default.gestion1ConnectionString)
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
            End Set
        End Property

        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
    End Class
End Namespace
