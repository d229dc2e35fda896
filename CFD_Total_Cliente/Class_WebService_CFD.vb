''' <summary>
''' Checks a user's credentials against the CFD web service by running a real document query and
''' looking only at whether the service accepted it. Consulta_Usuario reads the service URL from
''' Class_Config and can route the call through a proxy built by ConexionProxy. It takes the CFDi
''' and payroll choices from the checkboxes on the Configuracion_Cfd_Total form. Every failure,
''' including an exception, comes back as a Respuesta rather than being thrown.
''' </summary>
Public Class Class_WebService_CFD

    ''' <summary>
    ''' Holds the result of Consulta_Usuario: Status is True when the service accepted the user, and
    ''' Msg holds the error text, which is empty on success.
    ''' </summary>
    Public Class Respuesta
        Public Status As Boolean
        Public Msg As String
    End Class

    Public Function Consulta_Usuario(ByVal Tipo_usuario As String, ByVal usuario As String, ByVal Password As String, ByVal CredenProxy As ConexionProxy.Credenciales_Proxy, ByVal Ban_proxy As Boolean) As Respuesta
        Dim r As New Respuesta
        Dim msg_error As String = ""
        Try
            Dim objConsulWs As New CFDWEB.Service
            Dim objUsuarioWs As New CFDWEB.ClassUsuario
            Dim objTransacWs As New CFDWEB.ClassTransaccion
            Dim objConsultaWs As New CFDWEB.ClassConsulta
            Dim objDocumentosWS As New CFDWEB.ClassDoc
            Dim objFiltrosWS As New CFDWEB.ClassFiltros
            Dim objRespuestaWS As New CFDWEB.ClassRespConsultaCFD
            Dim URL As String = ""


            URL = Class_Config.LeerUrlWebServices
            objConsulWs.Url = URL
            ' The timeout is in milliseconds, so the call gives up after 60 seconds.
            objConsulWs.Timeout = 60000
            If Ban_proxy = True Then
                ' Proxy setup errors are caught separately, so the message says they came from the
                ' proxy.
                Try
                Dim Proxy As Net.WebProxy = Nothing
                ConexionProxy.Conexion_P(CredenProxy, Proxy)
                objConsulWs.Proxy = Proxy
                Catch ex As Exception
                    r.Status = False
                    r.Msg = "Error en el proxy. " + ex.Message
                    Return r
                End Try
            End If


            ' When neither box is checked, no branch runs and the CFDi and Nomina flags keep the
            ' defaults of the web-service class.
            If CFD_Total_Cliente.Configuracion_Cfd_Total.chkCFDi.Checked = True And CFD_Total_Cliente.Configuracion_Cfd_Total.chkNomina.Checked = False Then
                objTransacWs.CFDi = True
                objTransacWs.Nomina = False
            ElseIf CFD_Total_Cliente.Configuracion_Cfd_Total.chkNomina.Checked = True And CFD_Total_Cliente.Configuracion_Cfd_Total.chkCFDi.Checked = False Then
                objTransacWs.CFDi = False
                objTransacWs.Nomina = True
            ElseIf CFD_Total_Cliente.Configuracion_Cfd_Total.chkCFDi.Checked = True And CFD_Total_Cliente.Configuracion_Cfd_Total.chkNomina.Checked = True Then
                objTransacWs.CFDi = True
                objTransacWs.Nomina = True
            End If

            objUsuarioWs.TipoUsuario = Tipo_usuario
            objUsuarioWs.Usuario = usuario
            objUsuarioWs.Password = Password
            objUsuarioWs.TipoDescarga = objTransacWs

            ' All three document types are switched off, and the date window covers only the three
            ' days before now, which keeps the query small.
            objDocumentosWS.Factura = False
            objDocumentosWS.NCargo = False
            objDocumentosWS.NCredito = False

            objFiltrosWS.FechaProcesoFin = Format(Now(), "yyyy/MM/dd HH:mm:ss")
            objFiltrosWS.FechaProcesoInicio = Format(DateAdd(DateInterval.Day, -3, Now()), "yyyy/MM/dd HH:mm:ss")
            objFiltrosWS.Folio = ""
            objFiltrosWS.NoEmisor = ""
            objFiltrosWS.RFC_Receptor = ""
            objFiltrosWS.Serie = ""
            objFiltrosWS.TipoEnvio = ""

            objConsultaWs.Filtros = objFiltrosWS
            objConsultaWs.Documentos = objDocumentosWS

            objRespuestaWS = objConsulWs.ConsultaCFD(objUsuarioWs, objConsultaWs)

            ' The result depends only on Encabezado.Estatus, and any documents returned are
            ' ignored.
            If objRespuestaWS.Encabezado.Estatus = False Then
                msg_error = "Error al validar usuario. " & objRespuestaWS.Encabezado.Mensaje
                r.Status = False
                r.Msg = msg_error
                Return r
            Else
                r.Status = True
                r.Msg = ""
                Return r
            End If
        Catch ex As Exception
            r.Status = False
            r.Msg = "Error al validar usuario. " & ex.Message
            Return r
        End Try


    End Function
End Class
