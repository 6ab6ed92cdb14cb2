<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrecio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrecio))
        Me.RadButtonComa = New System.Windows.Forms.Button
        Me.EntregadoRadTextBox = New Telerik.WinControls.UI.RadTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BorrarEntregadoRadButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ArticuloLabel = New System.Windows.Forms.Label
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
        CType(Me.EntregadoRadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadButtonComa
        '
        Me.RadButtonComa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadButtonComa.FlatAppearance.BorderSize = 0
        Me.RadButtonComa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadButtonComa.Font = New System.Drawing.Font("Segoe UI", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButtonComa.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.RadButtonComa.Location = New System.Drawing.Point(350, 183)
        Me.RadButtonComa.Name = "RadButtonComa"
        Me.RadButtonComa.Size = New System.Drawing.Size(90, 53)
        Me.RadButtonComa.TabIndex = 193
        Me.RadButtonComa.Text = ","
        Me.RadButtonComa.UseVisualStyleBackColor = True
        '
        'EntregadoRadTextBox
        '
        Me.EntregadoRadTextBox.Font = New System.Drawing.Font("Segoe UI", 18.25!, System.Drawing.FontStyle.Bold)
        Me.EntregadoRadTextBox.Location = New System.Drawing.Point(12, 257)
        Me.EntregadoRadTextBox.Name = "EntregadoRadTextBox"
        Me.EntregadoRadTextBox.NullText = "0"
        Me.EntregadoRadTextBox.Size = New System.Drawing.Size(126, 38)
        Me.EntregadoRadTextBox.TabIndex = 0
        Me.EntregadoRadTextBox.TabStop = False
        Me.EntregadoRadTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label1.Location = New System.Drawing.Point(16, 221)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 29)
        Me.Label1.TabIndex = 197
        Me.Label1.Text = "Precio"
        '
        'BorrarEntregadoRadButton
        '
        Me.BorrarEntregadoRadButton.FlatAppearance.BorderSize = 0
        Me.BorrarEntregadoRadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BorrarEntregadoRadButton.Font = New System.Drawing.Font("Segoe UI", 16.25!, System.Drawing.FontStyle.Bold)
        Me.BorrarEntregadoRadButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BorrarEntregadoRadButton.Location = New System.Drawing.Point(12, 301)
        Me.BorrarEntregadoRadButton.Name = "BorrarEntregadoRadButton"
        Me.BorrarEntregadoRadButton.Size = New System.Drawing.Size(126, 38)
        Me.BorrarEntregadoRadButton.TabIndex = 198
        Me.BorrarEntregadoRadButton.Text = "Borrar"
        Me.BorrarEntregadoRadButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(7, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 113)
        Me.Label2.TabIndex = 199
        Me.Label2.Text = "El artículo no tiene asignado un precio. Establezca el precio con el que desea re" & _
            "alizar la venta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ArticuloLabel
        '
        Me.ArticuloLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold)
        Me.ArticuloLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ArticuloLabel.Location = New System.Drawing.Point(12, 133)
        Me.ArticuloLabel.Name = "ArticuloLabel"
        Me.ArticuloLabel.Size = New System.Drawing.Size(142, 59)
        Me.ArticuloLabel.TabIndex = 200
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
        Me.CancelarRadButton.Location = New System.Drawing.Point(302, 260)
        Me.CancelarRadButton.Name = "CancelarRadButton"
        Me.CancelarRadButton.Size = New System.Drawing.Size(130, 95)
        Me.CancelarRadButton.TabIndex = 195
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
        Me.AceptarRadButton.Location = New System.Drawing.Point(166, 260)
        Me.AceptarRadButton.Name = "AceptarRadButton"
        Me.AceptarRadButton.Size = New System.Drawing.Size(130, 95)
        Me.AceptarRadButton.TabIndex = 194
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
        Me.RadButton9.Location = New System.Drawing.Point(350, 124)
        Me.RadButton9.Name = "RadButton9"
        Me.RadButton9.Size = New System.Drawing.Size(90, 53)
        Me.RadButton9.TabIndex = 192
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
        Me.RadButton8.Location = New System.Drawing.Point(255, 124)
        Me.RadButton8.Name = "RadButton8"
        Me.RadButton8.Size = New System.Drawing.Size(90, 53)
        Me.RadButton8.TabIndex = 191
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
        Me.RadButton6.Location = New System.Drawing.Point(350, 65)
        Me.RadButton6.Name = "RadButton6"
        Me.RadButton6.Size = New System.Drawing.Size(90, 53)
        Me.RadButton6.TabIndex = 190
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
        Me.RadButton5.Location = New System.Drawing.Point(255, 65)
        Me.RadButton5.Name = "RadButton5"
        Me.RadButton5.Size = New System.Drawing.Size(90, 53)
        Me.RadButton5.TabIndex = 189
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
        Me.RadButton4.Location = New System.Drawing.Point(160, 65)
        Me.RadButton4.Name = "RadButton4"
        Me.RadButton4.Size = New System.Drawing.Size(90, 53)
        Me.RadButton4.TabIndex = 188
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
        Me.RadButton7.Location = New System.Drawing.Point(160, 124)
        Me.RadButton7.Name = "RadButton7"
        Me.RadButton7.Size = New System.Drawing.Size(90, 53)
        Me.RadButton7.TabIndex = 187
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
        Me.RadButton3.Location = New System.Drawing.Point(350, 5)
        Me.RadButton3.Name = "RadButton3"
        Me.RadButton3.Size = New System.Drawing.Size(90, 53)
        Me.RadButton3.TabIndex = 186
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
        Me.RadButton0.Location = New System.Drawing.Point(160, 183)
        Me.RadButton0.Name = "RadButton0"
        Me.RadButton0.Size = New System.Drawing.Size(185, 71)
        Me.RadButton0.TabIndex = 185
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
        Me.RadButton2.Location = New System.Drawing.Point(255, 5)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(90, 53)
        Me.RadButton2.TabIndex = 183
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
        Me.RadButton1.Location = New System.Drawing.Point(160, 5)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(90, 53)
        Me.RadButton1.TabIndex = 184
        Me.RadButton1.UseVisualStyleBackColor = True
        '
        'FrmPrecio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(444, 361)
        Me.Controls.Add(Me.ArticuloLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BorrarEntregadoRadButton)
        Me.Controls.Add(Me.EntregadoRadTextBox)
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
        Me.KeyPreview = True
        Me.Name = "FrmPrecio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.EntregadoRadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents AceptarRadButton As System.Windows.Forms.Button
    Friend WithEvents CancelarRadButton As System.Windows.Forms.Button
    Friend WithEvents EntregadoRadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BorrarEntregadoRadButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ArticuloLabel As System.Windows.Forms.Label
End Class
