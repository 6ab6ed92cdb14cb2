
'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public Class almacenTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                Me.InitConnection
            End If
            Return Me._connection
        End Get
        Set
            Me._connection = value
            If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                Me.Adapter.InsertCommand.Connection = value
            End If
            If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                Me.Adapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                Me.Adapter.UpdateCommand.Connection = value
            End If
            Dim i As Integer = 0
            Do While (i < Me.CommandCollection.Length)
                If (Not (Me.CommandCollection(i)) Is Nothing) Then
                    CType(Me.CommandCollection(i),Global.System.Data.SqlClient.SqlCommand).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.CommandCollection.Length)
                Me.CommandCollection(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.DeleteCommand) Is Nothing)) Then
                Me.Adapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.InsertCommand) Is Nothing)) Then
                Me.Adapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.UpdateCommand) Is Nothing)) Then
                Me.Adapter.UpdateCommand.Transaction = Me._transaction
            End If
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected ReadOnly Property CommandCollection() As Global.System.Data.SqlClient.SqlCommand()
        Get
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = "almacen"
        tableMapping.ColumnMappings.Add("idalmacen", "idalmacen")
        tableMapping.ColumnMappings.Add("descripcion", "descripcion")
        tableMapping.ColumnMappings.Add("direccion", "direccion")
        tableMapping.ColumnMappings.Add("poblacion", "poblacion")
        tableMapping.ColumnMappings.Add("codpostal", "codpostal")
        tableMapping.ColumnMappings.Add("provincia", "provincia")
        tableMapping.ColumnMappings.Add("pais", "pais")
        tableMapping.ColumnMappings.Add("observaciones", "observaciones")
        tableMapping.ColumnMappings.Add("fecalta", "fecalta")
        tableMapping.ColumnMappings.Add("telefono", "telefono")
        Me._adapter.TableMappings.Add(tableMapping)
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = "DELETE FROM [dbo].[almacen] WHERE (([idalmacen] = @Original_idalmacen) AND ([des"& _ 
            "cripcion] = @Original_descripcion) AND ([direccion] = @Original_direccion) AND ("& _ 
            "[poblacion] = @Original_poblacion) AND ([codpostal] = @Original_codpostal) AND ("& _ 
            "[provincia] = @Original_provincia) AND ([pais] = @Original_pais) AND ([observaci"& _ 
            "ones] = @Original_observaciones) AND ([fecalta] = @Original_fecalta) AND ([telef"& _ 
            "ono] = @Original_telefono))"
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_idalmacen", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "idalmacen", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_descripcion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "descripcion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_direccion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "direccion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_poblacion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "poblacion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_codpostal", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "codpostal", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_provincia", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "provincia", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_pais", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "pais", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_observaciones", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "observaciones", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_fecalta", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "fecalta", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_telefono", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "telefono", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = "INSERT INTO [dbo].[almacen] ([descripcion], [direccion], [poblacion], [codpostal]"& _ 
            ", [provincia], [pais], [observaciones], [fecalta], [telefono]) VALUES (@descripci"& _ 
            "on, @direccion, @poblacion, @codpostal, @provincia, @pais, @observaciones, @fecal"& _ 
            "ta, @telefono);"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SELECT idalmacen, descripcion, direccion, poblacio"& _ 
            "n, codpostal, provincia, pais, observaciones, fecalta, telefono FROM almacen WHE"& _ 
            "RE (idalmacen = SCOPE_IDENTITY())"
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@descripcion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "descripcion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@direccion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "direccion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@poblacion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "poblacion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@codpostal", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "codpostal", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@provincia", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "provincia", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@pais", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "pais", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@observaciones", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "observaciones", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@fecalta", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "fecalta", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@telefono", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "telefono", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = "UPDATE [dbo].[almacen] SET [descripcion] = @descripcion, [direccion] = @direccion"& _ 
            ", [poblacion] = @poblacion, [codpostal] = @codpostal, [provincia] = @provincia, "& _ 
            "[pais] = @pais, [observaciones] = @observaciones, [fecalta] = @fecalta, [telefono"& _ 
            "] = @telefono WHERE (([idalmacen] = @Original_idalmacen) AND ([descripcion] = @O"& _ 
            "riginal_descripcion) AND ([direccion] = @Original_direccion) AND ([poblacion] = "& _ 
            "@Original_poblacion) AND ([codpostal] = @Original_codpostal) AND ([provincia] = "& _ 
            "@Original_provincia) AND ([pais] = @Original_pais) AND ([observaciones] = @Origi"& _ 
            "nal_observaciones) AND ([fecalta] = @Original_fecalta) AND ([telefono] = @Origin"& _ 
            "al_telefono));"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SELECT idalmacen, descripcion,"& _ 
            " direccion, poblacion, codpostal, provincia, pais, observaciones, fecalta, telefo"& _ 
            "no FROM almacen WHERE (idalmacen = @idalmacen)"
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@descripcion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "descripcion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@direccion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "direccion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@poblacion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "poblacion", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@codpostal", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "codpostal", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@provincia", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "provincia", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@pais", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "pais", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@observaciones", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "observaciones", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@fecalta", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "fecalta", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@telefono", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "telefono", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_idalmacen", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "idalmacen", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_descripcion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "descripcion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_direccion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "direccion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_poblacion", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "poblacion", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_codpostal", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "codpostal", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_provincia", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "provincia", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_pais", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "pais", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_observaciones", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "observaciones", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_fecalta", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "fecalta", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_telefono", Global.System.Data.SqlDbType.[Char], 0, Global.System.Data.ParameterDirection.Input, 0, 0, "telefono", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@idalmacen", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "idalmacen", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        Me._connection.ConnectionString = My.Settings.ConexionGestion
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        Me._commandCollection(0).CommandText = "SELECT idalmacen, descripcion, direccion, poblacion, codpostal, provincia, pais, o"& _ 
            "bservaciones, fecalta, telefono FROM dbo.almacen"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Overridable Function Fill(ByVal dataTable As DSAlmacen.almacenDataTable) As Integer
        Me.Adapter.SelectCommand = Me.CommandCollection(0)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Overridable Function GetData() As DSAlmacen.almacenDataTable
        Me.Adapter.SelectCommand = Me.CommandCollection(0)
        Dim dataTable As DSAlmacen.almacenDataTable = New DSAlmacen.almacenDataTable()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function Update(ByVal dataTable As DSAlmacen.almacenDataTable) As Integer
        Return Me.Adapter.Update(dataTable)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function Update(ByVal dataSet As DSAlmacen) As Integer
        Return Me.Adapter.Update(dataSet, "almacen")
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(dataRows)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, true)>  _
    Public Overloads Overridable Function Delete(ByVal Original_idalmacen As Integer, ByVal Original_descripcion As String, ByVal Original_direccion As String, ByVal Original_poblacion As String, ByVal Original_codpostal As String, ByVal Original_provincia As String, ByVal Original_pais As String, ByVal Original_observaciones As String, ByVal Original_fecalta As Date, ByVal Original_telefono As String) As Integer
        Me.Adapter.DeleteCommand.Parameters(0).Value = CType(Original_idalmacen,Integer)
        If (Original_descripcion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_descripcion")
        Else
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(Original_descripcion,String)
        End If
        If (Original_direccion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_direccion")
        Else
            Me.Adapter.DeleteCommand.Parameters(2).Value = CType(Original_direccion,String)
        End If
        If (Original_poblacion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_poblacion")
        Else
            Me.Adapter.DeleteCommand.Parameters(3).Value = CType(Original_poblacion,String)
        End If
        If (Original_codpostal Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_codpostal")
        Else
            Me.Adapter.DeleteCommand.Parameters(4).Value = CType(Original_codpostal,String)
        End If
        If (Original_provincia Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_provincia")
        Else
            Me.Adapter.DeleteCommand.Parameters(5).Value = CType(Original_provincia,String)
        End If
        If (Original_pais Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_pais")
        Else
            Me.Adapter.DeleteCommand.Parameters(6).Value = CType(Original_pais,String)
        End If
        If (Original_observaciones Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_observaciones")
        Else
            Me.Adapter.DeleteCommand.Parameters(7).Value = CType(Original_observaciones,String)
        End If
        Me.Adapter.DeleteCommand.Parameters(8).Value = CType(Original_fecalta,Date)
        If (Original_telefono Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_telefono")
        Else
            Me.Adapter.DeleteCommand.Parameters(9).Value = CType(Original_telefono,String)
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.DeleteCommand.Connection.State
        If ((Me.Adapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.DeleteCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.Adapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.DeleteCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
    Public Overloads Overridable Function Insert(ByVal descripcion As String, ByVal direccion As String, ByVal poblacion As String, ByVal codpostal As String, ByVal provincia As String, ByVal pais As String, ByVal observaciones As String, ByVal fecalta As Date, ByVal telefono As String) As Integer
        If (descripcion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("descripcion")
        Else
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(descripcion,String)
        End If
        If (direccion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("direccion")
        Else
            Me.Adapter.InsertCommand.Parameters(1).Value = CType(direccion,String)
        End If
        If (poblacion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("poblacion")
        Else
            Me.Adapter.InsertCommand.Parameters(2).Value = CType(poblacion,String)
        End If
        If (codpostal Is Nothing) Then
            Throw New Global.System.ArgumentNullException("codpostal")
        Else
            Me.Adapter.InsertCommand.Parameters(3).Value = CType(codpostal,String)
        End If
        If (provincia Is Nothing) Then
            Throw New Global.System.ArgumentNullException("provincia")
        Else
            Me.Adapter.InsertCommand.Parameters(4).Value = CType(provincia,String)
        End If
        If (pais Is Nothing) Then
            Throw New Global.System.ArgumentNullException("pais")
        Else
            Me.Adapter.InsertCommand.Parameters(5).Value = CType(pais,String)
        End If
        If (observaciones Is Nothing) Then
            Throw New Global.System.ArgumentNullException("observaciones")
        Else
            Me.Adapter.InsertCommand.Parameters(6).Value = CType(observaciones,String)
        End If
        Me.Adapter.InsertCommand.Parameters(7).Value = CType(fecalta,Date)
        If (telefono Is Nothing) Then
            Throw New Global.System.ArgumentNullException("telefono")
        Else
            Me.Adapter.InsertCommand.Parameters(8).Value = CType(telefono,String)
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
        If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.InsertCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.InsertCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Overloads Overridable Function Update(ByVal descripcion As String, ByVal direccion As String, ByVal poblacion As String, ByVal codpostal As String, ByVal provincia As String, ByVal pais As String, ByVal observaciones As String, ByVal fecalta As Date, ByVal telefono As String, ByVal Original_idalmacen As Integer, ByVal Original_descripcion As String, ByVal Original_direccion As String, ByVal Original_poblacion As String, ByVal Original_codpostal As String, ByVal Original_provincia As String, ByVal Original_pais As String, ByVal Original_observaciones As String, ByVal Original_fecalta As Date, ByVal Original_telefono As String, ByVal idalmacen As Integer) As Integer
        If (descripcion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("descripcion")
        Else
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(descripcion,String)
        End If
        If (direccion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("direccion")
        Else
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(direccion,String)
        End If
        If (poblacion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("poblacion")
        Else
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(poblacion,String)
        End If
        If (codpostal Is Nothing) Then
            Throw New Global.System.ArgumentNullException("codpostal")
        Else
            Me.Adapter.UpdateCommand.Parameters(3).Value = CType(codpostal,String)
        End If
        If (provincia Is Nothing) Then
            Throw New Global.System.ArgumentNullException("provincia")
        Else
            Me.Adapter.UpdateCommand.Parameters(4).Value = CType(provincia,String)
        End If
        If (pais Is Nothing) Then
            Throw New Global.System.ArgumentNullException("pais")
        Else
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(pais,String)
        End If
        If (observaciones Is Nothing) Then
            Throw New Global.System.ArgumentNullException("observaciones")
        Else
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(observaciones,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(7).Value = CType(fecalta,Date)
        If (telefono Is Nothing) Then
            Throw New Global.System.ArgumentNullException("telefono")
        Else
            Me.Adapter.UpdateCommand.Parameters(8).Value = CType(telefono,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(9).Value = CType(Original_idalmacen,Integer)
        If (Original_descripcion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_descripcion")
        Else
            Me.Adapter.UpdateCommand.Parameters(10).Value = CType(Original_descripcion,String)
        End If
        If (Original_direccion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_direccion")
        Else
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(Original_direccion,String)
        End If
        If (Original_poblacion Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_poblacion")
        Else
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(Original_poblacion,String)
        End If
        If (Original_codpostal Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_codpostal")
        Else
            Me.Adapter.UpdateCommand.Parameters(13).Value = CType(Original_codpostal,String)
        End If
        If (Original_provincia Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_provincia")
        Else
            Me.Adapter.UpdateCommand.Parameters(14).Value = CType(Original_provincia,String)
        End If
        If (Original_pais Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_pais")
        Else
            Me.Adapter.UpdateCommand.Parameters(15).Value = CType(Original_pais,String)
        End If
        If (Original_observaciones Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_observaciones")
        Else
            Me.Adapter.UpdateCommand.Parameters(16).Value = CType(Original_observaciones,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(17).Value = CType(Original_fecalta,Date)
        If (Original_telefono Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_telefono")
        Else
            Me.Adapter.UpdateCommand.Parameters(18).Value = CType(Original_telefono,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(19).Value = CType(idalmacen,Integer)
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
        If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.UpdateCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.UpdateCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Overloads Overridable Function Update(ByVal descripcion As String, ByVal direccion As String, ByVal poblacion As String, ByVal codpostal As String, ByVal provincia As String, ByVal pais As String, ByVal observaciones As String, ByVal fecalta As Date, ByVal telefono As String, ByVal Original_idalmacen As Integer, ByVal Original_descripcion As String, ByVal Original_direccion As String, ByVal Original_poblacion As String, ByVal Original_codpostal As String, ByVal Original_provincia As String, ByVal Original_pais As String, ByVal Original_observaciones As String, ByVal Original_fecalta As Date, ByVal Original_telefono As String) As Integer
        Return Me.Update(descripcion, direccion, poblacion, codpostal, provincia, pais, observaciones, fecalta, telefono, Original_idalmacen, Original_descripcion, Original_direccion, Original_poblacion, Original_codpostal, Original_provincia, Original_pais, Original_observaciones, Original_fecalta, Original_telefono, Original_idalmacen)
    End Function

End Class
