Imports Microsoft.Win32
Imports System.IO
Imports System.Threading.Thread
Imports System.Security.Cryptography
Imports System.IO.StringReader
Public Class Configuracion_Cfd_Total
    ''' <summary>
    ''' Proxy settings kept in memory. CmdGuardarProxy_Click fills it and EProxy_Click blanks it,
    ''' and it is handed to FormCliente only while BP_Proxy is True.
    ''' </summary>
    Public Config_Proxy As New ConexionProxy.Credenciales_Proxy
    ''' <summary>
    ''' Holds every client profile read by LeerConfigUsuarios_CFD. Its C_Cliente, C_Descarga and
    ''' C_Archivos arrays are indexed by the same position as the Cmb_Perfil entries.
    ''' </summary>
    Public TodoConfig As Class_Config.Class_TodoConfig
    Public Config_Mail As New Class_Config.Config_Email
    Public Config_General As New Class_Config.Config_General
    ''' <summary>
    ''' Suffix passed to Back_up_File, so the previous version of a file is kept before it is
    ''' overwritten.
    ''' </summary>
    Public Const RenameOld As String = "old"
    ''' <summary>
    ''' Set True after a proxy save and False after a proxy erase. It decides whether new
    ''' FormCliente dialogs receive Config_Proxy.
    ''' </summary>
    Public BP_Proxy As Boolean
    Private Sub Cfd_Total_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
    'Carga el formulario
    Private Sub Configuracion_Cfd_Total_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the settings before the BuscarAppOpen check, so the controls are already filled if
        ' the form stays open.
        Me.Text = Me.Text & " " & Ver
        Visualizar_Configs()
        Dim NameApp As String
        Dim MensajeApp As String = String.Empty
        NameApp = String.Empty
        ' When BuscarAppOpen returns False, its message is shown with NameApp as the title. Close
        ' followed by End then ends the whole application, not just this form.
        If Not BuscarAppOpen(NameApp, MensajeApp) Then
            MsgBox(MensajeApp, MsgBoxStyle.Exclamation, NameApp)
            Me.Close()
            End
        End If
    End Sub
    'Inicializa lo valores
    Public Sub iniciar()
        ' These indices follow the mapping in Visualizar_Configs: cycle index 0 is the 5 value and
        ' days index 3 is the 15 value. The log folder defaults to a Log subfolder beside the
        ' executable.
        CmbCiclos.SelectedIndex = 0
        cmbdias.SelectedIndex = 3
        TxtPathLogApp.Text = Application.StartupPath & "\Log"
    End Sub
    'Guarda la configuración
    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    'imprime los datos de la configuracion
    Private Function PrintConfig(ByVal item As Integer) As Boolean
        If Cantidad_usuarios > 0 Then
            Cmb_Perfil.Items.Clear()
            Dim i As Integer = 0
            For i = 0 To (Cantidad_usuarios - 1)
                Cmb_Perfil.Items.Add(TodoConfig.C_Cliente(i).Nombre_Config)

            Next
            ' Setting SelectedIndex raises Cmb_Perfil_SelectedIndexChanged, which calls
            ' Toda_Info(item). A single call therefore both fills the list and shows that profile.
            Cmb_Perfil.SelectedIndex = item

        End If
    End Function
   
    'Imprime toda la configuración de un cliente
    Private Function Toda_Info(ByVal x As Integer) As Boolean
        Dim Alfa As String = ""
        Dim chkNo, chkEmi, chkTr, chkF, chkR As Boolean
        Try
            ' Tipo_usuario_alf turns the stored numeric user type into its text form. If it fails,
            ' no control is changed and the function returns False.
            If Not Tipo_usuario_alf(CStr(TodoConfig.C_Cliente(x).Tipo_usuario), Alfa) Then Return False
            txt_Tipo_Usuario.Text = Alfa
            ' An EMISOR profile shows the non-issuer RFC sort option; any other type shows the
            ' issuer RFC option instead. The two checkboxes share one spot in the layout logic.
            If txt_Tipo_Usuario.Text = "EMISOR" Then
                ChkRFCNo1.Visible = True
                ChkRFCEmisor1.Visible = False
            Else
                ChkRFCNo1.Visible = False
                ChkRFCEmisor1.Visible = True
            End If
            ' CFDi is visible for every type, while Nomina is offered only to EMISOR profiles.
            ' cmbEditar_Click_1 applies the same rule to the edit dialog.
            If (txt_Tipo_Usuario.Text.ToUpper = "EMISOR") Then
                chkCFDi.Visible = True
                chkNomina.Visible = True
            Else
                chkCFDi.Visible = True
                chkNomina.Visible = False
            End If
            TXT_Usuario.Text = TodoConfig.C_Cliente(x).Usuario
            ' Activo is compared as the string "1". Any other value, including empty, leaves the
            ' box unchecked.
            If TodoConfig.C_Cliente(x).Activo = "1" Then chkActivo.Checked = True Else chkActivo.Checked = False
            
            txtPath1.Text = TodoConfig.C_Descarga(x).Path_DownloadFile
            ' The five Ordenarx flags are copied to locals and then to the matching sort
            ' checkboxes.
            chkNo = TodoConfig.C_Descarga(x).Ordenarx.RFC_NoEmisor
            chkEmi = TodoConfig.C_Descarga(x).Ordenarx.RFCEmisor
            chkTr = TodoConfig.C_Descarga(x).Ordenarx.Transaccion
            chkF = TodoConfig.C_Descarga(x).Ordenarx.Formato
            chkR = TodoConfig.C_Descarga(x).Ordenarx.Referencia

            If chkNo Then ChkRFCNo1.Checked = True Else ChkRFCNo1.Checked = False
            If chkEmi Then ChkRFCEmisor1.Checked = True Else ChkRFCEmisor1.Checked = False
            If chkTr Then ChkTransaccion1.Checked = True Else ChkTransaccion1.Checked = False
            If chkF Then ChkFormato1.Checked = True Else ChkFormato1.Checked = False
            If chkR Then ChkReferencia1.Checked = True Else ChkReferencia1.Checked = False

            If TodoConfig.C_Archivos(x).Factura.Todos Then
                ChkFactura_txt1.Checked = True
                ChkFactura_pdf1.Checked = True
                ChkFactura_xml1.Checked = True
            End If
            If TodoConfig.C_Archivos(x).Factura.pdf Then ChkFactura_pdf1.Checked = True Else ChkFactura_pdf1.Checked = False
            If TodoConfig.C_Archivos(x).Factura.txt Then ChkFactura_txt1.Checked = True Else ChkFactura_txt1.Checked = False
            If TodoConfig.C_Archivos(x).Factura.xml Then ChkFactura_xml1.Checked = True Else ChkFactura_xml1.Checked = False

            If TodoConfig.C_Archivos(x).Nota_Cargo.Todos Then
                ChkNCargo_txt1.Checked = True
                ChkNCargo_pdf1.Checked = True
                ChkNCargo_xml1.Checked = True
            End If
            If TodoConfig.C_Archivos(x).Nota_Cargo.txt Then ChkNCargo_txt1.Checked = True Else ChkNCargo_txt1.Checked = False
            If TodoConfig.C_Archivos(x).Nota_Cargo.pdf Then ChkNCargo_pdf1.Checked = True Else ChkNCargo_pdf1.Checked = False
            If TodoConfig.C_Archivos(x).Nota_Cargo.xml Then ChkNCargo_xml1.Checked = True Else ChkNCargo_xml1.Checked = False

            If TodoConfig.C_Archivos(x).Nota_Credito.Todos Then
                ChkNCredito_txt1.Checked = True
                ChkNCredito_pdf1.Checked = True
                ChkNCredito_xml1.Checked = True
            End If
            If TodoConfig.C_Archivos(x).Nota_Credito.txt Then ChkNCredito_txt1.Checked = True Else ChkNCredito_txt1.Checked = False
            If TodoConfig.C_Archivos(x).Nota_Credito.pdf Then ChkNCredito_pdf1.Checked = True Else ChkNCredito_pdf1.Checked = False
            If TodoConfig.C_Archivos(x).Nota_Credito.xml Then ChkNCredito_xml1.Checked = True Else ChkNCredito_xml1.Checked = False

            If TodoConfig.C_Cliente(x).DescargaFam.Todos Then
                chkCFDi.Checked = True
                chkNomina.Checked = True
            End If
            If TodoConfig.C_Cliente(x).DescargaFam.CFDi Then chkCFDi.Checked = True Else chkCFDi.Checked = False
            If TodoConfig.C_Cliente(x).DescargaFam.Nomina Then chkNomina.Checked = True Else chkNomina.Checked = False

            If TodoConfig.C_Archivos(x).Comenta.todos Then chkComentario.Checked = True Else chkComentario.Checked = False

            If TodoConfig.C_Archivos(x).Respuestas.Todos Then
                chkRespTXT.Checked = True
                chkRespPDF.Checked = True
            End If
            If TodoConfig.C_Archivos(x).Respuestas.pdf Then chkRespPDF.Checked = True Else chkRespPDF.Checked = False
            If TodoConfig.C_Archivos(x).Respuestas.txt Then chkRespTXT.Checked = True Else chkRespTXT.Checked = False
            Return True
        Catch ex As Exception
            ' Any exception, for example an index beyond the loaded arrays, is logged with the
            ' function name and reported as False rather than raised to the caller.
            Log_App("", "Visualizar configuracion", "", "Toda_info", "Fallo", ex.Message)
            Return False
        End Try

    End Function
    'Funcion para desplegardatos en el formularios
    Public Function Visualizar_Configs() As Boolean
        ' x and y are never given a start value, so they keep the Integer default of 0. A stored
        ' value that no Case matches therefore selects the first combo entry.
        Dim x, y As Integer
        Dim Mensaje As String = ""
        Dim classConfig As New Class_Config.Config_General
        Dim classMail As New Class_Config.Config_Email
        Dim classProxy As New ConexionProxy.Credenciales_Proxy
        Try
            'Trata de leer todas las configuraciones
            If Not LeerConfigUsuarios_CFD(Mensaje, TodoConfig) Then
                Log_App("", "Leer configuración(es)", "", "Visualizar_Configs", "Fallo", Mensaje)
                MsgBox(Mensaje, vbInformation, "Error en la configuración de la aplicación")
                Return False
            End If

            'Carga los combos con las configuraciones de los usuarios
            If Mensaje = "" Then
                cmbEliminar.Enabled = True
                cmbEditar.Enabled = True
            Else
                cmbEliminar.Enabled = False
                cmbEditar.Enabled = False
            End If
            ' A value of -1 means no profiles. In that case the combo and the main profile fields
            ' are cleared instead of showing stale data from an earlier load.
            If Cantidad_usuarios <> -1 Then
                PrintConfig(0)
            Else
                Cmb_Perfil.Items.Clear()
                txt_Tipo_Usuario.Text = ""
                TXT_Usuario.Text = ""
                txtPath1.Text = ""
                ChkRFCNo1.Checked = False
                ChkTransaccion1.Checked = False
                ChkFormato1.Checked = False
                ChkFactura_txt1.Checked = False
                ChkFactura_xml1.Checked = False
                ChkFactura_pdf1.Checked = False
                ChkNCargo_txt1.Checked = False
                ChkNCargo_xml1.Checked = False
                ChkNCargo_pdf1.Checked = False
                ChkNCredito_txt1.Checked = False
                ChkNCredito_xml1.Checked = False
                ChkNCredito_pdf1.Checked = False
            End If
            ' Cleared so the checks below react only to messages from the general, mail and proxy
            ' readers.
            Mensaje = ""
            'Verifica si existe el archivo
            If Class_Config.Config_General_Leer(classConfig, Mensaje) Then
                ' PathLog is the folder Log_App writes to. Until this runs, logging uses whatever
                ' PathLog held before.
                PathLog = classConfig.Path_Log_App
                TxtPathLogApp.Text = classConfig.Path_Log_App

                ' Maps stored minutes to combo positions, e.g. Tiempo_Ciclo 30 gives x = 2 and
                ' selects the third item.
                Select Case classConfig.Tiempo_Ciclo
                    Case 5
                        x = 0
                    Case 15
                        x = 1
                    Case 30
                        x = 2
                    Case 60
                        x = 3
                    Case 120
                        x = 4

                End Select
                CmbCiclos.SelectedIndex = x
                ' Same idea for history days, e.g. Dias_Historial 45 gives y = 5.
                Select Case classConfig.Dias_Historial
                    Case 1
                        y = 0
                    Case 5
                        y = 1
                    Case 10
                        y = 2
                    Case 15
                        y = 3
                    Case 30
                        y = 4
                    Case 45
                        y = 5
                    Case 60
                        y = 6

                End Select
                cmbdias.SelectedIndex = y
            Else
                Log_App("", "Leer configuración general", "", "Visualizar_Configs", "Fallo", Mensaje)
            End If
            ' A message from the general reader ends the load here, so mail and proxy are not
            ' read.
            If Mensaje <> "" Then
                MsgBox(Mensaje, vbInformation, "Iniciar...")
                Return False
            End If

            'Obtiene la configuracion del mail
            If System.IO.File.Exists(Class_Config.Path_A.PathConfig & Class_Config.Path_A.NameConfig_eMAIL) Then
                If Config_eMAIL_Leer(classMail, Mensaje) Then
                    txtServidorMail.Text = classMail.Servidor
                    txtPuertoMail.Text = classMail.Puerto
                    ChkBAutentificacion.Checked = classMail.Autenticacion
                    txtUsuarioMail.Text = classMail.Usuario_Email
                    txtPasswordEmail.Text = classMail.Password_Email
                    TxtMail.Text = classMail.Cuenta_Correo_Administrador
                End If
               
                ' Checked even when Config_eMAIL_Leer returned True, so a warning it reports still
                ' stops the load before the proxy section.
                If Mensaje <> "" Then
                    MsgBox(Mensaje, vbInformation, "Iniciar...")

                    Log_App("", "Leer configuración mail", "", "Visualizar_Configs", "Fallo", Mensaje)

                    Return False

                End If
            End If
            'Obtiene la configuracion del proxy
            If System.IO.File.Exists(Class_Config.Path_A.PathConfig & Class_Config.Path_A.NameConfig_proxy) Then

                If Config_proxy_Leer(classProxy, Mensaje) Then


                    txtProxyServidor.Text = classProxy.Direccion_WebProxy
                    txtProxyPuerto.Text = CStr(classProxy.Puerto_WebProxy)
                    txtUsuarioD.Text = classProxy.Usuario_Credential
                    txtPassD.Text = classProxy.Password_Credential
                    txtDominio.Text = classProxy.Dominio_Credential

                End If
                If Mensaje <> "" Then
                    MsgBox(Mensaje, vbInformation, "Iniciar...")
                    Log_App("", "Leer configuración proxy", "", "Visualizar_Configs", "Fallo", Mensaje)

                    Return False

                End If
            End If
            Return True
        Catch ex As Exception
            Log_App("", "Leer configuración(es)", "", "Visualizar_Configs", "Fallo", "Error al momento de ver las configuraciones " & ex.Message)
            Return False
        End Try
    End Function
    'Evento para desplegar los datos por seleccion
    Private Sub Cmb_Perfil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Perfil.SelectedIndexChanged
        Dim ItemCombo As Integer = Cmb_Perfil.SelectedIndex
        Toda_Info(ItemCombo)
    End Sub
    '***************************************************
    'Proceso de configuraciones de usuarios
    '***************************************************
    Public Sub Agregar_Cliente()
        Dim Add_User As New FormCliente
        Add_User.Text = "Nueva Configuración"
        ' GB_Ins visible with BEditar False puts FormCliente into create mode.
        Add_User.GB_Ins.Visible = True
        Add_User.BEditar = False
        Add_User.BProxy = BP_Proxy
        ' The proxy is passed only when one has been saved this session (BP_Proxy), so the dialog
        ' can use it for its own connections.
        If BP_Proxy Then Add_User.Config_ProxyC = Config_Proxy
        Add_User.ShowDialog()
        ' Fin_Correcto tells a completed registration from a cancelled one. Only a completed one
        ' reloads the profile list.
        If Add_User.Fin_Correcto Then
            MsgBox("La configuración se ha registrado con éxito.", MsgBoxStyle.Information, "Nueva Configuración")
            Visualizar_Configs()
        End If
        Add_User.Close()
        Add_User.Dispose()
    End Sub
    '***************************************************
    'Proceso de configuracion del detino del log
    '***************************************************
    Private Sub CmdDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDir.Click
        Dim ok As Boolean
        Dim msj As String = Nothing
        ' Opens the browser at the current log path. Only the text box changes here; the path is
        ' stored when the general settings are saved.
        FBD_Log.SelectedPath = TxtPathLogApp.Text
        FBD_Log.ShowDialog()
        ' ReadFolder must accept the chosen folder, otherwise its message is shown and the text
        ' box keeps its old path.
        If FBD_Log.SelectedPath.Length > 0 Then
            ok = ReadFolder(FBD_Log.SelectedPath, msj)
            If Not ok Then
                MsgBox("La ruta seleccionada no tiene los permisos necesarios. " & msj, MsgBoxStyle.Information, "Ruta log.")
                Exit Sub
            End If
            TxtPathLogApp.Text = FBD_Log.SelectedPath
        Else
            ' An empty selection loops while the user agrees to choose again. Declining leaves the
            ' path unchanged.
            Do While FBD_Log.SelectedPath.Length <= 0
                ok = Mensaje("La ruta seleccionada no es valida. ¿Desea seleccionar otra ruta?", "Ruta log.")
                If ok Then
                    FBD_Log.ShowDialog()
                Else
                    Exit Sub
                End If
            Loop
            ok = ReadFolder(FBD_Log.SelectedPath, msj)
            If Not ok Then
                MsgBox("La ruta seleccionada no tiene los permisos necesarios. " & msj, MsgBoxStyle.Information, "Ruta log.")
                Exit Sub
            End If
            TxtPathLogApp.Text = FBD_Log.SelectedPath
        
        End If
       
    End Sub
    '***************************************************
    'Guardar Configuracion General
    '***************************************************
    Private Sub cmdGuardarG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardarG.Click
        Dim strDiasHist, msj As String
        msj = ""
        ' The selected item text is the minute value itself, e.g. "30" becomes Tiempo_Ciclo 30.
        Dim Ciclo As String = CmbCiclos.SelectedItem

        Config_General.Tiempo_Ciclo = CInt(Ciclo)
        strDiasHist = cmbdias.SelectedItem
        ' The days item goes through IsNumeric before CInt, so a non-numeric item stops the save
        ' instead of raising a conversion error.
        If Not IsNumeric(strDiasHist) Then
            MsgBox("El valor asignado a días debe ser numerico.", MsgBoxStyle.Information, "Error configuración general")
            Exit Sub
           
        End If
        Config_General.Dias_Historial = CInt(strDiasHist)
        Config_General.Path_Log_App = TxtPathLogApp.Text


        ' The existing general file is backed up first. A failed backup aborts, and the new values
        ' are not written.
        If Not Back_up_File(PathConfig, NameConfig_General, RenameOld, msj) Then
            MsgBox("Error al guardar la configuración general. " & msj, MsgBoxStyle.Information, "Error configuración general " & msj)
            Exit Sub
        End If
        ' Config_General now holds the new values even if this write fails, because the fields
        ' were assigned above.
        If Not Config_GeneralGuardar(Config_General, msj) Then
            MsgBox("Error al guardar la configuración general. " & msj, MsgBoxStyle.Information, "Error configuración general " & msj)
            Exit Sub
        Else
            MsgBox("Configuración guardada con éxito.", MsgBoxStyle.OkOnly, "Configuración general")
        End If
    End Sub
    '******************************************************************
    '************************************
    'Proceso de configuracion del mail
    '***************************************************
    Private Sub CmbGuardarEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGuardarEmail.Click
        Dim Mensaje As String = ""
        Dim EmailC As String
        
        ' The checks run in order and stop at the first failure, so only one message is shown per
        ' attempt.
        If Len(txtServidorMail.Text) = 0 Then
            Mensaje = "El servidor de correo no es valido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del mail")
           
            Exit Sub
        End If
        ' The port must be non-empty and numeric. Typing is already filtered in
        ' txtPuertoMail_KeyPress, but this still covers text that arrives by other means, such as
        ' pasting.
        If Len(Trim(txtPuertoMail.Text)) = 0 Or Not IsNumeric(Trim(txtPuertoMail.Text)) Then
            Mensaje = "El puerto del correo no es valido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del mail")
          
            Exit Sub

        End If
        ' Username and password are required only when authentication is checked. Otherwise they
        ' stay blank, see ChkBAutentificacion_CheckedChanged.
        If ChkBAutentificacion.Checked Then
            If Len(Trim(txtUsuarioMail.Text)) = 0 Then
                Mensaje = "El usuario del correo no es valido."
                MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del mail")
              

                Exit Sub

            End If
            If Len(Trim(txtPasswordEmail.Text)) = 0 Then
                Mensaje = "El password del correo no es valido."
                MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del mail")
               
                Exit Sub

            End If
        End If

        EmailC = Trim(TxtMail.Text)
        ' The administrator address is validated by Validar_Email. Its reason is appended to the
        ' error shown.
        If Not Validar_Email(EmailC, Mensaje) Then
            MsgBox("Error en la cuenta de mail asignada. " & Mensaje, MsgBoxStyle.Information, "Error en la configuración del mail")
           
            Exit Sub

        End If
        Config_Mail.Servidor = Trim(txtServidorMail.Text)
        Config_Mail.Puerto = Trim(txtPuertoMail.Text)
        Config_Mail.Autenticacion = ChkBAutentificacion.Checked
        Config_Mail.Usuario_Email = Trim(txtUsuarioMail.Text)
        Config_Mail.Password_Email = Trim(txtPasswordEmail.Text)

        Config_Mail.Cuenta_Correo_Administrador = Trim(EmailC)
        ' A test message is sent with the new settings before anything is stored. If sending
        ' fails, the stored mail file is left untouched.
        If Not EnviarMailC(Config_Mail, "Prueba Invoice Connect", "Este es un correo de prueba para la configuracion del Invoice connect ", Mensaje) Then
            MsgBox("Error al generar prueba. " & Mensaje, MsgBoxStyle.Critical, "Prueba mail")
            Exit Sub
        End If
        '*******************************************************
        'Guardar proceso
        If Not Back_up_File(PathConfig, NameConfig_eMAIL, RenameOld, Mensaje) Then
            MsgBox(" Error al guardar la configuración mail " & Mensaje, MsgBoxStyle.Information, "Error configuración mail ")
            Exit Sub
        End If
        If Not Config_eMAILGuardar(Config_Mail, Mensaje) Then
            MsgBox("Error al guardar la configuración mail " & Mensaje, MsgBoxStyle.Information, "Error configuración mail ")
            Exit Sub
        Else
            MsgBox("Configuración guardada con éxito.", MsgBoxStyle.OkOnly, "Configuración mail")

        End If

    End Sub
    'Chequea las credenciales para eviar un correo
    Private Sub ChkBAutentificacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBAutentificacion.CheckedChanged
        ' Turning authentication off blanks and locks the credentials, so a later save stores
        ' empty user and password values.
        If Not ChkBAutentificacion.Checked Then
            txtUsuarioMail.ReadOnly = True
            txtPasswordEmail.ReadOnly = True
            txtUsuarioMail.Text = ""
            txtPasswordEmail.Text = ""

        Else
            txtUsuarioMail.ReadOnly = False
            txtPasswordEmail.ReadOnly = False


        End If

    End Sub
    'Evento para el mantenimiento de usuarios
    Private Sub cmbAgregar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAgregar.Click
        Agregar_Cliente()

    End Sub
    'Edita la configuracion 
    Private Sub cmbEditar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEditar.Click
        ' Opens FormCliente in edit mode and pre-fills it from the controls of the selected
        ' profile.
        Dim Edit_User As New FormCliente
        Dim ItemCombo As Integer = 0

        ItemCombo = Cmb_Perfil.SelectedIndex

        ' GB_Ins is hidden and GB_Usuario is moved to its position, so the edit layout fills the
        ' space the create section would take.
        Edit_User.GB_Ins.Visible = False
        Edit_User.GB_Usuario.Visible = True
        Edit_User.cmbRegUsu.Visible = False
        Edit_User.BEditar = True
        Edit_User.BProxy = BP_Proxy
        If BP_Proxy Then Edit_User.Config_ProxyC = Config_Proxy
        Edit_User.Text = "Editar Configuración (" & Cmb_Perfil.SelectedItem & ")"
        Edit_User.GB_Usuario.Top = Edit_User.GB_Ins.Location.Y
        Edit_User.GB_Usuario.Left = Edit_User.GB_Ins.Location.X
        Edit_User.txtName_Config.Text = Cmb_Perfil.SelectedItem
        Edit_User.CmbTipoUsuario.Text = txt_Tipo_Usuario.Text
        Edit_User.txtUsuario.Text = TXT_Usuario.Text
        Edit_User.txtPassword.Text = TodoConfig.C_Cliente(ItemCombo).Password
        If TodoConfig.C_Cliente(ItemCombo).Activo = "1" Then Edit_User.chkActivo.Checked = True Else Edit_User.chkActivo.Checked = False
        ' The visibility rule for Nomina matches Toda_Info: it is shown only for EMISOR.
        If Edit_User.CmbTipoUsuario.Text.ToUpper = "EMISOR" Then Edit_User.chkNomina.Visible = True Else Edit_User.chkNomina.Visible = False
        Edit_User.txtPathDownload.Text = txtPath1.Text
        Edit_User.ChkRFCNo.Checked = ChkRFCNo1.Checked
        Edit_User.ChkTransaccion.Checked = ChkTransaccion1.Checked
        Edit_User.ChkFormato.Checked = ChkFormato1.Checked
        Edit_User.ChkReferencia.Checked = ChkReferencia1.Checked
        Edit_User.ChkRFCEmisor.Checked = ChkRFCEmisor1.Checked
        Edit_User.ChkFactura_txt.Checked = ChkFactura_txt1.Checked
        Edit_User.ChkFactura_xml.Checked = ChkFactura_xml1.Checked
        Edit_User.ChkFactura_pdf.Checked = ChkFactura_pdf1.Checked

        Edit_User.ChkNCargo_txt.Checked = ChkNCargo_txt1.Checked
        Edit_User.ChkNCargo_xml.Checked = ChkNCargo_xml1.Checked
        Edit_User.ChkNCargo_pdf.Checked = ChkNCargo_pdf1.Checked

        Edit_User.ChkNCredito_txt.Checked = ChkNCredito_txt1.Checked
        Edit_User.ChkNCredito_xml.Checked = ChkNCredito_xml1.Checked
        Edit_User.ChkNCredito_pdf.Checked = ChkNCredito_pdf1.Checked
        Edit_User.chkCFDi.Checked = chkCFDi.Checked
        Edit_User.chkNomina.Checked = chkNomina.Checked
        Edit_User.chkComenta.Checked = chkComentario.Checked
        Edit_User.chkRespPDF.Checked = chkRespPDF.Checked
        Edit_User.chkRespTXT.Checked = chkRespTXT.Checked

        Edit_User.ShowDialog()
        ' The list is reloaded only after a completed edit, so the new values appear in the combo
        ' and fields.
        If Edit_User.Fin_Correcto Then
            MsgBox("La configuración se ha editado con éxito. ", MsgBoxStyle.Information, "Editar Configuración (" & Cmb_Perfil.SelectedItem & ")")

            Visualizar_Configs()
        End If
        Edit_User.Close()
        Edit_User.Dispose()
    End Sub
    'Eliminar la configuracion
    Private Sub cmbEliminar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEliminar.Click
        Dim Mensaje As String = ""
        Dim TCliente As New Class_Config.Class_TodoConfig
        Dim Eliminar As String
        ' The profile is identified by its displayed name, not by its position.
        Eliminar = Cmb_Perfil.SelectedItem
        If General.Mensaje("¿Desea eliminar la Configuración " & Eliminar & "?", "Eliminar Configuración ") Then
            ' A read failure is only logged. The backup and deletion steps below still run.
            If Not Class_Config.LeerConfigUsuarios_CFD(Mensaje, TCliente) Then
                Log_App("", "Leer configuración(es)", "", "Eliminar", "Fallo", Mensaje)

            End If

            ' The profile file is backed up with the RenameOld suffix before the named profile is
            ' removed.
            If Not Back_up_File(PathConfig, NameConfig, RenameOld, Mensaje) Then

            End If
            If Not BorrarLineConfig(Eliminar, TCliente, Mensaje) Then

                Log_App("", "Borrar configuración(es)", "", "Eliminar", "Fallo", Mensaje)
            End If
            ' Reloads the form so the combo and the edit and delete buttons reflect the remaining
            ' profiles.
            If Not Visualizar_Configs() Then
            End If
        End If
    End Sub
    'Guarda la configuracion global
    Public Sub Guardar_Config_General()
        ' Same steps as cmdGuardarG_Click, but public and with no success message, so other code
        ' can save the general settings quietly.
        Dim strDiasHist, msj As String
        msj = ""
        Dim Ciclo As String = CmbCiclos.SelectedItem

        Config_General.Tiempo_Ciclo = CInt(Ciclo)
        strDiasHist = cmbdias.SelectedItem
        If Not IsNumeric(strDiasHist) Then
            MsgBox("El valor asignado a días debe ser numérico.", MsgBoxStyle.Information, "Error configuración general")
            Exit Sub
        End If
        Config_General.Dias_Historial = CInt(strDiasHist)

        Config_General.Path_Log_App = TxtPathLogApp.Text


        If Not Back_up_File(Class_Config.Path_A.PathConfig, Class_Config.Path_A.NameConfig_General, RenameOld, msj) Then
            MsgBox(" Error al guardar la configuración general " & msj, MsgBoxStyle.Information, "Error configuración general " & msj)
            Exit Sub
        End If
        If Not Config_GeneralGuardar(Config_General, msj) Then
            MsgBox(" Error al guardar la configuración general " & msj, MsgBoxStyle.Information, "Error configuración general " & msj)
            Exit Sub
        Else

        End If
    End Sub
    'Envia un log de la aplicacion
    Public Shared Function Log_App(ByVal Perfil As String, ByVal Accion As String, ByVal Archivo As String, ByVal Referencias As String, ByVal Status As String, ByVal Mensaje As String) As Boolean
        Dim Nombre As String
        Dim Data As String
        Try
            Nombre = ""
            Data = ""
            ' Fields are joined with Sep_Log in a fixed order: profile, action, file, reference,
            ' status and message. The line then gets a time prefix, giving seven fields per line.
            Data = Perfil & Sep_Log & Accion & Sep_Log & Archivo & Sep_Log & Referencias & Sep_Log _
             & Status & Sep_Log & Mensaje
            ' Makes sure the app subfolder exists before the file is opened.
            CreaEstaCarpeta(PathLog & "\app\")
            ' One file per day, named from day, month and year digits, so entries from the same
            ' day are appended to one file.
            Nombre = Format(Now, "ddMMyyyy") & ".log"
            FileOpen(52, PathLog & "\app\" & Nombre, OpenMode.Append)
            ' hh with tt gives 12-hour time with an AM/PM designator.
            PrintLine(52, Format(Now, "hh:mm:ss tt") & Sep_Log & Data)
            FileClose(52)
        Catch ex As Exception
            ' Closing file number 52 on failure frees it for the next call. The error itself is
            ' swallowed, so logging never interrupts the caller.
            FileClose(52)
        End Try
    End Function
    'Valida la entrada de datos para el mail
    Private Sub txtPuertoMail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPuertoMail.KeyPress
        ' Only backspace (8) and the digits 0 to 9 (48 to 57) are let through.
        Select Case Asc(e.KeyChar)
            Case 8
                ' Retroceso, ok
            Case 48 To 57
                ' Los numeros del 0 al 9, OK
            Case Else
                ' Ignorar cualquier Tecla pulsada
                e.KeyChar = ChrW(0)

        End Select
    End Sub

    ''' <summary>
    ''' Checks the proxy fields one at a time, stores them in Config_Proxy, then backs up and writes
    ''' the proxy file.
    ''' </summary>
    Private Sub CmdGuardarProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGuardarProxy.Click
        Dim Mensaje As String = ""
        Dim Dominio As String
        If Len(txtProxyServidor.Text) = 0 Then
            Mensaje = "El servidor de proxy no es válido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub
        End If
        If Len(Trim(txtProxyPuerto.Text)) = 0 Or Not IsNumeric(Trim(txtProxyPuerto.Text)) Then
            Mensaje = "El puerto del proxy no es válido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub
        End If
        ' Val reads the numeric text. A value outside 0 to 65535, the range of a TCP port, is
        ' refused, e.g. 70000 fails while 8080 passes.
        If 65535 < Val(txtProxyPuerto.Text) Or 0 > Val(txtProxyPuerto.Text) Then
            Mensaje = "El puerto del proxy no es válido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub
        End If
        ' User and password are required for the proxy, unlike the mail settings where they depend
        ' on authentication.
        If Len(Trim(txtUsuarioD.Text)) = 0 Then
            Mensaje = "El usuario del proxy no es válido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub

        End If
        If Len(Trim(txtPassD.Text)) = 0 Then
            Mensaje = "El password del correo no es válido."
            MsgBox(Mensaje, MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub

        End If
        Dominio = Trim(txtDominio.Text)
        If Len(Dominio) < 0 Then
            MsgBox("Error en la dominio asignada. No válido.", MsgBoxStyle.Information, "Error en la configuración del proxy")
            Exit Sub
        End If
        Config_Proxy.Direccion_WebProxy = Trim(txtProxyServidor.Text)
        ' Safe to convert with CInt here because the text already passed the numeric and range
        ' checks above.
        Config_Proxy.Puerto_WebProxy = CInt(Trim(txtProxyPuerto.Text))
        Config_Proxy.Usuario_Credential = Trim(txtUsuarioD.Text)
        Config_Proxy.Password_Credential = Trim(txtPassD.Text)
        Config_Proxy.Dominio_Credential = Trim(Dominio)
        If Not Back_up_File(PathConfig, NameConfig_Proxy, RenameOld, Mensaje) Then
            MsgBox(" Error al guardar la configuración Proxy " & Mensaje, MsgBoxStyle.Information, "Error configuración Proxy ")
            Exit Sub
        End If
        If Not Config_ProxyGuardar(Config_Proxy, Mensaje) Then
            MsgBox("Error al guardar la configuración mail " & Mensaje, MsgBoxStyle.Information, "Error configuración mail ")
            Exit Sub
        Else
            ' Set only after a successful write. From then on, FormCliente dialogs opened from
            ' this form receive Config_Proxy.
            BP_Proxy = True
            MsgBox("Configuración guardada con éxito.", MsgBoxStyle.OkOnly, "Configuración proxy")
           
        End If
        
    End Sub

    Private Sub EProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EProxy.Click
        ' Deletes the stored proxy file if present, then blanks both the in-memory settings and
        ' the text boxes.
        If System.IO.File.Exists(PathConfig & NameConfig_Proxy) Then
            BorrarArchivo(PathConfig, NameConfig_Proxy)
        End If
        Config_Proxy.Direccion_WebProxy = ""
        txtProxyServidor.Text = ""
        Config_Proxy.Puerto_WebProxy = 0
        txtProxyPuerto.Text = ""
        Config_Proxy.Usuario_Credential = ""
        txtUsuarioD.Text = ""
        Config_Proxy.Password_Credential = ""
        txtPassD.Text = ""
        Config_Proxy.Dominio_Credential = ""
        txtDominio.Text = ""
        ' Clearing the flag stops later add and edit dialogs from receiving the erased proxy.
        BP_Proxy = False
    End Sub
End Class
