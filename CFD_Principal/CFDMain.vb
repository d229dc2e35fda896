' Runs the main window of a download service that keeps running in the system tray. At load it
' reads the general, user, e-mail and proxy settings into shared variables and Bandera_* flags. A
' timer then counts ticks against the configured cycle and starts a download through
' Class_WSCFD.Principal_WS. The run state is stored with Escribir_Estatus and read back with
' Leer_Estatus, and each change goes through Cambio_Status, which updates the label, the tray icon
' and, through Botton_TSPrincipal, the enabled buttons and the timer. Timed and manual downloads
' both go through NowF, and each configuration menu ends by rerunning Inicio_Configs so the shared
' settings match what was saved.
Imports System.IO
Imports CFD_Total_Cliente

Public Class CFDMain


    ''' <summary>
    ''' Filled by LeerConfigUsuarios_CFD during Inicio_usuario; Iniciar_consulta passes it with
    ''' Total_Usuarios to Principal_WS, so it reflects the last Inicio_Configs run, which every
    ''' configuration menu repeats after its dialog closes.
    ''' </summary>
    Public Config_Usuarios As Class_Config.Class_TodoConfig

    Private Sub AcercaDeCFDTOTALToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeCFDTOTALToolStripMenuItem.Click
        ' Shows the about box modally and releases it once the dialog returns.
        Dim Acercade As New Acercade()
        Acercade.ShowDialog()
        Acercade.Dispose()
    End Sub

    Private Sub CFDMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Closing the window is cancelled: the form is only hidden and the tray icon shown. The process
    ''' exits through the Salir items, the End call in CFDMain_Load, or when Windows shuts down or
    ''' the user logs off.
    ''' </summary>
    Private Sub CFDMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.WindowsShutDown Then Exit Sub
        e.Cancel = True
        Me.Visible = False
        NIcono.Visible = True
        NIcono.ShowBalloonTip(1, "Invoice Connect v5.0", "Invoice Connect continuará operando de manera minimizada.", ToolTipIcon.Info)
    End Sub



    ''' <summary>
    ''' Reiniciar clears the display first. The open-application check runs before any folder or
    ''' configuration work. On failure the timer is disabled, and End ends the process, so the
    ''' cancel in FormClosing cannot keep it running.
    ''' </summary>
    Private Sub CFDMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim NameApp As String = String.Empty
        Dim MensajeApp As String = String.Empty
        Dim msg As String = String.Empty
        Dim Msg_S As String
        Dim Msg_Mail As String
        Reiniciar()
        ' On False, NameApp is used as the dialog title and MensajeApp as its text.
        If Class_Config.BuscarAppOpen(NameApp, MensajeApp) = False Then
            Me.TimerPrincipal.Enabled = False
            MsgBox(MensajeApp, vbOKOnly + vbExclamation, NameApp)
            Me.Close()
            End
        End If
        SolrazoInvoice.Visible = True
        ' The temporary download folder is created whether or not the settings load.
        CreaEstaCarpeta(Path_Descarga_Temp)
        ' When any loader failed, the stored status becomes Detenido, so the timer stays off. The
        ' administrator is mailed only if the e-mail settings themselves loaded, which
        ' Bandera_CEmail records.
        If Inicio_Configs(msg) = False Then
            If Escribir_Estatus(Status_App.Detenido, msg) = False Then Log_App("", "Escribir estatus", "", "Cargar aplicación", "Fallo", msg)
            Cambio_Status(Status_TSS)
            If Bandera_CEmail = True Then
                Msg_Mail = ""
                Class_Principal.Log_App("", "Enviando mail", "", "", "Enviando", "Error al cargar las configuraciones de la aplicación " & msg)
                'ENVIANDO CORREOS ANTES DE INICIAR....
                If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al cargar las configuraciones de la aplicación " & msg, Msg_Mail) = False Then
                    Log_App("", "Enviando mail", "", "EnviarMailC", "Fallo", Msg_Mail) : Else : Log_App("", "Enviando mail", "", "EnviarMailC", "Ok", "Mail enviado " & Config_E.Cuenta_Correo_Administrador)
                End If

            End If
        Else
            ' Pruning at load needs the log root and the history days from the general settings,
            ' so it runs only when they loaded. The App and Descarga folders are pruned
            ' separately, so a failure in one still lets the other be tried.
            If Bandera_CGeneral = True Then
                If Depurar_log(Config_g.Path_Log_App & "\App", Config_g.Dias_Historial, msg) = False Then
                    Log_App("", "Depurar log", "", "Ciclos", "Fallo", msg)
                    If Escribir_Estatus(Status_App.Detenido, msg) = False Then Log_App("", "Depurar log", "", "Escribir estatus", "Fallo", msg)
                    Cambio_Status(Status_TSS)
                    If Bandera_CEmail = True Then
                        Msg_S = ""
                        If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al depurar log" & msg, Msg_S) = False Then
                            Log_App("", "Enviar mail", "", "Depurar log", "Fallo", Msg_S)
                        Else
                            Log_App("", "Enviar mail", "", "Depurar log", "Ok", "")
                        End If
                    End If
                End If

                If Depurar_log(Config_g.Path_Log_App & "\Descarga", Config_g.Dias_Historial, msg) = False Then
                    Log_App("", "Depurar log", "", "Ciclos", "Fallo", msg)
                    If Escribir_Estatus(Status_App.Detenido, msg) = False Then Log_App("", "Depurar log", "", "Escribir estatus", "Fallo", msg)
                    Cambio_Status(Status_TSS)
                    If Bandera_CEmail = True Then
                        Msg_Mail = ""
                        If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al depurar log" & msg, Msg_Mail) = False Then
                            Log_App("", "Enviar mail", "", "Depurar log", "Fallo", Msg_Mail)
                        Else
                            Log_App("", "Enviar mail", "", "Depurar log", "Ok", "")
                        End If
                    End If
                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Runs the general, user, e-mail and proxy loaders in that order and keeps going after a
    ''' failure, so one bad file does not hide errors in the others. The result is False if any step
    ''' failed. Msg is shared ByRef by all steps and ends up holding whatever the last step wrote.
    ''' </summary>
    Private Function Inicio_Configs(ByRef Msg As String) As Boolean
        Dim MSg_ As String = "Al cargar aplicación "
        Dim E As Integer
        Dim BException As Boolean = True

        ' Cleared here because Inicio_usuario may list a message in it through VerInfo.
        ListBox1.Items.Clear()
        Try
            '' Cargar configuraciones Generales
            If Inicio_General(Msg) = False Then
                Bandera_CGeneral = False
                Class_Principal.Log_App("", "Cargando configuración general", "", "Inicio_General", "Fallo", MSg_ & Msg)
                BException = False
                MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")
            Else
                Class_Principal.Log_App("", "Cargando configuración general", "", "Inicio_General", "Ok", "Configuración general cargada con exito ")
                Bandera_CGeneral = True
            End If

            '' Cargar configuraciones Usuario
            If Inicio_usuario(Msg) = False Then
                Bandera_CUsuario = False
                Class_Principal.Log_App("", "Cargando configuraciones", "", "Inicio_usuario", "Fallo", MSg_ & Msg)
                BException = False
                MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")
            Else
                ' A True return that still carries a message counts as not configured.
                ' Bandera_CUsuario stays False, and the start actions and NowF then refuse to run
                ' and show EBandera_Usuarios.
                If Msg = "" Then
                    Bandera_CUsuario = True
                Else
                    Bandera_CUsuario = False
                End If


            End If

            '' Cargar configuraciones Mail
            If Inicio_Email(Msg) = False Then
                Class_Principal.Log_App("", "Cargando configuración e-mail", "", "Inicio_Email", "Fallo", MSg_ & Msg)
                BException = False
                MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")
            End If

            '' Configuración de proxy general
            If Inicio_Proxy(Msg) = False Then
                Class_Principal.Log_App("", "Cargando configuración Proxy", "", "Inicio_Proxy", "Fallo", MSg_ & Msg)
                BException = False
                MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")
            End If

            ' E receives the stored status, and Botton_TSPrincipal sets buttons and timer from it.
            ' After a reload an Activo cycle therefore runs again, and a paused one stays held.
            If Class_Principal.Leer_Estatus(E, Msg) = False Then
                Class_Principal.Log_App("", "Leer estatus de la aplicación", "", "Inicio_Configs", "Fallo", Msg)
                BException = False
            End If
            If Botton_TSPrincipal(E, Msg) = False Then
                Class_Principal.Log_App("", "Al cargar aplicación ", "", "Inicio_Configs", "Fallo", Msg)
                BException = False
            End If
            ' Reads the status again to refresh the label and tray icon, and applies the same
            ' button states a second time.
            Cambio_Status(Status_TSS)

            Inicio_Configs = BException
        Catch ex As Exception
            Msg = "Cargando aplicación " & ex.Message
            Inicio_Configs = False

        End Try

    End Function
    ''' <summary>
    ''' Loads the user configurations and their count. A failed read writes Detenido and returns
    ''' False. A count of -1 also writes Detenido and shows EBandera_Usuarios in ListBox1 through
    ''' VerInfo, but still returns True.
    ''' </summary>
    Private Function Inicio_usuario(ByRef Msg As String) As Boolean
        Try

            If Class_Config.LeerConfigUsuarios_CFD(Msg, Config_Usuarios) = False Then Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg) : Cambio_Status(Status_TSS) : Return False
            Total_Usuarios = Class_Config.Cantidad_usuarios

            If Total_Usuarios = -1 Then
                Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg)
                Cambio_Status(Status_TSS)
                Class_Principal.Log_App("", "Cargando configuración de usuario", "", "Inicio_usuario", "Ok", Msg)
                Class_Principal.VerInfo(1, ListBox1, EBandera_Usuarios)

            Else
                Class_Principal.Log_App("", "Cargando configuración de usuario", "", "Inicio_usuario", "Ok", "Configuración(es) Cargada(s)" & Total_Usuarios)
            End If
            Return True

        Catch ex As Exception
            Msg = EInicio_Usuario & ex.Message
            Return False

        End Try
    End Function
    Private Function Inicio_General(ByRef Msg As String) As Boolean
        Dim c_g As Configuracion_Cfd_Total

        Try
            'Creación de archivo de configuración general si no existe
            If File.Exists(Class_Config.Path_A.PathConfig & Class_Config.Path_A.NameConfig_General) = False Then
                c_g = New Configuracion_Cfd_Total
                c_g.iniciar()
                c_g.Guardar_Config_General()
                c_g.Dispose()
                c_g.Close()
            End If

            ' Leyendo configuración general
            If Class_Config.Config_General_Leer(Config_g, Msg) = False Then
                ' Error al leer la configuración general
                Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg)
                Cambio_Status(Status_TSS)
                MsgBox(Msg, vbOKOnly + vbExclamation, "Configuración general")
                Return False
            Else
                'Resgistrando configuración en variables

                'Se toma el valor desde el archivo de configuración para determinar el tiempo del ciclo
                'Si es 0 o no hay archivo de configuracíon se deberá configurar
                Minutos_Ciclo = Config_g.Tiempo_Ciclo

                ' The App and Descarga subfolders of the configured log root become the two log
                ' paths that the timer prunes on each cycle's first tick. Both folders are created
                ' here so that later writes and pruning find them.
                PathLog_App = Config_g.Path_Log_App & "\App"
                Class_Principal.CreaEstaCarpeta(PathLog_App)

                Path_Log_Descarga = Config_g.Path_Log_App + "\Descarga"
                Class_Principal.CreaEstaCarpeta(Path_Log_Descarga)


            End If
        Catch ex As Exception
            ' If anything throws, both log path variables fall back under Path_Form_P, so they are
            ' never left unset even though the general settings did not load.
            PathLog_App = Class_Principal.Path_Form_P & "\App"
            Path_Log_Descarga = Class_Principal.Path_Form_P & "\Descarga"
            Msg = EInicio_General & ex.Message
            Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg)

            Return False
        End Try
        Return True

    End Function
    ''' <summary>
    ''' A missing e-mail settings file is not an error. The function returns True with
    ''' Bandera_CEmail False, and every notification in this form is then skipped. Only a file that
    ''' exists but fails to read writes Detenido and returns False.
    ''' </summary>
    Private Function Inicio_Email(ByRef msg As String) As Boolean
        Try
            If File.Exists(Class_Config.Path_A.PathConfig & Class_Config.Path_A.NameConfig_eMAIL) Then
                If Class_Config.Config_eMAIL_Leer(Config_E, msg) = False Then
                    Class_Principal.Escribir_Estatus(Status_App.Detenido, msg)
                    Cambio_Status(Status_TSS)
                    MsgBox(msg, vbOKOnly + vbInformation, "Configuración General")
                    Bandera_CEmail = False
                    msg = EInicio_Email & msg
                    Return False
                Else
                    Bandera_CEmail = True
                End If

            Else
                Bandera_CEmail = False
            End If
        Catch ex As Exception
            msg = EInicio_Email & ex.Message
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Works like Inicio_Email: a missing proxy file returns True with Bandera_CProxy False, and
    ''' only a file that fails to read writes Detenido and returns False.
    ''' </summary>
    Private Function Inicio_Proxy(ByRef msg As String) As Boolean
        Try
            If File.Exists(Class_Config.Path_A.PathConfig & Class_Config.Path_A.NameConfig_proxy) Then
                If Class_Config.Config_proxy_Leer(Config_P, msg) = False Then
                    Class_Principal.Escribir_Estatus(Status_App.Detenido, msg)
                    Cambio_Status(Status_TSS)
                    MsgBox(msg, vbOKOnly + vbInformation, "Configuración General")
                    Bandera_CProxy = False
                    msg = EInicio_Email & msg
                    Return False
                Else
                    Bandera_CProxy = True
                End If

            Else
                'Configrando variables 
                Config_P.Direccion_WebProxy = ""
                ' The shared proxy settings are blanked (empty address, port 0, empty
                ' credentials), so values from an earlier load don't survive a reload after the
                ' file is gone.
                Config_P.Puerto_WebProxy = 0
                Config_P.Usuario_Credential = ""
                Config_P.Password_Credential = ""
                Config_P.Dominio_Credential = ""
                Bandera_CProxy = False

            End If

        Catch ex As Exception
            msg = "Error en función inicio Proxy " & ex.Message
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Undoes FormClosing: shows the form, restores its normal size and hides the tray icon.
    ''' </summary>
    Private Sub NIcono_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NIcono.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        NIcono.Visible = False
    End Sub
    ''' <summary>
    ''' The same restore as a tray double-click, started from the tray menu.
    ''' </summary>
    Private Sub ToolSRestaurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSRestaurar.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        NIcono.Visible = False
    End Sub
    '' Alta de configuración de clientes
    Private Sub AltaDeClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles AltaDeClienteToolStripMenuItem.Click
        Dim ConfigCLT As New Configuracion_Cfd_Total()
        Dim Msg As String = ""
        ' Remembers whether a cycle was running, because the pause written below changes the
        ' shared state. The run is resumed after the dialog only in that case. If the pause can't
        ' be written, the dialog is never opened.
        Dim Estado As Boolean = Bandera_Star


        Class_Principal.Log_App("", "Alta configuración", "", "AltaDeClienteToolStripMenuItem_Click", "", "Entrando al alta de configuración")
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Pausando aplicación", "", "AltaDeClienteToolStripMenuItem_Click", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación.", vbInformation + vbOKOnly, "Alta configuración")
                Exit Sub : Else : Class_Principal.Log_App("", "Pausando aplicación", "", "AltaDeClienteToolStripMenuItem_Click", "Ok", "")
                Cambio_Status(Status_TSS)
            End If

        End If
        ' Agregar_Cliente runs the add-client flow on the settings form, and the form is released
        ' once it returns.
        With ConfigCLT
            .StartPosition = FormStartPosition.CenterParent
            .Agregar_Cliente()
            .Dispose()
            .Close()
        End With

        'Volviendo a iniciar la configuración
        If Inicio_Configs(Msg) = False Then MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")

        ' Writing Activo lets Cambio_Status restart the timer through Botton_TSPrincipal. The
        ' reload in between left a paused status, which only stops the timer, so Segundos was kept
        ' and the countdown resumes where it stopped.
        If Estado = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Activo, Msg) = False Then Log_App("", "Iniciando aplicación", "", "AltaDeClienteToolStripMenuItem_Click", "Fallo", Msg) : Else : Log_App("", "Iniciando aplicación", "", "AltaDeClienteToolStripMenuItem_Click", "Ok", "")
            Cambio_Status(Status_TSS)
        End If
    End Sub

    Private Sub MailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub GeneralesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub UsuariosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Bandera_Stop is raised only when a cycle is running or a download is under way;
    ''' Iniciar_consulta checks it before starting a query. Disposing the tray icon removes it from
    ''' the notification area.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        If Bandera_Star = True Or Bandera_Now = True Then
            Bandera_Stop = True
        End If

        NIcono.Dispose()
        Me.Dispose()
        Me.Close()


    End Sub

    ''' <summary>
    ''' The tray menu exit raises Bandera_Stop whatever the run state.
    ''' </summary>
    Private Sub ToolSSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSSalir.Click
        Bandera_Stop = True
        NIcono.Dispose()
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub TimerPrincipal_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPrincipal.Tick
        Dim Str_minutos As String = ""
        Dim Str_segundos As String = ""
        Dim msg As String = "", Msg_S As String
        Dim Msg_Mail As String
        Dim Tr_Segundos As Long
        Dim Estado As Integer
        Status_TSS.Text = ""
        ' With a negative cycle length no countdown is kept; every tick shows the reminder box
        ' instead.
        If Minutos_Ciclo >= 0 Then
            ' This value is in seconds, one per tick. For example, Minutos_Ciclo
            ' = 5 gives 300, so the download fires on the tick after Segundos reaches 300. With
            ' Minutos_Ciclo = 0 the countdown is empty and every tick goes straight to a download.
            Tr_Segundos = Minutos_Ciclo * 60
            ' DoEvents lets pending window messages run before the tick does its work.
            Application.DoEvents()
            If Segundos < Tr_Segundos Then

                Segundos = Segundos + 1
                ' The label shows the remaining time. With Tr_Segundos 300 and Segundos just
                ' raised to 175, CalcularMinutos_segundos receives 125 and the label reads 02:05.
                CalcularMinutos_segundos(Tr_Segundos - Segundos, Str_minutos, Str_segundos)
                Status_TSS.Text = "Próximo ciclo en: " & Str_minutos & ":" & Str_segundos & " (mm:ss)"
                ' The first tick of each cycle, right after Segundos went back to 0, prunes both
                ' log folders using the configured history days. A pruning failure writes Detenido
                ' and, with e-mail configured, notifies the administrator.
                If Segundos = 1 Then
                    'Reiniciando los indicadores para un nuevo ciclo
                    SolrazoInvoice.Visible = True
                    If Class_Principal.Depurar_log(PathLog_App, Config_g.Dias_Historial, msg) = False Then
                        Log_App("", "Depurar log", "", "Ciclos", "Fallo", msg)
                        If Escribir_Estatus(Status_App.Detenido, msg) = False Then Log_App("", "Depurar log", "", "Escribir estatus", "Fallo", msg)
                        Cambio_Status(Status_TSS)
                        If Bandera_CEmail = True Then
                            Msg_S = ""
                            If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al depurar log" & msg, Msg_S) = False Then
                                Log_App("", "Enviar mail", "", "Depurar log", "Fallo", Msg_S)
                            Else
                                Log_App("", "Enviar mail", "", "Depurar log", "Ok", "")
                            End If
                        End If
                    End If
                    If Class_Principal.Depurar_log(Path_Log_Descarga, Config_g.Dias_Historial, msg) = False Then
                        Log_App("", "Depurar log", "", "Ciclos", "Fallo", msg)
                        If Escribir_Estatus(Status_App.Detenido, msg) = False Then Log_App("", "Depurar log", "", "Escribir estatus", "Fallo", msg)
                        Cambio_Status(Status_TSS)
                        If Bandera_CEmail = True Then
                            Msg_Mail = ""
                            If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al depurar log" & msg, Msg_Mail) = False Then
                                Log_App("", "Enviar mail", "", "Depurar log", "Fallo", Msg_Mail) : Else : Log_App("", "Enviar mail", "", "Depurar log", "Ok", "")
                            End If
                        End If


                    End If
                End If

            Else
                ' The timer is halted before NowF, so no further tick can start a second download
                ' while message boxes shown during it pump messages.
                TimerPrincipal.Stop()

                TimerPrincipal.Enabled = False
                Status_TSS.Text = "Iniciando Consulta..."
                'solicitando informacion de negocio y cliente.

                NowF()


                ' The countdown restarts from zero after every scheduled download, so the cycle
                ' length is measured from the end of the previous download. A download that failed
                ' has stored the stopped status, and then the timer stays halted.
                Segundos = 0
                If Class_Principal.Leer_Estatus(Estado, msg) = True AndAlso Estado = Status_App.Activo Then
                    TimerPrincipal.Start()
                    TimerPrincipal.Enabled = True
                End If
                ' Clears the per-download labels, list and progress bar, so the next countdown
                ' starts blank.
                Reiniciar()
            End If

        Else
            MsgBox("Favor de verificar su configuración general.", vbOKOnly + vbInformation)
        End If


    End Sub

    ''' <summary>
    ''' Maps a stored status to the enabled state of the toolbar buttons, both menus and the timer.
    ''' Detenido allows start and download-now, Activo allows pause and stop and runs the timer, and
    ''' Pausa allows resume, stop and download-now. The configuration states, Invalid and any
    ''' unlisted value leave all four flags False.
    ''' </summary>
    Private Function Botton_TSPrincipal(ByVal Status As Integer, ByRef Msg As String) As Boolean
        Dim Play As Boolean, Pausa As Boolean, Detener As Boolean, Ahora As Boolean
        Dim Timer As Boolean = False
        Try
            Select Case Status
                Case Status_App.Detenido
                    Play = True : Pausa = False : Detener = False : Ahora = True
                Case Status_App.Activo
                    Play = False : Pausa = True : Detener = True : Ahora = False : Timer = True
                Case Status_App.Pausa
                    Play = True : Pausa = False : Detener = True : Ahora = True : Timer = True
                Case Status_App.Config_General
                    Play = False : Pausa = False : Detener = False : Ahora = False
                Case Status_App.Config_Usuario
                    Play = False : Pausa = False : Detener = False : Ahora = False
                Case Status_App.Config_Email
                    Play = False : Pausa = False : Detener = False : Ahora = False
                Case Status_App.Invalid
                    Play = False : Pausa = False : Detener = False : Ahora = False
            End Select
            TSPlay.Enabled = Play : TSPausa.Enabled = Pausa : TSDetener.Enabled = Detener : TSDescargarAhora.Enabled = Ahora
            IniciadoToolStripMenuItem.Enabled = Play : DetenerToolStripMenuItem.Enabled = Detener : PausarToolStripMenuItem.Enabled = Pausa
            ActivarToolStripMenuItem.Enabled = Play : DesactivarToolStripMenuItem.Enabled = Detener : PausarToolStripMenuItem1.Enabled = Pausa : DescargarAhoraToolStripMenuItem.Enabled = Ahora
            SolrazoInvoice.Visible = True
            ' With no timer the countdown is also reset, so starting again from Detenido runs a
            ' full cycle.
            If Timer = False Then
                TimerPrincipal.Stop()
                Segundos = 0
                TimerPrincipal.Enabled = False
                TimerPrincipal.Interval = Milis
            Else
                TimerPrincipal.Enabled = True
                TimerPrincipal.Interval = Milis
                ' For Pausa the timer is enabled and then stopped, which leaves Segundos
                ' untouched, so a later Activo resumes the countdown.
                If Status_App.Pausa = Status Then TimerPrincipal.Stop() Else TimerPrincipal.Start()
            End If

        Catch ex As Exception
            Msg = "Error al activar botones " & ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Starting needs both the user and the general settings, and the user check comes first;
    ''' either failure writes Detenido. Success only stores Activo, and the timer then starts
    ''' through Cambio_Status.
    ''' </summary>
    Private Sub TSPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPlay.Click
        Dim Msg As String = ""
        If Bandera_CUsuario = False Then
            MsgBox(EBandera_Usuarios, vbOKOnly + vbInformation, "Configuración usuario")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Sub
        ElseIf Bandera_CGeneral = False Then
            MsgBox(EBandera_Configuracion, vbOKOnly + vbInformation, "Configuración general")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Sub
        Else
            If Escribir_Estatus(Status_App.Activo, Msg) = False Then
            End If
            Cambio_Status(Status_TSS)
        End If
    End Sub
    ''' <summary>
    ''' Runs one download pass over all loaded users. It returns False without querying when
    ''' Bandera_Stop is set, because Exit Function leaves the default, and also when an exception
    ''' escapes. A False from Principal_WS is handled here by writing Detenido, logging and mailing,
    ''' and the function still returns True.
    ''' </summary>
    Private Function Iniciar_consulta() As Boolean
        Dim Msg As String = ""
        Try
            If Bandera_Stop = True Then Exit Function
            ' Run(False) disables the configuration entries and stop/pause while the query runs,
            ' so settings and state can't change during a pass; Run(True) turns them back on.
            Run(False)
            If Class_WSCFD.Principal_WS(Config_Usuarios, Total_Usuarios, Msg) = False Then
                Escribir_Estatus(Status_App.Detenido, Msg)
                Cambio_Status(Status_TSS)
                Log_App("", "Iniciar consulta", "", "Iniciar_consulta", "Fallo", Msg)
                If Bandera_CEmail = True Then
                    Dim Mensaje_ As String = ""
                    If Class_Email.EnviarMailC(Config_E, Email_Asunto, "Error al inicio de proceso de la aplicacíon " & Msg, Mensaje_) = False Then
                        Log_App("", "Enviando mail", "", "Iniciar_consulta", "Fallo", Mensaje_)
                    Else
                        Log_App("", "Enviando mail", "", "Iniciar_consulta", "Ok", "Mail enviado " & Config_E.Cuenta_Correo_Administrador)
                    End If
                End If

            End If
            SolrazoInvoice.Visible = True
            Run(True)

        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Every status change ends here. It reads the stored status, asks Icono_txt_status_Mostrar for
    ''' the text and icon, updates the label and tray icon, then reapplies buttons and timer. If the
    ''' status can't be read or shown it exits early, leaving buttons and timer as they were.
    ''' </summary>
    Private Sub Cambio_Status(ByRef ToolbarLabel As ToolStripLabel)
        Dim Estado As Integer
        Dim Msg As String = ""
        Dim Msg_Estatus As String = ""
        Dim Icono As Icon = Nothing

        If Class_Principal.Leer_Estatus(Estado, Msg) = False Then
            Log_App("", "Leer estatus de la aplicación", "", "Cambio_Status", "Fallo", Msg)
            MsgBox(Msg, vbCritical, "Leer estatus del la aplicación")
            Exit Sub
        End If


        '' Mostrar el icono corresponiente y el estado
        If Class_Principal.Icono_txt_status_Mostrar(Estado, Msg_Estatus, Msg, Icono) = False Then
            ToolbarLabel.Text = Msg_Estatus : ToolbarLabel.ForeColor = Color.Red
            Log_App("", "Estatus de la aplicación", "", "Icono_txt_status_Mostrar", "Fallo", Msg)

            Exit Sub
        End If
        Log_App("", "Estatus de la aplicación", "", "Cambio_Status", "Ok", "El estado actual de la aplicación es " & Msg_Estatus)

        If Estado > Status_App.Pausa Then
            ToolbarLabel.ForeColor = Color.Black
        Else
            ToolbarLabel.ForeColor = Color.Black

        End If
        ToolbarLabel.Text = Msg_Estatus
        ' The old icon is disposed only after the new one is assigned, so the tray never holds a
        ' released icon.
        Dim Anterior As Icon = NIcono.Icon
        NIcono.Icon = Icono
        If Not Anterior Is Nothing Then Anterior.Dispose()
        NIcono.Text = Msg_Estatus

        If Botton_TSPrincipal(Estado, Msg) = False Then
            Log_App("", "Estatus de la aplicación", "", "Cambio_Status", "Fallo", "Al cambiar estatus " & Msg)
        End If

    End Sub

    ''' <summary>
    ''' Only writes the status; the timer is stopped by Botton_TSPrincipal inside Cambio_Status. A
    ''' failed write is ignored, and the display then shows whatever status is stored.
    ''' </summary>
    Private Sub TSPausa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPausa.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Follows the same path as pausing; for Detenido, Botton_TSPrincipal also resets Segundos.
    ''' </summary>
    Private Sub TSDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSDetener.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)

    End Sub


    ''' <summary>
    ''' Menu counterpart of TSPausa_Click.
    ''' </summary>
    Private Sub PausarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PausarToolStripMenuItem.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Menu counterpart of TSDetener_Click.
    ''' </summary>
    Private Sub DetenerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetenerToolStripMenuItem.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)

    End Sub

    ''' <summary>
    ''' Same checks and order as TSPlay_Click, but when a check fails the stopped status is written
    ''' here without calling Cambio_Status.
    ''' </summary>
    Private Sub IniciadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciadoToolStripMenuItem.Click
        Dim Msg As String = ""
        If Bandera_CUsuario = False Then
            MsgBox(EBandera_Usuarios, vbOKOnly + vbInformation, "Configuración usuario")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Exit Sub
        ElseIf Bandera_CGeneral = False Then
            MsgBox(EBandera_Configuracion, vbOKOnly + vbInformation, "Configuración general")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Exit Sub
        Else
            If Escribir_Estatus(Status_App.Activo, Msg) = False Then
            End If
            Cambio_Status(Status_TSS)
        End If

    End Sub

    ''' <summary>
    ''' Formats a second count as two-digit minutes and seconds. For 125, 125 Mod 60 = 5 gives "05",
    ''' and NG(125, ResDos, 60) gives 2, so "02". Below 60 the minutes are "00", so 9 shows as
    ''' 00:09. Callers use only the ByRef strings.
    ''' </summary>
    Private Function CalcularMinutos_segundos(ByVal TSegundos As Integer, ByRef Minutos As String, ByRef segundos As String) As Boolean
        Dim Res_minutos As Integer

        ''Variables de cálculo de minutos
        Dim per As Integer = 60
        Dim Residuo As Integer, ResDos As Integer
        If TSegundos >= per Then
            '' Calculando nuestro Segundos del reloj.
            Residuo = TSegundos Mod per
            If Residuo >= 0 And Residuo <= 9 Then
                segundos = "0" & Residuo
            Else
                segundos = Residuo
            End If
            ''Calculando nuestros minutos del reloj.
            Res_minutos = NG(TSegundos, ResDos, per)
            Minutos = Res_minutos
            If Minutos >= 0 And Minutos <= 9 Then
                Minutos = "0" & Minutos
            Else
                Minutos = Minutos
            End If
        Else
            ''En esta parte se calcularájn si los minutos son menores que 1
            Minutos = "00"
            If TSegundos >= 0 And TSegundos <= 9 Then
                segundos = "0" & TSegundos
            Else
                segundos = TSegundos

            End If
        End If


    End Function
    ''' <summary>
    ''' Returns True when total divides evenly by Entre, and the default False for any remainder. An
    ''' Entre of 0 makes the Double remainder NaN, which also gives False.
    ''' </summary>
    Public Function valor(ByVal total As Integer, ByVal Entre As Integer) As Boolean
        Dim Total2 As Double
        Total2 = total
        Total2 = Total2 Mod Entre
        If Total2 = 0 Then Return True

    End Function
    ''' <summary>
    ''' Returns the whole part of TotalR / maxreg. With bandera True, Int truncates the quotient
    ''' directly. Otherwise the quotient becomes text, is split at ".", and the part before it is
    ''' converted back and truncated; 125 / 60 = 2.083 gives 2.
    ''' </summary>
    Public Function NG(ByVal TotalR As Integer, ByVal bandera As Boolean, ByVal maxreg As Long) As Integer
        Dim PreRes As Double
        PreRes = TotalR / maxreg

        If bandera = True Then
            Return Int(PreRes)
        Else

            Dim cadena() As String = Split(PreRes, ".")
            PreRes = cadena(0)
            Return Int(PreRes)


        End If
    End Function
    ''' <summary>
    ''' Creates the log root if needed and opens it in Explorer.
    ''' </summary>
    Private Sub TSLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSLog.Click
        Dim Pathp As String
        Pathp = Config_g.Path_Log_App
        Class_Principal.CreaEstaCarpeta(Pathp)
        Shell("explorer.exe """ & Pathp & """", AppWinStyle.NormalNoFocus)
    End Sub

    ''' <summary>
    ''' Resets the per-download display: the profile, user and type labels go blank, the three
    ''' counters to 0 / 0, the list is emptied and the progress bar set to 0. Called at load and
    ''' after each timed download.
    ''' </summary>
    Public Sub Reiniciar()
        LblNomPerfil.Text = ""
        lblUsuario.Text = ""
        lblTipo.Text = ""
        lbltxt.Text = "0 / 0"
        lblPDf.Text = "0 / 0"
        lblxml.Text = "0 / 0"
        ListBox1.Items.Clear()
        ToolStripProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Sets the four toolbar buttons in one call; NowF uses it to disable them all during a
    ''' download.
    ''' </summary>
    Public Function TSPrincipalC(ByVal Play As Boolean, ByVal Pausa As Boolean, ByVal Detener As Boolean, ByVal Ahora As Boolean) As Boolean
        TSPlay.Enabled = Play : TSPausa.Enabled = Pausa : TSDetener.Enabled = Detener : TSDescargarAhora.Enabled = Ahora

    End Function

    ''' <summary>
    ''' Sets the four action items of the second menu; NowF disables all of them during a download.
    ''' </summary>
    Public Function MsMenu_Accion(ByVal Activas As Boolean, ByVal Descativar As Boolean, ByVal PAusar As Boolean, ByVal DescargarA As Boolean) As Boolean
        ActivarToolStripMenuItem.Enabled = Activas : DesactivarToolStripMenuItem.Enabled = Descativar : PausarToolStripMenuItem1.Enabled = PAusar : DescargarAhoraToolStripMenuItem.Enabled = DescargarA

    End Function
    ''' <summary>
    ''' Sets the three status submenu items; NowF disables them during a download.
    ''' </summary>
    Public Function SubMenu_ToolSMStatus(ByVal Iniciar As Boolean, ByVal Detener As Boolean, ByVal PAusar As Boolean) As Boolean
        IniciadoToolStripMenuItem.Enabled = Iniciar : DetenerToolStripMenuItem.Enabled = Detener : PausarToolStripMenuItem.Enabled = PAusar

    End Function

    ''' <summary>
    ''' Menu counterpart of TSPlay_Click, with the same checks in the same order.
    ''' </summary>
    Private Sub ActivarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivarToolStripMenuItem.Click
        Dim Msg As String = ""
        If Bandera_CUsuario = False Then
            MsgBox(EBandera_Usuarios, vbOKOnly + vbInformation, "Configuración usuario")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Sub
        ElseIf Bandera_CGeneral = False Then
            MsgBox(EBandera_Configuracion, vbOKOnly + vbInformation, "Configuración general")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Sub
        Else
            If Escribir_Estatus(Status_App.Activo, Msg) = False Then
            End If
            Cambio_Status(Status_TSS)
        End If
    End Sub

    Private Sub DesactivarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesactivarToolStripMenuItem.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Detenido, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)

    End Sub

    Private Sub PausarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PausarToolStripMenuItem1.Click
        Dim Msg As String = ""
        If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
        End If
        Cambio_Status(Status_TSS)
        Exit Sub


    End Sub

    ''' <summary>
    ''' Starts a download at once through NowF, outside the timer countdown.
    ''' </summary>
    Private Sub DescargarAhoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescargarAhoraToolStripMenuItem.Click
        NowF()

    End Sub

    ''' <summary>
    ''' Writes the four shared run flags in the order start, now, stop, pause; NowF depends on that
    ''' order when it restores the saved values.
    ''' </summary>
    Public Function Bandera_Estado(ByVal BStar As Boolean, ByVal BNow As Boolean, ByVal BStop As Boolean, ByVal BPausa As Boolean) As Boolean
        Bandera_Star = BStar : Bandera_Now = BNow : Bandera_Stop = BStop : Bandera_Pause = BPausa
    End Function

    ''' <summary>
    ''' Toolbar counterpart of the download-now menu item.
    ''' </summary>
    Private Sub TSDescargarAhora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSDescargarAhora.Click
        NowF()

    End Sub
    ''' <summary>
    ''' Runs one download on demand. After the user and general checks it disables the controls and
    ''' saves the four flags, marks only Bandera_Now, shows the running icon and label, and calls
    ''' Iniciar_consulta. Afterwards Segundos is reset, so a manual download also restarts the
    ''' countdown. The controls come back, Cambio_Status reapplies the stored status, and the saved
    ''' flags are restored.
    ''' </summary>
    Private Function NowF() As Boolean

        Dim Msg As String = ""
        Dim BS, BP, BSS, Bn As Boolean
        If Bandera_CUsuario = False Then
            MsgBox(EBandera_Usuarios, vbOKOnly + vbInformation, "Configuración usuario")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Function
        ElseIf Bandera_CGeneral = False Then
            MsgBox(EBandera_Configuracion, vbOKOnly + vbInformation, "Configuración general")
            If Escribir_Estatus(Status_App.Detenido, Msg) = False Then Log_App("", "Escribir estatus", "", "Iniciar ejecución", "Fallo", Msg)
            Cambio_Status(Status_TSS)
            Exit Function
        Else
            TSDescargarAhora.Enabled = False
            TSPlay.Enabled = False
            ActivarToolStripMenuItem.Enabled = False
            DescargarAhoraToolStripMenuItem.Enabled = False
            BS = Bandera_Star : BP = Bandera_Pause : BSS = Bandera_Stop : Bn = Bandera_Now


            ''Iniciar Ejecución
            Bandera_Estado(False, True, False, False)
            Me.TSPrincipalC(False, False, False, False)
            Me.MsMenu_Accion(False, False, False, False)
            Me.SubMenu_ToolSMStatus(False, False, False)
            Me.Status_TSS.Text = "Iniciando consulta..."
            ' Activo.ico is opened by a relative path, so it is looked up in the process's current
            ' directory; the old tray icon is disposed after the swap, as in Cambio_Status.
            Dim Icono As Icon = New Icon("Activo.ico")
            Dim Anterior As Icon = NIcono.Icon
            NIcono.Icon = Icono : NIcono.Text = "Ejecutando..."
            If Not Anterior Is Nothing Then Anterior.Dispose()

            Iniciar_consulta()
            Segundos = 0
            TSDescargarAhora.Enabled = True
            TSPlay.Enabled = True
            ActivarToolStripMenuItem.Enabled = True
            DescargarAhoraToolStripMenuItem.Enabled = True
            Cambio_Status(Status_TSS)
            ' The arguments follow the Bandera_Estado order (start, now, stop, pause), not the
            ' order in which the values were saved.
            Bandera_Estado(BS, Bn, BSS, BP)

        End If

    End Function

    ''' <summary>
    ''' Pauses a running cycle and opens the settings form on the general tab; this entry does not
    ''' pass the proxy settings to the form. Settings are reloaded afterwards, and the cycle is not
    ''' resumed here.
    ''' </summary>
    Private Sub TSConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSConfig.Click
        '' Se muestra la configuración general...
        Dim frm As New Configuracion_Cfd_Total()
        Dim Msg As String = ""

        Dim Msg_S As String
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Escribir estatus", "", "Al ingresar a configuración", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación.", vbInformation + vbOKOnly, "Configuración")
                Exit Sub : Else : Cambio_Status(Status_TSS)
            End If
        End If
        frm.Configuracion.SelectTab("TabConfig")
        frm.ShowDialog()
        frm.Dispose()
        frm.Close()


        'Se vuelve a leer las configuraciones de la aplicación.
        Msg_S = ""
        If Inicio_Configs(Msg_S) = False Then MsgBox(Msg_S, vbOKOnly + vbExclamation, "Al cargar configuraciones")
    End Sub
    ''' <summary>
    ''' Turns the configuration entries and the stop and pause buttons on or off together: off
    ''' during a query, on after it.
    ''' </summary>
    Private Function Run(ByVal bandera As Boolean) As Boolean
        AltaDeClienteToolStripMenuItem.Enabled = bandera : MailToolStripMenuItem1.Enabled = bandera
        GeneralToolStripMenuItem.Enabled = bandera
        UsuariosToolStripMenuItem1.Enabled = bandera
        TSConfig.Enabled = bandera
        TSDetener.Enabled = bandera
        TSPausa.Enabled = bandera

    End Function

    Private Sub AcercaDeCFDTotalToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeCFDTotalToolStripMenuItem1.Click
        Dim Acercade As New Acercade()
        Acercade.ShowDialog()
        Acercade.Dispose()
        Acercade.Close()

    End Sub

    ''' <summary>
    ''' Creates the log root but opens PathLog_App, the App subfolder set by Inicio_General.
    ''' </summary>
    Private Sub LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        Dim Pathp As String
        Pathp = Config_g.Path_Log_App
        Class_Principal.CreaEstaCarpeta(Pathp)
        Shell("explorer.exe """ & PathLog_App & """", AppWinStyle.NormalNoFocus)

    End Sub

    Private Sub ProxyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Pauses a running cycle and opens the settings form on the mail tab. The proxy settings are
    ''' handed over only when they loaded, and BP_Proxy tells the form whether they did. Settings
    ''' are reloaded afterwards, and the cycle stays paused.
    ''' </summary>
    Private Sub MailToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailToolStripMenuItem1.Click
        '' Se muestra la configuración particular donde se solicita el mail
        Dim frm As New Configuracion_Cfd_Total()
        Dim Msg As String = ""
        Dim Msg_S As String
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Pausando aplicación", "", "MailToolStripMenuItem_Click", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación.", vbInformation + vbOKOnly, "Configuración")
                Exit Sub : Else : Log_App("", "Pausando aplicación", "", "MailToolStripMenuItem_Click", "Ok", "")
                Cambio_Status(Status_TSS)
            End If
        End If
        frm.Configuracion.SelectTab("TabMail")
        If Bandera_CProxy = True Then frm.Config_Proxy = Config_P
        frm.BP_Proxy = Bandera_CProxy
        frm.ShowDialog()
        frm.Dispose()
        frm.Close()

        'Se vuelve a leer las configuraciones de la aplicación.
        Msg_S = ""
        If Inicio_Configs(Msg_S) = False Then MsgBox(Msg_S, vbOKOnly + vbExclamation, "Al cargar configuraciones")
    End Sub

    ''' <summary>
    ''' Same pause, proxy hand-over and reload as the mail entry, opening on the general tab.
    ''' </summary>
    Private Sub GeneralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneralToolStripMenuItem.Click
        Dim frm As New Configuracion_Cfd_Total()
        Dim Msg As String = ""
        Dim Msg_S As String
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación", vbInformation + vbOKOnly, "Configuración")
                Exit Sub : Else : Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Ok", "")
                Cambio_Status(Status_TSS)
            End If
        End If
        frm.Configuracion.SelectTab("TabConfig")
        If Bandera_CProxy = True Then frm.Config_Proxy = Config_P
        frm.BP_Proxy = Bandera_CProxy
        frm.ShowDialog()
        frm.Dispose()
        frm.Close()

        'Se vuelve a leer las configuraciones de la aplicación.
        Msg_S = ""
        If Inicio_Configs(Msg_S) = False Then MsgBox(Msg_S, vbOKOnly + vbExclamation, "Al cargar configuraciones")
    End Sub

    ''' <summary>
    ''' Same pause, proxy hand-over and reload, opening on the user tab; the reload refreshes
    ''' Config_Usuarios and Total_Usuarios for the next download.
    ''' </summary>
    Private Sub UsuariosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsuariosToolStripMenuItem1.Click
        Dim frm As Configuracion_Cfd_Total
        Dim Msg As String = ""
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación", vbInformation + vbOKOnly, "Configuración")
                Exit Sub : Else : Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Ok", "")
                Cambio_Status(Status_TSS)
            End If
        End If
        frm = New Configuracion_Cfd_Total()
        frm.Configuracion.SelectTab("TabUsuario")
        If Bandera_CProxy = True Then frm.Config_Proxy = Config_P
        frm.BP_Proxy = Bandera_CProxy
        frm.ShowDialog()
        frm.Dispose()
        frm.Close()


        'Se vuelve a leer las configuraciones de la aplicación.
        If Inicio_Configs(Msg) = False Then MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")

    End Sub

    ''' <summary>
    ''' Pauses a running cycle and opens the settings form on the proxy tab without passing the
    ''' current proxy settings; the reload afterwards reads the saved proxy file again.
    ''' </summary>
    Private Sub ProxyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProxyToolStripMenuItem1.Click
        Dim frm As Configuracion_Cfd_Total
        Dim Msg As String = ""
        If Bandera_Star = True Then
            If Class_Principal.Escribir_Estatus(Status_App.Pausa, Msg) = False Then
                Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Fallo", Msg)
                MsgBox("No se puede cambiar el estado de la aplicación", vbInformation + vbOKOnly, "Configuración")
                Exit Sub : Else : Log_App("", "Pausando aplicación", "", "GeneralesToolStripMenuItem_Click", "Ok", "")
                Cambio_Status(Status_TSS)
            End If
        End If
        frm = New Configuracion_Cfd_Total()
        frm.Configuracion.SelectTab("TabProxy")

        frm.ShowDialog()
        frm.Dispose()
        frm.Close()


        'Se vuelve a leer las configuraciones de la aplicación.
        If Inicio_Configs(Msg) = False Then MsgBox(Msg, vbOKOnly + vbExclamation, "Al cargar configuraciones")
    End Sub


End Class
