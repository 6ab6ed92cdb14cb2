<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl1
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
        Me.components = New System.ComponentModel.Container
        Dim GridViewDateTimeColumn2 As Telerik.WinControls.UI.GridViewDateTimeColumn
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        GridViewDateTimeColumn2 = New Telerik.WinControls.UI.GridViewDateTimeColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControl1))
        Me.LineasRadPageView = New Telerik.WinControls.UI.RadPageView
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage
        Me.CodEANRadGridView = New Telerik.WinControls.UI.RadGridView
        Me.CodbarrasArticuloDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CodbarrasBindingSource2 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCodBarrasArticulo = New CodBarras.DSCodBarrasArticulo
        Me.CodbarrasBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCodBarras = New CodBarras.DSCodBarras
        Me.GPanel2 = New TelvoVia.GPanel
        Me.FechaDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.CodbarrasBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSCodBarrasRegistro = New CodBarras.DSCodBarrasRegistro
        Me.GBotonOk = New Telerik.WinControls.UI.RadButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtean = New Telerik.WinControls.UI.RadTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.BorrarRadButton = New Telerik.WinControls.UI.RadButton
        Me.CodbarrasTableAdapter = New CodBarras.DSCodBarrasTableAdapters.codbarrasTableAdapter
        Me.CodbarrasTableAdapter1 = New CodBarras.DSCodBarrasRegistroTableAdapters.codbarrasTableAdapter
        Me.CodbarrasTableAdapter2 = New CodBarras.DSCodBarrasArticuloTableAdapters.codbarrasTableAdapter
        CType(Me.LineasRadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LineasRadPageView.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.CodEANRadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodEANRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodbarrasArticuloDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodbarrasBindingSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCodBarrasArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodbarrasBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCodBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPanel2.SuspendLayout()
        CType(Me.CodbarrasBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSCodBarrasRegistro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LineasRadPageView
        '
        Me.LineasRadPageView.Controls.Add(Me.RadPageViewPage1)
        Me.LineasRadPageView.Location = New System.Drawing.Point(3, 3)
        Me.LineasRadPageView.Name = "LineasRadPageView"
        Me.LineasRadPageView.SelectedPage = Me.RadPageViewPage1
        Me.LineasRadPageView.Size = New System.Drawing.Size(980, 404)
        Me.LineasRadPageView.TabIndex = 4
        Me.LineasRadPageView.Text = "RadPageView1"
        CType(Me.LineasRadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.CodEANRadGridView)
        Me.RadPageViewPage1.Controls.Add(Me.GPanel2)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(959, 356)
        Me.RadPageViewPage1.Text = "Líneas"
        '
        'CodEANRadGridView
        '
        Me.CodEANRadGridView.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.CodEANRadGridView.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodEANRadGridView.EnableHotTracking = False
        Me.CodEANRadGridView.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CodEANRadGridView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodEANRadGridView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CodEANRadGridView.Location = New System.Drawing.Point(1, 0)
        '
        '
        '
        Me.CodEANRadGridView.MasterTemplate.AllowAddNewRow = False
        Me.CodEANRadGridView.MasterTemplate.AllowColumnReorder = False
        GridViewDecimalColumn1.DataType = GetType(Integer)
        GridViewDecimalColumn1.FieldName = "idcodigo"
        GridViewDecimalColumn1.HeaderText = "idcodigo"
        GridViewDecimalColumn1.IsAutoGenerated = True
        GridViewDecimalColumn1.IsVisible = False
        GridViewDecimalColumn1.Name = "idcodigo"
        GridViewDecimalColumn1.ReadOnly = True
        GridViewDecimalColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn1.FieldName = "idarticulo"
        GridViewTextBoxColumn1.HeaderText = "idarticulo"
        GridViewTextBoxColumn1.IsAutoGenerated = True
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "idarticulo"
        GridViewDateTimeColumn2.FieldName = "fecha"
        GridViewDateTimeColumn2.HeaderText = "Fecha"
        GridViewDateTimeColumn2.IsAutoGenerated = True
        GridViewDateTimeColumn2.Name = "fecha"
        GridViewDateTimeColumn2.ReadOnly = True
        GridViewDateTimeColumn2.Width = 150
        GridViewTextBoxColumn2.FieldName = "ean"
        GridViewTextBoxColumn2.HeaderText = "EAN"
        GridViewTextBoxColumn2.IsAutoGenerated = True
        GridViewTextBoxColumn2.Name = "ean"
        GridViewTextBoxColumn2.ReadOnly = True
        GridViewTextBoxColumn2.Width = 250
        Me.CodEANRadGridView.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewDecimalColumn1, GridViewTextBoxColumn1, GridViewDateTimeColumn2, GridViewTextBoxColumn2})
        Me.CodEANRadGridView.MasterTemplate.DataSource = Me.CodbarrasBindingSource
        Me.CodEANRadGridView.MasterTemplate.EnableAlternatingRowColor = True
        Me.CodEANRadGridView.MasterTemplate.EnableGrouping = False
        Me.CodEANRadGridView.MasterTemplate.EnableSorting = False
        Me.CodEANRadGridView.MasterTemplate.ShowRowHeaderColumn = False
        Me.CodEANRadGridView.Name = "CodEANRadGridView"
        Me.CodEANRadGridView.ReadOnly = True
        Me.CodEANRadGridView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodEANRadGridView.ShowGroupPanel = False
        Me.CodEANRadGridView.Size = New System.Drawing.Size(949, 300)
        Me.CodEANRadGridView.TabIndex = 0
        Me.CodEANRadGridView.Text = "RadGridView1"
        '
        'CodbarrasArticuloDataGridView
        '
        Me.CodbarrasArticuloDataGridView.AllowUserToAddRows = False
        Me.CodbarrasArticuloDataGridView.AllowUserToDeleteRows = False
        Me.CodbarrasArticuloDataGridView.AutoGenerateColumns = False
        Me.CodbarrasArticuloDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CodbarrasArticuloDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.CodbarrasArticuloDataGridView.DataSource = Me.CodbarrasBindingSource2
        Me.CodbarrasArticuloDataGridView.Location = New System.Drawing.Point(636, 128)
        Me.CodbarrasArticuloDataGridView.Name = "CodbarrasArticuloDataGridView"
        Me.CodbarrasArticuloDataGridView.ReadOnly = True
        Me.CodbarrasArticuloDataGridView.Size = New System.Drawing.Size(300, 146)
        Me.CodbarrasArticuloDataGridView.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "nli"
        Me.DataGridViewTextBoxColumn2.HeaderText = "nli"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn3.HeaderText = "descripcion"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "fecha"
        Me.DataGridViewTextBoxColumn4.HeaderText = "fecha"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "idarticulo"
        Me.DataGridViewTextBoxColumn5.HeaderText = "idarticulo"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ean"
        Me.DataGridViewTextBoxColumn6.HeaderText = "ean"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'CodbarrasBindingSource2
        '
        Me.CodbarrasBindingSource2.DataMember = "codbarras"
        Me.CodbarrasBindingSource2.DataSource = Me.DSCodBarrasArticulo
        '
        'DSCodBarrasArticulo
        '
        Me.DSCodBarrasArticulo.DataSetName = "DSCodBarrasArticulo"
        Me.DSCodBarrasArticulo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CodbarrasBindingSource
        '
        Me.CodbarrasBindingSource.DataMember = "codbarras"
        Me.CodbarrasBindingSource.DataSource = Me.DSCodBarras
        '
        'DSCodBarras
        '
        Me.DSCodBarras.DataSetName = "DSCodBarras"
        Me.DSCodBarras.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GPanel2
        '
        Me.GPanel2.AutoScroll = True
        Me.GPanel2.BackColor = System.Drawing.Color.Transparent
        Me.GPanel2.Border = True
        Me.GPanel2.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.GPanel2.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.GPanel2.Controls.Add(Me.FechaDateTimePicker)
        Me.GPanel2.Controls.Add(Me.GBotonOk)
        Me.GPanel2.Controls.Add(Me.Label17)
        Me.GPanel2.Controls.Add(Me.txtean)
        Me.GPanel2.Controls.Add(Me.Label18)
        Me.GPanel2.CornerRadius = 20
        Me.GPanel2.Corners = CType(TelvoVia.Corner.All, TelvoVia.Corner)
        Me.GPanel2.Gradient = True
        Me.GPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GPanel2.GradientOffset = 1.0!
        Me.GPanel2.GradientSize = New System.Drawing.Size(0, 0)
        Me.GPanel2.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.GPanel2.Grayscale = False
        Me.GPanel2.Image = Nothing
        Me.GPanel2.ImageAlpha = 75
        Me.GPanel2.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.GPanel2.ImagePosition = TelvoVia.ImagePosition.Right
        Me.GPanel2.ImageSize = New System.Drawing.Size(48, 48)
        Me.GPanel2.Location = New System.Drawing.Point(221, 303)
        Me.GPanel2.Name = "GPanel2"
        Me.GPanel2.Rounded = True
        Me.GPanel2.Size = New System.Drawing.Size(501, 53)
        Me.GPanel2.TabIndex = 1
        '
        'FechaDateTimePicker
        '
        Me.FechaDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.CodbarrasBindingSource1, "fecha", True))
        Me.FechaDateTimePicker.Enabled = False
        Me.FechaDateTimePicker.Location = New System.Drawing.Point(6, 24)
        Me.FechaDateTimePicker.Name = "FechaDateTimePicker"
        Me.FechaDateTimePicker.Size = New System.Drawing.Size(200, 20)
        Me.FechaDateTimePicker.TabIndex = 33
        '
        'CodbarrasBindingSource1
        '
        Me.CodbarrasBindingSource1.DataMember = "codbarras"
        Me.CodbarrasBindingSource1.DataSource = Me.DSCodBarrasRegistro
        '
        'DSCodBarrasRegistro
        '
        Me.DSCodBarrasRegistro.DataSetName = "DSCodBarrasRegistro"
        Me.DSCodBarrasRegistro.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GBotonOk
        '
        Me.GBotonOk.AutoSize = True
        Me.GBotonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GBotonOk.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.GBotonOk.Image = CType(resources.GetObject("GBotonOk.Image"), System.Drawing.Image)
        Me.GBotonOk.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.GBotonOk.Location = New System.Drawing.Point(456, 10)
        Me.GBotonOk.Name = "GBotonOk"
        Me.GBotonOk.Size = New System.Drawing.Size(34, 34)
        Me.GBotonOk.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(321, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Código"
        '
        'txtean
        '
        Me.txtean.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CodbarrasBindingSource1, "ean", True))
        Me.txtean.Location = New System.Drawing.Point(212, 24)
        Me.txtean.Name = "txtean"
        Me.txtean.NullText = "Código"
        Me.txtean.Size = New System.Drawing.Size(233, 20)
        Me.txtean.TabIndex = 0
        Me.txtean.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(78, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Fecha"
        '
        'BorrarRadButton
        '
        Me.BorrarRadButton.AutoSize = True
        Me.BorrarRadButton.Image = CType(resources.GetObject("BorrarRadButton.Image"), System.Drawing.Image)
        Me.BorrarRadButton.Location = New System.Drawing.Point(440, 10)
        Me.BorrarRadButton.Name = "BorrarRadButton"
        Me.BorrarRadButton.Size = New System.Drawing.Size(91, 18)
        Me.BorrarRadButton.TabIndex = 3
        Me.BorrarRadButton.Text = "       Borrar Linea "
        Me.BorrarRadButton.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodbarrasTableAdapter
        '
        Me.CodbarrasTableAdapter.ClearBeforeFill = True
        '
        'CodbarrasTableAdapter1
        '
        Me.CodbarrasTableAdapter1.ClearBeforeFill = True
        '
        'CodbarrasTableAdapter2
        '
        Me.CodbarrasTableAdapter2.ClearBeforeFill = True
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BorrarRadButton)
        Me.Controls.Add(Me.LineasRadPageView)
        Me.Controls.Add(Me.CodbarrasArticuloDataGridView)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(983, 408)
        CType(Me.LineasRadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LineasRadPageView.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        CType(Me.CodEANRadGridView.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodEANRadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodbarrasArticuloDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodbarrasBindingSource2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCodBarrasArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodbarrasBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCodBarras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPanel2.ResumeLayout(False)
        Me.GPanel2.PerformLayout()
        CType(Me.CodbarrasBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSCodBarrasRegistro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBotonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorrarRadButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LineasRadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents CodEANRadGridView As Telerik.WinControls.UI.RadGridView
    Friend WithEvents GPanel2 As TelvoVia.GPanel
    Friend WithEvents GBotonOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtean As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents FechaDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents BorrarRadButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents DSCodBarras As CodBarras.DSCodBarras
    Friend WithEvents CodbarrasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CodbarrasTableAdapter As CodBarras.DSCodBarrasTableAdapters.codbarrasTableAdapter
    Friend WithEvents DSCodBarrasRegistro As CodBarras.DSCodBarrasRegistro
    Friend WithEvents CodbarrasBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents CodbarrasTableAdapter1 As CodBarras.DSCodBarrasRegistroTableAdapters.codbarrasTableAdapter
    Friend WithEvents CodbarrasArticuloDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodbarrasBindingSource2 As System.Windows.Forms.BindingSource
    Friend WithEvents DSCodBarrasArticulo As CodBarras.DSCodBarrasArticulo
    Friend WithEvents CodbarrasTableAdapter2 As CodBarras.DSCodBarrasArticuloTableAdapters.codbarrasTableAdapter

End Class
