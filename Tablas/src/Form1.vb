''' <summary>
''' Reads six command-line parameters after the executable name, opens one modal dialog chosen by
''' the first (0 opens FrmCreaEntorno, 1 opens FrmCargandoTablas, passing it the other values), then
''' hides itself and lets Timer1 close it once Load has returned.
''' </summary>
Public Class Form1
    Private oExeFile As String = ""
    Private oAccion As Integer = 0
    Private oPrograma As String = ""
    Private oServidor As String = ""
    Private oEjercicio As Integer = 0
    Private oEmpresa As Integer = 0
    Private oPath As String = ""

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mArgs() As String = System.Environment.GetCommandLineArgs()
        oExeFile = mArgs(0)

        ' Index 0 is the executable, so more than 6 entries means all six parameters are present;
        ' indexes 1, 4 and 5 are converted to Integer implicitly.
        If System.Environment.GetCommandLineArgs.Length > 6 Then
            oAccion = mArgs(1)
            oPrograma = mArgs(2).Trim
            oServidor = mArgs(3).Trim
            oEjercicio = mArgs(4)
            oEmpresa = mArgs(5)
            oPath = mArgs(6).Trim
        ElseIf System.Environment.GetCommandLineArgs.Length > 1 Then
            MessageBox.Show("Faltan parámetros en la línea de comandos" & vbCrLf & "Se requieren seis parámetros.")
            ' -1 matches no Case, so no dialog opens.
            oAccion = -1
        Else
            ' oAccion keeps its default 0 here, so FrmCreaEntorno still opens, with empty server
            ' and path and zero ejercicio and empresa.
            MessageBox.Show("No se han indicado parámetros en la línea de comandos" & vbCrLf & "El nombre (y path) del ejecutable es:" & vbCrLf & System.Environment.GetCommandLineArgs(0))
        End If

        Me.Visible = True
        Me.Refresh()

        Try
            Select Case oAccion
                Case 0
                    Me.UsuariosLabel.Visible = False
                    Dim FrmEntorno As New FrmCreaEntorno(oServidor, oEjercicio, oEmpresa, oPath)
                    FrmEntorno.ShowDialog()
                Case 1
                    Dim FrmCargando As New FrmCargandoTablas(oPrograma, oServidor, oEjercicio, oEmpresa, oPath)
                    FrmCargando.ShowDialog()
            End Select
        Catch ex As Exception
            ' Errors from either dialog are only shown; the form still hides and closes.
            MessageBox.Show(ex.Message)
        End Try

        Me.Visible = False
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub


End Class
