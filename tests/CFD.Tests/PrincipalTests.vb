''' <summary>
''' Checks Class_Principal's status file, status icons and log cleanup against real files in a new
''' temporary folder from NuevaCarpeta. Estatus builds the status file's path from that folder and
''' Class_Principal.Name_Status, so the tests read and rewrite the same file Class_Principal uses.
''' Path_Form_P must point at the folder before Leer_Estatus or Escribir_Estatus is called. The icon
''' test also checks Principal's shared start, stop and pause flags after each call.
''' </summary>
Public Class PrincipalTests
    Private Shared Function Estatus(ByVal Carpeta As String) As String
        Return IO.Path.Combine(Carpeta, Class_Principal.Name_Status)
    End Function

    <Fact>
    Public Sub Estatus_se_guarda_y_se_lee_con_sus_casos_de_error()
        Dim Carpeta As String = NuevaCarpeta()
        Class_Principal.Path_Form_P = Carpeta
        Dim Valor As Integer = -5, Msg As String = ""
        ' A missing status file reads as success with 0 and the file is then present, so the
        ' starting -5 shows that Valor is overwritten.
        Assert.True(Class_Principal.Leer_Estatus(Valor, Msg), Msg)
        Assert.Equal(0, Valor)
        Assert.True(IO.File.Exists(Estatus(Carpeta)))

        ' There are two writes in a row, and the read must give the later value, 1, not the
        ' earlier 2.
        Assert.True(Class_Principal.Escribir_Estatus(2, Msg), Msg)
        Assert.True(Class_Principal.Escribir_Estatus(1, Msg), Msg)
        Assert.True(Class_Principal.Leer_Estatus(Valor, Msg), Msg)
        Assert.Equal(1, Valor)

        ' A file holding only a line break still reads as success: the value falls back to 0 and
        ' Msg carries the read error.
        IO.File.WriteAllText(Estatus(Carpeta), vbLf)
        Msg = ""
        Assert.True(Class_Principal.Leer_Estatus(Valor, Msg))
        Assert.Equal(0, Valor)
        Assert.StartsWith("Error al leer el estatus", Msg)

        ' Text that is not a number instead makes Leer_Estatus return False, with its own message.
        IO.File.WriteAllText(Estatus(Carpeta), "activo" & vbLf)
        Assert.False(Class_Principal.Leer_Estatus(Valor, Msg))
        Assert.StartsWith("Error al leer estatus de la aplicación", Msg)
    End Sub

    <Fact>
    Public Sub Icono_y_texto_de_cada_estatus()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' Each case holds the status, the expected text, then the expected Bandera_Star,
        ' Bandera_Stop and Bandera_Pause. Statuses 3 and 5 get their own invalid-configuration
        ' texts, and -1 gets the generic one.
        Dim Casos As Object()() = {
            New Object() {0, "Detenido...", False, True, False},
            New Object() {1, "Ejecutando...", True, False, False},
            New Object() {2, "Pausado...", False, False, True},
            New Object() {3, "Configuración invalida  (general)", False, True, False},
            New Object() {5, "Configuración invalida  e-mail", False, True, False},
            New Object() {-1, "Configuración invalida ", False, True, False}}
        For Each Caso As Object() In Casos
            Dim Texto As String = "", Msg As String = "", Icono As Icon = Nothing
            Assert.True(Class_Principal.Icono_txt_status_Mostrar(CInt(Caso(0)), Texto, Msg, Icono), Msg)
            Assert.Equal(CStr(Caso(1)), Texto)
            Assert.NotNull(Icono)
            Assert.Equal({CBool(Caso(2)), CBool(Caso(3)), CBool(Caso(4))}, {Principal.Bandera_Star, Principal.Bandera_Stop, Principal.Bandera_Pause})
        Next
        Dim Otro As String = "", MsgError As String = "", IconoError As Icon = Nothing
        ' 6 returns False, yet it still fills the generic text and an icon, unlike -1, which
        ' returns True with the same text.
        Assert.False(Class_Principal.Icono_txt_status_Mostrar(6, Otro, MsgError, IconoError))
        Assert.Equal("Configuración invalida ", Otro)
        Assert.NotNull(IconoError)
    End Sub

    <Fact>
    Public Sub Depurar_log_borra_solo_lo_mas_viejo_que_los_dias()
        Dim Carpeta As String = NuevaCarpeta()
        Dim Viejo As String = IO.Path.Combine(Carpeta, "01102026.log")
        Dim Reciente As String = IO.Path.Combine(Carpeta, "10122026.log")
        IO.File.WriteAllText(Viejo, "x")
        IO.File.WriteAllText(Reciente, "x")
        ' With a 30-day limit, the file 31 days old is deleted and the one 30 days old is kept, so
        ' a file exactly at the limit survives.
        IO.File.SetLastWriteTime(Viejo, Now.AddDays(-31))
        IO.File.SetLastWriteTime(Reciente, Now.AddDays(-30))
        Dim Msg As String = ""
        Assert.True(Class_Principal.Depurar_log(Carpeta, 30, Msg), Msg)
        Assert.False(IO.File.Exists(Viejo))
        Assert.True(IO.File.Exists(Reciente))
        ' A folder that does not exist makes the cleanup return False with its error message.
        Assert.False(Class_Principal.Depurar_log(IO.Path.Combine(Carpeta, "no existe"), 30, Msg))
        Assert.StartsWith("Error depurar log", Msg)
    End Sub
End Class
