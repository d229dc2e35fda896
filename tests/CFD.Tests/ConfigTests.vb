Public Class ConfigTests
    <Fact>
    Public Sub Perfil_guardado_se_lee_con_sus_opciones()
        NuevaCarpeta()
        Dim Msg As String = ""
        Assert.True(Class_Config.GuardarConfigUsuarios_CFD(Perfil("Matriz", "/tmp/matriz"), Msg), Msg)
        Dim Todo As Class_Config.Class_TodoConfig = Nothing
        Assert.True(Class_Config.LeerConfigUsuarios_CFD(Msg, Todo), Msg)
        Assert.Equal(1, Class_Config.Cantidad_usuarios)
        With Todo.C_Cliente(0)
            Assert.Equal("Matriz", .Nombre_Config)
            Assert.Equal(1, .Tipo_usuario)
            Assert.Equal("usuario1", .Usuario)
            Assert.Equal("clave1", .Password)
            Assert.Equal("1", .Activo)
            Assert.True(.DescargaFam.CFDi)
            Assert.False(.DescargaFam.Nomina)
        End With
        Assert.Equal("/tmp/matriz", Todo.C_Descarga(0).Path_DownloadFile)
        Assert.True(Todo.C_Descarga(0).Ordenarx.RFC_NoEmisor)
        Assert.True(Todo.C_Descarga(0).Ordenarx.Transaccion)
        Assert.False(Todo.C_Descarga(0).Ordenarx.Formato)
        Assert.False(Todo.C_Archivos(0).Factura.Todos)
        Assert.True(Todo.C_Archivos(0).Factura.pdf)
        Assert.False(Todo.C_Archivos(0).Factura.txt)
        Assert.True(Todo.C_Archivos(0).Nota_Credito.Todos)
        Assert.True(Todo.C_Archivos(0).Comenta.txt)
    End Sub

    <Fact>
    Public Sub Proxy_guardado_cifrado_se_lee_igual()
        Dim Carpeta As String = NuevaCarpeta()
        Dim Msg As String = ""
        Dim Proxy As New ConexionProxy.Credenciales_Proxy With {
            .Direccion_WebProxy = "127.0.0.1", .Puerto_WebProxy = 8888, .Usuario_Credential = "usuario.proxy",
            .Password_Credential = "clave|ñ 2", .Dominio_Credential = ""}
        Assert.True(Class_Config.Config_ProxyGuardar(Proxy, Msg), Msg)
        Dim Archivo As String = IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig_Proxy))
        Assert.DoesNotContain("usuario.proxy", Archivo)
        Assert.DoesNotContain("8888", Archivo)
        Dim Leido As New ConexionProxy.Credenciales_Proxy
        Assert.True(Class_Config.Config_proxy_Leer(Leido, Msg), Msg)
        Assert.Equal("127.0.0.1", Leido.Direccion_WebProxy)
        Assert.Equal(8888, Leido.Puerto_WebProxy)
        Assert.Equal("usuario.proxy", Leido.Usuario_Credential)
        Assert.Equal("clave|ñ 2", Leido.Password_Credential)
        Assert.Equal("", Leido.Dominio_Credential)
    End Sub
End Class
