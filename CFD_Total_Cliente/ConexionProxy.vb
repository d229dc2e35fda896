''' <summary>
''' Builds a System.Net.WebProxy for web-service calls from the address, port and domain credentials
''' held in a Credenciales_Proxy.
''' </summary>
Public Class ConexionProxy

    Public Class Credenciales_Proxy
        Public Usuario_Credential As String
        Public Password_Credential As String
        Public Dominio_Credential As String
        Public Direccion_WebProxy As String
        Public Puerto_WebProxy As Integer

    End Class

    ''' <summary>
    ''' Returns True and sets Prox on success. If building the credential or the proxy throws, it
    ''' returns False and Prox keeps the value it held before.
    ''' </summary>
    Public Shared Function Conexion_P(ByVal Datos_P As Credenciales_Proxy, ByRef Prox As Net.WebProxy) As Boolean
        Try
            Dim netCred As System.Net.NetworkCredential = New System.Net.NetworkCredential(Datos_P.Usuario_Credential, Datos_P.Password_Credential, Datos_P.Dominio_Credential)
            Dim proxyObject1 As System.Net.WebProxy = New System.Net.WebProxy(Datos_P.Direccion_WebProxy, Datos_P.Puerto_WebProxy)
            proxyObject1.Credentials = netCred
            Prox = proxyObject1
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
