Imports System.Collections
Imports System.Xml
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Management


Namespace Datos
''' <summary>
''' Esta clase gestiona datos de configuración
''' </summary>
''' <remarks>La info de configuración se almacena con el
''' siguiente formato:
''' 1 - se definen los elementos de cada configuración.
''' Cada elemento tendrá ---> key="nombre" value="
''' 2 - El archivo con los datos se manejan como XML
''' Ejemplo fichero = config.xml
''' leer key = aplicacion.lee("nombre1")
''' ¡Yaha! esto leerá la configuración de un xml de esta forma y devuelve el valor.
'''
''' key="Tipo conexion" value="..." ---> devuelve Tipo Conexion
''' key="Base de datos" value="..." ---> devuelve Base de datos
''' key="Servidor" value="..." / -------> devuelve srv  
''' key="Idioma" value="..." ---------> devuelve idioma
''' key="UsuarioId" value="..." ------> devuelve Usu
''' key="ContraseñaId" value="..." ---> devuelve ctxId
''' key="ContraseñaUser" value="..." ---> devuelve ctxUsr
''' key="Version" value="..." --------> devuelve ver
''' </remarks>

Public Class ArchivoXml
  Implements IEnumerable, IDisposable
  ' --- el fichero de configuracion
  Private FicheroXml As New XmlDocument
  Private oNodo As XmlNode
  Private strNombreFichero As String
  ' --- si se graba inmediatamente o no - debug
  Private blnAutoGraba As Boolean
  Private blnModificado As Boolean
  Private aItems() As AppDatos
  Private blnDisposing As Boolean
  Private blnDisposed As Boolean
  Private intTipoError As Integer = 0
  Private AppElemento As String = "configuration//appSettings"
  Private Const NEWELEMENT As String = "add"
  ' --- DEFINICIONES XPATH
  Private Const XPATH_KEY_ADD As String = "//add"
  Private Const XPATH_KEY_ADD_KEY As String = "//add[@key='{0}']"
  ' - clave de cifrado que usamos siempre
  Private Clave_Privada() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
  Private Clave_DES() As Byte = New [Byte](-1) {}
  Private strKey As String
  Private strValor As String
  ' --- mientras LeError lee un texto de error: si su fichero no lo tiene, no se vuelve a leer
  Private Shared blnLeyendoError As Boolean

  Public Sub New()
    '  do nothing
  End Sub

  ''' <summary>
  ''' obtenemos el valor de ese fichero
  ''' </summary>
  ''' <param name="NombreFichero">Sería todo lo posible, configuration.xml</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal NombreFichero As String, Optional ByVal AutoGraba As Boolean = True)
    Me.AutoGraba = AutoGraba

    If NombreFichero.Length = 0 Then
      Throw New ArgumentNullException(LeError("FicheroConfigInvalido"))
    Else
      ' --- si existe el fichero de configuracion
      ' --- entonces lo cargamos para obtener la info
      If System.IO.File.Exists(NombreFichero) Then
        Try
          ' --- Leemos el fichero, y comprobamos
          ' --- que posee el elemento que necesitamos
          FicheroXml.Load(NombreFichero)
          oNodo = FicheroXml.SelectSingleNode(AppElemento)
          ' --- si el elemento no existe, lo indicamos
          If oNodo Is Nothing Then TipoError = 1

          ' --- guardamos el fichero de configuracion y ... listo para usar
          strNombreFichero = NombreFichero
          TipoError = 0

        Catch excepcion As Exception
          Throw New FileLoadException("El archivo de configuración, no puede ser cargado.", excepcion)
        End Try

      Else
        ' --- no existe el archivo de configuracion
        ' --- permitimos crearlo
        MessageBox.Show("No existe el archivo de configuración ( " + NombreFichero + " ), se crea.", "Se le informa.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Me.CreaFichero(NombreFichero, 0)
        FicheroXml.Load(NombreFichero)
        oNodo = FicheroXml.SelectSingleNode(AppElemento)
        strNombreFichero = NombreFichero
        TipoError = 1
      End If
    End If
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    blnDisposing = True
    If Me.Modificado() Then
      Me.Graba()
    End If
    blnDisposed = True
    blnDisposing = False
    GC.SuppressFinalize(Me)
  End Sub

  Public Property AutoGraba() As Boolean
    Get
      Return blnAutoGraba
    End Get
    Set(ByVal Value As Boolean)
      blnAutoGraba = Value
    End Set
  End Property
  
  Public Property TipoError() As Integer
    Get
      Return intTipoError
    End Get
    Set(ByVal Value As Integer)
      intTipoError = Value
    End Set
  End Property

  Public ReadOnly Property Modificado() As Boolean
    Get
      Return blnModificado
    End Get
  End Property

  ''' <summary>
  ''' Crea un nuevo fichero de configuración sin datos
  ''' </summary>
  ''' <param name="Nombre"></param>
  ''' <remarks></remarks>
  Public Sub CreaFichero(ByVal Nombre As String, ByVal Tipo As Integer)
    Dim Texto As String = ""
    Dim Xm As New XmlDocument()
    ' --- creamos un fichero para generar datos
    ' --- crearemos lineas dependiendo del tipo
    Select Case Tipo

      Case 0
        ' --- la información tiene que ser así, suponemos
        '<?xml version="1.0" encoding="utf-8" ?> 
        '<configuration>
        '  <appSettings>
        '      <add key="" value="" /> 
        '  </appSettings>
        ' </configuration>
        Dim sw As StreamWriter = File.CreateText(Nombre)
        ' --- escribimos las cosas
        Texto = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & "?>"
        sw.WriteLine(Texto)
        sw.WriteLine("<configuration>")
        sw.WriteLine("  <appSettings>")
        Texto = "    <add key=" & Chr(34) & "Tipo conexion" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Base de datos" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Base de datosG" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Base de datosC" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Servidor" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Idioma" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "UsuarioId" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "ContraseñaId" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "ContraseñaUser" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Version" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Empresa" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "Centro" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "CliSer" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "PaginaWeb" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "NumeroSerie" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        Texto = "    <add key=" & Chr(34) & "FechaMax" & Chr(34) & " value=" & Chr(34) & Chr(34) & " />"
        sw.WriteLine(Texto)
        sw.WriteLine("  </appSettings>")
        sw.WriteLine("</configuration>")
        sw.Flush()

        sw.Close()
      Case 1
        ' --- creamos un fichero sin datos lo que nos sirve para configuración de menú
        Dim sw As StreamWriter = File.CreateText(Nombre)
        sw.Flush()
        sw.Close()
    End Select

  End Sub


  ''' <summary>
  ''' Crea o añade un nuevo par clve/valor
  ''' al fichero de configuracion actual
  ''' </summary>
  ''' <param name="NewSetting">Objeto AppSettings</param>
  ''' <remarks></remarks>
  Public Sub Crea(ByVal NewSetting As AppDatos)
    ' --- se añadirá al final y ...
    Dim oNewElemento As XmlElement = FicheroXml.CreateElement(NEWELEMENT)
    Dim oKey As XmlAttribute = FicheroXml.CreateAttribute("key")
    Dim oValue As XmlAttribute = FicheroXml.CreateAttribute("value")

    oKey.Value = NewSetting.Key
    oNewElemento.Attributes.Append(oKey)
    oValue.Value = NewSetting.Valor
    oNewElemento.Attributes.Append(oValue)

    ' --- añadimos al DOM
    oNodo.AppendChild(oNewElemento)
    blnModificado = True

    If Me.AutoGraba Then Me.Graba()
  End Sub

  ''' <summary>
  ''' Crea o añade un nuevo par clave/valor al fichero de
  ''' configuración actual
  ''' </summary>
  ''' <param name="Key">Nombre de la clave primaria</param>
  ''' <param name="Value">Valor que asignamos a la clave</param>
  ''' <returns>Un objeto AppSetting con los datos actualizados</returns>
  ''' <remarks></remarks>
  Public Function Crea(ByVal Key As String, ByVal Value As String) As AppDatos
    Dim res As New AppDatos(Key, Value, Me)
    Me.Crea(res)
    ' --- retornamos el valor
    Return (res)
  End Function


  Public Function Lee(ByVal Key As String) As AppDatos
    Const XPATH_KEY_ADD_KEY As String = "//add[@key='{0}']"
    ' --- buscamos la clave que nos han comentado
    Dim xElemento As XmlNode = oNodo.SelectSingleNode(String.Format(XPATH_KEY_ADD_KEY, Key))
    ' --- si no existe lanzamos una excepción
    If xElemento Is Nothing Then Throw New ArgumentOutOfRangeException("Key", Key, LeError("NoExiste"))
    ' --- definimos el elemento y lo rellenamos
    Dim appCol As New AppDatos
    appCol.Key = Key
    appCol.Valor = xElemento.Attributes.Item(1).Value
    ' --- y retornamos el elemento
    Return (appCol)
  End Function

  Public Function Encripta(ByVal Cadena As String, ByVal Key As String, ByVal Valor As Byte) As String
    Dim res As String
    Dim inputByteArray() As Byte
    Try
      ' --- depende...
      If Valor = 0 Then
        Clave_DES = Encoding.UTF7.GetBytes(Key)
        inputByteArray = Encoding.UTF7.GetBytes(Cadena)
      Else
        Clave_DES = Encoding.UTF8.GetBytes(Key)
        inputByteArray = Encoding.UTF8.GetBytes(Cadena)
      End If
      ReDim Preserve Clave_DES(7) ' a DES key is 8 bytes: a longer key is cut, a shorter one padded with zeros

      Dim memoryStream As New MemoryStream

      Dim cr As New System.Security.Cryptography.DESCryptoServiceProvider()
      Dim cryptoStream As New CryptoStream(memoryStream, cr.CreateEncryptor(Clave_DES, Clave_Privada), CryptoStreamMode.Write)

      cryptoStream.Write(inputByteArray, 0, inputByteArray.Length)
      cryptoStream.FlushFinalBlock()

      res = Convert.ToBase64String(memoryStream.ToArray())

    Catch ex As Exception
      Throw
    End Try

    Return (res)
  End Function

  Public Function Desencripta(ByVal Cadena As String, ByVal Key As String, ByVal Valor As Byte) As String
    Dim res As String
    Dim inputByteArray(Cadena.Length) As Byte
    Dim Enco As System.Text.Encoding

    inputByteArray = Convert.FromBase64String(Cadena)

    Try
      ' --- depende...
      If Valor = 0 Then
        Clave_DES = Encoding.UTF7.GetBytes(Key)
        Enco = System.Text.Encoding.UTF7
      Else
        Clave_DES = Encoding.UTF8.GetBytes(Key)
        Enco = System.Text.Encoding.UTF8
      End If
      ReDim Preserve Clave_DES(7) ' the same 8-byte key as Encripta

      Dim memoryStream As New MemoryStream

      Dim cr As New System.Security.Cryptography.DESCryptoServiceProvider()
      Dim cryptoStream As New CryptoStream(memoryStream, _
              cr.CreateDecryptor(Clave_DES, Clave_Privada), _
              CryptoStreamMode.Write)

      cryptoStream.Write(inputByteArray, 0, inputByteArray.Length)
      cryptoStream.FlushFinalBlock()

      res = Enco.GetString(memoryStream.ToArray())

    Catch ex As Exception
      Throw
    End Try

    Return (res)
  End Function

  ''' <summary>
  ''' Devuelvo error buscandolos en el fichero de configuracion
  ''' error_(idioma).config, según el idioma configurado
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function LeError(ByVal LeeKey As String) As String
    Dim app As Entorno = New Entorno
    Dim conf As ArchivoXml
    Dim leer As String

    ' --- si ya estamos leyendo un error, devolvemos la clave y Lee lanza su excepción
    If blnLeyendoError Then Return (LeeKey)
    blnLeyendoError = True
    Try
      ' --- cargamos el lenguaje que hayamos dado
      conf = New ArchivoXml(app.NombreExe + ".config", True)
      ' --- buscamos el lenguaje que nos han pedido
      leer = conf.Lee("Idioma").Valor

      conf.Dispose()
      conf = Nothing

      conf = New ArchivoXml("error_" + leer + ".config", True)

      ' --- localizamos la variable
      leer = conf.Lee(LeeKey).Valor
    Finally
      blnLeyendoError = False
    End Try

    Return (leer)

  End Function

  Public Sub BorraKey(ByVal Setting As AppDatos)
    Const XPATH_KEY_ADD_KEY As String = "//add[@key='{0}']"

    ' --- creamos el elemento que borraremos
    Dim xElmBorrar As XmlNode
    ' --- buscamos la clave que nos han comentado
    xElmBorrar = oNodo.SelectSingleNode(String.Format(XPATH_KEY_ADD_KEY, Setting.Key))
    ' --- si existe, lo quitamos
    If xElmBorrar IsNot Nothing Then
      xElmBorrar.ParentNode.RemoveChild(xElmBorrar)
      blnModificado = True
    End If

    ' --- si se graba en cada cambio , 2 opciones
    If Me.AutoGraba Then
      ' --- actualizo el fichero
      Me.Graba()
    End If
  End Sub

  Public Sub BorraKey(ByVal Key As String)
  End Sub

  Public Function Actualiza(ByVal Key As String, ByVal Value As String) As AppDatos
    Dim res As New AppDatos(Key, Value, Me)
    Call Me.Actualiza(res)
    Return (res)
  End Function
  Public Sub Actualiza(ByVal NewSetting As AppDatos)
    ' --- declaracion de constantes
    Const XPATH_KEY_ADD_KEY As String = "//add[@key='{0}']"

    ' --- buscamos la clave que nos han comentado
    Dim xElemento As XmlNode = oNodo.SelectSingleNode(String.Format(XPATH_KEY_ADD_KEY, NewSetting.Key))

    ' --- si no existe lanzamos una excepción
    If xElemento Is Nothing Then Throw New ArgumentOutOfRangeException("Key", NewSetting.Key, LeError("NoExiste"))

    ' --- si existe, actualizamos
    xElemento.Attributes.Item(1).Value = NewSetting.Valor
    blnModificado = True

    If Me.AutoGraba Then
      ' --- actualizamos el fichero
      Graba()
    End If
  End Sub

  Public Sub Graba()
    ' --- grabamos el fichero actualizado
    FicheroXml.Save(strNombreFichero)
    blnModificado = False
  End Sub

  Private Function GetAllItems() As AppDatos()
    Dim clave As Xml.XmlNodeList
    Dim elemento As Xml.XmlNode
    Dim atributos As Xml.XmlAttributeCollection
    Dim indice As Integer
    Dim appCol As AppDatos
    Dim res As AppDatos()

    clave = Me.oNodo.SelectNodes(XPATH_KEY_ADD)
    ' --- me creo la matriz de datos
    ReDim res(clave.Count - 1)

    indice = -1
    For Each elemento In clave
      indice = indice + 1
      atributos = elemento.Attributes
      With atributos
        appCol = New AppDatos(.Item(0).Value, .Item(1).Value, Me)
        ' --- lo guardamos
        res(indice) = appCol
      End With
    Next

    Return (res)
  End Function

  ''' <summary>
  ''' devolvemos el enumerador, haciendo posible el raido con "For Each" en VB
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function Enumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    aItems = GetAllItems()
    Return (New Iterator(Me.aItems))
  End Function

  Private Class Iterator
    Implements IEnumerator

    Private mData() As AppDatos
    Private Index As Integer = -1

    Public Sub New(ByVal Keys() As AppDatos)
      mData = Keys
    End Sub

    Private ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
      Get
        Return (mData(Me.Index))
      End Get
    End Property

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
      Me.Index = Me.Index + 1
      Return (Me.Index <= mData.Length - 1)
    End Function

    Private Sub Reset() Implements System.Collections.IEnumerator.Reset
      Me.Index = -1
    End Sub

  End Class
End Class

Public Class AppDatos
  Dim Parent As ArchivoXml
  ' --- declaraciones
  Private strKey As String ' "Tipo conexion" 
  Private strValor As String
  Public Property Key() As String
    Get
      Return strKey
    End Get
    Set(ByVal Value As String)
      strKey = Value
    End Set
  End Property

  Public Property Valor() As String
    Get
      Return (strValor)
    End Get
    Set(ByVal Value As String)
      strValor = Value
    End Set
  End Property

  Public Sub New()
    Call Me.New(String.Empty, String.Empty)
  End Sub
  Public Sub New(ByVal Key As String, ByVal Value As String)
    Call Me.New(Key, Value, Nothing)
  End Sub
  Friend Sub New(ByVal Key As String, ByVal Value As String, ByVal Parent As ArchivoXml)
    ' --- guardamos los datos
    strKey = Key
    strValor = Value
    Me.Parent = Parent

  End Sub

End Class
End Namespace
