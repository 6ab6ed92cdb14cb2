' Stand-in for Microsoft SQL Server: the databases (one SQLite file each under the data folder, master
' included) and their catalogue: stored procedures, identity columns and index names kept in tables of their own
' inside each file.
Imports System.Collections.Concurrent

Public Class Motor
    Public ReadOnly Carpeta As String
    Private ReadOnly _cerrojo As New Object()
    ''' <summary>Parsed procedures, by their text.</summary>
    Public ReadOnly Procedimientos As New ConcurrentDictionary(Of String, Procedimiento)

    Public Const Extension As String = ".sqlite"

    Public Sub New(carpeta As String)
        Me.Carpeta = Path.GetFullPath(carpeta)
        Directory.CreateDirectory(Me.Carpeta)
        If Archivo("master") Is Nothing Then Crea("master")
    End Sub

    ''' <summary>The file of a database (names are case-insensitive), Nothing if there is none.</summary>
    Public Function Archivo(nombre As String) As String
        For Each f In Directory.GetFiles(Carpeta, "*" & Extension)
            If Path.GetFileNameWithoutExtension(f).Equals(nombre, StringComparison.OrdinalIgnoreCase) Then Return f
        Next
        Return Nothing
    End Function

    Public Function Lista() As List(Of String)
        Dim l = Directory.GetFiles(Carpeta, "*" & Extension).Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToList()
        l.Sort(StringComparer.OrdinalIgnoreCase)
        Dim m = l.FindIndex(Function(x) x.Equals("master", StringComparison.OrdinalIgnoreCase))
        If m > 0 Then
            Dim x = l(m) : l.RemoveAt(m) : l.Insert(0, x)
        End If
        Return l
    End Function

    Public Function IdBase(nombre As String) As Integer
        Dim l = Lista()
        Dim i = l.FindIndex(Function(x) x.Equals(nombre, StringComparison.OrdinalIgnoreCase))
        ' Ids come from each name's place in the sorted list, master first, so creating or
        ' dropping a database that sorts earlier renumbers those after it; SQL Server fixes each
        ' database_id at creation, with master 1 and tempdb 2.
        Return If(i < 0, 0, i + 1)
    End Function

    Public Function NombrePorId(id As Integer) As String
        Dim l = Lista()
        Return If(id >= 1 AndAlso id <= l.Count, l(id - 1), Nothing)
    End Function

    Public Sub Crea(nombre As String)
        If nombre = "" OrElse nombre.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse nombre.StartsWith(".") Then
            Throw New SqlError(1801, "Invalid database name '" & nombre & "'.")
        End If
        SyncLock _cerrojo
            If Archivo(nombre) IsNot Nothing Then Throw New SqlError(1801, "Database '" & nombre & "' already exists. Choose a different database name.")
            Using c = Abre(Path.Combine(Carpeta, nombre & Extension))
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "PRAGMA journal_mode=WAL"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End SyncLock
    End Sub

    Public Sub Borra(nombre As String)
        SyncLock _cerrojo
            Dim f = Archivo(nombre)
            If f Is Nothing Then Throw New SqlError(3701, "Cannot drop the database '" & nombre & "', because it does not exist or you do not have permission.")
            ' Other sessions that still have this database open are not checked, while SQL Server
            ' refuses such a drop with error 3702.
            SqliteConnection.ClearAllPools()
            For Each x In {f, f & "-wal", f & "-shm"}
                If File.Exists(x) Then File.Delete(x)
            Next
        End SyncLock
    End Sub

    ''' <summary>Opens a file and makes sure the catalogue tables exist.</summary>
    Public Shared Function Abre(archivo As String) As SqliteConnection
        Dim c As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = archivo, .Mode = SqliteOpenMode.ReadWriteCreate, .Pooling = False}.ToString())
        c.Open()
        Using cmd = c.CreateCommand()
            ' synchronous=OFF skips SQLite's syncs to disk, so a power loss can lose committed
            ' work; SQL Server's log keeps committed work durable.
            cmd.CommandText = "PRAGMA synchronous=OFF; PRAGMA busy_timeout=30000;" &
                "CREATE TABLE IF NOT EXISTS __procedimientos (nombre TEXT PRIMARY KEY COLLATE NOCASE, texto TEXT NOT NULL, creado TEXT, modificado TEXT);" &
                "CREATE TABLE IF NOT EXISTS __identidad (tabla TEXT PRIMARY KEY COLLATE NOCASE, columna TEXT, semilla INTEGER, incremento INTEGER, actual INTEGER);" &
                "CREATE TABLE IF NOT EXISTS __indices (tabla TEXT COLLATE NOCASE, nombre TEXT COLLATE NOCASE, sqlite TEXT, tipo INTEGER, unico INTEGER, pk INTEGER, columnas TEXT, PRIMARY KEY (tabla, nombre));"
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function
End Class

''' <summary>A stored procedure: its parameters and body.</summary>
Public Class Procedimiento
    Public Nombre As String
    Public ReadOnly Parametros As New List(Of ParamProc)
    Public Cuerpo As SentBloque

    Public Class ParamProc
        Public Nombre As String
        Public Tipo As TipoSql
        Public TieneDefecto As Boolean
        Public Defecto As Object
        Public Salida As Boolean
    End Class

    ''' <summary>Name of the procedure a CREATE/ALTER PROCEDURE text defines.</summary>
    Public Shared Function NombreDe(t As List(Of Token), ByRef p As Integer) As String
        p = 0
        If p < t.Count AndAlso (t(p).Es("CREATE") OrElse t(p).Es("ALTER")) Then p += 1
        If p < t.Count AndAlso t(p).Es("OR") Then p += 2 ' CREATE OR ALTER
        If p < t.Count AndAlso (t(p).Es("PROCEDURE") OrElse t(p).Es("PROC")) Then p += 1 Else Throw New SqlError(102, "Incorrect syntax near 'PROCEDURE'.", 15)
        Dim nombre As String = Nothing
        Do
            If p < t.Count AndAlso t(p).EsNombre Then nombre = t(p).Texto : p += 1
            ' Qualifiers before the last name are dropped, so dbo.p and x.p are one procedure
            ' here; SQL Server keeps procedures of different schemas apart.
            If p < t.Count AndAlso t(p).EsSimbolo(".") Then p += 1 : Continue Do
            Exit Do
        Loop
        If nombre Is Nothing Then Throw New SqlError(102, "Incorrect syntax near 'PROCEDURE'.", 15)
        If p + 1 < t.Count AndAlso t(p).EsSimbolo(";") AndAlso t(p + 1).Clase = ClaseToken.Numero Then p += 2
        Return nombre
    End Function

    Public Shared Function Analiza(texto As String) As Procedimiento
        Dim t = Tokeniza(texto)
        Dim p As Integer
        Dim r As New Procedimiento()
        r.Nombre = NombreDe(t, p)
        Dim parentesis = p < t.Count AndAlso t(p).EsSimbolo("(")
        If parentesis Then p += 1
        While p < t.Count AndAlso t(p).Clase = ClaseToken.Variable
            Dim pp As New ParamProc With {.Nombre = t(p).Texto}
            p += 1
            If p < t.Count AndAlso t(p).Es("AS") Then p += 1
            If p >= t.Count Then Exit While
            Dim tipo = t(p).Texto
            p += 1
            If p < t.Count AndAlso (t(p).Es("VARYING") OrElse t(p).Es("PRECISION")) Then p += 1
            If p < t.Count AndAlso t(p).EsSimbolo("(") Then
                Dim c = Analizador.Cierre(t, p)
                For k = p To c : tipo &= t(k).Texto : Next
                p = c + 1
            End If
            pp.Tipo = TipoSql.Parse(tipo)
            If p < t.Count AndAlso t(p).Es("VARYING") Then p += 1
            If p < t.Count AndAlso t(p).EsSimbolo("=") Then
                p += 1
                pp.TieneDefecto = True
                Dim negativo = False
                If t(p).EsSimbolo("-") Then negativo = True : p += 1
                If t(p).EsSimbolo("+") Then p += 1
                Dim k = t(p)
                Select Case k.Clase
                    Case ClaseToken.Cadena : pp.Defecto = k.Texto
                    Case ClaseToken.Numero
                        Dim l As Long, d As Double
                        If Long.TryParse(k.Texto, l) Then
                            pp.Defecto = If(negativo, -l, l)
                        ElseIf Double.TryParse(k.Texto, Globalization.NumberStyles.Float, Inv, d) Then
                            pp.Defecto = If(negativo, -d, d)
                        End If
                    Case Else
                        pp.Defecto = If(k.Es("NULL"), Nothing, k.Texto)
                End Select
                p += 1
            End If
            While p < t.Count AndAlso (t(p).Es("OUTPUT") OrElse t(p).Es("OUT") OrElse t(p).Es("READONLY"))
                If Not t(p).Es("READONLY") Then pp.Salida = True
                p += 1
            End While
            r.Parametros.Add(pp)
            If p < t.Count AndAlso t(p).EsSimbolo(",") Then p += 1
        End While
        If parentesis Then
            If p < t.Count AndAlso t(p).EsSimbolo(")") Then p += 1 Else Throw New SqlError(102, "Incorrect syntax near '" & If(p < t.Count, t(p).Texto, "") & "'.", 15)
        End If
        ' WITH ENCRYPTION / RECOMPILE / EXECUTE AS ..., FOR REPLICATION, then AS
        While p < t.Count AndAlso Not t(p).Es("AS")
            ' These options are read past and have no effect here, while SQL Server honours them.
            If (t(p).Es("EXECUTE") OrElse t(p).Es("EXEC")) AndAlso p + 1 < t.Count AndAlso t(p + 1).Es("AS") Then p += 3 : Continue While
            p += 1
        End While
        If p >= t.Count Then Throw New SqlError(102, "Incorrect syntax near '" & r.Nombre & "': AS expected.", 15)
        r.Cuerpo = Analizador.Cuerpo(texto, p + 1)
        Return r
    End Function
End Class
