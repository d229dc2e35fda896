''' <summary>
''' Checks Class_WebService_CFD.Consulta_Usuario against the local Servicio, started at the URL the
''' client reads from its own configuration so the call reaches it. The service knows only user
''' 1|usuario1|clave1, so both a wrong password and a wrong user type must be refused.
''' </summary>
Public Class UsuarioWSTests
    <Fact>
    Public Sub Consulta_usuario_acepta_credenciales_correctas_y_rechaza_las_erroneas()
        ' Consulta_Usuario takes the URL from the WSP setting (this project's App.config).
        Using Ws As New Servicio(Class_Config.LeerUrlWebServices(), New String() {})
            Dim Consulta As New Class_WebService_CFD
            Dim SinProxy As New ConexionProxy.Credenciales_Proxy
            Dim Respuesta As Class_WebService_CFD.Respuesta = Consulta.Consulta_Usuario("1", "usuario1", "clave1", SinProxy, False)
            Assert.True(Respuesta.Status, Respuesta.Msg)
            Respuesta = Consulta.Consulta_Usuario("1", "usuario1", "otra", SinProxy, False)
            Assert.False(Respuesta.Status)
            Assert.Equal("Error al validar usuario. Usuario, password o tipo de usuario no válido.", Respuesta.Msg)
            Assert.False(Consulta.Consulta_Usuario("2", "usuario1", "clave1", SinProxy, False).Status)
        End Using
    End Sub
End Class
