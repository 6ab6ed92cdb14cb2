<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrecioPeso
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrecioPeso))
        Me.RadButtonComa = New System.Windows.Forms.Button
        Me.CancelarRadButton = New System.Windows.Forms.Button
        Me.AceptarRadButton = New System.Windows.Forms.Button
        Me.RadButton9 = New System.Windows.Forms.Button
        Me.RadButton8 = New System.Windows.Forms.Button
        Me.RadButton6 = New System.Windows.Forms.Button
        Me.RadButton5 = New System.Windows.Forms.Button
        Me.RadButton4 = New System.Windows.Forms.Button
        Me.RadButton7 = New System.Windows.Forms.Button
        Me.RadButton3 = New System.Windows.Forms.Button
        Me.RadButton0 = New System.Windows.Forms.Button
        Me.RadButton2 = New System.Windows.Forms.Button
        Me.RadButton1 = New System.Windows.Forms.Button
        Me.ArticuloLabel = New System.Windows.Forms.Label
        Me.BorrarEntregadoRadButton = New System.Windows.Forms.Button
        Me.PrecioKiloRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PesoRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ImporteRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.PesarButton = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.DescripcionRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.IvaComboBox = New System.Windows.Forms.ComboBox
        Me.DSIva = New LineasTPVSTD.DSIva
        Me.Label7 = New System.Windows.Forms.Label
        Me.IvaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IvaTableAdapter = New LineasTPVSTD.DSIvaTableAdapters.IvaTableAdapter
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        CType(Me.PrecioKiloRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PesoRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImporteRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DescripcionRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadButtonComa
        '
        Me.RadButtonComa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButtonComa.FlatAppearance.BorderSize = 0
        Me.RadButtonComa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButtonComa.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButtonComa.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButtonComa.Location = New System.Drawing.Point(583, 190)
        Me.RadButtonComa.Name = "RadButtonComa"
        Me.RadButtonComa.Size = New System.Drawing.Size(90, 53)
        Me.RadButtonComa.TabIndex = 206
        Me.RadButtonComa.Text = ","
        Me.RadButtonComa.UseVisualStyleBackColor = True
        '
        'CancelarRadButton
        '
        Me.CancelarRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelarRadButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarRadButton.FlatAppearance.BorderSize = 0
        Me.CancelarRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelarRadButton.Font = New System.Drawing.Font("Segoe UI", 19.25!, System.Drawing.FontStyle.Bold)
        Me.CancelarRadButton.ForeColor = System.Drawing.Color.Red
        Me.CancelarRadButton.Image = CType(resources.GetObject("CancelarRadButton.Image"), System.Drawing.Image)
        Me.CancelarRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CancelarRadButton.Location = New System.Drawing.Point(551, 276)
        Me.CancelarRadButton.Name = "CancelarRadButton"
        Me.CancelarRadButton.Size = New System.Drawing.Size(130, 95)
        Me.CancelarRadButton.TabIndex = 208
        Me.CancelarRadButton.Text = "     Cancelar"
        Me.CancelarRadButton.UseVisualStyleBackColor = True
        '
        'AceptarRadButton
        '
        Me.AceptarRadButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AceptarRadButton.FlatAppearance.BorderSize = 0
        Me.AceptarRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AceptarRadButton.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold)
        Me.AceptarRadButton.ForeColor = System.Drawing.Color.Lime
        Me.AceptarRadButton.Image = CType(resources.GetObject("AceptarRadButton.Image"), System.Drawing.Image)
        Me.AceptarRadButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AceptarRadButton.Location = New System.Drawing.Point(415, 276)
        Me.AceptarRadButton.Name = "AceptarRadButton"
        Me.AceptarRadButton.Size = New System.Drawing.Size(130, 95)
        Me.AceptarRadButton.TabIndex = 207
        Me.AceptarRadButton.Text = "     Aceptar"
        Me.AceptarRadButton.UseVisualStyleBackColor = True
        '
        'RadButton9
        '
        Me.RadButton9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton9.FlatAppearance.BorderSize = 0
        Me.RadButton9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton9.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton9.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton9.Image = CType(resources.GetObject("RadButton9.Image"), System.Drawing.Image)
        Me.RadButton9.Location = New System.Drawing.Point(583, 131)
        Me.RadButton9.Name = "RadButton9"
        Me.RadButton9.Size = New System.Drawing.Size(90, 53)
        Me.RadButton9.TabIndex = 205
        Me.RadButton9.UseVisualStyleBackColor = True
        '
        'RadButton8
        '
        Me.RadButton8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton8.FlatAppearance.BorderSize = 0
        Me.RadButton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton8.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton8.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton8.Image = CType(resources.GetObject("RadButton8.Image"), System.Drawing.Image)
        Me.RadButton8.Location = New System.Drawing.Point(488, 131)
        Me.RadButton8.Name = "RadButton8"
        Me.RadButton8.Size = New System.Drawing.Size(90, 53)
        Me.RadButton8.TabIndex = 204
        Me.RadButton8.UseVisualStyleBackColor = True
        '
        'RadButton6
        '
        Me.RadButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton6.FlatAppearance.BorderSize = 0
        Me.RadButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton6.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton6.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton6.Image = CType(resources.GetObject("RadButton6.Image"), System.Drawing.Image)
        Me.RadButton6.Location = New System.Drawing.Point(583, 72)
        Me.RadButton6.Name = "RadButton6"
        Me.RadButton6.Size = New System.Drawing.Size(90, 53)
        Me.RadButton6.TabIndex = 203
        Me.RadButton6.UseVisualStyleBackColor = True
        '
        'RadButton5
        '
        Me.RadButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton5.FlatAppearance.BorderSize = 0
        Me.RadButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton5.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton5.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton5.Image = CType(resources.GetObject("RadButton5.Image"), System.Drawing.Image)
        Me.RadButton5.Location = New System.Drawing.Point(488, 72)
        Me.RadButton5.Name = "RadButton5"
        Me.RadButton5.Size = New System.Drawing.Size(90, 53)
        Me.RadButton5.TabIndex = 202
        Me.RadButton5.UseVisualStyleBackColor = True
        '
        'RadButton4
        '
        Me.RadButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton4.FlatAppearance.BorderSize = 0
        Me.RadButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton4.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton4.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton4.Image = CType(resources.GetObject("RadButton4.Image"), System.Drawing.Image)
        Me.RadButton4.Location = New System.Drawing.Point(393, 72)
        Me.RadButton4.Name = "RadButton4"
        Me.RadButton4.Size = New System.Drawing.Size(90, 53)
        Me.RadButton4.TabIndex = 201
        Me.RadButton4.UseVisualStyleBackColor = True
        '
        'RadButton7
        '
        Me.RadButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton7.FlatAppearance.BorderSize = 0
        Me.RadButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton7.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton7.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton7.Image = CType(resources.GetObject("RadButton7.Image"), System.Drawing.Image)
        Me.RadButton7.Location = New System.Drawing.Point(393, 131)
        Me.RadButton7.Name = "RadButton7"
        Me.RadButton7.Size = New System.Drawing.Size(90, 53)
        Me.RadButton7.TabIndex = 200
        Me.RadButton7.UseVisualStyleBackColor = True
        '
        'RadButton3
        '
        Me.RadButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton3.FlatAppearance.BorderSize = 0
        Me.RadButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton3.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton3.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton3.Image = CType(resources.GetObject("RadButton3.Image"), System.Drawing.Image)
        Me.RadButton3.Location = New System.Drawing.Point(583, 12)
        Me.RadButton3.Name = "RadButton3"
        Me.RadButton3.Size = New System.Drawing.Size(90, 53)
        Me.RadButton3.TabIndex = 199
        Me.RadButton3.UseVisualStyleBackColor = True
        '
        'RadButton0
        '
        Me.RadButton0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton0.FlatAppearance.BorderSize = 0
        Me.RadButton0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton0.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton0.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton0.Image = CType(resources.GetObject("RadButton0.Image"), System.Drawing.Image)
        Me.RadButton0.Location = New System.Drawing.Point(393, 190)
        Me.RadButton0.Name = "RadButton0"
        Me.RadButton0.Size = New System.Drawing.Size(185, 71)
        Me.RadButton0.TabIndex = 198
        Me.RadButton0.UseVisualStyleBackColor = True
        '
        'RadButton2
        '
        Me.RadButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton2.FlatAppearance.BorderSize = 0
        Me.RadButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton2.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton2.Image = CType(resources.GetObject("RadButton2.Image"), System.Drawing.Image)
        Me.RadButton2.Location = New System.Drawing.Point(488, 12)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(90, 53)
        Me.RadButton2.TabIndex = 196
        Me.RadButton2.UseVisualStyleBackColor = True
        '
        'RadButton1
        '
        Me.RadButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButton1.FlatAppearance.BorderSize = 0
        Me.RadButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButton1.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButton1.Image = CType(resources.GetObject("RadButton1.Image"), System.Drawing.Image)
        Me.RadButton1.Location = New System.Drawing.Point(393, 12)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(90, 53)
        Me.RadButton1.TabIndex = 197
        Me.RadButton1.UseVisualStyleBackColor = True
        '
        'ArticuloLabel
        '
        Me.ArticuloLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold)
        Me.ArticuloLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ArticuloLabel.Location = New System.Drawing.Point(3, 312)
        Me.ArticuloLabel.Name = "ArticuloLabel"
        Me.ArticuloLabel.Size = New System.Drawing.Size(390, 59)
        Me.ArticuloLabel.TabIndex = 212
        '
        'BorrarEntregadoRadButton
        '
        Me.BorrarEntregadoRadButton.FlatAppearance.BorderSize = 0
        Me.BorrarEntregadoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BorrarEntregadoRadButton.Font = New System.Drawing.Font("Segoe UI", 16.25!, System.Drawing.FontStyle.Bold)
        Me.BorrarEntregadoRadButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BorrarEntregadoRadButton.Location = New System.Drawing.Point(176, 176)
        Me.BorrarEntregadoRadButton.Name = "BorrarEntregadoRadButton"
        Me.BorrarEntregadoRadButton.Size = New System.Drawing.Size(126, 38)
        Me.BorrarEntregadoRadButton.TabIndex = 211
        Me.BorrarEntregadoRadButton.Text = "Borrar"
        Me.BorrarEntregadoRadButton.UseVisualStyleBackColor = True
        '
        'PrecioKiloRadTextBox
        '
        Me.PrecioKiloRadTextBox.Font = New System.Drawing.Font("Segoe UI", 18.25!, System.Drawing.FontStyle.Bold)
        Me.PrecioKiloRadTextBox.Location = New System.Drawing.Point(176, 131)
        Me.PrecioKiloRadTextBox.Name = "PrecioKiloRadTextBox"
        Me.PrecioKiloRadTextBox.NullText = "0"
        Me.PrecioKiloRadTextBox.Size = New System.Drawing.Size(126, 38)
        Me.PrecioKiloRadTextBox.TabIndex = 2
        Me.PrecioKiloRadTextBox.TabStop = False
        Me.PrecioKiloRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label1.Location = New System.Drawing.Point(12, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 29)
        Me.Label1.TabIndex = 210
        Me.Label1.Text = "Precio Kgr"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 29)
        Me.Label2.TabIndex = 213
        Me.Label2.Text = "Peso"
        '
        'PesoRadTextBox
        '
        Me.PesoRadTextBox.Font = New System.Drawing.Font("Segoe UI", 18.25!, System.Drawing.FontStyle.Bold)
        Me.PesoRadTextBox.Location = New System.Drawing.Point(176, 73)
        Me.PesoRadTextBox.Name = "PesoRadTextBox"
        Me.PesoRadTextBox.Size = New System.Drawing.Size(126, 38)
        Me.PesoRadTextBox.TabIndex = 1
        Me.PesoRadTextBox.TabStop = False
        Me.PesoRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label3.Location = New System.Drawing.Point(308, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 29)
        Me.Label3.TabIndex = 214
        Me.Label3.Text = "€"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Yellow
        Me.Label4.Location = New System.Drawing.Point(12, 268)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 29)
        Me.Label4.TabIndex = 215
        Me.Label4.Text = "Importe"
        '
        'ImporteRadTextBox
        '
        Me.ImporteRadTextBox.Font = New System.Drawing.Font("Segoe UI", 18.25!, System.Drawing.FontStyle.Bold)
        Me.ImporteRadTextBox.Location = New System.Drawing.Point(176, 265)
        Me.ImporteRadTextBox.Name = "ImporteRadTextBox"
        Me.ImporteRadTextBox.ReadOnly = True
        Me.ImporteRadTextBox.Size = New System.Drawing.Size(126, 38)
        Me.ImporteRadTextBox.TabIndex = 3
        Me.ImporteRadTextBox.TabStop = False
        Me.ImporteRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PesarButton
        '
        Me.PesarButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PesarButton.FlatAppearance.BorderSize = 0
        Me.PesarButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PesarButton.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold)
        Me.PesarButton.ForeColor = System.Drawing.Color.Lime
        Me.PesarButton.Image = CType(resources.GetObject("PesarButton.Image"), System.Drawing.Image)
        Me.PesarButton.Location = New System.Drawing.Point(308, 72)
        Me.PesarButton.Name = "PesarButton"
        Me.PesarButton.Size = New System.Drawing.Size(51, 43)
        Me.PesarButton.TabIndex = 216
        Me.PesarButton.Text = "     Aceptar"
        Me.PesarButton.UseVisualStyleBackColor = True
        Me.PesarButton.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(157, 29)
        Me.Label5.TabIndex = 217
        Me.Label5.Text = "Descripción"
        '
        'DescripcionRadTextBox
        '
        Me.DescripcionRadTextBox.Font = New System.Drawing.Font("Segoe UI", 18.25!, System.Drawing.FontStyle.Bold)
        Me.DescripcionRadTextBox.Location = New System.Drawing.Point(175, 15)
        Me.DescripcionRadTextBox.Name = "DescripcionRadTextBox"
        Me.DescripcionRadTextBox.Size = New System.Drawing.Size(212, 38)
        Me.DescripcionRadTextBox.TabIndex = 0
        Me.DescripcionRadTextBox.TabStop = False
        Me.DescripcionRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(12, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 29)
        Me.Label6.TabIndex = 218
        Me.Label6.Text = "IVA"
        '
        'IvaComboBox
        '
        Me.IvaComboBox.DataSource = Me.DSIva
        Me.IvaComboBox.DisplayMember = "Iva.descripcion"
        Me.IvaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IvaComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!)
        Me.IvaComboBox.FormattingEnabled = True
        Me.IvaComboBox.Location = New System.Drawing.Point(133, 220)
        Me.IvaComboBox.Name = "IvaComboBox"
        Me.IvaComboBox.Size = New System.Drawing.Size(207, 37)
        Me.IvaComboBox.TabIndex = 219
        Me.IvaComboBox.ValueMember = "Iva.idiva"
        '
        'DSIva
        '
        Me.DSIva.DataSetName = "DSIva"
        Me.DSIva.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label7.Location = New System.Drawing.Point(346, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 29)
        Me.Label7.TabIndex = 220
        Me.Label7.Text = "%"
        '
        'IvaBindingSource
        '
        Me.IvaBindingSource.DataMember = "Iva"
        Me.IvaBindingSource.DataSource = Me.DSIva
        '
        'IvaTableAdapter
        '
        Me.IvaTableAdapter.ClearBeforeFill = True
        '
        'FrmPrecioPeso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(693, 377)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.IvaComboBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DescripcionRadTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PesarButton)
        Me.Controls.Add(Me.ImporteRadTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PesoRadTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ArticuloLabel)
        Me.Controls.Add(Me.BorrarEntregadoRadButton)
        Me.Controls.Add(Me.PrecioKiloRadTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CancelarRadButton)
        Me.Controls.Add(Me.AceptarRadButton)
        Me.Controls.Add(Me.RadButtonComa)
        Me.Controls.Add(Me.RadButton9)
        Me.Controls.Add(Me.RadButton8)
        Me.Controls.Add(Me.RadButton6)
        Me.Controls.Add(Me.RadButton5)
        Me.Controls.Add(Me.RadButton4)
        Me.Controls.Add(Me.RadButton7)
        Me.Controls.Add(Me.RadButton3)
        Me.Controls.Add(Me.RadButton0)
        Me.Controls.Add(Me.RadButton2)
        Me.Controls.Add(Me.RadButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmPrecioPeso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PrecioKiloRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PesoRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImporteRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DescripcionRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSIva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IvaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelarRadButton As System.Windows.Forms.Button
    Friend WithEvents AceptarRadButton As System.Windows.Forms.Button
    Friend WithEvents RadButtonComa As System.Windows.Forms.Button
    Friend WithEvents RadButton9 As System.Windows.Forms.Button
    Friend WithEvents RadButton8 As System.Windows.Forms.Button
    Friend WithEvents RadButton6 As System.Windows.Forms.Button
    Friend WithEvents RadButton5 As System.Windows.Forms.Button
    Friend WithEvents RadButton4 As System.Windows.Forms.Button
    Friend WithEvents RadButton7 As System.Windows.Forms.Button
    Friend WithEvents RadButton3 As System.Windows.Forms.Button
    Friend WithEvents RadButton0 As System.Windows.Forms.Button
    Friend WithEvents RadButton2 As System.Windows.Forms.Button
    Friend WithEvents RadButton1 As System.Windows.Forms.Button
    Friend WithEvents ArticuloLabel As System.Windows.Forms.Label
    Friend WithEvents BorrarEntregadoRadButton As System.Windows.Forms.Button
    Friend WithEvents PrecioKiloRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PesoRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ImporteRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PesarButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DescripcionRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IvaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DSIva As LineasTPVSTD.DSIva
    Friend WithEvents IvaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents IvaTableAdapter As LineasTPVSTD.DSIvaTableAdapters.IvaTableAdapter
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
End Class
