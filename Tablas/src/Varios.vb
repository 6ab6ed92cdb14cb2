''' <summary>
''' The helper FrmCargandoTablas keeps in oExiste. Nothing of it is called.
''' </summary>
Public Class Varios
End Class
