''' <summary>
''' The profile wizard, FormCliente, as Configuracion_Cfd_Total opens it for Nueva and Editar.
''' </summary>
Public Class AsistenteTests
    ''' <summary>
    ''' Credentials step: Nómina checked under Emisor is cleared when the type becomes Receptor, and
    ''' going back from Receptor and on as Emisor shows the RFC Receptor option again.
    ''' </summary>
    <Fact>
    Public Sub Tipo_de_usuario_ajusta_nomina_y_orden_por_RFC()
        NuevaCarpeta()
        Using Ws As New Servicio(Class_Config.LeerUrlWebServices(), New String() {})
            IO.File.AppendAllText(IO.Path.Combine(Ws.Datos, "Usuarios.txt"), "2|receptor1|clave2" & vbLf)
            Using Asistente As New FormCliente
                Asistente.GB_Ins.Visible = True
                Asistente.Show()
                Asistente.cmbIniciar.PerformClick()
                Asistente.txtName_Config.Text = "Recibo"
                Asistente.cmbSigNomConf.PerformClick()
                Asistente.chkNomina.Checked = True
                Asistente.CmbTipoUsuario.SelectedIndex = 1
                Asistente.txtUsuario.Text = "receptor1" : Asistente.txtPassword.Text = "clave2"
                Asistente.cmbSigUsu.PerformClick()
                Assert.True(Asistente.GB_ConfigRutas.Visible)
                Assert.Equal("0", Asistente.Nueva_Config.vDownNomina)
                Assert.True(Asistente.ChkRFCEmisor.Visible)

                Asistente.CmbRegCongRuta.PerformClick()
                Asistente.CmbTipoUsuario.SelectedIndex = 0
                Asistente.txtUsuario.Text = "usuario1" : Asistente.txtPassword.Text = "clave1"
                Asistente.cmbSigUsu.PerformClick()
                Assert.True(Asistente.GB_ConfigRutas.Visible)
                Assert.True(Asistente.ChkRFCNo.Visible)
                Assert.False(Asistente.ChkRFCEmisor.Visible)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Nueva shows the wizard over the settings window; Cancelar closes it and gives the window back.
    ''' </summary>
    <Fact>
    Public Sub Cancelar_devuelve_la_ventana_de_configuracion()
        NuevaCarpeta()
        Using Ventana As New Configuracion_Cfd_Total
            Mensajes(AddressOf Ventana.Show)
            Using Reloj As New Timer With {.Interval = 100}
                AddHandler Reloj.Tick, Sub()
                                           For Each Asistente As FormCliente In Application.OpenForms.OfType(Of FormCliente)().ToList()
                                               Asistente.cmbSalir.PerformClick()
                                           Next
                                       End Sub
                Reloj.Start()
                Ventana.cmbAgregar.PerformClick()
            End Using
            Assert.True(Ventana.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Last step: a profile is saved only with a file format checked (CFDi and Nómina choose the
    ''' family, not a format), and an edit that could not be written is not reported as saved.
    ''' </summary>
    <Fact>
    Public Sub Ultimo_paso_pide_un_formato_y_no_da_por_guardada_una_edicion_fallida()
        Dim Archivo As String = IO.Path.Combine(NuevaCarpeta(), General.NameConfig)
        Using Asistente As New FormCliente
            Asistente.txtName_Config.Text = "Matriz"
            Asistente.chkCFDi.Checked = True
            Assert.Equal({"Configuración Archivos A Descargar"}, Mensajes(AddressOf Asistente.sub_nextwin))
            Assert.False(Asistente.Fin_Correcto)
            Assert.False(IO.File.Exists(Archivo))
        End Using

        ' Editar once the profile's settings file is gone.
        Using Editor As New FormCliente With {.BEditar = True}
            Editor.txtName_Config.Text = "Matriz"
            Editor.ChkFactura_pdf.Checked = True
            Assert.Equal({"Error configuración usuario "}, Mensajes(AddressOf Editor.sub_nextwin))
            Assert.False(Editor.Fin_Correcto)
        End Using
    End Sub
End Class
