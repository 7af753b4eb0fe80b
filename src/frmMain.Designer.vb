<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MeniuPrincipal = New System.Windows.Forms.MenuStrip
        Me.FisierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InchidereToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VizualizareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AplicatiiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VersiuniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdreseIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lstClienti = New System.Windows.Forms.ListView
        Me.tsClienti = New System.Windows.Forms.ToolStrip
        Me.mbtnClientiAdaugare = New System.Windows.Forms.ToolStripButton
        Me.tsIP = New System.Windows.Forms.ToolStrip
        Me.mbtnIPAdaugare = New System.Windows.Forms.ToolStripButton
        Me.mbtnIPEliminare = New System.Windows.Forms.ToolStripButton
        Me.mbtnIPSalvare = New System.Windows.Forms.ToolStripButton
        Me.gbClienti = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstIP = New System.Windows.Forms.ListView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstAplicatii = New System.Windows.Forms.ListView
        Me.tsAplicatii = New System.Windows.Forms.ToolStrip
        Me.mbtnAplicatiiAdaugare = New System.Windows.Forms.ToolStripButton
        Me.mbtnAplicatiiSalvare = New System.Windows.Forms.ToolStripButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lstVersiuni = New System.Windows.Forms.ListView
        Me.tsVersiuni = New System.Windows.Forms.ToolStrip
        Me.mbtnVersiuniAdaugare = New System.Windows.Forms.ToolStripButton
        Me.mbtnVersiuniSalvare = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuClienti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModificareClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StergereToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Status = New System.Windows.Forms.StatusStrip
        Me.tsClient = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContextMenuIP = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModificareIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StergereIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuAplicatii = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModificareAplicatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StergereAplicatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuVersiuni = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModificareVersiuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StergereVersiuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComentariiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MeniuPrincipal.SuspendLayout()
        Me.tsClienti.SuspendLayout()
        Me.tsIP.SuspendLayout()
        Me.gbClienti.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tsAplicatii.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tsVersiuni.SuspendLayout()
        Me.ContextMenuClienti.SuspendLayout()
        Me.Status.SuspendLayout()
        Me.ContextMenuIP.SuspendLayout()
        Me.ContextMenuAplicatii.SuspendLayout()
        Me.ContextMenuVersiuni.SuspendLayout()
        Me.SuspendLayout()
        '
        'MeniuPrincipal
        '
        Me.MeniuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FisierToolStripMenuItem, Me.VizualizareToolStripMenuItem, Me.SetariToolStripMenuItem})
        Me.MeniuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MeniuPrincipal.Name = "MeniuPrincipal"
        Me.MeniuPrincipal.Size = New System.Drawing.Size(1134, 24)
        Me.MeniuPrincipal.TabIndex = 0
        Me.MeniuPrincipal.Text = "MenuStrip1"
        '
        'FisierToolStripMenuItem
        '
        Me.FisierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InchidereToolStripMenuItem})
        Me.FisierToolStripMenuItem.Name = "FisierToolStripMenuItem"
        Me.FisierToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FisierToolStripMenuItem.Text = "Fisier"
        '
        'InchidereToolStripMenuItem
        '
        Me.InchidereToolStripMenuItem.Name = "InchidereToolStripMenuItem"
        Me.InchidereToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.InchidereToolStripMenuItem.Text = "Inchidere"
        '
        'VizualizareToolStripMenuItem
        '
        Me.VizualizareToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogToolStripMenuItem})
        Me.VizualizareToolStripMenuItem.Name = "VizualizareToolStripMenuItem"
        Me.VizualizareToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.VizualizareToolStripMenuItem.Text = "Vizualizare"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.LogToolStripMenuItem.Text = "Log"
        '
        'SetariToolStripMenuItem
        '
        Me.SetariToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AplicatiiToolStripMenuItem, Me.VersiuniToolStripMenuItem, Me.AdreseIPToolStripMenuItem})
        Me.SetariToolStripMenuItem.Name = "SetariToolStripMenuItem"
        Me.SetariToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.SetariToolStripMenuItem.Text = "Setari"
        '
        'AplicatiiToolStripMenuItem
        '
        Me.AplicatiiToolStripMenuItem.Name = "AplicatiiToolStripMenuItem"
        Me.AplicatiiToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.AplicatiiToolStripMenuItem.Text = "Aplicatii"
        '
        'VersiuniToolStripMenuItem
        '
        Me.VersiuniToolStripMenuItem.Name = "VersiuniToolStripMenuItem"
        Me.VersiuniToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.VersiuniToolStripMenuItem.Text = "Versiuni"
        '
        'AdreseIPToolStripMenuItem
        '
        Me.AdreseIPToolStripMenuItem.Name = "AdreseIPToolStripMenuItem"
        Me.AdreseIPToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.AdreseIPToolStripMenuItem.Text = "Adrese IP"
        '
        'lstClienti
        '
        Me.lstClienti.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstClienti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstClienti.FullRowSelect = True
        Me.lstClienti.GridLines = True
        Me.lstClienti.HideSelection = False
        Me.lstClienti.Location = New System.Drawing.Point(5, 44)
        Me.lstClienti.Name = "lstClienti"
        Me.lstClienti.Size = New System.Drawing.Size(369, 434)
        Me.lstClienti.TabIndex = 0
        Me.lstClienti.UseCompatibleStateImageBehavior = False
        Me.lstClienti.View = System.Windows.Forms.View.Details
        '
        'tsClienti
        '
        Me.tsClienti.Dock = System.Windows.Forms.DockStyle.None
        Me.tsClienti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mbtnClientiAdaugare})
        Me.tsClienti.Location = New System.Drawing.Point(4, 17)
        Me.tsClienti.Name = "tsClienti"
        Me.tsClienti.Size = New System.Drawing.Size(122, 25)
        Me.tsClienti.TabIndex = 2
        Me.tsClienti.Text = "ToolStrip1"
        '
        'mbtnClientiAdaugare
        '
        Me.mbtnClientiAdaugare.Image = CType(resources.GetObject("mbtnClientiAdaugare.Image"), System.Drawing.Image)
        Me.mbtnClientiAdaugare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnClientiAdaugare.Name = "mbtnClientiAdaugare"
        Me.mbtnClientiAdaugare.Size = New System.Drawing.Size(110, 22)
        Me.mbtnClientiAdaugare.Text = "Adaugare client"
        '
        'tsIP
        '
        Me.tsIP.Dock = System.Windows.Forms.DockStyle.None
        Me.tsIP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mbtnIPAdaugare, Me.mbtnIPEliminare, Me.mbtnIPSalvare})
        Me.tsIP.Location = New System.Drawing.Point(8, 16)
        Me.tsIP.Name = "tsIP"
        Me.tsIP.Size = New System.Drawing.Size(313, 25)
        Me.tsIP.TabIndex = 3
        Me.tsIP.Text = "ToolStrip2"
        '
        'mbtnIPAdaugare
        '
        Me.mbtnIPAdaugare.Image = CType(resources.GetObject("mbtnIPAdaugare.Image"), System.Drawing.Image)
        Me.mbtnIPAdaugare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnIPAdaugare.Name = "mbtnIPAdaugare"
        Me.mbtnIPAdaugare.Size = New System.Drawing.Size(91, 22)
        Me.mbtnIPAdaugare.Text = "Adaugare IP"
        '
        'mbtnIPEliminare
        '
        Me.mbtnIPEliminare.Image = CType(resources.GetObject("mbtnIPEliminare.Image"), System.Drawing.Image)
        Me.mbtnIPEliminare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnIPEliminare.Name = "mbtnIPEliminare"
        Me.mbtnIPEliminare.Size = New System.Drawing.Size(89, 22)
        Me.mbtnIPEliminare.Text = "Eliminare IP"
        '
        'mbtnIPSalvare
        '
        Me.mbtnIPSalvare.Image = CType(resources.GetObject("mbtnIPSalvare.Image"), System.Drawing.Image)
        Me.mbtnIPSalvare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnIPSalvare.Name = "mbtnIPSalvare"
        Me.mbtnIPSalvare.Size = New System.Drawing.Size(121, 22)
        Me.mbtnIPSalvare.Text = "Salvare modificari"
        '
        'gbClienti
        '
        Me.gbClienti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbClienti.Controls.Add(Me.lstClienti)
        Me.gbClienti.Controls.Add(Me.tsClienti)
        Me.gbClienti.Location = New System.Drawing.Point(12, 24)
        Me.gbClienti.Name = "gbClienti"
        Me.gbClienti.Size = New System.Drawing.Size(378, 484)
        Me.gbClienti.TabIndex = 4
        Me.gbClienti.TabStop = False
        Me.gbClienti.Text = "Clienti"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lstIP)
        Me.GroupBox2.Controls.Add(Me.tsIP)
        Me.GroupBox2.Location = New System.Drawing.Point(394, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(737, 484)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "IP-uri"
        '
        'lstIP
        '
        Me.lstIP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIP.CheckBoxes = True
        Me.lstIP.FullRowSelect = True
        Me.lstIP.GridLines = True
        Me.lstIP.HideSelection = False
        Me.lstIP.Location = New System.Drawing.Point(5, 45)
        Me.lstIP.Name = "lstIP"
        Me.lstIP.Size = New System.Drawing.Size(725, 432)
        Me.lstIP.TabIndex = 0
        Me.lstIP.UseCompatibleStateImageBehavior = False
        Me.lstIP.View = System.Windows.Forms.View.Details
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lstAplicatii)
        Me.GroupBox3.Controls.Add(Me.tsAplicatii)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 512)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 234)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Aplicatii"
        '
        'lstAplicatii
        '
        Me.lstAplicatii.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAplicatii.CheckBoxes = True
        Me.lstAplicatii.FullRowSelect = True
        Me.lstAplicatii.GridLines = True
        Me.lstAplicatii.HideSelection = False
        Me.lstAplicatii.Location = New System.Drawing.Point(5, 42)
        Me.lstAplicatii.Name = "lstAplicatii"
        Me.lstAplicatii.Size = New System.Drawing.Size(367, 184)
        Me.lstAplicatii.TabIndex = 0
        Me.lstAplicatii.UseCompatibleStateImageBehavior = False
        Me.lstAplicatii.View = System.Windows.Forms.View.Details
        '
        'tsAplicatii
        '
        Me.tsAplicatii.Dock = System.Windows.Forms.DockStyle.None
        Me.tsAplicatii.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mbtnAplicatiiAdaugare, Me.mbtnAplicatiiSalvare})
        Me.tsAplicatii.Location = New System.Drawing.Point(4, 15)
        Me.tsAplicatii.Name = "tsAplicatii"
        Me.tsAplicatii.Size = New System.Drawing.Size(258, 25)
        Me.tsAplicatii.TabIndex = 2
        Me.tsAplicatii.Text = "ToolStrip3"
        '
        'mbtnAplicatiiAdaugare
        '
        Me.mbtnAplicatiiAdaugare.Image = CType(resources.GetObject("mbtnAplicatiiAdaugare.Image"), System.Drawing.Image)
        Me.mbtnAplicatiiAdaugare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnAplicatiiAdaugare.Name = "mbtnAplicatiiAdaugare"
        Me.mbtnAplicatiiAdaugare.Size = New System.Drawing.Size(125, 22)
        Me.mbtnAplicatiiAdaugare.Text = "Adaugare aplicatie"
        '
        'mbtnAplicatiiSalvare
        '
        Me.mbtnAplicatiiSalvare.Image = CType(resources.GetObject("mbtnAplicatiiSalvare.Image"), System.Drawing.Image)
        Me.mbtnAplicatiiSalvare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnAplicatiiSalvare.Name = "mbtnAplicatiiSalvare"
        Me.mbtnAplicatiiSalvare.Size = New System.Drawing.Size(121, 22)
        Me.mbtnAplicatiiSalvare.Text = "Salvare modificari"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lstVersiuni)
        Me.GroupBox4.Controls.Add(Me.tsVersiuni)
        Me.GroupBox4.Location = New System.Drawing.Point(396, 512)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(735, 234)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Versiuni"
        '
        'lstVersiuni
        '
        Me.lstVersiuni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVersiuni.CheckBoxes = True
        Me.lstVersiuni.FullRowSelect = True
        Me.lstVersiuni.GridLines = True
        Me.lstVersiuni.Location = New System.Drawing.Point(5, 42)
        Me.lstVersiuni.Name = "lstVersiuni"
        Me.lstVersiuni.Size = New System.Drawing.Size(726, 184)
        Me.lstVersiuni.TabIndex = 0
        Me.lstVersiuni.UseCompatibleStateImageBehavior = False
        Me.lstVersiuni.View = System.Windows.Forms.View.Details
        '
        'tsVersiuni
        '
        Me.tsVersiuni.Dock = System.Windows.Forms.DockStyle.None
        Me.tsVersiuni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mbtnVersiuniAdaugare, Me.mbtnVersiuniSalvare})
        Me.tsVersiuni.Location = New System.Drawing.Point(4, 15)
        Me.tsVersiuni.Name = "tsVersiuni"
        Me.tsVersiuni.Size = New System.Drawing.Size(258, 25)
        Me.tsVersiuni.TabIndex = 2
        Me.tsVersiuni.Text = "ToolStrip4"
        '
        'mbtnVersiuniAdaugare
        '
        Me.mbtnVersiuniAdaugare.Image = CType(resources.GetObject("mbtnVersiuniAdaugare.Image"), System.Drawing.Image)
        Me.mbtnVersiuniAdaugare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnVersiuniAdaugare.Name = "mbtnVersiuniAdaugare"
        Me.mbtnVersiuniAdaugare.Size = New System.Drawing.Size(125, 22)
        Me.mbtnVersiuniAdaugare.Text = "Adaugare versiune"
        '
        'mbtnVersiuniSalvare
        '
        Me.mbtnVersiuniSalvare.Image = CType(resources.GetObject("mbtnVersiuniSalvare.Image"), System.Drawing.Image)
        Me.mbtnVersiuniSalvare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbtnVersiuniSalvare.Name = "mbtnVersiuniSalvare"
        Me.mbtnVersiuniSalvare.Size = New System.Drawing.Size(121, 22)
        Me.mbtnVersiuniSalvare.Text = "Salvare modificari"
        '
        'ContextMenuClienti
        '
        Me.ContextMenuClienti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificareClientToolStripMenuItem, Me.StergereToolStripMenuItem})
        Me.ContextMenuClienti.Name = "ContextMenuClienti"
        Me.ContextMenuClienti.Size = New System.Drawing.Size(132, 48)
        '
        'ModificareClientToolStripMenuItem
        '
        Me.ModificareClientToolStripMenuItem.Name = "ModificareClientToolStripMenuItem"
        Me.ModificareClientToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ModificareClientToolStripMenuItem.Text = "Modificare"
        '
        'StergereToolStripMenuItem
        '
        Me.StergereToolStripMenuItem.Name = "StergereToolStripMenuItem"
        Me.StergereToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.StergereToolStripMenuItem.Text = "Stergere"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "disk.png")
        Me.ImageList.Images.SetKeyName(1, "cross-script.png")
        Me.ImageList.Images.SetKeyName(2, "plus.png")
        '
        'Status
        '
        Me.Status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsClient})
        Me.Status.Location = New System.Drawing.Point(0, 742)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(1134, 22)
        Me.Status.TabIndex = 7
        Me.Status.Text = "StatusStrip1"
        '
        'tsClient
        '
        Me.tsClient.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsClient.Name = "tsClient"
        Me.tsClient.Size = New System.Drawing.Size(41, 17)
        Me.tsClient.Text = "Client:"
        '
        'ContextMenuIP
        '
        Me.ContextMenuIP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificareIPToolStripMenuItem, Me.StergereIPToolStripMenuItem})
        Me.ContextMenuIP.Name = "ContextMenuClienti"
        Me.ContextMenuIP.Size = New System.Drawing.Size(132, 48)
        '
        'ModificareIPToolStripMenuItem
        '
        Me.ModificareIPToolStripMenuItem.Name = "ModificareIPToolStripMenuItem"
        Me.ModificareIPToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ModificareIPToolStripMenuItem.Text = "Modificare"
        '
        'StergereIPToolStripMenuItem
        '
        Me.StergereIPToolStripMenuItem.Name = "StergereIPToolStripMenuItem"
        Me.StergereIPToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.StergereIPToolStripMenuItem.Text = "Stergere"
        '
        'ContextMenuAplicatii
        '
        Me.ContextMenuAplicatii.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificareAplicatieToolStripMenuItem, Me.StergereAplicatieToolStripMenuItem})
        Me.ContextMenuAplicatii.Name = "ContextMenuClienti"
        Me.ContextMenuAplicatii.Size = New System.Drawing.Size(132, 48)
        '
        'ModificareAplicatieToolStripMenuItem
        '
        Me.ModificareAplicatieToolStripMenuItem.Name = "ModificareAplicatieToolStripMenuItem"
        Me.ModificareAplicatieToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ModificareAplicatieToolStripMenuItem.Text = "Modificare"
        '
        'StergereAplicatieToolStripMenuItem
        '
        Me.StergereAplicatieToolStripMenuItem.Name = "StergereAplicatieToolStripMenuItem"
        Me.StergereAplicatieToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.StergereAplicatieToolStripMenuItem.Text = "Stergere"
        '
        'ContextMenuVersiuni
        '
        Me.ContextMenuVersiuni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificareVersiuneToolStripMenuItem, Me.StergereVersiuneToolStripMenuItem, Me.ComentariiToolStripMenuItem})
        Me.ContextMenuVersiuni.Name = "ContextMenuClienti"
        Me.ContextMenuVersiuni.Size = New System.Drawing.Size(134, 70)
        '
        'ModificareVersiuneToolStripMenuItem
        '
        Me.ModificareVersiuneToolStripMenuItem.Name = "ModificareVersiuneToolStripMenuItem"
        Me.ModificareVersiuneToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ModificareVersiuneToolStripMenuItem.Text = "Modificare"
        '
        'StergereVersiuneToolStripMenuItem
        '
        Me.StergereVersiuneToolStripMenuItem.Name = "StergereVersiuneToolStripMenuItem"
        Me.StergereVersiuneToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.StergereVersiuneToolStripMenuItem.Text = "Stergere"
        '
        'ComentariiToolStripMenuItem
        '
        Me.ComentariiToolStripMenuItem.Name = "ComentariiToolStripMenuItem"
        Me.ComentariiToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ComentariiToolStripMenuItem.Text = "Comentarii"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 764)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbClienti)
        Me.Controls.Add(Me.MeniuPrincipal)
        Me.MainMenuStrip = Me.MeniuPrincipal
        Me.MinimumSize = New System.Drawing.Size(830, 550)
        Me.Name = "frmMain"
        Me.Text = "Manager versiuni"
        Me.MeniuPrincipal.ResumeLayout(False)
        Me.MeniuPrincipal.PerformLayout()
        Me.tsClienti.ResumeLayout(False)
        Me.tsClienti.PerformLayout()
        Me.tsIP.ResumeLayout(False)
        Me.tsIP.PerformLayout()
        Me.gbClienti.ResumeLayout(False)
        Me.gbClienti.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tsAplicatii.ResumeLayout(False)
        Me.tsAplicatii.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tsVersiuni.ResumeLayout(False)
        Me.tsVersiuni.PerformLayout()
        Me.ContextMenuClienti.ResumeLayout(False)
        Me.Status.ResumeLayout(False)
        Me.Status.PerformLayout()
        Me.ContextMenuIP.ResumeLayout(False)
        Me.ContextMenuAplicatii.ResumeLayout(False)
        Me.ContextMenuVersiuni.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MeniuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents FisierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VizualizareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InchidereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AplicatiiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersiuniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdreseIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstClienti As System.Windows.Forms.ListView
    Friend WithEvents tsClienti As System.Windows.Forms.ToolStrip
    Friend WithEvents mbtnClientiAdaugare As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsIP As System.Windows.Forms.ToolStrip
    Friend WithEvents mbtnIPAdaugare As System.Windows.Forms.ToolStripButton
    Friend WithEvents mbtnIPEliminare As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbClienti As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstIP As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAplicatii As System.Windows.Forms.ListView
    Friend WithEvents tsAplicatii As System.Windows.Forms.ToolStrip
    Friend WithEvents mbtnAplicatiiAdaugare As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstVersiuni As System.Windows.Forms.ListView
    Friend WithEvents tsVersiuni As System.Windows.Forms.ToolStrip
    Friend WithEvents mbtnVersiuniAdaugare As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuClienti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModificareClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mbtnVersiuniSalvare As System.Windows.Forms.ToolStripButton
    Friend WithEvents mbtnAplicatiiSalvare As System.Windows.Forms.ToolStripButton
    Friend WithEvents mbtnIPSalvare As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents Status As System.Windows.Forms.StatusStrip
    Friend WithEvents tsClient As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StergereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuIP As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModificareIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StergereIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuAplicatii As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModificareAplicatieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StergereAplicatieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuVersiuni As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModificareVersiuneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StergereVersiuneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComentariiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
