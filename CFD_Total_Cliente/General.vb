''' <summary>
''' Shared values and helpers of the settings program: where the four settings files live, the
''' log folder and separator, and the small file and dialog helpers the forms call. It is a class,
''' not a Module, so that CFD_Principal, which imports the CFD_Total_Cliente namespace, keeps
''' finding its own Class_Principal members first.
''' </summary>
Public Class General
    'Archivos de configuración, junto al programa (los dos programas los comparten).
    Public Shared PathConfig As String = Application.StartupPath & "\"
    Public Shared NameConfig As String = "Usuarios.Config"
    Public Shared NameConfig_General As String = "General.Config"
    Public Shared NameConfig_eMAIL As String = "Mail.Config"
    Public Shared NameConfig_Proxy As String = "Proxy.Config"

    'Log de la aplicación
    Public Shared Sep_Log As String = ","
    Public Shared PathLog As String = Application.StartupPath & "\Log"

    'Versión en el título de la ventana
    Public Shared Ver As String = Application.ProductVersion

    ''' <summary>
    ''' Asks a yes/no question; True when the answer is yes.
    ''' </summary>
    Public Shared Function Mensaje(ByVal Texto As String, ByVal Titulo As String) As Boolean
        Return MsgBox(Texto, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Titulo) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Moves Ruta & Nombre aside to Ruta & Nombre & "." & Sufijo (replacing an older backup), so
    ''' the caller can write the file anew with OpenMode.Append. A missing file needs no backup.
    ''' </summary>
    Public Shared Function Back_up_File(ByVal Ruta As String, ByVal Nombre As String, ByVal Sufijo As String, ByRef Msg As String) As Boolean
        Try
            If System.IO.File.Exists(Ruta & Nombre) Then
                BorrarArchivo(Ruta, Nombre & "." & Sufijo)
                System.IO.File.Move(Ruta & Nombre, Ruta & Nombre & "." & Sufijo)
            End If
            Return True
        Catch ex As Exception
            Msg = "Error al respaldar " & Nombre & " " & ex.Message
            Return False
        End Try
    End Function

    Public Shared Function BorrarArchivo(ByVal Ruta As String, ByVal Nombre As String) As Boolean
        Try
            If System.IO.File.Exists(Ruta & Nombre) Then System.IO.File.Delete(Ruta & Nombre)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the folder exists and a file can be written, read and deleted in it; Msg says
    ''' why not.
    ''' </summary>
    Public Shared Function ReadFolder(ByVal Ruta As String, ByRef Msg As String) As Boolean
        Dim Prueba As String = System.IO.Path.Combine(Ruta, "~prueba.tmp")
        Try
            If Not System.IO.Directory.Exists(Ruta) Then
                Msg = "No existe la carpeta " & Ruta
                Return False
            End If
            System.IO.Directory.GetFiles(Ruta)
            System.IO.File.WriteAllText(Prueba, Ruta)
            System.IO.File.ReadAllText(Prueba)
            System.IO.File.Delete(Prueba)
            Return True
        Catch ex As Exception
            Msg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A profile name is stored in a line split on "|" and becomes a folder under Temp, so it may
    ''' hold neither the separator nor a character a folder name cannot have.
    ''' </summary>
    Public Shared Function filtrarNombre(ByVal Nombre As String) As Boolean
        Return Nombre.IndexOfAny("|\/:*?""<>".ToCharArray()) < 0 AndAlso Nombre.Trim(" "c, "."c) <> ""
    End Function

    ''' <summary>
    ''' The stored user type as shown: "1" EMISOR, "2" RECEPTOR; any other value gives False.
    ''' </summary>
    Public Shared Function Tipo_usuario_alf(ByVal Tipo As String, ByRef Alfa As String) As Boolean
        Select Case Tipo
            Case "1"
                Alfa = "EMISOR"
            Case "2"
                Alfa = "RECEPTOR"
            Case Else
                Return False
        End Select
        Return True
    End Function

    Public Shared Function CreaEstaCarpeta(ByVal RutaCarpeta As String) As Boolean
        Try
            If Not System.IO.Directory.Exists(RutaCarpeta) Then System.IO.Directory.CreateDirectory(RutaCarpeta)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
