' Stand-in for the OLE DB classes (System.Data.OleDb) with the Jet provider that Class_DB uses:
' Mono's OleDb is not implemented and no Jet engine runs here. The types sit in the global
' namespace, so Class_DB finds them before System.Data.OleDb, and they hand the work on to SQLite
' through Mono.Data.Sqlite. The database is the file named by the connection string's Data Source;
' a missing one is made from the Esquema.sql file beside it.
Imports System.Data
Imports System.IO
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Implements IDisposable

    Friend ReadOnly Sqlite As SqliteConnection
    Private ReadOnly Archivo As String

    Public Sub New(ByVal ConnectionString As String)
        For Each Parte As String In ConnectionString.Split(";"c)
            Dim Igual As Integer = Parte.IndexOf("="c)
            If Igual > 0 AndAlso Parte.Substring(0, Igual).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                Archivo = Parte.Substring(Igual + 1).Trim().Replace("\"c, "/"c)
            End If
        Next
        Sqlite = New SqliteConnection("Data Source=" & Archivo)
    End Sub

    Public ReadOnly Property State() As ConnectionState
        Get
            Return Sqlite.State
        End Get
    End Property

    Public Sub Open()
        Dim Esquema As String = Path.Combine(Path.GetDirectoryName(Archivo), "Esquema.sql")
        Dim Nueva As Boolean = Not File.Exists(Archivo) AndAlso File.Exists(Esquema)
        Sqlite.Open()
        If Nueva Then
            Using Crear As New SqliteCommand(File.ReadAllText(Esquema), Sqlite)
                Crear.ExecuteNonQuery()
            End Using
        End If
    End Sub

    Public Sub Close()
        Sqlite.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sqlite.Dispose()
    End Sub
End Class

Public Class OleDbParameterCollection
    Friend ReadOnly Valores As New List(Of Object)

    ''' <summary>OLE DB binds by position: the name is not used.</summary>
    Public Sub AddWithValue(ByVal Nombre As String, ByVal Valor As Object)
        Valores.Add(Valor)
    End Sub
End Class

Public Class OleDbCommand
    Implements IDisposable

    Public Property Connection As OleDbConnection
    Public Property CommandText As String
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal Sql As String, ByVal Conexion As OleDbConnection)
        CommandText = Sql
        Connection = Conexion
    End Sub

    Public Function ExecuteNonQuery() As Integer
        Using Comando As SqliteCommand = Crear()
            Return Comando.ExecuteNonQuery()
        End Using
    End Function

    Public Function ExecuteReader() As OleDbDataReader
        Return New OleDbDataReader(Crear().ExecuteReader())
    End Function

    Private Function Crear() As SqliteCommand
        Dim Comando As New SqliteCommand(UnirTexto(CommandText), Connection.Sqlite)
        For Each Valor As Object In Parameters.Valores
            Comando.Parameters.Add(New SqliteParameter() With {.Value = Valor})
        Next
        Return Comando
    End Function

    ''' <summary>
    ''' Jet joins text with +, which SQLite would add as numbers: a + between two quoted strings
    ''' becomes ||.
    ''' </summary>
    Friend Shared Function UnirTexto(ByVal Sql As String) As String
        Dim Salida As New System.Text.StringBuilder
        Dim EnTexto As Boolean = False
        For i As Integer = 0 To Sql.Length - 1
            Dim c As Char = Sql(i)
            If c = "'"c Then EnTexto = Not EnTexto
            If c = "+"c AndAlso Not EnTexto AndAlso Salida.ToString().TrimEnd().EndsWith("'") AndAlso Sql.Substring(i + 1).TrimStart().StartsWith("'") Then
                Salida.Append("||")
            Else
                Salida.Append(c)
            End If
        Next
        Return Salida.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class OleDbDataReader
    Private ReadOnly Lector As SqliteDataReader

    Friend Sub New(ByVal Lector As SqliteDataReader)
        Me.Lector = Lector
    End Sub

    Public ReadOnly Property HasRows() As Boolean
        Get
            Return Lector.HasRows
        End Get
    End Property

    Public Function Read() As Boolean
        Return Lector.Read()
    End Function

    Public Function GetValue(ByVal Columna As Integer) As Object
        Return Lector.GetValue(Columna)
    End Function

    Public Sub Close()
        Lector.Close()
    End Sub
End Class
