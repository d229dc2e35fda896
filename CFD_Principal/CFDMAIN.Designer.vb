<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CFDMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CFDMain))
        Me.MsMenu = New System.Windows.Forms.MenuStrip()
        Me.SesiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesactivarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PausarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescargarAhoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguracionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProxyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AyudaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcercaDeCFDTotalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StBar = New System.Windows.Forms.StatusStrip()
        Me.Status_TSS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.NIcono = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.submenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolSMStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.IniciadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetenerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PausarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSRestaurar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerPrincipal = New System.Windows.Forms.Timer(Me.components)
        Me.TSPrincipal = New System.Windows.Forms.ToolStrip()
        Me.TSPlay = New System.Windows.Forms.ToolStripButton()
        Me.TSPausa = New System.Windows.Forms.ToolStripButton()
        Me.TSDetener = New System.Windows.Forms.ToolStripButton()
        Me.TSDescargarAhora = New System.Windows.Forms.ToolStripButton()
        Me.TSLog = New System.Windows.Forms.ToolStripButton()
        Me.TSConfig = New System.Windows.Forms.ToolStripButton()
        Me.AcercaDeCFDTOTALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.LblNomPerfil = New System.Windows.Forms.Label()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbltxt = New System.Windows.Forms.Label()
        Me.lblPDf = New System.Windows.Forms.Label()
        Me.lblxml = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SolrazoInvoice = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.MsMenu.SuspendLayout()
        Me.StBar.SuspendLayout()
        Me.submenu.SuspendLayout()
        Me.TSPrincipal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SolrazoInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MsMenu
        '
        Me.MsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SesiónToolStripMenuItem, Me.AcciónToolStripMenuItem, Me.VerToolStripMenuItem, Me.ConfiguracionToolStripMenuItem, Me.AyudaToolStripMenuItem1})
        Me.MsMenu.Location = New System.Drawing.Point(0, 0)
        Me.MsMenu.Name = "MsMenu"
        Me.MsMenu.Size = New System.Drawing.Size(362, 24)
        Me.MsMenu.TabIndex = 0
        '
        'SesiónToolStripMenuItem
        '
        Me.SesiónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.SesiónToolStripMenuItem.Name = "SesiónToolStripMenuItem"
        Me.SesiónToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.SesiónToolStripMenuItem.Text = "Sesión"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'AcciónToolStripMenuItem
        '
        Me.AcciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivarToolStripMenuItem, Me.DesactivarToolStripMenuItem, Me.PausarToolStripMenuItem1, Me.DescargarAhoraToolStripMenuItem})
        Me.AcciónToolStripMenuItem.Name = "AcciónToolStripMenuItem"
        Me.AcciónToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.AcciónToolStripMenuItem.Text = "Acción"
        '
        'ActivarToolStripMenuItem
        '
        Me.ActivarToolStripMenuItem.Name = "ActivarToolStripMenuItem"
        Me.ActivarToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ActivarToolStripMenuItem.Text = "Iniciar"
        '
        'DesactivarToolStripMenuItem
        '
        Me.DesactivarToolStripMenuItem.Name = "DesactivarToolStripMenuItem"
        Me.DesactivarToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DesactivarToolStripMenuItem.Text = "Detener"
        '
        'PausarToolStripMenuItem1
        '
        Me.PausarToolStripMenuItem1.Name = "PausarToolStripMenuItem1"
        Me.PausarToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.PausarToolStripMenuItem1.Text = "Pausar"
        '
        'DescargarAhoraToolStripMenuItem
        '
        Me.DescargarAhoraToolStripMenuItem.Name = "DescargarAhoraToolStripMenuItem"
        Me.DescargarAhoraToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DescargarAhoraToolStripMenuItem.Text = "Descargar ahora"
        '
        'VerToolStripMenuItem
        '
        Me.VerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogToolStripMenuItem})
        Me.VerToolStripMenuItem.Name = "VerToolStripMenuItem"
        Me.VerToolStripMenuItem.Size = New System.Drawing.Size(36, 20)
        Me.VerToolStripMenuItem.Text = "Ver"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.LogToolStripMenuItem.Text = "Log"
        '
        'ConfiguracionToolStripMenuItem
        '
        Me.ConfiguracionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeClienteToolStripMenuItem, Me.MailToolStripMenuItem1, Me.GeneralToolStripMenuItem, Me.UsuariosToolStripMenuItem1, Me.ProxyToolStripMenuItem1})
        Me.ConfiguracionToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfiguracionToolStripMenuItem.Name = "ConfiguracionToolStripMenuItem"
        Me.ConfiguracionToolStripMenuItem.Size = New System.Drawing.Size(85, 20)
        Me.ConfiguracionToolStripMenuItem.Text = "Configuración"
        '
        'AltaDeClienteToolStripMenuItem
        '
        Me.AltaDeClienteToolStripMenuItem.Name = "AltaDeClienteToolStripMenuItem"
        Me.AltaDeClienteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AltaDeClienteToolStripMenuItem.Text = "Alta Configuración"
        Me.AltaDeClienteToolStripMenuItem.Visible = False
        '
        'MailToolStripMenuItem1
        '
        Me.MailToolStripMenuItem1.Name = "MailToolStripMenuItem1"
        Me.MailToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.MailToolStripMenuItem1.Text = "Mail"
        '
        'GeneralToolStripMenuItem
        '
        Me.GeneralToolStripMenuItem.Name = "GeneralToolStripMenuItem"
        Me.GeneralToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.GeneralToolStripMenuItem.Text = "General"
        '
        'UsuariosToolStripMenuItem1
        '
        Me.UsuariosToolStripMenuItem1.Name = "UsuariosToolStripMenuItem1"
        Me.UsuariosToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.UsuariosToolStripMenuItem1.Text = "Usuarios"
        '
        'ProxyToolStripMenuItem1
        '
        Me.ProxyToolStripMenuItem1.Name = "ProxyToolStripMenuItem1"
        Me.ProxyToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.ProxyToolStripMenuItem1.Text = "Proxy"
        '
        'AyudaToolStripMenuItem1
        '
        Me.AyudaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcercaDeCFDTotalToolStripMenuItem1, Me.ManualToolStripMenuItem})
        Me.AyudaToolStripMenuItem1.Name = "AyudaToolStripMenuItem1"
        Me.AyudaToolStripMenuItem1.Size = New System.Drawing.Size(53, 20)
        Me.AyudaToolStripMenuItem1.Text = "Ayuda"
        '
        'AcercaDeCFDTotalToolStripMenuItem1
        '
        Me.AcercaDeCFDTotalToolStripMenuItem1.Name = "AcercaDeCFDTotalToolStripMenuItem1"
        Me.AcercaDeCFDTotalToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        Me.AcercaDeCFDTotalToolStripMenuItem1.Text = "Acerca de"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ManualToolStripMenuItem.Text = "Manual"
        Me.ManualToolStripMenuItem.Visible = False
        '
        'StBar
        '
        Me.StBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status_TSS, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1})
        Me.StBar.Location = New System.Drawing.Point(0, 265)
        Me.StBar.Name = "StBar"
        Me.StBar.ShowItemToolTips = True
        Me.StBar.Size = New System.Drawing.Size(362, 22)
        Me.StBar.SizingGrip = False
        Me.StBar.TabIndex = 1
        '
        'Status_TSS
        '
        Me.Status_TSS.AutoSize = False
        Me.Status_TSS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Status_TSS.ForeColor = System.Drawing.Color.White
        Me.Status_TSS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Status_TSS.Name = "Status_TSS"
        Me.Status_TSS.Size = New System.Drawing.Size(249, 17)
        Me.Status_TSS.Text = "aaa"
        Me.Status_TSS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(108, 16)
        '
        'NIcono
        '
        Me.NIcono.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NIcono.ContextMenuStrip = Me.submenu
        Me.NIcono.Icon = CType(resources.GetObject("NIcono.Icon"), System.Drawing.Icon)
        '
        'submenu
        '
        Me.submenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSMStatus, Me.ToolSRestaurar, Me.ToolSSalir})
        Me.submenu.Name = "submenu"
        Me.submenu.Size = New System.Drawing.Size(124, 70)
        '
        'ToolSMStatus
        '
        Me.ToolSMStatus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IniciadoToolStripMenuItem, Me.DetenerToolStripMenuItem, Me.PausarToolStripMenuItem})
        Me.ToolSMStatus.Name = "ToolSMStatus"
        Me.ToolSMStatus.Size = New System.Drawing.Size(123, 22)
        Me.ToolSMStatus.Text = "Status"
        '
        'IniciadoToolStripMenuItem
        '
        Me.IniciadoToolStripMenuItem.Image = CType(resources.GetObject("IniciadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IniciadoToolStripMenuItem.Name = "IniciadoToolStripMenuItem"
        Me.IniciadoToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.IniciadoToolStripMenuItem.Text = "Iniciar"
        '
        'DetenerToolStripMenuItem
        '
        Me.DetenerToolStripMenuItem.Image = CType(resources.GetObject("DetenerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DetenerToolStripMenuItem.Name = "DetenerToolStripMenuItem"
        Me.DetenerToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DetenerToolStripMenuItem.Text = "Detener"
        '
        'PausarToolStripMenuItem
        '
        Me.PausarToolStripMenuItem.Image = CType(resources.GetObject("PausarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PausarToolStripMenuItem.Name = "PausarToolStripMenuItem"
        Me.PausarToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PausarToolStripMenuItem.Text = "Pausar"
        '
        'ToolSRestaurar
        '
        Me.ToolSRestaurar.Name = "ToolSRestaurar"
        Me.ToolSRestaurar.Size = New System.Drawing.Size(123, 22)
        Me.ToolSRestaurar.Text = "Restaurar"
        '
        'ToolSSalir
        '
        Me.ToolSSalir.Name = "ToolSSalir"
        Me.ToolSSalir.Size = New System.Drawing.Size(123, 22)
        Me.ToolSSalir.Text = "Salir"
        '
        'TimerPrincipal
        '
        Me.TimerPrincipal.Interval = 1000
        '
        'TSPrincipal
        '
        Me.TSPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPlay, Me.TSPausa, Me.TSDetener, Me.TSDescargarAhora, Me.TSLog, Me.TSConfig})
        Me.TSPrincipal.Location = New System.Drawing.Point(0, 24)
        Me.TSPrincipal.Name = "TSPrincipal"
        Me.TSPrincipal.Size = New System.Drawing.Size(362, 25)
        Me.TSPrincipal.TabIndex = 4
        Me.TSPrincipal.Text = "ToolStrip1"
        '
        'TSPlay
        '
        Me.TSPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPlay.Image = CType(resources.GetObject("TSPlay.Image"), System.Drawing.Image)
        Me.TSPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPlay.Name = "TSPlay"
        Me.TSPlay.Size = New System.Drawing.Size(23, 22)
        Me.TSPlay.Text = "Iniciar"
        '
        'TSPausa
        '
        Me.TSPausa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPausa.Image = CType(resources.GetObject("TSPausa.Image"), System.Drawing.Image)
        Me.TSPausa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPausa.Name = "TSPausa"
        Me.TSPausa.Size = New System.Drawing.Size(23, 22)
        Me.TSPausa.Text = "Pausar"
        '
        'TSDetener
        '
        Me.TSDetener.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDetener.Image = CType(resources.GetObject("TSDetener.Image"), System.Drawing.Image)
        Me.TSDetener.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDetener.Name = "TSDetener"
        Me.TSDetener.Size = New System.Drawing.Size(23, 22)
        Me.TSDetener.Text = "Detener"
        '
        'TSDescargarAhora
        '
        Me.TSDescargarAhora.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDescargarAhora.Image = CType(resources.GetObject("TSDescargarAhora.Image"), System.Drawing.Image)
        Me.TSDescargarAhora.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDescargarAhora.Name = "TSDescargarAhora"
        Me.TSDescargarAhora.Size = New System.Drawing.Size(23, 22)
        Me.TSDescargarAhora.Text = "Descargar"
        '
        'TSLog
        '
        Me.TSLog.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSLog.Image = CType(resources.GetObject("TSLog.Image"), System.Drawing.Image)
        Me.TSLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSLog.Name = "TSLog"
        Me.TSLog.Size = New System.Drawing.Size(23, 22)
        Me.TSLog.Text = "Log"
        '
        'TSConfig
        '
        Me.TSConfig.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSConfig.Image = CType(resources.GetObject("TSConfig.Image"), System.Drawing.Image)
        Me.TSConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSConfig.Name = "TSConfig"
        Me.TSConfig.Size = New System.Drawing.Size(23, 22)
        Me.TSConfig.Text = "Configuración"
        '
        'AcercaDeCFDTOTALToolStripMenuItem
        '
        Me.AcercaDeCFDTOTALToolStripMenuItem.Name = "AcercaDeCFDTOTALToolStripMenuItem"
        Me.AcercaDeCFDTOTALToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AcercaDeCFDTOTALToolStripMenuItem.Text = "Acerca de CFD TOTAL"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(63, 144)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.ScrollAlwaysVisible = True
        Me.ListBox1.Size = New System.Drawing.Size(302, 121)
        Me.ListBox1.TabIndex = 10
        '
        'LblNomPerfil
        '
        Me.LblNomPerfil.AutoSize = True
        Me.LblNomPerfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNomPerfil.Location = New System.Drawing.Point(271, 71)
        Me.LblNomPerfil.Name = "LblNomPerfil"
        Me.LblNomPerfil.Size = New System.Drawing.Size(13, 13)
        Me.LblNomPerfil.TabIndex = 15
        Me.LblNomPerfil.Text = "a"
        '
        'lblUsuario
        '
        Me.lblUsuario.AutoSize = True
        Me.lblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsuario.Location = New System.Drawing.Point(271, 94)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(13, 13)
        Me.lblUsuario.TabIndex = 16
        Me.lblUsuario.Text = "a"
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.Location = New System.Drawing.Point(271, 117)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(13, 13)
        Me.lblTipo.TabIndex = 17
        Me.lblTipo.Text = "a"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lbltxt)
        Me.GroupBox1.Controls.Add(Me.lblPDf)
        Me.GroupBox1.Controls.Add(Me.lblxml)
        Me.GroupBox1.Location = New System.Drawing.Point(156, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(108, 86)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Documentos"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "PDF:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "XML:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "TXT:"
        '
        'lbltxt
        '
        Me.lbltxt.AutoSize = True
        Me.lbltxt.Location = New System.Drawing.Point(42, 20)
        Me.lbltxt.Name = "lbltxt"
        Me.lbltxt.Size = New System.Drawing.Size(60, 13)
        Me.lbltxt.TabIndex = 27
        Me.lbltxt.Text = "500  /  500"
        '
        'lblPDf
        '
        Me.lblPDf.AutoSize = True
        Me.lblPDf.Location = New System.Drawing.Point(42, 42)
        Me.lblPDf.Name = "lblPDf"
        Me.lblPDf.Size = New System.Drawing.Size(39, 13)
        Me.lblPDf.TabIndex = 26
        Me.lblPDf.Text = "Label5"
        '
        'lblxml
        '
        Me.lblxml.AutoSize = True
        Me.lblxml.Location = New System.Drawing.Point(42, 63)
        Me.lblxml.Name = "lblxml"
        Me.lblxml.Size = New System.Drawing.Size(39, 13)
        Me.lblxml.TabIndex = 25
        Me.lblxml.Text = "Label4"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 49)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 216)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'SolrazoInvoice
        '
        Me.SolrazoInvoice.Image = CType(resources.GetObject("SolrazoInvoice.Image"), System.Drawing.Image)
        Me.SolrazoInvoice.InitialImage = Nothing
        Me.SolrazoInvoice.Location = New System.Drawing.Point(63, 49)
        Me.SolrazoInvoice.Name = "SolrazoInvoice"
        Me.SolrazoInvoice.Size = New System.Drawing.Size(300, 216)
        Me.SolrazoInvoice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SolrazoInvoice.TabIndex = 33
        Me.SolrazoInvoice.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.CFD_Principal.My.Resources.Resources.users
        Me.PictureBox2.Location = New System.Drawing.Point(70, 59)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(75, 76)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        '
        'CFDMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(362, 287)
        Me.Controls.Add(Me.SolrazoInvoice)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TSPrincipal)
        Me.Controls.Add(Me.StBar)
        Me.Controls.Add(Me.MsMenu)
        Me.Controls.Add(Me.LblNomPerfil)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.lblUsuario)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MsMenu
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "CFDMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invoice Connect 5.0"
        Me.MsMenu.ResumeLayout(False)
        Me.MsMenu.PerformLayout()
        Me.StBar.ResumeLayout(False)
        Me.StBar.PerformLayout()
        Me.submenu.ResumeLayout(False)
        Me.TSPrincipal.ResumeLayout(False)
        Me.TSPrincipal.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SolrazoInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MsMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents SesiónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguracionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StBar As System.Windows.Forms.StatusStrip
    Friend WithEvents NIcono As System.Windows.Forms.NotifyIcon
    Friend WithEvents submenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolSRestaurar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSMStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PausarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetenerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IniciadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerPrincipal As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TSPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents TSPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPausa As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSDetener As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSDescargarAhora As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents AyudaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeCFDTOTALToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesactivarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PausarToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescargarAhoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeCFDTotalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Status_TSS As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblNomPerfil As System.Windows.Forms.Label
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbltxt As System.Windows.Forms.Label
    Friend WithEvents lblPDf As System.Windows.Forms.Label
    Friend WithEvents lblxml As System.Windows.Forms.Label
    Friend WithEvents SolrazoInvoice As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsuariosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProxyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
