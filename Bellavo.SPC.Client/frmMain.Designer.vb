<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Generale")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ordini inviati")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ordini scaricati")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DDT Scaricati")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Listini scaricati")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Invio codifica")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Report Operazioni", 1, 1, New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16})
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAvvia = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiArresta = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiEsci = New System.Windows.Forms.ToolStripMenuItem
        Me.ImpostazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImpostazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCheckNewData = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiProductInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.statusText = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tstMain = New System.Windows.Forms.ToolStrip
        Me.tsbStart = New System.Windows.Forms.ToolStripButton
        Me.tsbStop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbImpostazioni = New System.Windows.Forms.ToolStripButton
        Me.tsbAbout = New System.Windows.Forms.ToolStripButton
        Me.nfiMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsNotify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiNotifyMostra = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNotifyEsci = New System.Windows.Forms.ToolStripMenuItem
        Me.imlMain = New System.Windows.Forms.ImageList(Me.components)
        Me.trwFolders = New System.Windows.Forms.TreeView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblNumMessaggi = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lswMessages = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.lblTitle = New System.Windows.Forms.Label
        Me.tspReport = New System.Windows.Forms.ToolStrip
        Me.tsbRefreshReport = New System.Windows.Forms.ToolStripButton
        Me.tsbEliminaReport = New System.Windows.Forms.ToolStripButton
        Me.tsbResetReport = New System.Windows.Forms.ToolStripButton
        Me.tsbOpenFolder = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.cmsNotify.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tspReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ImpostazioniToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(894, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAvvia, Me.tsmiArresta, Me.ToolStripSeparator3, Me.tsmiEsci})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(35, 20)
        Me.FileMenu.Text = "&File"
        '
        'tsmiAvvia
        '
        Me.tsmiAvvia.Image = Global.Bellavo.SPC.Client.My.Resources.Resources.start24_green
        Me.tsmiAvvia.Name = "tsmiAvvia"
        Me.tsmiAvvia.Size = New System.Drawing.Size(186, 22)
        Me.tsmiAvvia.Text = "Avvia controllo dati"
        '
        'tsmiArresta
        '
        Me.tsmiArresta.Image = Global.Bellavo.SPC.Client.My.Resources.Resources.stop24
        Me.tsmiArresta.Name = "tsmiArresta"
        Me.tsmiArresta.Size = New System.Drawing.Size(186, 22)
        Me.tsmiArresta.Text = "Arresta controllo dati"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(183, 6)
        '
        'tsmiEsci
        '
        Me.tsmiEsci.Name = "tsmiEsci"
        Me.tsmiEsci.Size = New System.Drawing.Size(186, 22)
        Me.tsmiEsci.Text = "Esci"
        '
        'ImpostazioniToolStripMenuItem
        '
        Me.ImpostazioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImpostazioni, Me.tsmiCheckNewData})
        Me.ImpostazioniToolStripMenuItem.Name = "ImpostazioniToolStripMenuItem"
        Me.ImpostazioniToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ImpostazioniToolStripMenuItem.Text = "&Strumenti"
        '
        'tsmiImpostazioni
        '
        Me.tsmiImpostazioni.Image = Global.Bellavo.SPC.Client.My.Resources.Resources.impostazioni
        Me.tsmiImpostazioni.Name = "tsmiImpostazioni"
        Me.tsmiImpostazioni.Size = New System.Drawing.Size(238, 22)
        Me.tsmiImpostazioni.Text = "Impostazioni"
        '
        'tsmiCheckNewData
        '
        Me.tsmiCheckNewData.Image = Global.Bellavo.SPC.Client.My.Resources.Resources.mondo16
        Me.tsmiCheckNewData.Name = "tsmiCheckNewData"
        Me.tsmiCheckNewData.Size = New System.Drawing.Size(238, 22)
        Me.tsmiCheckNewData.Text = "Verifica presenza aggiornamenti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiProductInfo})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'tsmiProductInfo
        '
        Me.tsmiProductInfo.Image = Global.Bellavo.SPC.Client.My.Resources.Resources.help16
        Me.tsmiProductInfo.Name = "tsmiProductInfo"
        Me.tsmiProductInfo.Size = New System.Drawing.Size(205, 22)
        Me.tsmiProductInfo.Text = "Informazioni sul prodotto"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusText})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 547)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(894, 22)
        Me.StatusStrip.TabIndex = 7
        '
        'statusText
        '
        Me.statusText.Name = "statusText"
        Me.statusText.Size = New System.Drawing.Size(57, 17)
        Me.statusText.Text = "Status bar"
        '
        'tstMain
        '
        Me.tstMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbStart, Me.tsbStop, Me.ToolStripSeparator1, Me.tsbImpostazioni, Me.tsbAbout})
        Me.tstMain.Location = New System.Drawing.Point(0, 24)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Padding = New System.Windows.Forms.Padding(3, 0, 1, 0)
        Me.tstMain.Size = New System.Drawing.Size(894, 44)
        Me.tstMain.TabIndex = 46
        Me.tstMain.Text = "ToolStrip1"
        '
        'tsbStart
        '
        Me.tsbStart.AutoSize = False
        Me.tsbStart.Image = CType(resources.GetObject("tsbStart.Image"), System.Drawing.Image)
        Me.tsbStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStart.Name = "tsbStart"
        Me.tsbStart.Size = New System.Drawing.Size(60, 41)
        Me.tsbStart.Text = "Avvia"
        Me.tsbStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbStop
        '
        Me.tsbStop.AutoSize = False
        Me.tsbStop.Image = CType(resources.GetObject("tsbStop.Image"), System.Drawing.Image)
        Me.tsbStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStop.Name = "tsbStop"
        Me.tsbStop.Size = New System.Drawing.Size(60, 41)
        Me.tsbStop.Text = "Arresta"
        Me.tsbStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'tsbImpostazioni
        '
        Me.tsbImpostazioni.Image = CType(resources.GetObject("tsbImpostazioni.Image"), System.Drawing.Image)
        Me.tsbImpostazioni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImpostazioni.Name = "tsbImpostazioni"
        Me.tsbImpostazioni.Size = New System.Drawing.Size(71, 41)
        Me.tsbImpostazioni.Text = "Impostazioni"
        Me.tsbImpostazioni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbAbout
        '
        Me.tsbAbout.Image = CType(resources.GetObject("tsbAbout.Image"), System.Drawing.Image)
        Me.tsbAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAbout.Name = "tsbAbout"
        Me.tsbAbout.Size = New System.Drawing.Size(70, 41)
        Me.tsbAbout.Text = "Informazioni"
        Me.tsbAbout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'nfiMain
        '
        Me.nfiMain.ContextMenuStrip = Me.cmsNotify
        Me.nfiMain.Icon = CType(resources.GetObject("nfiMain.Icon"), System.Drawing.Icon)
        Me.nfiMain.Text = "SPC-Client"
        '
        'cmsNotify
        '
        Me.cmsNotify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNotifyMostra, Me.tsmiNotifyEsci})
        Me.cmsNotify.Name = "cmsNotify"
        Me.cmsNotify.Size = New System.Drawing.Size(172, 48)
        '
        'tsmiNotifyMostra
        '
        Me.tsmiNotifyMostra.Name = "tsmiNotifyMostra"
        Me.tsmiNotifyMostra.Size = New System.Drawing.Size(171, 22)
        Me.tsmiNotifyMostra.Text = "Mostra SPC-Client"
        '
        'tsmiNotifyEsci
        '
        Me.tsmiNotifyEsci.Name = "tsmiNotifyEsci"
        Me.tsmiNotifyEsci.Size = New System.Drawing.Size(171, 22)
        Me.tsmiNotifyEsci.Text = "Esci"
        '
        'imlMain
        '
        Me.imlMain.ImageStream = CType(resources.GetObject("imlMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imlMain.Images.SetKeyName(0, "documenti16.gif")
        Me.imlMain.Images.SetKeyName(1, "folderDoc16.ico")
        Me.imlMain.Images.SetKeyName(2, "error16.ico")
        Me.imlMain.Images.SetKeyName(3, "info16.ico")
        Me.imlMain.Images.SetKeyName(4, "warning16.ico")
        '
        'trwFolders
        '
        Me.trwFolders.Dock = System.Windows.Forms.DockStyle.Left
        Me.trwFolders.HideSelection = False
        Me.trwFolders.ImageIndex = 0
        Me.trwFolders.ImageList = Me.imlMain
        Me.trwFolders.Location = New System.Drawing.Point(0, 68)
        Me.trwFolders.Name = "trwFolders"
        TreeNode11.Name = "Node1"
        TreeNode11.Text = "Generale"
        TreeNode12.Name = "Node1"
        TreeNode12.Text = "Ordini inviati"
        TreeNode13.Name = "Node2"
        TreeNode13.Text = "Ordini scaricati"
        TreeNode14.Name = "Node3"
        TreeNode14.Text = "DDT Scaricati"
        TreeNode15.Name = "Node8"
        TreeNode15.Text = "Listini scaricati"
        TreeNode16.Name = "Node9"
        TreeNode16.Text = "Invio codifica"
        TreeNode17.ImageIndex = 1
        TreeNode17.Name = "Node0"
        TreeNode17.SelectedImageIndex = 1
        TreeNode17.Text = "Report Operazioni"
        Me.trwFolders.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode17})
        Me.trwFolders.SelectedImageIndex = 0
        Me.trwFolders.Size = New System.Drawing.Size(199, 479)
        Me.trwFolders.TabIndex = 61
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(199, 68)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 479)
        Me.Splitter1.TabIndex = 62
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblNumMessaggi)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lswMessages)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(205, 68)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(689, 479)
        Me.Panel1.TabIndex = 63
        '
        'lblNumMessaggi
        '
        Me.lblNumMessaggi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumMessaggi.AutoSize = True
        Me.lblNumMessaggi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumMessaggi.Location = New System.Drawing.Point(72, 462)
        Me.lblNumMessaggi.Name = "lblNumMessaggi"
        Me.lblNumMessaggi.Size = New System.Drawing.Size(11, 13)
        Me.lblNumMessaggi.TabIndex = 68
        Me.lblNumMessaggi.Text = "-"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 461)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "N° messaggi:"
        '
        'lswMessages
        '
        Me.lswMessages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lswMessages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lswMessages.FullRowSelect = True
        Me.lswMessages.GridLines = True
        Me.lswMessages.Location = New System.Drawing.Point(2, 67)
        Me.lswMessages.Name = "lswMessages"
        Me.lswMessages.Size = New System.Drawing.Size(684, 389)
        Me.lswMessages.SmallImageList = Me.imlMain
        Me.lswMessages.TabIndex = 66
        Me.lswMessages.UseCompatibleStateImageBehavior = False
        Me.lswMessages.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Tipo"
        Me.ColumnHeader1.Width = 115
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Data"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Ora"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.DisplayIndex = 4
        Me.ColumnHeader4.Text = "Messaggio"
        Me.ColumnHeader4.Width = 500
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.DisplayIndex = 3
        Me.ColumnHeader5.Text = "N° Ordine Bellavo"
        Me.ColumnHeader5.Width = 110
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Silver
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(205, 68)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(689, 20)
        Me.lblTitle.TabIndex = 64
        Me.lblTitle.Text = "Elenco documenti"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tspReport
        '
        Me.tspReport.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tspReport.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tspReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRefreshReport, Me.tsbEliminaReport, Me.tsbResetReport, Me.tsbOpenFolder})
        Me.tspReport.Location = New System.Drawing.Point(205, 88)
        Me.tspReport.Name = "tspReport"
        Me.tspReport.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tspReport.Size = New System.Drawing.Size(689, 44)
        Me.tspReport.TabIndex = 65
        Me.tspReport.Text = "ToolStrip1"
        '
        'tsbRefreshReport
        '
        Me.tsbRefreshReport.AutoSize = False
        Me.tsbRefreshReport.Image = CType(resources.GetObject("tsbRefreshReport.Image"), System.Drawing.Image)
        Me.tsbRefreshReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefreshReport.Name = "tsbRefreshReport"
        Me.tsbRefreshReport.Size = New System.Drawing.Size(60, 41)
        Me.tsbRefreshReport.Text = "Aggiorna"
        Me.tsbRefreshReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbRefreshReport.ToolTipText = "Aggiorna"
        '
        'tsbEliminaReport
        '
        Me.tsbEliminaReport.AutoSize = False
        Me.tsbEliminaReport.Image = CType(resources.GetObject("tsbEliminaReport.Image"), System.Drawing.Image)
        Me.tsbEliminaReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEliminaReport.Name = "tsbEliminaReport"
        Me.tsbEliminaReport.Size = New System.Drawing.Size(60, 41)
        Me.tsbEliminaReport.Text = "Elimina"
        Me.tsbEliminaReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbResetReport
        '
        Me.tsbResetReport.Image = CType(resources.GetObject("tsbResetReport.Image"), System.Drawing.Image)
        Me.tsbResetReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbResetReport.Name = "tsbResetReport"
        Me.tsbResetReport.Size = New System.Drawing.Size(77, 41)
        Me.tsbResetReport.Text = "Azzera report"
        Me.tsbResetReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbOpenFolder
        '
        Me.tsbOpenFolder.Image = CType(resources.GetObject("tsbOpenFolder.Image"), System.Drawing.Image)
        Me.tsbOpenFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpenFolder.Name = "tsbOpenFolder"
        Me.tsbOpenFolder.Size = New System.Drawing.Size(85, 41)
        Me.tsbOpenFolder.Text = "Apri cartella file"
        Me.tsbOpenFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbOpenFolder.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 569)
        Me.Controls.Add(Me.tspReport)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.trwFolders)
        Me.Controls.Add(Me.tstMain)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.Text = "SPC-Client"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.cmsNotify.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tspReport.ResumeLayout(False)
        Me.tspReport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents statusText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsmiEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbImpostazioni As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents nfiMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmsNotify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiNotifyMostra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNotifyEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlMain As System.Windows.Forms.ImageList
    Friend WithEvents trwFolders As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tspReport As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbRefreshReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEliminaReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lswMessages As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblNumMessaggi As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tsbResetReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiProductInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAvvia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArresta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImpostazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheckNewData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsbOpenFolder As System.Windows.Forms.ToolStripButton

End Class
