''' <summary>
''' One bill to pay (table efectospagar), with the columns the bill entry panel binds.
''' </summary>
Partial Public Class DSEfectosPagarRegistro
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSEfectosPagarRegistro"
        Me.Tables.Add(New efectospagarDataTable())
    End Sub

    Public ReadOnly Property efectospagar() As efectospagarDataTable
        Get
            Return CType(Me.Tables("efectospagar"), efectospagarDataTable)
        End Get
    End Property

    Public Class efectospagarDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("efectospagar")
            Me.Columns.Add("fpago", GetType(Integer))
            Me.Columns.Add("idbanco", GetType(Integer))
            Me.Columns.Add("fvto", GetType(Date))
            Me.Columns.Add("femision", GetType(Date))
            Me.Columns.Add("importe", GetType(Decimal))
        End Sub
    End Class
End Class

Namespace DSEfectosPagarRegistroTableAdapters

    Public Class efectospagarTableAdapter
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

        ''' <summary>The bill nli of the document ejerciciodoc/centrodoc/seriedoc/numerodoc.</summary>
        Public Overridable Function Fill(ByVal dataTable As DSEfectosPagarRegistro.efectospagarDataTable, ByVal nli As Integer, ByVal ejerciciodoc As Integer, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer) As Integer
            Dim cmd As New Global.System.Data.SqlClient.SqlCommand("SELECT fpago, idbanco, fvto, femision, importe FROM efectospagar WHERE nli = @nli AND ejerciciodoc = @ejerciciodoc AND centrodoc = @centrodoc AND seriedoc = @seriedoc AND numerodoc = @numerodoc", Me.Connection)
            cmd.Parameters.AddWithValue("@nli", nli)
            cmd.Parameters.AddWithValue("@ejerciciodoc", ejerciciodoc)
            cmd.Parameters.AddWithValue("@centrodoc", centrodoc)
            cmd.Parameters.AddWithValue("@seriedoc", seriedoc)
            cmd.Parameters.AddWithValue("@numerodoc", numerodoc)
            Me._adapter.SelectCommand = cmd
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me._adapter.Fill(dataTable)
        End Function
    End Class
End Namespace
