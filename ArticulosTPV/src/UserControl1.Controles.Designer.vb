Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents DSArticulos As ArticulosTPV.DSArticulos
    Friend WithEvents ArticuloBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ArticuloTableAdapter As ArticulosTPV.DSArticulosTableAdapters.articuloTableAdapter
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GComboImpresoras As TelvoVia.GComboImpresoras
    Friend WithEvents ArticulosDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ActualDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonCheckModificarPrecio As BotonCheck.BotonCheck
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckAbrirCajon As BotonCheck.BotonCheck
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckDevolucion As BotonCheck.BotonCheck
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckDescuentoLinea As BotonCheck.BotonCheck
    Friend WithEvents BotonCheckParking As BotonCheck.BotonCheck
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckFactura As BotonCheck.BotonCheck
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckEntrega As BotonCheck.BotonCheck
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckDtoGeneral As BotonCheck.BotonCheck
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckSinIVA As BotonCheck.BotonCheck
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckAlbaran As BotonCheck.BotonCheck
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckBonificacion As BotonCheck.BotonCheck
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckInvitacion As BotonCheck.BotonCheck
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckHistorico As BotonCheck.BotonCheck
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckProductos As BotonCheck.BotonCheck
    Friend WithEvents DSConfiguraTPV As ArticulosTPV.DSConfiguraTPV
    Friend WithEvents ConfigtpvBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ConfigtpvTableAdapter As ArticulosTPV.DSConfiguraTPVTableAdapters.configtpvTableAdapter
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents BotonCheckConsumoInterno As BotonCheck.BotonCheck
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SeccionDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DSArticulo As ArticulosTPV.DSArticulo
    Friend WithEvents ArticuloBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ArticuloTableAdapter1 As ArticulosTPV.DSArticuloTableAdapters.articuloTableAdapter
    Friend WithEvents ArticuloDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DSSeccion As ArticulosTPV.DSSeccion
    Friend WithEvents SeccionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SeccionTableAdapter As ArticulosTPV.DSSeccionTableAdapters.seccionTableAdapter

End Class
