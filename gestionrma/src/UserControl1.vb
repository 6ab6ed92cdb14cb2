' A user control for viewing, adding and editing the notes kept for one serial number, which talks
' to SQL Server through table adapters and stored procedures. The host sets NSerie and
' CadenaConexion and then calls Inicia, which fills the grid with the notes for that serial.
' Clicking a grid row loads that note into the edit dataset, stores its id in oNli and sets Estado
' to 3. The OK button then inserts a note through NuevoGestionRMA when Estado is 1, or updates
' note oNli through ActualizaGestionRMA when Estado is 3. Each stored-procedure helper opens its
' own connection from My.Settings.ConexionGestion and closes it after the call.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Resources
Public Class UserControl1
    ''' <summary>
    ''' Raised only by the CadenaConexion setter, and only for a non-blank value; GActualizaCadena
    ''' handles it inside this class.
    ''' </summary>
    Public Event ActualizaCadena(ByVal Cadena As String)
    ''' <summary>
    ''' Validate and EndEdit push the pending row into DSNSerie2 first, so UpdateAll then sees and
    ''' writes that change.
    ''' </summary>
    Private Sub Nserie2BindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Validate()
        Me.Nserie2BindingSource.EndEdit()
        Me.TableAdapterManager.UpdateAll(Me.DSNSerie2)

    End Sub


    ' --- Inicio clase Control Gestión RMA
    Private strNSerie As String = ""
    <System.ComponentModel.DefaultValue(""), Category("ZalreRa"), _
     Description("Serie")> Public Property NSerie() As String
        Get
            Return strNSerie
        End Get
        Set(ByVal value As String)
            strNSerie = value
        End Set
    End Property

    ''' <summary>
    ''' The setter always stores the value, but it saves it to settings and raises ActualizaCadena
    ''' only when the trimmed value is non-empty. Trim treats Nothing as empty, so setting Nothing
    ''' or spaces leaves the adapters and settings on the previous connection.
    ''' </summary>
    <System.ComponentModel.Description("Cadena de conexion"), _
           System.ComponentModel.DefaultValue(""), _
           System.ComponentModel.Category("ZalreRa")> _
    Public Property CadenaConexion() As String
        Get
            Return Cadena
        End Get
        Set(ByVal value As String)
            Cadena = value
            If Trim(value).Length > 0 Then
                ' The three stored-procedure helpers read My.Settings.ConexionGestion, so this
                ' line is what points their calls at the new database.
                My.Settings.ConexionGestion = value
                RaiseEvent ActualizaCadena(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' intEstado selects the OK action: 1 inserts and 3 updates the note in oNli. Any other value
    ''' makes OK skip saving and only reload the grid.
    ''' </summary>
    Dim intEstado As Int16 = 1
    Dim Cadena As String = ""
    <System.ComponentModel.DefaultValue(1), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Estado del boton.")> _
    Public Property Estado() As Int16

        Get

            Return intEstado

        End Get

        Set(ByVal value As Int16)

            intEstado = value

        End Set

    End Property

    ''' <summary>
    ''' Estado goes back to 1 even when Fill fails, so the control is left in insert mode after any
    ''' reload.
    ''' </summary>
    Public Sub Inicia()
        Try
            ' Loads every note for the current serial into the grid's dataset. Any failure is
            ' reported to the user.
            Me.Nserie2TableAdapter1.Fill(Me.DSGestionesNSerie2.nserie2, NSerie)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Estado = 1
    End Sub
    ''' <summary>
    ''' Resets the date to now and clears the description; it leaves Estado and oNli as they are, so
    ''' after a row click OK would still update.
    ''' </summary>
    Public Sub IniciaControles()
        Me.FechaDateTimePicker.Value = DateTime.Now()
        Me.DescripcionRadTextBox.Text = ""


    End Sub

    Private Sub GBotonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GBotonOk.Click
        ' The flag is cleared first so that a failure from an earlier click cannot keep the
        ' control in update mode.
        blnFalloActualiza = False
        Select Case Estado
            Case 1
                Me.NuevaLinea()
            Case 3 ' Modificar
                Me.Actualiza()
        End Select
        ' Inicia reloads the list and sets Estado back to 1, so after any successful save the next
        ' click adds a new note unless a row is clicked again.
        Inicia()
        ' Only Actualiza sets the flag. Restoring 3 after Inicia has reset it lets the user retry
        ' the same update of oNli. A failed insert leaves Estado at 1.
        If blnFalloActualiza Then Estado = 3

    End Sub
    Public Sub NuevaLinea()

        Try
            ' Nli, user and files are always sent as 0, 0 and an empty string from here, and the
            ' procedure's return value is ignored.
            Me.NuevoGestionRMA(NSerie, DescripcionRadTextBox.Text.Trim, FechaDateTimePicker.Value, 0, 0, "")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Actualiza()

        Try
            ' oNli is the id read from the last grid row that was clicked successfully.
            Me.ActualizaGestionRMA(oNli, NSerie, DescripcionRadTextBox.Text.Trim, FechaDateTimePicker.Value, 0, 0, "")
        Catch ex As Exception
            blnFalloActualiza = True
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter is handled and turned into Tab, so it moves focus to the next field. HOME then puts
    ''' the caret at the start of the field that gets focus.
    ''' </summary>
    Private Sub GTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DescripcionRadTextBox.KeyDown, FechaDateTimePicker.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SendKeys.Send(System.Convert.ToChar(Keys.Tab))
                SendKeys.Send("{HOME}")
        End Select

    End Sub

    Private Sub GActualizaCadena(ByVal Cadena As String) Handles Me.ActualizaCadena
        Try
            ' Both adapters are set because the edit panel (Nserie2TableAdapter) and the grid
            ' (Nserie2TableAdapter1) load through different connections.
            Me.Nserie2TableAdapter.Connection.ConnectionString = Trim(Cadena)
            Me.Nserie2TableAdapter1.Connection.ConnectionString = Trim(Cadena)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GestionRMARadGridView_CellClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles GestionRMARadGridView.CellClick
        ' Header and new-row cells report a negative index and carry no note id.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Try

            ' The first cell of the row holds the note id. A non-numeric value makes CInt throw,
            ' which is reported before Estado changes.
            oNli = CInt(GestionRMARadGridView.Rows(e.RowIndex).Cells(0).Value)
            Me.Nserie2TableAdapter.Fill(Me.DSNSerie2.nserie2, oNli)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Se le informa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Estado is only set when the load above succeeds, so the next OK click runs an update
        ' with the clicked note's oNli.
        Estado = 3
        FechaDateTimePicker.Focus()

    End Sub
    ' --- Fin clase Control Gestión RMA


    ' --- Inicio del modulo del Control de Gestión RMA
    Function BorraLineaGestionRMA(ByVal Registro As Integer) As Int16
        ' Deletes one note by id through dbo.gestion_BorraLineaGestion and returns the procedure's
        ' return value as an Int16.
        Dim conn As SqlConnection = New SqlConnection(My.Settings.ConexionGestion)
        Try
            ' If Open fails the error is passed on to the caller.
            If conn.State <> System.Data.ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlError As SqlException
            ' Throw without an argument passes the original exception and stack trace on to the
            ' caller.
            Throw
        End Try

        Dim cmd As New System.Data.SqlClient.SqlCommand
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_BorraLineaGestion"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim pCodigo As New System.Data.SqlClient.SqlParameter("@idcodigo", System.Data.SqlDbType.Int)
        pCodigo.Value = Registro
        cmd.Parameters.Add(pCodigo)

        Dim pRetVal As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Decimal)
        pRetVal.Direction = System.Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(pRetVal)

        Dim Resultado As Int16
        Try
            cmd.ExecuteNonQuery()
            Resultado = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' The Finally block closes the connection even when ExecuteNonQuery throws, and the
            ' exception still reaches the caller.
            conn.Close()
        End Try
        Return Resultado
    End Function

    ''' <summary>
    ''' Inserts a note through dbo.gestion_NuevoGestionRMA, binding each argument to the same-named
    ''' parameter. The NVarChar parameters have no size set, so each takes its size from the value
    ''' passed.
    ''' </summary>
    Public Function NuevoGestionRMA(ByVal NSerie As String, ByVal Descripcion As String, ByVal Fecha As DateTime, ByVal Nli As Integer, ByVal Usuario As Integer, ByVal Archivos As String) As Int16
        Dim conn As SqlConnection = New SqlConnection(My.Settings.ConexionGestion)
        Try
            If conn.State <> System.Data.ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlError As SqlException
            Throw
        End Try

        Dim cmd As New System.Data.SqlClient.SqlCommand
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_NuevoGestionRMA"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim pNSerie As New System.Data.SqlClient.SqlParameter("@nserie", System.Data.SqlDbType.NVarChar)
        pNSerie.Value = NSerie
        cmd.Parameters.Add(pNSerie)

        Dim pDescripcion As New System.Data.SqlClient.SqlParameter("@descripcion", System.Data.SqlDbType.NVarChar)
        pDescripcion.Value = Descripcion
        cmd.Parameters.Add(pDescripcion)

        Dim pFecha As New System.Data.SqlClient.SqlParameter("@fecha", System.Data.SqlDbType.DateTime)
        pFecha.Value = Fecha
        cmd.Parameters.Add(pFecha)

        Dim pNli As New System.Data.SqlClient.SqlParameter("@nli", System.Data.SqlDbType.Int)
        pNli.Value = Nli
        cmd.Parameters.Add(pNli)

        Dim pUsuario As New System.Data.SqlClient.SqlParameter("@idusuario", System.Data.SqlDbType.Int)
        pUsuario.Value = Usuario
        cmd.Parameters.Add(pUsuario)

        Dim pArchivos As New System.Data.SqlClient.SqlParameter("@archivos", System.Data.SqlDbType.NVarChar)
        pArchivos.Value = Archivos
        cmd.Parameters.Add(pArchivos)

        Dim pRetVal As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Decimal)
        pRetVal.Direction = System.Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(pRetVal)

        Dim Resultado As Int16
        Try
            cmd.ExecuteNonQuery()
            Resultado = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            conn.Close()
        End Try
        Return Resultado
    End Function

    Public Function ActualizaGestionRMA(ByVal Registro As Integer, ByVal NSerie As String, ByVal Descripcion As String, ByVal Fecha As DateTime, ByVal Nli As Integer, ByVal Usuario As Integer, ByVal Archivos As String) As Int16
        Dim conn As SqlConnection = New SqlConnection(My.Settings.ConexionGestion)
        Try
            If conn.State <> System.Data.ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlError As SqlException
            Throw
        End Try

        Dim cmd As New System.Data.SqlClient.SqlCommand
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaGestionRMA"
        cmd.CommandType = System.Data.CommandType.StoredProcedure

        Dim pCodigo As New System.Data.SqlClient.SqlParameter("@idcodigo", System.Data.SqlDbType.Int)
        pCodigo.Value = Registro
        cmd.Parameters.Add(pCodigo)

        Dim pNSerie As New System.Data.SqlClient.SqlParameter("@nserie", System.Data.SqlDbType.NVarChar)
        pNSerie.Value = NSerie
        cmd.Parameters.Add(pNSerie)

        Dim pDescripcion As New System.Data.SqlClient.SqlParameter("@descripcion", System.Data.SqlDbType.NVarChar)
        pDescripcion.Value = Descripcion
        cmd.Parameters.Add(pDescripcion)

        Dim pFecha As New System.Data.SqlClient.SqlParameter("@fecha", System.Data.SqlDbType.DateTime)
        pFecha.Value = Fecha
        cmd.Parameters.Add(pFecha)

        Dim pNli As New System.Data.SqlClient.SqlParameter("@nli", System.Data.SqlDbType.Int)
        pNli.Value = Nli
        cmd.Parameters.Add(pNli)

        Dim pUsuario As New System.Data.SqlClient.SqlParameter("@idusuario", System.Data.SqlDbType.Int)
        pUsuario.Value = Usuario
        cmd.Parameters.Add(pUsuario)

        Dim pArchivos As New System.Data.SqlClient.SqlParameter("@archivos", System.Data.SqlDbType.NVarChar)
        pArchivos.Value = Archivos
        cmd.Parameters.Add(pArchivos)

        Dim pRetVal As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Decimal)
        pRetVal.Direction = System.Data.ParameterDirection.ReturnValue
        cmd.Parameters.Add(pRetVal)

        Dim Resultado As Int16
        Try
            cmd.ExecuteNonQuery()
            Resultado = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            conn.Close()
        End Try
        Return Resultado
    End Function
    ' --- Fin del modulo del Control de Gestión RMA

    Dim oNli As Int32
    ''' <summary>
    ''' Set only by Actualiza and read by GBotonOk_Click after Inicia; it lives for one OK click
    ''' together with oNli, which keeps the last clicked note id.
    ''' </summary>
    Dim blnFalloActualiza As Boolean = False
End Class
