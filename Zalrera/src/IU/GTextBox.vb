' Text box that adds input conveniences: a pale-yellow background while focused and editable, a
' hover tooltip, F2 to select all, Enter and the arrow keys to move focus between controls, and
' per-keystroke handling chosen by Tipo. Formato stores a TipoFormato and copies it into Tipo,
' which the KeyPress handler reads; the numeric format drops every key except digits, Backspace
' and Enter. LETRAS and Numeros map a character code to itself when it is allowed and to 0
' otherwise. A nested Entorno class repeats the environment and file-version helpers.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System
Imports System.Reflection
Imports System.Threading
Imports System.Diagnostics

Namespace IU

    Public Class GTextBox

        Public Sub New()
            MyBase.New()

            'El Diseñador de componentes requiere esta llamada.
            InitializeComponent()

            'Permite que el control informe cuándo
            'el puntero del mouse pasa por encima

            ToolTip.InitialDelay = 100
            ' A 100 ms delay makes the tooltip appear quickly, and ShowAlways lets it show even
            ' when the form holding the control is not active.
            ToolTip.ShowAlways = True

        End Sub

        ''' <summary>
        ''' Private ToolTip owned by this text box; it gets its text only in the MouseEnter handler.
        ''' </summary>
        Private ToolTip As New System.Windows.Forms.ToolTip
        ''' <summary>
        ''' Handlers for StatusChanged receive a TipoFormato value as the new status.
        ''' </summary>
        Public Delegate Sub StatusChangedEventHandler(ByVal NewStatus As TipoFormato)
        Public Event StatusChanged As StatusChangedEventHandler

#Region " Propiedades "

        <Category("ZalreRa"), DefaultValue(TipoFormato.Texto), Description("Establece el formato del control ")> _
        Public Property Formato() As TipoFormato
            Get
                Return nStado
            End Get
            Set(ByVal Value As TipoFormato)
                nStado = Value
                ' Setting Formato also overwrites Tipo with the enum's integer, for example Numero
                ' makes Tipo 18, so keyboard handling follows the chosen format.
                nTipo = nStado
            End Set

        End Property
        ''' <summary>
        ''' Raw integer that drives KeyPress handling; setting it directly leaves Formato unchanged,
        ''' so the two values can disagree.
        ''' </summary>
        <Category("ZalreRa"), Description("")> Public Property Tipo() As Integer

            Get
                Return nTipo
            End Get
            Set(ByVal Value As Integer)
                nTipo = Value
            End Set
        End Property
        <Category("ZalreRa"), Description("Obtiene o establece el texto que se muestra cuando el puntero del ratón se desplaza sobre el control ")> _
        Public Property ToolTipTex() As String
            Get
                Return cMiToolT
            End Get

            Set(ByVal Value As String)
                cMiToolT = Value
            End Set
        End Property
        <Description("Copyright "), Category("ZalreRa")> _
          Public ReadOnly Property CopyRight() As String
            Get

                Return "ZalreRa"
            End Get

        End Property
        '   Exponer:  Versión del programa 
        <DefaultValue(""), Category("ZalreRa"), Description("Versión del programa ")> _
             Public ReadOnly Property Version() As String
            Get
                Dim Entrono As New Entorno
                ' Reports the version of the assembly that contains this control, not the runtime
                ' version that Entorno.Version returns.
                Return Assembly.GetExecutingAssembly.GetName.Version.ToString()
            End Get
        End Property
        '   Exponer:  Máscara de entrada
        <Description("Define una máscara de entrada "), DefaultValue(""), Category("Zalrera")> Public Property Mascara() As String
            Get
                Return cMascara
            End Get
            Set(ByVal Value As String)
                cMascara = Value
            End Set
        End Property
        '   Exponer:  Nombre de la clase padre. 
        <DefaultValue(""), Category("ZalreRa"), Description("Clase padre Hereda ")> Public ReadOnly Property ClasePadre() As String
            Get
                Return "GTextBox"
            End Get
        End Property


#End Region

#Region " Métodos "

        ''' <summary>
        ''' Values start at 1, matching the default of Tipo; Texto (1) and Numero (18) are the
        ''' values the KeyPress handler acts on.
        ''' </summary>
        Enum TipoFormato As Integer
            Texto = 1
            Fecha_ddmm = 2
            Fecha_ddmmaa = 3
            Fecha_ddmmaaaa = 4
            Fecha_dd_mm = 5
            Fecha_dd_mm_aa = 6
            Fecha_dd_Ene = 7
            Fecha_dd_Ene_aa = 8
            Fecha_dd_Enero_aa = 9
            Fecha_dd_Ene_aaaa = 10
            Fecha_dd_Enero_aaaa = 11
            Fecha_Lunes_Enero_aaaa = 12
            Fecha_Lunes_Enero_aaaa_hh_mm_ss = 13
            Hora_hhmm = 14
            Hora_hhmmss = 15
            Hora_hhmmpm = 16
            Hora_hhmmsspm = 17
            Numero = 18
            Moneda = 19
            Telefono = 20
            CPostal = 21
            CIF = 22
            SSocial = 23

        End Enum
        ' ******************************************
        'Declaracion de Variables
        ' ******************************************
        Private nStado As TipoFormato = TipoFormato.Texto
        Private cMiToolT As String
        ''' <summary>
        ''' Starts at 1, the value of TipoFormato.Texto, so it is in step with nStado's default.
        ''' </summary>
        Private nTipo As Integer = 1

        Private cMascara As String = ""

        '   Personalizar:  Dar el enfoque al control
        '   Para luego poder cambiar el color del fondo.
        Private Sub GTextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter

            If Not Me.ReadOnly Then
                ' Highlights the box while it has focus; read-only boxes keep their colour, and
                ' Leave resets editable ones to white.
                Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
                Dim texto As String = Mascara

            End If

        End Sub

        Private Sub GTextBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
            ToolTip.SetToolTip(Me, ToolTipTex)
        End Sub

        Private Sub GTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
            ' Read-only boxes are skipped here as on Enter, so their background is never
            ' overwritten.
            If Not Me.ReadOnly Then Me.BackColor = System.Drawing.Color.White
        End Sub

#End Region


#Region " Teclado "

        Private Sub GTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            Dim oForm As Form                 ' formulario activo.


            Select Case e.KeyCode
                ' F2 Seleccionar todo
                ' --------------------   
                Case Keys.F2
                    Me.SelectAll()

                    ' Tecla Enter:
                    ' ------------     
                Case Keys.Enter                  '-- simula ir al siguiente control:
                    ' Marking the key handled and sending a Tab character (code 9) moves focus
                    ' forward as if Tab had been pressed.
                    e.Handled = True
                    SendKeys.Send(Convert.ToChar(9))

                    ' la gestion de las flechas si no se usa la propiedad 'acceptsreturn' pasa al siguiente objeto:

                    ' Flecha abajo:
                    ' --------------
                Case Keys.Down
                    ' obtener el formulario activo:
                    oForm = Form.ActiveForm
                    ' Arrow navigation happens only when the active form has controls and
                    ' KeyPreview is off.
                    If oForm.Controls.Count > 0 And Not oForm.KeyPreview Then
                        ' Si estamos en el ultimo control no seguimos.
                        ' ---------------------------------------------
                        Dim objCtrl As Control
                        objCtrl = oForm.ActiveControl
                        ' Compares the active control's TabIndex with the form's control count; on
                        ' a form with 5 controls, TabIndex 0 to 3 takes the search branch and 4
                        ' falls through to the final Tab.
                        If objCtrl.TabIndex < oForm.Controls.Count - 1 Then
                            ' comprobar que el control no sea el ultimo y, si es así, no pasar al primero.
                            If Me.TabIndex >= oForm.Controls.Count Then
                                SendKeys.Send(Convert.ToChar(9))
                            Else
                                ' buscamos en los controles del formulario activo:
                                ' -------------------------------------------------
                                objCtrl = oForm.GetNextControl(Me, True)
                                Do While True
                                    If objCtrl Is Nothing Then Exit Do
                                    ' Walks forward in tab order, skipping controls that are
                                    ' hidden, not tab stops, unfocusable or at TabIndex 0, and
                                    ' focuses the first that qualifies; the loop ends when
                                    ' GetNextControl returns Nothing.
                                    If objCtrl.Visible And objCtrl.TabStop And objCtrl.TabIndex > 0 And objCtrl.CanFocus Then
                                        If objCtrl.CanFocus Then objCtrl.Focus()
                                        Exit Do
                                    End If
                                    objCtrl = oForm.GetNextControl(objCtrl, True)
                                Loop

                            End If
                        Else
                            ' simulamos el tabulador para seguir en el ultimo control.
                            SendKeys.Send(Convert.ToChar(9))
                        End If
                    End If

                    ' Flecha arriba:
                    ' --------------
                Case Keys.Up
                    ' obtener el formulario activo:
                    oForm = Form.ActiveForm
                    If oForm.Controls.Count > 0 And Not oForm.KeyPreview Then
                        ' At TabIndex 0 a Tab is sent, which moves focus forward rather than back.
                        If Me.TabIndex = 0 Then
                            SendKeys.Send(Convert.ToChar(9))
                        Else
                            ' buscamos en los controles del formulario activo:
                            ' -------------------------------------------------
                            Dim objCtrl As Control
                            ' Walks backward in tab order, focusing the first visible, focusable
                            ' tab stop; unlike the Down search, a control at TabIndex 0 is
                            ' accepted.
                            objCtrl = oForm.GetNextControl(Me, False)
                            Do While True
                                If objCtrl Is Nothing Then Exit Do
                                If objCtrl.Visible And objCtrl.TabStop And objCtrl.TabIndex >= 0 And objCtrl.CanFocus Then
                                    If objCtrl.CanFocus Then objCtrl.Focus()
                                    Exit Do
                                End If
                                objCtrl = oForm.GetNextControl(objCtrl, False)
                            Loop

                        End If
                    End If

            End Select

        End Sub
        Private Sub GTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
            Dim KeyAscii As Short
            ' Picks the handling from Tipo: 1 (Texto) runs LETRAS and Numero (18) runs Numeros;
            ' any other value lets every key through.
            Select Case Tipo
                Case 1
                    KeyAscii = Asc(e.KeyChar)
                    KeyAscii = LETRAS(KeyAscii)
                Case TipoFormato.Numero
                    KeyAscii = Asc(e.KeyChar)
                    KeyAscii = Numeros(KeyAscii)
                    ' A 0 from Numeros marks the key handled, so the character is not inserted;
                    ' for example '.' (46) is dropped while '7' (55) is kept.
                    If KeyAscii = 0 Then e.Handled = True
            End Select
        End Sub

        Public Function LETRAS(ByVal KeyAscii As Integer) As Integer
            ' Uppercases the code first, so 'a' (97) becomes 'A' (65) and 65 is returned; any
            ' character outside A to Z, Ñ and '/' yields 0.
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
            If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZ/", Chr(KeyAscii)) = 0 Then
                LETRAS = 0
            Else : LETRAS = KeyAscii
            End If
            ' Backspace (8) and Enter (13) are let through, because Keys.Back and Keys.Enter share
            ' those values with the character codes.
            If KeyAscii = CInt(Keys.Back) Then LETRAS = KeyAscii
            If KeyAscii = CInt(Keys.Enter) Then LETRAS = KeyAscii
            Exit Function

        End Function

        Public Function Numeros(ByVal Keyascii As Integer) As Integer
            ' InStr returns 0 when the character is not among the digits, so anything other than 0
            ' to 9 maps to 0.
            If InStr("1234567890", Chr(Keyascii)) = 0 Then
                Numeros = 0
            Else : Numeros = Keyascii
            End If
            ' Backspace and Enter are then restored, so editing and Enter navigation still work in
            ' numeric boxes.
            Select Case Keyascii
                Case Keys.Back : Numeros = Keyascii
                Case Keys.Enter : Numeros = Keyascii
            End Select
            Exit Function
        End Function
#End Region

        ''' <summary>
        ''' Same environment helper as the one nested in GBoton: Version gives the runtime version,
        ''' and the properties that take a path read that file's version resource.
        ''' </summary>
        Public Class Entorno

            ' Versión del programa actual:
            Public ReadOnly Property Version() As String
                Get
                    Return Environment.Version.ToString()
                End Get
            End Property
            ' Usuario del programa
            Public ReadOnly Property Usuario() As String
                Get
                    Return Environment.UserName
                End Get
            End Property
            ' Nombre de Dominio usuario
            Public ReadOnly Property Dominio() As String
                Get
                    Return Environment.UserDomainName
                End Get
            End Property
            ' Directorio inicial del programa
            Public ReadOnly Property DirInicio() As String
                Get
                    Return Environment.CurrentDirectory
                End Get
            End Property
            ' Versión del Sistema Operativo
            Public ReadOnly Property VerSO() As String
                Get
                    Return Environment.OSVersion.ToString()
                End Get
            End Property
            ' Máquina
            Public ReadOnly Property Maquina() As String
                Get
                    Return Environment.MachineName
                End Get
            End Property
            ' Versión de un fichero
            Default Public ReadOnly Property VersionMajor(ByVal Path As String) As Integer
                Get
                    ' Default property, so an instance indexed with a path returns that file's
                    ' major version.
                    Return FileVersionInfo.GetVersionInfo(Path).FileMajorPart
                End Get
            End Property
            '   Version menor
            Public ReadOnly Property VersionMinor(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FileMinorPart
                End Get
            End Property
            '   Build "Credencial"
            Public ReadOnly Property VersionBuild(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FileBuildPart
                End Get
            End Property
            '   Privado
            Public ReadOnly Property VersionPrivate(ByVal Path As String) As Integer
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FilePrivatePart
                End Get
            End Property

            Public ReadOnly Property VersionFichero(ByVal Path As String) As String
                Get
                    Return FileVersionInfo.GetVersionInfo(Path).FileVersion()
                End Get
            End Property

            Public Function NombreExe() As String
                ' Nombre del programa actual:
                Dim dominio As AppDomain = Thread.GetDomain()
                Dim assemblyArray() As [Assembly] = dominio.GetAssemblies()
                Dim mainAssembly As [Assembly] = Nothing
                ' Returns the current process name without its file extension.
                Return Process.GetCurrentProcess().ProcessName

            End Function
        End Class

    End Class

End Namespace
