''' <summary>
''' The web service stand-in, started in the test on a free port of 127.0.0.1 (or at the URL given)
''' with a temporary data folder: one emisor user (1|usuario1|clave1, the test profile's) and the documents given.
''' </summary>
Public Class Servicio
    Implements IDisposable

    Public ReadOnly Datos As String
    Public ReadOnly Url As String
    Private ReadOnly Servidor As WS_CFD.Servidor

    Public Sub New(ParamArray Documentos() As String)
        Me.New(Nothing, Documentos)
    End Sub

    ''' <summary>
    ''' Url Nothing takes a free port.
    ''' </summary>
    Public Sub New(ByVal Url As String, ByVal Documentos() As String)
        Datos = IO.Path.Combine(IO.Path.GetTempPath(), "ws_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Datos)
        IO.File.WriteAllText(IO.Path.Combine(Datos, "Usuarios.txt"), "1|usuario1|clave1" & vbLf)
        IO.File.WriteAllLines(IO.Path.Combine(Datos, "Documentos.txt"), Documentos)
        If Url Is Nothing Then
            Dim Libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Libre.Start()
            Url = "http://127.0.0.1:" & CType(Libre.LocalEndpoint, Net.IPEndPoint).Port & "/WS_VB_MTOM/Service.asmx"
            Libre.Stop()
        End If
        Me.Url = Url
        Servidor = New WS_CFD.Servidor(Datos, Url)
        Dim Hilo As New Threading.Thread(AddressOf Servidor.Atender) With {.IsBackground = True}
        Hilo.Start()
        Principal.WSP = Url
        ConfiguracionDelCliente()
    End Sub

    ''' <summary>
    ''' Under Mono, in the test host only, the first SOAP client puts System.Web's configuration in
    ''' place of this assembly's, and Class_Config.LeerUrlWebServices then no longer finds WSP: the
    ''' client configuration is put back once that has happened.
    ''' </summary>
    Private Shared Sub ConfiguracionDelCliente()
        Dim Campo As Reflection.FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        If Campo Is Nothing Then Return
        Class_Config.LeerUrlWebServices()
        Dim Cliente As Object = Campo.GetValue(Nothing)
        Dim Cargar As New CFDWEB.Service
        Campo.SetValue(Nothing, Cliente)
    End Sub

    ''' <summary>Writes a document file, IdDocto.Formato, into the data folder.</summary>
    Public Function Archivo(ByVal Nombre As String) As String
        Dim Ruta As String = IO.Path.Combine(Datos, Nombre)
        IO.File.WriteAllText(Ruta, "contenido de " & Nombre)
        Return Ruta
    End Function

    Public Function Leidos() As String
        Dim Ruta As String = IO.Path.Combine(Datos, "Leidos.txt")
        Return If(IO.File.Exists(Ruta), IO.File.ReadAllText(Ruta), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Servidor.Detener()
    End Sub
End Class
