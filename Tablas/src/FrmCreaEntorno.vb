' Creates a company's SQL Server databases from a hidden, borderless, minimized form. The
' constructor stores the server, year, company number and file folder, and resets the progress bar
' on Form1. When the form loads, CreaBDZalrera builds gestionN and then contabilidadN, with data
' and log files in that folder. For company 1 it also builds zalrera and SchedulerData. After each
' database is created, its connection string goes to a table-building routine, and then the
' one-second timer starts. Each CREATE DATABASE runs on its own connection to master, and every
' connection that was opened is closed at the end.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Private oEjercicio As Integer = 0
    Private oEmpresa As Integer = 0
    Private oContador As Int16 = 0
    Private oContadorAtras As Int16 = 11
    Private oEtapas As Int16 = 0
    Private oServidor As String = ""
    Private oPath As String = ""
#End Region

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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'FrmCreaEntorno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(0, 0)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCreaEntorno"
        Me.Opacity = 0.8R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)

    End Sub

#Region "Load"
    ''' <summary>
    ''' Creation runs on the UI thread, so the timer is switched on only after every database and
    ''' table step has finished or failed.
    ''' </summary>
    Private Sub FrmCreaEntorno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreaBDZalrera()
        Timer1.Enabled = True
    End Sub
#End Region
    ''' <summary>
    ''' Servidor and Path are trimmed here, so later string building uses clean values. Path is
    ''' joined straight to the file names, so it must end with a folder separator: "C:\Datos\" with
    ''' company 3 gives "C:\Datos\gestion3.mdf".
    ''' </summary>
    Public Sub New(ByVal Servidor As String, ByVal Ejercicio As Integer, ByVal Empresa As Integer, ByVal Path As String)
        InitializeComponent()
        oServidor = Servidor.Trim
        oPath = Path.Trim
        oEjercicio = Ejercicio
        ' Zero or negative company numbers become 1, so this run will also create the shared
        ' zalrera and SchedulerData databases.
        If Empresa <= 0 Then Empresa = 1
        oEmpresa = Empresa
        ' The form is hidden before it is ever shown. CreaBDZalrera shows the progress bar again
        ' once the work begins.
        Me.Hide()
        Form1.ProgressBar1.Visible = False
        Form1.ProgressBar1.Value = 0
    End Sub
    ''' <summary>
    ''' Builds each database name by appending the company number, so company 3 gets gestion3 and
    ''' contabilidad3. Steps run strictly in order, and an exception stops all later steps.
    ''' Databases created before the failure are left in place.
    ''' </summary>
    Public Sub CreaBDZalrera()

        ' All four connections point at master, because CREATE DATABASE must run outside the
        ' database being created.
        Dim conexion As New SqlClient.SqlConnection("Server=" & Trim(oServidor) & "; database=master; integrated security=yes")
        Dim conexionGestion As New SqlClient.SqlConnection("Server=" & Trim(oServidor) & "; database=master; integrated security=yes")
        Dim conexionContabilidad As New SqlClient.SqlConnection("Server=" & Trim(oServidor) & "; database=master; integrated security=yes")
        Dim conexionAgenda As New SqlClient.SqlConnection("Server=" & Trim(oServidor) & "; database=master; integrated security=yes")
        Form1.ProgressBar1.Visible = True
        Form1.PictureBoxCargando.Visible = True
        Try
            Dim comando As New SqlClient.SqlCommand
            Dim cadena As String
            'Creamos Gestion y Contabilidad
            cadena = "CREATE DATABASE gestion" & oEmpresa.ToString.Trim & " " & _
                     "ON PRIMARY " & _
                     "(NAME = gestion" & oEmpresa.ToString.Trim & ", " & _
                     " FILENAME = '" & oPath.Replace("'", "''") & "gestion" & oEmpresa.ToString.Trim & ".mdf', " & _
                     " SIZE = 5MB, " & _
                     " MAXSIZE = 20MB, " & _
                     " FILEGROWTH = 10%) " & _
                     " LOG ON " & _
                     "(NAME = gestion" & oEmpresa.ToString.Trim & "_Log, " & _
                     " FILENAME = '" & oPath.Replace("'", "''") & "gestion" & oEmpresa.ToString.Trim & ".ldf', " & _
                     " SIZE = 5MB, " & _
                     " MAXSIZE = 20MB, " & _
                     " FILEGROWTH = 10%) "
            ' A connection is opened only if it is still closed. The state of conexionContabilidad
            ' therefore tells the catch filter how far the run got.
            If conexionGestion.State = ConnectionState.Closed Then conexionGestion.Open()
            comando = New SqlClient.SqlCommand(cadena, conexionGestion)
            comando.ExecuteNonQuery()
            ' Tables for gestionN are built before contabilidadN exists. If this step throws,
            ' contabilidadN and the shared databases are never created.
            CreaTablasGestion("Server=" & Trim(oServidor) & "; database=gestion" & oEmpresa.ToString.Trim & "; integrated security=yes")

            ' Same layout as gestionN, but the data and log files are capped at 10MB instead of
            ' 20MB.
            cadena = "CREATE DATABASE contabilidad" & oEmpresa.ToString.Trim & " " & _
                     "ON PRIMARY " & _
                     "(NAME = contabilidad" & oEmpresa.ToString.Trim & ", " & _
                     " FILENAME = '" & oPath.Replace("'", "''") & "contabilidad" & oEmpresa.ToString.Trim & ".mdf', " & _
                     " SIZE = 5MB, " & _
                     " MAXSIZE = 10MB, " & _
                     " FILEGROWTH = 10%) " & _
                     " LOG ON " & _
                     "(NAME = contabilidad" & oEmpresa.ToString.Trim & "_Log, " & _
                     " FILENAME = '" & oPath.Replace("'", "''") & "contabilidad" & oEmpresa.ToString.Trim & ".ldf', " & _
                     " SIZE = 5MB, " & _
                     " MAXSIZE = 10MB, " & _
                     " FILEGROWTH = 10%) "
            If conexionContabilidad.State = ConnectionState.Closed Then conexionContabilidad.Open()
            comando = New SqlClient.SqlCommand(cadena, conexionContabilidad)
            comando.ExecuteNonQuery()
            CreaTablasContabilidad("Server=" & Trim(oServidor) & "; database=contabilidad" & oEmpresa.ToString.Trim & "; integrated security=yes")
            ' Only company 1 creates the shared zalrera and SchedulerData databases. Other company
            ' numbers stop after contabilidadN.
            If oEmpresa = 1 Then
                ' In every FILENAME, single quotes in the path are doubled so that the value stays
                ' a valid T-SQL string literal.
                cadena = "CREATE DATABASE zalrera " & _
                         " ON PRIMARY " & _
                         "(NAME = zalrera, " & _
                         " FILENAME = '" & oPath.Replace("'", "''") & "zalrera.mdf', " & _
                         " SIZE = 5MB, " & _
                         " MAXSIZE = 20MB, " & _
                         " FILEGROWTH = 10%) " & _
                         " LOG ON " & _
                         "(NAME = zalrera_Log, " & _
                         " FILENAME = '" & oPath.Replace("'", "''") & "zalrera.ldf', " & _
                         " SIZE = 5MB, " & _
                         " MAXSIZE = 20MB, " & _
                         " FILEGROWTH = 10%) "
                If conexion.State = ConnectionState.Closed Then conexion.Open()
                comando = New SqlClient.SqlCommand(cadena, conexion)
                comando.ExecuteNonQuery()
                CreaTablasZalreRa("Server=" & Trim(oServidor) & "; database=zalrera; integrated security=yes")
                cadena = "CREATE DATABASE SchedulerData " & _
                         " ON PRIMARY " & _
                         "(NAME = SchedulerData, " & _
                         " FILENAME = '" & oPath.Replace("'", "''") & "SchedulerData.mdf', " & _
                         " SIZE = 5MB, " & _
                         " MAXSIZE = 20MB, " & _
                         " FILEGROWTH = 10%) " & _
                         " LOG ON " & _
                         "(NAME = SchedulerData_Log, " & _
                         " FILENAME = '" & oPath.Replace("'", "''") & "SchedulerData.ldf', " & _
                         " SIZE = 5MB, " & _
                         " MAXSIZE = 20MB, " & _
                         " FILEGROWTH = 10%) "
                If conexionAgenda.State = ConnectionState.Closed Then conexionAgenda.Open()

                comando = New SqlClient.SqlCommand(cadena, conexionAgenda)
                comando.ExecuteNonQuery()
                CreaTablasAgenda("Server=" & Trim(oServidor) & "; database=SchedulerData; integrated security=yes")
            End If
        Catch ex As SqlClient.SqlException When ex.Number = 1801 AndAlso conexionContabilidad.State = ConnectionState.Closed
            ' gestionN already exists: nothing is created (action 1 brings existing databases up to date).
        Catch ex As Exception
            ' Every other failure is reported in a message box titled with the form's name, and
            ' then the run ends without retrying.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Name, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' Whichever connections were opened are closed, whether the run succeeded, failed, or
            ' hit the filtered 1801 case.
            If conexion.State = ConnectionState.Open Then conexion.Close()
            If conexionGestion.State = ConnectionState.Open Then conexionGestion.Close()
            If conexionContabilidad.State = ConnectionState.Open Then conexionContabilidad.Close()
            If conexionAgenda.State = ConnectionState.Open Then conexionAgenda.Close()
        End Try
    End Sub

End Class
