<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCliente
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCliente))
        Me.GB_Ins = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmbSalir = New System.Windows.Forms.Button
        Me.cmbIniciar = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GB_Usuario = New System.Windows.Forms.GroupBox
        Me.chkCFDi = New System.Windows.Forms.CheckBox
        Me.chkNomina = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkActivo = New System.Windows.Forms.CheckBox
        Me.lblActivo = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.cmbSigUsu = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.CmbTipoUsuario = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbRegUsu = New System.Windows.Forms.Button
        Me.txtUsuario = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.FBD_Cliente = New System.Windows.Forms.FolderBrowserDialog
        Me.GB_DownloadFile = New System.Windows.Forms.GroupBox
        Me.grbDescComentario = New System.Windows.Forms.GroupBox
        Me.chkComenta = New System.Windows.Forms.CheckBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.grbRespuestas = New System.Windows.Forms.GroupBox
        Me.chkRespPDF = New System.Windows.Forms.CheckBox
        Me.chkRespTXT = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ChkNCredito_pdf = New System.Windows.Forms.CheckBox
        Me.ChkNCredito_xml = New System.Windows.Forms.CheckBox
        Me.ChkNCredito_txt = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ChkNCargo_pdf = New System.Windows.Forms.CheckBox
        Me.ChkNCargo_xml = New System.Windows.Forms.CheckBox
        Me.ChkNCargo_txt = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ChkFactura_pdf = New System.Windows.Forms.CheckBox
        Me.ChkFactura_xml = New System.Windows.Forms.CheckBox
        Me.ChkFactura_txt = New System.Windows.Forms.CheckBox
        Me.CmbSigArcDes = New System.Windows.Forms.Button
        Me.CmbRegArcDes = New System.Windows.Forms.Button
        Me.GB_Nconfig = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmbRegNomConf = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtName_Config = New System.Windows.Forms.TextBox
        Me.cmbSigNomConf = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.GB_ConfigRutas = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChkRFCEmisor = New System.Windows.Forms.CheckBox
        Me.ChkReferencia = New System.Windows.Forms.CheckBox
        Me.ChkFormato = New System.Windows.Forms.CheckBox
        Me.ChkTransaccion = New System.Windows.Forms.CheckBox
        Me.ChkRFCNo = New System.Windows.Forms.CheckBox
        Me.CmdDescarga = New System.Windows.Forms.Button
        Me.txtPathDownload = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.CmbSigCongRuta = New System.Windows.Forms.Button
        Me.CmbRegCongRuta = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSStatusNuevaConfiguracion = New System.Windows.Forms.ToolStripStatusLabel
        Me.GB_Eliminar = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Cmb_Perfil1 = New System.Windows.Forms.ComboBox
        Me.CmbEliminar = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.ttpConfigura = New System.Windows.Forms.ToolTip(Me.components)
        Me.GB_Ins.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Usuario.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_DownloadFile.SuspendLayout()
        Me.grbDescComentario.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbRespuestas.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GB_Nconfig.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_ConfigRutas.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GB_Eliminar.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GB_Ins
        '
        Me.GB_Ins.Controls.Add(Me.PictureBox1)
        Me.GB_Ins.Controls.Add(Me.cmbSalir)
        Me.GB_Ins.Controls.Add(Me.cmbIniciar)
        Me.GB_Ins.Controls.Add(Me.Label4)
        Me.GB_Ins.Controls.Add(Me.Label3)
        Me.GB_Ins.Controls.Add(Me.Label2)
        Me.GB_Ins.Controls.Add(Me.Label1)
        Me.GB_Ins.Location = New System.Drawing.Point(10, 6)
        Me.GB_Ins.Name = "GB_Ins"
        Me.GB_Ins.Size = New System.Drawing.Size(322, 225)
        Me.GB_Ins.TabIndex = 0
        Me.GB_Ins.TabStop = False
        Me.GB_Ins.Text = "Instrucciones"
        Me.GB_Ins.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources._002
        Me.PictureBox1.ImageLocation = ""
        Me.PictureBox1.Location = New System.Drawing.Point(9, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(62, 128)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'cmbSalir
        '
        Me.cmbSalir.Location = New System.Drawing.Point(6, 182)
        Me.cmbSalir.Name = "cmbSalir"
        Me.cmbSalir.Size = New System.Drawing.Size(67, 29)
        Me.cmbSalir.TabIndex = 1
        Me.cmbSalir.Text = "Cancelar"
        Me.cmbSalir.UseVisualStyleBackColor = True
        '
        'cmbIniciar
        '
        Me.cmbIniciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIniciar.Location = New System.Drawing.Point(249, 182)
        Me.cmbIniciar.Name = "cmbIniciar"
        Me.cmbIniciar.Size = New System.Drawing.Size(67, 29)
        Me.cmbIniciar.TabIndex = 0
        Me.cmbIniciar.Text = "»"
        Me.cmbIniciar.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(77, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(236, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "3)  Definir la carpeta y clasificación de descarga."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(77, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "4)  Seleccionar el formato de descarga."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(77, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2)  Registrar las credenciales del usuario."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1)  Asignar un nombre de configuración."
        '
        'GB_Usuario
        '
        Me.GB_Usuario.Controls.Add(Me.chkCFDi)
        Me.GB_Usuario.Controls.Add(Me.chkNomina)
        Me.GB_Usuario.Controls.Add(Me.Label21)
        Me.GB_Usuario.Controls.Add(Me.chkActivo)
        Me.GB_Usuario.Controls.Add(Me.lblActivo)
        Me.GB_Usuario.Controls.Add(Me.PictureBox4)
        Me.GB_Usuario.Controls.Add(Me.cmbSigUsu)
        Me.GB_Usuario.Controls.Add(Me.Label16)
        Me.GB_Usuario.Controls.Add(Me.Label15)
        Me.GB_Usuario.Controls.Add(Me.Label14)
        Me.GB_Usuario.Controls.Add(Me.Label11)
        Me.GB_Usuario.Controls.Add(Me.CmbTipoUsuario)
        Me.GB_Usuario.Controls.Add(Me.Label8)
        Me.GB_Usuario.Controls.Add(Me.txtPassword)
        Me.GB_Usuario.Controls.Add(Me.Label10)
        Me.GB_Usuario.Controls.Add(Me.cmbRegUsu)
        Me.GB_Usuario.Controls.Add(Me.txtUsuario)
        Me.GB_Usuario.Controls.Add(Me.Label9)
        Me.GB_Usuario.Location = New System.Drawing.Point(666, 6)
        Me.GB_Usuario.Name = "GB_Usuario"
        Me.GB_Usuario.Size = New System.Drawing.Size(322, 225)
        Me.GB_Usuario.TabIndex = 3
        Me.GB_Usuario.TabStop = False
        Me.GB_Usuario.Text = "Registrar las credenciales del usuario."
        Me.ttpConfigura.SetToolTip(Me.GB_Usuario, "Ingrese los datos solicitados.")
        Me.GB_Usuario.Visible = False
        '
        'chkCFDi
        '
        Me.chkCFDi.AutoSize = True
        Me.chkCFDi.Checked = True
        Me.chkCFDi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCFDi.Location = New System.Drawing.Point(139, 164)
        Me.chkCFDi.Name = "chkCFDi"
        Me.chkCFDi.Size = New System.Drawing.Size(49, 17)
        Me.chkCFDi.TabIndex = 24
        Me.chkCFDi.Text = "CFDi"
        Me.chkCFDi.UseVisualStyleBackColor = True
        '
        'chkNomina
        '
        Me.chkNomina.AutoSize = True
        Me.chkNomina.Location = New System.Drawing.Point(207, 164)
        Me.chkNomina.Name = "chkNomina"
        Me.chkNomina.Size = New System.Drawing.Size(62, 17)
        Me.chkNomina.TabIndex = 23
        Me.chkNomina.Text = "Nómina"
        Me.chkNomina.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(45, 164)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(92, 13)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Descarga de doc."
        '
        'chkActivo
        '
        Me.chkActivo.AutoSize = True
        Me.chkActivo.Location = New System.Drawing.Point(139, 144)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.Size = New System.Drawing.Size(15, 14)
        Me.chkActivo.TabIndex = 8
        Me.chkActivo.UseVisualStyleBackColor = True
        '
        'lblActivo
        '
        Me.lblActivo.AutoSize = True
        Me.lblActivo.Location = New System.Drawing.Point(98, 144)
        Me.lblActivo.Name = "lblActivo"
        Me.lblActivo.Size = New System.Drawing.Size(37, 13)
        Me.lblActivo.TabIndex = 21
        Me.lblActivo.Text = "Activo"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources._002
        Me.PictureBox4.ImageLocation = ""
        Me.PictureBox4.Location = New System.Drawing.Point(9, 31)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(62, 128)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 20
        Me.PictureBox4.TabStop = False
        '
        'cmbSigUsu
        '
        Me.cmbSigUsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSigUsu.Location = New System.Drawing.Point(235, 182)
        Me.cmbSigUsu.Name = "cmbSigUsu"
        Me.cmbSigUsu.Size = New System.Drawing.Size(67, 29)
        Me.cmbSigUsu.TabIndex = 9
        Me.cmbSigUsu.Text = "»"
        Me.cmbSigUsu.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(268, 118)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(12, 15)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "*"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(268, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(12, 15)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "*"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(268, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(12, 15)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "*"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(163, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "(* Datos Obligatorios)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbTipoUsuario
        '
        Me.CmbTipoUsuario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoUsuario.FormattingEnabled = True
        Me.CmbTipoUsuario.Items.AddRange(New Object() {"Emisor", "Receptor"})
        Me.CmbTipoUsuario.Location = New System.Drawing.Point(139, 52)
        Me.CmbTipoUsuario.Name = "CmbTipoUsuario"
        Me.CmbTipoUsuario.Size = New System.Drawing.Size(126, 21)
        Me.CmbTipoUsuario.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(107, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Tipo"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(139, 115)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(126, 20)
        Me.txtPassword.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(82, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Password"
        '
        'cmbRegUsu
        '
        Me.cmbRegUsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegUsu.Location = New System.Drawing.Point(6, 183)
        Me.cmbRegUsu.Name = "cmbRegUsu"
        Me.cmbRegUsu.Size = New System.Drawing.Size(67, 29)
        Me.cmbRegUsu.TabIndex = 9
        Me.cmbRegUsu.Text = "«"
        Me.cmbRegUsu.UseVisualStyleBackColor = True
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(139, 84)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(126, 20)
        Me.txtUsuario.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(90, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Usuario"
        '
        'GB_DownloadFile
        '
        Me.GB_DownloadFile.Controls.Add(Me.grbDescComentario)
        Me.GB_DownloadFile.Controls.Add(Me.PictureBox5)
        Me.GB_DownloadFile.Controls.Add(Me.grbRespuestas)
        Me.GB_DownloadFile.Controls.Add(Me.GroupBox4)
        Me.GB_DownloadFile.Controls.Add(Me.GroupBox1)
        Me.GB_DownloadFile.Controls.Add(Me.GroupBox3)
        Me.GB_DownloadFile.Controls.Add(Me.CmbSigArcDes)
        Me.GB_DownloadFile.Controls.Add(Me.CmbRegArcDes)
        Me.GB_DownloadFile.Location = New System.Drawing.Point(338, 244)
        Me.GB_DownloadFile.Name = "GB_DownloadFile"
        Me.GB_DownloadFile.Size = New System.Drawing.Size(322, 225)
        Me.GB_DownloadFile.TabIndex = 5
        Me.GB_DownloadFile.TabStop = False
        Me.GB_DownloadFile.Text = "Seleccionar el formato de descarga para el Grupo de doc CFDi"
        Me.ttpConfigura.SetToolTip(Me.GB_DownloadFile, "Seleccione los formatos de descarga.")
        Me.GB_DownloadFile.Visible = False
        '
        'grbDescComentario
        '
        Me.grbDescComentario.Controls.Add(Me.chkComenta)
        Me.grbDescComentario.Location = New System.Drawing.Point(77, 121)
        Me.grbDescComentario.Name = "grbDescComentario"
        Me.grbDescComentario.Size = New System.Drawing.Size(106, 45)
        Me.grbDescComentario.TabIndex = 25
        Me.grbDescComentario.TabStop = False
        Me.grbDescComentario.Text = "Comentarios"
        '
        'chkComenta
        '
        Me.chkComenta.AutoSize = True
        Me.chkComenta.Location = New System.Drawing.Point(13, 19)
        Me.chkComenta.Name = "chkComenta"
        Me.chkComenta.Size = New System.Drawing.Size(84, 17)
        Me.chkComenta.TabIndex = 16
        Me.chkComenta.Text = "Comentarios"
        Me.ttpConfigura.SetToolTip(Me.chkComenta, "Opción para determinar si se descargan los comentarios.")
        Me.chkComenta.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources._002
        Me.PictureBox5.ImageLocation = ""
        Me.PictureBox5.Location = New System.Drawing.Point(9, 22)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(62, 128)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 21
        Me.PictureBox5.TabStop = False
        '
        'grbRespuestas
        '
        Me.grbRespuestas.Controls.Add(Me.chkRespPDF)
        Me.grbRespuestas.Controls.Add(Me.chkRespTXT)
        Me.grbRespuestas.Location = New System.Drawing.Point(189, 121)
        Me.grbRespuestas.Name = "grbRespuestas"
        Me.grbRespuestas.Size = New System.Drawing.Size(79, 64)
        Me.grbRespuestas.TabIndex = 26
        Me.grbRespuestas.TabStop = False
        Me.grbRespuestas.Text = "Respuesta"
        '
        'chkRespPDF
        '
        Me.chkRespPDF.AutoSize = True
        Me.chkRespPDF.Location = New System.Drawing.Point(10, 42)
        Me.chkRespPDF.Name = "chkRespPDF"
        Me.chkRespPDF.Size = New System.Drawing.Size(47, 17)
        Me.chkRespPDF.TabIndex = 21
        Me.chkRespPDF.Text = "PDF"
        Me.chkRespPDF.UseVisualStyleBackColor = True
        '
        'chkRespTXT
        '
        Me.chkRespTXT.AutoSize = True
        Me.chkRespTXT.Location = New System.Drawing.Point(10, 19)
        Me.chkRespTXT.Name = "chkRespTXT"
        Me.chkRespTXT.Size = New System.Drawing.Size(47, 17)
        Me.chkRespTXT.TabIndex = 19
        Me.chkRespTXT.Text = "TXT"
        Me.chkRespTXT.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ChkNCredito_pdf)
        Me.GroupBox4.Controls.Add(Me.ChkNCredito_xml)
        Me.GroupBox4.Controls.Add(Me.ChkNCredito_txt)
        Me.GroupBox4.Location = New System.Drawing.Point(230, 23)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(83, 92)
        Me.GroupBox4.TabIndex = 28
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Nota Crédito"
        '
        'ChkNCredito_pdf
        '
        Me.ChkNCredito_pdf.AutoSize = True
        Me.ChkNCredito_pdf.Location = New System.Drawing.Point(9, 69)
        Me.ChkNCredito_pdf.Name = "ChkNCredito_pdf"
        Me.ChkNCredito_pdf.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCredito_pdf.TabIndex = 24
        Me.ChkNCredito_pdf.Text = "PDF"
        Me.ChkNCredito_pdf.UseVisualStyleBackColor = True
        '
        'ChkNCredito_xml
        '
        Me.ChkNCredito_xml.AutoSize = True
        Me.ChkNCredito_xml.Location = New System.Drawing.Point(9, 47)
        Me.ChkNCredito_xml.Name = "ChkNCredito_xml"
        Me.ChkNCredito_xml.Size = New System.Drawing.Size(48, 17)
        Me.ChkNCredito_xml.TabIndex = 23
        Me.ChkNCredito_xml.Text = "XML"
        Me.ChkNCredito_xml.UseVisualStyleBackColor = True
        '
        'ChkNCredito_txt
        '
        Me.ChkNCredito_txt.AutoSize = True
        Me.ChkNCredito_txt.Location = New System.Drawing.Point(10, 24)
        Me.ChkNCredito_txt.Name = "ChkNCredito_txt"
        Me.ChkNCredito_txt.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCredito_txt.TabIndex = 22
        Me.ChkNCredito_txt.Text = "TXT"
        Me.ChkNCredito_txt.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkNCargo_pdf)
        Me.GroupBox1.Controls.Add(Me.ChkNCargo_xml)
        Me.GroupBox1.Controls.Add(Me.ChkNCargo_txt)
        Me.GroupBox1.Location = New System.Drawing.Point(149, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(75, 92)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nota Cargo"
        '
        'ChkNCargo_pdf
        '
        Me.ChkNCargo_pdf.AutoSize = True
        Me.ChkNCargo_pdf.Location = New System.Drawing.Point(9, 70)
        Me.ChkNCargo_pdf.Name = "ChkNCargo_pdf"
        Me.ChkNCargo_pdf.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCargo_pdf.TabIndex = 21
        Me.ChkNCargo_pdf.Text = "PDF"
        Me.ChkNCargo_pdf.UseVisualStyleBackColor = True
        '
        'ChkNCargo_xml
        '
        Me.ChkNCargo_xml.AutoSize = True
        Me.ChkNCargo_xml.Location = New System.Drawing.Point(9, 47)
        Me.ChkNCargo_xml.Name = "ChkNCargo_xml"
        Me.ChkNCargo_xml.Size = New System.Drawing.Size(48, 17)
        Me.ChkNCargo_xml.TabIndex = 20
        Me.ChkNCargo_xml.Text = "XML"
        Me.ChkNCargo_xml.UseVisualStyleBackColor = True
        '
        'ChkNCargo_txt
        '
        Me.ChkNCargo_txt.AutoSize = True
        Me.ChkNCargo_txt.Location = New System.Drawing.Point(10, 24)
        Me.ChkNCargo_txt.Name = "ChkNCargo_txt"
        Me.ChkNCargo_txt.Size = New System.Drawing.Size(47, 17)
        Me.ChkNCargo_txt.TabIndex = 19
        Me.ChkNCargo_txt.Text = "TXT"
        Me.ChkNCargo_txt.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ChkFactura_pdf)
        Me.GroupBox3.Controls.Add(Me.ChkFactura_xml)
        Me.GroupBox3.Controls.Add(Me.ChkFactura_txt)
        Me.GroupBox3.Location = New System.Drawing.Point(80, 22)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(63, 92)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Factura"
        '
        'ChkFactura_pdf
        '
        Me.ChkFactura_pdf.AutoSize = True
        Me.ChkFactura_pdf.Location = New System.Drawing.Point(9, 70)
        Me.ChkFactura_pdf.Name = "ChkFactura_pdf"
        Me.ChkFactura_pdf.Size = New System.Drawing.Size(47, 17)
        Me.ChkFactura_pdf.TabIndex = 18
        Me.ChkFactura_pdf.Text = "PDF"
        Me.ChkFactura_pdf.UseVisualStyleBackColor = True
        '
        'ChkFactura_xml
        '
        Me.ChkFactura_xml.AutoSize = True
        Me.ChkFactura_xml.Location = New System.Drawing.Point(9, 47)
        Me.ChkFactura_xml.Name = "ChkFactura_xml"
        Me.ChkFactura_xml.Size = New System.Drawing.Size(48, 17)
        Me.ChkFactura_xml.TabIndex = 17
        Me.ChkFactura_xml.Text = "XML"
        Me.ChkFactura_xml.UseVisualStyleBackColor = True
        '
        'ChkFactura_txt
        '
        Me.ChkFactura_txt.AutoSize = True
        Me.ChkFactura_txt.Location = New System.Drawing.Point(10, 24)
        Me.ChkFactura_txt.Name = "ChkFactura_txt"
        Me.ChkFactura_txt.Size = New System.Drawing.Size(47, 17)
        Me.ChkFactura_txt.TabIndex = 16
        Me.ChkFactura_txt.Text = "TXT"
        Me.ChkFactura_txt.UseVisualStyleBackColor = True
        '
        'CmbSigArcDes
        '
        Me.CmbSigArcDes.Location = New System.Drawing.Point(246, 190)
        Me.CmbSigArcDes.Name = "CmbSigArcDes"
        Me.CmbSigArcDes.Size = New System.Drawing.Size(67, 29)
        Me.CmbSigArcDes.TabIndex = 25
        Me.CmbSigArcDes.Text = "»"
        Me.CmbSigArcDes.UseVisualStyleBackColor = True
        '
        'CmbRegArcDes
        '
        Me.CmbRegArcDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbRegArcDes.Location = New System.Drawing.Point(4, 189)
        Me.CmbRegArcDes.Name = "CmbRegArcDes"
        Me.CmbRegArcDes.Size = New System.Drawing.Size(67, 29)
        Me.CmbRegArcDes.TabIndex = 26
        Me.CmbRegArcDes.Text = "«"
        Me.CmbRegArcDes.UseVisualStyleBackColor = True
        '
        'GB_Nconfig
        '
        Me.GB_Nconfig.Controls.Add(Me.PictureBox2)
        Me.GB_Nconfig.Controls.Add(Me.cmbRegNomConf)
        Me.GB_Nconfig.Controls.Add(Me.Label7)
        Me.GB_Nconfig.Controls.Add(Me.txtName_Config)
        Me.GB_Nconfig.Controls.Add(Me.cmbSigNomConf)
        Me.GB_Nconfig.Controls.Add(Me.Label12)
        Me.GB_Nconfig.Location = New System.Drawing.Point(338, 6)
        Me.GB_Nconfig.Name = "GB_Nconfig"
        Me.GB_Nconfig.Size = New System.Drawing.Size(322, 225)
        Me.GB_Nconfig.TabIndex = 6
        Me.GB_Nconfig.TabStop = False
        Me.GB_Nconfig.Text = "Asignar un nombre de configuración."
        Me.GB_Nconfig.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources._002
        Me.PictureBox2.ImageLocation = ""
        Me.PictureBox2.Location = New System.Drawing.Point(9, 28)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 128)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'cmbRegNomConf
        '
        Me.cmbRegNomConf.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegNomConf.Location = New System.Drawing.Point(6, 182)
        Me.cmbRegNomConf.Name = "cmbRegNomConf"
        Me.cmbRegNomConf.Size = New System.Drawing.Size(67, 29)
        Me.cmbRegNomConf.TabIndex = 4
        Me.cmbRegNomConf.Text = "«"
        Me.cmbRegNomConf.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(87, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(222, 40)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Asigne un nombre a la configuración para este usuario, este nombre debe contener " & _
            "mínimo 3 caracteres."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName_Config
        '
        Me.txtName_Config.Location = New System.Drawing.Point(89, 117)
        Me.txtName_Config.Name = "txtName_Config"
        Me.txtName_Config.Size = New System.Drawing.Size(135, 20)
        Me.txtName_Config.TabIndex = 2
        Me.ttpConfigura.SetToolTip(Me.txtName_Config, "Ingrese el nombre de la configuración.")
        '
        'cmbSigNomConf
        '
        Me.cmbSigNomConf.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSigNomConf.Location = New System.Drawing.Point(249, 182)
        Me.cmbSigNomConf.Name = "cmbSigNomConf"
        Me.cmbSigNomConf.Size = New System.Drawing.Size(67, 29)
        Me.cmbSigNomConf.TabIndex = 3
        Me.cmbSigNomConf.Text = "»"
        Me.cmbSigNomConf.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(87, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(137, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Nombre de la configuración"
        '
        'GB_ConfigRutas
        '
        Me.GB_ConfigRutas.Controls.Add(Me.GroupBox2)
        Me.GB_ConfigRutas.Controls.Add(Me.CmdDescarga)
        Me.GB_ConfigRutas.Controls.Add(Me.txtPathDownload)
        Me.GB_ConfigRutas.Controls.Add(Me.Label25)
        Me.GB_ConfigRutas.Controls.Add(Me.CmbSigCongRuta)
        Me.GB_ConfigRutas.Controls.Add(Me.CmbRegCongRuta)
        Me.GB_ConfigRutas.Location = New System.Drawing.Point(10, 244)
        Me.GB_ConfigRutas.Name = "GB_ConfigRutas"
        Me.GB_ConfigRutas.Size = New System.Drawing.Size(322, 225)
        Me.GB_ConfigRutas.TabIndex = 7
        Me.GB_ConfigRutas.TabStop = False
        Me.GB_ConfigRutas.Text = "Definir la carpeta y clasificación de descarga."
        Me.GB_ConfigRutas.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChkRFCEmisor)
        Me.GroupBox2.Controls.Add(Me.ChkReferencia)
        Me.GroupBox2.Controls.Add(Me.ChkFormato)
        Me.GroupBox2.Controls.Add(Me.ChkTransaccion)
        Me.GroupBox2.Controls.Add(Me.ChkRFCNo)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(294, 92)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Clasificación de descarga por :"
        Me.ttpConfigura.SetToolTip(Me.GroupBox2, "Seleccione las opciones para la clasificación de la descarga." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'ChkRFCEmisor
        '
        Me.ChkRFCEmisor.AutoSize = True
        Me.ChkRFCEmisor.Location = New System.Drawing.Point(12, 20)
        Me.ChkRFCEmisor.Name = "ChkRFCEmisor"
        Me.ChkRFCEmisor.Size = New System.Drawing.Size(81, 17)
        Me.ChkRFCEmisor.TabIndex = 15
        Me.ChkRFCEmisor.Text = "RFC Emisor"
        Me.ChkRFCEmisor.UseVisualStyleBackColor = True
        '
        'ChkReferencia
        '
        Me.ChkReferencia.AutoSize = True
        Me.ChkReferencia.Location = New System.Drawing.Point(12, 39)
        Me.ChkReferencia.Name = "ChkReferencia"
        Me.ChkReferencia.Size = New System.Drawing.Size(78, 17)
        Me.ChkReferencia.TabIndex = 14
        Me.ChkReferencia.Text = "Referencia"
        Me.ChkReferencia.UseVisualStyleBackColor = True
        '
        'ChkFormato
        '
        Me.ChkFormato.AutoSize = True
        Me.ChkFormato.Location = New System.Drawing.Point(131, 39)
        Me.ChkFormato.Name = "ChkFormato"
        Me.ChkFormato.Size = New System.Drawing.Size(64, 17)
        Me.ChkFormato.TabIndex = 13
        Me.ChkFormato.Text = "Formato"
        Me.ChkFormato.UseVisualStyleBackColor = True
        '
        'ChkTransaccion
        '
        Me.ChkTransaccion.AutoSize = True
        Me.ChkTransaccion.Location = New System.Drawing.Point(131, 20)
        Me.ChkTransaccion.Name = "ChkTransaccion"
        Me.ChkTransaccion.Size = New System.Drawing.Size(85, 17)
        Me.ChkTransaccion.TabIndex = 12
        Me.ChkTransaccion.Text = "Transacción"
        Me.ChkTransaccion.UseVisualStyleBackColor = True
        '
        'ChkRFCNo
        '
        Me.ChkRFCNo.AutoSize = True
        Me.ChkRFCNo.Location = New System.Drawing.Point(12, 20)
        Me.ChkRFCNo.Name = "ChkRFCNo"
        Me.ChkRFCNo.Size = New System.Drawing.Size(94, 17)
        Me.ChkRFCNo.TabIndex = 11
        Me.ChkRFCNo.Text = "RFC Receptor"
        Me.ChkRFCNo.UseVisualStyleBackColor = True
        '
        'CmdDescarga
        '
        Me.CmdDescarga.Location = New System.Drawing.Point(274, 62)
        Me.CmdDescarga.Name = "CmdDescarga"
        Me.CmdDescarga.Size = New System.Drawing.Size(29, 20)
        Me.CmdDescarga.TabIndex = 10
        Me.CmdDescarga.Text = "..."
        Me.CmdDescarga.UseVisualStyleBackColor = True
        '
        'txtPathDownload
        '
        Me.txtPathDownload.Location = New System.Drawing.Point(9, 62)
        Me.txtPathDownload.Name = "txtPathDownload"
        Me.txtPathDownload.ReadOnly = True
        Me.txtPathDownload.Size = New System.Drawing.Size(259, 20)
        Me.txtPathDownload.TabIndex = 21
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(5, 41)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(301, 18)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "Seleccione la carpeta donde se descargan sus documentos:"
        '
        'CmbSigCongRuta
        '
        Me.CmbSigCongRuta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbSigCongRuta.Location = New System.Drawing.Point(249, 187)
        Me.CmbSigCongRuta.Name = "CmbSigCongRuta"
        Me.CmbSigCongRuta.Size = New System.Drawing.Size(67, 29)
        Me.CmbSigCongRuta.TabIndex = 14
        Me.CmbSigCongRuta.Text = "»"
        Me.CmbSigCongRuta.UseVisualStyleBackColor = True
        '
        'CmbRegCongRuta
        '
        Me.CmbRegCongRuta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbRegCongRuta.Location = New System.Drawing.Point(6, 187)
        Me.CmbRegCongRuta.Name = "CmbRegCongRuta"
        Me.CmbRegCongRuta.Size = New System.Drawing.Size(67, 29)
        Me.CmbRegCongRuta.TabIndex = 15
        Me.CmbRegCongRuta.Text = "«"
        Me.CmbRegCongRuta.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar, Me.TSStatusNuevaConfiguracion})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 584)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1004, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(0, 17)
        '
        'TSStatusNuevaConfiguracion
        '
        Me.TSStatusNuevaConfiguracion.Name = "TSStatusNuevaConfiguracion"
        Me.TSStatusNuevaConfiguracion.Size = New System.Drawing.Size(121, 17)
        Me.TSStatusNuevaConfiguracion.Text = "ToolStripStatusLabel1"
        '
        'GB_Eliminar
        '
        Me.GB_Eliminar.Controls.Add(Me.PictureBox3)
        Me.GB_Eliminar.Controls.Add(Me.Label13)
        Me.GB_Eliminar.Controls.Add(Me.Cmb_Perfil1)
        Me.GB_Eliminar.Controls.Add(Me.CmbEliminar)
        Me.GB_Eliminar.Controls.Add(Me.Label23)
        Me.GB_Eliminar.Location = New System.Drawing.Point(672, 244)
        Me.GB_Eliminar.Name = "GB_Eliminar"
        Me.GB_Eliminar.Size = New System.Drawing.Size(322, 225)
        Me.GB_Eliminar.TabIndex = 10
        Me.GB_Eliminar.TabStop = False
        Me.GB_Eliminar.Text = "Eliminar configuración"
        Me.GB_Eliminar.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources._002
        Me.PictureBox3.ImageLocation = ""
        Me.PictureBox3.Location = New System.Drawing.Point(12, 20)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(62, 128)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 13
        Me.PictureBox3.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(138, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Nombre de la Configuración"
        '
        'Cmb_Perfil1
        '
        Me.Cmb_Perfil1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Perfil1.FormattingEnabled = True
        Me.Cmb_Perfil1.Location = New System.Drawing.Point(90, 94)
        Me.Cmb_Perfil1.Name = "Cmb_Perfil1"
        Me.Cmb_Perfil1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_Perfil1.Size = New System.Drawing.Size(155, 21)
        Me.Cmb_Perfil1.TabIndex = 8
        '
        'CmbEliminar
        '
        Me.CmbEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEliminar.Location = New System.Drawing.Point(130, 136)
        Me.CmbEliminar.Name = "CmbEliminar"
        Me.CmbEliminar.Size = New System.Drawing.Size(67, 29)
        Me.CmbEliminar.TabIndex = 6
        Me.CmbEliminar.Text = "Eliminar"
        Me.CmbEliminar.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(87, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(179, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Selecione la configuracion a eliminar"
        '
        'FormCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(1004, 606)
        Me.Controls.Add(Me.GB_Eliminar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GB_Usuario)
        Me.Controls.Add(Me.GB_ConfigRutas)
        Me.Controls.Add(Me.GB_Nconfig)
        Me.Controls.Add(Me.GB_DownloadFile)
        Me.Controls.Add(Me.GB_Ins)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCliente"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nueva Configuración"
        Me.GB_Ins.ResumeLayout(False)
        Me.GB_Ins.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Usuario.ResumeLayout(False)
        Me.GB_Usuario.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_DownloadFile.ResumeLayout(False)
        Me.grbDescComentario.ResumeLayout(False)
        Me.grbDescComentario.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbRespuestas.ResumeLayout(False)
        Me.grbRespuestas.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GB_Nconfig.ResumeLayout(False)
        Me.GB_Nconfig.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_ConfigRutas.ResumeLayout(False)
        Me.GB_ConfigRutas.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GB_Eliminar.ResumeLayout(False)
        Me.GB_Eliminar.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbIniciar As System.Windows.Forms.Button
    Friend WithEvents cmbSalir As System.Windows.Forms.Button
    Friend WithEvents GB_Usuario As System.Windows.Forms.GroupBox
    Friend WithEvents CmbTipoUsuario As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbRegUsu As System.Windows.Forms.Button
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents cmbSigUsu As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FBD_Cliente As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GB_DownloadFile As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkFactura_xml As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFactura_txt As System.Windows.Forms.CheckBox
    Friend WithEvents CmbSigArcDes As System.Windows.Forms.Button
    Friend WithEvents CmbRegArcDes As System.Windows.Forms.Button
    Friend WithEvents GB_Nconfig As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRegNomConf As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtName_Config As System.Windows.Forms.TextBox
    Friend WithEvents cmbSigNomConf As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GB_ConfigRutas As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkFormato As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTransaccion As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRFCNo As System.Windows.Forms.CheckBox
    Friend WithEvents CmdDescarga As System.Windows.Forms.Button
    Friend WithEvents txtPathDownload As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CmbSigCongRuta As System.Windows.Forms.Button
    Friend WithEvents CmbRegCongRuta As System.Windows.Forms.Button
    Friend WithEvents ChkFactura_pdf As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNCredito_pdf As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCredito_xml As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCredito_txt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNCargo_pdf As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCargo_xml As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNCargo_txt As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GB_Eliminar As System.Windows.Forms.GroupBox
    Friend WithEvents CmbEliminar As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Cmb_Perfil1 As System.Windows.Forms.ComboBox
    Friend WithEvents GB_Ins As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents TSStatusNuevaConfiguracion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ChkReferencia As System.Windows.Forms.CheckBox
    Friend WithEvents lblActivo As System.Windows.Forms.Label
    Friend WithEvents chkActivo As System.Windows.Forms.CheckBox
    Friend WithEvents grbRespuestas As System.Windows.Forms.GroupBox
    Friend WithEvents chkRespPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkRespTXT As System.Windows.Forms.CheckBox
    Friend WithEvents chkComenta As System.Windows.Forms.CheckBox
    Friend WithEvents grbDescComentario As System.Windows.Forms.GroupBox
    Friend WithEvents ttpConfigura As System.Windows.Forms.ToolTip
    Friend WithEvents ChkRFCEmisor As System.Windows.Forms.CheckBox
    Friend WithEvents chkCFDi As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomina As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
