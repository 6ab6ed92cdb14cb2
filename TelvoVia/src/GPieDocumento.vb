' Backs a Windows Forms control that shows the totals footer of a document. Each public amount
' property reads or writes the Text of one child text box or label, so no amount is kept in a
' field of its own. Most amount properties apply one normalisation in both getter and setter: text
' that is not numeric becomes empty, a value equal to zero becomes empty, and anything else is
' parsed with CDbl and written back with CStr in the current culture. Because the getters write
' the normalised text back into the box, reading a property can change what the user sees. Boolean
' switch properties show or hide groups of labels. Borra resets every text-box amount, and
' GlabelTransparente's height follows these calls: 153 after TotFactura or Bonificacion is set,
' and 1 after Borra.
Option Strict On
Imports TelvoVia.GPieDocumento
Imports System.Drawing
Imports System.Windows.Forms

Public Class GPieDocumento

#Region "Datos Fijos miembros FrameWork"
    ''' <summary>
    ''' Read-only wrappers over System.Environment and FileVersionInfo. Every member queries the
    ''' runtime again on each call, so nothing is cached and an instance holds no state of its own.
    ''' </summary>
    Public Class Entorno
        Public ReadOnly Property Version() As String
            Get
                ' This is the version of the common language runtime taken from
                ' Environment.Version, not the version of this assembly or of the executable.
                ' Compare GPieDocumento.Version, which reads the executing assembly.
                Version = System.Environment.Version.ToString
            End Get
        End Property

        Public ReadOnly Property Usuario() As String
            Get
                Usuario = System.Environment.UserName()
            End Get
        End Property

        Public ReadOnly Property Dominio() As String
            Get
                Dominio = System.Environment.UserDomainName()
            End Get
        End Property

        Public ReadOnly Property DirInicio() As String
            Get
                ' CurrentDirectory is the process working directory at the moment of the call. It
                ' can change while the program runs, so it is not necessarily the folder the
                ' program started in.
                DirInicio = System.Environment.CurrentDirectory
            End Get
        End Property

        Public ReadOnly Property VerSO() As String
            Get
                VerSO = System.Environment.OSVersion.ToString
            End Get
        End Property

        Public ReadOnly Property Maquina() As String
            Get
                Maquina = System.Environment.MachineName
            End Get
        End Property

        ''' <summary>
        ''' Because this property is marked Default, an Entorno instance can be indexed directly:
        ''' env(path) returns the same value as env.VersionMajor(path). GetVersionInfo raises
        ''' FileNotFoundException when the path does not exist, and neither this getter nor its
        ''' sibling version properties catch it.
        ''' </summary>
        Default Public ReadOnly Property VersionMajor(ByVal Path As String) As Integer
            Get
                VersionMajor = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path).FileMajorPart
            End Get
        End Property

        ''' <summary>
        ''' Reads the file's version resource again on every call. Fetching all four parts therefore
        ''' opens the file's version information four times.
        ''' </summary>
        Public ReadOnly Property VersionMinor(ByVal Path As String) As Integer
            Get
                VersionMinor = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path).FileMinorPart
            End Get
        End Property

        Public ReadOnly Property VersionBuild(ByVal Path As String) As Integer
            Get
                VersionBuild = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path).FileBuildPart
            End Get
        End Property

        Public ReadOnly Property VersionPrivate(ByVal Path As String) As Integer
            Get
                VersionPrivate = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path).FilePrivatePart
            End Get
        End Property

        ''' <summary>
        ''' Returns the version string as stored in the file's version resource, which is not
        ''' rebuilt from the four numeric parts. The value is Nothing when the file carries no
        ''' version resource.
        ''' </summary>
        Public ReadOnly Property VersionFichero(ByVal Path As String) As String
            Get
                VersionFichero = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path).FileVersion
            End Get
        End Property

        ''' <summary>
        ''' The result comes only from Process.GetCurrentProcess().ProcessName. That is the
        ''' executable's name without its extension, so a program started from "app.exe" yields
        ''' "app".
        ''' </summary>
        Public Function NombreExe() As String

            Dim sNombreExe As String
            Dim Doms() As System.Reflection.Assembly = System.Threading.Thread.GetDomain.GetAssemblies()
            Dim Dom As System.Reflection.Assembly = Nothing
            Dim proceso As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
            sNombreExe = proceso.ProcessName
            NombreExe = sNombreExe

        End Function
    End Class
#End Region

#Region "Datos Fijos Informacion Adicional"
    ''' <summary>
    ''' Fixed text shown in the designer property grid under the ZalreRa category. Nothing in the
    ''' control reads it.
    ''' </summary>
    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Copyright ")> _
    Public ReadOnly Property CopyRight() As String
        Get
            Return "ZalreRa"
        End Get
    End Property

    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Versión del programa ")> _
    Public ReadOnly Property Version() As String
        Get
            Dim Env As New Entorno
            ' GetExecutingAssembly returns the assembly that contains this control's code. The
            ' value is therefore the control library's version, which need not match the host
            ' application's version.
            Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        End Get
    End Property

    ''' <summary>
    ''' ClasePadre and ClaseHereda return fixed literals for the designer's property grid. Neither
    ''' one inspects the runtime type, so their text stays the same whatever the control actually
    ''' derives from. ClaseHereda is Overridable so that a derived control can report different
    ''' text.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Clase padre Hereda ")> _
    Public ReadOnly Property ClasePadre() As String
        Get
            ClasePadre = "Control User"
        End Get
    End Property

    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Clase de la que Hereda ")> _
    Public Overridable ReadOnly Property ClaseHereda() As String
        Get
            ClaseHereda = "System.Windows.Forms.Label"
        End Get
    End Property
#End Region

#Region "GTextBox"
    ''' <summary>
    ''' Shows the invoice total in GTexboxTOTFACTURA. This property defines the normalisation
    ''' pattern that the other text-box-backed amount properties repeat, and it is one of only two
    ''' setters (with Bonificacion) that also resize GlabelTransparente.
    ''' </summary>
    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue("")> _
    Public Property TotFactura() As String
        Get
            ' The getter normalises in place. Text that IsNumeric rejects, including an empty box,
            ' is wiped from the control and an empty string is returned.
            If Not IsNumeric(GTexboxTOTFACTURA.Text) Then
                GTexboxTOTFACTURA.Text = ""
                Return GTexboxTOTFACTURA.Text
            Else
                ' CDbl parses using the current culture. With "." as decimal separator, "0012.50"
                ' becomes 12.5 and is written back as "12.5", while "0.00" equals zero and is
                ' written back as empty. IIf evaluates both branches and returns Object, which is
                ' why the outer CStr is needed.
                Dim Valor As Double = CDbl(GTexboxTOTFACTURA.Text)
                GTexboxTOTFACTURA.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxTOTFACTURA.Text
        End Get
        Set(ByVal Valor As String)
            ' The setter applies the same rule before storing: "abc" becomes "", "0" becomes "",
            ' and "7.10" becomes "7.1". Callers therefore cannot tell an explicit zero from a
            ' missing value when they read it back.
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxTOTFACTURA.Text = Valor
            ' The resize runs whatever value was assigned, including one that was cleared to
            ' empty. Borra depends on performing its own shrink after assigning TotFactura,
            ' otherwise this line would leave the label expanded.
            GlabelTransparente.Size = New Size(750, 153)
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, applied to GTextBoxNumericoAPAGAR. This setter does not
    ''' resize GlabelTransparente.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property TotApagar() As String
        Get
            If Not IsNumeric(GTextBoxNumericoAPAGAR.Text) Then
                GTextBoxNumericoAPAGAR.Text = ""
                Return GTextBoxNumericoAPAGAR.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxNumericoAPAGAR.Text)
                GTextBoxNumericoAPAGAR.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxNumericoAPAGAR.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxNumericoAPAGAR.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation over GTexboxTOTIVA. Code that sums these strings must treat "" as zero,
    ''' because CDbl("") raises InvalidCastException.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property TotIva() As String
        Get
            If Not IsNumeric(GTexboxTOTIVA.Text) Then
                GTexboxTOTIVA.Text = ""
                Return GTexboxTOTIVA.Text
            Else
                Dim Valor As Double = CDbl(GTexboxTOTIVA.Text)
                GTexboxTOTIVA.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxTOTIVA.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxTOTIVA.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation over GTexboxTOTBI. Zero and non-numeric input both read back as an empty
    ''' string.
    ''' </summary>
    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue("")> _
    Public Property TotBI() As String
        Get
            If Not IsNumeric(GTexboxTOTBI.Text) Then
                GTexboxTOTBI.Text = ""
                Return GTexboxTOTBI.Text
            Else
                Dim Valor As Double = CDbl(GTexboxTOTBI.Text)
                GTexboxTOTBI.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxTOTBI.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxTOTBI.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation over GTexboxTotBruto. The getter rewrites the box each time it is read.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property TotBruto() As String
        Get
            If Not IsNumeric(GTexboxTotBruto.Text) Then
                GTexboxTotBruto.Text = ""
                Return GTexboxTotBruto.Text
            Else
                Dim Valor As Double = CDbl(GTexboxTotBruto.Text)
                GTexboxTotBruto.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxTotBruto.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxTotBruto.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes GTextBoxREQ, the same box that REQ uses. The two properties are two names
    ''' for one value, and assigning either one changes what the other returns.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property TotReq() As String
        Get
            If Not IsNumeric(GTextBoxREQ.Text) Then
                GTextBoxREQ.Text = ""
                Return GTextBoxREQ.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxREQ.Text)
                GTextBoxREQ.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxREQ.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxREQ.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes GTextBoxIRPF, the same box that IRPF uses. Setting TotIrpf is
    ''' indistinguishable from setting IRPF.
    ''' </summary>
    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue("")> _
    Public Property TotIrpf() As String
        Get
            If Not IsNumeric(GTextBoxIRPF.Text) Then
                GTextBoxIRPF.Text = ""
                Return GTextBoxIRPF.Text

            Else
                Dim Valor As Double = CDbl(GTextBoxIRPF.Text)
                GTextBoxIRPF.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIRPF.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIRPF.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' The designer descriptions number these amounts one lower than the property names: IVA2 is
    ''' described as tipo 1, and so on up to IVA5 as tipo 4. The box GTextBoxIVA2 follows the
    ''' property name.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA tipo 1")> _
    Public Property IVA2() As String
        Get
            If Not IsNumeric(GTextBoxIVA2.Text) Then
                GTextBoxIVA2.Text = ""
                Return GTextBoxIVA2.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxIVA2.Text)
                GTextBoxIVA2.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIVA2.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIVA2.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxIVA3.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA tipo 2")> _
    Public Property IVA3() As String
        Get
            If Not IsNumeric(GTextBoxIVA3.Text) Then
                GTextBoxIVA3.Text = ""
                Return GTextBoxIVA3.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxIVA3.Text)
                GTextBoxIVA3.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIVA3.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIVA3.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxIVA4.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA tipo 3")> _
    Public Property IVA4() As String
        Get
            If Not IsNumeric(GTextBoxIVA4.Text) Then
                GTextBoxIVA4.Text = ""
                Return GTextBoxIVA4.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxIVA4.Text)
                GTextBoxIVA4.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIVA4.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIVA4.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxIVA5.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA tipo 4")> _
    Public Property IVA5() As String
        Get
            If Not IsNumeric(GTextBoxIVA5.Text) Then
                GTextBoxIVA5.Text = ""
                Return GTextBoxIVA5.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxIVA5.Text)
                GTextBoxIVA5.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIVA5.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIVA5.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' The BI amounts follow the same offset as the IVA ones: BI2 is described as tipo 1, through
    ''' BI5 as tipo 4. Each uses the shared normalisation on its own box, here GTexboxBI2.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("BI tipo 1")> _
    Public Property BI2() As String
        Get
            If Not IsNumeric(GTexboxBI2.Text) Then
                GTexboxBI2.Text = ""
                Return GTexboxBI2.Text
            Else
                Dim Valor As Double = CDbl(GTexboxBI2.Text)
                GTexboxBI2.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxBI2.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxBI2.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTexboxBI3.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("BI tipo 2")> _
    Public Property BI3() As String
        Get
            If Not IsNumeric(GTexboxBI3.Text) Then
                GTexboxBI3.Text = ""
                Return GTexboxBI3.Text
            Else
                Dim Valor As Double = CDbl(GTexboxBI3.Text)
                GTexboxBI3.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxBI3.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxBI3.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxBI4. Note that this box name is spelled with
    ''' the "TextBox" form, unlike its BI neighbours.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("BI tipo 3")> _
    Public Property BI4() As String
        Get
            If Not IsNumeric(GTextBoxBI4.Text) Then
                GTextBoxBI4.Text = ""
                Return GTextBoxBI4.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxBI4.Text)
                GTextBoxBI4.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxBI4.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxBI4.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTexboxBI5.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("BI tipo 4")> _
    Public Property BI5() As String
        Get
            If Not IsNumeric(GTexboxBI5.Text) Then
                GTexboxBI5.Text = ""
                Return GTexboxBI5.Text
            Else
                Dim Valor As Double = CDbl(GTexboxBI5.Text)
                GTexboxBI5.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxBI5.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxBI5.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTexboxBIExento. It has no matching IVA property.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("BI tipo Exento")> _
    Public Property BIExento() As String
        Get
            If Not IsNumeric(GTexboxBIExento.Text) Then
                GTexboxBIExento.Text = ""
                Return GTexboxBIExento.Text
            Else
                Dim Valor As Double = CDbl(GTexboxBIExento.Text)
                GTexboxBIExento.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxBIExento.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxBIExento.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxPortes.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property Portes() As String
        Get
            If Not IsNumeric(GTextBoxPortes.Text) Then
                GTextBoxPortes.Text = ""
                Return GTextBoxPortes.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxPortes.Text)
                GTextBoxPortes.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxPortes.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxPortes.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Shares GTextBoxREQ with TotReq, so both properties always return the same text.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property REQ() As String
        Get
            If Not IsNumeric(GTextBoxREQ.Text) Then
                GTextBoxREQ.Text = ""
                Return GTextBoxREQ.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxREQ.Text)
                GTextBoxREQ.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxREQ.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxREQ.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Shares GTextBoxIRPF with TotIrpf, so both properties always return the same text.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property IRPF() As String
        Get
            If Not IsNumeric(GTextBoxIRPF.Text) Then
                GTextBoxIRPF.Text = ""
                Return GTextBoxIRPF.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxIRPF.Text)
                GTextBoxIRPF.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxIRPF.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxIRPF.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, this property is bound to GTextBoxEntrega. It computes no difference; it
    ''' only normalises and stores that box's text like the other amounts.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Cantidad entregada")> _
    Public Property Resta() As String
        Get
            If Not IsNumeric(GTextBoxEntrega.Text) Then
                GTextBoxEntrega.Text = ""
                Return GTextBoxEntrega.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxEntrega.Text)
                GTextBoxEntrega.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxEntrega.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxEntrega.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxDto.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property Dto() As String
        Get
            If Not IsNumeric(GTextBoxDto.Text) Then
                GTextBoxDto.Text = ""
                Return GTextBoxDto.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxDto.Text)
                GTextBoxDto.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxDto.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxDto.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextDtopp.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property Dtopp() As String
        Get
            If Not IsNumeric(GTextDtopp.Text) Then
                GTextDtopp.Text = ""
                Return GTextDtopp.Text
            Else
                Dim Valor As Double = CDbl(GTextDtopp.Text)
                GTextDtopp.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextDtopp.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextDtopp.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxSuplidos.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Suplidos")> _
    Public Property Suplidos() As String
        Get
            If Not IsNumeric(GTextBoxSuplidos.Text) Then
                GTextBoxSuplidos.Text = ""
                Return GTextBoxSuplidos.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxSuplidos.Text)
                GTextBoxSuplidos.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxSuplidos.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxSuplidos.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTexboxTasas.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Tasas")> _
    Public Property Tasas() As String
        Get
            If Not IsNumeric(GTexboxTasas.Text) Then
                GTexboxTasas.Text = ""
                Return GTexboxTasas.Text
            Else
                Dim Valor As Double = CDbl(GTexboxTasas.Text)
                GTexboxTasas.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTexboxTasas.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTexboxTasas.Text = Valor
        End Set
    End Property

    ''' <summary>
    ''' Label-backed rate properties use a lighter rule. The getter returns the label text
    ''' untouched. The setter stores the CDbl/CStr round trip of any numeric value, so "21.0"
    ''' becomes "21" and "0" stays "0" instead of being cleared. Non-numeric input clears the label.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 1")> _
    Public Property IvaTipo1() As String
        Get
            Return GlabelBITipo1.Text
        End Get
        Set(ByVal valor As String)
            GlabelBITipo1.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelBITipo2.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 2")> _
    Public Property IvaTipo2() As String
        Get
            Return GlabelBITipo2.Text
        End Get
        Set(ByVal valor As String)
            GlabelBITipo2.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelBITipo3.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 3")> _
    Public Property IvaTipo3() As String
        Get
            Return GlabelBITipo3.Text
        End Get
        Set(ByVal valor As String)
            GlabelBITipo3.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelBITipo4.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 4")> _
    Public Property IvaTipo4() As String
        Get
            Return GlabelBITipo4.Text
        End Get
        Set(ByVal valor As String)
            GlabelBITipo4.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' IvaTipo11 to IvaTipo44 write the GlabelIVATipo labels, while IvaTipo1 to IvaTipo4 write the
    ''' GlabelBITipo labels. Only the GlabelIVATipo group is hidden by ApagaIVA.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 1")> _
    Public Property IvaTipo11() As String
        Get
            Return GlabelIVATipo11.Text
        End Get
        Set(ByVal valor As String)
            GlabelIVATipo11.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelIVATipo22.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 2")> _
    Public Property IvaTipo22() As String
        Get
            Return GlabelIVATipo22.Text
        End Get
        Set(ByVal valor As String)
            GlabelIVATipo22.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelIVATipo33.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 3")> _
    Public Property IvaTipo33() As String
        Get
            Return GlabelIVATipo33.Text
        End Get
        Set(ByVal valor As String)
            GlabelIVATipo33.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IvaTipo1, writing GlabelIVATipo44.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IVA Tipo 4")> _
    Public Property IvaTipo44() As String
        Get
            Return GlabelIVATipo44.Text
        End Get
        Set(ByVal valor As String)
            GlabelIVATipo44.Text = If(IsNumeric(valor), CStr(CDbl(valor)), "")
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores non-numeric input and leaves the previous text in LabelReq1. Zero clears
    ''' the label. Any other numeric value is stored exactly as passed, without CDbl reformatting,
    ''' so "5.20" stays "5.20". Borra does not touch these labels.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Req 1")> _
    Public Property Recargo1() As String
        Get
            Return Me.LabelReq1.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelReq1.Text = ""
                    Exit Property
                Else
                    Me.LabelReq1.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelReq2.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Req 2")> _
    Public Property Recargo2() As String
        Get
            Return Me.LabelReq2.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelReq2.Text = ""
                    Exit Property
                Else
                    Me.LabelReq2.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelReq3.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Req 3")> _
    Public Property Recargo3() As String
        Get
            Return Me.LabelReq3.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelReq3.Text = ""
                    Exit Property
                Else
                    Me.LabelReq3.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelReq4.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("Req 4")> _
    Public Property Recargo4() As String
        Get
            Return Me.LabelReq4.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelReq4.Text = ""
                    Exit Property
                Else
                    Me.LabelReq4.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelIrpf1. Whether these labels are visible is controlled by
    ''' ApagaIRPF, not by this setter.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IRPF 1")> _
    Public Property Irpf1() As String
        Get
            Return Me.LabelIrpf1.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelIrpf1.Text = ""
                    Exit Property
                Else
                    Me.LabelIrpf1.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelIrpf2.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IRPF 2")> _
    Public Property Irpf2() As String
        Get
            Return Me.LabelIrpf2.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelIrpf2.Text = ""
                    Exit Property
                Else
                    Me.LabelIrpf2.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelIrpf3.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IRPF 3")> _
    Public Property Irpf3() As String
        Get
            Return Me.LabelIrpf3.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelIrpf3.Text = ""
                    Exit Property
                Else
                    Me.LabelIrpf3.Text = valor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Recargo1, over LabelIrpf4.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Bindable(True), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("IRPF 4")> _
    Public Property Irpf4() As String
        Get
            Return Me.LabelIrpf4.Text
        End Get
        Set(ByVal valor As String)
            If IsNumeric(valor) Then
                If CDbl(valor) = 0 Then
                    Me.LabelIrpf4.Text = ""
                    Exit Property
                Else
                    Me.LabelIrpf4.Text = valor
                End If
            End If
        End Set
    End Property

#End Region

#Region "Propiedades"
    ''' <summary>
    ''' The flag is stored as Object. Until the setter runs it is Nothing, and CBool(Nothing) yields
    ''' False, so a new control reports False.
    ''' </summary>
    Private bolApagaRecargo As Object
    ''' <summary>
    ''' True hides LabelReq1 to LabelReq4 together with Label1, and False shows them. The getter
    ''' returns the last value assigned here, not the labels' current visibility, which
    ''' EnciendeRecargo can also change.
    ''' </summary>
    <System.ComponentModel.Category("ZalreRa"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("")> _
    Public Property ApagaRecargo() As Boolean
        Get
            Return CBool(bolApagaRecargo)
        End Get
        Set(ByVal valor As Boolean)
            bolApagaRecargo = valor
            If valor = True Then
                Me.LabelReq1.Visible = False
                Me.LabelReq2.Visible = False
                Me.LabelReq3.Visible = False
                Me.LabelReq4.Visible = False
                Me.Label1.Visible = False
            Else
                Me.LabelReq1.Visible = True
                Me.LabelReq2.Visible = True
                Me.LabelReq3.Visible = True
                Me.LabelReq4.Visible = True
                Me.Label1.Visible = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whatever value is assigned, this setter makes LabelReq1 to LabelReq4 and Label1 visible. It
    ''' can undo an earlier ApagaRecargo = True, but it does not hide the labels itself.
    ''' </summary>
    Private bolEnciendeRecargo As Object
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("")> _
    Public Property EnciendeRecargo() As Boolean
        Get
            Return CBool(bolEnciendeRecargo)
        End Get
        Set(ByVal valor As Boolean)
            bolEnciendeRecargo = valor
            If valor = True Then
                Me.LabelReq1.Visible = True
                Me.LabelReq2.Visible = True
                Me.LabelReq3.Visible = True
                Me.LabelReq4.Visible = True
                Me.Label1.Visible = True
            Else
                Me.LabelReq1.Visible = True
                Me.LabelReq2.Visible = True
                Me.LabelReq3.Visible = True
                Me.LabelReq4.Visible = True
                Me.Label1.Visible = True
            End If
        End Set
    End Property

    Private bolApagaIVA As Object
    ''' <summary>
    ''' True hides GlabelIVATipo11 to GlabelIVATipo44, GlabelIVA1 and Glabel14 to Glabel16, and
    ''' False shows them again. The GlabelBITipo labels written by IvaTipo1 to IvaTipo4 stay as they
    ''' are either way.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("")> _
    Public Property ApagaIVA() As Boolean
        Get
            Return CBool(bolApagaIVA)
        End Get
        Set(ByVal valor As Boolean)
            bolApagaIVA = valor
            If valor = True Then
                Me.GlabelIVATipo11.Visible = False
                Me.GlabelIVATipo22.Visible = False
                Me.GlabelIVATipo33.Visible = False
                Me.GlabelIVATipo44.Visible = False
                Me.GlabelIVA1.Visible = False
                Me.Glabel14.Visible = False
                Me.Glabel15.Visible = False
                Me.Glabel16.Visible = False
            Else
                Me.GlabelIVATipo11.Visible = True
                Me.GlabelIVATipo22.Visible = True
                Me.GlabelIVATipo33.Visible = True
                Me.GlabelIVATipo44.Visible = True
                Me.GlabelIVA1.Visible = True
                Me.Glabel14.Visible = True
                Me.Glabel15.Visible = True
                Me.Glabel16.Visible = True
            End If
        End Set
    End Property

    Private bolEnciendeIVA As Object

    Private bolApagaIRPF As Object
    ''' <summary>
    ''' Same pattern as ApagaRecargo, applied to LabelIrpf1 to LabelIrpf4 and Label2. The stored
    ''' flag and the actual visibility only agree while nothing else changes those labels.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa"), System.ComponentModel.Description("")> _
    Public Property ApagaIRPF() As Boolean
        Get
            Return CBool(bolApagaIRPF)
        End Get
        Set(ByVal valor As Boolean)
            bolApagaIRPF = valor
            If valor = True Then
                Me.LabelIrpf1.Visible = False
                Me.LabelIrpf2.Visible = False
                Me.LabelIrpf3.Visible = False
                Me.LabelIrpf4.Visible = False
                Me.Label2.Visible = False
            Else
                Me.LabelIrpf1.Visible = True
                Me.LabelIrpf2.Visible = True
                Me.LabelIrpf3.Visible = True
                Me.LabelIrpf4.Visible = True
                Me.Label2.Visible = True
            End If
        End Set
    End Property

#End Region

#Region "Datos"

    ''' <summary>
    ''' Same normalisation as TotFactura, over GTextBoxNumericoBonificacion. Like TotFactura, the
    ''' setter also expands GlabelTransparente to 750x153.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("ZalreRa")> _
    Public Property Bonificacion() As String
        Get
            If Not IsNumeric(GTextBoxNumericoBonificacion.Text) Then
                GTextBoxNumericoBonificacion.Text = ""
                Return GTextBoxNumericoBonificacion.Text
            Else
                Dim Valor As Double = CDbl(GTextBoxNumericoBonificacion.Text)
                GTextBoxNumericoBonificacion.Text = CStr(IIf(Valor = 0, "", Valor))
            End If
            Return GTextBoxNumericoBonificacion.Text
        End Get
        Set(ByVal Valor As String)
            If Not IsNumeric(Valor) Then
                Valor = ""
            Else
                Dim V As Double = CDbl(Valor)
                Valor = CStr(IIf(V = 0, "", V))
            End If
            GTextBoxNumericoBonificacion.Text = Valor
            GlabelTransparente.Size = New Size(750, 153)
        End Set
    End Property


    ''' <summary>
    ''' Resets every text-box amount by assigning "0" through its property setter, which turns "0"
    ''' into an empty box. The label-backed properties (IvaTipo, Recargo and Irpf) and the
    ''' visibility flags are left unchanged.
    ''' </summary>
    Public Sub Borra()
        ' TotFactura's setter expands GlabelTransparente here. The last statement of this method
        ' must stay after this assignment so that the label ends up collapsed.
        Me.TotFactura = "0"
        Me.TotIva = "0"
        Me.TotBI = "0"
        Me.TotBruto = "0"

        Me.IVA2 = "0"
        Me.IVA3 = "0"
        Me.IVA4 = "0"
        Me.IVA5 = "0"

        Me.BI2 = "0"
        Me.BI3 = "0"
        Me.BI4 = "0"
        Me.BI5 = "0"
        Me.BIExento = "0"
        Me.Portes = "0"
        ' REQ and IRPF share their boxes with TotReq and TotIrpf, so these two assignments also
        ' clear those properties.
        Me.REQ = "0"
        Me.IRPF = "0"
        Me.Resta = "0"
        Me.Dto = "0"
        Me.Dtopp = "0"
        Me.Suplidos = "0"
        Me.Tasas = "0"
        Me.TotApagar = "0"
        ' This box is written directly rather than through Bonificacion. It therefore shows "0"
        ' instead of being cleared, and GlabelTransparente is not resized here; the next read of
        ' Bonificacion rewrites the box to empty.
        Me.GTextBoxNumericoBonificacion.Text = "0"
        ' Collapses GlabelTransparente to a height of 1 pixel. The height of 153 comes back only
        ' when TotFactura or Bonificacion is next assigned.
        Me.GlabelTransparente.Size = New Size(750, 1)
    End Sub
#End Region

End Class
