' Runs a step-by-step wizard that builds a download profile for the CFD web service. Five group
' boxes act as pages: the start panel, the profile name, the user credentials, the download folder
' with naming options, and the file formats. Each new page takes the place of the page it
' replaces, which is hidden. Button handlers check a page, then call Segundogroup, Tercergroup,
' Cuartogroup or Quintagroup with "F" to copy the page into Nueva_Config and move forward, or with
' "B" to blank those values and go back. The last step adds the profile through
' GuardarConfigUsuarios_CFD, or, when BEditar is set, backs up the file and passes the profile to
' Buscar_LineaConfig; only after that succeeds does it set Fin_Correcto and close.
Imports CFD_Total_Cliente.General
Imports CFD_Total_Cliente.Class_Config
Imports CFD_Total_Cliente.Class_WebService_CFD
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

Public Class FormCliente
    ''' <summary>
    ''' The proxy settings and BProxy are not assigned in this form; they are only read and passed
    ''' unchanged to Consulta_Usuario when the credentials are checked.
    ''' </summary>
    Public Config_ProxyC As New ConexionProxy.Credenciales_Proxy
    ''' <summary>
    ''' These hold "1" or "0" for the naming options on the folder page. CmbSigCongRuta_Click sets
    ''' them and Cuartogroup("F") then copies them into Nueva_Config, so that order must be kept.
    ''' </summary>
    Dim ORFC, ORFCEmisor, OFor, OTran, ORefe As String

    ''' <summary>
    ''' Holds "1" for Emisor, "2" for Receptor and "0" for anything else. cmbSigUsu_Click sets it
    ''' and Tercergroup("F") copies it into the profile.
    ''' </summary>
    Private Tipo_usuario As String
    Private TamañoAncho As Integer
    Private TamañoLargo As Integer
    'Instancia a la clase de configuración.

    Public Nueva_Config As New Class_Config.Datos_Config
    ''' <summary>
    ''' Set True only after a save succeeds, just before closing. Closing through cmbSalir or the
    ''' window leaves it False, which lets the caller tell a finished profile from a cancelled one.
    ''' </summary>
    Public Fin_Correcto As Boolean = False
    ''' <summary>
    ''' When True, the last step edits an existing profile instead of adding a new one.
    ''' </summary>
    Public BEditar As Boolean
    Public BBorrar As Boolean
    Private BDescarga As Boolean
    Public BProxy As Boolean

    Private Sub cmbSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSalir.Click
        ' Fin_Correcto stays False on this path.
        Close()
        Dispose()
    End Sub

    Private Sub cmbIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIniciar.Click

        ' Clearing the name box means a restarted wizard shows no leftover name.
        Limpiar_objetos()
        GB_Ins.Visible = False
        GB_Nconfig.Visible = True

        ' The next panel takes the current panel's place, so every step sits at GB_Ins's corner.
        ' For GB_Ins at (10, 6), this puts GB_Nconfig at Left 10, Top 6.
        GB_Nconfig.Top = GB_Ins.Location.Y
        GB_Nconfig.Left = GB_Ins.Location.X

        TSStatusNuevaConfiguracion.ForeColor = Color.Black
        TSStatusNuevaConfiguracion.Text = "Asignando nombre..."

    End Sub

    Private Sub FormCliente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub FormCliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '      Configurar el load

        Me.Width = 350
        Me.Height = 295
        cmbIniciar.TabIndex = 1

        Try
            TSStatusNuevaConfiguracion.ForeColor = Color.Black
            TSStatusNuevaConfiguracion.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    'Limpiar objetos.
    Private Sub Limpiar_objetos()
        txtName_Config.Text = ""
    End Sub

    Private Function Segundogroup(ByVal Opcion As String) As Boolean
        ' Upper-casing lets callers pass "f" or "F". Any other letter only hides the name panel
        ' and shows nothing in its place.
        Opcion = UCase(Opcion)
        GB_Nconfig.Visible = False

        Select Case Opcion
            Case "B"
                GB_Ins.Visible = True
                GB_Ins.Top = GB_Nconfig.Location.Y
                GB_Ins.Left = GB_Nconfig.Location.X
                Nueva_Config.Nombre_Perfil = ""
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = ""
            Case "F"
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Datos del usuario..."
                ' The name is stored trimmed, which is the same value cmbSigNomConf_Click checked.
                Nueva_Config.Nombre_Perfil = Trim(txtName_Config.Text)
                ' Selecting the first user type raises CmbTipoUsuario_SelectedIndexChanged when
                ' the index changes, which sets up the Nómina box before the user page appears.
                CmbTipoUsuario.SelectedIndex = 0
                GB_Usuario.Visible = True
                GB_Usuario.Top = GB_Nconfig.Location.Y
                GB_Usuario.Left = GB_Nconfig.Location.X
        End Select
    End Function

    'Tercera opcion.
    Private Function Tercergroup(ByVal Opcion As String) As Boolean
        Opcion = UCase(Opcion)
        GB_Usuario.Visible = False
        Select Case Opcion
            Case "B"
                ' Going back blanks the user type and credentials in the profile, while the text
                ' boxes keep what was typed.
                Nueva_Config.Tipo_Usuario = ""
                Nueva_Config.Usuario = ""
                Nueva_Config.Password = ""
                GB_Nconfig.Visible = True
                GB_Nconfig.Top = GB_Usuario.Location.Y
                GB_Nconfig.Left = GB_Usuario.Location.X
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Asignando nombre..."

            Case "F"
                Nueva_Config.Tipo_Usuario = Tipo_usuario
                ' The user and password are stored trimmed, as the service check above used them.
                Nueva_Config.Usuario = Trim(txtUsuario.Text)
                Nueva_Config.Password = Trim(txtPassword.Text)

                ' Each check box becomes the string "1" or "0", the form every flag in
                ' Nueva_Config takes in this form.
                If chkActivo.Checked = True Then
                    Nueva_Config.vActivo = "1"
                Else
                    Nueva_Config.vActivo = "0"
                End If

                If chkCFDi.Checked = True Then
                    Nueva_Config.vDownCFDi = "1"
                Else
                    Nueva_Config.vDownCFDi = "0"
                End If

                If chkNomina.Checked = True Then
                    Nueva_Config.vDownNomina = "1"
                Else
                    Nueva_Config.vDownNomina = "0"
                End If

                GB_ConfigRutas.Visible = True
                GB_ConfigRutas.Top = GB_Usuario.Location.Y
                GB_ConfigRutas.Left = GB_Usuario.Location.X
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Seleccione ruta de descarga..."


        End Select
    End Function

    'Cuarta opcion.
    Private Function Cuartogroup(ByVal Opcion As String) As Boolean
        Opcion = UCase(Opcion)
        GB_ConfigRutas.Visible = False
        Select Case Opcion
            Case "B"

                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Datos de usuario..."
                ' Going back blanks the download path and the RFC, transaction, format and
                ' reference flags, while the check boxes on the folder page keep their state.
                Nueva_Config.path_descarga = ""
                Nueva_Config.O_RFC = ""
                Nueva_Config.O_Transaccion = ""
                Nueva_Config.O_Formato = ""
                Nueva_Config.O_Referencia = ""
                GB_Usuario.Visible = True
                GB_Usuario.Top = GB_ConfigRutas.Location.Y
                GB_Usuario.Left = GB_ConfigRutas.Location.X


            Case "F"
                ' The path is stored exactly as it appears in the text box; the emptiness check in
                ' CmbSigCongRuta_Click used the trimmed text.
                Nueva_Config.path_descarga = txtPathDownload.Text
                ''Organizacion
                Nueva_Config.O_RFC = ORFC
                Nueva_Config.O_RFCEmisor = ORFCEmisor
                Nueva_Config.O_Transaccion = OTran
                Nueva_Config.O_Formato = OFor
                Nueva_Config.O_Referencia = ORefe

                ' The responses group is shown only for profiles that are not Receptor.
                ' Segundogroup("F") selected index 0 earlier, so SelectedItem has a value here.
                If Me.CmbTipoUsuario.SelectedItem.ToString.ToUpper = "RECEPTOR" Then
                    Me.grbRespuestas.Visible = False
                Else
                    Me.grbRespuestas.Visible = True
                End If

                GB_DownloadFile.Visible = True
                GB_DownloadFile.Top = GB_ConfigRutas.Location.Y
                GB_DownloadFile.Left = GB_ConfigRutas.Location.X
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Formatos a descargar..."
        End Select
    End Function

    'Quinta opcion.
    Private Function Quintagroup(ByVal Opcion As String) As Boolean
        Opcion = UCase(Opcion)

        ' Unlike the other steps, "F" does not hide GB_DownloadFile. When the caller rejects the
        ' choice or the save fails, the user therefore stays on this page.
        Select Case Opcion
            Case "B"
                GB_DownloadFile.Visible = False
                GB_ConfigRutas.Visible = True
                GB_ConfigRutas.Top = GB_DownloadFile.Location.Y
                GB_ConfigRutas.Left = GB_DownloadFile.Location.X
                TSStatusNuevaConfiguracion.ForeColor = Color.Black
                TSStatusNuevaConfiguracion.Text = "Seleccione ruta de descarga..."
            Case "F"
                ' BDescarga ends True if any file format read below is checked; CFDi and Nómina
                ' choose the family and count for nothing here. CmbSigArcDes_Click and sub_nextwin
                ' refuse to save while it is False.
                BDescarga = False
                ' Example: with txt and pdf checked and xml not, Factura becomes "0" while F_Txt
                ' and F_Pdf become "1". The combined flag is "1" only when all three formats are
                ' checked, and NCredito and NCargo follow the same pattern.
                If ChkFactura_txt.Checked = True And ChkFactura_pdf.Checked = True And ChkFactura_xml.Checked = True Then
                    Nueva_Config.Factura = "1"
                    BDescarga = True
                Else
                    Nueva_Config.Factura = "0"
                End If

                If ChkFactura_txt.Checked = True Then
                    Nueva_Config.F_Txt = "1"
                    BDescarga = True
                Else
                    Nueva_Config.F_Txt = "0"
                End If

                If ChkFactura_pdf.Checked = True Then
                    Nueva_Config.F_Pdf = "1"
                    BDescarga = True
                Else
                    Nueva_Config.F_Pdf = "0"
                End If

                If ChkFactura_xml.Checked = True Then
                    Nueva_Config.F_Xml = "1"
                    BDescarga = True
                Else
                    Nueva_Config.F_Xml = "0"
                End If

                If ChkNCredito_txt.Checked = True And ChkNCredito_pdf.Checked = True And ChkNCredito_xml.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCredito = "1"
                Else
                    Nueva_Config.NCredito = "0"
                End If
                If ChkNCredito_txt.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCre_Txt = "1"
                Else
                    Nueva_Config.NCre_Txt = "0"
                End If
                If ChkNCredito_pdf.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCre_Pdf = "1"
                Else
                    Nueva_Config.NCre_Pdf = "0"
                End If
                If ChkNCredito_xml.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCre_Xml = "1"
                Else
                    Nueva_Config.NCre_Xml = "0"
                End If

                If ChkNCargo_txt.Checked = True And ChkNCargo_pdf.Checked = True And ChkNCargo_xml.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCargo = "1"
                Else
                    Nueva_Config.NCargo = "0"
                End If
                If ChkNCargo_txt.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCar_Txt = "1"
                Else
                    Nueva_Config.NCar_Txt = "0"
                End If
                If ChkNCargo_pdf.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCar_Pdf = "1"
                Else
                    Nueva_Config.NCar_Pdf = "0"
                End If
                If ChkNCargo_xml.Checked = True Then
                    BDescarga = True
                    Nueva_Config.NCar_Xml = "1"
                Else
                    Nueva_Config.NCar_Xml = "0"
                End If

                'Respuestas
                If chkRespTXT.Checked = True And chkRespPDF.Checked = True Then
                    BDescarga = True
                    Nueva_Config.vRespuesta = "1"
                Else
                    Nueva_Config.vRespuesta = "0"
                End If
                ' vRespuesta, set just above, is "1" only when both TXT and PDF are checked; each
                ' of them also counts on its own for BDescarga.
                If chkRespTXT.Checked = True Then
                    BDescarga = True
                    Nueva_Config.vResp_txt = "1"
                Else
                    Nueva_Config.vResp_txt = "0"
                End If
                If chkRespPDF.Checked = True Then
                    BDescarga = True
                    Nueva_Config.vResp_pdf = "1"
                Else
                    Nueva_Config.vResp_pdf = "0"
                End If

                'Comentarios
                If chkComenta.Checked = True Then
                    ' Comments alone are enough to make BDescarga True.
                    Nueva_Config.vComenta = "1"
                    BDescarga = True
                Else
                    Nueva_Config.vComenta = "0"
                End If


                'Descargar Nomina y cfdi
                If chkCFDi.Checked = True And chkNomina.Checked = True Then
                    ' vDescargaFam is "1" only when both CFDi and Nómina are checked. vDownCFDi
                    ' and vDownNomina are written again below from the current boxes, which
                    ' replaces what Tercergroup("F") stored.
                    Nueva_Config.vDescargaFam = "1"
                Else
                    Nueva_Config.vDescargaFam = "0"
                End If

                'Descargar cfdi
                If chkCFDi.Checked = True Then
                    Nueva_Config.vDownCFDi = "1"
                Else
                    Nueva_Config.vDownCFDi = "0"
                End If


                'Descargar nomina
                If chkNomina.Checked = True Then
                    Nueva_Config.vDownNomina = "1"
                Else
                    Nueva_Config.vDownNomina = "0"
                End If

        End Select

    End Function

    'Siguiente boton de la pantalla 1.
    Private Sub cmbSigUsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigUsu.Click

        ' Checks the user page in a fixed order: user type, user, password, then at least one
        ' document family. It shows the first failure and stops. Only after all of these pass is
        ' the web service called, and only a True Status moves the wizard forward.
        Dim mensaje As String
        Dim password As String
        Dim respuesta As Class_WebService_CFD.Respuesta
        Dim Tipo_Usuario_Text As String
        Dim usuario As String

        Dim Mws_Cfd As New Class_WebService_CFD
        respuesta = New Class_WebService_CFD.Respuesta

        ' The selected item is turned into text implicitly. For example, "Receptor" becomes
        ' "RECEPTOR" and maps to "2".
        Tipo_Usuario_Text = CmbTipoUsuario.SelectedItem
        Tipo_Usuario_Text = UCase(Tipo_Usuario_Text)
        usuario = Trim(txtUsuario.Text)
        password = Trim(txtPassword.Text)

        Select Case Tipo_Usuario_Text
            Case "EMISOR"
                Tipo_usuario = "1"
            Case "RECEPTOR"
                Tipo_usuario = "2"
            Case Else
                Tipo_usuario = "0"
        End Select

        If Tipo_usuario = "0" Then
            mensaje = "Tipo de usuario no valido '" & Tipo_Usuario_Text & "'."
            MsgBox(mensaje, MsgBoxStyle.Information, "Configuración usuario")
            Exit Sub
        End If

        If Len(usuario) <= 0 Then
            mensaje = "Usuario no valido."
            MsgBox(mensaje, MsgBoxStyle.Information, "Configuración usuario")
            Exit Sub
        End If
        If Len(password) <= 0 Then
            mensaje = "Password no valido."
            MsgBox(mensaje, MsgBoxStyle.Information, "Configuración usuario")
            Exit Sub
        End If

        If chkCFDi.Checked = False And chkNomina.Checked = False Then
            mensaje = "Se debe seleccionar un tipo de documento a descargar."
            MsgBox(mensaje, MsgBoxStyle.Information, "Configuración usuario")
            Exit Sub
        End If

        ' ChkRFCNo and ChkRFCEmisor sit at the same point (12, 20), so only one of them may be
        ' visible. Emisor shows RFC Receptor, and Receptor shows RFC Emisor and hides Nómina. A
        ' hidden RFC box keeps its check state; Nómina was cleared when Receptor was chosen.
        If Tipo_usuario = "1" Then
            ' These visibility changes happen before the service call, so they stay in effect even
            ' when the credentials are rejected.
            ChkRFCEmisor.Visible = False
            ChkRFCNo.Visible = True
            ChkRFCNo.Enabled = True
            chkNomina.Visible = True
            chkNomina.Enabled = True

        ElseIf Tipo_usuario = "2" Then
            ChkRFCNo.Visible = False
            ChkRFCEmisor.Visible = True

            chkNomina.Visible = False
            chkNomina.Enabled = False
        End If

        TSStatusNuevaConfiguracion.Text = "Datos del usuario... validando"

        ' Consulta_Usuario receives the trimmed credentials and the proxy settings. On failure its
        ' Msg is shown as given and the user stays on this page.
        respuesta = Mws_Cfd.Consulta_Usuario(Tipo_usuario, usuario, password, Config_ProxyC, BProxy)

        If respuesta.Status = False Then
            TSStatusNuevaConfiguracion.Text = "Datos del usuario..."
            mensaje = respuesta.Msg
            MsgBox(mensaje, MsgBoxStyle.Information, "Valida usuario")
            Exit Sub
        Else
            TSStatusNuevaConfiguracion.Text = "Datos del usuario..."
            Tercergroup("F")
        End If

    End Sub

    Private Sub cmbSigNomConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigNomConf.Click

        Dim msg As String = ""
        Dim Nombre_Config As String = ""

        ' A name passes only if, after trimming, it has at least three characters, passes
        ' filtrarNombre and gets True from BuscarNameConfig. For example, "ab" fails the length
        ' test. A False from BuscarNameConfig is reported as a name that already exists.
        Nombre_Config = Trim(txtName_Config.Text)

        If Nombre_Config <> "" Then
            If Len(Nombre_Config) < 3 Then
                msg = "Nombre de configuración no valido. " & Nombre_Config
                MsgBox(msg, MsgBoxStyle.Information, "Nombre de la configuración")
                Exit Sub
            ElseIf filtrarNombre(Nombre_Config) = False Then
                msg = "Nombre de configuración no valido. " & Nombre_Config
                MsgBox(msg, MsgBoxStyle.Information, "Nombre de la configuración")
                Exit Sub
            ElseIf BuscarNameConfig(Nombre_Config) = False Then
                msg = "Nombre de configuración ya existe " & Nombre_Config & "."
                MsgBox(msg, MsgBoxStyle.Information, "Nombre de la configuración")
                Exit Sub
            End If
        Else
            msg = "Nombre de configuración no valido."
            MsgBox(msg, MsgBoxStyle.Information, "Nombre de la configuración")
            Exit Sub
        End If

        ' Lower-case "f" works because Segundogroup upper-cases its argument.
        Segundogroup("f")
    End Sub

    Private Sub cmbRegNomConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRegNomConf.Click
        Segundogroup("b")
    End Sub

    Private Sub cmbRegUsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRegUsu.Click
        Tercergroup("B")
    End Sub

    Private Sub CmdDescarga_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDescarga.Click

        Dim mensaje_error As String = Nothing
        ' Seeding SelectedPath opens the dialog at the current folder. The dialog's result is not
        ' read, so only SelectedPath decides what happens next.
        If txtPathDownload.Text <> "" Then
            FBD_Cliente.SelectedPath = txtPathDownload.Text
        End If

        FBD_Cliente.ShowDialog()

        If FBD_Cliente.SelectedPath.Length > 0 Then
            ' Any permission problem found by ReadFolder is added to the message through
            ' mensaje_error. The path box is filled only after this check passes.
            If ReadFolder(FBD_Cliente.SelectedPath, mensaje_error) = False Then
                MsgBox("La ruta seleccionada no tiene los permisos necesarios. " & mensaje_error, MsgBoxStyle.Information, "Ruta Descarga.")
                Exit Sub
            End If
            txtPathDownload.Text = FBD_Cliente.SelectedPath
        Else
            ' While the path is empty the user is asked to choose again. Answering no leaves the
            ' loop with the path box unchanged.
            Do While FBD_Cliente.SelectedPath.Length <= 0
                If Mensaje("La ruta seleccionada no es valida. ¿Desea seleccionar otra ruta?", "Ruta log.") Then
                    FBD_Cliente.ShowDialog()
                Else
                    Exit Do
                End If
            Loop
            If FBD_Cliente.SelectedPath.Length > 0 Then
                If ReadFolder(FBD_Cliente.SelectedPath, mensaje_error) = False Then
                    MsgBox("La ruta seleccionada no tiene los permisos necesarios. " & mensaje_error, MsgBoxStyle.Information, "Ruta log.")
                    Exit Sub
                End If
                txtPathDownload.Text = FBD_Cliente.SelectedPath
            End If
        End If

    End Sub

    Private Sub CmbSigCongRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSigCongRuta.Click

        Dim mensaje As String
        Dim Path_Descarga As String

        ' Only emptiness is checked here; folder permissions are checked only in
        ' CmdDescarga_Click.
        Path_Descarga = Trim(txtPathDownload.Text)

        If Len(Path_Descarga) <= 0 Then
            mensaje = "La carpeta de descarga no es valida."
            MsgBox(mensaje, MsgBoxStyle.Information, "Configuración descarga ")
            Exit Sub
        End If

        ' The five flags go into fields rather than straight into Nueva_Config. Cuartogroup("F")
        ' copies them, so they must be set before that call.
        If ChkRFCNo.Checked = True Then
            ORFC = "1"
        Else
            ORFC = "0"
        End If

        If ChkRFCEmisor.Checked = True Then
            ORFCEmisor = "1"
        Else
            ORFCEmisor = "0"
        End If

        If ChkTransaccion.Checked = True Then
            OTran = "1"
        Else
            OTran = "0"
        End If

        If ChkFormato.Checked = True Then
            OFor = "1"
        Else
            OFor = "0"
        End If
        If ChkReferencia.Checked = True Then
            ORefe = "1"
        Else
            ORefe = "0"
        End If

        Cuartogroup("f")

    End Sub

    Private Sub CmbRegCongRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRegCongRuta.Click
        Cuartogroup("b")
    End Sub

    Private Sub CmbRegArcDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRegArcDes.Click
        Quintagroup("b")
    End Sub

    Private Sub CmbSigArcDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSigArcDes.Click

        Dim msx As String = ""
        ' Quintagroup("F") runs first so that BDescarga reflects the current boxes before it is
        ' tested.
        Quintagroup("f")
        If BDescarga = False Then
            MsgBox("Debe seleccionar mínimo un formato de archivo para descargar.", MsgBoxStyle.Exclamation, "Configuración Archivos A Descargar")
            Exit Sub
        End If

        ' For a new profile, a failure from GuardarConfigUsuarios_CFD has its message prefixed,
        ' logged and shown, and the form stays open.
        If BEditar = False Then
            'GUARDAR TODOS LOS PARAMETROS DE LA CONFIGURACIÓN.
            If GuardarConfigUsuarios_CFD(Nueva_Config, msx) = False Then
                msx = "Error al crear configuración del nuevo usuario " & msx
                Configuracion_Cfd_Total.Log_App("", "Guardar configuración(es)", "", "Eliminar", "Fallo", msx)
                MsgBox(msx, MsgBoxStyle.Information, "Configuración usuario ")
                Exit Sub
            End If
        Else
            'Editar
            Dim dat As New Class_TodoConfig ' obtiene arreglo 
            Dim t As String = ""

            ' The profile name is read again from the name box, and the existing entries are
            ' loaded into dat for Buscar_LineaConfig.
            Nueva_Config.Nombre_Perfil = Trim(txtName_Config.Text)

            If LeerConfigUsuarios_CFD(msx, dat) = False Then

            End If
            t = "Editar"
            ' The backup, tagged "Editar", is made before Buscar_LineaConfig runs. If the backup
            ' fails, nothing else is done.
            If Back_up_File(General.PathConfig, General.NameConfig, t, msx) = False Then
                MsgBox(" Error al guardar la configuración usuario " & msx, MsgBoxStyle.Information, "Error configuración usuario ")
                Exit Sub
            End If

            ' A False result is logged and shown, and the form stays open with Fin_Correcto False.
            If Buscar_LineaConfig(Nueva_Config, dat, msx) = False Then
                Configuracion_Cfd_Total.Log_App("", "Buscando configuración(es)", "", "Eliminar", "Fallo", msx)
                MsgBox(" Error al guardar la configuración usuario " & msx, MsgBoxStyle.Information, "Error configuración usuario ")
                Exit Sub
            End If

        End If
        Fin_Correcto = True
        Me.Close()

    End Sub

    Private Sub cmbRegguarda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GB_DownloadFile.Visible = True
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub GB_Ins_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GB_Ins.Enter

    End Sub

    Private Sub ChkRFCNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRFCNo.CheckedChanged
        ' The two RFC options exclude each other: checking one clears the other. Clearing a box
        ' raises that box's handler, which does nothing for an unchecked box, so the two handlers
        ' do not call each other in a loop.
        If ChkRFCNo.Checked = True Then
            If ChkRFCEmisor.Checked = True Then
                ChkRFCEmisor.Checked = False
            End If
        End If
    End Sub

    Private Sub ChkRFCEmisor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRFCEmisor.CheckedChanged
        If ChkRFCEmisor.Checked = True Then
            If ChkRFCNo.Checked = True Then
                ChkRFCNo.Checked = False
            End If
        End If
    End Sub

    Private Sub ChkRFCEmisor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRFCEmisor.Click

    End Sub

    Private Sub GB_Usuario_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GB_Usuario.Enter

    End Sub

    Private Sub CmbTipoUsuario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbTipoUsuario.SelectedIndexChanged
        ' Text equals the selected item because the list is DropDownList. Receptor profiles cannot
        ' choose Nómina, so the hidden box is cleared too.
        If Me.CmbTipoUsuario.Text.ToUpper = "RECEPTOR" Then
            chkCFDi.Visible = True
            chkNomina.Visible = False
            chkNomina.Checked = False
        Else
            chkCFDi.Visible = True
            chkNomina.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Public copy of the last-step logic in CmbSigArcDes_Click that code outside the form can
    ''' call. It reads the format page again, refuses when nothing is chosen, adds or edits the
    ''' profile, then sets Fin_Correcto and closes. A change to one of the two copies must be
    ''' repeated in the other to keep them alike.
    ''' </summary>
    Public Sub sub_nextwin()

        Dim msx As String = ""
        Quintagroup("f")
        If BDescarga = False Then
            MsgBox("Debe seleccionar mínimo un formato de archivo para descargar.", MsgBoxStyle.Exclamation, "Configuración Archivos A Descargar")
            Exit Sub
        End If

        If BEditar = False Then
            'GUARDAR TODOS LOS PARAMETROS DE LA CONFIGURACIÓN.
            If GuardarConfigUsuarios_CFD(Nueva_Config, msx) = False Then
                msx = "Error al crear configuración del nuevo usuario " & msx
                Configuracion_Cfd_Total.Log_App("", "Guardar configuración(es)", "", "Eliminar", "Fallo", msx)
                MsgBox(msx, MsgBoxStyle.Information, "Configuración usuario ")
                Exit Sub
            End If
        Else
            'Editar
            Dim dat As New Class_TodoConfig ' obtiene arreglo 
            Dim t As String = ""

            ' As in the button handler, the name comes from the name box, and dat holds the loaded
            ' entries that Buscar_LineaConfig works on.
            Nueva_Config.Nombre_Perfil = Trim(txtName_Config.Text)

            If LeerConfigUsuarios_CFD(msx, dat) = False Then

            End If
            t = "Editar"
            If Back_up_File(General.PathConfig, General.NameConfig, t, msx) = False Then
                MsgBox(" Error al guardar la configuración usuario " & msx, MsgBoxStyle.Information, "Error configuración usuario ")
                Exit Sub
            End If

            If Buscar_LineaConfig(Nueva_Config, dat, msx) = False Then
                Configuracion_Cfd_Total.Log_App("", "Buscando configuración(es)", "", "Eliminar", "Fallo", msx)
                MsgBox(" Error al guardar la configuración usuario " & msx, MsgBoxStyle.Information, "Error configuración usuario ")
                Exit Sub
            End If

        End If
        ' Fin_Correcto becomes True only on this success path.
        Fin_Correcto = True
        Me.Close()

    End Sub

End Class
