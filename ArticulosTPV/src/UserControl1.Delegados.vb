' Declares, in a part of the UserControl1 partial class, the delegate signatures that callbacks
' must match. There is one Boolean signature per toggle button, one that takes a string, one that
' takes an article code, and several with no parameters. Only types are declared here, with no
' events, fields or methods.
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Data.SqlClient


Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ' controla los cambios de botonCheck para enviar al tpv
    Public Delegate Sub BotonCheckModificarPrecioVisibleEventHandler(ByVal estado As Boolean)
    ''' <summary>
    ''' Like the line above, every button signature down to Productos takes a single Boolean estado
    ''' and returns nothing, so one handler method can match any of them.
    ''' </summary>
    Public Delegate Sub BotonCheckInvitacionVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckBonificacionVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckCreditoVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckEntregaVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckAlbaranVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckAbrirCajonVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckFacturaVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckDevolucionVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckSinIVAVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckParkingVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckDtoGeneralVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckDescuentoLineaVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckHistoricoVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckConsumoInternoVisibleEventHandler(ByVal estado As Boolean)
    Public Delegate Sub BotonCheckProductosVisibleEventHandler(ByVal estado As Boolean)

    ''' <summary>
    ''' Carries a whole String, unlike the Boolean toggle signatures above.
    ''' </summary>
    Public Delegate Sub ActualizaCadenaEventHandler(ByVal Cadena As String)

    ''' <summary>
    ''' The article code arrives as a String, so leading zeros or letters in it are kept as written.
    ''' </summary>
    Public Delegate Sub CodArticuloEventHandler(ByVal Codigo As String)
    ''' <summary>
    ''' Takes no arguments, so handlers get no data through the call itself.
    ''' </summary>
    Public Delegate Sub UsuarioEventHandler()
    ' Para tener acceso desde tpv a la ficha de un articulo que se ha dado de alta o se esta modificando
    Public Delegate Sub FichaArticuloEventHandler()
    ''' <summary>
    ''' Same empty signature as FichaArticuloEventHandler, but a distinct type, which keeps the two
    ''' callbacks apart.
    ''' </summary>
    Public Delegate Sub FichaSeccionEventHandler()

End Class
