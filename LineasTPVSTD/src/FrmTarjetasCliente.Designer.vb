<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTarjetasCliente
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DSTarjetasCliente = New LineasTPVSTD.DSTarjetasCliente()
        Me.TarjetasBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TarjetasTableAdapter = New LineasTPVSTD.DSTarjetasClienteTableAdapters.tarjetasTableAdapter()
        Me.TarjetasDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BuscaTextBox = New System.Windows.Forms.TextBox()
        CType(Me.DSTarjetasCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TarjetasBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TarjetasDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DSTarjetasCliente
        '
        Me.DSTarjetasCliente.DataSetName = "DSTarjetasCliente"
        Me.DSTarjetasCliente.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TarjetasBindingSource
        '
        Me.TarjetasBindingSource.DataMember = "tarjetas"
        Me.TarjetasBindingSource.DataSource = Me.DSTarjetasCliente
        '
        'TarjetasTableAdapter
        '
        Me.TarjetasTableAdapter.ClearBeforeFill = True
        '
        'TarjetasDataGridView
        '
        Me.TarjetasDataGridView.AllowUserToAddRows = False
        Me.TarjetasDataGridView.AllowUserToDeleteRows = False
        Me.TarjetasDataGridView.AutoGenerateColumns = False
        Me.TarjetasDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.TarjetasDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TarjetasDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn5})
        Me.TarjetasDataGridView.DataSource = Me.TarjetasBindingSource
        Me.TarjetasDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarjetasDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.TarjetasDataGridView.Name = "TarjetasDataGridView"
        Me.TarjetasDataGridView.ReadOnly = True
        Me.TarjetasDataGridView.RowHeadersVisible = False
        Me.TarjetasDataGridView.RowTemplate.Height = 24
        Me.TarjetasDataGridView.Size = New System.Drawing.Size(788, 519)
        Me.TarjetasDataGridView.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "idcodigo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "idcodigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "referencia"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Referencia"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "fecalta"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn4.HeaderText = "Fecha Alta"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "nombrefiscal"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Cliente"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn14.Width = 550
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "nombrecomercial"
        Me.DataGridViewTextBoxColumn15.HeaderText = "nombrecomercial"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "idcliente"
        Me.DataGridViewTextBoxColumn5.HeaderText = "idcliente"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'BuscaTextBox
        '
        Me.BuscaTextBox.Location = New System.Drawing.Point(475, 0)
        Me.BuscaTextBox.Name = "BuscaTextBox"
        Me.BuscaTextBox.Size = New System.Drawing.Size(301, 22)
        Me.BuscaTextBox.TabIndex = 0
        '
        'FrmTarjetasCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 519)
        Me.Controls.Add(Me.BuscaTextBox)
        Me.Controls.Add(Me.TarjetasDataGridView)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTarjetasCliente"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tarjetas Cliente"
        CType(Me.DSTarjetasCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TarjetasBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TarjetasDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DSTarjetasCliente As LineasTPVSTD.DSTarjetasCliente
    Friend WithEvents TarjetasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TarjetasTableAdapter As LineasTPVSTD.DSTarjetasClienteTableAdapters.tarjetasTableAdapter
    Friend WithEvents TarjetasDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BuscaTextBox As System.Windows.Forms.TextBox
End Class
