' Prepares the application's database connection settings behind a hidden, minimized loading form,
' then runs table and procedure setup. The constructor stores the program name, server and company
' number. The Load handler reads the program's .config file through ArchivoXml and decrypts its
' server and database entries. It then builds four integrated-security connection strings in
' My.Settings, calls Tablas and then Procedimientos, and closes the form. If the .config file is
' absent, the form shows a message and closes before any setting is changed.
Imports System
Imports Zalrera.Logica
Imports Zalrera.Datos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCargandoTablas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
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
        Me.SuspendLayout()
        '
        'FrmCargandoTablas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(0, 0)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCargandoTablas"
        Me.Opacity = 0.8R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)

    End Sub

#Region " Variables "

    Private oServidor As String = ""
    Private oEjercicio As Int32 = 0
    Private oPath As String = ""
    Private oPrograma As String = ""
    Private oEmpresa As Int32 = 0
    Private oServidorBDZalrera As String = ""
    Private oServidorBDGestion As String = ""
    Private oServidorBDContabilidad As String = ""
    Private oServidorBDCita As String = ""
    Private oExiste As New Varios
    Private oLee As New Existe
    Private oNuevo As New Crea
    Private oBorra As New Borra
    Private oActualiza As New Modifica

#End Region

#Region "Constructor"

    Public Sub New(ByVal Programa As String, ByVal Servidor As String, ByVal Ejercicio As Int32, ByVal Empresa As Int32, ByVal Path As String)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        oPrograma = Programa
        oServidor = Servidor.Trim
        oPath = Path.Trim
        oEjercicio = Ejercicio
        ' Company numbers of zero or below fall back to 1, so Empresa 0 later yields the database
        ' names contabilidad1 and gestion1 in the Load handler.
        If Empresa <= 0 Then Empresa = 1
        oEmpresa = Empresa
        Me.Hide()
    End Sub

#End Region


#Region "Arranque"

    Private Sub FrmCargandoTablas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The configuration path is the program name with .config appended; without that file no
        ' connection setting is written.
        If Not IO.File.Exists(oPrograma & ".config") Then
            System.Windows.Forms.MessageBox.Show("No Existe Archivo de Configuración", "Se le Informa", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
             MessageBoxDefaultButton.Button1, _
                       MessageBoxOptions.ServiceNotification)
            Me.Close()
            Exit Sub
        End If
        Dim ArchivoCtring As New ArchivoXml(oPrograma & ".config", True)
        Me.Hide()
        ' The server name read from the file replaces the one passed to the constructor, so the
        ' constructor's value only holds until Load runs.
        oServidor = ArchivoCtring.Desencripta(ArchivoCtring.Lee("Servidor").Valor, "CLAVE_CIFRADO", 1)
        oServidorBDZalrera = ArchivoCtring.Desencripta(ArchivoCtring.Lee("Base de datos").Valor, "CLAVE_CIFRADO", 1)
        oServidorBDGestion = ArchivoCtring.Desencripta(ArchivoCtring.Lee("Base de datosG").Valor, "CLAVE_CIFRADO", 1)
        oServidorBDContabilidad = ArchivoCtring.Desencripta(ArchivoCtring.Lee("Base de datosC").Valor, "CLAVE_CIFRADO", 1)
        oServidorBDCita = "SchedulerData"
        ' Each string uses Windows integrated security; the contabilidad and gestion database
        ' names end with the company number, so company 3 gives contabilidad3 and gestion3.
        My.Settings.ConexionContabilidad = "Server=" & Microsoft.VisualBasic.Trim(oServidor) & "; database=" & "contabilidad" & oEmpresa.ToString.Trim & "; integrated security=yes"
        My.Settings.ConexionGestion = "Server=" & Microsoft.VisualBasic.Trim(oServidor) & "; database=" & "gestion" & oEmpresa.ToString.Trim & "; integrated security=yes"
        My.Settings.ConexionZalrera = "Server=" & Microsoft.VisualBasic.Trim(oServidor) & "; database=" & "zalrera; integrated security=yes"
        My.Settings.ConexionAgenda = "Server=" & Microsoft.VisualBasic.Trim(oServidor) & "; database=" & oServidorBDCita & "; integrated security=yes"
        ' Tablas runs before Procedimientos, and both run only after every connection setting has
        ' been assigned.
        Tablas()
        Procedimientos()
        Me.Close()
    End Sub

#End Region

End Class
