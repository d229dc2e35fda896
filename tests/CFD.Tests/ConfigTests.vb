Public Class ConfigTests
    <Fact>
    Public Sub Perfil_guardado_se_lee_con_sus_opciones()
        NuevaCarpeta()
        Dim Msg As String = ""
        ' The returned message is passed as the assert's user message, so a failed call reports
        ' why; the same pattern is used throughout.
        Assert.True(Class_Config.GuardarConfigUsuarios_CFD(Perfil("Matriz", "/tmp/matriz"), Msg), Msg)
        Dim Todo As Class_Config.Class_TodoConfig = Nothing
        Assert.True(Class_Config.LeerConfigUsuarios_CFD(Msg, Todo), Msg)
        ' Cantidad_usuarios is shared state left by the read, so it counts the profiles in this
        ' folder's file only because the folder is new.
        Assert.Equal(1, Class_Config.Cantidad_usuarios)
        ' These are the values Perfil builds by default; checking each one pins the field order
        ' that the save writes and the read parses.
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

        ' The password is not kept as typed; a file saved with it as typed still reads.
        Dim Archivo As String = IO.Path.Combine(General.PathConfig, General.NameConfig)
        ' The file is split on '|', and in this one-profile file field 3 holds the password.
        Dim Campos() As String = IO.File.ReadAllText(Archivo).Split("|"c)
        Assert.NotEqual("clave1", Campos(3))
        Campos(3) = "clave1"
        ' Joining with the same separator rebuilds the line with only field 3 changed, so the read
        ' below differs only in the password's form.
        IO.File.WriteAllText(Archivo, String.Join("|", Campos))
        Assert.Equal("clave1", Leer().C_Cliente(0).Password)
    End Sub

    <Fact>
    Public Sub Proxy_guardado_cifrado_se_lee_igual()
        Dim Carpeta As String = NuevaCarpeta()
        Dim Msg As String = ""
        ' The password holds a '|', an 'ñ' and a space, and the domain is empty, so the separator,
        ' non-ASCII text and an empty field all have to survive the round trip.
        Dim Proxy As New ConexionProxy.Credenciales_Proxy With {
            .Direccion_WebProxy = "127.0.0.1", .Puerto_WebProxy = 8888, .Usuario_Credential = "usuario.proxy",
            .Password_Credential = "clave|ñ 2", .Dominio_Credential = ""}
        Assert.True(Class_Config.Config_ProxyGuardar(Proxy, Msg), Msg)
        ' Carpeta is the folder NuevaCarpeta returned, where the proxy file is written.
        Dim Archivo As String = IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig_Proxy))
        Assert.DoesNotContain("usuario.proxy", Archivo)
        Assert.DoesNotContain("8888", Archivo)
        Dim Leido As New ConexionProxy.Credenciales_Proxy
        ' Leido is a fresh object that the read fills field by field.
        Assert.True(Class_Config.Config_proxy_Leer(Leido, Msg), Msg)
        Assert.Equal("127.0.0.1", Leido.Direccion_WebProxy)
        Assert.Equal(8888, Leido.Puerto_WebProxy)
        Assert.Equal("usuario.proxy", Leido.Usuario_Credential)
        Assert.Equal("clave|ñ 2", Leido.Password_Credential)
        Assert.Equal("", Leido.Dominio_Credential)

        ' The Proxy tab refuses a port above 65535 and keeps the saved settings.
        Using Ventana As New Configuracion_Cfd_Total
            ' 3000000000 is above 65535 and also above Int32.MaxValue (2147483647).
            Ventana.txtProxyServidor.Text = "127.0.0.1" : Ventana.txtProxyPuerto.Text = "3000000000"
            Ventana.txtUsuarioD.Text = "usuario.proxy" : Ventana.txtPassD.Text = "clave"
            ' The click must raise exactly this one message and no other.
            Assert.Equal({"Error en la configuración del proxy"}, Mensajes(Sub() Clic(Ventana.CmdGuardarProxy)))
        End Using
        ' Reading again still gives 8888, so the refused port was never written over the saved
        ' settings.
        Assert.True(Class_Config.Config_proxy_Leer(Leido, Msg), Msg)
        Assert.Equal(8888, Leido.Puerto_WebProxy)
    End Sub

    Private Shared Function Leer() As Class_Config.Class_TodoConfig
        Dim Todo As Class_Config.Class_TodoConfig = Nothing, Msg As String = ""
        Assert.True(Class_Config.LeerConfigUsuarios_CFD(Msg, Todo), Msg)
        Return Todo
    End Function

    ''' <summary>
    ''' Saves one profile and fails the test with the returned message if the save fails.
    ''' </summary>
    Private Shared Sub Guardar(ByVal Datos As Class_Config.Datos_Config)
        Dim Msg As String = ""
        Assert.True(Class_Config.GuardarConfigUsuarios_CFD(Datos, Msg), Msg)
    End Sub

    ''' <summary>
    ''' FormCliente's edit: the file is backed up, then the edited profile's line is replaced and
    ''' the others written again unchanged.
    ''' </summary>
    <Fact>
    Public Sub Editar_reemplaza_solo_el_perfil_editado()
        Dim Carpeta As String = NuevaCarpeta()
        Guardar(Perfil("Matriz", "/tmp/matriz"))
        Guardar(Perfil("Sucursal", "/tmp/sucursal"))
        Dim Antes As String = IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig))
        Dim Editado As Class_Config.Datos_Config = Perfil("Matriz", "/tmp/nueva")
        ' Only the password and path change, and the name stays Matriz, so the asserts show which
        ' line was replaced.
        Editado.Password = "otra"
        Dim Msg As String = ""
        Dim Todo As Class_Config.Class_TodoConfig = Leer()
        Assert.True(General.Back_up_File(General.PathConfig, General.NameConfig, "Editar", Msg), Msg)
        Assert.True(Class_Config.Buscar_LineaConfig(Editado, Todo, Msg), Msg)

        Assert.Equal(Antes, IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig & ".Editar")))
        Todo = Leer()
        ' The count stays 2: the edit replaces Matriz at index 0 and adds no line.
        Assert.Equal(2, Class_Config.Cantidad_usuarios)
        Assert.Equal("Matriz", Todo.C_Cliente(0).Nombre_Config)
        Assert.Equal("otra", Todo.C_Cliente(0).Password)
        Assert.Equal("/tmp/nueva", Todo.C_Descarga(0).Path_DownloadFile)
        Assert.Equal("Sucursal", Todo.C_Cliente(1).Nombre_Config)
        Assert.Equal("clave1", Todo.C_Cliente(1).Password)
        Assert.Equal("/tmp/sucursal", Todo.C_Descarga(1).Path_DownloadFile)
        Assert.True(Todo.C_Archivos(1).Nota_Credito.Todos)
    End Sub

    <Fact>
    Public Sub Eliminar_escribe_el_archivo_sin_el_perfil()
        Dim Carpeta As String = NuevaCarpeta()
        Guardar(Perfil("Matriz"))
        Dim Otro As Class_Config.Datos_Config = Perfil("Sucursal", "/tmp/sucursal")
        ' Sucursal sorts by Referencia and RFCEmisor but not RFC_NoEmisor, so reading these back
        ' after the delete shows its own options kept, not Perfil's defaults.
        Otro.O_Referencia = "1" : Otro.O_RFC = "0" : Otro.O_RFCEmisor = "1"
        Guardar(Otro)
        Dim Todo As Class_Config.Class_TodoConfig = Leer()
        Dim Msg As String = ""
        Assert.True(General.Back_up_File(General.PathConfig, General.NameConfig, "old", Msg), Msg)
        Assert.True(Class_Config.BorrarLineConfig("Matriz", Todo, Msg), Msg)
        Todo = Leer()
        ' One profile remains and Sucursal moves up to index 0.
        Assert.Equal(1, Class_Config.Cantidad_usuarios)
        Assert.Equal("Sucursal", Todo.C_Cliente(0).Nombre_Config)
        Assert.True(Todo.C_Descarga(0).Ordenarx.Referencia)
        Assert.True(Todo.C_Descarga(0).Ordenarx.RFCEmisor)
        Assert.False(Todo.C_Descarga(0).Ordenarx.RFC_NoEmisor)
        Assert.Contains("Matriz|", IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig & ".old")))
    End Sub

    <Fact>
    Public Sub Nombre_de_perfil_repetido_o_con_separador_no_se_acepta()
        NuevaCarpeta()
        Guardar(Perfil("Matriz"))
        ' The read comes first; BuscarNameConfig then returns False for a name in use and True for
        ' a free one.
        Leer()
        Assert.False(Class_Config.BuscarNameConfig("Matriz"))
        Assert.True(Class_Config.BuscarNameConfig("Sucursal"))
        ' filtrarNombre accepts a space but refuses '|', the profile file's separator, as well as
        ' '/' and "..".
        Assert.True(General.filtrarNombre("Sucursal Norte"))
        Assert.False(General.filtrarNombre("Suc|Norte"))
        Assert.False(General.filtrarNombre("Suc/Norte"))
        Assert.False(General.filtrarNombre(".."))
    End Sub

    ''' <summary>
    ''' Every caller saves with Append, so the old file must be moved aside first: the second save
    ''' is the one read back.
    ''' </summary>
    <Fact>
    Public Sub Configuracion_general_respaldada_y_guardada_se_lee_nueva()
        Dim Carpeta As String = NuevaCarpeta()
        Dim Msg As String = ""
        Assert.True(Class_Config.Config_GeneralGuardar(New Class_Config.Config_General With {.Path_Log_App = "/tmp/log", .Dias_Historial = "15", .Tiempo_Ciclo = 5}, Msg), Msg)
        Assert.True(General.Back_up_File(General.PathConfig, General.NameConfig_General, "old", Msg), Msg)
        ' The log path has a space and is read back whole, so the reader does not split on spaces.
        Assert.True(Class_Config.Config_GeneralGuardar(New Class_Config.Config_General With {.Path_Log_App = "/tmp/otro log", .Dias_Historial = "30", .Tiempo_Ciclo = 60}, Msg), Msg)
        Dim Leida As New Class_Config.Config_General
        Assert.True(Class_Config.Config_General_Leer(Leida, Msg), Msg)
        Assert.Equal("/tmp/otro log", Leida.Path_Log_App)
        Assert.Equal("30", Leida.Dias_Historial)
        Assert.Equal(60, Leida.Tiempo_Ciclo)
        Assert.Contains("Ciclo 5", IO.File.ReadAllText(IO.Path.Combine(Carpeta, General.NameConfig_General & ".old")))
    End Sub

    <Fact>
    Public Sub Configuracion_de_mail_se_lee_igual()
        NuevaCarpeta()
        Dim Msg As String = ""
        Dim Mail As New Class_Config.Config_Email With {.Servidor = "smtp.empresa.com", .Puerto = "587", .Autenticacion = True,
            .Usuario_Email = "avisos", .Password_Email = "secreto", .Cuenta_Correo_Administrador = "admin@empresa.com.mx"}
        Assert.True(Class_Config.Config_eMAILGuardar(Mail, Msg), Msg)
        Assert.DoesNotContain("secreto", IO.File.ReadAllText(IO.Path.Combine(General.PathConfig, General.NameConfig_eMAIL)))
        Dim Leido As New Class_Config.Config_Email
        Assert.True(Class_Config.Config_eMAIL_Leer(Leido, Msg), Msg)
        Assert.Equal("smtp.empresa.com", Leido.Servidor)
        Assert.Equal("587", Leido.Puerto)
        Assert.True(Leido.Autenticacion)
        Assert.Equal("avisos", Leido.Usuario_Email)
        Assert.Equal("secreto", Leido.Password_Email)
        Assert.Equal("admin@empresa.com.mx", Leido.Cuenta_Correo_Administrador)

        ' The component's refusal (its licence check) is a failure, not a sent mail.
        Assert.False(Class_Email.EnviarMailC(Leido, "Prueba", "Texto", Msg))
        Assert.StartsWith("Error al enviar mail", Msg)
    End Sub

    <Fact>
    Public Sub Validar_Email_aplica_sus_reglas()
        Dim Msg As String = ""
        ' A good address returns True and leaves Msg empty.
        Assert.True(Class_Email.Validar_Email("admin@empresa.com.mx", Msg), Msg)
        Assert.Equal("", Msg)
        ' Each bad address must return False with a message; the address is the assert message, so
        ' a failing case names itself.
        For Each Mala As String In {"", "empresa.com", "@empresa.com", "admin@", "admin@empresa.xyz", "a@b.m"}
            Assert.False(Class_Email.Validar_Email(Mala, Msg), Mala)
            Assert.NotEqual("", Msg)
        Next
        ' These two cases are checked by their message text, tying each to one rule.
        Assert.False(Class_Email.Validar_Email("admin@otro@empresa.com", Msg))
        Assert.Contains("Solo puede haber un @", Msg)
        Assert.False(Class_Email.Validar_Email("admin@.empresa.com", Msg))
        Assert.Contains("El punto no puede estar seguido del @", Msg)
    End Sub
End Class
