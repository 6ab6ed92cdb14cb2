' Sets which menu entries a user sees by asking the database, leaf by leaf, whether each option is
' allowed. RecorrerEstructuraMenu passes each top-level drop-down to RecorrerSubMenu, which
' recurses down to the leaves and sets each leaf's Visible from AccesoItemMenu. AccesoItemMenu
' strips the mnemonic ampersand from the item text and runs a stored procedure over a connection
' built from the shared CadenaConexion, so that string must be set first.
Imports System.Windows.Forms
Imports System.Data

Namespace Logica
Public Class Menu
    ''' <summary>
    ''' The instance methods take parameters with these same names, so inside them the shared
    ''' Usuario and Aplicacion fields are shadowed.
    ''' </summary>
    Public Shared Usuario As Integer
    Public Shared Aplicacion As Integer
    Public Shared CadenaConexion As String = ""
    ''' <summary>
    ''' Returns the text of the first top-level item that has no children, or an empty string if
    ''' there is none; items with children go to ItemMenu, and its result is discarded.
    ''' </summary>
    Shared Function TextoMenu(ByVal NombreMenu As MainMenu) As String
        For Each elementoMenu As MenuItem In NombreMenu.MenuItems
            If elementoMenu.MenuItems.Count > 0 Then
                ItemMenu(elementoMenu)
            Else
                Return (elementoMenu.Text)
            End If
        Next
        Return ("")
    End Function
    ''' <summary>
    ''' Recurses into the first child when that child has children, discards that result, and
    ''' returns the first child's own text; an item with no children gives an empty string.
    ''' </summary>
    Shared Function ItemMenu(ByVal NombreItem As MenuItem) As String
        ' Aquí metemos una llamada al store procedure para saber qué opciones (items) están permitidos

        For Each elementoMenu As MenuItem In NombreItem.MenuItems()
            If elementoMenu.MenuItems.Count > 0 Then
                ItemMenu(elementoMenu)
            End If
            Return (elementoMenu.Text) 'Sólo devuelve al primero
        Next
        Return ("")
    End Function
    Public Shared Sub AccesoMenu(ByVal NombreMenu As MainMenu)
        For Each itemMenu As MenuItem In NombreMenu.MenuItems
            If itemMenu.MenuItems.Count > 0 Then
                ' Aquí metemos una llamada al store procedure para saber qué opciones (items) están permitidos
            End If
        Next
    End Sub
    Public Function AccesoItemMenu(ByVal NombreMenu As String, ByVal Usuario As Integer, ByVal Aplicacion As Integer) As Boolean
        Dim Consulta As String
        Dim posGuion As Int16
        Dim Izq As String
        Dim Der As String

        NombreMenu = Trim(NombreMenu)
        Dim posicion As Integer = InStr(NombreMenu, "&")
        ' Only the first ampersand is removed, and both halves are trimmed: "Ar&chivo" gives "Ar"
        ' + "chivo" = "Archivo", "&Salir" keeps the rightmost 5 of 6 characters, "Salir", and "Ver
        ' & Editar" becomes "VerEditar".
        If posicion = 0 Then
            Consulta = NombreMenu
        Else
            posGuion = NombreMenu.IndexOf("&")
            If posGuion = 0 Then
                Consulta = Derecha(NombreMenu, NombreMenu.Length - 1)
            Else
                Izq = Trim(Extrae(NombreMenu, 0, posGuion))
                Der = Trim(Derecha(NombreMenu, NombreMenu.Length - 1 - posGuion))
                Consulta = Izq + Der
            End If
        End If
        NombreMenu = Trim(Consulta)

        Dim cnSql As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' Each call opens its own connection; a SqlException is shown in a message box and
            ' then rethrown, so RecorrerSubMenu still receives it.
            If Not cnSql.State = System.Data.ConnectionState.Open Then
                cnSql.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim cmdSql As New SqlClient.SqlCommand

        cmdSql.Connection = cnSql
        cmdSql.CommandText = "dbo.ges_LeeAccesoMenu"
        cmdSql.CommandType = CommandType.StoredProcedure

        'Primer parametro de entrada
        Dim p0 As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        p0.Value = Usuario
        cmdSql.Parameters.Add(p0)

        'Segundo parametro de entrada
        Dim p1 As New SqlClient.SqlParameter("@Idaplicacion", SqlDbType.Int)
        p1.Value = Aplicacion
        cmdSql.Parameters.Add(p1)

        'Tercer parametro de entrada
        Dim p2 As New SqlClient.SqlParameter("@Opcion", SqlDbType.Char)
        p2.Value = NombreMenu
        cmdSql.Parameters.Add(p2)

        'Cuarto parametro, de salida
        Dim p3 As New SqlClient.SqlParameter("@Visible", SqlDbType.Bit)
        ' The value is read back after execution; if the procedure leaves it null, the result
        ' stays False.
        p3.Direction = ParameterDirection.InputOutput
        cmdSql.Parameters.Add(p3)

        ' The command is disposed and the connection closed even when ExecuteNonQuery throws.
        Try
            cmdSql.ExecuteNonQuery()
            AccesoItemMenu = False
            If Not IsDBNull(cmdSql.Parameters("@Visible").Value) Then
                AccesoItemMenu = CBool(cmdSql.Parameters("@Visible").Value)
            End If
        Finally
            cmdSql.Dispose()
            cnSql.Close()
        End Try


    End Function

    ''' <summary>
    ''' Hides only the top-level items; submenu items keep their own Visible values, and ActivaMenu
    ''' reverses this the same way.
    ''' </summary>
    Public Shared Sub EliminaMenu(ByVal NombreMenu As MainMenu)
        For Each itemMenu As MenuItem In NombreMenu.MenuItems
            itemMenu.Visible = False
        Next
    End Sub
    Public Shared Sub ActivaMenu(ByVal NombreMenu As MainMenu)
        For Each itemMenu As MenuItem In NombreMenu.MenuItems
            itemMenu.Visible = True
        Next
    End Sub
    ''' <summary>
    ''' Top-level items are never hidden themselves, only their descendants; separators and items
    ''' with no drop-down are skipped.
    ''' </summary>
    Public Sub RecorrerEstructuraMenu(ByVal oMenu As MenuStrip, ByVal Usuario As Integer, ByVal Aplicacion As Integer)
        For Each Item As ToolStripItem In oMenu.Items
            'Comprobamos que no es un separdor,
            '   el separador no tiene Items
            If TypeOf Item Is ToolStripMenuItem AndAlso CType(Item, ToolStripMenuItem).DropDownItems.Count > 0 Then
                RecorrerSubMenu(CType(Item, ToolStripMenuItem).DropDownItems, Usuario, Aplicacion)
            End If
        Next
    End Sub


    Public Sub RecorrerSubMenu(ByVal oSubmenuItems As System.Windows.Forms.ToolStripItemCollection, ByVal Usuario As Integer, ByVal Aplicacion As Integer)
        For Each itemMenu As ToolStripItem In oSubmenuItems
            ' Compares the exact type, unlike the TypeOf test at the top level, so separators and
            ' any subclass of ToolStripMenuItem are left untouched.
            If itemMenu.GetType Is GetType(ToolStripMenuItem) = True Then
                If CType(itemMenu, ToolStripMenuItem).DropDownItems.Count > 0 Then
                    RecorrerSubMenu(CType(itemMenu, ToolStripMenuItem).DropDownItems, Usuario, Aplicacion)
                Else
                    ' One stored-procedure call per leaf; a leaf whose option is not allowed, or
                    ' comes back null, is hidden.
                    itemMenu.Visible = AccesoItemMenu(itemMenu.Text, Usuario, Aplicacion)
                End If
            End If
        Next
    End Sub
    Public Function Izquierda(ByVal Cadena As String, ByVal Digitos As Integer) As String
        ' A negative count becomes 1 and zero stays 0; a count longer than the string still makes
        ' Substring throw.
        Digitos = IIf(Digitos < 0, 1, Digitos)
        Return Cadena.Substring(0, Digitos)
    End Function
    Public Function Extrae(ByVal Cadena As String, ByVal inicio As Integer, ByVal cuantos As Integer) As String
        Return Cadena.Substring(inicio, cuantos)
    End Function
    Public Function Derecha(ByVal Cadena As String, ByVal Digitos As Integer) As String
        ' Right returns the whole string when the count is larger than its length.
        Return Microsoft.VisualBasic.Right(Cadena, Digitos)
    End Function

End Class
End Namespace
