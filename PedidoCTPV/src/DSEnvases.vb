''' <summary>
''' The containers table (envases) that the generated envasesTableAdapter fills and saves.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSEnvases
    Inherits DataSet

    Private tablaenvases As envasesDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSEnvases"
        Me.tablaenvases = New envasesDataTable()
        Me.Tables.Add(Me.tablaenvases)
    End Sub

    Public ReadOnly Property envases() As envasesDataTable
        Get
            Return Me.tablaenvases
        End Get
    End Property

    Public Class envasesDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("envases")
            ' New rows get negative keys until the INSERT hands back the identity.
            With Me.Columns.Add("idcodigo", GetType(Integer))
                .AutoIncrement = True
                ' Seed -1 with step -1 numbers rows in the order they are added. For example,
                ' three new containers get -1, -2 and -3, counting down away from zero.
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
            End With
            Me.Columns.Add("descripcion", GetType(String))
            Me.Columns.Add("tipo", GetType(Integer))
            Me.Columns.Add("peso", GetType(Double))
            Me.Columns.Add("observaciones", GetType(String))
            Me.Columns.Add("idmarca", GetType(Integer))
            Me.Columns.Add("idproveedor", GetType(Decimal))
            Me.Columns.Add("idpais", GetType(Integer))
            Me.Columns.Add("unidades", GetType(Double))
            Me.Columns.Add("codbarras", GetType(String))
            Me.Columns.Add("idvariedad", GetType(Integer))
            ' The key makes idcodigo unique, so a second row with the same value raises a
            ' ConstraintException. It also lets Rows.Find look a container up, and a fill merge
            ' fetched rows into matching ones instead of appending duplicates.
            Me.PrimaryKey = New DataColumn() {Me.Columns("idcodigo")}
        End Sub
    End Class
End Class
