Imports Telerik.WinControls
Imports System.Data.SqlClient
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "


    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.

    Public Sub New()
        ' Field initializers below, including the data helpers and the fiscal year, run right
        ' after this call and before InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing components throws.
        Try
            ' Components are released only on an explicit Dispose, not when called from
            ' finalization.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    Private oAlmacen As Short = 0
    Private oEstadoEfecto As Short = 0
    Private RegistrosEfecto As Integer = 0
    Private oLineasFactura As Integer = 0
    Private intEstado As Short = 1
    ''' <summary>
    ''' The year is taken once, when the control is created, so the instance keeps that year
    ''' afterwards.
    ''' </summary>
    Private intEjercicio As Short = CShort(DateTime.Now.Year)
    Private intCentro As Integer = 0
    Private strSerie As String = ""
    Private intNumero As Integer = 0
    Private dblCantidadOld As Object = 0
    Private Cadena As String = ""
    Private CadenaContabilidad As String = ""
    Private intAlmacen As Int16 = 0
    Private intCliente As Int32 = 0
    Private intModelo As Short = 0
    Private intColor As Short = 0
    Private intAcabado As Short = 0
    Private intPlaca As Short = 0
    Private intSerigrafia As Short = 0
    Private intTipoIva As Short = 0
    Private intIva As Short = 0
    Private intTarifa As Short = 0
    Private dobPVP As Double = 0
    Private dobPCoste As Double = 0
    Private intTotalBultos As Integer = 0
    Private intTotalKilos As Double = 0
    Private bolControlNSerie As Boolean = False
    Private intTotalUnidades As Double = 0
    Private odFecha As Date
    Private bolExisteArticulo As Boolean
    Private strLocalizacion As String
    Private intTipoExistencia As Short
    ''' <summary>Key of the line last clicked in the lines grid.</summary>
    Private oNli As Short
    Private oEjercicio As Integer
    Private oCentro As Integer
    Private oSerie As String
    Private oNumero As Integer
    Private oActualiza As New Zalrera.Datos.Modifica
    Private oBorrar As New Zalrera.Datos.Borra
    Private oLee As New Zalrera.Datos.Existe
    Private oNuevo As New Zalrera.Datos.Crea


End Class
