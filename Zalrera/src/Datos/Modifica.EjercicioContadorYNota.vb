' Sends edited records back to SQL Server through three stored procedures, one per kind of record.
' ActualizaEjercicio sends the full settings of one Ejercicio, ActualizaContador sends the counter
' values for an Ejercicio, centro and Serie, and ActualizaNota sends one note. All three methods
' follow the same sequence. Each builds a SqlConnection from the caller's string and opens it,
' showing and rethrowing any SqlException. It then attaches every argument as a typed, named
' parameter plus a ReturnValue slot, runs ExecuteNonQuery, reads the procedure's integer status
' and closes the connection in a Finally block. No state is shared between calls, because each
' call opens and closes its own connection, so they can be made in any order.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Returns the stored procedure's RETURN status, or 0 when that status comes back as DBNull.
    ''' Connection and execution failures come out as exceptions, not as a status code. Arguments
    ''' map one to one onto named parameters, so swapping two arguments of the same type, such as
    ''' two account strings, compiles and runs without any error and stores the values in the wrong
    ''' fields.
    ''' </summary>
    Public Function ActualizaEjercicio(ByVal CadenaConexion As String, _
                                   ByVal Ejercicio As Integer, _
                                   ByVal NombreF As String, _
                                   ByVal NombreC As String, _
                                   ByVal Direccion As String, _
                                   ByVal poblacion As String, _
                                   ByVal Codpostal As String, _
                                   ByVal Provincia As String, _
                                   ByVal telefono As String, _
                                   ByVal cif As String, _
                                   ByVal fax As String, _
                                   ByVal Falta As Date, _
                                   ByVal Fbaja As Date, _
                                   ByVal directorio As String, _
                                   ByVal Numero As String, _
                                   ByVal escalera As String, _
                                   ByVal piso As String, _
                                   ByVal puerta As String, _
                                   ByVal Iddelegacion As Integer, _
                                   ByVal idadministracion As Integer, _
                                   ByVal Idcnae As Integer, _
                                   ByVal Idiae As Integer, _
                   ByVal Actividad As String, _
                   ByVal Fmini As Date, _
                   ByVal Fmax As Date, _
                   ByVal Ndigiconta As Integer, _
                   ByVal Ndigiarti As Integer, _
                   ByVal Modpedido As String, _
                   ByVal Modalbaran As String, _
                   ByVal Modfactu As String, _
                   ByVal modticket As String, _
                   ByVal Ctaportes As String, _
                   ByVal Ctagastosfinancieros As String, _
                   ByVal Ctasuplidos As String, _
                   ByVal Ctappc As String, _
                   ByVal Ctadtoc As String, _
                   ByVal Ctapverc As String, _
                   ByVal Ctapverv As String, _
                   ByVal Email As String, _
                   ByVal Web As String, _
                   ByVal Ctapp As String, _
                   ByVal CtaDto As String, _
                   ByVal Ctagaba As String, _
                   ByVal Ctaefpa As String, _
                   ByVal Ctaefco As String, _
                   ByVal Moneda As Integer, _
                   ByVal Ctadifpos As String, _
                   ByVal Ctadifneg As String, _
                   ByVal Entrada As Integer, _
                   ByVal Ultsalida As Integer, _
                                   ByVal precss As Integer, _
                                   ByVal Ultentra As Integer, _
                                   ByVal Primov As Integer, _
                                   ByVal Fondo As String, _
                                   ByVal Decimales As Integer, _
                                   ByVal Idcentro As Integer, _
                                   ByVal idadministrador As Integer, _
                                    ByVal Flimite As Date, _
                                    ByVal Modabono As String, _
                                    ByVal Logo As String, _
                                    ByVal Ivarepercutido0 As Double, _
                                    ByVal Ctarepercutido0 As String, _
                                    ByVal Ivasoportado0 As Double, _
                                    ByVal Ctasoportado0 As String, _
                                    ByVal Recargo0 As Double, _
                                    ByVal Ctarecargo0 As String, _
                                    ByVal Retenciones0 As Double, _
                                    ByVal Ctaretenciones0 As String, _
                                    ByVal Ivarepercutido1 As Double, _
                                    ByVal Ctarepercutido1 As String, _
                                    ByVal Ivasoportado1 As Double, _
                                    ByVal Ctasoportado1 As String, _
                                    ByVal Recargo1 As Double, _
                                    ByVal Ctarecargo1 As String, _
                                    ByVal Retenciones1 As Double, _
                                    ByVal Ctaretenciones1 As String, _
                                    ByVal Ivarepercutido2 As Double, _
                                    ByVal Ctarepercutido2 As String, _
                                    ByVal Ivasoportado2 As Double, _
                                    ByVal Ctasoportado2 As String, _
                                    ByVal Recargo2 As Double, _
                                    ByVal Ctarecargo2 As String, _
                                    ByVal Retenciones2 As Double, _
                                    ByVal Ctaretenciones2 As String, _
                                    ByVal Ivarepercutido3 As Double, _
                                    ByVal Ctarepercutido3 As String, _
                                    ByVal Ivasoportado3 As Double, _
                                    ByVal Ctasoportado3 As String, _
                                    ByVal Recargo3 As Double, _
                                    ByVal Ctarecargo3 As String, _
                                    ByVal Retenciones3 As Double, _
                                    ByVal Ctaretenciones3 As String, _
                                    ByVal Ivarepercutido4 As Double, _
                                    ByVal Ctarepercutido4 As String, _
                                    ByVal Ivasoportado4 As Double, _
                                    ByVal Ctasoportado4 As String, _
                                    ByVal Recargo4 As Double, _
                                    ByVal Ctarecargo4 As String, _
                                    ByVal Retenciones4 As Double, _
                                    ByVal Ctaretenciones4 As String, _
                                    ByVal Ctaimportacion As String, _
                                    ByVal Ctaexportacion As String) As Integer
        ' The connection belongs to this call alone and is closed in the Finally at the end.
        ' Nothing is cached between calls, so every update opens a connection again, taking it
        ' from the SqlClient pool when pooling is enabled in the connection string.
        Dim CN As New SqlConnection(CadenaConexion)

        ' This Try covers only the Open. That separates connection failures, which the user sees
        ' in a message box, from failures during execution below, which reach the caller with no
        ' message.
        Try
            ' A connection created on the line above starts Closed, so Open runs on every call.
            If CN.State <> ConnectionState.Open Then
                CN.Open()
            End If

        Catch EX As SqlException
            ' Only SqlException is caught here, and it is shown to the user and then passed on to
            ' the caller. A malformed connection string already fails at the constructor above,
            ' outside this Try.
            MessageBox.Show(EX.Message)
            Throw

        End Try

        ' The command is only built once the connection is open, because a failed Open rethrows
        ' before reaching this point.
        Dim CM As New SqlCommand

        CM.Connection = CN
        ' With CommandType.StoredProcedure, SqlClient sends parameters by name, so every name
        ' added below must match one declared by dbo.gestion_ActualizaEjercicio. SQL Server
        ' rejects a misspelled name at ExecuteNonQuery, while the order of the Add calls does not
        ' matter.
        CM.CommandText = "dbo.gestion_ActualizaEjercicio"
        CM.CommandType = CommandType.StoredProcedure

        Dim PEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        CM.Parameters.Add(PEjercicio)


        ' The POld prefix on these locals does not mean an earlier value: each one carries the new
        ' value passed in. The string parameters have no declared size, so SqlClient infers the
        ' size from each value's length. A parameter whose Value is Nothing is not sent as SQL
        ' NULL. It is left out of the call, so the procedure either falls back to its default or
        ' fails. An empty string is sent as an empty string.
        Dim POldNombreF As New SqlParameter("@NombreFiscal", SqlDbType.NVarChar)
        POldNombreF.Value = NombreF
        CM.Parameters.Add(POldNombreF)
        Dim POldNombreC As New SqlParameter("@NombreComercial", SqlDbType.NVarChar)
        POldNombreC.Value = NombreC
        CM.Parameters.Add(POldNombreC)
        Dim POlddireccion As New SqlParameter("@Direccion", SqlDbType.NVarChar)
        POlddireccion.Value = Direccion
        CM.Parameters.Add(POlddireccion)
        Dim POldpoblacion As New SqlParameter("@Poblacion", SqlDbType.NVarChar)
        POldpoblacion.Value = poblacion
        CM.Parameters.Add(POldpoblacion)
        Dim POldcodpostal As New SqlParameter("@Codpostal", SqlDbType.NVarChar)
        POldcodpostal.Value = Codpostal
        CM.Parameters.Add(POldcodpostal)
        Dim POldprovincia As New SqlParameter("@Provincia", SqlDbType.NVarChar)
        POldprovincia.Value = Provincia
        CM.Parameters.Add(POldprovincia)
        Dim POldtelefono As New SqlParameter("@Telefono", SqlDbType.NVarChar)
        POldtelefono.Value = telefono
        CM.Parameters.Add(POldtelefono)
        Dim POldcif As New SqlParameter("@Cif", SqlDbType.NVarChar)
        POldcif.Value = cif
        CM.Parameters.Add(POldcif)
        Dim POldfax As New SqlParameter("@Fax", SqlDbType.NVarChar)
        POldfax.Value = fax
        CM.Parameters.Add(POldfax)

        ' SQL datetime only accepts years 1753 to 9999. An unset VB Date, which is year 1, makes
        ' ExecuteNonQuery throw a SqlTypeException, so Falta, Fbaja, Fmini, Fmax and Flimite must
        ' each hold a real date, even when the field has no meaning for the record.
        Dim POldFalta As New SqlParameter("@Falta", SqlDbType.DateTime)
        POldFalta.Value = Falta
        CM.Parameters.Add(POldFalta)
        Dim POldFbaja As New SqlParameter("@Fbaja", SqlDbType.DateTime)
        POldFbaja.Value = Fbaja
        CM.Parameters.Add(POldFbaja)
        Dim POlddirectorio As New SqlParameter("@Directorio", SqlDbType.NVarChar)
        POlddirectorio.Value = directorio
        CM.Parameters.Add(POlddirectorio)
        Dim PNumero As New SqlParameter("@Numero", SqlDbType.NVarChar)
        PNumero.Value = Numero
        CM.Parameters.Add(PNumero)
        Dim PEscalera As New SqlParameter("@Escalera", SqlDbType.NVarChar)
        PEscalera.Value = escalera
        CM.Parameters.Add(PEscalera)
        Dim Ppiso As New SqlParameter("@Piso", SqlDbType.NVarChar)
        Ppiso.Value = piso
        CM.Parameters.Add(Ppiso)
        Dim Ppuerta As New SqlParameter("@Puerta", SqlDbType.NVarChar)
        Ppuerta.Value = puerta
        CM.Parameters.Add(Ppuerta)

        ' Identifiers are sent exactly as given, including 0 or negative values, because no range
        ' or existence check happens on this side.
        Dim POldIddelegacion As New SqlParameter("@Iddelegacion", SqlDbType.Int)
        POldIddelegacion.Value = Iddelegacion
        CM.Parameters.Add(POldIddelegacion)

        Dim POldIdadministracion As New SqlParameter("@Idadministracion", SqlDbType.Int)
        POldIdadministracion.Value = idadministracion
        CM.Parameters.Add(POldIdadministracion)

        Dim POldIdcnae As New SqlParameter("@Idcnae", SqlDbType.Int)
        POldIdcnae.Value = Idcnae
        CM.Parameters.Add(POldIdcnae)


        Dim POldIdiae As New SqlParameter("@Idiae", SqlDbType.Int)
        POldIdiae.Value = Idiae
        CM.Parameters.Add(POldIdiae)
        Dim POldactividad As New SqlParameter("@Actividad", SqlDbType.NVarChar)
        POldactividad.Value = Actividad
        CM.Parameters.Add(POldactividad)
        Dim PFmini As New SqlParameter("@Fmini", SqlDbType.DateTime)
        PFmini.Value = Fmini
        CM.Parameters.Add(PFmini)
        Dim PFmax As New SqlParameter("@Fmax", SqlDbType.DateTime)
        PFmax.Value = Fmax
        CM.Parameters.Add(PFmax)
        Dim PNdigiconta As New SqlParameter("@Ndigiconta", SqlDbType.Int)
        PNdigiconta.Value = Ndigiconta
        CM.Parameters.Add(PNdigiconta)

        Dim POldndigiarti As New SqlParameter("@Ndigiarti", SqlDbType.Int)
        POldndigiarti.Value = Ndigiarti
        CM.Parameters.Add(POldndigiarti)
        Dim POldmodpedido As New SqlParameter("@Modpedido", SqlDbType.NVarChar)
        POldmodpedido.Value = Modpedido
        CM.Parameters.Add(POldmodpedido)
        Dim POldmodalbaran As New SqlParameter("@Modalbaran", SqlDbType.NVarChar)
        POldmodalbaran.Value = Modalbaran
        CM.Parameters.Add(POldmodalbaran)
        Dim POldmodfactu As New SqlParameter("@Modfactu", SqlDbType.NVarChar)
        POldmodfactu.Value = Modfactu
        CM.Parameters.Add(POldmodfactu)
        Dim PModticket As New SqlParameter("@Modticket", SqlDbType.NVarChar)
        PModticket.Value = modticket
        CM.Parameters.Add(PModticket)
        ' The Cta account strings are sent as plain text with no format or length check here. Any
        ' validation of these accounts has to happen before this call or inside the procedure.
        Dim PCtaportes As New SqlParameter("@Ctaportes", SqlDbType.NVarChar)
        PCtaportes.Value = Ctaportes
        CM.Parameters.Add(PCtaportes)
        Dim PCtagastosfinancieros As New SqlParameter("@Ctagastosfinancieros", SqlDbType.NVarChar)
        PCtagastosfinancieros.Value = Ctagastosfinancieros
        CM.Parameters.Add(PCtagastosfinancieros)
        Dim PCtasuplidos As New SqlParameter("@Ctasuplidos", SqlDbType.NVarChar)
        PCtasuplidos.Value = Ctasuplidos
        CM.Parameters.Add(PCtasuplidos)
        Dim PCtappc As New SqlParameter("@Ctappc", SqlDbType.NVarChar)
        PCtappc.Value = Ctappc
        CM.Parameters.Add(PCtappc)
        Dim PCtadtoc As New SqlParameter("@Ctadtoc", SqlDbType.NVarChar)
        PCtadtoc.Value = Ctadtoc
        CM.Parameters.Add(PCtadtoc)
        Dim PCtapverc As New SqlParameter("@Ctapverc", SqlDbType.NVarChar)
        PCtapverc.Value = Ctapverc
        CM.Parameters.Add(PCtapverc)
        Dim PCtapverv As New SqlParameter("@Ctapverv", SqlDbType.NVarChar)
        PCtapverv.Value = Ctapverv
        CM.Parameters.Add(PCtapverv)
        Dim PEmail As New SqlParameter("@Email", SqlDbType.NVarChar)
        PEmail.Value = Email
        CM.Parameters.Add(PEmail)
        Dim PWeb As New SqlParameter("@Web", SqlDbType.NVarChar)
        PWeb.Value = Web
        CM.Parameters.Add(PWeb)
        Dim PCtapp As New SqlParameter("@Ctapp", SqlDbType.NVarChar)
        PCtapp.Value = Ctapp
        CM.Parameters.Add(PCtapp)
        Dim PCtadto As New SqlParameter("@Ctadto", SqlDbType.NVarChar)
        PCtadto.Value = CtaDto
        CM.Parameters.Add(PCtadto)
        Dim PCtagaba As New SqlParameter("@Ctagaba", SqlDbType.NVarChar)
        PCtagaba.Value = Ctagaba
        CM.Parameters.Add(PCtagaba)
        Dim PCtaefpa As New SqlParameter("@Ctaefpa", SqlDbType.NVarChar)
        PCtaefpa.Value = Ctaefpa
        CM.Parameters.Add(PCtaefpa)
        Dim PCtaefco As New SqlParameter("@Ctaefco", SqlDbType.NVarChar)
        PCtaefco.Value = Ctaefco
        CM.Parameters.Add(PCtaefco)
        Dim PMoneda As New SqlParameter("@Moneda", SqlDbType.Int)
        PMoneda.Value = Moneda
        CM.Parameters.Add(PMoneda)
        Dim PCtadifpos As New SqlParameter("@Ctadifpos", SqlDbType.NVarChar)
        PCtadifpos.Value = Ctadifpos
        CM.Parameters.Add(PCtadifpos)
        Dim PCtadifneg As New SqlParameter("@Ctadifneg", SqlDbType.NVarChar)
        PCtadifneg.Value = Ctadifneg
        CM.Parameters.Add(PCtadifneg)
        ' Entrada, Ultsalida, Precss, Ultentra and Primov arrive as Integer but are declared
        ' Decimal. SqlClient converts each whole number and infers precision and scale from the
        ' value, so 42 is sent as decimal 42 with no fractional digits.
        Dim PEntrada As New SqlParameter("@Entrada", SqlDbType.Decimal)
        PEntrada.Value = Entrada
        CM.Parameters.Add(PEntrada)
        Dim PUltsalida As New SqlParameter("@Ultsalida", SqlDbType.Decimal)
        PUltsalida.Value = Ultsalida
        CM.Parameters.Add(PUltsalida)


        ' The local names PSeguridadSocial, PultEntradas and Pvencimiento differ from the SQL
        ' names. The procedure only sees the string passed to SqlParameter, here @Precss,
        ' @Ultentra and @Primov.
        Dim PSeguridadSocial As New SqlParameter("@Precss", SqlDbType.Decimal)
        PSeguridadSocial.Value = precss
        CM.Parameters.Add(PSeguridadSocial)

        Dim PultEntradas As New SqlParameter("@Ultentra", SqlDbType.Decimal)
        PultEntradas.Value = Ultentra
        CM.Parameters.Add(PultEntradas)

        Dim Pvencimiento As New SqlParameter("@Primov", SqlDbType.Decimal)
        Pvencimiento.Value = Primov
        CM.Parameters.Add(Pvencimiento)

        Dim PFondo As New SqlParameter("@Fondo", SqlDbType.NVarChar)
        PFondo.Value = Fondo
        CM.Parameters.Add(PFondo)

        Dim PDecimales As New SqlParameter("@Decimales", SqlDbType.Int)
        PDecimales.Value = Decimales
        CM.Parameters.Add(PDecimales)

        Dim PIdCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        PIdCentro.Value = Idcentro
        CM.Parameters.Add(PIdCentro)

        Dim Pidadministrador As New SqlParameter("@idadministrador", SqlDbType.Int)
        Pidadministrador.Value = idadministrador
        CM.Parameters.Add(Pidadministrador)
        Dim PFlimite As New SqlParameter("@Flimite", SqlDbType.DateTime)
        PFlimite.Value = Flimite
        CM.Parameters.Add(PFlimite)
        Dim pmodabono As New SqlParameter("@Modabono", SqlDbType.NVarChar)
        pmodabono.Value = Modabono
        CM.Parameters.Add(pmodabono)
        Dim PLogo As New SqlParameter("@Logo", SqlDbType.NVarChar)
        PLogo.Value = Logo
        CM.Parameters.Add(PLogo)

        ' Five numbered groups follow, 0 through 4. Each group adds the same eight parameters: the
        ' rates Ivarepercutido, Ivasoportado, Recargo and Retenciones, each sent as Float and
        ' followed by its NVarChar account. A Double maps to SQL float, so a rate such as 21.0
        ' goes out as a double with no rounding to a fixed decimal scale.
        Dim PIvarepercutido0 As New SqlParameter("@Ivarepercutido0", SqlDbType.Float)
        PIvarepercutido0.Value = Ivarepercutido0
        CM.Parameters.Add(PIvarepercutido0)

        Dim PCtarepercutido0 As New SqlParameter("@Ctarepercutido0", SqlDbType.NVarChar)
        PCtarepercutido0.Value = Ctarepercutido0
        CM.Parameters.Add(PCtarepercutido0)

        Dim PIvasoportado0 As New SqlParameter("@Ivasoportado0", SqlDbType.Float)
        PIvasoportado0.Value = Ivasoportado0
        CM.Parameters.Add(PIvasoportado0)

        Dim PCtasoportado0 As New SqlParameter("@Ctasoportado0", SqlDbType.NVarChar)
        PCtasoportado0.Value = Ctasoportado0
        CM.Parameters.Add(PCtasoportado0)

        Dim PRecargo0 As New SqlParameter("@Recargo0", SqlDbType.Float)
        PRecargo0.Value = Recargo0
        CM.Parameters.Add(PRecargo0)

        Dim PCtarecargo0 As New SqlParameter("@Ctarecargo0", SqlDbType.NVarChar)
        PCtarecargo0.Value = Ctarecargo0
        CM.Parameters.Add(PCtarecargo0)

        Dim PRetenciones0 As New SqlParameter("@Retenciones0", SqlDbType.Float)
        PRetenciones0.Value = Retenciones0
        CM.Parameters.Add(PRetenciones0)

        Dim PCtaretenciones0 As New SqlParameter("@Ctaretenciones0", SqlDbType.NVarChar)
        PCtaretenciones0.Value = Ctaretenciones0
        CM.Parameters.Add(PCtaretenciones0)

        'IVA-1
        Dim PIvarepercutido1 As New SqlParameter("@Ivarepercutido1", SqlDbType.Float)
        PIvarepercutido1.Value = Ivarepercutido1
        CM.Parameters.Add(PIvarepercutido1)

        Dim PCtarepercutido1 As New SqlParameter("@Ctarepercutido1", SqlDbType.NVarChar)
        PCtarepercutido1.Value = Ctarepercutido1
        CM.Parameters.Add(PCtarepercutido1)

        Dim PIvasoportado1 As New SqlParameter("@Ivasoportado1", SqlDbType.Float)
        PIvasoportado1.Value = Ivasoportado1
        CM.Parameters.Add(PIvasoportado1)

        Dim PCtasoportado1 As New SqlParameter("@Ctasoportado1", SqlDbType.NVarChar)
        PCtasoportado1.Value = Ctasoportado1
        CM.Parameters.Add(PCtasoportado1)

        Dim PRecargo1 As New SqlParameter("@Recargo1", SqlDbType.Float)
        PRecargo1.Value = Recargo1
        CM.Parameters.Add(PRecargo1)

        Dim PCtarecargo1 As New SqlParameter("@Ctarecargo1", SqlDbType.NVarChar)
        PCtarecargo1.Value = Ctarecargo1
        CM.Parameters.Add(PCtarecargo1)

        Dim PRetenciones1 As New SqlParameter("@Retenciones1", SqlDbType.Float)
        PRetenciones1.Value = Retenciones1
        CM.Parameters.Add(PRetenciones1)

        Dim PCtaretenciones1 As New SqlParameter("@Ctaretenciones1", SqlDbType.NVarChar)
        PCtaretenciones1.Value = Ctaretenciones1
        CM.Parameters.Add(PCtaretenciones1)

        'IVA-2
        Dim PIvarepercutido2 As New SqlParameter("@Ivarepercutido2", SqlDbType.Float)
        PIvarepercutido2.Value = Ivarepercutido2
        CM.Parameters.Add(PIvarepercutido2)

        Dim PCtarepercutido2 As New SqlParameter("@Ctarepercutido2", SqlDbType.NVarChar)
        PCtarepercutido2.Value = Ctarepercutido2
        CM.Parameters.Add(PCtarepercutido2)

        Dim PIvasoportado2 As New SqlParameter("@Ivasoportado2", SqlDbType.Float)
        PIvasoportado2.Value = Ivasoportado2
        CM.Parameters.Add(PIvasoportado2)

        Dim PCtasoportado2 As New SqlParameter("@Ctasoportado2", SqlDbType.NVarChar)
        PCtasoportado2.Value = Ctasoportado2
        CM.Parameters.Add(PCtasoportado2)

        Dim PRecargo2 As New SqlParameter("@Recargo2", SqlDbType.Float)
        PRecargo2.Value = Recargo2
        CM.Parameters.Add(PRecargo2)

        Dim PCtarecargo2 As New SqlParameter("@Ctarecargo2", SqlDbType.NVarChar)
        PCtarecargo2.Value = Ctarecargo2
        CM.Parameters.Add(PCtarecargo2)

        Dim PRetenciones2 As New SqlParameter("@Retenciones2", SqlDbType.Float)
        PRetenciones2.Value = Retenciones2
        CM.Parameters.Add(PRetenciones2)

        Dim PCtaretenciones2 As New SqlParameter("@Ctaretenciones2", SqlDbType.NVarChar)
        PCtaretenciones2.Value = Ctaretenciones2
        CM.Parameters.Add(PCtaretenciones2)

        'IVA-3
        Dim PIvarepercutido3 As New SqlParameter("@Ivarepercutido3", SqlDbType.Float)
        PIvarepercutido3.Value = Ivarepercutido3
        CM.Parameters.Add(PIvarepercutido3)

        Dim PCtarepercutido3 As New SqlParameter("@Ctarepercutido3", SqlDbType.NVarChar)
        PCtarepercutido3.Value = Ctarepercutido3
        CM.Parameters.Add(PCtarepercutido3)

        Dim PIvasoportado3 As New SqlParameter("@Ivasoportado3", SqlDbType.Float)
        PIvasoportado3.Value = Ivasoportado3
        CM.Parameters.Add(PIvasoportado3)

        Dim PCtasoportado3 As New SqlParameter("@Ctasoportado3", SqlDbType.NVarChar)
        PCtasoportado3.Value = Ctasoportado3
        CM.Parameters.Add(PCtasoportado3)

        Dim PRecargo3 As New SqlParameter("@Recargo3", SqlDbType.Float)
        PRecargo3.Value = Recargo3
        CM.Parameters.Add(PRecargo3)

        Dim PCtarecargo3 As New SqlParameter("@Ctarecargo3", SqlDbType.NVarChar)
        PCtarecargo3.Value = Ctarecargo3
        CM.Parameters.Add(PCtarecargo3)

        Dim PRetenciones3 As New SqlParameter("@Retenciones3", SqlDbType.Float)
        PRetenciones3.Value = Retenciones3
        CM.Parameters.Add(PRetenciones3)

        Dim PCtaretenciones3 As New SqlParameter("@Ctaretenciones3", SqlDbType.NVarChar)
        PCtaretenciones3.Value = Ctaretenciones3
        CM.Parameters.Add(PCtaretenciones3)

        'IVA-4
        Dim PIvarepercutido4 As New SqlParameter("@Ivarepercutido4", SqlDbType.Float)
        PIvarepercutido4.Value = Ivarepercutido4
        CM.Parameters.Add(PIvarepercutido4)

        Dim PCtarepercutido4 As New SqlParameter("@Ctarepercutido4", SqlDbType.NVarChar)
        PCtarepercutido4.Value = Ctarepercutido4
        CM.Parameters.Add(PCtarepercutido4)

        Dim PIvasoportado4 As New SqlParameter("@Ivasoportado4", SqlDbType.Float)
        PIvasoportado4.Value = Ivasoportado4
        CM.Parameters.Add(PIvasoportado4)

        Dim PCtasoportado4 As New SqlParameter("@Ctasoportado4", SqlDbType.NVarChar)
        PCtasoportado4.Value = Ctasoportado4
        CM.Parameters.Add(PCtasoportado4)

        Dim PRecargo4 As New SqlParameter("@Recargo4", SqlDbType.Float)
        PRecargo4.Value = Recargo4
        CM.Parameters.Add(PRecargo4)

        Dim PCtarecargo4 As New SqlParameter("@Ctarecargo4", SqlDbType.NVarChar)
        PCtarecargo4.Value = Ctarecargo4
        CM.Parameters.Add(PCtarecargo4)

        Dim PRetenciones4 As New SqlParameter("@Retenciones4", SqlDbType.Float)
        PRetenciones4.Value = Retenciones4
        CM.Parameters.Add(PRetenciones4)

        Dim PCtaretenciones4 As New SqlParameter("@Ctaretenciones4", SqlDbType.NVarChar)
        PCtaretenciones4.Value = Ctaretenciones4
        CM.Parameters.Add(PCtaretenciones4)

        ' The import and export accounts sit outside the numbered groups and are the last
        ' arguments bound before the return slot.
        Dim Pctaimportacion As New SqlParameter("@Ctaimportacion", SqlDbType.NVarChar)
        Pctaimportacion.Value = Ctaimportacion
        CM.Parameters.Add(Pctaimportacion)

        Dim Pctaexportacion As New SqlParameter("@Ctaexportacion", SqlDbType.NVarChar)
        Pctaexportacion.Value = Ctaexportacion
        CM.Parameters.Add(Pctaexportacion)

        ' The ReturnValue slot receives the integer from the procedure's RETURN statement. Its
        ' Value is only filled in once ExecuteNonQuery has completed, so it must be read after
        ' execution, as the code below does.
        Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturnValue.Direction = ParameterDirection.ReturnValue
        CM.Parameters.Add(PReturnValue)


        Try
            ' Any SqlException raised here, such as an error inside the procedure, goes straight
            ' to the caller with no message box, and the Finally still closes the connection. The
            ' affected-row count returned by ExecuteNonQuery is not used.
            CM.ExecuteNonQuery()
            ' The function name serves as VB's implicit return variable. Presetting it to 0 is
            ' what makes a DBNull status come back as 0.
            ActualizaEjercicio = 0
            If Not IsDBNull(CM.Parameters("@RETURN_VALUE").Value) Then
                ' The status is converted to Int16 and then widened to the Integer return type. A
                ' status of 3 comes back as 3. A status outside -32768 to 32767, for example
                ' 40000, raises an OverflowException, which reaches the caller after the Finally
                ' has closed the connection.
                ActualizaEjercicio = CType(CM.Parameters("@RETURN_VALUE").Value, Int16)
            End If
        Finally
            ' This Close runs on success and on every exception from execution or from the status
            ' conversion, so this block never leaves the connection open.
            CN.Close()
        End Try
        Return ActualizaEjercicio

    End Function
    ''' <summary>
    ''' Uses the same open, bind, execute and read-status sequence as ActualizaEjercicio, applied to
    ''' counter values: Ejercicio, centro, Serie, Numero, six borrado integers, Tipo, a description
    ''' and two flags. It returns the procedure's status, or 0 when that status is DBNull. Errors
    ''' during Open are shown to the user and rethrown, and errors during execution are rethrown
    ''' with no message.
    ''' </summary>
    Public Function ActualizaContador(ByVal CadenaConexion As String, _
                                    ByVal Ejercicio As Integer, _
                                    ByVal centro As Integer, _
                                    ByVal Serie As String, _
                                    ByVal Numero As Integer, _
                                    ByVal borrado1 As Integer, _
                                    ByVal borrado2 As Integer, _
                                    ByVal borrado3 As Integer, _
                                    ByVal borrado4 As Integer, _
                                    ByVal borrado5 As Integer, _
                                    ByVal borrado6 As Integer, _
                                    ByVal Tipo As Integer, _
                                    ByVal descripcion As String, _
                                    ByVal oficial As Boolean, _
                                    ByVal Conta As Boolean) As Integer
        Dim CN As New SqlConnection(CadenaConexion)

        Try
            If CN.State <> ConnectionState.Open Then
                CN.Open()
            End If

        Catch EX As SqlException
            ' As in ActualizaEjercicio, only SqlException is caught, shown and passed on to the caller.
            MessageBox.Show(EX.Message)
            Throw

        End Try

        Dim CM As New SqlCommand

        CM.Connection = CN
        ' Parameters are bound by name here as well, so each SQL name below must match what
        ' dbo.gestion_ActualizaContador declares.
        CM.CommandText = "dbo.gestion_ActualizaContador"
        CM.CommandType = CommandType.StoredProcedure

        ' The SQL-side names are abbreviated (@Ejer, @Seri, @Numer, @Bor1 to @Bor6, @Tip, @Descri,
        ' @Ofi) and differ from the VB argument names. Renaming either side without the other
        ' breaks the call at execution time, not at compile time.
        Dim PEjercicio As New SqlParameter("@Ejer", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        CM.Parameters.Add(PEjercicio)

        Dim Pcentro As New SqlParameter("@Centro", SqlDbType.Int)
        Pcentro.Value = centro
        CM.Parameters.Add(Pcentro)

        ' Char with no declared size takes its length from the string, so a Serie of "A" goes out
        ' as a one-character value and "AB" as two characters.
        Dim PSerie As New SqlParameter("@Seri", SqlDbType.Char)
        PSerie.Value = Serie
        CM.Parameters.Add(PSerie)

        Dim PNumero As New SqlParameter("@Numer", SqlDbType.Int)
        PNumero.Value = Numero
        CM.Parameters.Add(PNumero)

        ' borrado1 to borrado6 go out in that order as @Bor1 to @Bor6, unchanged and including 0.
        ' Swapping two of these arguments at the call site goes undetected, because all six are
        ' plain Int.
        Dim pborrado1 As New SqlParameter("@Bor1", SqlDbType.Int)
        pborrado1.Value = borrado1
        CM.Parameters.Add(pborrado1)

        Dim pborrado2 As New SqlParameter("@Bor2", SqlDbType.Int)
        pborrado2.Value = borrado2
        CM.Parameters.Add(pborrado2)

        Dim pborrado3 As New SqlParameter("@Bor3", SqlDbType.Int)
        pborrado3.Value = borrado3
        CM.Parameters.Add(pborrado3)

        Dim pborrado4 As New SqlParameter("@Bor4", SqlDbType.Int)
        pborrado4.Value = borrado4
        CM.Parameters.Add(pborrado4)

        Dim pborrado5 As New SqlParameter("@Bor5", SqlDbType.Int)
        pborrado5.Value = borrado5
        CM.Parameters.Add(pborrado5)

        Dim pborrado6 As New SqlParameter("@Bor6", SqlDbType.Int)
        pborrado6.Value = borrado6
        CM.Parameters.Add(pborrado6)

        Dim Ptipo As New SqlParameter("@Tip", SqlDbType.Int)
        Ptipo.Value = Tipo
        CM.Parameters.Add(Ptipo)

        Dim Pdescripcion As New SqlParameter("@Descri", SqlDbType.NVarChar)
        Pdescripcion.Value = descripcion
        CM.Parameters.Add(Pdescripcion)

        ' Boolean arguments map to SQL bit, so True is sent as 1 and False as 0.
        Dim Poficial As New SqlParameter("@Ofi", SqlDbType.Bit)
        Poficial.Value = oficial
        CM.Parameters.Add(Poficial)

        Dim PreConta As New SqlParameter("@Conta", SqlDbType.Bit)
        PreConta.Value = Conta
        CM.Parameters.Add(PreConta)
        ' This is the same return slot as in ActualizaEjercicio, and it is read only after
        ' ExecuteNonQuery.
        Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturnValue.Direction = ParameterDirection.ReturnValue
        CM.Parameters.Add(PReturnValue)

        Try
            CM.ExecuteNonQuery()
            ' VB names are case-insensitive, so actualizaContador is the implicit return variable
            ' of ActualizaContador. It is preset to 0 so that a DBNull status returns 0.
            actualizaContador = 0
            If Not IsDBNull(CM.Parameters("@RETURN_VALUE").Value) Then
                ' This is the same Int16 conversion as in ActualizaEjercicio. A status beyond the
                ' Int16 range raises an OverflowException after the Finally has closed the
                ' connection.
                actualizaContador = CType(CM.Parameters("@RETURN_VALUE").Value, Int16)
            End If
        Finally
            CN.Close()
        End Try
        Return actualizaContador

    End Function

    'Funcion para actualizar las propiedades de la tabla Nota.
    Public Function ActualizaNota(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Usuario As Integer, ByVal texto As String, _
                                  ByVal Fecha As Date, ByVal Cabecera As String, ByVal Pie As String) As Integer
        ' Sends one note's Codigo, Usuario, texto, Fecha, Cabecera and Pie to
        ' dbo.gestion_ActualizaNota and returns the procedure's status. It opens its own
        ' connection and closes it on every path after the Open has succeeded.
        Dim CN As New SqlConnection(CadenaConexion)

        Try
            If CN.State <> ConnectionState.Open Then
                CN.Open()
            End If

        Catch EX As SqlException
            ' Only SqlException is caught here. It is shown and then passed on to the caller.
            MessageBox.Show(EX.Message)
            Throw

        End Try

        Dim CM As New SqlCommand

        CM.Connection = CN
        CM.CommandText = "dbo.gestion_ActualizaNota"
        CM.CommandType = CommandType.StoredProcedure

        ' Codigo is an Integer bound to a Decimal parameter, so a value such as 17 goes out as
        ' decimal 17.
        Dim PCodigo As New SqlParameter("@Idnota", SqlDbType.Decimal)
        PCodigo.Value = Codigo
        CM.Parameters.Add(PCodigo)

        Dim PUsuario As New SqlParameter("@Idusuario", SqlDbType.Int)
        PUsuario.Value = Usuario
        CM.Parameters.Add(PUsuario)

        ' Texto, Cabecera and Pie have no declared size, so a long note is sent at its full
        ' length. Whether all of it is kept depends on how the procedure declares these
        ' parameters.
        Dim Ptexto As New SqlParameter("@Texto", SqlDbType.NVarChar)
        Ptexto.Value = texto
        CM.Parameters.Add(Ptexto)

        ' Fecha follows the same datetime range rule as the dates in ActualizaEjercicio, so an
        ' unset Date fails at execution.
        Dim PFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        PFecha.Value = Fecha
        CM.Parameters.Add(PFecha)
        Dim PCabecera As New SqlParameter("@Cabecera", SqlDbType.NVarChar)
        PCabecera.Value = Cabecera
        CM.Parameters.Add(PCabecera)

        Dim PPie As New SqlParameter("@Pie", SqlDbType.NVarChar)
        PPie.Value = Pie
        CM.Parameters.Add(PPie)


        Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturnValue.Direction = ParameterDirection.ReturnValue
        CM.Parameters.Add(PReturnValue)


        Try
            CM.ExecuteNonQuery()
            ' This method reads the status without a DBNull check and without presetting 0. A
            ' DBNull status therefore raises an InvalidCastException here, and a status outside
            ' the Int16 range raises an OverflowException. Both leave the method after the Finally
            ' has closed the connection. No Return statement follows, so the value assigned to the
            ' function name is what the caller receives.
            ActualizaNota = CType(CM.Parameters("@RETURN_VALUE").Value, Int16)
        Finally
            CN.Close()
        End Try

    End Function


End Class
End Namespace
