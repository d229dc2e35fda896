Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Net
Imports CFD_Total_Cliente
Imports CFD_Principal.Principal
Imports CFD_Principal.Class_Principal
Imports CFD_Principal.Class_DB

''' <summary>
''' Clase modificada para los diferentes tipos de facturación
''' </summary>
Public Class Class_WSCFD
    Public Shared RespuestaWS() As ClassContenido_Cliente
    Public Shared Path_Archivos_Descarga As String
    Public Shared Lista_DescargaBD() As Class_Lista_DescargadosBD
    Public Shared Lista_DescargaB() As Class_Lista_DescargadosB
    Public Shared Lista_DescargaNO() As Class_Lista_DescargadosNO
    ''' <summary>
    ''' The _D counters count the files of each type actually written during the current
    ''' Guardar_RespuestaWS run. The labels show them against the matching _A counter as "downloaded
    ''' / available", for example "2  /  5".
    ''' </summary>
    Private Shared CTxt_D As Integer
    Private Shared CPdf_D As Integer
    Private Shared CXml_D As Integer
    ''' <summary>
    ''' The _A counters count how many rows of the last query offered a TXT, PDF or XML file.
    ''' Consulta_WS sets them back to zero on every attempt.
    ''' </summary>
    Private Shared CTxt_A As Integer
    Private Shared CPdf_A As Integer
    Private Shared CXml_A As Integer

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' literal of the SQL text that
    ''' this class builds by concatenation, e.g. a'b becomes a''b. Nothing comes back as Nothing,
    ''' which the &amp; operator then joins as an empty string.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reduces a value to one file or folder name. Splitting on every character that
    ''' Path.GetInvalidFileNameChars reports and joining the pieces drops those characters, so on
    ''' Windows "A/B:1" becomes "AB1". A result made only of dots and spaces, such as "..", comes
    ''' back as "" and so cannot name the parent folder. Nothing is returned as it is.
    ''' </summary>
    Private Shared Function ParteRuta(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Dim parte As String = String.Join("", valor.Split(Path.GetInvalidFileNameChars()))
        If parte.Trim("."c, " "c).Length = 0 Then Return ""
        Return parte
    End Function

    ''' <summary>
    ''' Walks the profiles 0 to Cuantos_Usuarios - 1 and, for each active one, makes one pass per
    ''' invoice family requested. Each pass first retries earlier pending work, then queries the web
    ''' service, saves and sorts the new files, and reports read dates back. A stop request ends the
    ''' run with True. An exception that escapes the loop returns False, with the reason in Msg.
    ''' </summary>
    Public Shared Function Principal_WS(ByVal Datos_Usuarios As CFD_Total_Cliente.Class_Config.Class_TodoConfig, _
                                       ByVal Cuantos_Usuarios As Integer, ByRef Msg As String) As Boolean
        Dim Longitud_COM As Integer = 0
        Dim cuantos As Integer
        Dim TipoU As String = ""
        Dim QTipo As String = ""
        Dim cadena As String = ""
        Dim PathPerfil As String = ""
        Dim name_config As String
        Dim TipoFac As Integer = 0
        Dim Nivel As Integer = 0
        Dim J As Integer
        Dim i1 As Integer
        Dim Registro As Integer

        '---------------- objetos WS
        Dim VUser As New CFDWEB.ClassUsuario
        Dim CCon As New CFDWEB.ClassConsulta
        Dim Fil As New CFDWEB.ClassFiltros
        Dim Doc As New CFDWEB.ClassDoc
        Dim Tran As New CFDWEB.ClassTransaccion

        Try
            CFDMain.ToolStripProgressBar1.Value = 0
            CFDMain.ToolStripProgressBar1.Minimum = 0

            For J = 0 To Cuantos_Usuarios - 1
                ' cadena1 is the text that Class_Email.EnviarMailC sends at the end of a failed
                ' pass. Clearing it together with Err_Mail starts each profile with no pending
                ' mail.
                cadena1 = ""

                Err_Mail = False
                'inicializamos el arreglo

                ReDim RespuestaWS(0)
                ' Lista_DescargaBD and Lista_DescargaB are cut to a single empty slot for each
                ' profile, so entries from the previous profile are not sent again with this
                ' profile's credentials. The GeneraArray helpers then refill them from index 0.
                ReDim Lista_DescargaBD(0)
                ReDim Lista_DescargaB(0)
                CFDMain.Reiniciar()
                ' The whole run executes on the form's thread. DoEvents lets the labels, list box
                ' and progress bar repaint between the long steps.
                Application.DoEvents()

                'Para que renuezo en la descarga de ambos facturas
                If Datos_Usuarios.C_Cliente(J).Activo = "1" Then
                    ' Longitud_COM is the number of passes. CFDi alone gives one pass with TipoFac
                    ' 1, Nomina alone gives one pass with TipoFac 2, and both give two passes.
                    ' Neither gives 0, so the inner loop does not run for that profile.
                    Longitud_COM = 0
                    TipoFac = 0
                    If Datos_Usuarios.C_Cliente(J).DescargaFam.CFDi = True And Datos_Usuarios.C_Cliente(J).DescargaFam.Nomina = False Then
                        Longitud_COM += 1
                        TipoFac = 1
                    End If
                    If Datos_Usuarios.C_Cliente(J).DescargaFam.Nomina = True And Datos_Usuarios.C_Cliente(J).DescargaFam.CFDi = False Then
                        Longitud_COM += 1
                        TipoFac = 2
                    End If

                    If Datos_Usuarios.C_Cliente(J).DescargaFam.CFDi = True And Datos_Usuarios.C_Cliente(J).DescargaFam.Nomina = True Then
                        Longitud_COM = 2
                    End If


                    For i1 = 1 To Longitud_COM
                        ' With two passes TipoFac is chosen by the pass number: pass 1 is CFDi and
                        ' pass 2 is Nomina. With one pass the value set above is kept.
                        If Longitud_COM = 2 Then

                            If i1 = 1 Then TipoFac = 1
                            If i1 = 2 Then TipoFac = 2
                        End If
                        ' Credentials and user type are copied from the profile on every pass
                        ' because VUser is shared by all profiles.
                        VUser.TipoUsuario = Datos_Usuarios.C_Cliente(J).Tipo_usuario ' si es emisor o receptor
                        VUser.Usuario = Datos_Usuarios.C_Cliente(J).Usuario '' Usuario WS
                        VUser.Password = Datos_Usuarios.C_Cliente(J).Password ''' Password WS

                        name_config = Datos_Usuarios.C_Cliente(J).Nombre_Config ' Nombre de la configuración
                        ' Nivel is passed to Guardar_RespuestaWS as the user type. There, 1
                        ' (EMISOR) sorts and names files by the receiver RFC, and 2 (RECEPTOR)
                        ' sorts and names them by the issuer number.
                        Nivel = Datos_Usuarios.C_Cliente(J).Tipo_usuario ''' Para saber si es emisor o receptor


                        ' A stop request ends the whole run at once and counts as success, so the
                        ' function returns True. The same check is repeated before each long step
                        ' below.
                        If Bandera_Stop = True Then
                            Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                            Principal_WS = True
                            Exit Function
                        End If

                        'Se actualiza el nombre del perfil o configuración
                        CFDMain.LblNomPerfil.Text = name_config
                        CFDMain.lblUsuario.Text = VUser.Usuario
                        Select Case Nivel
                            Case 1
                                TipoU = "EMISOR"
                            Case 2
                                TipoU = "RECEPTOR"
                        End Select
                        ''ELijo que tipo de factura 1 CFDI , 2 NOMINA

                        If TipoFac = 1 Then
                            Tran.CFDi = True
                            Tran.Nomina = False
                            QTipo = "CFDi"
                        End If
                        If TipoFac = 2 Then
                            Tran.Nomina = True
                            Tran.CFDi = False
                            QTipo = "Nómina"
                        End If
                        VUser.TipoDescarga = Tran
                        'Mostramos en el mensaje en que configuración estamos
                        CFDMain.lblTipo.Text = TipoU
                        CFDMain.Status_TSS.Text = ETQProce & name_config
                        VerInfo(1, CFDMain.ListBox1, "Iniciando...")


                        ' Three pending-work steps run before the new query, in this order. First
                        ' the read dates still owed for files already on disk are reported. Then
                        ' downloads that failed in an earlier run are retried. Then the retries
                        ' that ended downloaded and moved are reported.
                        ' ActualizandoFLosNoDescargados selects the rows that
                        ' DescargandoLosNoDescargados has just flagged, so swapping those two
                        ' would delay that report by one run. Failures here are only logged and
                        ' the pass continues.
                        If Actualizar_FechaDB(VUser, name_config, cadena) = False Then
                            Log_App(name_config, "Actualizar (Pendiente)", "", "Principal_WS", "Fallo", cadena)
                        End If


                        If DescargandoLosNoDescargados(VUser, name_config, cadena) = False Then
                            Log_App(name_config, "Descargando (Pendiente)", "", "Principal_WS", "Fallo", cadena)
                        End If

                        If ActualizandoFLosNoDescargados(VUser, name_config, cadena) = False Then
                            Log_App(name_config, "Actualizando (No Descargados)", "", "Principal_WS", "Fallo", cadena)
                        End If

                        'inicializamos los filtros del objeto Fil
                        Fil.TipoEnvio = ""
                        Fil.Serie = ""
                        Fil.Folio = ""
                        Fil.NoEmisor = ""
                        Fil.RFC_Receptor = ""
                        Fil.RFC_Emisor = ""

                        'Inicializamos el objeto Doc con la información del archivo config
                        '_______>>>> Modificado el 02-06-2010
                        Doc.Factura_XML = Datos_Usuarios.C_Archivos(J).Factura.xml
                        Doc.Factura_PDF = Datos_Usuarios.C_Archivos(J).Factura.pdf
                        Doc.Factura_TXT = Datos_Usuarios.C_Archivos(J).Factura.txt
                        If Doc.Factura_XML = True Or Doc.Factura_PDF = True Or Doc.Factura_TXT = True Then
                            Doc.Factura = True
                        End If
                        Doc.NCargo_XML = Datos_Usuarios.C_Archivos(J).Nota_Cargo.xml
                        Doc.NCargo_PDF = Datos_Usuarios.C_Archivos(J).Nota_Cargo.pdf
                        Doc.NCargo_TXT = Datos_Usuarios.C_Archivos(J).Nota_Cargo.txt
                        If Doc.NCargo_XML = True Or Doc.NCargo_PDF = True Or Doc.NCargo_TXT = True Then
                            Doc.NCargo = True
                        End If
                        Doc.NCredito_XML = Datos_Usuarios.C_Archivos(J).Nota_Credito.xml
                        Doc.NCredito_PDF = Datos_Usuarios.C_Archivos(J).Nota_Credito.pdf
                        Doc.NCredito_TXT = Datos_Usuarios.C_Archivos(J).Nota_Credito.txt
                        If Doc.NCredito_XML = True Or Doc.NCredito_PDF = True Or Doc.NCredito_TXT = True Then
                            Doc.NCredito = True
                        End If

                        ' Para la consulta de los Comentarios 

                        Doc.Coment_TXT = Datos_Usuarios.C_Archivos(J).Comenta.txt
                        If Doc.Coment_TXT = True Then
                            Doc.Comentario = True
                        End If

                        Doc.Resp_PDF = Datos_Usuarios.C_Archivos(J).Respuestas.pdf
                        Doc.Resp_TXT = Datos_Usuarios.C_Archivos(J).Respuestas.txt
                        If Doc.Resp_PDF = True Or Doc.Resp_TXT = True Then
                            Doc.Respuesta = True
                        Else
                            Doc.Respuesta = False
                        End If

                        ' Aqui tambien podemos seleccionar si queremos las respuestas o solo los archivos de factura
                        Path_Archivos_Descarga = Datos_Usuarios.C_Descarga(J).Path_DownloadFile & "\"
                        CCon.Filtros = Fil
                        CCon.Documentos = Doc
                        CFDMain.Status_TSS.Text = "Procesando... " & name_config & " " & QTipo

                        'llamamos al WS para que nos devuelva la respuesta de los archivos a descargar.

                        If Bandera_Stop = True Then
                            Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                            Principal_WS = True
                            Exit Function
                        End If
                        ' Consulta_WS fills RespuestaWS and returns the document count in
                        ' Registro. When it fails, the error is queued for mail and the loop moves
                        ' on to the next pass.
                        If Consulta_WS(name_config, VUser, CCon, Registro, cadena) = False Then
                            VerInfo(1, CFDMain.ListBox1, "Consulta de la configuración  '" & name_config & "'   Fallo")
                            Log_App(name_config, "Consultando", "", "Principal_WS", "Fallo", cadena)
                            If Cuantos_Usuarios > 0 Then
                                If Bandera_CEmail = True Then
                                    AcumularEmail(cadena)
                                    Err_Mail = True
                                End If
                            Else
                                Msg = cadena
                                Principal_WS = False
                                Exit Function
                            End If
                        Else
                            If Bandera_Stop = True Then
                                Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                                Principal_WS = True
                                Exit Function
                            End If


                            'Colocamos en la barra de estatus los resultados requeridos
                            CFDMain.Status_TSS.Text = "Recibiendo respuesta ... " & name_config & " " & QTipo
                            VerInfo(1, CFDMain.ListBox1, "Consulta de la configuración  '" & name_config & "'   OK")
                            ' With no documents, saving and date reporting are skipped for this
                            ' pass. The pending work above has already run either way.
                            If Registro > 0 Then
                                CFDMain.Status_TSS.Text = "Guardando respuesta ..." & name_config & " " & QTipo

                                ' Enviar la configuración cuantos tipos y llamar diferentes DB
                                CFDMain.SolrazoInvoice.Visible = False

                                '_____>> Modificado el 02-06-2010
                                If Guardar_RespuestaWS(name_config, Nivel, VUser, Datos_Usuarios.C_Descarga(J).Ordenarx.RFC_NoEmisor, _
                                                Datos_Usuarios.C_Descarga(J).Ordenarx.RFCEmisor, Datos_Usuarios.C_Descarga(J).Ordenarx.Transaccion, _
                                                Datos_Usuarios.C_Descarga(J).Ordenarx.Formato, Datos_Usuarios.C_Descarga(J).Ordenarx.Referencia, _
                                                PathPerfil, cadena) = False Then
                                    Log_App(name_config, "Guardando", "", "Principal_WS", "Falla", "Error al guardar respuesta del WS " & cadena)
                                    If Bandera_CEmail = True Then
                                        AcumularEmail(cadena)
                                        Err_Mail = True
                                    End If
                                Else
                                    Log_App(name_config, "Guardando", "", "Principal_WS", "Ok", "Respuesta del WS en la BD")
                                    If Bandera_Stop = True Then
                                        Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                                        Principal_WS = True
                                        Exit Function
                                    End If
                                End If


                                ' Buscando_Fechas_Actualizar rereads the not-updated table, which
                                ' now also holds the files just saved. It keeps the rows whose
                                ' file still exists, fills Lista_DescargaB, and returns the last
                                ' filled index in cuantos.
                                If Buscando_Fechas_Actualizar(name_config, cuantos, cadena) = False Then
                                    cadena = "Error al buscar archivos para actualizar fecha " & cadena
                                    Log_App(name_config, "Buscando", "", "Principal_WS", "Fallo", cadena)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail(cadena)
                                    End If
                                End If
                                If Bandera_Stop = True Then
                                    Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                                    Principal_WS = True
                                    Exit Function
                                End If

                                ' cuantos is a last index, so 0 already means one document, and -1
                                ' means there is nothing to report. Actualizar_FechaB sizes its
                                ' request from Lista_DescargaB itself, not from cuantos.
                                If cuantos >= 0 Then
                                    VerInfo(1, CFDMain.ListBox1, "Actualizando ")
                                    CFDMain.Status_TSS.Text = "Actualizando... " & name_config & " " & QTipo
                                    If Actualizar_FechaB(VUser, cuantos, name_config, cadena) = False Then
                                        cadena = "Error al actualizar en el WS " & cadena
                                        Log_App(name_config, "Actualizar", "", "Principal_WS", "Fallo", cadena)
                                        If Bandera_CEmail = True Then
                                            Err_Mail = True
                                            AcumularEmail(cadena)
                                        End If
                                        VerInfo(1, CFDMain.ListBox1, "Actualizando Falló")
                                    Else
                                        VerInfo(1, CFDMain.ListBox1, "Actualizando   OK")
                                        If Bandera_Stop = True Then
                                            Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                                            Principal_WS = True
                                            Exit Function
                                        End If
                                    End If

                                End If
                            Else
                                If Bandera_Stop = True Then
                                    Log_App(name_config, "Detener aplicación", "", "Principal_WS", "Ok", Stop_String)
                                    Principal_WS = True
                                    Exit Function
                                End If
                                CFDMain.Status_TSS.Text = ""
                                VerInfo(1, CFDMain.ListBox1, "Consulta de la configuración '" & name_config & "' No hay archivos para descargar")
                                Log_App(name_config, "Consultando", "", "Principal_WS", "Ok", " No hay archivos para descargar")
                            End If
                        End If

                        ''''''''''''''''''''FIN CICLO DE DESCARGA CUANDO NO HAY ARHCIVOS PARA DESCARGAR''''''''''''''''''''''

                        If Cuantos_Usuarios - 1 > 0 Then CFDMain.Status_TSS.Text = "" Else CFDMain.Status_TSS.Text = "Iniciando..."
                        ' Mail goes out at most once per pass, at its end, carrying everything
                        ' gathered in cadena1 during that pass. A failed send is only logged.
                        If Err_Mail = True Then
                            If Bandera_CEmail = True Then
                                If Class_Email.EnviarMailC(Config_E, Email_Asunto, cadena1, Msg) = False Then
                                    Log_App("", "Enviar mail", "", "Depurar log", "Fallo", Msg)
                                Else
                                    Log_App("", "Enviar mail", "", "Depurar log", "Ok", "")
                                End If
                            End If
                            ' What was sent is not sent again by the next pass of this profile.
                            cadena1 = ""
                            Err_Mail = False
                        End If
                    Next 'i
                End If
            Next ' j

        Catch ex As Exception
            ' On an unexpected exception RespuestaWS is reduced to a single Nothing element, and
            ' the remaining profiles are not processed.
            Msg = "Error al solicitar la informacion al WS " & ex.Message
            ReDim Preserve RespuestaWS(0)
            RespuestaWS(0) = Nothing
            Principal_WS = False
            Exit Function
        End Try
        Principal_WS = True
    End Function

    ''' <summary>
    ''' Calls the service query up to Intentos times. Only thrown exceptions are retried, each after
    ''' a Dormir pause. A reply with Estatus False, or a failure to build the proxy, returns False
    ''' at once. A good reply copies every row into RespuestaWS and sets CantidadR to the reported
    ''' count: Contador 3 gives RespuestaWS(0) to RespuestaWS(2) and a progress bar maximum of 3.
    ''' </summary>
    Private Shared Function Consulta_WS(ByVal Perfil As String, ByVal Vuser As CFDWEB.ClassUsuario, ByVal vconsulta As CFDWEB.ClassConsulta, _
                                        ByRef CantidadR As Integer, ByRef MsgWs As String) As Boolean
        Dim Intento As Integer = 0
        Dim V3 As Integer
        Dim ProxyG As WebProxy

        '> Objetos
        Dim obj As New CFDWEB.Service
        Dim ResCFD As New CFDWEB.ClassRespConsultaCFD

        'Realizamos la llamada 
        While Intento < Intentos
            Try
                ' The counters restart on every attempt, so a retry after a partly copied reply
                ' does not count the same rows twice.
                CXml_A = 0
                CTxt_A = 0
                CPdf_A = 0
                If Bandera_Stop = True Then
                    Log_App(Perfil, "Detener aplicación", "", "Consulta_WS", "Ok", Stop_String)
                    Consulta_WS = True
                    Exit Function
                End If
                ' The URL and timeout come from shared settings and are applied again on each
                ' attempt.
                obj.Url = WSP

                obj.Timeout = TimerWS

                'Verificamos si tenemos que enviar parámetros de proxy
                If Bandera_CProxy = True Then
                    Try
                        ProxyG = New WebProxy
                        ConexionProxy.Conexion_P(Config_P, ProxyG)
                        obj.Proxy = ProxyG
                    Catch ex As Exception
                        MsgWs = "Error en el proxy. " & ex.Message
                        Consulta_WS = False
                        Exit Function
                    End Try
                End If
                ResCFD = obj.ConsultaCFD(Vuser, vconsulta)
                VerInfo(1, CFDMain.ListBox1, "Esperando Respuesta...")

                ' CantidadR is taken from the header before Estatus is checked, so it is set even
                ' when the service refuses the query.
                CantidadR = ResCFD.Encabezado.Contador
                Log_App(Perfil, "Respuesta del ws", ResCFD.Encabezado.Contador, "Consulta_WS", ResCFD.Encabezado.Estatus, ResCFD.Encabezado.Mensaje)
                If ResCFD.Encabezado.Contador > 0 Then
                    ' The bar maximum follows the row count, and a zero or negative count leaves
                    ' it at 0.
                    CFDMain.ToolStripProgressBar1.Maximum = ResCFD.Encabezado.Contador
                Else
                    CFDMain.ToolStripProgressBar1.Maximum = 0
                End If

                ' Only a header with Estatus True is accepted. A refusal is returned to the caller
                ' as an error, with the service's message appended, and is not retried.
                If ResCFD.Encabezado.Estatus = True Then
                    Log_App(Perfil, "Query", "", "Consulta_WS", "Ok", ResCFD.Encabezado.SqlStr)
                    If Bandera_Stop = True Then
                        Log_App(Perfil, "Detener aplicación", "", "Consulta_WS", "Ok", Stop_String)
                        Consulta_WS = True
                        Exit Function
                    End If
                    'Pasamos todos datos a tablas de arreglos
                    For V3 = 0 To ResCFD.Encabezado.Contador - 1

                        If V3 = 0 Then
                            VerInfo(1, CFDMain.ListBox1, "Archivos A Descargar  " & CantidadR)
                        End If

                        Application.DoEvents()
                        ' ReDim Preserve to V3 grows the array one slot at a time while keeping
                        ' earlier rows. After the loop it holds exactly Contador entries, which
                        ' also trims a longer array left by the previous pass.
                        ReDim Preserve RespuestaWS(V3)
                        RespuestaWS(V3) = New ClassContenido_Cliente  ''''' Modificado el 02-06-2010
                        RespuestaWS(V3).Formato = New ClassFormato_cliente     ''' Modificado el 02-06-2010
                        ' Text fields are trimmed because they later become folder names, file
                        ' names and keys in SQL conditions in Guardar_RespuestaWS.
                        RespuestaWS(V3).IdDocto = Trim(ResCFD.Contenido(V3).IdDocto)
                        RespuestaWS(V3).Serie = Trim(ResCFD.Contenido(V3).Serie)
                        RespuestaWS(V3).Folio = Trim(ResCFD.Contenido(V3).Folio)
                        RespuestaWS(V3).RFC_Receptor = Trim(ResCFD.Contenido(V3).RFC_Receptor)
                        RespuestaWS(V3).NoEmisor = Trim(ResCFD.Contenido(V3).NoEmisor)
                        RespuestaWS(V3).RFC_Emisor = Trim(ResCFD.Contenido(V3).RFC_Emisor)

                        'Pasamos el dato desde la consulta 
                        '_______________Modificado el 02-06-2010
                        RespuestaWS(V3).Formato.Pdf = ResCFD.Contenido(V3).Formato.PDF
                        ' Only PDF, TXT and XML are counted for the labels. The comment flag txt_c
                        ' is copied but not counted.
                        If RespuestaWS(V3).Formato.Pdf = True Then CPdf_A = CPdf_A + 1
                        RespuestaWS(V3).Formato.txt = ResCFD.Contenido(V3).Formato.TXT
                        If RespuestaWS(V3).Formato.txt = True Then CTxt_A = CTxt_A + 1
                        RespuestaWS(V3).Formato.xml = ResCFD.Contenido(V3).Formato.XML
                        If RespuestaWS(V3).Formato.xml = True Then CXml_A = CXml_A + 1
                        RespuestaWS(V3).Formato.txt_c = ResCFD.Contenido(V3).Formato.TXT_C

                        RespuestaWS(V3).FechaDocto = ResCFD.Contenido(V3).FechaDocto
                        RespuestaWS(V3).FechaProceso = ResCFD.Contenido(V3).FechaProceso
                        RespuestaWS(V3).Monto = Trim(ResCFD.Contenido(V3).Monto)
                        RespuestaWS(V3).TipoTransaccion = Trim(ResCFD.Contenido(V3).TipoTransaccion)
                        RespuestaWS(V3).TipoEnvio = Trim(ResCFD.Contenido(V3).TipoEnvio)
                        RespuestaWS(V3).Referencia = Trim(ResCFD.Contenido(V3).Referencia)


                        'Ya que visualizamos todo creo el campos comentarios
                        RespuestaWS(V3).Comentario = ResCFD.Contenido(V3).Comentario
                        RespuestaWS(V3).Comentario2 = ResCFD.Contenido(V3).Comentario2

                        ' The bar advances by one for each copied row, ending at Contador.
                        CFDMain.ToolStripProgressBar1.Value = V3 + 1

                    Next
                    CFDMain.lblxml.Text = CXml_A
                    CFDMain.lbltxt.Text = CTxt_A
                    CFDMain.lblPDf.Text = CPdf_A
                Else
                    MsgWs = "Error inesperado al consultar la configuracion '" & Perfil & "'" & ResCFD.Encabezado.Mensaje
                    Consulta_WS = False
                    Exit Function
                End If

                'Si llego hasta este punto salgo de la función
                Intento = hasta
            Catch ex As Exception
                ' A thrown call, such as a timeout, a lost connection or an unreadable reply,
                ' waits Dormir, counts the attempt, and keeps its message in MsgWs for the caller.
                ' The loop then tries again while attempts remain.
                If Not Sleep(Dormir) Then
                End If
                Intento += 1
                MsgWs = "Al llamar al WS intento " & Intento & " " & ex.Message
                Log_App(Perfil, "Consultando ws ", "", "Consulta_WS", "Fallo", MsgWs)
            End Try
        End While

        ' Intento is hasta only when the query went through; a call that threw on every attempt failed.
        Consulta_WS = (Intento = hasta)

    End Function
    ''' <summary>
    ''' For each document in RespuestaWS, and for each of its requested formats in the order TXT,
    ''' PDF, XML and then the comments file, this builds the sorted destination folder and a name
    ''' for the file. It downloads into a temporary profile folder, records the outcome in the local
    ''' tables, and moves the file into place. A failed download is queued in the not-downloaded
    ''' table for a later retry. Per-file errors are logged and mailed without stopping the loop. An
    ''' exception stops it and returns False.
    ''' </summary>
    Private Shared Function Guardar_RespuestaWS(ByVal Name_Config As String, ByVal Tusuario As Integer, ByVal Vuser As CFDWEB.ClassUsuario, _
                                                 ByVal Orden_Emisor As Boolean, ByVal Orden_RFCEmisor As Boolean, _
                                                 ByVal Orden_Transaccion As Boolean, ByVal Orden_Formato As Boolean, _
                                                 ByVal Orden_Referencia As Boolean, ByRef PathPerfil As String, ByRef msg As String) As Boolean
        Dim Longitud As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim basico As Boolean
        Dim basico3 As Boolean
        Dim Procesados As Integer = 0

        Dim Ext As String = ""
        Dim SBF As String = ""
        ''Creamos las cadenas que deben de llevar las diferentes ordenaciones 
        Dim PathO As New StringBuilder
        Dim PathComentarios As New StringBuilder
        Dim NomF As String = ""

        'Para hacer la consulta de existe el insert en la BD
        Dim xBD As Integer

        'Generamos un nombre unico para el documento
        Dim Nomdinamico As String = ""
        Dim FormatoDesc As New ClassFormato_cliente

        ' Generar Objeto de descarga
        Dim DWParam As New CFDWEB.ClassDescarga()
        ' variables Booleanas
        Dim BTxt_D As Boolean
        Dim BPdf_D As Boolean
        Dim BXml_D As Boolean
        Dim BxComent As Boolean = False
        Dim BDWs As Boolean
        Dim xValDes As Integer = 0
        Dim xdesc As Integer = 0


        Dim RutaQuery As String = ""
        Dim Necho As Integer

        Dim archivo As StreamWriter
        Dim myException As Exception

        Try
            ' llenamos la varible con el nombre del archivo
            CTxt_D = 0
            CXml_D = 0
            CPdf_D = 0
            ' Longitud is the last index of RespuestaWS. Principal_WS only calls this method after
            ' a query that reported at least one row.
            Longitud = UBound(RespuestaWS)
            CFDMain.ToolStripProgressBar1.Value = 0
            CFDMain.ToolStripProgressBar1.Minimum = 0
            CFDMain.ToolStripProgressBar1.Maximum = Longitud + 1

            'Iniciamos el proceso de clasificación del archivo y envío
            For X = 0 To Longitud
                If Bandera_Stop = True Then
                    Log_App(Name_Config, "Detener aplicación", "", "Guardar_RespuestaWS", "Ok", Stop_String)
                    Guardar_RespuestaWS = True
                    Exit Function
                End If
                Application.DoEvents()
                ' Both builders restart from the root for each document, so the folder levels of
                ' the previous document do not carry over.
                PathO.Remove(0, PathO.Length)
                PathComentarios.Remove(0, PathComentarios.Length)
                PathO.Append(Path_Archivos_Descarga)
                PathComentarios.Append(Path_Archivos_Descarga)

                If Vuser.TipoDescarga.Nomina = True Then
                    PathO.Append("Nomina\")
                    PathComentarios.Append("Nomina\")
                Else
                    PathO.Append("CFDi\")
                    PathComentarios.Append("CFDi\")
                End If

                ' The reserved characters are stripped by hand, then ParteRuta removes any
                ' remaining invalid ones. The cleaned value is written back into RespuestaWS, so
                ' later uses see it. For example "A/B" becomes "AB", and a Referencia that ends up
                ' empty, such as "//", is filed under "Otros".
                If Orden_Referencia = True Then
                    'Cambiamos los digitos de la referencia, por que ponemos caracteres prohibidos 
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("\", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("/", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace(":", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("<", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace(">", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("?", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("*", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("""", "")
                    RespuestaWS(X).Referencia = RespuestaWS(X).Referencia.Replace("|", "")
                    RespuestaWS(X).Referencia = ParteRuta(RespuestaWS(X).Referencia)

                    'revisamos si esta vacia
                    If RespuestaWS(X).Referencia.Trim.Length = 0 Then
                        RespuestaWS(X).Referencia = "Otros"
                    End If
                    PathO.Append(RespuestaWS(X).Referencia & "\")
                End If

                ' For an emitter profile (1) this folder level is the receiver RFC, and for a
                ' receiver profile (2) it is the issuer number. Any other user type adds nothing
                ' here.
                If Orden_Emisor = True Then
                    If Tusuario = 1 Then
                        PathO.Append(ParteRuta(RespuestaWS(X).RFC_Receptor) & "\")
                    ElseIf Tusuario = 2 Then
                        PathO.Append(ParteRuta(RespuestaWS(X).NoEmisor) & "\")
                    End If
                End If
                ' An emitter profile again uses RFC_Receptor here, so with both flags set the same
                ' folder appears twice, e.g. "...\R1\R1\". A receiver profile uses RFC_Emisor.
                If Orden_RFCEmisor = True Then
                    If Tusuario = 1 Then
                        PathO.Append(ParteRuta(RespuestaWS(X).RFC_Receptor) & "\")
                    ElseIf Tusuario = 2 Then
                        PathO.Append(ParteRuta(RespuestaWS(X).RFC_Emisor) & "\")
                    End If
                End If
                ' Example layout: root "D:\Desc\", CFDi, Referencia "AB" and transaction "I" give
                ' the base "D:\Desc\CFDi\AB\I\". Orden_Formato then adds "TXT\", "PDF\" or "XML\"
                ' for each file.
                If Orden_Transaccion = True Then
                    PathO.Append(ParteRuta(RespuestaWS(X).TipoTransaccion) & "\")
                End If

                ' Cada vez que entra es un documento , activamos
                xdesc = 0
                xValDes = 0
                ' Construimos la Base del PathO, será el mismo para todos
                SBF = PathO.ToString
                ' Cada vez que entra en un docto, ponemos las variables a F
                For Y = 0 To 3
                    ' The format flags are cleared for every Y, so each Insert_DB_InCorrecto call
                    ' below carries at most one true flag: the one for the file just saved.
                    BPdf_D = False
                    BTxt_D = False
                    BXml_D = False
                    basico3 = False
                    ' Iniciamos la bandera para el inicio
                    Application.DoEvents()
                    basico = False
                    '-------------------------------------
                    ' La bandera indica que tipo de archivo se va a Bajar, en algún orden
                    ' es la señal de arranque de todo el proceso.
                    '-------------------------------------
                    Select Case Y
                        Case 0
                            ' Txt

                            If RespuestaWS(X).Formato.txt = False Then Continue For
                            Ext = "TXT"
                            If Orden_Formato = True Then
                                PathO.Remove(0, PathO.Length)
                                PathO.Append(SBF)
                                PathO.Append("TXT\")
                            End If
                            basico = True

                        Case 1
                            ' PDF
                            If RespuestaWS(X).Formato.Pdf = False Then Continue For
                            Ext = "PDF"
                            If Orden_Formato = True Then
                                PathO.Remove(0, PathO.Length)
                                PathO.Append(SBF)
                                PathO.Append("PDF\")
                            End If
                            basico = True

                        Case 2
                            ' XML
                            If RespuestaWS(X).Formato.xml = False Then Continue For
                            Ext = "XML"
                            If Orden_Formato = True Then
                                PathO.Remove(0, PathO.Length)
                                PathO.Append(SBF)
                                PathO.Append("XML\")
                            End If
                            basico = True

                        Case 3
                            ' Comentarios
                            If RespuestaWS(X).Formato.txt_c = False Then Continue For
                            Ext = "COM"
                            ' Comment files are not downloaded. They are written to a
                            ' "COMENTARIOS\" folder under the family folder, because
                            ' PathComentarios never receives the Referencia, RFC or transaction
                            ' levels.
                            PathComentarios.Append("COMENTARIOS\")
                            basico = True
                            BxComent = True
                    End Select


                    If basico = True Then
                        'proceso para la descarga de archivo
                        If BxComent = False Then
                            ' The final folder is created before the file is fetched. The comment
                            ' branch writes straight into its folder, so that folder must exist
                            ' before the StreamWriter opens.
                            CreaEstaCarpeta(PathO.ToString)
                        Else
                            CreaEstaCarpeta(PathComentarios.ToString)
                        End If
                        xdesc += 1
                        'Crear todo el path y archivo del documento

                        PathPerfil = Path_Descarga_Temp & Name_Config & "\"

                        CreaEstaCarpeta(PathPerfil)

                        'Generamos un nombre unico para el documento
                        Nomdinamico = ""
                        ' Name example: Serie "A", Folio "15", an emitter profile, RFC_Receptor
                        ' "R1" and IdDocto "987" give "A_15_R1_987". A blank Serie or Folio is
                        ' left out together with its underscore, giving for example "15_R1_987".
                        If RespuestaWS(X).Serie <> "" Then Nomdinamico = ParteRuta(RespuestaWS(X).Serie) & "_"
                        If RespuestaWS(X).Folio <> "" Then Nomdinamico = Nomdinamico & ParteRuta(RespuestaWS(X).Folio) & "_"
                        If Tusuario = 1 Then
                            Nomdinamico &= ParteRuta(RespuestaWS(X).RFC_Receptor)
                        ElseIf Tusuario = 2 Then
                            Nomdinamico &= ParteRuta(RespuestaWS(X).NoEmisor)
                        End If
                        Nomdinamico = Nomdinamico & "_" & ParteRuta(RespuestaWS(X).IdDocto)

                        ' NomF adds the type as extension. For comments it is "A_15_R1_987.COM",
                        ' which the writer below turns into "A_15_R1_987_COM.TXT".
                        NomF = Nomdinamico & "." & Ext

                        ' DWParam identifies the file to the service by its id, both RFCs and its
                        ' format.
                        DWParam.Formato = Ext
                        DWParam.IdDocumento = RespuestaWS(X).IdDocto
                        DWParam.RFC_Receptor = RespuestaWS(X).RFC_Receptor
                        DWParam.RFC_Emisor = RespuestaWS(X).RFC_Emisor
                        CFDMain.Status_TSS.Text = ETQDesc & Name_Config

                        If Bandera_Stop = True Then
                            Log_App(Name_Config, "Detener aplicación", "", "Guardar_RespuestaWS", "Ok", Stop_String)
                            Guardar_RespuestaWS = True
                            Exit Function
                        End If
                        ' WS_Descarga writes the temporary file. The comment branch instead writes
                        ' Comentario and Comentario2 as two lines of a text file, and reports the
                        ' outcome through BDWs the same way a download does.
                        If BxComent = False Then
                            BDWs = WS_Descarga(Name_Config, PathPerfil, Vuser, DWParam, msg)
                        Else
                            Try
                                archivo = New StreamWriter(Path.Combine(PathComentarios.ToString, NomF.Replace(".", "_")) & ".TXT")
                                archivo.WriteLine(RespuestaWS(X).Comentario)
                                archivo.WriteLine(RespuestaWS(X).Comentario2)
                                archivo.Flush()
                                archivo.Close()
                                BDWs = True
                            Catch myException
                                msg = "Error al escribir comentario en disco. " & myException.Message
                                BDWs = False
                            End Try
                        End If

                        ' On failure, the document is queued for a retry unless the downloaded
                        ' table already has a row for it in this profile.
                        If BDWs = False Then
                            If Bandera_CEmail = True Then
                                Err_Mail = True
                                AcumularEmail(msg)
                            End If
                            Log_Descarga(Name_Config, "Descargando", DWParam.IdDocumento & "." & DWParam.Formato, "Guardar_RespuestaWS", "Fallo", msg)

                            'Inicializamos los campos del arreglo con los datos para guardar en la DB
                            Dim sqlD As String = ""
                            ' sqlD is placed unquoted as the last value of the insert below, so
                            ' Generando_InsertNoDescargados must return it as a complete SQL value
                            ' for the query column. ActualizacionBD with tipo 2 later runs the
                            ' text stored in that column.
                            Generando_InsertNoDescargados(DB_Name_Descargados, PathO.ToString, PathPerfil, Nomdinamico, RespuestaWS(X), Name_Config, sqlD)

                            'Buscamos si ya existe en la tabla de descargados
                            EjecutaQueryContar("Select count(1) from " & DB_Name_Descargados & " where Iddocto='" & SqlTexto(RespuestaWS(X).IdDocto) & "' and Rfc_Receptor='" & SqlTexto(RespuestaWS(X).RFC_Receptor) & "' and Perfil='" & SqlTexto(Name_Config) & "'", xBD, msg)

                            'Revisamos si ya existe o esta pendiente este archivo. 
                            If xBD = 0 Then
                                '_____________>> Modificado el 12-06-2010

                                RutaQuery = "insert into " & DB_Name_NoDescargados & "(TipoU,Usuario,Pas,IdDocto,Rfc_Receptor,Formato,PathD,NameFile,Perfil,PathO,query) values (" _
                                    & Vuser.TipoUsuario & ",'" & SqlTexto(Vuser.Usuario) & "', '" & SqlTexto(Class_Config.ProtegerClave(Vuser.Password)) & "','" & _
                                    SqlTexto(RespuestaWS(X).IdDocto) & "','" & SqlTexto(RespuestaWS(X).RFC_Receptor) & "','" & Ext & "','" & SqlTexto(PathO.ToString) & "','" & SqlTexto(Nomdinamico) & "','" & SqlTexto(Name_Config) & "','" & SqlTexto(PathPerfil) & "'," & sqlD & ")"

                                If EjecutaQuery(RutaQuery, msg) = False Then
                                    Log_App(Name_Config, "Guardar", RespuestaWS(X).IdDocto & "." & Ext, "Guardar_RespuestaWS", "Fallo", "Error al guardar archivos a descargar " & msg)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail("Error al guardar en base de datos " & msg)
                                    End If
                                End If
                            End If
                        Else
                            ' Descargados
                            If Y = 0 Then
                                CTxt_D = CTxt_D + 1
                                CFDMain.lbltxt.Text = CTxt_D & "  /  " & CTxt_A
                                BTxt_D = True
                            End If
                            If Y = 1 Then
                                CPdf_D = CPdf_D + 1
                                CFDMain.lblPDf.Text = CPdf_D & "  /  " & CPdf_A
                                BPdf_D = True
                            End If
                            If Y = 2 Then
                                CXml_D = CXml_D + 1
                                CFDMain.lblxml.Text = CXml_D & "  /  " & CXml_A
                                BXml_D = True
                            End If
                            ' basico3 marks the comment file for Insert_DB_InCorrecto. Comments do
                            ' not touch the TXT, PDF or XML counters.
                            If Y = 3 Then basico3 = True
                            xValDes += 1
                            Log_App(Name_Config, "Descargando", NomF, "Guardar_RespuestaWS", "Ok", "Documento descargado")
                            ' Actualizar rutas descargadas por documento

                            If BxComent = False Then
                                If Guardando_No_ActualizadosBD(Ext, RespuestaWS(X).IdDocto, RespuestaWS(X).RFC_Receptor, Vuser, Name_Config, PathO.ToString, NomF, msg) = False Then
                                    Log_App(Name_Config, "Guardando no actualizados ", RespuestaWS(X).IdDocto & Ext, "Guardar_RespuestaWS", "Fallo", "Error al guardar registro del archivo al actualizar " & msg)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail("Error al guardar registro del archivo al actualizar " & msg)
                                    End If
                                End If
                            Else
                                If Guardando_No_ActualizadosBD(Ext, RespuestaWS(X).IdDocto, RespuestaWS(X).RFC_Receptor, Vuser, Name_Config, PathComentarios.ToString, NomF, msg) = False Then
                                    Log_App(Name_Config, "Guardando no actualizados ", RespuestaWS(X).IdDocto & Ext, "Guardar_RespuestaWS", "Fallo", "Error al guardar registro del archivo al actualizar " & msg)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail("Error al guardar registro del archivo al actualizar " & msg)
                                    End If
                                End If
                            End If
                            'si existe el documento en la tabla de descargados evitamos que pase a la siguiente parte

                            If BuscandoEnDescargados(RespuestaWS(X).IdDocto, RespuestaWS(X).RFC_Receptor, Name_Config, msg, Necho) = False Then
                                Log_App(Name_Config, "Buscando", "", "Guardar_RespuestaWS", "Fallo", msg)
                                If Bandera_CEmail = True Then
                                    Err_Mail = True
                                    AcumularEmail(msg)
                                End If
                            Else
                                Log_App(Name_Config, "Buscando", "", "Guardar_RespuestaWS", "Ok", msg)
                            End If

                            ' For the first file of a new document, Insert_DB_InCorrecto creates
                            ' the row. When the first item saved is the comments file, no TXT, PDF
                            ' or XML flag is set, so only a log line is written.
                            If Necho = 0 Then
                                If BTxt_D = True Or BPdf_D = True Or BXml_D = True Then
                                    If Insert_DB_InCorrecto(DB_Name_Descargados, Name_Config, RespuestaWS(X), BTxt_D, BPdf_D, BXml_D, Path_Archivos_Descarga, PathPerfil, Nomdinamico, FormatoDesc, msg, basico3) = False Then
                                        Log_App(Name_Config, "Guardando ", RespuestaWS(X).IdDocto & "." & Ext, "Guardar_RespuestaWS", "Fallo", msg)
                                        If Bandera_CEmail = True Then
                                            Err_Mail = True
                                            AcumularEmail(msg)
                                        End If
                                    End If
                                    ' Ordenar por folder los archivos descargados
                                    If Mover_DescargadosB(Name_Config, PathPerfil, PathO.ToString, ParteRuta(RespuestaWS(X).IdDocto), Nomdinamico, Ext, msg) = False Then
                                        Log_App(Name_Config, "Mover ", RespuestaWS(X).IdDocto & "." & Ext, "Guardar_RespuestaWS", "Fallo", msg)
                                        If Bandera_CEmail = True Then
                                            Err_Mail = True
                                            AcumularEmail(msg)
                                        End If
                                    End If
                                Else
                                    Log_App(Name_Config, "Descargados", RespuestaWS(X).IdDocto, "Guardar_RespuestaWS", "Ok", "No se descargo ningun archivo de este documento ")
                                End If
                            Else
                                ' The column name is Ext itself (TXT, PDF, XML or COM), so the
                                ' downloaded table needs a true/false column for each of these.
                                Dim sqlU As String = " update " & DB_Name_Descargados & " set " & Ext & "= true where Iddocto='" & _
                                                        SqlTexto(RespuestaWS(X).IdDocto) & "' and Rfc_Receptor='" & SqlTexto(RespuestaWS(X).RFC_Receptor) & "' and Perfil='" & SqlTexto(Name_Config) & "'"
                                If EjecutaQuery(sqlU, msg) = False Then
                                    Log_App(Name_Config, "Actualizando BD ", RespuestaWS(X).IdDocto, "Guardar_RespuestaWS", "Fallo", "Al hacer la actualizacion de archivo descargado " & msg)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail("Error al actualizar base de datos " & msg)
                                    End If
                                End If

                                ' Ordenar por folder los archivos descargados
                                If Mover_DescargadosB(Name_Config, PathPerfil, PathO.ToString, ParteRuta(RespuestaWS(X).IdDocto), Nomdinamico, Ext, msg) = False Then
                                    Log_App(Name_Config, "Mover ", RespuestaWS(X).IdDocto, "Guardar_RespuestaWS", "Fallo", msg)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail(msg)
                                    End If
                                End If

                            End If

                            Procesados = Procesados + 1
                        End If
                    End If
                    ' BxComent is only set for Y = 3, and it is cleared here so that the next
                    ' document starts on the download branch.
                    BxComent = False
                Next
                ' The bar advances once per document, after all of its formats have been handled.
                CFDMain.ToolStripProgressBar1.Value = X + 1
            Next
            CFDMain.ToolStripProgressBar1.Value = 0
            Guardar_RespuestaWS = True
        Catch ex As Exception
            msg = ex.Message
            Guardar_RespuestaWS = False
        End Try
    End Function


    ''' <summary>
    ''' Counts the downloaded rows for one document in one profile and returns that count in
    ''' registro. The result is True whenever the count could be read, with msg describing whether
    ''' the row exists. It is False, with the error in msg, when the query fails.
    ''' </summary>
    Private Shared Function BuscandoEnDescargados(ByVal IdDocto As String, ByVal RFC_Receptor As String, _
                                                   ByVal Perfil As String, ByRef msg As String, ByRef registro As Integer) As Boolean
        Try
            If EjecutaQueryContar("Select count(1) from " & DB_Name_Descargados & " where Iddocto='" & SqlTexto(IdDocto) & _
                                  "' and Rfc_Receptor='" & SqlTexto(RFC_Receptor) & "' and Perfil='" & SqlTexto(Perfil) & "'", _
                                  registro, msg) = False Then
                msg = "Error al buscar en BD descargados " & msg
                BuscandoEnDescargados = False
                Exit Function
            Else
                If registro = 0 Then
                    msg = "El registro no existe en BD descargados "
                Else
                    msg = "El registro ya existe en BD descargados"
                End If
                BuscandoEnDescargados = True
            End If
        Catch ex As Exception
            msg = "Error al buscar en BD descargados " & ex.Message
            BuscandoEnDescargados = False
        End Try
    End Function


    ''' <summary>
    ''' Downloads one file into Path_desc, naming it IdDocumento.Formato with both parts passed
    ''' through ParteRuta. Only thrown exceptions are retried, up to Intentos times with a Dormir
    ''' pause. A refused reply, a size mismatch or a write error returns False at once. Success
    ''' requires the size on disk to equal PesoArchivo. A stop request returns True.
    ''' </summary>
    Private Shared Function WS_Descarga(ByVal Perfil As String, ByVal Path_desc As String, _
                                        ByVal Wsuser As CFDWEB.ClassUsuario, ByVal WSDescarga As CFDWEB.ClassDescarga, _
                                        ByRef MsgE As String) As Boolean
        Dim Intento As Integer = 0
        Dim Tamano_P As Long
        Dim Msg_BorrarExcepcion As String = ""
        Dim ResDW As New CFDWEB.ClassRespDescargaCFD
        Dim Nomarch As String
        Dim ProxyG As WebProxy
        'Declaramos los objetos
        Dim obj As New CFDWEB.Service

        Try
            'Realizamos la llamada al WS de descarga
            While Intento < Intentos

                Try

                    ' The target folder is created again on each attempt, before the service is
                    ' called.
                    CreaEstaCarpeta(Path_desc)
                    obj.Url = WSP
                    obj.Timeout = TimerWS

                    Application.DoEvents()
                    'Verificamos si tenemos que enviar parámetros de proxy
                    If Bandera_CProxy = True Then
                        Try
                            ProxyG = New WebProxy
                            ConexionProxy.Conexion_P(Config_P, ProxyG)
                            obj.Proxy = ProxyG
                        Catch ex As Exception
                            MsgE = "Error en el proxy. " & ex.Message
                            WS_Descarga = False
                            Exit Function
                        End Try
                    End If

                    'Generar Nombre Archivo
                    Nomarch = ParteRuta(WSDescarga.IdDocumento) & "." & ParteRuta(WSDescarga.Formato)
                    ' Retries are written to the download log and the list box, so repeated
                    ' attempts on one file can be seen.
                    If Intento > 0 Then
                        Log_Descarga(Perfil, "Reintentando descarga", Nomarch, "WS_Descarga", "", "")
                        VerInfo(1, CFDMain.ListBox1, "Reintentando Descarga " & Nomarch)
                    End If

                    If Bandera_Stop = True Then
                        Log_App(Perfil, "Detener aplicación", "", "WS_Descarga", "Ok", Stop_String)
                        WS_Descarga = True
                        Exit Function
                    End If
                    ResDW = obj.DescargaCFD(Wsuser, WSDescarga)

                    'Validamos la respuesta del WS de descarga
                    If ResDW.Estatus = True Then
                        ' nombre se define arriba
                        If EliminarArchivos(Path_desc, Nomarch, Msg_BorrarExcepcion) = False Then
                            Log_Descarga(Perfil, "Eliminar archivo", Nomarch, "WS_Descarga", "Fallo", "No se elimino el archivo en " & Path_desc & " " & Msg_BorrarExcepcion)
                        End If
                        'Cambiamos forma de descargar archivo
                        Dim Stream_in As FileStream = New FileStream(Path_desc & Nomarch, FileMode.OpenOrCreate, FileAccess.Write)

                        Try
                            Dim Buf As Byte()
                            Buf = ResDW.Archivo

                            ' The whole buffer is written and the stream closed before Info_file
                            ' reads the size, so the check sees the final length.
                            Stream_in.Write(Buf, 0, Buf.Length)
                            Stream_in.Close()
                            Log_Descarga(Perfil, "Descargado", Nomarch, "WS_Descarga", "Ok", "En la Carpeta " & Path_desc)

                            If Info_file(Path_desc, Nomarch, Tamano_P, MsgE) = False Then
                                MsgE = "Error al validar archivo " & Path_desc & Nomarch & " " & MsgE
                                WS_Descarga = False
                                Exit Function
                            End If

                            ' Example: PesoArchivo 2048 with 2048 bytes on disk succeeds. With
                            ' 2000 bytes on disk the partial file is deleted and the call fails
                            ' without another attempt.
                            If ResDW.PesoArchivo = Tamano_P Then
                                VerInfo(1, CFDMain.ListBox1, "Descargado   " & Nomarch & "  OK")
                                MsgE = "Archivo descargado correctamente " & Nomarch
                                WS_Descarga = True
                                Exit Function
                            Else
                                'Borramos el archivo.
                                If EliminarArchivos(Path_desc, Nomarch, Msg_BorrarExcepcion) = False Then
                                    Log_Descarga(Perfil, "Eliminar archivo", Nomarch, "WS_Descarga", "Fallo", "No se elimino el archivo en " & Path_desc & " " & Msg_BorrarExcepcion)
                                End If
                                MsgE = "El archivo no se descargo correctamente. " & Path_desc & Nomarch
                                WS_Descarga = False
                                Exit Function
                            End If

                        Catch ex As Exception
                            ' A write error closes the stream and returns False without a retry.
                            ' The partial file, if any, is left in place.
                            MsgE = "Error al escribir documento en disco. " & ex.Message & " del Documento " & WSDescarga.IdDocumento & "." & WSDescarga.Formato
                            Stream_in.Close()
                            WS_Descarga = False
                            Exit Function
                        End Try
                    Else
                        ' A reply with Estatus False is returned as a failure with the service's
                        ' message and is not retried.
                        MsgE = "No se pudo descargar del documento. " & Nomarch & " " & ResDW.Mensaje
                        WS_Descarga = False
                        Exit Function
                    End If

                Catch ex As Exception
                    ' A thrown call waits, counts the attempt, logs it, and tries again unless a
                    ' stop was requested. If every attempt throws, the loop ends, the function
                    ' returns its default value False, and MsgE holds the last error.
                    If Not Sleep(Dormir) Then
                    End If
                    Intento += 1
                    MsgE = "Error en la función de descarga. " & ex.Message
                    Log_Descarga(Perfil, "Descargando ", WSDescarga.IdDocumento & "." & WSDescarga.Formato, "WS_Descarga", "Fallo", MsgE)
                    If Bandera_Stop = True Then
                        Log_App(Perfil, "Detener aplicación", "", "WS_Descarga", "Ok", Stop_String)
                        WS_Descarga = True
                        Exit Function
                    End If
                End Try
            End While
        Catch ex As Exception
            MsgE = "Error en la función de descarga. " & ex.Message & " del documento " & WSDescarga.IdDocumento & "." & WSDescarga.Formato
            WS_Descarga = False
        End Try
    End Function


    ''' <summary>
    ''' Sends, in one ActualizaCFD call, a batch built from Lista_DescargaBD (tipo 1) or
    ''' Lista_DescargaNO (tipo 2), then updates the local tables for each confirmed item. The
    ''' Actualizar argument is replaced by the list's own bound. With nothing to send it returns
    ''' True with a message. Replies are matched by position: Contenido(V) answers Miobjeto_A(V).
    ''' </summary>
    Public Shared Function ActualizacionBD(ByVal tipo As Integer, ByVal Perfil As String, ByVal Wsuser As CFDWEB.ClassUsuario, ByVal Actualizar As Integer, ByRef Msg As String) As Boolean

        Dim Miobjeto_A() As CFDWEB.ClassActualiza = Nothing
        Dim V As Integer
        Dim Intento, B As Integer
        Dim objA As New CFDWEB.Service
        Dim ProxyG As WebProxy
        Dim ResA As CFDWEB.ClassRespActualizaCFD
        Dim MSgE As String
        Dim Ultimo As Integer = -1
        Dim Vacio As Boolean
        Dim Qstring As String
        Dim strng As String
        Dim strng_encontrado As String
        Try
            'Creamos la tabla con los datos que se requieren 
            Intento = 0
            objA.Url = WSP

            'Verificamos si tenemos que enviar parámetros de proxy
            If Bandera_CProxy = True Then
                Try
                    ProxyG = New WebProxy
                    ConexionProxy.Conexion_P(Config_P, ProxyG)
                    objA.Proxy = ProxyG
                Catch ex As Exception
                    Msg = "Error en el proxy. " & ex.Message
                    Return False
                End Try
            End If

            Try
                ' Actualizar becomes the last index of the chosen list.
                If tipo = 1 Then
                    '________>> Modificacion 
                    Actualizar = Lista_DescargaBD.Length - 1
                Else
                    Actualizar = Lista_DescargaNO.Length - 1
                End If

                For V = 0 To Actualizar
                    Application.DoEvents()
                    If tipo = 1 Then
                        ' An entry whose Formato, IdDocumento and RFC_Receptor are all empty is
                        ' left out. Ultimo counts only the kept entries, so Miobjeto_A has no
                        ' gaps: list entries 0 and 2 become request entries 0 and 1.
                        Vacio = String.IsNullOrEmpty(Lista_DescargaBD(V).Formato) And _
                            String.IsNullOrEmpty(Lista_DescargaBD(V).IdDocumento) And String.IsNullOrEmpty(Lista_DescargaBD(V).RFC_Receptor)

                        If Vacio = True Then Continue For
                        Ultimo = Ultimo + 1
                        ReDim Preserve Miobjeto_A(Ultimo)
                        Miobjeto_A(Ultimo) = New CFDWEB.ClassActualiza
                        Miobjeto_A(Ultimo).Formato = Lista_DescargaBD(V).Formato
                        Miobjeto_A(Ultimo).IdDocumento = Lista_DescargaBD(V).IdDocumento
                        Miobjeto_A(Ultimo).RFC_Receptor = Lista_DescargaBD(V).RFC_Receptor

                    Else
                        Vacio = String.IsNullOrEmpty(Lista_DescargaNO(V).Formato) And _
                           String.IsNullOrEmpty(Lista_DescargaNO(V).IdDocumento) And String.IsNullOrEmpty(Lista_DescargaNO(V).RFC_Receptor)

                        If Vacio = True Then Continue For
                        Ultimo = Ultimo + 1
                        ReDim Preserve Miobjeto_A(Ultimo)
                        Miobjeto_A(Ultimo) = New CFDWEB.ClassActualiza
                        Miobjeto_A(Ultimo).Formato = Lista_DescargaNO(V).Formato
                        Miobjeto_A(Ultimo).IdDocumento = Lista_DescargaNO(V).IdDocumento
                        Miobjeto_A(Ultimo).RFC_Receptor = Lista_DescargaNO(V).RFC_Receptor

                    End If
                Next
            Catch ex As Exception
                ' An exception while building stops the copy and keeps its message in Msg.
                ' Whatever was gathered up to that point is still used below.
                Msg = ex.Message
            End Try

            ' Actualizar is reset to the last index of the request, so that the reply loop covers
            ' the same positions.
            Actualizar = Miobjeto_A.Length - 1
            If Ultimo < 0 Then
                Msg = "No hay registros a actualizar."
                Return True
            End If

            While Intento < Intentos

                Try
                    ' The timeout is applied again on each attempt.
                    objA.Timeout = TimerWS
                    ResA = objA.ActualizaCFD(Wsuser, Miobjeto_A)

                    MSgE = "Recibiendo respuesta (Pendientes)  "

                    'Validamos la respuesta
                    If ResA.Encabezado.Estatus = True Then
                        ' A good header is logged first. Each item's own Estatus then decides what
                        ' happens to the local rows for that item.
                        Log_App(Perfil, "Actualizacion (Pendientes)", "", "ActualizacionBD", "Ok", MSgE & ResA.Encabezado.Mensaje)

                        For V = 0 To Actualizar

                            strng = ResA.Contenido(V).IdDocumento & "." & ResA.Contenido(V).Formato
                            If ResA.Contenido(V).Estatus = False Then
                                strng_encontrado = "Error al actualizar  documento " & ResA.Contenido(V).Mensaje
                                Log_App(Perfil, "Actualizacion (Pendientes)", strng, "ActualizacionBD", "Fallo", strng_encontrado)
                            Else
                                Log_App(Perfil, "Actualizacion (Pendientes)", strng, "ActualizacionBD", "Ok", "Actualización exitosa.")
                                ' For tipo 1, a confirmed entry leaves the not-updated table,
                                ' matched by id, RFC, format and profile. Errors from EjecutaQuery
                                ' only end up in Msg.
                                If tipo = 1 Then

                                    '   Eliminar actualizado
                                    Qstring = "Delete from " & DB_Name_NoActualizado & " where iddoc='" & SqlTexto(ResA.Contenido(V).IdDocumento) & "' and rfc_receptor='" & SqlTexto(ResA.Contenido(V).RFC_Receptor) & _
                                        "' and formato ='" & SqlTexto(ResA.Contenido(V).Formato) & "' and perfil= '" & SqlTexto(Perfil) & "'"
                                    EjecutaQuery(Qstring, Msg)
                                Else
                                    ' Verificar que este en true antes para borrarlo y pasarlo a no actualizados

                                    BuscandoEnDescargados(ResA.Contenido(V).IdDocumento, ResA.Contenido(V).RFC_Receptor, Perfil, Msg, B)

                                    ' For tipo 2, if the document still has no downloaded row, the
                                    ' SQL kept in the query column of its not-downloaded row is
                                    ' run to create that row. Afterwards the format column is set
                                    ' and the pending row is deleted.
                                    If B = 0 Then
                                        Dim QStringE As String = ""
                                        If EjecutaQuerySql("Select query from " & DB_Name_NoDescargados & " where  descargado = true and mover= true and Rfc_Receptor='" & SqlTexto(Trim(ResA.Contenido(V).RFC_Receptor)) & "' and Formato='" & _
                                            SqlTexto(Trim(ResA.Contenido(V).Formato)) & "' and iddocto='" & SqlTexto(Trim(ResA.Contenido(V).IdDocumento)) & "'", QStringE, Msg) = True Then
                                            EjecutaQuery(QStringE, Msg)
                                        End If
                                    End If

                                    ' The format is used as a column name, so the update is only
                                    ' built when it is not empty.
                                    If ResA.Contenido(V).Formato <> "" Then
                                        Qstring = "update " & DB_Name_Descargados & " set " & ResA.Contenido(V).Formato & "= true  where  IdDocto='" & SqlTexto(ResA.Contenido(V).IdDocumento) & _
                                            "' and rfc_receptor='" & SqlTexto(ResA.Contenido(V).RFC_Receptor) & "' and perfil= '" & SqlTexto(Perfil) & "'"
                                        EjecutaQuery(Qstring, Msg)
                                    End If

                                    Qstring = "Delete from " & DB_Name_NoDescargados & " where iddocto='" & SqlTexto(ResA.Contenido(V).IdDocumento) & "' and rfc_receptor='" & SqlTexto(ResA.Contenido(V).RFC_Receptor) & _
                                        "' and formato ='" & SqlTexto(ResA.Contenido(V).Formato) & "' and perfil= '" & SqlTexto(Perfil) & "'"
                                    EjecutaQuery(Qstring, Msg)
                                End If

                            End If
                        Next
                        ' True is returned once every reply has been handled. Per-item database
                        ' errors are not reported beyond Msg.
                        Return True
                    Else
                        ' A refused header returns False without a retry.
                        MSgE = "Error respuesta del WS (Actualizar)" & ResA.Encabezado.Mensaje
                        ActualizacionBD = False
                        Exit Function
                    End If

                Catch ex As Exception
                    ' A thrown call waits Dormir, counts the attempt and logs the error.
                    If Not Sleep(Dormir) Then
                    End If
                    Intento += 1
                    MSgE = "Error al actualizar fechas en WS " & ex.Message
                    Log_App(Perfil, "Actualizando", "", "ActualizacionBD", "Fallo", MSgE)
                End Try
                ' Intento is set to hasta after every attempt, whether it threw or not. Whether
                ' the loop runs again therefore depends on how hasta compares with Intentos.
                Intento = hasta
            End While

            ' Only a call that threw gets here.
            Msg = MSgE
            Return False

        Catch ex As Exception
            Msg = "Error al actualizar fechas desde la BD " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' PathO here is the source folder (the temporary one) and PathD is the destination. The file
    ''' Nameo.EXT is moved to PathD as name_new.EXT when FormatosD is PDF, TXT or XML. Any other
    ''' value, such as "COM", moves nothing. A failed move is logged and the function still returns
    ''' True; only an exception returns False.
    ''' </summary>
    Private Shared Function Mover_DescargadosB(ByVal perfil As String, ByVal PathO As String, ByVal PathD As String, ByVal Nameo As String, _
                                         ByVal name_new As String, ByVal FormatosD As String, _
                                         ByRef msg As String) As Boolean
        Dim Path_org As String
        Dim Path_des As String

        Try
            CreaEstaCarpeta(PathD)

            If FormatosD = "PDF" Then
                Path_org = Nameo & ".PDF"
                Path_des = name_new & ".PDF"
                'Movemos los archivos

                If MueveArchivo(PathO, Path_org, PathD, Path_des, msg) = False Then
                    Log_App(perfil, "Mover archivo", Path_org, "Mover_DescargadosB", "Fallo", msg)
                End If
            End If

            If FormatosD = "TXT" Then
                Path_org = Nameo & ".TXT"
                Path_des = name_new & ".TXT"
                'Movemos los archivos

                If MueveArchivo(PathO, Path_org, PathD, Path_des, msg) = False Then
                    Log_App(perfil, "Mover archivo", Path_org, "Mover_DescargadosB", "Fallo", msg)
                End If
            End If

            If FormatosD = "XML" Then
                Path_org = Nameo & ".XML"
                Path_des = name_new & ".XML"
                'Movemos los archivos

                If MueveArchivo(PathO, Path_org, PathD, Path_des, msg) = False Then
                    Log_App(perfil, "Mover archivo", Path_org, "Mover_DescargadosB", "Fallo", msg)
                End If
            End If


        Catch ex As Exception
            msg = ex.Message
            Mover_DescargadosB = False
            Exit Function
        End Try
        Mover_DescargadosB = True

    End Function


    ''' <summary>
    ''' Reports read dates for the entries in Lista_DescargaB in one ActualizaCFD call, then deletes
    ''' each confirmed row from the not-updated table. The Actualizar argument is replaced by the
    ''' list's own bound. A refused header, or a list with nothing to send, returns False with a
    ''' message. A stop request returns True.
    ''' </summary>
    Private Shared Function Actualizar_FechaB(ByVal wsuser As CFDWEB.ClassUsuario, ByVal Actualizar As Integer, ByVal Perfil As String, ByRef Msge As String) As Boolean

        Dim Miobjeto_A() As CFDWEB.ClassActualiza = Nothing
        Dim V As Integer
        Dim Intento As Integer
        Dim objA As New CFDWEB.Service
        Dim ProxyG As System.Net.WebProxy
        Dim Ultimo As Integer = -1
        Dim Vacio As Boolean
        Dim Qstring As String
        Dim strng As String
        Dim strng_buscado As String
        Dim resA As CFDWEB.ClassRespActualizaCFD
        Dim Vx As Integer

        'Inicializamos el reintento
        Try
            Intento = 0
            objA.Url = WSP

            'Verificamos si tenemos que enviar parámetros de proxy
            If Bandera_CProxy = True Then
                Try
                    ProxyG = Nothing
                    ConexionProxy.Conexion_P(Config_P, ProxyG)
                    objA.Proxy = ProxyG
                Catch ex As Exception
                    Msge = "Error en el proxy. " & ex.Message
                    Return False
                End Try
            End If

            'Generando el contenido de las variables para actualizar _________Modificacion 
            Try
                Actualizar = Lista_DescargaB.Length - 1
                For V = 0 To Actualizar
                    ' An entry whose three fields are all empty is skipped. Ultimo counts only the
                    ' kept entries, so the request has no gaps.
                    Vacio = String.IsNullOrEmpty(Lista_DescargaB(V).Formato) And _
                            String.IsNullOrEmpty(Lista_DescargaB(V).IdDocumento) And _
                            String.IsNullOrEmpty(Lista_DescargaB(V).RFC_Receptor)

                    If Vacio = True Then Continue For
                    Application.DoEvents()
                    Ultimo = Ultimo + 1
                    ReDim Preserve Miobjeto_A(Ultimo)
                    Miobjeto_A(Ultimo) = New CFDWEB.ClassActualiza
                    Miobjeto_A(Ultimo).Formato = Lista_DescargaB(V).Formato
                    Miobjeto_A(Ultimo).IdDocumento = Lista_DescargaB(V).IdDocumento
                    Miobjeto_A(Ultimo).RFC_Receptor = Lista_DescargaB(V).RFC_Receptor

                    ' A stop during building returns True without calling the service.
                    If Bandera_Stop = True Then
                        Log_App(Perfil, "Detener aplicación", "", "Actualizar_FechaB", "Ok", Stop_String)
                        Return True

                    End If
                Next
            Catch ex As Exception
                Msge = ex.Message
            End Try
            'Ahora ya podemos llamar al WS para actualizar la fecha de lectura
            While Intento < Intentos

                Try
                    ' With no kept entries the function returns False and a message. Principal_WS
                    ' logs and mails that as an update failure.
                    If Ultimo < 0 Then
                        Msge = "No hay documentos a actualizar "
                        Return False
                    End If
                    Actualizar = Ultimo
                    objA.Timeout = TimerWS

                    resA = objA.ActualizaCFD(wsuser, Miobjeto_A)
                    strng_buscado = "Recibiendo respuesta de actualizacion de fecha"
                    VerInfo(1, CFDMain.ListBox1, strng_buscado)
                    If resA.Encabezado.Estatus = True Then
                        ' Vx is the count shown to the user, one more than the last index: a last
                        ' index of 4 shows "Registros a actualizar(5)".
                        Vx = Actualizar + 1
                        VerInfo(1, CFDMain.ListBox1, "Registros a actualizar(" & Vx & ")")
                        Log_App(Perfil, "Actualizando", "", "Actualizar_FechaB", "Ok", "Actualizacion de fecha de lectura WS " & resA.Encabezado.Mensaje)
                        For V = 0 To Actualizar

                            ' Comment entries come back with Formato "COM" and are logged under
                            ' IdDocto_COM.TXT. Other entries are logged as IdDocto.Formato.
                            If resA.Contenido(V).Formato = "COM" Then
                                strng = resA.Contenido(V).IdDocumento & "_" & resA.Contenido(V).Formato & ".TXT"
                            Else

                                strng = resA.Contenido(V).IdDocumento & "." & resA.Contenido(V).Formato
                            End If

                            ' A refused item is mailed and logged, and its row stays in the
                            ' not-updated table. Buscando_Fechas_Actualizar offers it again on a
                            ' later pass if its file still exists.
                            If resA.Contenido(V).Estatus = False Then
                                Msge = "Error al actualizar documento. " & resA.Contenido(V).Mensaje
                                If Bandera_CEmail = True Then
                                    Err_Mail = True
                                    AcumularEmail(Msge)
                                End If
                                Log_App(Perfil, "Actualizando", strng, "Actualizar_FechaB", "Fallo", Msge)
                            Else
                                Msge = "Documento actualizado " & strng
                                Log_App(Perfil, "Actualizando", strng, "Actualizar_FechaB", "Ok", Msge)
                                '   Eliminar actualizado
                                Qstring = "Delete from " & DB_Name_NoActualizado & " where iddoc='" & SqlTexto(resA.Contenido(V).IdDocumento) & "' and rfc_receptor='" & SqlTexto(resA.Contenido(V).RFC_Receptor) & _
                                    "' and formato ='" & SqlTexto(resA.Contenido(V).Formato) & "' and perfil= '" & SqlTexto(Perfil) & "'"

                                ' A failed delete is logged and mailed. The item stays in the
                                ' table and may be reported again later.
                                If EjecutaQuery(Qstring, Msge) = False Then
                                    Log_App(Perfil, "Actualizando", strng, "Actualizar_FechaB", "Fallo", "Error al actualizar BD" & Msge)
                                    If Bandera_CEmail = True Then
                                        Err_Mail = True
                                        AcumularEmail("Error al actualizar BD" & Msge)
                                    End If
                                End If

                            End If
                        Next
                        Return True
                    Else
                        Msge = "Error al recibir respuesta del WS (Actualizar)" & resA.Encabezado.Mensaje
                        Return False
                    End If
                Catch ex As Exception
                    ' A thrown call waits Dormir, counts the attempt and logs the error. A stop
                    ' request returns True.
                    If Not Sleep(Dormir) Then
                    End If
                    Intento += 1

                    Msge = "Error al actualizar fechas en WS " & ex.Message
                    Log_App(Perfil, "Actualizando", "", "Actualizar_FechaB", "Fallo", Msge)
                    If Bandera_Stop = True Then
                        Log_App(Perfil, "Detener aplicación", "", "Actualizar_FechaB", "Ok", Stop_String)
                        Return True

                    End If
                End Try
                ' Intento is set to hasta after every attempt, so whether the loop repeats depends
                ' on how hasta compares with Intentos.
                Intento = hasta
            End While

        Catch ex As Exception
            Msge = "Error al actualizar fechas en WS " & ex.Message
            Return False
        End Try
    End Function

    'Buscamos en la tabla que se genera para actualizar las diferencias. previa descarga, ya que
    'al descargar solo hay que validar los archivos no descargados que fueron borrador del disco.
    ' Y no por otra cuestion, los cambios sobre fecha de lectura, se hace a nivel DB.


    Private Shared Function Actualizar_FechaDB(ByVal wsUSUER As CFDWEB.ClassUsuario, ByVal Perfil As String, ByRef MsgE As String) As Boolean
        'encontrar total de registros
        Dim Limits As Integer

        ' Before a pass queries the service, this reports the read dates still owed for files kept
        ' on disk by earlier runs, using ActualizacionBD with tipo 1.
        Dim MsgBD As String = ""
        Dim Vx As Class_Actualizar_Descargados() = Nothing
        Dim sqlBD As String
        Dim xA As Integer
        Dim Limitop As Integer

        Try
            ' EjecutaQuerySelectActualiza returns the profile's rows in Vx, with Limits as the
            ' last index.
            sqlBD = "Select iddoc,rfc_receptor,formato,PathD,NombreA  from " & DB_Name_NoActualizado & _
                " Where perfil= '" & SqlTexto(Perfil) & "'"

            If EjecutaQuerySelectActualiza(sqlBD, Vx, Limits, MsgBD) = False Then
                MsgE = MsgBD
                Return False
            End If
            'Buscamos si existe en el disco local para saber si esta bien descargado 
            Limitop = -1
            ' llenamos la varible con el nombre del archivo
            If Limits >= 0 Then
                'Primero buscamos si existe el archivo físico
                For xA = 0 To Limits
                    ' A row is sent only if its file is still found at PathD plus NombreF exactly
                    ' as stored, with no comment-name mapping. The row of a missing file is
                    ' deleted, so it is not offered again.
                    If System.IO.File.Exists(Vx(xA).PathD & Vx(xA).NombreF) = True Then
                        ' Si no hay error generamos el uplod
                        Limitop = Limitop + 1
                        ' Limitop is the index in Lista_DescargaBD for this entry. If adding
                        ' fails, it is stepped back so the next file reuses the same slot.
                        If GeneraArrayActualizaBD(Limitop, Vx(xA).FormatoD, Vx(xA).IDDoc, Vx(xA).RFC_ReceptorD, MsgBD) = False Then
                            Log_App(Perfil, "GeneraArrayActualizaBD", Vx(xA).IDDoc & "." & Vx(xA).FormatoD, "Actualizar_FechaDB", "Fallo", "Al generar arreglo a actualizar. " & MsgBD)
                            Limitop = Limitop - 1
                        End If
                    Else
                        Dim Qstring1 As String
                        Qstring1 = "delete from " & DB_Name_NoActualizado & " where iddoc='" & SqlTexto(Vx(xA).IDDoc) & "' and rfc_receptor='" & _
                            SqlTexto(Vx(xA).RFC_ReceptorD) & "' and formato='" & SqlTexto(Vx(xA).FormatoD) & "' and perfil= '" & SqlTexto(Perfil) & "'"

                        If EjecutaQuery(Qstring1, MsgBD) = False Then
                            Log_App(Perfil, "Actualizando", Vx(xA).IDDoc & "." & Vx(xA).FormatoD, "Actualizar_FechaDB", "Fallo", "Error al actualizar BD" & MsgBD)
                        End If
                    End If
                Next

                ' Limits becomes the last filled index, which is -1 when no file was found.
                Limits = Limitop
                If Limits >= 0 Then
                    ' ActualizacionBD with tipo 1 sends the kept entries and deletes each
                    ' confirmed row.
                    If ActualizacionBD(1, Perfil, wsUSUER, Limits, MsgBD) = False Then
                        MsgE = MsgBD
                        Return False
                    Else
                        Log_App(Perfil, "Actualizar (Pendiente)", "", "Principal_WS", "Ok", MsgBD & " (Pendiente)")
                    End If
                End If
            Else
                Log_App(Perfil, "Actualizar (Pendiente)", "", "Principal_WS", "Ok", "No hay actualizaciones pendientes")
            End If
        Catch ex As Exception
            MsgE = ex.Message
            Return False
        End Try
        Return True
    End Function

    'Buscamos si hay fechas pendientes de actualizar en la DB Local 


    Private Shared Function Buscando_Fechas_Actualizar(ByVal perfil As String, ByRef T As Integer, ByRef MsgE As String) As Boolean

        ' Selects the same rows as Actualizar_FechaDB, but only loads them into Lista_DescargaB
        ' for Actualizar_FechaB. It returns through T the last filled index instead of sending
        ' anything.
        Dim MsgBD As String = ""
        Dim Vx As Class_Actualizar_Descargados() = Nothing
        Dim sqlBD As String
        Dim Limitop As Integer
        Dim xA As Integer
        Dim Qstring As String

        Try
            '____________>> Modificado el 12-06-2010
            sqlBD = "Select iddoc,rfc_receptor,formato,PathD,NombreA  from " & DB_Name_NoActualizado & _
                   " Where perfil= '" & SqlTexto(perfil) & "'"

            'Preguntamos cuantas actualizaciones tenemos de reserva
            If EjecutaQuerySelectActualiza(sqlBD, Vx, T, MsgBD) = False Then
                MsgE = MsgBD
                Return False
            End If
            'Buscamos si existe en el disco local para saber si esta bien descargado 

            Limitop = -1
            ' llenamos la varible con el nombre del archivo
            If T >= 0 Then
                'Primero buscamos si existe el archivo físico
                For xA = 0 To T

                    ' A stop request returns True and leaves T at the raw row index from the
                    ' query.
                    If Bandera_Stop = True Then
                        Log_App(perfil, "Detener aplicación", "", "Buscando_Fechas_Actualizar", "Ok", Stop_String)
                        Buscando_Fechas_Actualizar = True
                        Exit Function
                    End If
                    ' buscamos los docos
                    'Agregado para los comentarios
                    If Vx(xA).FormatoD = "COM" Then
                        ' Comment files are looked up under the name Guardar_RespuestaWS gives
                        ' them: NombreF with each dot turned into an underscore, plus ".TXT". For
                        ' example "A_15_R1_987.COM" becomes "A_15_R1_987_COM.TXT".
                        If System.IO.File.Exists(Vx(xA).PathD & Vx(xA).NombreF.Replace(".", "_").Trim & ".TXT") = True Then
                            ' The slot is claimed before the add. A failed add steps it back, so
                            ' the next file reuses the index.
                            Limitop = Limitop + 1
                            ' Si no hay error generamos el uplod
                            If GeneraArrayActualiza(Limitop, Vx(xA).FormatoD, _
                                   Vx(xA).IDDoc, Vx(xA).RFC_ReceptorD, MsgBD) = False Then
                                Log_App(perfil, "GeneraArrayActualiza", "", "Buscando_Fechas_Actualizar", "fallo", "msg")
                                Limitop = Limitop - 1
                            End If
                        Else
                            Qstring = "delete from " & DB_Name_NoActualizado & " where iddoc='" & SqlTexto(Vx(xA).IDDoc) & "' and rfc_receptor='" & _
                               SqlTexto(Vx(xA).RFC_ReceptorD) & "' and formato='" & SqlTexto(Vx(xA).FormatoD) & "' and perfil= '" & SqlTexto(perfil) & "'"

                            If EjecutaQuery(Qstring, MsgBD) = False Then
                                Log_App(perfil, "Borrando", "", "Buscando_Fechas_Actualizar", "Fallo", "Error al Borrar el Registro " & MsgBD)
                            End If
                        End If
                    Else
                        ' Any other format is checked at PathD plus NombreF as stored.
                        If System.IO.File.Exists(Vx(xA).PathD & Vx(xA).NombreF) = True Then
                            Limitop = Limitop + 1
                            ' Si no hay error generamos el uplod
                            If GeneraArrayActualiza(Limitop, Vx(xA).FormatoD, _
                                   Vx(xA).IDDoc, Vx(xA).RFC_ReceptorD, MsgBD) = False Then
                                Log_App(perfil, "GeneraArrayActualiza", "", "Buscando_Fechas_Actualizar", "fallo", "msg")
                                Limitop = Limitop - 1
                            End If
                        Else
                            ' A file no longer on disk has its row deleted, so its read date is
                            ' never reported.
                            Qstring = "delete from " & DB_Name_NoActualizado & " where iddoc='" & SqlTexto(Vx(xA).IDDoc) & "' and rfc_receptor='" & _
                               SqlTexto(Vx(xA).RFC_ReceptorD) & "' and formato='" & SqlTexto(Vx(xA).FormatoD) & "' and perfil= '" & SqlTexto(perfil) & "'"

                            If EjecutaQuery(Qstring, MsgBD) = False Then

                                Log_App(perfil, "Borrando", "", "Buscando_Fechas_Actualizar", "Fallo", "Error al Borrar el Registro " & MsgBD)

                            End If
                        End If
                    End If     ''' Fin de comentario
                Next

                ' T becomes the last kept index, or -1 when no file was found, which Principal_WS
                ' reads as nothing to report.
                T = Limitop
            Else
                ' When the query returned no rows, T keeps the value EjecutaQuerySelectActualiza
                ' gave it.
                Log_App(perfil, "Buscando", "", "Buscando_Fechas_Actualizar", "Ok", "No hay actualizaciones pendientes")
            End If
            Return True

        Catch ex As Exception
            MsgE = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reports the retried downloads that are flagged both downloaded and moved. It loads them into
    ''' Lista_DescargaNO and calls ActualizacionBD with tipo 2, which then writes the downloaded
    ''' flags and removes the pending rows. With no such rows it logs and returns True.
    ''' </summary>
    Private Shared Function ActualizandoFLosNoDescargados(ByVal wsUSUER As CFDWEB.ClassUsuario, _
                                                          ByVal name_config As String, ByRef msge As String) As Boolean
        Dim Limits As Integer
        Dim Vx As Class_Actualizar_DescargadosNo() = Nothing
        Dim MsgNo As String = ""
        Dim sqlBD As String
        Dim xA As Integer


        Try
            'Buscamos si hay documentos a actualizar y si ya se movieron 
            sqlBD = "Select IdDocto,Rfc_Receptor,Formato from " & DB_Name_NoDescargados & _
                   " where Perfil= '" & SqlTexto(name_config) & "' and descargado = true and mover= true"

            'Preguntamos cuantas actualizaciones tenemos de reserva
            If EjecutaQuerySelectActualizaNo(sqlBD, Vx, Limits, MsgNo) = False Then
                msge = MsgNo
                Return False
            End If
            ' Limits is the last row index, so a negative value means no rows.
            If Limits < 0 Then
                Log_App(name_config, "Actualizando (No Descargados)", "", "Principal_WS", "Ok", "No hay actualizaciones pendientes")
                Return True
            End If
            ' Pasamos los datos 
            For xA = 0 To Limits
                ' The indices follow xA directly. After the last call, Lista_DescargaNO holds
                ' exactly Limits + 1 entries, and any longer list from before is trimmed. A failed
                ' add is only logged.
                If GeneraArrayActualizaBDNo(xA, Vx(xA).FormatoD, Vx(xA).IDDoc, Vx(xA).RFC_ReceptorD, MsgNo) = False Then
                    Log_App(name_config, "GeneraArrayActualizaBDNo", "", "Principal_WS", "Fallo", "(No Descargados) " & MsgNo)
                End If
            Next

            ' Limits is passed, but ActualizacionBD recomputes the count from Lista_DescargaNO.
            If ActualizacionBD(2, name_config, wsUSUER, Limits, MsgNo) = False Then
                msge = MsgNo
                Return False
            Else
                Log_App(name_config, "Actualizando (No Descargados)", "", "Principal_WS", "Ok", MsgNo & " (No Descargados)")
            End If
        Catch ex As Exception
            msge = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' ReDim Preserve to y resizes the list to y + 1 elements, keeping the earlier ones and
    ''' dropping any beyond. A new entry is then placed at y. When the helper is called with y = 0,
    ''' 1, 2 and so on, the list ends up holding exactly the entries written.
    ''' </summary>
    Private Shared Function GeneraArrayActualizaBD(ByVal y As Integer, ByVal Formato As String, ByVal IdDoc As String, ByVal RFC_Receptor As String, ByRef Msg As String) As Boolean
        Try
            '______________>> Modificacion
            ReDim Preserve Lista_DescargaBD(y)
            Lista_DescargaBD(y) = New Class_Lista_DescargadosBD

            Lista_DescargaBD(y).Formato = Formato
            Lista_DescargaBD(y).IdDocumento = IdDoc
            Lista_DescargaBD(y).RFC_Receptor = RFC_Receptor
            Return True
        Catch ex As Exception
            Msg = ex.Message & " " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same resize-and-fill as GeneraArrayActualizaBD, for the list that ActualizacionBD sends with
    ''' tipo 2.
    ''' </summary>
    Private Shared Function GeneraArrayActualizaBDNo(ByVal y As Integer, ByVal Formato As String, _
                                                     ByVal IdDoc As String, ByVal RFC_Receptor As String, ByRef msg As String) As Boolean
        Try
            ReDim Preserve Lista_DescargaNO(y)
            Lista_DescargaNO(y) = New Class_Lista_DescargadosNO
            Lista_DescargaNO(y).Formato = Formato
            Lista_DescargaNO(y).IdDocumento = IdDoc
            Lista_DescargaNO(y).RFC_Receptor = RFC_Receptor
            Return True
        Catch ex As Exception
            msg = ex.Message & " " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same resize-and-fill, for the list that Actualizar_FechaB sends.
    ''' </summary>
    Private Shared Function GeneraArrayActualiza(ByVal y As Integer, ByVal Formato As String, ByVal IdDoc As String, ByVal RFC_Receptor As String, ByRef msg As String) As Boolean
        Try
            ReDim Preserve Lista_DescargaB(y)
            Lista_DescargaB(y) = New Class_Lista_DescargadosB
            Lista_DescargaB(y).Formato = Formato
            Lista_DescargaB(y).IdDocumento = IdDoc
            Lista_DescargaB(y).RFC_Receptor = RFC_Receptor

            Return True
        Catch ex As Exception
            msg = ex.Message & " " & ex.ToString
            Return False
        End Try
    End Function

    'Buscando los archivos en PDB Local que no fueron descargados

    Private Shared Function DescargandoLosNoDescargados(ByVal Wsuser As CFDWEB.ClassUsuario, ByVal name_config As String, ByRef MSgE As String) As Boolean

        ' Retries every row of the not-downloaded table for this profile, whatever its flags. Each
        ' file is downloaded into the row's origin folder and moved under its final name. The row
        ' is then flagged descargado, and also mover when the move worked. A failed download is
        ' logged and the row is left for the next run. The function returns False only when the
        ' query fails or an exception escapes.
        Dim Limits As Integer
        Dim Vx() As Class_Descargados = Nothing
        Dim TempVT As String
        Dim msg As String = ""
        Dim DownWS As CFDWEB.ClassDescarga
        ' One ClassDescarga is reused for every row. IdDocumento, Formato and RFC_Receptor are
        ' overwritten each time, and RFC_Emisor is never set here.
        DownWS = New CFDWEB.ClassDescarga

        Try
            '___________>> Modificado el 12-06-2010
            Dim sqlBD As String = "Select IdDocto,Rfc_Receptor,Formato,PathO,PathD,NameFile from " & DB_Name_NoDescargados & _
                " where Perfil= '" & SqlTexto(name_config) & "' "

            'Preguntamos si hay elementos que descargar

            If EjecutaQueryNoDescargados(sqlBD, Vx, Limits, msg) = False Then
                MSgE = "Error al consultar los archivos no descargados " & msg
                Return False
            End If

            'Iniciamos la descarga ________

            If Limits >= 0 Then
                For V As Integer = 0 To Limits
                    'Iniciamos el objeto de tipo documento a descargar
                    TempVT = ""

                    DownWS.IdDocumento = Vx(V).idDoc
                    DownWS.Formato = Vx(V).Formato
                    DownWS.RFC_Receptor = Vx(V).RFC_Recep
                    ' TempVT is the name WS_Descarga writes in the origin folder, e.g. "987.PDF".
                    ' It also serves as the source name of the move.
                    TempVT = ParteRuta(DownWS.IdDocumento) & "." & ParteRuta(DownWS.Formato)

                    'Llamamos a la descarga
                    If WS_Descarga(name_config, Vx(V).ROrigen, _
                                   Wsuser, DownWS, msg) = False Then
                        ' No lo pudo descargar
                        Log_App(name_config, "Descarga (Pendiente)", TempVT, "DescargandoLosNoDescargados", "Fallo", "Documento no descargado")
                        VerInfo(0, CFDMain.ListBox1, ETQDesc & TempVT & "    " & "Fallo")
                    Else
                        ' Si lo pudo descargar
                        VerInfo(1, CFDMain.ListBox1, ETQDesc & TempVT & "   " & "OK")
                        Log_App(name_config, "Descarga (Pendiente)", TempVT, "DescargandoLosNoDescargados", "Ok", "Documento descargado")

                        'Movemos los archivos al lugar final
                        If MueveArchivo(Vx(V).ROrigen, TempVT, _
                                        Vx(V).RDestino, ParteRuta(Vx(V).Nombre_N) & "." & ParteRuta(DownWS.Formato), msg) = False Then
                            ' When the move fails, only descargado is set.
                            ' ActualizandoFLosNoDescargados requires mover as well, so this file
                            ' is not reported, and the next run downloads it again.
                            Log_App(name_config, "Mover archivo", TempVT, "DescargandoLosNoDescargados", "Fallo", msg)

                            '__________________>> Modificado el 12-06-2010

                            sqlBD = "update " & DB_Name_NoDescargados & " set descargado = true where IdDocto='" & _
                                SqlTexto(DownWS.IdDocumento) & "' and Rfc_Receptor='" & SqlTexto(DownWS.RFC_Receptor) & "' and Formato='" & _
                                SqlTexto(DownWS.Formato) & "' and perfil ='" & SqlTexto(name_config) & "'"

                        Else
                            'modificamos el registro de la DB Local

                            '_____________>> Modificado el 12-06-2010

                            sqlBD = "update " & DB_Name_NoDescargados & " set descargado=true , Mover=true where IdDocto='" & _
                             SqlTexto(DownWS.IdDocumento) & "' and Rfc_Receptor='" & SqlTexto(DownWS.RFC_Receptor) & "' and Formato='" & _
                             SqlTexto(DownWS.Formato) & "' and perfil ='" & SqlTexto(name_config) & "'"
                        End If

                        ' A failed flag update is only logged. The row stays as it was and is
                        ' retried on the next run.
                        If EjecutaQuery(sqlBD, MSgE) = False Then
                            Log_App(name_config, "Actualizar registro BD", TempVT, "DescargandoLosNoDescargados", "Fallo", MSgE)
                        End If
                    End If
                Next
            Else
                Log_App(name_config, "Descarga (Pendiente)", "", "DescargandoLosNoDescargados", "Ok", "No hay archivos para descargar")
            End If
            ' True is returned even when individual rows failed; their failures are only in the
            ' log.
            Return True

        Catch ex As Exception
            MSgE = "DescargandoLosNoDescargados " & ex.Message
            Return False
        End Try
    End Function
End Class
