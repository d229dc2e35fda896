<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configuracion_Cfd_Total
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configuracion_Cfd_Total))
        Me.Configuracion = New System.Windows.Forms.TabControl
        Me.TabUsuario = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.ChkRFCEmisor1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.ChkReferencia1 = New System.Windows.Forms.CheckBox
        Me.ChkFormato1 = New System.Windows.Forms.CheckBox
        Me.ChkTransaccion1 = New System.Windows.Forms.CheckBox
        Me.ChkRFCNo1 = New System.Windows.Forms.CheckBox
        Me.grbComentario = New System.Windows.Forms.GroupBox
        Me.chkComentario = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.grbRespuestas = New System.Windows.Forms.GroupBox
        Me.chkRespPDF = New System.Windows.Forms.CheckBox
        Me.chkRespTXT = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.ChkFactura_pdf1 = New System.Windows.Forms.CheckBox
        Me.ChkFactura_xml1 = New System.Windows.Forms.CheckBox
        Me.ChkFactura_txt1 = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.ChkNCredito_pdf1 = New System.Windows.Forms.CheckBox
        Me.ChkNCredito_xml1 = New System.Windows.Forms.CheckBox
        Me.ChkNCredito_txt1 = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.ChkNCargo_pdf1 = New System.Windows.Forms.CheckBox
        Me.ChkNCargo_xml1 = New System.Windows.Forms.CheckBox
        Me.ChkNCargo_txt1 = New System.Windows.Forms.CheckBox
        Me.txtPath1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkCFDi = New System.Windows.Forms.CheckBox
        Me.chkNomina = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkActivo = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbEditar = New System.Windows.Forms.Button
        Me.cmbEliminar = New System.Windows.Forms.Button
        Me.cmbAgregar = New System.Windows.Forms.Button
        Me.TXT_Usuario = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_Tipo_Usuario = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Cmb_Perfil = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabConfig = New System.Windows.Forms.TabPage
        Me.cmdGuardarG = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbdias = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmdDir = New System.Windows.Forms.Button
        Me.TxtPathLogApp = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbCiclos = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabMail = New System.Windows.Forms.TabPage
        Me.CmbGuardarEmail = New System.Windows.Forms.Button
        Me.grbServidorSMTP = New System.Windows.Forms.GroupBox
        Me.txtPuertoMail = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtServidorMail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.grbemail = New System.Windows.Forms.GroupBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TxtMail = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.grbAutenticamail = New System.Windows.Forms.GroupBox
        Me.ChkBAutentificacion = New System.Windows.Forms.CheckBox
        Me.txtPasswordEmail = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtUsuarioMail = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabProxy = New System.Windows.Forms.TabPage
        Me.EProxy = New System.Windows.Forms.Button
        Me.CmdGuardarProxy = New System.Windows.Forms.Button
        Me.grbAutenticaProxy = New System.Windows.Forms.GroupBox
        Me.txtDominio = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPassD = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtUsuarioD = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.grbServidorProxy = New System.Windows.Forms.GroupBox
        Me.txtProxyPuerto = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtProxyServidor = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.FBD_Log = New System.Windows.Forms.FolderBrowserDialog
        Me.Configuracion.SuspendLayout()
        Me.TabUsuario.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grbComentario.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.grbRespuestas.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabConfig.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabMail.SuspendLayout()
        Me.grbServidorSMTP.SuspendLayout()
        Me.grbemail.SuspendLayout()
        Me.grbAutenticamail.SuspendLayout()
        Me.TabProxy.SuspendLayout()
        Me.grbAutenticaProxy.SuspendLayout()
        Me.grbServidorProxy.SuspendLayout()
        Me.SuspendLayout()
        '
        'Configuracion
        '
        Me.Configuracion.Controls.Add(Me.TabUsuario)
        Me.Configuracion.Controls.Add(Me.TabConfig)
        Me.Configuracion.Controls.Add(Me.TabMail)
        Me.Configuracion.Controls.Add(Me.TabProxy)
        Me.Configuracion.Location = New System.Drawing.Point(-4, -1)
        Me.Configuracion.Name = "Configuracion"
        Me.Configuracion.SelectedIndex = 0
        Me.Configuracion.Size = New System.Drawing.Size(412, 464)
        Me.Configuracion.TabIndex = 0
        '
        'TabUsuario
        '
        Me.TabUsuario.BackColor = System.Drawing.Color.Transparent
        Me.TabUsuario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabUsuario.Controls.Add(Me.GroupBox6)
        Me.TabUsuario.Controls.Add(Me.GroupBox5)
        Me.TabUsuario.Location = New System.Drawing.Point(4, 22)
        Me.TabUsuario.Name = "TabUsuario"
        Me.TabUsuario.Padding = New System.Windows.Forms.Padding(3)
        Me.TabUsuario.Size = New System.Drawing.Size(404, 438)
        Me.TabUsuario.TabIndex = 1
        Me.TabUsuario.Text = "Usuario"
        Me.TabUsuario.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GroupBox9)
        Me.GroupBox6.Controls.Add(Me.grbComentario)
        Me.GroupBox6.Controls.Add(Me.GroupBox13)
        Me.GroupBox6.Controls.Add(Me.txtPath1)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 127)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(390, 280)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ChkRFCEmisor1)
        Me.GroupBox9.Controls.Add(Me.GroupBox1)
        Me.GroupBox9.Controls.Add(Me.ChkReferencia1)
        Me.GroupBox9.Controls.Add(Me.ChkFormato1)
        Me.GroupBox9.Controls.Add(Me.ChkTransaccion1)
        Me.GroupBox9.Controls.Add(Me.ChkRFCNo1)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(364, 41)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Clasificar por"
        '
        'ChkRFCEmisor1
        '
        Me.ChkRFCEmisor1.AutoSize = True
        Me.ChkRFCEmisor1.Enabled = False
        Me.ChkRFCEmisor1.Location = New System.Drawing.Point(6, 18)
        Me.ChkRFCEmisor1.Name = "ChkRFCEmisor1"
        Me.ChkRFCEmisor1.Size = New System.Drawing.Size(81, 17)
        Me.ChkRFCEmisor1.TabIndex = 34
        Me.ChkRFCEmisor1.Text = "RFC Emisor"
        Me.ChkRFCEmisor1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 63)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(364, 67)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Clasificar Por "
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Location = New System.Drawing.Point(7, 40)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox4.TabIndex = 35
        Me.CheckBox4.Text = "RFC Emisor"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox1.TabIndex = 27
        Me.CheckBox1.Text = "Referencia"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(285, 19)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox2.TabIndex = 26
        Me.CheckBox2.Text = "Formato"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Location = New System.Drawing.Point(194, 18)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox3.TabIndex = 25
        Me.CheckBox3.Text = "Transacción"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Enabled = False
        Me.CheckBox5.Location = New System.Drawing.Point(89, 18)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(103, 17)
        Me.CheckBox5.TabIndex = 24
        Me.CheckBox5.Text = "RFC/No. Emisor"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'ChkReferencia1
        '
        Me.ChkReferencia1.AutoSize = True
        Me.ChkReferencia1.Enabled = False
        Me.ChkReferencia1.Location = New System.Drawing.Point(103, 18)
        Me.ChkReferencia1.Name = "ChkReferencia1"
        Me.ChkReferencia1.Size = New System.Drawing.Size(78, 17)
        Me.ChkReferencia1.TabIndex = 27
        Me.ChkReferencia1.Text = "Referencia"
        Me.ChkReferencia1.UseVisualStyleBackColor = True
        '
        'ChkFormato1
        '
        Me.ChkFormato1.AutoSize = True
        Me.ChkFormato1.Enabled = False
        Me.ChkFormato1.Location = New System.Drawing.Point(283, 18)
        Me.ChkFormato1.Name = "ChkFormato1"
        Me.ChkFormato1.Size = New System.Drawing.Size(64, 17)
        Me.ChkFormato1.TabIndex = 26
        Me.ChkFormato1.Text = "Formato"
        Me.ChkFormato1.UseVisualStyleBackColor = True
        '
        'ChkTransaccion1
        '
        Me.ChkTransaccion1.AutoSize = True
        Me.ChkTransaccion1.Enabled = False
        Me.ChkTransaccion1.Location = New System.Drawing.Point(191, 18)
        Me.ChkTransaccion1.Name = "ChkTransaccion1"
        Me.ChkTransaccion1.Size = New System.Drawing.Size(85, 17)
        Me.ChkTransaccion1.TabIndex = 25
        Me.ChkTransaccion1.Text = "Transacción"
        Me.ChkTransaccion1.UseVisualStyleBackColor = True
        '
        'ChkRFCNo1
        '
        Me.ChkRFCNo1.AutoSize = True
        Me.ChkRFCNo1.Enabled = False
        Me.ChkRFCNo1.Location = New System.Drawing.Point(6, 18)
        Me.ChkRFCNo1.Name = "ChkRFCNo1"
        Me.ChkRFCNo1.Size = New System.Drawing.Size(94, 17)
        Me.ChkRFCNo1.TabIndex = 24
        Me.ChkRFCNo1.Text = "RFC Receptor"
        Me.ChkRFCNo1.UseVisualStyleBackColor = True
        '
        'grbComentario
        '
        Me.grbComentario.Controls.Add(Me.chkComentario)
        Me.grbComentario.Location = New System.Drawing.Point(12, 102)
        Me.grbComentario.Name = "grbComentario"
        Me.grbComentario.Size = New System.Drawing.Size(364, 41)
        Me.grbComentario.TabIndex = 33
        Me.grbComentario.TabStop = False
        Me.grbComentario.Text = "Descarga comentarios"
        '
        'chkComentario
        '
        Me.chkComentario.AutoSize = True
        Me.chkComentario.Enabled = False
        Me.chkComentario.Location = New System.Drawing.Point(6, 18)
        Me.chkComentario.Name = "chkComentario"
        Me.chkComentario.Size = New System.Drawing.Size(79, 17)
        Me.chkComentario.TabIndex = 33
        Me.chkComentario.Text = "Comentario"
        Me.chkComentario.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.grbRespuestas)
        Me.GroupBox13.Controls.Add(Me.GroupBox12)
        Me.GroupBox13.Controls.Add(Me.GroupBox10)
        Me.GroupBox13.Controls.Add(Me.GroupBox11)
        Me.GroupBox13.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(364, 120)
        Me.GroupBox13.TabIndex = 32
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Formatos de descarga"
        '
        'grbRespuestas
        '
        Me.grbRespuestas.Controls.Add(Me.chkRespPDF)
        Me.grbRespuestas.Controls.Add(Me.chkRespTXT)
        Me.grbRespuestas.Location = New System.Drawing.Point(272, 19)
        Me.grbRespuestas.Name = "grbRespuestas"
        Me.grbRespuestas.Size = New System.Drawing.Size(79, 92)
        Me.grbRespuestas.TabIndex = 32
        Me.grbRespuestas.TabStop = False
        Me.grbRespuestas.Text = "Respuesta"
        '
        'chkRespPDF
        '
        Me.chkRespPDF.AutoSize = True
        Me.chkRespPDF.Enabled = False
        Me.chkRespPDF.Location = New System.Drawing.Point(11, 47)
        Me.chkRespPDF.Name = "chkRespPDF"
        Me.chkRespPDF.Size = New System.Drawing.Size(47, 17)
        Me.chkRespPDF.TabIndex = 21
        Me.chkRespPDF.Text = "PDF"
        Me.chkRespPDF.UseVisualStyleBackColor = True
        '
        'chkRespTXT
        '
        Me.chkRespTXT.AutoSize = True
        Me.chkRespTXT.Enabled = False
        Me.chkRespTXT.Location = New System.Drawing.Point(11, 24)
        Me.chkRespTXT.Name = "chkRespTXT"
        Me.chkRespTXT.Size = New System.Drawing.Size(47, 17)
        Me.chkRespTXT.TabIndex = 19
        Me.chkRespTXT.Text = "TXT"
        Me.chkRespTXT.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ChkFactura_pdf1)
        Me.GroupBox12.Controls.Add(Me.ChkFactura_xml1)
        Me.GroupBox12.Controls.Add(Me.ChkFactura_txt1)
        Me.GroupBox12.Location = New System.Drawing.Point(11, 19)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(81, 92)
        Me.GroupBox12.TabIndex = 29
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Factura"
        '
        'ChkFactura_pdf1
        '
        Me.ChkFactura_pdf1.AutoSize = True
        Me.ChkFactura_pdf1.Enabled = False
        Me.ChkFactura_pdf1.Location = New System.Drawing.Point(9, 70)
        Me.ChkFactura_pdf1.Name = "ChkFactura_pdf1"
        Me.ChkFactura_pdf1.Size = New System.Drawing.Size(47, 17)
        Me.ChkFactura_pdf1.TabIndex = 27
        Me.ChkFactura_pdf1.Text = "PDF"
        Me.ChkFactura_pdf1.UseVisualStyleBackColor = True
        '
        'ChkFactura_xml1
        '
        Me.ChkFactura_xml1.AutoSize = True
        Me.ChkFactura_xml1.Enabled = False
        Me.ChkFactura_xml1.Location = New System.Drawing.Point(9, 47)
        Me.ChkFactura_xml1.Name = "ChkFactura_xml1"
        Me.ChkFactura_xml1.Size = New System.Drawing.Size(48, 17)
        Me.ChkFactura_xml1.TabIndex = 26
        Me.ChkFactura_xml1.Text = "XML"
        Me.ChkFactura_xml1.UseVisualStyleBackColor = True
        '
        'ChkFactura_txt1
        '
        Me.ChkFactura_txt1.AutoSize = True
        Me.ChkFactura_txt1.Enabled = False
        Me.ChkFactura_txt1.Location = New System.Drawing.Point(10, 24)
        Me.ChkFactura_txt1.Name = "ChkFactura_txt1"
        Me.ChkFactura_txt1.Size = New System.Drawing.Size(47, 17)
        Me.ChkFactura_txt1.TabIndex = 25
        Me.ChkFactura_txt1.Text = "TXT"
        Me.ChkFactura_txt1.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ChkNCredito_pdf1)
        Me.GroupBox10.Controls.Add(Me.ChkNCredito_xml1)
        Me.GroupBox10.Controls.Add(Me.ChkNCredito_txt1)
        Me.GroupBox10.Location = New System.Drawing.Point(185, 19)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(81, 92)
        Me.GroupBox10.TabIndex = 31
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Nota Crédito"
        '
        'ChkNCredito_pdf1
        '
        Me.ChkNCredito_pdf1.AutoSize = True
        Me.ChkNCredito_pdf1.Enabled = False
        Me.ChkNCredito_pdf1.Location = New System.Drawing.Point(9, 70)
        Me.ChkNCredito_pdf1.Name = "ChkNCredito_pdf1"
        Me.ChkNCredito_pdf1.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCredito_pdf1.TabIndex = 27
        Me.ChkNCredito_pdf1.Text = "PDF"
        Me.ChkNCredito_pdf1.UseVisualStyleBackColor = True
        '
        'ChkNCredito_xml1
        '
        Me.ChkNCredito_xml1.AutoSize = True
        Me.ChkNCredito_xml1.Enabled = False
        Me.ChkNCredito_xml1.Location = New System.Drawing.Point(9, 47)
        Me.ChkNCredito_xml1.Name = "ChkNCredito_xml1"
        Me.ChkNCredito_xml1.Size = New System.Drawing.Size(48, 17)
        Me.ChkNCredito_xml1.TabIndex = 26
        Me.ChkNCredito_xml1.Text = "XML"
        Me.ChkNCredito_xml1.UseVisualStyleBackColor = True
        '
        'ChkNCredito_txt1
        '
        Me.ChkNCredito_txt1.AutoSize = True
        Me.ChkNCredito_txt1.Enabled = False
        Me.ChkNCredito_txt1.Location = New System.Drawing.Point(10, 24)
        Me.ChkNCredito_txt1.Name = "ChkNCredito_txt1"
        Me.ChkNCredito_txt1.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCredito_txt1.TabIndex = 25
        Me.ChkNCredito_txt1.Text = "TXT"
        Me.ChkNCredito_txt1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.ChkNCargo_pdf1)
        Me.GroupBox11.Controls.Add(Me.ChkNCargo_xml1)
        Me.GroupBox11.Controls.Add(Me.ChkNCargo_txt1)
        Me.GroupBox11.Location = New System.Drawing.Point(98, 19)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(81, 92)
        Me.GroupBox11.TabIndex = 30
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Nota Cargo"
        '
        'ChkNCargo_pdf1
        '
        Me.ChkNCargo_pdf1.AutoSize = True
        Me.ChkNCargo_pdf1.Enabled = False
        Me.ChkNCargo_pdf1.Location = New System.Drawing.Point(9, 70)
        Me.ChkNCargo_pdf1.Name = "ChkNCargo_pdf1"
        Me.ChkNCargo_pdf1.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCargo_pdf1.TabIndex = 27
        Me.ChkNCargo_pdf1.Text = "PDF"
        Me.ChkNCargo_pdf1.UseVisualStyleBackColor = True
        '
        'ChkNCargo_xml1
        '
        Me.ChkNCargo_xml1.AutoSize = True
        Me.ChkNCargo_xml1.Enabled = False
        Me.ChkNCargo_xml1.Location = New System.Drawing.Point(9, 47)
        Me.ChkNCargo_xml1.Name = "ChkNCargo_xml1"
        Me.ChkNCargo_xml1.Size = New System.Drawing.Size(48, 17)
        Me.ChkNCargo_xml1.TabIndex = 26
        Me.ChkNCargo_xml1.Text = "XML"
        Me.ChkNCargo_xml1.UseVisualStyleBackColor = True
        '
        'ChkNCargo_txt1
        '
        Me.ChkNCargo_txt1.AutoSize = True
        Me.ChkNCargo_txt1.Enabled = False
        Me.ChkNCargo_txt1.Location = New System.Drawing.Point(10, 24)
        Me.ChkNCargo_txt1.Name = "ChkNCargo_txt1"
        Me.ChkNCargo_txt1.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCargo_txt1.TabIndex = 25
        Me.ChkNCargo_txt1.Text = "TXT"
        Me.ChkNCargo_txt1.UseVisualStyleBackColor = True
        '
        'txtPath1
        '
        Me.txtPath1.AllowDrop = True
        Me.txtPath1.Location = New System.Drawing.Point(12, 28)
        Me.txtPath1.Name = "txtPath1"
        Me.txtPath1.ReadOnly = True
        Me.txtPath1.Size = New System.Drawing.Size(364, 20)
        Me.txtPath1.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(109, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Carpeta de descarga:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkCFDi)
        Me.GroupBox5.Controls.Add(Me.chkNomina)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.chkActivo)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.cmbEditar)
        Me.GroupBox5.Controls.Add(Me.cmbEliminar)
        Me.GroupBox5.Controls.Add(Me.cmbAgregar)
        Me.GroupBox5.Controls.Add(Me.TXT_Usuario)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.txt_Tipo_Usuario)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Cmb_Perfil)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox5.Size = New System.Drawing.Size(390, 121)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Usuarios registrados"
        '
        'chkCFDi
        '
        Me.chkCFDi.AutoSize = True
        Me.chkCFDi.Checked = True
        Me.chkCFDi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCFDi.Enabled = False
        Me.chkCFDi.Location = New System.Drawing.Point(184, 101)
        Me.chkCFDi.Name = "chkCFDi"
        Me.chkCFDi.Size = New System.Drawing.Size(49, 17)
        Me.chkCFDi.TabIndex = 20
        Me.chkCFDi.Text = "CFDi"
        Me.chkCFDi.UseVisualStyleBackColor = True
        '
        'chkNomina
        '
        Me.chkNomina.AutoSize = True
        Me.chkNomina.Enabled = False
        Me.chkNomina.Location = New System.Drawing.Point(242, 101)
        Me.chkNomina.Name = "chkNomina"
        Me.chkNomina.Size = New System.Drawing.Size(62, 17)
        Me.chkNomina.TabIndex = 19
        Me.chkNomina.Text = "Nómina"
        Me.chkNomina.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(105, 101)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(75, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Grupo de doc."
        '
        'chkActivo
        '
        Me.chkActivo.AutoSize = True
        Me.chkActivo.Enabled = False
        Me.chkActivo.Location = New System.Drawing.Point(64, 101)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.Size = New System.Drawing.Size(15, 14)
        Me.chkActivo.TabIndex = 17
        Me.chkActivo.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Activo"
        '
        'cmbEditar
        '
        Me.cmbEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEditar.Location = New System.Drawing.Point(309, 48)
        Me.cmbEditar.Name = "cmbEditar"
        Me.cmbEditar.Size = New System.Drawing.Size(60, 26)
        Me.cmbEditar.TabIndex = 15
        Me.cmbEditar.Text = "Editar"
        Me.cmbEditar.UseVisualStyleBackColor = True
        '
        'cmbEliminar
        '
        Me.cmbEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEliminar.Location = New System.Drawing.Point(309, 78)
        Me.cmbEliminar.Name = "cmbEliminar"
        Me.cmbEliminar.Size = New System.Drawing.Size(60, 26)
        Me.cmbEliminar.TabIndex = 14
        Me.cmbEliminar.Text = "Eliminar"
        Me.cmbEliminar.UseVisualStyleBackColor = True
        '
        'cmbAgregar
        '
        Me.cmbAgregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAgregar.Location = New System.Drawing.Point(309, 19)
        Me.cmbAgregar.Name = "cmbAgregar"
        Me.cmbAgregar.Size = New System.Drawing.Size(60, 26)
        Me.cmbAgregar.TabIndex = 13
        Me.cmbAgregar.Text = "Nueva"
        Me.cmbAgregar.UseVisualStyleBackColor = True
        '
        'TXT_Usuario
        '
        Me.TXT_Usuario.Location = New System.Drawing.Point(134, 72)
        Me.TXT_Usuario.Name = "TXT_Usuario"
        Me.TXT_Usuario.ReadOnly = True
        Me.TXT_Usuario.Size = New System.Drawing.Size(155, 20)
        Me.TXT_Usuario.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(21, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(111, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Nombre configuración"
        '
        'txt_Tipo_Usuario
        '
        Me.txt_Tipo_Usuario.Location = New System.Drawing.Point(134, 46)
        Me.txt_Tipo_Usuario.Name = "txt_Tipo_Usuario"
        Me.txt_Tipo_Usuario.ReadOnly = True
        Me.txt_Tipo_Usuario.Size = New System.Drawing.Size(155, 20)
        Me.txt_Tipo_Usuario.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(66, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo usuario"
        '
        'Cmb_Perfil
        '
        Me.Cmb_Perfil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Perfil.FormattingEnabled = True
        Me.Cmb_Perfil.Location = New System.Drawing.Point(134, 19)
        Me.Cmb_Perfil.Name = "Cmb_Perfil"
        Me.Cmb_Perfil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_Perfil.Size = New System.Drawing.Size(155, 21)
        Me.Cmb_Perfil.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(87, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Usuario "
        '
        'TabConfig
        '
        Me.TabConfig.BackColor = System.Drawing.Color.Transparent
        Me.TabConfig.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabConfig.Controls.Add(Me.cmdGuardarG)
        Me.TabConfig.Controls.Add(Me.GroupBox3)
        Me.TabConfig.Controls.Add(Me.GroupBox2)
        Me.TabConfig.Location = New System.Drawing.Point(4, 22)
        Me.TabConfig.Name = "TabConfig"
        Me.TabConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.TabConfig.Size = New System.Drawing.Size(404, 438)
        Me.TabConfig.TabIndex = 0
        Me.TabConfig.Text = "General"
        Me.TabConfig.UseVisualStyleBackColor = True
        '
        'cmdGuardarG
        '
        Me.cmdGuardarG.Location = New System.Drawing.Point(166, 306)
        Me.cmdGuardarG.Name = "cmdGuardarG"
        Me.cmdGuardarG.Size = New System.Drawing.Size(84, 22)
        Me.cmdGuardarG.TabIndex = 7
        Me.cmdGuardarG.Text = "&Guardar"
        Me.cmdGuardarG.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbdias)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.CmdDir)
        Me.GroupBox3.Controls.Add(Me.TxtPathLogApp)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 131)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(357, 112)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Registros de Log"
        '
        'cmbdias
        '
        Me.cmbdias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdias.FormattingEnabled = True
        Me.cmbdias.Items.AddRange(New Object() {"1", "5", "10", "15", "30", "45", "60"})
        Me.cmbdias.Location = New System.Drawing.Point(171, 66)
        Me.cmbdias.Name = "cmbdias"
        Me.cmbdias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdias.Size = New System.Drawing.Size(44, 21)
        Me.cmbdias.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(218, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "días."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(133, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Eliminar registros mayores :"
        '
        'CmdDir
        '
        Me.CmdDir.Location = New System.Drawing.Point(313, 33)
        Me.CmdDir.Name = "CmdDir"
        Me.CmdDir.Size = New System.Drawing.Size(30, 20)
        Me.CmdDir.TabIndex = 2
        Me.CmdDir.Text = "..."
        Me.CmdDir.UseVisualStyleBackColor = True
        '
        'TxtPathLogApp
        '
        Me.TxtPathLogApp.Enabled = False
        Me.TxtPathLogApp.Location = New System.Drawing.Point(87, 33)
        Me.TxtPathLogApp.Name = "TxtPathLogApp"
        Me.TxtPathLogApp.Size = New System.Drawing.Size(219, 20)
        Me.TxtPathLogApp.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Guardar en :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.CmbCiclos)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(357, 70)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parámetros de configuración"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "minutos."
        '
        'CmbCiclos
        '
        Me.CmbCiclos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCiclos.FormattingEnabled = True
        Me.CmbCiclos.Items.AddRange(New Object() {"5", "15", "30", "60", "120"})
        Me.CmbCiclos.Location = New System.Drawing.Point(171, 31)
        Me.CmbCiclos.Name = "CmbCiclos"
        Me.CmbCiclos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbCiclos.Size = New System.Drawing.Size(44, 21)
        Me.CmbCiclos.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(68, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tiempo entre ciclos :"
        '
        'TabMail
        '
        Me.TabMail.BackColor = System.Drawing.Color.Transparent
        Me.TabMail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabMail.Controls.Add(Me.CmbGuardarEmail)
        Me.TabMail.Controls.Add(Me.grbServidorSMTP)
        Me.TabMail.Controls.Add(Me.grbemail)
        Me.TabMail.Controls.Add(Me.grbAutenticamail)
        Me.TabMail.Location = New System.Drawing.Point(4, 22)
        Me.TabMail.Name = "TabMail"
        Me.TabMail.Size = New System.Drawing.Size(404, 438)
        Me.TabMail.TabIndex = 2
        Me.TabMail.Text = "Mail"
        Me.TabMail.UseVisualStyleBackColor = True
        '
        'CmbGuardarEmail
        '
        Me.CmbGuardarEmail.Location = New System.Drawing.Point(171, 308)
        Me.CmbGuardarEmail.Name = "CmbGuardarEmail"
        Me.CmbGuardarEmail.Size = New System.Drawing.Size(84, 22)
        Me.CmbGuardarEmail.TabIndex = 8
        Me.CmbGuardarEmail.Text = "&Guardar"
        Me.CmbGuardarEmail.UseVisualStyleBackColor = True
        '
        'grbServidorSMTP
        '
        Me.grbServidorSMTP.Controls.Add(Me.txtPuertoMail)
        Me.grbServidorSMTP.Controls.Add(Me.Label13)
        Me.grbServidorSMTP.Controls.Add(Me.txtServidorMail)
        Me.grbServidorSMTP.Controls.Add(Me.Label8)
        Me.grbServidorSMTP.Location = New System.Drawing.Point(21, 17)
        Me.grbServidorSMTP.Name = "grbServidorSMTP"
        Me.grbServidorSMTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbServidorSMTP.Size = New System.Drawing.Size(359, 94)
        Me.grbServidorSMTP.TabIndex = 4
        Me.grbServidorSMTP.TabStop = False
        Me.grbServidorSMTP.Text = "Configuración SMTP"
        '
        'txtPuertoMail
        '
        Me.txtPuertoMail.Location = New System.Drawing.Point(87, 61)
        Me.txtPuertoMail.Name = "txtPuertoMail"
        Me.txtPuertoMail.ShortcutsEnabled = False
        Me.txtPuertoMail.Size = New System.Drawing.Size(219, 20)
        Me.txtPuertoMail.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(39, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Puerto :"
        '
        'txtServidorMail
        '
        Me.txtServidorMail.Location = New System.Drawing.Point(87, 24)
        Me.txtServidorMail.Name = "txtServidorMail"
        Me.txtServidorMail.Size = New System.Drawing.Size(219, 20)
        Me.txtServidorMail.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(32, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Servidor :"
        '
        'grbemail
        '
        Me.grbemail.Controls.Add(Me.TextBox10)
        Me.grbemail.Controls.Add(Me.TxtMail)
        Me.grbemail.Controls.Add(Me.Label12)
        Me.grbemail.Controls.Add(Me.TextBox9)
        Me.grbemail.Location = New System.Drawing.Point(21, 237)
        Me.grbemail.Name = "grbemail"
        Me.grbemail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbemail.Size = New System.Drawing.Size(359, 55)
        Me.grbemail.TabIndex = 3
        Me.grbemail.TabStop = False
        Me.grbemail.Text = "E-mail del administrador "
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(90, -216)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(219, 20)
        Me.TextBox10.TabIndex = 3
        '
        'TxtMail
        '
        Me.TxtMail.Location = New System.Drawing.Point(87, 21)
        Me.TxtMail.Name = "TxtMail"
        Me.TxtMail.Size = New System.Drawing.Size(219, 20)
        Me.TxtMail.TabIndex = 1
        Me.TxtMail.Text = "mail@mail.com"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(39, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(42, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "E-Mail :"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(87, -257)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(219, 20)
        Me.TextBox9.TabIndex = 1
        '
        'grbAutenticamail
        '
        Me.grbAutenticamail.Controls.Add(Me.ChkBAutentificacion)
        Me.grbAutenticamail.Controls.Add(Me.txtPasswordEmail)
        Me.grbAutenticamail.Controls.Add(Me.Label15)
        Me.grbAutenticamail.Controls.Add(Me.txtUsuarioMail)
        Me.grbAutenticamail.Controls.Add(Me.Label14)
        Me.grbAutenticamail.Location = New System.Drawing.Point(21, 123)
        Me.grbAutenticamail.Name = "grbAutenticamail"
        Me.grbAutenticamail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbAutenticamail.Size = New System.Drawing.Size(359, 98)
        Me.grbAutenticamail.TabIndex = 5
        Me.grbAutenticamail.TabStop = False
        Me.grbAutenticamail.Text = "     Requiere autenticación."
        '
        'ChkBAutentificacion
        '
        Me.ChkBAutentificacion.AutoSize = True
        Me.ChkBAutentificacion.Location = New System.Drawing.Point(6, 0)
        Me.ChkBAutentificacion.Name = "ChkBAutentificacion"
        Me.ChkBAutentificacion.Size = New System.Drawing.Size(15, 14)
        Me.ChkBAutentificacion.TabIndex = 6
        Me.ChkBAutentificacion.UseVisualStyleBackColor = True
        '
        'txtPasswordEmail
        '
        Me.txtPasswordEmail.Location = New System.Drawing.Point(87, 56)
        Me.txtPasswordEmail.Name = "txtPasswordEmail"
        Me.txtPasswordEmail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordEmail.ReadOnly = True
        Me.txtPasswordEmail.Size = New System.Drawing.Size(119, 20)
        Me.txtPasswordEmail.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 59)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(59, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Password :"
        '
        'txtUsuarioMail
        '
        Me.txtUsuarioMail.Location = New System.Drawing.Point(87, 30)
        Me.txtUsuarioMail.Name = "txtUsuarioMail"
        Me.txtUsuarioMail.ReadOnly = True
        Me.txtUsuarioMail.Size = New System.Drawing.Size(119, 20)
        Me.txtUsuarioMail.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(39, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Usuario :"
        '
        'TabProxy
        '
        Me.TabProxy.Controls.Add(Me.EProxy)
        Me.TabProxy.Controls.Add(Me.CmdGuardarProxy)
        Me.TabProxy.Controls.Add(Me.grbAutenticaProxy)
        Me.TabProxy.Controls.Add(Me.grbServidorProxy)
        Me.TabProxy.Location = New System.Drawing.Point(4, 22)
        Me.TabProxy.Name = "TabProxy"
        Me.TabProxy.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProxy.Size = New System.Drawing.Size(404, 438)
        Me.TabProxy.TabIndex = 3
        Me.TabProxy.Text = "Proxy"
        Me.TabProxy.UseVisualStyleBackColor = True
        '
        'EProxy
        '
        Me.EProxy.Location = New System.Drawing.Point(225, 298)
        Me.EProxy.Name = "EProxy"
        Me.EProxy.Size = New System.Drawing.Size(84, 22)
        Me.EProxy.TabIndex = 14
        Me.EProxy.Text = "&Eliminar"
        Me.EProxy.UseVisualStyleBackColor = True
        '
        'CmdGuardarProxy
        '
        Me.CmdGuardarProxy.Location = New System.Drawing.Point(110, 298)
        Me.CmdGuardarProxy.Name = "CmdGuardarProxy"
        Me.CmdGuardarProxy.Size = New System.Drawing.Size(84, 22)
        Me.CmdGuardarProxy.TabIndex = 13
        Me.CmdGuardarProxy.Text = "&Guardar"
        Me.CmdGuardarProxy.UseVisualStyleBackColor = True
        '
        'grbAutenticaProxy
        '
        Me.grbAutenticaProxy.Controls.Add(Me.txtDominio)
        Me.grbAutenticaProxy.Controls.Add(Me.Label19)
        Me.grbAutenticaProxy.Controls.Add(Me.txtPassD)
        Me.grbAutenticaProxy.Controls.Add(Me.Label17)
        Me.grbAutenticaProxy.Controls.Add(Me.txtUsuarioD)
        Me.grbAutenticaProxy.Controls.Add(Me.Label18)
        Me.grbAutenticaProxy.Location = New System.Drawing.Point(23, 134)
        Me.grbAutenticaProxy.Name = "grbAutenticaProxy"
        Me.grbAutenticaProxy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbAutenticaProxy.Size = New System.Drawing.Size(359, 128)
        Me.grbAutenticaProxy.TabIndex = 12
        Me.grbAutenticaProxy.TabStop = False
        Me.grbAutenticaProxy.Text = "Credenciales de autenticación."
        '
        'txtDominio
        '
        Me.txtDominio.Location = New System.Drawing.Point(87, 82)
        Me.txtDominio.Name = "txtDominio"
        Me.txtDominio.Size = New System.Drawing.Size(199, 20)
        Me.txtDominio.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(33, 85)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Dominio :"
        '
        'txtPassD
        '
        Me.txtPassD.Location = New System.Drawing.Point(87, 56)
        Me.txtPassD.Name = "txtPassD"
        Me.txtPassD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassD.Size = New System.Drawing.Size(119, 20)
        Me.txtPassD.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(26, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(59, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Password :"
        '
        'txtUsuarioD
        '
        Me.txtUsuarioD.Location = New System.Drawing.Point(87, 30)
        Me.txtUsuarioD.Name = "txtUsuarioD"
        Me.txtUsuarioD.Size = New System.Drawing.Size(119, 20)
        Me.txtUsuarioD.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(35, 33)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Usuario :"
        '
        'grbServidorProxy
        '
        Me.grbServidorProxy.Controls.Add(Me.txtProxyPuerto)
        Me.grbServidorProxy.Controls.Add(Me.Label9)
        Me.grbServidorProxy.Controls.Add(Me.txtProxyServidor)
        Me.grbServidorProxy.Controls.Add(Me.Label20)
        Me.grbServidorProxy.Location = New System.Drawing.Point(24, 17)
        Me.grbServidorProxy.Name = "grbServidorProxy"
        Me.grbServidorProxy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbServidorProxy.Size = New System.Drawing.Size(359, 94)
        Me.grbServidorProxy.TabIndex = 11
        Me.grbServidorProxy.TabStop = False
        Me.grbServidorProxy.Text = "Configuración servidor proxy"
        '
        'txtProxyPuerto
        '
        Me.txtProxyPuerto.Location = New System.Drawing.Point(87, 61)
        Me.txtProxyPuerto.Name = "txtProxyPuerto"
        Me.txtProxyPuerto.Size = New System.Drawing.Size(54, 20)
        Me.txtProxyPuerto.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Puerto :"
        '
        'txtProxyServidor
        '
        Me.txtProxyServidor.Location = New System.Drawing.Point(87, 24)
        Me.txtProxyServidor.Name = "txtProxyServidor"
        Me.txtProxyServidor.Size = New System.Drawing.Size(198, 20)
        Me.txtProxyServidor.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(32, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(52, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Servidor :"
        '
        'Configuracion_Cfd_Total
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 432)
        Me.Controls.Add(Me.Configuracion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Configuracion_Cfd_Total"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuración"
        Me.Configuracion.ResumeLayout(False)
        Me.TabUsuario.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grbComentario.ResumeLayout(False)
        Me.grbComentario.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.grbRespuestas.ResumeLayout(False)
        Me.grbRespuestas.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabConfig.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabMail.ResumeLayout(False)
        Me.grbServidorSMTP.ResumeLayout(False)
        Me.grbServidorSMTP.PerformLayout()
        Me.grbemail.ResumeLayout(False)
        Me.grbemail.PerformLayout()
        Me.grbAutenticamail.ResumeLayout(False)
        Me.grbAutenticamail.PerformLayout()
        Me.TabProxy.ResumeLayout(False)
        Me.grbAutenticaProxy.ResumeLayout(False)
        Me.grbAutenticaProxy.PerformLayout()
        Me.grbServidorProxy.ResumeLayout(False)
        Me.grbServidorProxy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabConfig As System.Windows.Forms.TabPage
    Friend WithEvents TabUsuario As System.Windows.Forms.TabPage
    Friend WithEvents TabMail As System.Windows.Forms.TabPage
    Friend WithEvents FBD_Log As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cmb_Perfil As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_Tipo_Usuario As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPath1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grbemail As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMail As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ChkBAutentificacion As System.Windows.Forms.CheckBox
    Friend WithEvents grbAutenticamail As System.Windows.Forms.GroupBox
    Friend WithEvents txtUsuarioMail As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grbServidorSMTP As System.Windows.Forms.GroupBox
    Friend WithEvents txtPuertoMail As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtServidorMail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Usuario As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkFormato1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTransaccion1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRFCNo1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkFactura_pdf1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFactura_xml1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFactura_txt1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNCredito_pdf1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCredito_xml1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCredito_txt1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNCargo_pdf1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCargo_xml1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCargo_txt1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGuardarG As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmdDir As System.Windows.Forms.Button
    Friend WithEvents TxtPathLogApp As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbCiclos As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbGuardarEmail As System.Windows.Forms.Button
    Public WithEvents Configuracion As System.Windows.Forms.TabControl
    Friend WithEvents cmbEditar As System.Windows.Forms.Button
    Friend WithEvents cmbEliminar As System.Windows.Forms.Button
    Friend WithEvents cmbAgregar As System.Windows.Forms.Button
    Friend WithEvents cmbdias As System.Windows.Forms.ComboBox
    Friend WithEvents ChkReferencia1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabProxy As System.Windows.Forms.TabPage
    Friend WithEvents EProxy As System.Windows.Forms.Button
    Friend WithEvents CmdGuardarProxy As System.Windows.Forms.Button
    Friend WithEvents grbAutenticaProxy As System.Windows.Forms.GroupBox
    Friend WithEvents txtDominio As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPassD As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtUsuarioD As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grbServidorProxy As System.Windows.Forms.GroupBox
    Friend WithEvents txtProxyPuerto As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtProxyServidor As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents grbRespuestas As System.Windows.Forms.GroupBox
    Friend WithEvents chkRespPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkRespTXT As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivo As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkComentario As System.Windows.Forms.CheckBox
    Friend WithEvents grbComentario As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRFCEmisor1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomina As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkCFDi As System.Windows.Forms.CheckBox

End Class
