'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSCampana"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class DSCampana
    Inherits Global.System.Data.DataSet

    Private tablecampana As campanaDataTable

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("campana")) Is Nothing) Then
                MyBase.Tables.Add(New campanaDataTable(ds.Tables("campana")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property campana() As campanaDataTable
        Get
            Return Me.tablecampana
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DSCampana = CType(MyBase.Clone,DSCampana)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("campana")) Is Nothing) Then
                MyBase.Tables.Add(New campanaDataTable(ds.Tables("campana")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tablecampana = CType(MyBase.Tables("campana"),campanaDataTable)
        If (initTable = true) Then
            If (Not (Me.tablecampana) Is Nothing) Then
                Me.tablecampana.InitVars
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSCampana"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSCampana.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablecampana = New campanaDataTable()
        MyBase.Tables.Add(Me.tablecampana)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializecampana() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSCampana = New DSCampana()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub campanaRowChangeEventHandler(ByVal sender As Object, ByVal e As campanaRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class campanaDataTable
        Inherits Global.System.Data.TypedTableBase(Of campanaRow)

        Private columnidcodigo As Global.System.Data.DataColumn

        Private columntipoopcion As Global.System.Data.DataColumn

        Private columndescripcion As Global.System.Data.DataColumn

        Private columntipocampana As Global.System.Data.DataColumn

        Private columnactivar As Global.System.Data.DataColumn

        Private column_1puntos As Global.System.Data.DataColumn

        Private column_2euroscompra As Global.System.Data.DataColumn

        Private column_2puntos As Global.System.Data.DataColumn

        Private column_3Dtofijo As Global.System.Data.DataColumn

        Private column_3E As Global.System.Data.DataColumn

        Private column_3Dto As Global.System.Data.DataColumn

        Private column_4E As Global.System.Data.DataColumn

        Private column_4puntos As Global.System.Data.DataColumn

        Private column_4puntossaldo As Global.System.Data.DataColumn

        Private column_4Equivale As Global.System.Data.DataColumn

        Private columnobligatorio As Global.System.Data.DataColumn

        Private columntodosdias As Global.System.Data.DataColumn

        Private columnlaborables As Global.System.Data.DataColumn

        Private columncadaXdias As Global.System.Data.DataColumn

        Private columnapartirdia As Global.System.Data.DataColumn

        Private columnhorainicio As Global.System.Data.DataColumn

        Private columnhorafin As Global.System.Data.DataColumn

        Private column_L As Global.System.Data.DataColumn

        Private column_M As Global.System.Data.DataColumn

        Private column_Mi As Global.System.Data.DataColumn

        Private column_J As Global.System.Data.DataColumn

        Private column_V As Global.System.Data.DataColumn

        Private column_S As Global.System.Data.DataColumn

        Private column_D As Global.System.Data.DataColumn

        Private columnenero As Global.System.Data.DataColumn

        Private columnfebrero As Global.System.Data.DataColumn

        Private columnmarzo As Global.System.Data.DataColumn

        Private columnabril As Global.System.Data.DataColumn

        Private columnmayo As Global.System.Data.DataColumn

        Private columnjunio As Global.System.Data.DataColumn

        Private columnjulio As Global.System.Data.DataColumn

        Private columnagosto As Global.System.Data.DataColumn

        Private columnseptiembre As Global.System.Data.DataColumn

        Private columnoctubre As Global.System.Data.DataColumn

        Private columnnoviembre As Global.System.Data.DataColumn

        Private columndiciembre As Global.System.Data.DataColumn

        Private columnidarticulo As Global.System.Data.DataColumn

        Private columncualquier As Global.System.Data.DataColumn

        Private columnidfamilia As Global.System.Data.DataColumn

        Private columnidmarca As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "campana"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idcodigoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidcodigo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property tipoopcionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipoopcion
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property descripcionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndescripcion
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property tipocampanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipocampana
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property activarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnactivar
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _1puntosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_1puntos
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _2euroscompraColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_2euroscompra
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _2puntosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_2puntos
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _3DtofijoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_3Dtofijo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _3EColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_3E
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _3DtoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_3Dto
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _4EColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_4E
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _4puntosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_4puntos
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _4puntossaldoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_4puntossaldo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _4EquivaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_4Equivale
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property obligatorioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnobligatorio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property todosdiasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntodosdias
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property laborablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlaborables
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property cadaXdiasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncadaXdias
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property apartirdiaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnapartirdia
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property horainicioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhorainicio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property horafinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhorafin
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _LColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_L
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _MColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_M
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _MiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_Mi
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _JColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_J
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _VColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_V
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _SColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_S
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _DColumn() As Global.System.Data.DataColumn
            Get
                Return Me.column_D
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property eneroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnenero
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property febreroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfebrero
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property marzoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmarzo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property abrilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnabril
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property mayoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmayo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property junioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjunio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property julioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjulio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property agostoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnagosto
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property septiembreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseptiembre
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property octubreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoctubre
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property noviembreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnoviembre
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property diciembreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndiciembre
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idarticuloColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidarticulo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property cualquierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncualquier
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idfamiliaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidfamilia
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idmarcaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidmarca
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As campanaRow
            Get
                Return CType(Me.Rows(index),campanaRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event campanaRowChanging As campanaRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event campanaRowChanged As campanaRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event campanaRowDeleting As campanaRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event campanaRowDeleted As campanaRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddcampanaRow(ByVal row As campanaRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddcampanaRow(ByVal tipoopcion As Integer, ByVal descripcion As String, ByVal tipocampana As Integer, ByVal activar As Boolean, ByVal _1puntos As Integer, ByVal _2euroscompra As Decimal, ByVal _2puntos As Integer, ByVal _3Dtofijo As Double, ByVal _3E As Decimal, ByVal _3Dto As Double, ByVal _4E As Decimal, ByVal _4puntos As Integer, ByVal _4puntossaldo As Integer, ByVal _4Equivale As Decimal, ByVal obligatorio As Boolean, ByVal todosdias As Boolean, ByVal laborables As Boolean, ByVal cadaXdias As Integer, ByVal apartirdia As Date, ByVal horainicio As String, ByVal horafin As String, ByVal _L As Boolean, ByVal _M As Boolean, ByVal _Mi As Boolean, ByVal _J As Boolean, ByVal _V As Boolean, ByVal _S As Boolean, ByVal _D As Boolean, ByVal enero As Boolean, ByVal febrero As Boolean, ByVal marzo As Boolean, ByVal abril As Boolean, ByVal mayo As Boolean, ByVal junio As Boolean, ByVal julio As Boolean, ByVal agosto As Boolean, ByVal septiembre As Boolean, ByVal octubre As Boolean, ByVal noviembre As Boolean, ByVal diciembre As Boolean, ByVal idarticulo As String, ByVal cualquier As Boolean, ByVal idfamilia As Integer, ByVal idmarca As Integer) As campanaRow
            Dim rowcampanaRow As campanaRow = CType(Me.NewRow,campanaRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, tipoopcion, descripcion, tipocampana, activar, _1puntos, _2euroscompra, _2puntos, _3Dtofijo, _3E, _3Dto, _4E, _4puntos, _4puntossaldo, _4Equivale, obligatorio, todosdias, laborables, cadaXdias, apartirdia, horainicio, horafin, _L, _M, _Mi, _J, _V, _S, _D, enero, febrero, marzo, abril, mayo, junio, julio, agosto, septiembre, octubre, noviembre, diciembre, idarticulo, cualquier, idfamilia, idmarca}
            rowcampanaRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowcampanaRow)
            Return rowcampanaRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByidcodigo(ByVal idcodigo As Integer) As campanaRow
            Return CType(Me.Rows.Find(New Object() {idcodigo}),campanaRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As campanaDataTable = CType(MyBase.Clone,campanaDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New campanaDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnidcodigo = MyBase.Columns("idcodigo")
            Me.columntipoopcion = MyBase.Columns("tipoopcion")
            Me.columndescripcion = MyBase.Columns("descripcion")
            Me.columntipocampana = MyBase.Columns("tipocampana")
            Me.columnactivar = MyBase.Columns("activar")
            Me.column_1puntos = MyBase.Columns("_1puntos")
            Me.column_2euroscompra = MyBase.Columns("_2euroscompra")
            Me.column_2puntos = MyBase.Columns("_2puntos")
            Me.column_3Dtofijo = MyBase.Columns("_3Dtofijo")
            Me.column_3E = MyBase.Columns("_3E")
            Me.column_3Dto = MyBase.Columns("_3Dto")
            Me.column_4E = MyBase.Columns("_4E")
            Me.column_4puntos = MyBase.Columns("_4puntos")
            Me.column_4puntossaldo = MyBase.Columns("_4puntossaldo")
            Me.column_4Equivale = MyBase.Columns("_4Equivale")
            Me.columnobligatorio = MyBase.Columns("obligatorio")
            Me.columntodosdias = MyBase.Columns("todosdias")
            Me.columnlaborables = MyBase.Columns("laborables")
            Me.columncadaXdias = MyBase.Columns("cadaXdias")
            Me.columnapartirdia = MyBase.Columns("apartirdia")
            Me.columnhorainicio = MyBase.Columns("horainicio")
            Me.columnhorafin = MyBase.Columns("horafin")
            Me.column_L = MyBase.Columns("_L")
            Me.column_M = MyBase.Columns("_M")
            Me.column_Mi = MyBase.Columns("_Mi")
            Me.column_J = MyBase.Columns("_J")
            Me.column_V = MyBase.Columns("_V")
            Me.column_S = MyBase.Columns("_S")
            Me.column_D = MyBase.Columns("_D")
            Me.columnenero = MyBase.Columns("enero")
            Me.columnfebrero = MyBase.Columns("febrero")
            Me.columnmarzo = MyBase.Columns("marzo")
            Me.columnabril = MyBase.Columns("abril")
            Me.columnmayo = MyBase.Columns("mayo")
            Me.columnjunio = MyBase.Columns("junio")
            Me.columnjulio = MyBase.Columns("julio")
            Me.columnagosto = MyBase.Columns("agosto")
            Me.columnseptiembre = MyBase.Columns("septiembre")
            Me.columnoctubre = MyBase.Columns("octubre")
            Me.columnnoviembre = MyBase.Columns("noviembre")
            Me.columndiciembre = MyBase.Columns("diciembre")
            Me.columnidarticulo = MyBase.Columns("idarticulo")
            Me.columncualquier = MyBase.Columns("cualquier")
            Me.columnidfamilia = MyBase.Columns("idfamilia")
            Me.columnidmarca = MyBase.Columns("idmarca")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnidcodigo = New Global.System.Data.DataColumn("idcodigo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidcodigo)
            Me.columntipoopcion = New Global.System.Data.DataColumn("tipoopcion", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntipoopcion)
            Me.columndescripcion = New Global.System.Data.DataColumn("descripcion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescripcion)
            Me.columntipocampana = New Global.System.Data.DataColumn("tipocampana", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntipocampana)
            Me.columnactivar = New Global.System.Data.DataColumn("activar", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnactivar)
            Me.column_1puntos = New Global.System.Data.DataColumn("_1puntos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_1puntos)
            Me.column_2euroscompra = New Global.System.Data.DataColumn("_2euroscompra", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_2euroscompra)
            Me.column_2puntos = New Global.System.Data.DataColumn("_2puntos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_2puntos)
            Me.column_3Dtofijo = New Global.System.Data.DataColumn("_3Dtofijo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_3Dtofijo)
            Me.column_3E = New Global.System.Data.DataColumn("_3E", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_3E)
            Me.column_3Dto = New Global.System.Data.DataColumn("_3Dto", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_3Dto)
            Me.column_4E = New Global.System.Data.DataColumn("_4E", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_4E)
            Me.column_4puntos = New Global.System.Data.DataColumn("_4puntos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_4puntos)
            Me.column_4puntossaldo = New Global.System.Data.DataColumn("_4puntossaldo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_4puntossaldo)
            Me.column_4Equivale = New Global.System.Data.DataColumn("_4Equivale", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_4Equivale)
            Me.columnobligatorio = New Global.System.Data.DataColumn("obligatorio", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnobligatorio)
            Me.columntodosdias = New Global.System.Data.DataColumn("todosdias", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntodosdias)
            Me.columnlaborables = New Global.System.Data.DataColumn("laborables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlaborables)
            Me.columncadaXdias = New Global.System.Data.DataColumn("cadaXdias", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncadaXdias)
            Me.columnapartirdia = New Global.System.Data.DataColumn("apartirdia", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnapartirdia)
            Me.columnhorainicio = New Global.System.Data.DataColumn("horainicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhorainicio)
            Me.columnhorafin = New Global.System.Data.DataColumn("horafin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhorafin)
            Me.column_L = New Global.System.Data.DataColumn("_L", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_L)
            Me.column_M = New Global.System.Data.DataColumn("_M", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_M)
            Me.column_Mi = New Global.System.Data.DataColumn("_Mi", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_Mi)
            Me.column_J = New Global.System.Data.DataColumn("_J", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_J)
            Me.column_V = New Global.System.Data.DataColumn("_V", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_V)
            Me.column_S = New Global.System.Data.DataColumn("_S", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_S)
            Me.column_D = New Global.System.Data.DataColumn("_D", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_D)
            Me.columnenero = New Global.System.Data.DataColumn("enero", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenero)
            Me.columnfebrero = New Global.System.Data.DataColumn("febrero", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfebrero)
            Me.columnmarzo = New Global.System.Data.DataColumn("marzo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmarzo)
            Me.columnabril = New Global.System.Data.DataColumn("abril", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnabril)
            Me.columnmayo = New Global.System.Data.DataColumn("mayo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmayo)
            Me.columnjunio = New Global.System.Data.DataColumn("junio", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjunio)
            Me.columnjulio = New Global.System.Data.DataColumn("julio", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjulio)
            Me.columnagosto = New Global.System.Data.DataColumn("agosto", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnagosto)
            Me.columnseptiembre = New Global.System.Data.DataColumn("septiembre", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseptiembre)
            Me.columnoctubre = New Global.System.Data.DataColumn("octubre", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoctubre)
            Me.columnnoviembre = New Global.System.Data.DataColumn("noviembre", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnoviembre)
            Me.columndiciembre = New Global.System.Data.DataColumn("diciembre", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiciembre)
            Me.columnidarticulo = New Global.System.Data.DataColumn("idarticulo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidarticulo)
            Me.columncualquier = New Global.System.Data.DataColumn("cualquier", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncualquier)
            Me.columnidfamilia = New Global.System.Data.DataColumn("idfamilia", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidfamilia)
            Me.columnidmarca = New Global.System.Data.DataColumn("idmarca", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidmarca)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnidcodigo}, true))
            Me.columnidcodigo.AutoIncrement = true
            Me.columnidcodigo.AutoIncrementSeed = -1
            Me.columnidcodigo.AutoIncrementStep = -1
            Me.columnidcodigo.AllowDBNull = false
            Me.columnidcodigo.ReadOnly = true
            Me.columnidcodigo.Unique = true
            Me.columntipoopcion.AllowDBNull = false
            Me.columndescripcion.AllowDBNull = false
            Me.columndescripcion.MaxLength = 250
            Me.columntipocampana.AllowDBNull = false
            Me.columnactivar.AllowDBNull = false
            Me.column_1puntos.AllowDBNull = false
            Me.column_2euroscompra.AllowDBNull = false
            Me.column_2puntos.AllowDBNull = false
            Me.column_3Dtofijo.AllowDBNull = false
            Me.column_3E.AllowDBNull = false
            Me.column_3Dto.AllowDBNull = false
            Me.column_4E.AllowDBNull = false
            Me.column_4puntos.AllowDBNull = false
            Me.column_4puntossaldo.AllowDBNull = false
            Me.column_4Equivale.AllowDBNull = false
            Me.columnobligatorio.AllowDBNull = false
            Me.columntodosdias.AllowDBNull = false
            Me.columnlaborables.AllowDBNull = false
            Me.columncadaXdias.AllowDBNull = false
            Me.columnapartirdia.AllowDBNull = false
            Me.columnhorainicio.AllowDBNull = false
            Me.columnhorainicio.MaxLength = 5
            Me.columnhorafin.AllowDBNull = false
            Me.columnhorafin.MaxLength = 5
            Me.column_L.AllowDBNull = false
            Me.column_M.AllowDBNull = false
            Me.column_Mi.AllowDBNull = false
            Me.column_J.AllowDBNull = false
            Me.column_V.AllowDBNull = false
            Me.column_S.AllowDBNull = false
            Me.column_D.AllowDBNull = false
            Me.columnenero.AllowDBNull = false
            Me.columnfebrero.AllowDBNull = false
            Me.columnmarzo.AllowDBNull = false
            Me.columnabril.AllowDBNull = false
            Me.columnmayo.AllowDBNull = false
            Me.columnjunio.AllowDBNull = false
            Me.columnjulio.AllowDBNull = false
            Me.columnagosto.AllowDBNull = false
            Me.columnseptiembre.AllowDBNull = false
            Me.columnoctubre.AllowDBNull = false
            Me.columnnoviembre.AllowDBNull = false
            Me.columndiciembre.AllowDBNull = false
            Me.columnidarticulo.AllowDBNull = false
            Me.columnidarticulo.MaxLength = 50
            Me.columncualquier.AllowDBNull = false
            Me.columnidfamilia.AllowDBNull = false
            Me.columnidmarca.AllowDBNull = false
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewcampanaRow() As campanaRow
            Return CType(Me.NewRow,campanaRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New campanaRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(campanaRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.campanaRowChangedEvent) Is Nothing) Then
                RaiseEvent campanaRowChanged(Me, New campanaRowChangeEvent(CType(e.Row,campanaRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.campanaRowChangingEvent) Is Nothing) Then
                RaiseEvent campanaRowChanging(Me, New campanaRowChangeEvent(CType(e.Row,campanaRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.campanaRowDeletedEvent) Is Nothing) Then
                RaiseEvent campanaRowDeleted(Me, New campanaRowChangeEvent(CType(e.Row,campanaRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.campanaRowDeletingEvent) Is Nothing) Then
                RaiseEvent campanaRowDeleting(Me, New campanaRowChangeEvent(CType(e.Row,campanaRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovecampanaRow(ByVal row As campanaRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSCampana = New DSCampana()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "campanaDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class campanaRow
        Inherits Global.System.Data.DataRow

        Private tablecampana As campanaDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablecampana = CType(Me.Table,campanaDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idcodigo() As Integer
            Get
                Return CType(Me(Me.tablecampana.idcodigoColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.idcodigoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tipoopcion() As Integer
            Get
                Return CType(Me(Me.tablecampana.tipoopcionColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.tipoopcionColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property descripcion() As String
            Get
                Return CType(Me(Me.tablecampana.descripcionColumn),String)
            End Get
            Set
                Me(Me.tablecampana.descripcionColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tipocampana() As Integer
            Get
                Return CType(Me(Me.tablecampana.tipocampanaColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.tipocampanaColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property activar() As Boolean
            Get
                Return CType(Me(Me.tablecampana.activarColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.activarColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _1puntos() As Integer
            Get
                Return CType(Me(Me.tablecampana._1puntosColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana._1puntosColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _2euroscompra() As Decimal
            Get
                Return CType(Me(Me.tablecampana._2euroscompraColumn),Decimal)
            End Get
            Set
                Me(Me.tablecampana._2euroscompraColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _2puntos() As Integer
            Get
                Return CType(Me(Me.tablecampana._2puntosColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana._2puntosColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _3Dtofijo() As Double
            Get
                Return CType(Me(Me.tablecampana._3DtofijoColumn),Double)
            End Get
            Set
                Me(Me.tablecampana._3DtofijoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _3E() As Decimal
            Get
                Return CType(Me(Me.tablecampana._3EColumn),Decimal)
            End Get
            Set
                Me(Me.tablecampana._3EColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _3Dto() As Double
            Get
                Return CType(Me(Me.tablecampana._3DtoColumn),Double)
            End Get
            Set
                Me(Me.tablecampana._3DtoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4E() As Decimal
            Get
                Return CType(Me(Me.tablecampana._4EColumn),Decimal)
            End Get
            Set
                Me(Me.tablecampana._4EColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4puntos() As Integer
            Get
                Return CType(Me(Me.tablecampana._4puntosColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana._4puntosColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4puntossaldo() As Integer
            Get
                Return CType(Me(Me.tablecampana._4puntossaldoColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana._4puntossaldoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4Equivale() As Decimal
            Get
                Return CType(Me(Me.tablecampana._4EquivaleColumn),Decimal)
            End Get
            Set
                Me(Me.tablecampana._4EquivaleColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property obligatorio() As Boolean
            Get
                Return CType(Me(Me.tablecampana.obligatorioColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.obligatorioColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property todosdias() As Boolean
            Get
                Return CType(Me(Me.tablecampana.todosdiasColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.todosdiasColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property laborables() As Boolean
            Get
                Return CType(Me(Me.tablecampana.laborablesColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.laborablesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property cadaXdias() As Integer
            Get
                Return CType(Me(Me.tablecampana.cadaXdiasColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.cadaXdiasColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property apartirdia() As Date
            Get
                Return CType(Me(Me.tablecampana.apartirdiaColumn),Date)
            End Get
            Set
                Me(Me.tablecampana.apartirdiaColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property horainicio() As String
            Get
                Return CType(Me(Me.tablecampana.horainicioColumn),String)
            End Get
            Set
                Me(Me.tablecampana.horainicioColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property horafin() As String
            Get
                Return CType(Me(Me.tablecampana.horafinColumn),String)
            End Get
            Set
                Me(Me.tablecampana.horafinColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _L() As Boolean
            Get
                Return CType(Me(Me.tablecampana._LColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._LColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _M() As Boolean
            Get
                Return CType(Me(Me.tablecampana._MColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._MColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _Mi() As Boolean
            Get
                Return CType(Me(Me.tablecampana._MiColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._MiColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _J() As Boolean
            Get
                Return CType(Me(Me.tablecampana._JColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._JColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _V() As Boolean
            Get
                Return CType(Me(Me.tablecampana._VColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._VColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _S() As Boolean
            Get
                Return CType(Me(Me.tablecampana._SColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._SColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _D() As Boolean
            Get
                Return CType(Me(Me.tablecampana._DColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana._DColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property enero() As Boolean
            Get
                Return CType(Me(Me.tablecampana.eneroColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.eneroColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property febrero() As Boolean
            Get
                Return CType(Me(Me.tablecampana.febreroColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.febreroColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property marzo() As Boolean
            Get
                Return CType(Me(Me.tablecampana.marzoColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.marzoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property abril() As Boolean
            Get
                Return CType(Me(Me.tablecampana.abrilColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.abrilColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property mayo() As Boolean
            Get
                Return CType(Me(Me.tablecampana.mayoColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.mayoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property junio() As Boolean
            Get
                Return CType(Me(Me.tablecampana.junioColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.junioColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property julio() As Boolean
            Get
                Return CType(Me(Me.tablecampana.julioColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.julioColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property agosto() As Boolean
            Get
                Return CType(Me(Me.tablecampana.agostoColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.agostoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property septiembre() As Boolean
            Get
                Return CType(Me(Me.tablecampana.septiembreColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.septiembreColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property octubre() As Boolean
            Get
                Return CType(Me(Me.tablecampana.octubreColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.octubreColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property noviembre() As Boolean
            Get
                Return CType(Me(Me.tablecampana.noviembreColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.noviembreColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property diciembre() As Boolean
            Get
                Return CType(Me(Me.tablecampana.diciembreColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.diciembreColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idarticulo() As String
            Get
                Return CType(Me(Me.tablecampana.idarticuloColumn),String)
            End Get
            Set
                Me(Me.tablecampana.idarticuloColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property cualquier() As Boolean
            Get
                Return CType(Me(Me.tablecampana.cualquierColumn),Boolean)
            End Get
            Set
                Me(Me.tablecampana.cualquierColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idfamilia() As Integer
            Get
                Return CType(Me(Me.tablecampana.idfamiliaColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.idfamiliaColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idmarca() As Integer
            Get
                Return CType(Me(Me.tablecampana.idmarcaColumn),Integer)
            End Get
            Set
                Me(Me.tablecampana.idmarcaColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class campanaRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As campanaRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As campanaRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As campanaRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
