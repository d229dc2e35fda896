''' <summary>
''' CFDMain's jobs through its own controls, with a profile, general settings, logs, temp folder and
''' status file of their own.
''' </summary>
Public Class VentanaTests
    ''' <summary>
    ''' Saves every setting CFDMain reads at start into a new folder before creating and showing the
    ''' form. These are general settings with a 30-day history and a 5-minute cycle, one profile,
    ''' the status Guardado and a temp path. The shown form starts from them, and Carpeta returns
    ''' the folder.
    ''' </summary>
    Private Shared Function Abrir(ByVal Guardado As Integer, ByRef Carpeta As String) As CFDMain
        Carpeta = NuevaCarpeta()
        Dim Msg As String = ""
        Assert.True(Class_Config.Config_GeneralGuardar(New Class_Config.Config_General With {.Path_Log_App = Carpeta & "/Logs", .Dias_Historial = "30", .Tiempo_Ciclo = 5}, Msg), Msg)
        Assert.True(Class_Config.GuardarConfigUsuarios_CFD(Perfil("Matriz", Carpeta & "/Descargas"), Msg), Msg)
        Class_Principal.Path_Form_P = Carpeta
        ' The saved status decides the start-up state: 1 starts running, and 0 starts stopped.
        Assert.True(Class_Principal.Escribir_Estatus(Guardado, Msg), Msg)
        Principal.Path_Descarga_Temp = Carpeta & "/Temp/"
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim Ventana As New CFDMain
        Ventana.Show()
        Return Ventana
    End Function

    ''' <summary>
    ''' The text is trimmed so that a line ending around the digit does not matter.
    ''' </summary>
    Private Shared Function Leido(ByVal Carpeta As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(Carpeta, Class_Principal.Name_Status)).Trim()
    End Function

    <Fact>
    Public Sub Arranque_sigue_el_estatus_guardado()
        Dim Carpeta As String = ""
        Using Ventana As CFDMain = Abrir(1, Carpeta)
            Assert.Equal("Ejecutando...", Ventana.Status_TSS.Text)
            ' While running, only pause and stop are enabled; play and download-now are off.
            Assert.Equal({False, True, True, False}, {Ventana.TSPlay.Enabled, Ventana.TSPausa.Enabled, Ventana.TSDetener.Enabled, Ventana.TSDescargarAhora.Enabled})
            Assert.True(Ventana.TimerPrincipal.Enabled)
            ' Start-up has also read the profile and the 5-minute Tiempo_Ciclo that Abrir saved.
            Assert.True(Principal.Bandera_CUsuario)
            Assert.Equal(5, Principal.Minutos_Ciclo)
            ' Start-up creates the App folder under Path_Log_App.
            Assert.True(IO.Directory.Exists(Carpeta & "/Logs/App"))
        End Using
    End Sub

    <Fact>
    Public Sub Iniciar_pausar_y_detener_guardan_el_estatus_y_mueven_el_reloj()
        Dim Carpeta As String = ""
        Using Ventana As CFDMain = Abrir(0, Carpeta)
            Assert.Equal("Detenido...", Ventana.Status_TSS.Text)
            Assert.False(Ventana.TimerPrincipal.Enabled)

            ' PerformClick runs the button's own handler, as a user click would, and each state
            ' change is stored in the status file at once.
            Ventana.TSPlay.PerformClick()
            Assert.Equal("1", Leido(Carpeta))
            Assert.True(Ventana.TimerPrincipal.Enabled)

            ' A countdown value set before pausing must survive the pause (42 stays 42), whereas
            ' stopping resets it to 0.
            Principal.Segundos = 42
            Ventana.TSPausa.PerformClick()
            Assert.Equal("2", Leido(Carpeta))
            Assert.Equal("Pausado...", Ventana.Status_TSS.Text)
            Assert.False(Ventana.TimerPrincipal.Enabled)
            Assert.Equal(42, Principal.Segundos)

            Ventana.TSDetener.PerformClick()
            Assert.Equal("0", Leido(Carpeta))
            Assert.False(Ventana.TimerPrincipal.Enabled)
            Assert.Equal(0, Principal.Segundos)
        End Using
    End Sub

    ''' <summary>
    ''' A scheduled download that fails (here with no user list) stores the stopped status, and the
    ''' countdown stays halted with it.
    ''' </summary>
    <Fact>
    Public Sub Ciclo_que_falla_deja_detenido_el_reloj()
        Dim Carpeta As String = ""
        Using Ventana As CFDMain = Abrir(1, Carpeta)
            ' Removing the user list makes the scheduled download fail.
            Ventana.Config_Usuarios = Nothing
            ' A full cycle of 5 × 60 = 300 seconds makes the next tick reach the scheduled
            ' download.
            Principal.Segundos = Principal.Minutos_Ciclo * 60
            ' Timer.OnTick is not public, so it is invoked by reflection to raise one Tick without
            ' waiting for the interval.
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Ventana.TimerPrincipal, {EventArgs.Empty})
            Assert.Equal("0", Leido(Carpeta))
            Assert.Equal("Detenido...", Ventana.Status_TSS.Text)
            Assert.False(Ventana.TimerPrincipal.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' The open-instance check of both programs' start, while other processes start and end: one that
    ''' ended during the check is not counted, and the check still finds no second instance.
    ''' </summary>
    <Fact>
    Public Sub Instancia_abierta_no_cuenta_procesos_que_terminan()
        ' Bash starts 300 sleeps, 0.01 s apart and each lasting 0.03 s, so processes keep
        ' appearing and ending while BuscarAppOpen lists them.
        Using Bucle As Process = Process.Start("bash", "-c ""for i in $(seq 300); do sleep 0.03 & sleep 0.01; done; wait""")
            Try
                ' The check repeats for as long as the loop runs, and it must succeed with an
                ' empty message every time.
                Do Until Bucle.HasExited
                    Dim NameApp As String = "", MensajeApp As String = ""
                    Assert.True(Class_Config.BuscarAppOpen(NameApp, MensajeApp), MensajeApp)
                    Assert.Equal("", MensajeApp)
                Loop
            Finally
                ' The loop is killed if an assertion failed before it finished.
                If Not Bucle.HasExited Then Bucle.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Log_crea_la_carpeta_y_la_abre()
        Dim Carpeta As String = ""
        ' The stubs folder, five levels above the test output, goes first on PATH, so any program
        ' the log button starts is looked up there first.
        Dim Stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"))
        Environment.SetEnvironmentVariable("PATH", Stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Using Ventana As CFDMain = Abrir(0, Carpeta)
            ' The log folder is deleted after start-up created it, so the button alone must create
            ' it again.
            IO.Directory.Delete(Carpeta & "/Logs", True)
            Ventana.TSLog.PerformClick()
            Assert.True(IO.Directory.Exists(Carpeta & "/Logs"))
        End Using
    End Sub

    <Fact>
    Public Sub Cerrar_oculta_en_la_bandeja_y_Salir_termina()
        Dim Carpeta As String = ""
        Dim Ventana As CFDMain = Abrir(0, Carpeta)
        ' Closing only hides the form and shows the tray icon; the form is not disposed.
        Ventana.Close()
        Assert.False(Ventana.Visible)
        Assert.False(Ventana.IsDisposed)
        Assert.True(Ventana.NIcono.Visible)
        ' Restoring from the tray menu shows the form again and hides the icon.
        Ventana.ToolSRestaurar.PerformClick()
        Assert.True(Ventana.Visible)
        Assert.False(Ventana.NIcono.Visible)
        ' Only Salir disposes the form, which is why this test has no Using block.
        Ventana.SalirToolStripMenuItem.PerformClick()
        Assert.True(Ventana.IsDisposed)
    End Sub
End Class
