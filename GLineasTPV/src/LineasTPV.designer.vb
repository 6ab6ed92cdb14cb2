<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LineasTPV
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn2 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn7 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn8 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn9 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LineasTPV))
        Me.LineasTPVRadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.LineasRadPageViewPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoDto = New Telerik.WinControls.UI.RadTextBox()
        Me.GBotonOk = New Telerik.WinControls.UI.RadButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GTextBoxNumericoPrecio = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GTexboxDescripcion = New Telerik.WinControls.UI.RadTextBox()
        Me.GTexboxArticulo = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tickets2BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSTicket2 = New GLineasTPV.DSTicket2()
        Me.Tickets2TableAdapter = New GLineasTPV.DSTicket2TableAdapters.tickets2TableAdapter()
        Me.TableAdapterManager = New GLineasTPV.DSTicket2TableAdapters.TableAdapterManager()
        Me.RadGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UnidadesRadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.AyudaLabel = New System.Windows.Forms.Label()
        CType(Me.LineasTPVRadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LineasTPVRadPageView.SuspendLayout()
        Me.LineasRadPageViewPage.SuspendLayout()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tickets2BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSTicket2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnidadesRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LineasTPVRadPageView
        '
        Me.LineasTPVRadPageView.Controls.Add(Me.LineasRadPageViewPage)
        Me.LineasTPVRadPageView.Location = New System.Drawing.Point(0, 0)
        Me.LineasTPVRadPageView.Name = "LineasTPVRadPageView"
        Me.LineasTPVRadPageView.SelectedPage = Me.LineasRadPageViewPage
        Me.LineasTPVRadPageView.Size = New System.Drawing.Size(600, 750)
        Me.LineasTPVRadPageView.TabIndex = 0
        Me.LineasTPVRadPageView.Text = "RadPageView1"
        CType(Me.LineasTPVRadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'LineasRadPageViewPage
        '
        Me.LineasRadPageViewPage.Controls.Add(Me.AyudaLabel)
        Me.LineasRadPageViewPage.Controls.Add(Me.UnidadesRadTextBox)
        Me.LineasRadPageViewPage.Controls.Add(Me.Label2)
        Me.LineasRadPageViewPage.Controls.Add(Me.RadGridView1)
        Me.LineasRadPageViewPage.Controls.Add(Me.Label12)
        Me.LineasRadPageViewPage.Controls.Add(Me.GTextBoxNumericoDto)
        Me.LineasRadPageViewPage.Controls.Add(Me.GBotonOk)
        Me.LineasRadPageViewPage.Controls.Add(Me.Label11)
        Me.LineasRadPageViewPage.Controls.Add(Me.GTextBoxNumericoPrecio)
        Me.LineasRadPageViewPage.Controls.Add(Me.Label3)
        Me.LineasRadPageViewPage.Controls.Add(Me.GTexboxDescripcion)
        Me.LineasRadPageViewPage.Controls.Add(Me.GTexboxArticulo)
        Me.LineasRadPageViewPage.Controls.Add(Me.Label1)
        Me.LineasRadPageViewPage.Location = New System.Drawing.Point(10, 37)
        Me.LineasRadPageViewPage.Name = "LineasRadPageViewPage"
        Me.LineasRadPageViewPage.Size = New System.Drawing.Size(579, 702)
        Me.LineasRadPageViewPage.Text = "Líneas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(507, 660)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Dto."
        '
        'GTextBoxNumericoDto
        '
        Me.GTextBoxNumericoDto.Location = New System.Drawing.Point(501, 682)
        Me.GTextBoxNumericoDto.MaxLength = 5
        Me.GTextBoxNumericoDto.Name = "GTextBoxNumericoDto"
        Me.GTextBoxNumericoDto.NullText = "Dto."
        Me.GTextBoxNumericoDto.Size = New System.Drawing.Size(35, 20)
        Me.GTextBoxNumericoDto.TabIndex = 24
        Me.GTextBoxNumericoDto.TabStop = False
        Me.GTextBoxNumericoDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GBotonOk
        '
        Me.GBotonOk.AutoSize = True
        Me.GBotonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOk.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonOk.Image = CType(resources.GetObject("GBotonOk.Image"), System.Drawing.Image)
        Me.GBotonOk.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOk.Location = New System.Drawing.Point(542, 668)
        Me.GBotonOk.Name = "GBotonOk"
        Me.GBotonOk.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOk.TabIndex = 23
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(435, 662)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Precio"
        '
        'GTextBoxNumericoPrecio
        '
        Me.GTextBoxNumericoPrecio.Location = New System.Drawing.Point(421, 682)
        Me.GTextBoxNumericoPrecio.MaxLength = 15
        Me.GTextBoxNumericoPrecio.Name = "GTextBoxNumericoPrecio"
        Me.GTextBoxNumericoPrecio.NullText = "Precio"
        Me.GTextBoxNumericoPrecio.Size = New System.Drawing.Size(75, 20)
        Me.GTextBoxNumericoPrecio.TabIndex = 21
        Me.GTextBoxNumericoPrecio.TabStop = False
        Me.GTextBoxNumericoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(217, 662)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Descripción"
        '
        'GTexboxDescripcion
        '
        Me.GTexboxDescripcion.Location = New System.Drawing.Point(107, 682)
        Me.GTexboxDescripcion.Name = "GTexboxDescripcion"
        Me.GTexboxDescripcion.NullText = "Descripción"
        Me.GTexboxDescripcion.ReadOnly = True
        Me.GTexboxDescripcion.Size = New System.Drawing.Size(308, 20)
        Me.GTexboxDescripcion.TabIndex = 7
        Me.GTexboxDescripcion.TabStop = False
        '
        'GTexboxArticulo
        '
        Me.GTexboxArticulo.Location = New System.Drawing.Point(1, 682)
        Me.GTexboxArticulo.MaxLength = 50
        Me.GTexboxArticulo.Name = "GTexboxArticulo"
        Me.GTexboxArticulo.NullText = "Artículo"
        Me.GTexboxArticulo.Size = New System.Drawing.Size(100, 20)
        Me.GTexboxArticulo.TabIndex = 2
        Me.GTexboxArticulo.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 662)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Artículo"
        '
        'Tickets2BindingSource
        '
        Me.Tickets2BindingSource.DataMember = "tickets2"
        Me.Tickets2BindingSource.DataSource = Me.DSTicket2
        '
        'DSTicket2
        '
        Me.DSTicket2.DataSetName = "DSTicket2"
        Me.DSTicket2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Tickets2TableAdapter
        '
        Me.Tickets2TableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.Connection = Nothing
        Me.TableAdapterManager.UpdateOrder = GLineasTPV.DSTicket2TableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'RadGridView1
        '
        Me.RadGridView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.RadGridView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadGridView1.EnableHotTracking = False
        Me.RadGridView1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RadGridView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadGridView1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadGridView1.Location = New System.Drawing.Point(1, 49)
        '
        'RadGridView1
        '
        Me.RadGridView1.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView1.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn1.DataType = GetType(Integer)
        GridViewDecimalColumn1.EnableExpressionEditor = False
        GridViewDecimalColumn1.FieldName = "ejercicio"
        GridViewDecimalColumn1.FormatString = ""
        GridViewDecimalColumn1.HeaderText = "ejercicio"
        GridViewDecimalColumn1.IsAutoGenerated = True
        GridViewDecimalColumn1.IsVisible = False
        GridViewDecimalColumn1.Name = "ejercicio"
        GridViewDecimalColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn2.DataType = GetType(Integer)
        GridViewDecimalColumn2.EnableExpressionEditor = False
        GridViewDecimalColumn2.FieldName = "idcentro"
        GridViewDecimalColumn2.FormatString = ""
        GridViewDecimalColumn2.HeaderText = "idcentro"
        GridViewDecimalColumn2.IsAutoGenerated = True
        GridViewDecimalColumn2.IsVisible = False
        GridViewDecimalColumn2.Name = "idcentro"
        GridViewDecimalColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn1.EnableExpressionEditor = False
        GridViewTextBoxColumn1.FieldName = "serie"
        GridViewTextBoxColumn1.FormatString = ""
        GridViewTextBoxColumn1.HeaderText = "serie"
        GridViewTextBoxColumn1.IsAutoGenerated = True
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "serie"
        GridViewDecimalColumn3.EnableExpressionEditor = False
        GridViewDecimalColumn3.FieldName = "numero"
        GridViewDecimalColumn3.FormatString = ""
        GridViewDecimalColumn3.HeaderText = "numero"
        GridViewDecimalColumn3.IsAutoGenerated = True
        GridViewDecimalColumn3.IsVisible = False
        GridViewDecimalColumn3.Name = "numero"
        GridViewDecimalColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn4.EnableExpressionEditor = False
        GridViewDecimalColumn4.FieldName = "nli"
        GridViewDecimalColumn4.FormatString = ""
        GridViewDecimalColumn4.HeaderText = "nli"
        GridViewDecimalColumn4.IsAutoGenerated = True
        GridViewDecimalColumn4.IsVisible = False
        GridViewDecimalColumn4.Name = "nli"
        GridViewDecimalColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn2.EnableExpressionEditor = False
        GridViewTextBoxColumn2.FieldName = "idarticulo"
        GridViewTextBoxColumn2.FormatString = ""
        GridViewTextBoxColumn2.HeaderText = "Artículo"
        GridViewTextBoxColumn2.IsAutoGenerated = True
        GridViewTextBoxColumn2.Name = "idarticulo"
        GridViewTextBoxColumn2.ReadOnly = True
        GridViewTextBoxColumn2.Width = 70
        GridViewTextBoxColumn3.EnableExpressionEditor = False
        GridViewTextBoxColumn3.FieldName = "descripcion"
        GridViewTextBoxColumn3.FormatString = ""
        GridViewTextBoxColumn3.HeaderText = "Descripción"
        GridViewTextBoxColumn3.IsAutoGenerated = True
        GridViewTextBoxColumn3.Name = "descripcion"
        GridViewTextBoxColumn3.ReadOnly = True
        GridViewTextBoxColumn3.Width = 370
        GridViewDecimalColumn5.EnableExpressionEditor = False
        GridViewDecimalColumn5.FieldName = "precio"
        GridViewDecimalColumn5.FormatString = ""
        GridViewDecimalColumn5.HeaderText = "Precio"
        GridViewDecimalColumn5.IsAutoGenerated = True
        GridViewDecimalColumn5.Name = "precio"
        GridViewDecimalColumn5.ReadOnly = True
        GridViewDecimalColumn5.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn5.Width = 70
        GridViewDecimalColumn6.DataType = GetType(Double)
        GridViewDecimalColumn6.EnableExpressionEditor = False
        GridViewDecimalColumn6.FieldName = "dto"
        GridViewDecimalColumn6.FormatString = ""
        GridViewDecimalColumn6.HeaderText = "Dto"
        GridViewDecimalColumn6.IsAutoGenerated = True
        GridViewDecimalColumn6.Name = "dto"
        GridViewDecimalColumn6.ReadOnly = True
        GridViewDecimalColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn7.EnableExpressionEditor = False
        GridViewDecimalColumn7.FieldName = "iva"
        GridViewDecimalColumn7.FormatString = ""
        GridViewDecimalColumn7.HeaderText = "iva"
        GridViewDecimalColumn7.IsAutoGenerated = True
        GridViewDecimalColumn7.IsVisible = False
        GridViewDecimalColumn7.Name = "iva"
        GridViewDecimalColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn8.DataType = GetType(Integer)
        GridViewDecimalColumn8.EnableExpressionEditor = False
        GridViewDecimalColumn8.FieldName = "idalmacen"
        GridViewDecimalColumn8.FormatString = ""
        GridViewDecimalColumn8.HeaderText = "idalmacen"
        GridViewDecimalColumn8.IsAutoGenerated = True
        GridViewDecimalColumn8.IsVisible = False
        GridViewDecimalColumn8.Name = "idalmacen"
        GridViewDecimalColumn8.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewDecimalColumn9.DataType = GetType(Double)
        GridViewDecimalColumn9.EnableExpressionEditor = False
        GridViewDecimalColumn9.FieldName = "canservida"
        GridViewDecimalColumn9.HeaderText = "canservida"
        GridViewDecimalColumn9.IsAutoGenerated = True
        GridViewDecimalColumn9.IsVisible = False
        GridViewDecimalColumn9.Name = "canservida"
        GridViewDecimalColumn9.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.RadGridView1.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn1, GridViewDecimalColumn2, GridViewTextBoxColumn1, GridViewDecimalColumn3, GridViewDecimalColumn4, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewDecimalColumn5, GridViewDecimalColumn6, GridViewDecimalColumn7, GridViewDecimalColumn8, GridViewDecimalColumn9})
        Me.RadGridView1.MasterTemplate.DataSource = Me.Tickets2BindingSource
        Me.RadGridView1.MasterTemplate.EnableAlternatingRowColor = True
        Me.RadGridView1.MasterTemplate.EnableFiltering = True
        Me.RadGridView1.MasterTemplate.EnableGrouping = False
        Me.RadGridView1.MasterTemplate.ShowRowHeaderColumn = False
        Me.RadGridView1.Name = "RadGridView1"
        Me.RadGridView1.ReadOnly = True
        Me.RadGridView1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadGridView1.ShowGroupPanel = False
        Me.RadGridView1.Size = New System.Drawing.Size(578, 596)
        Me.RadGridView1.TabIndex = 26
        Me.RadGridView1.Text = "RadGridView1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(462, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Unidades"
        '
        'UnidadesRadTextBox
        '
        Me.UnidadesRadTextBox.Location = New System.Drawing.Point(524, 23)
        Me.UnidadesRadTextBox.Name = "UnidadesRadTextBox"
        Me.UnidadesRadTextBox.ReadOnly = True
        Me.UnidadesRadTextBox.Size = New System.Drawing.Size(52, 20)
        Me.UnidadesRadTextBox.TabIndex = 28
        Me.UnidadesRadTextBox.TabStop = False
        Me.UnidadesRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AyudaLabel
        '
        Me.AyudaLabel.AutoSize = True
        Me.AyudaLabel.Location = New System.Drawing.Point(3, 648)
        Me.AyudaLabel.Name = "AyudaLabel"
        Me.AyudaLabel.Size = New System.Drawing.Size(0, 13)
        Me.AyudaLabel.TabIndex = 29
        '
        'LineasTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LineasTPVRadPageView)
        Me.Name = "LineasTPV"
        Me.Size = New System.Drawing.Size(600, 750)
        CType(Me.LineasTPVRadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LineasTPVRadPageView.ResumeLayout(False)
        Me.LineasRadPageViewPage.ResumeLayout(False)
        Me.LineasRadPageViewPage.PerformLayout()
        CType(Me.GTextBoxNumericoDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTextBoxNumericoPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxDescripcion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GTexboxArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tickets2BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSTicket2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnidadesRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LineasTPVRadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents LineasRadPageViewPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DSTicket2 As GLineasTPV.DSTicket2
    Friend WithEvents Tickets2BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Tickets2TableAdapter As GLineasTPV.DSTicket2TableAdapters.tickets2TableAdapter
    Friend WithEvents TableAdapterManager As GLineasTPV.DSTicket2TableAdapters.TableAdapterManager
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GTextBoxNumericoDto As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GBotonOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GTextBoxNumericoPrecio As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GTexboxDescripcion As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GTexboxArticulo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadGridView1 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents UnidadesRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AyudaLabel As System.Windows.Forms.Label
End Class
