<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btAnnulla As System.Windows.Forms.Button
    Friend WithEvents errProv1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents imlTab As System.Windows.Forms.ImageList
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents tbcImpostazioni As System.Windows.Forms.TabControl
    Friend WithEvents tbbGenerali As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodiceAzienda As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbbEmail As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAlertError As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlertSendOrders As System.Windows.Forms.CheckBox
    Friend WithEvents tbbConnessione As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtProxyUser As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtProxyPass As System.Windows.Forms.TextBox
    Friend WithEvents chkUseProxyUser As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtProxyServer As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents chkProxyFlag As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents trvOptions As System.Windows.Forms.TreeView
    Friend WithEvents txtAuthPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPathFolders As System.Windows.Forms.Button
    Friend WithEvents txtPathFolders As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtURLWebService As System.Windows.Forms.TextBox
    Friend WithEvents chkSSLFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreateFolders As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtIntervalloVerifica As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAlertOrderChangeStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckDataOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoUpdateSSLFlag As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoUpdateURL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkAlertOrderDownloaded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlertListiniDownloaded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlertDDTDownloaded As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideOnTraybar As System.Windows.Forms.CheckBox
    Friend WithEvents tbbAttivazioneServizi As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAttivaInviaCodifica As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttivaDownloadListini As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttivaDownloadOrdini As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttivaInvioOrdini As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttivaDownloadDDT As System.Windows.Forms.CheckBox
    Friend WithEvents foldersDialog As System.Windows.Forms.FolderBrowserDialog

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Generali")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Connessione Server", 1, 1)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Notifiche", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Attivazione Servizi")
        Me.imlSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imlTab = New System.Windows.Forms.ImageList(Me.components)
        Me.errProv1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.foldersDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.tbcImpostazioni = New System.Windows.Forms.TabControl
        Me.tbbGenerali = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkCheckDataOnStartup = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtIntervalloVerifica = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkHideOnTraybar = New System.Windows.Forms.CheckBox
        Me.chkCreateFolders = New System.Windows.Forms.CheckBox
        Me.btnPathFolders = New System.Windows.Forms.Button
        Me.txtPathFolders = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCodiceAzienda = New System.Windows.Forms.TextBox
        Me.txtAuthPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbbEmail = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkAlertListiniDownloaded = New System.Windows.Forms.CheckBox
        Me.chkAlertDDTDownloaded = New System.Windows.Forms.CheckBox
        Me.chkAlertOrderDownloaded = New System.Windows.Forms.CheckBox
        Me.chkAlertOrderChangeStatus = New System.Windows.Forms.CheckBox
        Me.chkAlertError = New System.Windows.Forms.CheckBox
        Me.chkAlertSendOrders = New System.Windows.Forms.CheckBox
        Me.tbbConnessione = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAutoUpdateSSLFlag = New System.Windows.Forms.CheckBox
        Me.txtAutoUpdateURL = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkSSLFlag = New System.Windows.Forms.CheckBox
        Me.txtURLWebService = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtProxyUser = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtProxyPass = New System.Windows.Forms.TextBox
        Me.chkUseProxyUser = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtProxyServer = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtProxyPort = New System.Windows.Forms.TextBox
        Me.chkProxyFlag = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.trvOptions = New System.Windows.Forms.TreeView
        Me.btAnnulla = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        Me.tbbAttivazioneServizi = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkAttivaInviaCodifica = New System.Windows.Forms.CheckBox
        Me.chkAttivaDownloadListini = New System.Windows.Forms.CheckBox
        Me.chkAttivaDownloadOrdini = New System.Windows.Forms.CheckBox
        Me.chkAttivaDownloadDDT = New System.Windows.Forms.CheckBox
        Me.chkAttivaInvioOrdini = New System.Windows.Forms.CheckBox
        CType(Me.errProv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptions.SuspendLayout()
        Me.tbcImpostazioni.SuspendLayout()
        Me.tbbGenerali.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tbbEmail.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tbbConnessione.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbbAttivazioneServizi.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlSmall
        '
        Me.imlSmall.ImageStream = CType(resources.GetObject("imlSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSmall.Images.SetKeyName(0, "")
        Me.imlSmall.Images.SetKeyName(1, "")
        Me.imlSmall.Images.SetKeyName(2, "")
        Me.imlSmall.Images.SetKeyName(3, "")
        Me.imlSmall.Images.SetKeyName(4, "")
        Me.imlSmall.Images.SetKeyName(5, "")
        Me.imlSmall.Images.SetKeyName(6, "admin.gif")
        Me.imlSmall.Images.SetKeyName(7, "user.gif")
        '
        'imlTab
        '
        Me.imlTab.ImageStream = CType(resources.GetObject("imlTab.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTab.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTab.Images.SetKeyName(0, "")
        Me.imlTab.Images.SetKeyName(1, "")
        Me.imlTab.Images.SetKeyName(2, "notifica16.ico")
        Me.imlTab.Images.SetKeyName(3, "softwareupdate16.ico")
        '
        'errProv1
        '
        Me.errProv1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errProv1.ContainerControl = Me
        Me.errProv1.Icon = CType(resources.GetObject("errProv1.Icon"), System.Drawing.Icon)
        '
        'foldersDialog
        '
        Me.foldersDialog.Description = "Selezionare una cartella in cui verrà memorizzato l'archivio delle email di Argo:"
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.tbcImpostazioni)
        Me.pnlOptions.Location = New System.Drawing.Point(187, 6)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(437, 321)
        Me.pnlOptions.TabIndex = 3
        '
        'tbcImpostazioni
        '
        Me.tbcImpostazioni.Controls.Add(Me.tbbGenerali)
        Me.tbcImpostazioni.Controls.Add(Me.tbbEmail)
        Me.tbcImpostazioni.Controls.Add(Me.tbbConnessione)
        Me.tbcImpostazioni.Controls.Add(Me.tbbAttivazioneServizi)
        Me.tbcImpostazioni.ImageList = Me.imlTab
        Me.tbcImpostazioni.Location = New System.Drawing.Point(-4, -23)
        Me.tbcImpostazioni.Name = "tbcImpostazioni"
        Me.tbcImpostazioni.SelectedIndex = 0
        Me.tbcImpostazioni.Size = New System.Drawing.Size(449, 349)
        Me.tbcImpostazioni.TabIndex = 2
        '
        'tbbGenerali
        '
        Me.tbbGenerali.BackColor = System.Drawing.SystemColors.Control
        Me.tbbGenerali.Controls.Add(Me.GroupBox2)
        Me.tbbGenerali.Controls.Add(Me.GroupBox6)
        Me.tbbGenerali.ImageIndex = 0
        Me.tbbGenerali.Location = New System.Drawing.Point(4, 23)
        Me.tbbGenerali.Name = "tbbGenerali"
        Me.tbbGenerali.Size = New System.Drawing.Size(441, 322)
        Me.tbbGenerali.TabIndex = 4
        Me.tbbGenerali.Text = "Generali"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkCheckDataOnStartup)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtIntervalloVerifica)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 116)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Verifica dati"
        '
        'chkCheckDataOnStartup
        '
        Me.chkCheckDataOnStartup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCheckDataOnStartup.Location = New System.Drawing.Point(6, 53)
        Me.chkCheckDataOnStartup.Name = "chkCheckDataOnStartup"
        Me.chkCheckDataOnStartup.Size = New System.Drawing.Size(333, 24)
        Me.chkCheckDataOnStartup.TabIndex = 27
        Me.chkCheckDataOnStartup.Text = "Attiva il controllo di nuovi documenti all'avvio dell'applicazione"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(345, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "secondi"
        '
        'txtIntervalloVerifica
        '
        Me.txtIntervalloVerifica.Location = New System.Drawing.Point(290, 27)
        Me.txtIntervalloVerifica.Name = "txtIntervalloVerifica"
        Me.txtIntervalloVerifica.Size = New System.Drawing.Size(49, 20)
        Me.txtIntervalloVerifica.TabIndex = 20
        Me.txtIntervalloVerifica.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(223, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Controlla la presenza di nuovi documenti ogni:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkHideOnTraybar)
        Me.GroupBox6.Controls.Add(Me.chkCreateFolders)
        Me.GroupBox6.Controls.Add(Me.btnPathFolders)
        Me.GroupBox6.Controls.Add(Me.txtPathFolders)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtCodiceAzienda)
        Me.GroupBox6.Controls.Add(Me.txtAuthPassword)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(420, 185)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Generali"
        '
        'chkHideOnTraybar
        '
        Me.chkHideOnTraybar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHideOnTraybar.Location = New System.Drawing.Point(6, 143)
        Me.chkHideOnTraybar.Name = "chkHideOnTraybar"
        Me.chkHideOnTraybar.Size = New System.Drawing.Size(333, 24)
        Me.chkHideOnTraybar.TabIndex = 27
        Me.chkHideOnTraybar.Text = "Nascondi nella barra di sistema se minimizzato"
        '
        'chkCreateFolders
        '
        Me.chkCreateFolders.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreateFolders.Location = New System.Drawing.Point(6, 121)
        Me.chkCreateFolders.Name = "chkCreateFolders"
        Me.chkCreateFolders.Size = New System.Drawing.Size(333, 24)
        Me.chkCreateFolders.TabIndex = 26
        Me.chkCreateFolders.Text = "Crea automaticamente le cartelle:"
        '
        'btnPathFolders
        '
        Me.btnPathFolders.Image = CType(resources.GetObject("btnPathFolders.Image"), System.Drawing.Image)
        Me.btnPathFolders.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPathFolders.Location = New System.Drawing.Point(355, 92)
        Me.btnPathFolders.Name = "btnPathFolders"
        Me.btnPathFolders.Size = New System.Drawing.Size(30, 22)
        Me.btnPathFolders.TabIndex = 23
        '
        'txtPathFolders
        '
        Me.txtPathFolders.Location = New System.Drawing.Point(9, 93)
        Me.txtPathFolders.Name = "txtPathFolders"
        Me.txtPathFolders.Size = New System.Drawing.Size(340, 20)
        Me.txtPathFolders.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Percorso cartelle:"
        '
        'txtCodiceAzienda
        '
        Me.txtCodiceAzienda.Location = New System.Drawing.Point(9, 43)
        Me.txtCodiceAzienda.Name = "txtCodiceAzienda"
        Me.txtCodiceAzienda.Size = New System.Drawing.Size(146, 20)
        Me.txtCodiceAzienda.TabIndex = 16
        '
        'txtAuthPassword
        '
        Me.txtAuthPassword.Location = New System.Drawing.Point(178, 44)
        Me.txtAuthPassword.Name = "txtAuthPassword"
        Me.txtAuthPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAuthPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtAuthPassword.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Codice azienda:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(175, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Password:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(319, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 17)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "(min. 5 caratteri)"
        '
        'tbbEmail
        '
        Me.tbbEmail.BackColor = System.Drawing.SystemColors.Control
        Me.tbbEmail.Controls.Add(Me.GroupBox3)
        Me.tbbEmail.ImageIndex = 1
        Me.tbbEmail.Location = New System.Drawing.Point(4, 23)
        Me.tbbEmail.Name = "tbbEmail"
        Me.tbbEmail.Size = New System.Drawing.Size(441, 322)
        Me.tbbEmail.TabIndex = 2
        Me.tbbEmail.Text = "Gestione Email"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAlertListiniDownloaded)
        Me.GroupBox3.Controls.Add(Me.chkAlertDDTDownloaded)
        Me.GroupBox3.Controls.Add(Me.chkAlertOrderDownloaded)
        Me.GroupBox3.Controls.Add(Me.chkAlertOrderChangeStatus)
        Me.GroupBox3.Controls.Add(Me.chkAlertError)
        Me.GroupBox3.Controls.Add(Me.chkAlertSendOrders)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 307)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Impostazioni notifiche"
        '
        'chkAlertListiniDownloaded
        '
        Me.chkAlertListiniDownloaded.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertListiniDownloaded.Location = New System.Drawing.Point(9, 150)
        Me.chkAlertListiniDownloaded.Name = "chkAlertListiniDownloaded"
        Me.chkAlertListiniDownloaded.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertListiniDownloaded.TabIndex = 16
        Me.chkAlertListiniDownloaded.Text = "Visualizza un alert per i listini scaricati"
        '
        'chkAlertDDTDownloaded
        '
        Me.chkAlertDDTDownloaded.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertDDTDownloaded.Location = New System.Drawing.Point(9, 125)
        Me.chkAlertDDTDownloaded.Name = "chkAlertDDTDownloaded"
        Me.chkAlertDDTDownloaded.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertDDTDownloaded.TabIndex = 15
        Me.chkAlertDDTDownloaded.Text = "Visualizza un alert per i DDT scaricati"
        '
        'chkAlertOrderDownloaded
        '
        Me.chkAlertOrderDownloaded.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertOrderDownloaded.Location = New System.Drawing.Point(9, 100)
        Me.chkAlertOrderDownloaded.Name = "chkAlertOrderDownloaded"
        Me.chkAlertOrderDownloaded.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertOrderDownloaded.TabIndex = 14
        Me.chkAlertOrderDownloaded.Text = "Visualizza un alert per gli ordini scaricati"
        '
        'chkAlertOrderChangeStatus
        '
        Me.chkAlertOrderChangeStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertOrderChangeStatus.Location = New System.Drawing.Point(9, 75)
        Me.chkAlertOrderChangeStatus.Name = "chkAlertOrderChangeStatus"
        Me.chkAlertOrderChangeStatus.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertOrderChangeStatus.TabIndex = 13
        Me.chkAlertOrderChangeStatus.Text = "Visualizza un alert al cambiamento di stato di un ordine"
        '
        'chkAlertError
        '
        Me.chkAlertError.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertError.Location = New System.Drawing.Point(9, 25)
        Me.chkAlertError.Name = "chkAlertError"
        Me.chkAlertError.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertError.TabIndex = 12
        Me.chkAlertError.Text = "Visualizza un alert per gli errori:"
        '
        'chkAlertSendOrders
        '
        Me.chkAlertSendOrders.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlertSendOrders.Location = New System.Drawing.Point(9, 50)
        Me.chkAlertSendOrders.Name = "chkAlertSendOrders"
        Me.chkAlertSendOrders.Size = New System.Drawing.Size(318, 24)
        Me.chkAlertSendOrders.TabIndex = 11
        Me.chkAlertSendOrders.Text = "Visualizza un alert per gli ordini inviati"
        '
        'tbbConnessione
        '
        Me.tbbConnessione.BackColor = System.Drawing.SystemColors.Control
        Me.tbbConnessione.Controls.Add(Me.GroupBox1)
        Me.tbbConnessione.ImageIndex = 4
        Me.tbbConnessione.Location = New System.Drawing.Point(4, 23)
        Me.tbbConnessione.Name = "tbbConnessione"
        Me.tbbConnessione.Size = New System.Drawing.Size(441, 322)
        Me.tbbConnessione.TabIndex = 0
        Me.tbbConnessione.Text = "Servizio Centrale"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkAutoUpdateSSLFlag)
        Me.GroupBox1.Controls.Add(Me.txtAutoUpdateURL)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.chkSSLFlag)
        Me.GroupBox1.Controls.Add(Me.txtURLWebService)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtProxyUser)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtProxyPass)
        Me.GroupBox1.Controls.Add(Me.chkUseProxyUser)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtProxyServer)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtProxyPort)
        Me.GroupBox1.Controls.Add(Me.chkProxyFlag)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(420, 307)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connessione server"
        '
        'chkAutoUpdateSSLFlag
        '
        Me.chkAutoUpdateSSLFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoUpdateSSLFlag.Location = New System.Drawing.Point(307, 44)
        Me.chkAutoUpdateSSLFlag.Name = "chkAutoUpdateSSLFlag"
        Me.chkAutoUpdateSSLFlag.Size = New System.Drawing.Size(90, 24)
        Me.chkAutoUpdateSSLFlag.TabIndex = 28
        Me.chkAutoUpdateSSLFlag.Text = "Utilizza SSL:"
        '
        'txtAutoUpdateURL
        '
        Me.txtAutoUpdateURL.Location = New System.Drawing.Point(12, 46)
        Me.txtAutoUpdateURL.Name = "txtAutoUpdateURL"
        Me.txtAutoUpdateURL.Size = New System.Drawing.Size(270, 20)
        Me.txtAutoUpdateURL.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(284, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "URL sito aggiornamenti:"
        '
        'chkSSLFlag
        '
        Me.chkSSLFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSSLFlag.Location = New System.Drawing.Point(307, 94)
        Me.chkSSLFlag.Name = "chkSSLFlag"
        Me.chkSSLFlag.Size = New System.Drawing.Size(90, 24)
        Me.chkSSLFlag.TabIndex = 25
        Me.chkSSLFlag.Text = "Utilizza SSL:"
        '
        'txtURLWebService
        '
        Me.txtURLWebService.Location = New System.Drawing.Point(12, 95)
        Me.txtURLWebService.Name = "txtURLWebService"
        Me.txtURLWebService.Size = New System.Drawing.Size(270, 20)
        Me.txtURLWebService.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(9, 252)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 17)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Utente:"
        '
        'txtProxyUser
        '
        Me.txtProxyUser.Location = New System.Drawing.Point(73, 250)
        Me.txtProxyUser.Name = "txtProxyUser"
        Me.txtProxyUser.Size = New System.Drawing.Size(118, 20)
        Me.txtProxyUser.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(9, 278)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 18)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Password:"
        '
        'txtProxyPass
        '
        Me.txtProxyPass.Location = New System.Drawing.Point(73, 276)
        Me.txtProxyPass.Name = "txtProxyPass"
        Me.txtProxyPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPass.Size = New System.Drawing.Size(118, 20)
        Me.txtProxyPass.TabIndex = 21
        '
        'chkUseProxyUser
        '
        Me.chkUseProxyUser.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseProxyUser.Location = New System.Drawing.Point(8, 223)
        Me.chkUseProxyUser.Name = "chkUseProxyUser"
        Me.chkUseProxyUser.Size = New System.Drawing.Size(233, 24)
        Me.chkUseProxyUser.TabIndex = 23
        Me.chkUseProxyUser.Text = "Utilizza un utente specifico per il proxy:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(9, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 17)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Server:"
        '
        'txtProxyServer
        '
        Me.txtProxyServer.Location = New System.Drawing.Point(73, 167)
        Me.txtProxyServer.Name = "txtProxyServer"
        Me.txtProxyServer.Size = New System.Drawing.Size(169, 20)
        Me.txtProxyServer.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(9, 195)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 18)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Porta:"
        '
        'txtProxyPort
        '
        Me.txtProxyPort.Location = New System.Drawing.Point(73, 193)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(57, 20)
        Me.txtProxyPort.TabIndex = 16
        '
        'chkProxyFlag
        '
        Me.chkProxyFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProxyFlag.Location = New System.Drawing.Point(9, 141)
        Me.chkProxyFlag.Name = "chkProxyFlag"
        Me.chkProxyFlag.Size = New System.Drawing.Size(233, 24)
        Me.chkProxyFlag.TabIndex = 18
        Me.chkProxyFlag.Text = "Accesso ad internet tramite proxy:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(284, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "URL web service:"
        '
        'trvOptions
        '
        Me.trvOptions.CausesValidation = False
        Me.trvOptions.HideSelection = False
        Me.trvOptions.ImageIndex = 0
        Me.trvOptions.ImageList = Me.imlTab
        Me.trvOptions.ItemHeight = 18
        Me.trvOptions.Location = New System.Drawing.Point(4, 12)
        Me.trvOptions.Name = "trvOptions"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Generali"
        TreeNode2.ImageIndex = 1
        TreeNode2.Name = "Node1"
        TreeNode2.SelectedImageIndex = 1
        TreeNode2.Text = "Connessione Server"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "Node0"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Text = "Notifiche"
        TreeNode4.ImageIndex = 3
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Attivazione Servizi"
        Me.trvOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Me.trvOptions.SelectedImageIndex = 0
        Me.trvOptions.Size = New System.Drawing.Size(177, 304)
        Me.trvOptions.TabIndex = 4
        '
        'btAnnulla
        '
        Me.btAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnulla.Image = CType(resources.GetObject("btAnnulla.Image"), System.Drawing.Image)
        Me.btAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnulla.Location = New System.Drawing.Point(540, 328)
        Me.btAnnulla.Name = "btAnnulla"
        Me.btAnnulla.Size = New System.Drawing.Size(76, 26)
        Me.btAnnulla.TabIndex = 2
        Me.btAnnulla.Text = "   Annulla"
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.Image = CType(resources.GetObject("btOK.Image"), System.Drawing.Image)
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(458, 328)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(76, 26)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = " OK"
        '
        'tbbAttivazioneServizi
        '
        Me.tbbAttivazioneServizi.BackColor = System.Drawing.SystemColors.Control
        Me.tbbAttivazioneServizi.Controls.Add(Me.GroupBox4)
        Me.tbbAttivazioneServizi.Location = New System.Drawing.Point(4, 23)
        Me.tbbAttivazioneServizi.Name = "tbbAttivazioneServizi"
        Me.tbbAttivazioneServizi.Padding = New System.Windows.Forms.Padding(3)
        Me.tbbAttivazioneServizi.Size = New System.Drawing.Size(441, 322)
        Me.tbbAttivazioneServizi.TabIndex = 5
        Me.tbbAttivazioneServizi.Text = "TabPage1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAttivaInvioOrdini)
        Me.GroupBox4.Controls.Add(Me.chkAttivaDownloadDDT)
        Me.GroupBox4.Controls.Add(Me.chkAttivaInviaCodifica)
        Me.GroupBox4.Controls.Add(Me.chkAttivaDownloadListini)
        Me.GroupBox4.Controls.Add(Me.chkAttivaDownloadOrdini)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(420, 307)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Attivazione Servizi"
        '
        'chkAttivaInviaCodifica
        '
        Me.chkAttivaInviaCodifica.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAttivaInviaCodifica.Checked = True
        Me.chkAttivaInviaCodifica.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttivaInviaCodifica.Location = New System.Drawing.Point(9, 128)
        Me.chkAttivaInviaCodifica.Name = "chkAttivaInviaCodifica"
        Me.chkAttivaInviaCodifica.Size = New System.Drawing.Size(318, 24)
        Me.chkAttivaInviaCodifica.TabIndex = 16
        Me.chkAttivaInviaCodifica.Text = "Attiva invio codifica"
        '
        'chkAttivaDownloadListini
        '
        Me.chkAttivaDownloadListini.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAttivaDownloadListini.Checked = True
        Me.chkAttivaDownloadListini.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttivaDownloadListini.Location = New System.Drawing.Point(9, 103)
        Me.chkAttivaDownloadListini.Name = "chkAttivaDownloadListini"
        Me.chkAttivaDownloadListini.Size = New System.Drawing.Size(318, 24)
        Me.chkAttivaDownloadListini.TabIndex = 15
        Me.chkAttivaDownloadListini.Text = "Attiva scaricamento listini"
        '
        'chkAttivaDownloadOrdini
        '
        Me.chkAttivaDownloadOrdini.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAttivaDownloadOrdini.Checked = True
        Me.chkAttivaDownloadOrdini.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttivaDownloadOrdini.Location = New System.Drawing.Point(9, 78)
        Me.chkAttivaDownloadOrdini.Name = "chkAttivaDownloadOrdini"
        Me.chkAttivaDownloadOrdini.Size = New System.Drawing.Size(318, 24)
        Me.chkAttivaDownloadOrdini.TabIndex = 14
        Me.chkAttivaDownloadOrdini.Text = "Attiva scaricamento ordini"
        '
        'chkAttivaDownloadDDT
        '
        Me.chkAttivaDownloadDDT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAttivaDownloadDDT.Checked = True
        Me.chkAttivaDownloadDDT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttivaDownloadDDT.Location = New System.Drawing.Point(9, 29)
        Me.chkAttivaDownloadDDT.Name = "chkAttivaDownloadDDT"
        Me.chkAttivaDownloadDDT.Size = New System.Drawing.Size(318, 24)
        Me.chkAttivaDownloadDDT.TabIndex = 17
        Me.chkAttivaDownloadDDT.Text = "Attiva scaricamento DDT"
        '
        'chkAttivaInvioOrdini
        '
        Me.chkAttivaInvioOrdini.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAttivaInvioOrdini.Checked = True
        Me.chkAttivaInvioOrdini.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttivaInvioOrdini.Location = New System.Drawing.Point(9, 53)
        Me.chkAttivaInvioOrdini.Name = "chkAttivaInvioOrdini"
        Me.chkAttivaInvioOrdini.Size = New System.Drawing.Size(318, 24)
        Me.chkAttivaInvioOrdini.TabIndex = 18
        Me.chkAttivaInvioOrdini.Text = "Attiva invio ordini"
        '
        'frmSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btAnnulla
        Me.ClientSize = New System.Drawing.Size(622, 360)
        Me.Controls.Add(Me.trvOptions)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.btAnnulla)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Impostazioni"
        CType(Me.errProv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptions.ResumeLayout(False)
        Me.tbcImpostazioni.ResumeLayout(False)
        Me.tbbGenerali.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tbbEmail.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tbbConnessione.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbbAttivazioneServizi.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
