' Wraps three SOAP operations of a remote document service (query, download and update) behind
' typed calls, together with the data classes that the XML serializer turns into and out of the
' message bodies. A caller fills a ClassUsuario with login data and a ClassTransaccion, adds a
' ClassConsulta, a ClassDescarga or a ClassActualiza array, and calls the matching Service method.
' Service.Invoke serializes the arguments in parameter order, posts them, and deserializes the
' reply into ClassRespConsultaCFD, ClassRespDescargaCFD or ClassRespActualizaCFD. The data classes
' hold no logic: each property reads or writes one private field, so every check on values is left
' to the service. The CompletedEventArgs classes and the delegates carry results for event-based
' completion, and they throw the stored error when Result is read.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CFDWEB
    
    ''' <summary>
    ''' The SOAP 1.1 client of the document service. Url is set by each caller from the WSP setting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The constructor runs only the base constructor, so Timeout and every other transport
        ''' setting keep the base class defaults. A new instance has no endpoint of its own until
        ''' one is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The action string and the Wrapped style make the request body a single ConsultaCFD
        ''' element with Usuario and Consulta as child elements, named after the parameters.
        ''' Renaming the method, its parameters or the action therefore changes the message on the
        ''' wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultaCFD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaCFD(ByVal Usuario As ClassUsuario, ByVal Consulta As ClassConsulta) As ClassRespConsultaCFD
            ' Invoke looks up this method's SOAP metadata by the name given, so the string must
            ' equal the method name, and the object array must list the arguments in declared
            ' parameter order. A SOAP fault in the reply surfaces as a SoapException instead of a
            ' return value.
            Dim results() As Object = Me.Invoke("ConsultaCFD", New Object() {Usuario, Consulta})
            ' With no ByRef parameters, results holds just the deserialized return element at
            ' index 0. A reply whose Encabezado.Estatus is False still returns normally here, so
            ' callers must inspect the header rather than wait for an exception.
            Return CType(results(0),ClassRespConsultaCFD)
        End Function
        
        ''' <summary>
        ''' Same wrapped literal shape as ConsultaCFD, with Usuario and Descarga as the two child
        ''' elements. The file itself comes back inside the response body, in
        ''' ClassRespDescargaCFD.Archivo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DescargaCFD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DescargaCFD(ByVal Usuario As ClassUsuario, ByVal Descarga As ClassDescarga) As ClassRespDescargaCFD
            ' The argument order, Usuario then Descarga, must match the declared parameters,
            ' because Invoke maps them by position.
            Dim results() As Object = Me.Invoke("DescargaCFD", New Object() {Usuario, Descarga})
            ' By the time this cast runs, the whole downloaded file has already been decoded into
            ' memory as one byte array, so a large file costs its full size in memory.
            Return CType(results(0),ClassRespDescargaCFD)
        End Function
        
        ''' <summary>
        ''' Actualiza is an array, so one call can carry several documents, each written as its own
        ''' ClassActualiza element inside one Actualiza element. The response items repeat
        ''' IdDocumento, both RFC fields and Formato beside Estatus and Mensaje, which lets each
        ''' result be matched to a request entry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActualizaCFD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActualizaCFD(ByVal Usuario As ClassUsuario, ByVal Actualiza() As ClassActualiza) As ClassRespActualizaCFD
            ' The whole array travels as one entry of the object list; it is not spread into
            ' separate arguments.
            Dim results() As Object = Me.Invoke("ActualizaCFD", New Object() {Usuario, Actualiza})
            Return CType(results(0),ClassRespActualizaCFD)
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ClassUsuario
        
        ''' <summary>
        ''' TipoUsuario is a plain Integer with no enumeration here, so its allowed values are
        ''' whatever the service accepts. Being a value type, it is always serialized and sends 0
        ''' when never set.
        ''' </summary>
        Private tipoUsuarioField As Integer
        
        ''' <summary>
        ''' Usuario and Password are strings. A Nothing value leaves its element out of the request
        ''' entirely, unlike the Integer above.
        ''' </summary>
        Private usuarioField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' TipoDescarga nests a ClassTransaccion as a child element. If it is left Nothing, the
        ''' element is omitted and the service receives neither of its flags.
        ''' </summary>
        Private tipoDescargaField As ClassTransaccion
        
        ''' <summary>
        ''' The serializer writes these properties in declaration order, so reordering them changes
        ''' the element sequence the service sees.
        ''' </summary>
        Public Property TipoUsuario() As Integer
            Get
                Return Me.tipoUsuarioField
            End Get
            Set
                Me.tipoUsuarioField = value
            End Set
        End Property
        
        Public Property Usuario() As String
            Get
                Return Me.usuarioField
            End Get
            Set
                Me.usuarioField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        Public Property TipoDescarga() As ClassTransaccion
            Get
                Return Me.tipoDescargaField
            End Get
            Set
                Me.tipoDescargaField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ClassTransaccion
        
        ''' <summary>
        ''' Holds two independent Booleans, both False on a new instance and always written to the
        ''' XML. Nothing here stops both from being True at once.
        ''' </summary>
        Private cFDiField As Boolean
        
        Private nominaField As Boolean
        
        Public Property CFDi() As Boolean
            Get
                Return Me.cFDiField
            End Get
            Set
                Me.cFDiField = value
            End Set
        End Property
        
        Public Property Nomina() As Boolean
            Get
                Return Me.nominaField
            End Get
            Set
                Me.nominaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one item of an update response: the four identifying strings of a ClassActualiza
    ''' echoed back with a per-item Estatus and Mensaje. Success is thus reported per entry,
    ''' separately from the header in ClassEncabezadoActualiza.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassContenidoRespActualiza
        
        ''' <summary>
        ''' Estatus is a Boolean, so a reply that omits this element deserializes as False, which
        ''' looks the same as an explicit failure.
        ''' </summary>
        Private estatusField As Boolean
        
        Private mensajeField As String
        
        Private idDocumentoField As String
        
        Private rFC_ReceptorField As String
        
        Private rFC_EmisorField As String
        
        Private formatoField As String
        
        Public Property Estatus() As Boolean
            Get
                Return Me.estatusField
            End Get
            Set
                Me.estatusField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property IdDocumento() As String
            Get
                Return Me.idDocumentoField
            End Get
            Set
                Me.idDocumentoField = value
            End Set
        End Property
        
        Public Property RFC_Receptor() As String
            Get
                Return Me.rFC_ReceptorField
            End Get
            Set
                Me.rFC_ReceptorField = value
            End Set
        End Property
        
        Public Property RFC_Emisor() As String
            Get
                Return Me.rFC_EmisorField
            End Get
            Set
                Me.rFC_EmisorField = value
            End Set
        End Property
        
        Public Property Formato() As String
            Get
                Return Me.formatoField
            End Get
            Set
                Me.formatoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the overall status of an ActualizaCFD call. Unlike ClassEncabezado, it has no Version,
    ''' Contador or SqlStr.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassEncabezadoActualiza
        
        Private estatusField As Boolean
        
        Private mensajeField As String
        
        Public Property Estatus() As Boolean
            Get
                Return Me.estatusField
            End Get
            Set
                Me.estatusField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Return type of ActualizaCFD. Read Encabezado for the call as a whole and Contenido for each
    ''' document.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassRespActualizaCFD
        
        Private encabezadoField As ClassEncabezadoActualiza
        
        ''' <summary>
        ''' Contenido stays Nothing when the reply has no Contenido element, and an element with no
        ''' children gives a zero-length array. Check for Nothing before looping.
        ''' </summary>
        Private contenidoField() As ClassContenidoRespActualiza
        
        Public Property Encabezado() As ClassEncabezadoActualiza
            Get
                Return Me.encabezadoField
            End Get
            Set
                Me.encabezadoField = value
            End Set
        End Property
        
        Public Property Contenido() As ClassContenidoRespActualiza()
            Get
                Return Me.contenidoField
            End Get
            Set
                Me.contenidoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies one document to update by IdDocumento, the two RFC strings and Formato. Every
    ''' field is a String, so Formato here is free text, not the ClassFormato flag set used by
    ''' ClassContenido.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassActualiza
        
        Private idDocumentoField As String
        
        Private rFC_ReceptorField As String
        
        Private rFC_EmisorField As String
        
        Private formatoField As String
        
        Public Property IdDocumento() As String
            Get
                Return Me.idDocumentoField
            End Get
            Set
                Me.idDocumentoField = value
            End Set
        End Property
        
        Public Property RFC_Receptor() As String
            Get
                Return Me.rFC_ReceptorField
            End Get
            Set
                Me.rFC_ReceptorField = value
            End Set
        End Property
        
        Public Property RFC_Emisor() As String
            Get
                Return Me.rFC_EmisorField
            End Get
            Set
                Me.rFC_EmisorField = value
            End Set
        End Property
        
        Public Property Formato() As String
            Get
                Return Me.formatoField
            End Get
            Set
                Me.formatoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Result of DescargaCFD: status and message plus the file itself. Archivo may be Nothing when
    ''' Estatus is False and the reply carries no file element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassRespDescargaCFD
        
        Private estatusField As Boolean
        
        Private mensajeField As String
        
        Private archivoField() As Byte
        
        ''' <summary>
        ''' PesoArchivo is a String, so any size arithmetic needs parsing first. Archivo.Length
        ''' gives the received byte count directly.
        ''' </summary>
        Private pesoArchivoField As String
        
        Public Property Estatus() As Boolean
            Get
                Return Me.estatusField
            End Get
            Set
                Me.estatusField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer decode Archivo from base64 text, so the bytes
        ''' held here are already decoded. Each 4 base64 characters carry 3 bytes, so a
        ''' 1,000,000-byte file arrives as 1,333,336 characters of XML (333,334 groups of 4).
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Archivo() As Byte()
            Get
                Return Me.archivoField
            End Get
            Set
                Me.archivoField = value
            End Set
        End Property
        
        Public Property PesoArchivo() As String
            Get
                Return Me.pesoArchivoField
            End Get
            Set
                Me.pesoArchivoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request part of DescargaCFD, with the same four String fields as ClassActualiza. The two
    ''' classes are distinct types, so an instance of one cannot be passed where the other is
    ''' expected.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassDescarga
        
        Private idDocumentoField As String
        
        Private rFC_ReceptorField As String
        
        Private rFC_EmisorField As String
        
        Private formatoField As String
        
        Public Property IdDocumento() As String
            Get
                Return Me.idDocumentoField
            End Get
            Set
                Me.idDocumentoField = value
            End Set
        End Property
        
        Public Property RFC_Receptor() As String
            Get
                Return Me.rFC_ReceptorField
            End Get
            Set
                Me.rFC_ReceptorField = value
            End Set
        End Property
        
        Public Property RFC_Emisor() As String
            Get
                Return Me.rFC_EmisorField
            End Get
            Set
                Me.rFC_EmisorField = value
            End Set
        End Property
        
        Public Property Formato() As String
            Get
                Return Me.formatoField
            End Get
            Set
                Me.formatoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds four independent format flags on a ClassContenido result. Nothing enforces that
    ''' exactly one is True, so a row may report several formats or none.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassFormato
        
        Private pDFField As Boolean
        
        Private xMLField As Boolean
        
        Private tXTField As Boolean
        
        Private tXT_CField As Boolean
        
        Public Property PDF() As Boolean
            Get
                Return Me.pDFField
            End Get
            Set
                Me.pDFField = value
            End Set
        End Property
        
        Public Property XML() As Boolean
            Get
                Return Me.xMLField
            End Get
            Set
                Me.xMLField = value
            End Set
        End Property
        
        Public Property TXT() As Boolean
            Get
                Return Me.tXTField
            End Get
            Set
                Me.tXTField = value
            End Set
        End Property
        
        Public Property TXT_C() As Boolean
            Get
                Return Me.tXT_CField
            End Get
            Set
                Me.tXT_CField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one row of a query result. The identifiers, Serie, Folio and Monto are Strings, while
    ''' the two dates are Date values.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassContenido
        
        Private idDoctoField As String
        
        Private serieField As String
        
        Private folioField As String
        
        Private rFC_ReceptorField As String
        
        Private rFC_EmisorField As String
        
        Private noEmisorField As String
        
        ''' <summary>
        ''' Formato nests a ClassFormato and is Nothing when the reply omits it, so check it before
        ''' reading its flags.
        ''' </summary>
        Private formatoField As ClassFormato
        
        ''' <summary>
        ''' FechaDocto and FechaProceso are value types, so if the reply omits either element the
        ''' property holds Date.MinValue rather than Nothing.
        ''' </summary>
        Private fechaDoctoField As Date
        
        Private fechaProcesoField As Date
        
        ''' <summary>
        ''' Monto is text, so it needs parsing before any arithmetic, and its number format is set
        ''' by the service, not by this class.
        ''' </summary>
        Private montoField As String
        
        Private tipoTransaccionField As String
        
        Private tipoEnvioField As String
        
        Private observacionesField As String
        
        Private referenciaField As String
        
        Private comentarioField As String
        
        Private comentario2Field As String
        
        Public Property IdDocto() As String
            Get
                Return Me.idDoctoField
            End Get
            Set
                Me.idDoctoField = value
            End Set
        End Property
        
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        Public Property Folio() As String
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
            End Set
        End Property
        
        Public Property RFC_Receptor() As String
            Get
                Return Me.rFC_ReceptorField
            End Get
            Set
                Me.rFC_ReceptorField = value
            End Set
        End Property
        
        Public Property RFC_Emisor() As String
            Get
                Return Me.rFC_EmisorField
            End Get
            Set
                Me.rFC_EmisorField = value
            End Set
        End Property
        
        Public Property NoEmisor() As String
            Get
                Return Me.noEmisorField
            End Get
            Set
                Me.noEmisorField = value
            End Set
        End Property
        
        Public Property Formato() As ClassFormato
            Get
                Return Me.formatoField
            End Get
            Set
                Me.formatoField = value
            End Set
        End Property
        
        Public Property FechaDocto() As Date
            Get
                Return Me.fechaDoctoField
            End Get
            Set
                Me.fechaDoctoField = value
            End Set
        End Property
        
        Public Property FechaProceso() As Date
            Get
                Return Me.fechaProcesoField
            End Get
            Set
                Me.fechaProcesoField = value
            End Set
        End Property
        
        Public Property Monto() As String
            Get
                Return Me.montoField
            End Get
            Set
                Me.montoField = value
            End Set
        End Property
        
        Public Property TipoTransaccion() As String
            Get
                Return Me.tipoTransaccionField
            End Get
            Set
                Me.tipoTransaccionField = value
            End Set
        End Property
        
        Public Property TipoEnvio() As String
            Get
                Return Me.tipoEnvioField
            End Get
            Set
                Me.tipoEnvioField = value
            End Set
        End Property
        
        Public Property Observaciones() As String
            Get
                Return Me.observacionesField
            End Get
            Set
                Me.observacionesField = value
            End Set
        End Property
        
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        Public Property Comentario() As String
            Get
                Return Me.comentarioField
            End Get
            Set
                Me.comentarioField = value
            End Set
        End Property
        
        Public Property Comentario2() As String
            Get
                Return Me.comentario2Field
            End Get
            Set
                Me.comentario2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header of a query reply, carrying the status and message plus Version, Contador and SqlStr
    ''' as returned.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassEncabezado
        
        Private estatusField As Boolean
        
        Private mensajeField As String
        
        Private versionField As String
        
        ''' <summary>
        ''' Contador is an Integer, so a missing element reads as 0. Use Contenido.Length for the
        ''' rows actually received rather than assuming the two agree.
        ''' </summary>
        Private contadorField As Integer
        
        Private sqlStrField As String
        
        Public Property Estatus() As Boolean
            Get
                Return Me.estatusField
            End Get
            Set
                Me.estatusField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        Public Property Contador() As Integer
            Get
                Return Me.contadorField
            End Get
            Set
                Me.contadorField = value
            End Set
        End Property
        
        Public Property SqlStr() As String
            Get
                Return Me.sqlStrField
            End Get
            Set
                Me.sqlStrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Return type of ConsultaCFD. When Encabezado.Estatus is False, Mensaje carries the service's
    ''' explanation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassRespConsultaCFD
        
        Private encabezadoField As ClassEncabezado
        
        ''' <summary>
        ''' A zero-length array and Nothing both mean that no rows came back, so handle both the
        ''' same way before indexing.
        ''' </summary>
        Private contenidoField() As ClassContenido
        
        Public Property Encabezado() As ClassEncabezado
            Get
                Return Me.encabezadoField
            End Get
            Set
                Me.encabezadoField = value
            End Set
        End Property
        
        Public Property Contenido() As ClassContenido()
            Get
                Return Me.contenidoField
            End Get
            Set
                Me.contenidoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Search criteria for ConsultaCFD. String filters left as Nothing are omitted from the XML,
    ''' but both Date filters are always written, so an unset range sends Date.MinValue for both
    ''' ends.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassFiltros
        
        Private noEmisorField As String
        
        Private rFC_ReceptorField As String
        
        Private rFC_EmisorField As String
        
        Private serieField As String
        
        Private folioField As String
        
        ''' <summary>
        ''' FechaProcesoInicio and FechaProcesoFin bound a range by name only. This class does not
        ''' check their order.
        ''' </summary>
        Private fechaProcesoInicioField As Date
        
        Private fechaProcesoFinField As Date
        
        ''' <summary>
        ''' TipoEnvio is a free String, matched against the same-named field that ClassContenido
        ''' returns.
        ''' </summary>
        Private tipoEnvioField As String
        
        Public Property NoEmisor() As String
            Get
                Return Me.noEmisorField
            End Get
            Set
                Me.noEmisorField = value
            End Set
        End Property
        
        Public Property RFC_Receptor() As String
            Get
                Return Me.rFC_ReceptorField
            End Get
            Set
                Me.rFC_ReceptorField = value
            End Set
        End Property
        
        Public Property RFC_Emisor() As String
            Get
                Return Me.rFC_EmisorField
            End Get
            Set
                Me.rFC_EmisorField = value
            End Set
        End Property
        
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        Public Property Folio() As String
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
            End Set
        End Property
        
        Public Property FechaProcesoInicio() As Date
            Get
                Return Me.fechaProcesoInicioField
            End Get
            Set
                Me.fechaProcesoInicioField = value
            End Set
        End Property
        
        Public Property FechaProcesoFin() As Date
            Get
                Return Me.fechaProcesoFinField
            End Get
            Set
                Me.fechaProcesoFinField = value
            End Set
        End Property
        
        Public Property TipoEnvio() As String
            Get
                Return Me.tipoEnvioField
            End Get
            Set
                Me.tipoEnvioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds seventeen Boolean selectors sent as ClassConsulta.Documentos. Every one is serialized,
    ''' so a new ClassDoc sends all seventeen as False, and each wanted flag must be set explicitly.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassDoc
        
        Private facturaField As Boolean
        
        Private nCargoField As Boolean
        
        Private nCreditoField As Boolean
        
        ''' <summary>
        ''' The _PDF, _XML and _TXT flags are separate fields from Factura, NCargo and NCredito, and
        ''' the class keeps no link between them. Setting Factura_PDF, for example, leaves Factura
        ''' False.
        ''' </summary>
        Private factura_PDFField As Boolean
        
        Private factura_XMLField As Boolean
        
        Private factura_TXTField As Boolean
        
        Private nCargo_PDFField As Boolean
        
        Private nCargo_XMLField As Boolean
        
        Private nCargo_TXTField As Boolean
        
        Private nCredito_PDFField As Boolean
        
        Private nCredito_XMLField As Boolean
        
        Private nCredito_TXTField As Boolean
        
        ''' <summary>
        ''' Comentario and Respuesta come with only partial format flags (Coment_TXT; Resp_TXT and
        ''' Resp_PDF), unlike the three document kinds above, which each have PDF, XML and TXT.
        ''' </summary>
        Private comentarioField As Boolean
        
        Private coment_TXTField As Boolean
        
        Private respuestaField As Boolean
        
        Private resp_TXTField As Boolean
        
        Private resp_PDFField As Boolean
        
        Public Property Factura() As Boolean
            Get
                Return Me.facturaField
            End Get
            Set
                Me.facturaField = value
            End Set
        End Property
        
        Public Property NCargo() As Boolean
            Get
                Return Me.nCargoField
            End Get
            Set
                Me.nCargoField = value
            End Set
        End Property
        
        Public Property NCredito() As Boolean
            Get
                Return Me.nCreditoField
            End Get
            Set
                Me.nCreditoField = value
            End Set
        End Property
        
        Public Property Factura_PDF() As Boolean
            Get
                Return Me.factura_PDFField
            End Get
            Set
                Me.factura_PDFField = value
            End Set
        End Property
        
        Public Property Factura_XML() As Boolean
            Get
                Return Me.factura_XMLField
            End Get
            Set
                Me.factura_XMLField = value
            End Set
        End Property
        
        Public Property Factura_TXT() As Boolean
            Get
                Return Me.factura_TXTField
            End Get
            Set
                Me.factura_TXTField = value
            End Set
        End Property
        
        Public Property NCargo_PDF() As Boolean
            Get
                Return Me.nCargo_PDFField
            End Get
            Set
                Me.nCargo_PDFField = value
            End Set
        End Property
        
        Public Property NCargo_XML() As Boolean
            Get
                Return Me.nCargo_XMLField
            End Get
            Set
                Me.nCargo_XMLField = value
            End Set
        End Property
        
        Public Property NCargo_TXT() As Boolean
            Get
                Return Me.nCargo_TXTField
            End Get
            Set
                Me.nCargo_TXTField = value
            End Set
        End Property
        
        Public Property NCredito_PDF() As Boolean
            Get
                Return Me.nCredito_PDFField
            End Get
            Set
                Me.nCredito_PDFField = value
            End Set
        End Property
        
        Public Property NCredito_XML() As Boolean
            Get
                Return Me.nCredito_XMLField
            End Get
            Set
                Me.nCredito_XMLField = value
            End Set
        End Property
        
        Public Property NCredito_TXT() As Boolean
            Get
                Return Me.nCredito_TXTField
            End Get
            Set
                Me.nCredito_TXTField = value
            End Set
        End Property
        
        Public Property Comentario() As Boolean
            Get
                Return Me.comentarioField
            End Get
            Set
                Me.comentarioField = value
            End Set
        End Property
        
        Public Property Coment_TXT() As Boolean
            Get
                Return Me.coment_TXTField
            End Get
            Set
                Me.coment_TXTField = value
            End Set
        End Property
        
        Public Property Respuesta() As Boolean
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        Public Property Resp_TXT() As Boolean
            Get
                Return Me.resp_TXTField
            End Get
            Set
                Me.resp_TXTField = value
            End Set
        End Property
        
        Public Property Resp_PDF() As Boolean
            Get
                Return Me.resp_PDFField
            End Get
            Set
                Me.resp_PDFField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The body of a query: which documents to return (Documentos) and which criteria narrow them
    ''' (Filtros). Either one left Nothing is omitted from the request.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClassConsulta
        
        Private documentosField As ClassDoc
        
        Private filtrosField As ClassFiltros
        
        Public Property Documentos() As ClassDoc
            Get
                Return Me.documentosField
            End Get
            Set
                Me.documentosField = value
            End Set
        End Property
        
        Public Property Filtros() As ClassFiltros
            Get
                Return Me.filtrosField
            End Get
            Set
                Me.filtrosField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an event-based ConsultaCFD call. It holds the raw result array until
    ''' Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaCFDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in this assembly can create one. The results array is
        ''' stored as passed, with the reply expected at index 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ClassRespConsultaCFD
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException if the call was
                ' cancelled, and TargetInvocationException wrapping Error if the call failed.
                ' Reading Result after a failure therefore never returns a partial reply.
                Me.RaiseExceptionIfNecessary
                ' The cast requires results(0) to be a ClassRespConsultaCFD or Nothing; any other
                ' type throws InvalidCastException.
                Return CType(Me.results(0),ClassRespConsultaCFD)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for DescargaCFD, built and read the same way as
    ''' ConsultaCFDCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescargaCFDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ClassRespDescargaCFD
            Get
                ' Same guard as the query result: a failed or cancelled call throws here instead
                ' of returning.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ClassRespDescargaCFD)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for ActualizaCFD. Its Result returns the header and the per-document array
    ''' together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaCFDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ClassRespActualizaCFD
            Get
                ' Cancellation or an error is raised before the array is touched, so results is
                ' only read after a successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ClassRespActualizaCFD)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the other three, this class exposes its result as a bare Byte array, with no status
    ''' or message beside the bytes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DownloadBinaryDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is cast straight to Byte(); a different type in results(0) throws
                ' InvalidCastException.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ActualizaCFD completion: sender is the raising object, and e carries
    ''' the result or the error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaCFDCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaCFDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaCFDCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCFDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub DescargaCFDCompletedEventHandler(ByVal sender As Object, ByVal e As DescargaCFDCompletedEventArgs)
    
    ''' <summary>
    ''' Pairs with DownloadBinaryDocumentCompletedEventArgs, so a handler receives the bytes through
    ''' e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub DownloadBinaryDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadBinaryDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' This handler takes the base AsyncCompletedEventArgs, so it reports only the error,
    ''' cancellation and user state, with no result value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub UploadBinaryDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
