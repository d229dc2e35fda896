' Stand-in for the document web service that CFDWEB.Service calls (another company's server, which
' cannot be had here). A SOAP 1.1 server on an HttpListener at the address and path of the WSP
' setting, answering ConsultaCFD, DescargaCFD and ActualizaCFD from a data folder:
'   Usuarios.txt    TipoUsuario|Usuario|Password
'   Documentos.txt  Usuario|Familia (CFDi or Nomina)|IdDocto|Serie|Folio|RFC_Emisor|NoEmisor|RFC_Receptor|
'                   FechaDocto|FechaProceso|Monto|TipoTransaccion|TipoEnvio|Referencia|Comentario|Comentario2
'   <IdDocto>.TXT, .PDF, .XML  each document's files
'   Leidos.txt      IdDocto|RFC_Receptor|Formato marked read by ActualizaCFD (kept across restarts)
' TipoTransaccion is Factura, NCredito, NCargo or Respuesta. Lines starting with # are comments.
' Start: mono WS_CFD.exe <data folder> [url]   (url defaults to the WSP setting)
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Serves SOAP requests one at a time. The constructor registers the listener for the folder part
''' of the URL's path, but Responder answers only a POST to the exact path, and gives 404 otherwise.
''' Responder takes the operation from the first element inside the SOAP Body, rebuilds the Usuario
''' argument and that operation's argument with Leer, and passes the result to Escribir as a SOAP
''' envelope; any exception becomes a 500 fault carrying its message. The data files are read again
''' on every call through Lineas, and Actualiza appends to Leidos.txt, so a format that Actualiza
''' marks read drops out of later Consulta answers.
''' </summary>
Public Class Servidor
    Private Const Ns As String = "http://tempuri.org/"
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private ReadOnly Carpeta As String
    Private ReadOnly Ruta As String
    Private ReadOnly Oyente As New HttpListener

    Private Class Registro
        Public Usuario As String
        Public Familia As String
        Public Doc As ClassContenido
    End Class

    Public Shared Sub Main(ByVal Args() As String)
        If Args.Length = 0 Then
            Console.WriteLine("Uso: WS_CFD.exe <carpeta de datos> [url]")
            Environment.Exit(1)
        End If
        Dim Url As String = If(Args.Length > 1, Args(1), System.Configuration.ConfigurationManager.AppSettings("WSP"))
        Dim Servicio As New Servidor(Args(0), Url)
        Console.WriteLine("Escuchando en " & Url & " con los datos de " & Path.GetFullPath(Args(0)))
        Servicio.Atender()
    End Sub

    Public Sub New(ByVal Carpeta As String, ByVal Url As String)
        Me.Carpeta = Carpeta
        Dim Direccion As New Uri(Url)
        Ruta = Direccion.AbsolutePath
        Oyente.Prefixes.Add(Direccion.GetLeftPart(UriPartial.Authority) & Ruta.Substring(0, Ruta.LastIndexOf("/"c) + 1))
        Oyente.Start()
    End Sub

    ''' <summary>
    ''' Answers one request at a time until Detener is called.
    ''' </summary>
    Public Sub Atender()
        While Oyente.IsListening
            Dim Contexto As HttpListenerContext
            Try
                Contexto = Oyente.GetContext()
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                Exit While
            End Try
            Responder(Contexto)
        End While
    End Sub

    Public Sub Detener()
        Oyente.Close()
    End Sub

    Private Sub Responder(ByVal Contexto As HttpListenerContext)
        Dim Operacion As String = ""
        Try
            If Contexto.Request.HttpMethod <> "POST" OrElse Contexto.Request.Url.AbsolutePath <> Ruta Then
                Contexto.Response.StatusCode = 404
                Contexto.Response.Close()
                Return
            End If
            Dim Peticion As New XmlDocument
            Peticion.Load(Contexto.Request.InputStream)
            Dim Metodo As XmlElement = Peticion.DocumentElement("Body", SoapNs).ChildNodes.OfType(Of XmlElement)().First()
            Operacion = Metodo.LocalName
            Dim Usuario As ClassUsuario = Leer(Of ClassUsuario)(Metodo("Usuario", Ns))
            Dim Resultado As Object
            Select Case Operacion
                Case "ConsultaCFD"
                    Resultado = Consulta(Usuario, Leer(Of ClassConsulta)(Metodo("Consulta", Ns)))
                Case "DescargaCFD"
                    Resultado = Descarga(Usuario, Leer(Of ClassDescarga)(Metodo("Descarga", Ns)))
                Case "ActualizaCFD"
                    Resultado = Actualiza(Usuario, Leer(Of ClassActualiza())(Metodo("Actualiza", Ns)))
                Case Else
                    Throw New InvalidOperationException("Operación desconocida " & Operacion)
            End Select
            Console.WriteLine(Format(Now, "HH:mm:ss") & " " & Operacion & " " & If(Usuario Is Nothing, "", Usuario.Usuario))
            Escribir(Contexto, 200, Sub(W)
                                        W.WriteStartElement(Operacion & "Response", Ns)
                                        Dim Xs As New XmlSerializer(Resultado.GetType(), New XmlRootAttribute(Operacion & "Result") With {.Namespace = Ns})
                                        Xs.Serialize(W, Resultado)
                                        W.WriteEndElement()
                                    End Sub)
        Catch ex As Exception
            Console.WriteLine(Format(Now, "HH:mm:ss") & " " & Operacion & " error: " & ex.Message)
            Escribir(Contexto, 500, Sub(W)
                                        W.WriteStartElement("soap", "Fault", SoapNs)
                                        W.WriteElementString("faultcode", "soap:Server")
                                        W.WriteElementString("faultstring", ex.Message)
                                        W.WriteEndElement()
                                    End Sub)
        End Try
    End Sub

    Private Shared Function Leer(Of T)(ByVal Nodo As XmlElement) As T
        If Nodo Is Nothing Then Return Nothing
        Dim Xs As New XmlSerializer(GetType(T), New XmlRootAttribute(Nodo.LocalName) With {.Namespace = Ns})
        Return CType(Xs.Deserialize(New XmlNodeReader(Nodo)), T)
    End Function

    Private Shared Sub Escribir(ByVal Contexto As HttpListenerContext, ByVal Estado As Integer, ByVal Contenido As Action(Of XmlWriter))
        Dim Buffer As New MemoryStream
        Using W As XmlWriter = XmlWriter.Create(Buffer, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            W.WriteStartDocument()
            W.WriteStartElement("soap", "Envelope", SoapNs)
            W.WriteStartElement("soap", "Body", SoapNs)
            Contenido(W)
            W.WriteEndElement()
            W.WriteEndElement()
        End Using
        Contexto.Response.StatusCode = Estado
        Contexto.Response.ContentType = "text/xml; charset=utf-8"
        Dim Bytes As Byte() = Buffer.ToArray()
        Contexto.Response.ContentLength64 = Bytes.Length
        Contexto.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
        Contexto.Response.Close()
    End Sub

    Private Function Lineas(ByVal Archivo As String) As List(Of String())
        Dim Ruta As String = Path.Combine(Carpeta, Archivo)
        If Not File.Exists(Ruta) Then Return New List(Of String())
        Return File.ReadAllLines(Ruta).Where(Function(L) L.Trim() <> "" AndAlso Not L.StartsWith("#")).Select(Function(L) L.Split("|"c)).ToList()
    End Function

    Private Function Valido(ByVal Usuario As ClassUsuario) As Boolean
        Return Usuario IsNot Nothing AndAlso Lineas("Usuarios.txt").Any(Function(C) C(0) = CStr(Usuario.TipoUsuario) AndAlso C(1) = Usuario.Usuario AndAlso C(2) = Usuario.Password)
    End Function

    Private Function Documentos(ByVal Usuario As ClassUsuario) As List(Of Registro)
        Dim Fecha = Function(Texto As String) Date.ParseExact(Texto, "yyyy-MM-dd", CultureInfo.InvariantCulture)
        Return Lineas("Documentos.txt").Where(Function(C) C(0) = Usuario.Usuario).Select(Function(C) New Registro With {
            .Usuario = C(0), .Familia = C(1), .Doc = New ClassContenido With {
                .IdDocto = C(2), .Serie = C(3), .Folio = C(4), .RFC_Emisor = C(5), .NoEmisor = C(6), .RFC_Receptor = C(7),
                .FechaDocto = Fecha(C(8)), .FechaProceso = Fecha(C(9)), .Monto = C(10), .TipoTransaccion = C(11),
                .TipoEnvio = C(12), .Referencia = C(13), .Comentario = C(14), .Comentario2 = C(15)}}).ToList()
    End Function

    Private Function Leido(ByVal Id As String, ByVal Rfc As String, ByVal Formato As String) As Boolean
        Return Lineas("Leidos.txt").Any(Function(C) C(0) = Id AndAlso C(1) = Rfc AndAlso C(2) = Formato)
    End Function

    ''' <summary>
    ''' A format is offered while its file exists and it is not yet marked read.
    ''' </summary>
    Private Function Disponible(ByVal Doc As ClassContenido, ByVal Formato As String) As Boolean
        Return File.Exists(Path.Combine(Carpeta, Path.GetFileName(Doc.IdDocto & "." & Formato))) AndAlso Not Leido(Doc.IdDocto, Doc.RFC_Receptor, Formato)
    End Function

    Private Function Consulta(ByVal Usuario As ClassUsuario, ByVal Peticion As ClassConsulta) As ClassRespConsultaCFD
        Dim Respuesta As New ClassRespConsultaCFD With {.Encabezado = New ClassEncabezado With {.Version = "1.0", .SqlStr = ""}, .Contenido = New ClassContenido() {}}
        If Not Valido(Usuario) Then
            Respuesta.Encabezado.Mensaje = "Usuario, password o tipo de usuario no válido."
            Return Respuesta
        End If
        Dim Pide As ClassDoc = If(Peticion.Documentos, New ClassDoc)
        Dim Lista As New List(Of ClassContenido)
        For Each R As Registro In Documentos(Usuario)
            Dim Familia As Boolean = (R.Familia = "CFDi" AndAlso Usuario.TipoDescarga.CFDi) OrElse (R.Familia = "Nomina" AndAlso Usuario.TipoDescarga.Nomina)
            If Not Familia Then Continue For
            Dim Pdf, Xml, Txt As Boolean
            Select Case R.Doc.TipoTransaccion
                Case "Factura"
                    Pdf = Pide.Factura_PDF : Xml = Pide.Factura_XML : Txt = Pide.Factura_TXT
                Case "NCredito"
                    Pdf = Pide.NCredito_PDF : Xml = Pide.NCredito_XML : Txt = Pide.NCredito_TXT
                Case "NCargo"
                    Pdf = Pide.NCargo_PDF : Xml = Pide.NCargo_XML : Txt = Pide.NCargo_TXT
                Case "Respuesta"
                    Pdf = Pide.Resp_PDF : Txt = Pide.Resp_TXT
            End Select
            R.Doc.Formato = New ClassFormato With {
                .PDF = Pdf AndAlso Disponible(R.Doc, "PDF"), .XML = Xml AndAlso Disponible(R.Doc, "XML"), .TXT = Txt AndAlso Disponible(R.Doc, "TXT"),
                .TXT_C = Pide.Coment_TXT AndAlso R.Doc.Comentario <> "" AndAlso Not Leido(R.Doc.IdDocto, R.Doc.RFC_Receptor, "COM")}
            If R.Doc.Formato.PDF OrElse R.Doc.Formato.XML OrElse R.Doc.Formato.TXT OrElse R.Doc.Formato.TXT_C Then Lista.Add(R.Doc)
        Next
        Respuesta.Encabezado.Estatus = True
        Respuesta.Encabezado.Contador = Lista.Count
        Respuesta.Encabezado.Mensaje = Lista.Count & " documento(s)"
        Respuesta.Contenido = Lista.ToArray()
        Return Respuesta
    End Function

    Private Function Descarga(ByVal Usuario As ClassUsuario, ByVal Peticion As ClassDescarga) As ClassRespDescargaCFD
        Dim Respuesta As New ClassRespDescargaCFD
        If Not Valido(Usuario) Then
            Respuesta.Mensaje = "Usuario, password o tipo de usuario no válido."
            Return Respuesta
        End If
        Dim Archivo As String = Path.Combine(Carpeta, Path.GetFileName(Peticion.IdDocumento & "." & Peticion.Formato))
        If Not Documentos(Usuario).Any(Function(R) R.Doc.IdDocto = Peticion.IdDocumento AndAlso R.Doc.RFC_Receptor = Peticion.RFC_Receptor) OrElse Not File.Exists(Archivo) Then
            Respuesta.Mensaje = "No existe el archivo " & Peticion.IdDocumento & "." & Peticion.Formato
            Return Respuesta
        End If
        Respuesta.Archivo = File.ReadAllBytes(Archivo)
        Respuesta.PesoArchivo = CStr(Respuesta.Archivo.Length)
        Respuesta.Estatus = True
        Respuesta.Mensaje = "Ok"
        Return Respuesta
    End Function

    Private Function Actualiza(ByVal Usuario As ClassUsuario, ByVal Peticion() As ClassActualiza) As ClassRespActualizaCFD
        Dim Respuesta As New ClassRespActualizaCFD With {.Encabezado = New ClassEncabezadoActualiza, .Contenido = New ClassContenidoRespActualiza() {}}
        If Not Valido(Usuario) Then
            Respuesta.Encabezado.Mensaje = "Usuario, password o tipo de usuario no válido."
            Return Respuesta
        End If
        Dim Docs As List(Of Registro) = Documentos(Usuario)
        Dim Lista As New List(Of ClassContenidoRespActualiza)
        For Each Item As ClassActualiza In If(Peticion, New ClassActualiza() {})
            Dim Contenido As New ClassContenidoRespActualiza With {.IdDocumento = Item.IdDocumento, .RFC_Receptor = Item.RFC_Receptor, .RFC_Emisor = Item.RFC_Emisor, .Formato = Item.Formato}
            If Docs.Any(Function(R) R.Doc.IdDocto = Item.IdDocumento AndAlso R.Doc.RFC_Receptor = Item.RFC_Receptor) Then
                If Not Leido(Item.IdDocumento, Item.RFC_Receptor, Item.Formato) Then
                    File.AppendAllText(Path.Combine(Carpeta, "Leidos.txt"), Item.IdDocumento & "|" & Item.RFC_Receptor & "|" & Item.Formato & vbLf)
                End If
                Contenido.Estatus = True
                Contenido.Mensaje = "Marcado como leído"
            Else
                Contenido.Mensaje = "Documento no encontrado"
            End If
            Lista.Add(Contenido)
        Next
        Respuesta.Encabezado.Estatus = True
        Respuesta.Encabezado.Mensaje = Lista.Count & " documento(s) actualizado(s)"
        Respuesta.Contenido = Lista.ToArray()
        Return Respuesta
    End Function
End Class
