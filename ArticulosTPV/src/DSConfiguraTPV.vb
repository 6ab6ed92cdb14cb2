Imports System.Data.SqlClient

''' <summary>
''' The settings of one till terminal (table configtpv): which checkout buttons it shows, its
''' printer, customer display and scale.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class DSConfiguraTPV
    Inherits DataSet

    ''' <summary>The bit columns, one for each BotonCheck of the settings panel, in its order.</summary>
    Friend Shared ReadOnly Botones As String() = {"modificarprecio", "descuentolinea", "devolucion", "abrircajon", "factura", "parking", "entrega", "dtogeneral", "siniva", "albaran", "bonificacion", "invitacion", "historico", "productos", "consumointerno", "credito"}

    ''' <summary>
    ''' The single table of the set, with one row per terminal once filled.
    ''' </summary>
    Private tablaconfigtpv As configtpvDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSConfiguraTPV"
        Me.tablaconfigtpv = New configtpvDataTable()
        Me.Tables.Add(Me.tablaconfigtpv)
    End Sub

    Public ReadOnly Property configtpv() As configtpvDataTable
        Get
            Return Me.tablaconfigtpv
        End Get
    End Property

    Public Class configtpvDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("configtpv")
            ' The terminal comes first, then one bit column per Botones entry in array order, then
            ' the device columns. Update builds its SQL from exactly these columns, so each one
            ' must exist in dbo.configtpv.
            Me.Columns.Add("terminal", GetType(Integer))
            For Each Columna As String In Botones
                ' With DefaultValue False, a row made by NewRow (as GuardaConfiguracion does for a
                ' new terminal) has every switch off instead of DBNull, which CBool in
                ' CargaConfiguracion would reject.
                Me.Columns.Add(Columna, GetType(Boolean)).DefaultValue = False
            Next
            Me.Columns.Add("impresora", GetType(String)).DefaultValue = ""
            Me.Columns.Add("visor", GetType(Boolean)).DefaultValue = False
            Me.Columns.Add("visorpuerto", GetType(String)).DefaultValue = ""
            Me.Columns.Add("visorconfiguracion", GetType(String)).DefaultValue = ""
            Me.Columns.Add("balanza", GetType(Boolean)).DefaultValue = False
            Me.Columns.Add("balanzapuerto", GetType(String)).DefaultValue = ""
            Me.Columns.Add("balanzaconfiguracion", GetType(String)).DefaultValue = ""
            ' The key on terminal lets Rows.Find locate a terminal's row. It also makes a repeated
            ' Fill refresh that row instead of adding a second copy.
            Me.PrimaryKey = New DataColumn() {Me.Columns("terminal")}
        End Sub
    End Class
End Class

Namespace DSConfiguraTPVTableAdapters

    Public Class configtpvTableAdapter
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

        Public Function Fill(ByVal dataTable As DSConfiguraTPV.configtpvDataTable, ByVal terminal As Integer) As Integer
            ' SELECT * matches columns by name. Any extra column in dbo.configtpv is added to the
            ' table and then included in Update's column list.
            Dim Comando As New SqlCommand("SELECT * FROM dbo.configtpv WHERE terminal = @terminal", Me.Connection)
            Comando.Parameters.Add("@terminal", SqlDbType.Int).Value = terminal
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return New SqlDataAdapter(Comando).Fill(dataTable)
        End Function

        ''' <summary>Inserts the new rows of dataTable and writes the changed ones back.</summary>
        Public Function Update(ByVal dataTable As DSConfiguraTPV.configtpvDataTable) As Integer
            Dim Columnas As New List(Of String)
            For Each Columna As DataColumn In dataTable.Columns
                ' The terminal is left out of Columnas because it is the key. It is written
                ' separately: first in the INSERT and in the WHERE of the UPDATE.
                If Columna.ColumnName <> "terminal" Then Columnas.Add(Columna.ColumnName)
            Next
            Dim Adaptador As New SqlDataAdapter()
            ' For columns a and b this builds "INSERT INTO dbo.configtpv (terminal, a, b) VALUES
            ' (@terminal, @a, @b)".
            Adaptador.InsertCommand = Comando(dataTable, "INSERT INTO dbo.configtpv (terminal, " & String.Join(", ", Columnas) & ") VALUES (@terminal, @" & String.Join(", @", Columnas) & ")")
            ' For the same columns this gives "UPDATE dbo.configtpv SET a = @a, b = @b WHERE
            ' terminal = @terminal".
            Adaptador.UpdateCommand = Comando(dataTable, "UPDATE dbo.configtpv SET " & String.Join(", ", Columnas.Select(Function(c) c & " = @" & c)) & " WHERE terminal = @terminal")
            ' The adapter runs InsertCommand for Added rows and UpdateCommand for Modified ones,
            ' then accepts the changes. Unchanged rows send nothing. It returns the number of rows
            ' affected.
            Return Adaptador.Update(dataTable)
        End Function

        ' A command over Sql with one parameter for each column of dataTable, taken from the row.
        Private Function Comando(ByVal dataTable As DataTable, ByVal Sql As String) As SqlCommand
            Dim Resultado As New SqlCommand(Sql, Me.Connection)
            For Each Columna As DataColumn In dataTable.Columns
                ' Boolean maps to Bit and Integer to Int; every other column type, which here is
                ' the string columns, goes as NVarChar.
                Dim Tipo As SqlDbType = If(Columna.DataType Is GetType(Boolean), SqlDbType.Bit, If(Columna.DataType Is GetType(Integer), SqlDbType.Int, SqlDbType.NVarChar))
                ' Size 0 with the column name as SourceColumn, so the adapter loads each row's own
                ' values into the parameters. One command therefore serves every row.
                Resultado.Parameters.Add("@" & Columna.ColumnName, Tipo, 0, Columna.ColumnName)
            Next
            Return Resultado
        End Function
    End Class
End Namespace
