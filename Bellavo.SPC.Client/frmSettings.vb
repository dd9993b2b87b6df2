' Settings dialog: on Load it fills the controls from GlobalSettings.Values, or with fixed
' defaults when the settings file is absent. On OK it validates, copies every control back into
' GlobalSettings.Values and writes that object to the XML file. The tree view on the left only
' chooses which tab of tbcImpostazioni is shown. The two stored passwords are kept encrypted with
' the Rijndael helper and decrypted only for display. The two proxy checkboxes enable or disable
' their text boxes and clear them when unchecked. The field m_isPageValid is shared between
' btOK_Click and the Validating handlers, which can only clear it.
Imports Bellavo.SPC.Configurator
Imports ValtaNex.Framework.Security
Imports ValtaNex.Framework.Core.Logging

Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Costructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Validity flag for one OK click: btOK_Click sets it to True, and any failing Validating
    ''' handler sets it to False. No handler sets it back to True, so it must be reset before each
    ''' round of checks.
    ''' </summary>
    Private m_isPageValid As Boolean

#Region " Private Methods "

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The file's existence only picks the branch; the values themselves come from
        ' GlobalSettings.Values. A missing file is treated as a first run and gets the defaults
        ' below.
        If System.IO.File.Exists(Application.StartupPath & "\" & Common.SETTINGS_FILE_NAME) Then
            If Not GlobalSettings.Values.Generali.CodiceAzienda Is Nothing Then _
             txtCodiceAzienda.Text = GlobalSettings.Values.Generali.CodiceAzienda
            If Not GlobalSettings.Values.Generali.Password Is Nothing Then
                Dim cipher As New Cryptography.Rijndael
                txtAuthPassword.Text = cipher.DecryptString(GlobalSettings.Values.Generali.Password)
            End If
            If Not GlobalSettings.Values.Generali.PathFolders Is Nothing Then _
             txtPathFolders.Text = GlobalSettings.Values.Generali.PathFolders
            chkCreateFolders.Checked = GlobalSettings.Values.Generali.CreateFolders
            ' A stored interval of zero or less falls back to Common.DEFAULT_INTERVALLO_VERIFICA,
            ' so the box is never left empty when the file exists.
            If GlobalSettings.Values.Generali.IntervalloVerifica > 0 Then _
             txtIntervalloVerifica.Text = GlobalSettings.Values.Generali.IntervalloVerifica.ToString Else txtIntervalloVerifica.Text = Common.DEFAULT_INTERVALLO_VERIFICA.ToString
            chkCheckDataOnStartup.Checked = GlobalSettings.Values.Generali.CheckDataOnStartup
            chkHideOnTraybar.Checked = GlobalSettings.Values.Generali.HideOnTraybar
            txtAutoUpdateURL.Text = GlobalSettings.Values.AutoUpdate.RemotePath
            chkAutoUpdateSSLFlag.Checked = GlobalSettings.Values.AutoUpdate.UseSSL
            txtURLWebService.Text = GlobalSettings.Values.ServerConnection.URLWebservice
            chkSSLFlag.Checked = GlobalSettings.Values.ServerConnection.UseSSL
            ' The proxy checkbox comes from the data rather than the stored UseProxy flag: it is
            ' ticked only for a port different from its default (Nothing) and a non-empty server
            ' name.
            If (GlobalSettings.Values.ServerConnection.ProxyPort <> Nothing) AndAlso _
               (Not GlobalSettings.Values.ServerConnection.ProxyServer Is Nothing) AndAlso _
               (GlobalSettings.Values.ServerConnection.ProxyServer <> "") Then
                chkProxyFlag.Checked = True
                txtProxyServer.Text = GlobalSettings.Values.ServerConnection.ProxyServer
                txtProxyPort.Text = GlobalSettings.Values.ServerConnection.ProxyPort.ToString
            Else
                ' CheckedChanged fires only when the value changes, so setting an unchecked box to
                ' False runs no handler; the text boxes are therefore disabled here by hand.
                chkProxyFlag.Checked = False
                txtProxyServer.Enabled = False
                txtProxyPort.Enabled = False
            End If
            ' The proxy credential section is enabled only when both user and password are
            ' non-blank after trimming. A user with no password shows as no credentials at all.
            If (Not GlobalSettings.Values.ServerConnection.ProxyUser Is Nothing) AndAlso _
               (GlobalSettings.Values.ServerConnection.ProxyUser.Trim <> "") AndAlso _
               (Not GlobalSettings.Values.ServerConnection.ProxyPassword Is Nothing) AndAlso _
               (GlobalSettings.Values.ServerConnection.ProxyPassword.Trim <> "") Then
                chkUseProxyUser.Checked = True
                txtProxyUser.Text = GlobalSettings.Values.ServerConnection.ProxyUser
                Dim cipher As New Cryptography.Rijndael
                txtProxyPass.Text = cipher.DecryptString(GlobalSettings.Values.ServerConnection.ProxyPassword)
            Else
                chkUseProxyUser.Checked = False
                txtProxyPass.Enabled = False
                txtProxyUser.Enabled = False
            End If
            chkAlertError.Checked = GlobalSettings.Values.Notify.AlertOnErrors
            chkAlertSendOrders.Checked = GlobalSettings.Values.Notify.AlertOnSendOrders
            chkAlertOrderChangeStatus.Checked = GlobalSettings.Values.Notify.AlertOnOrderChangeStatus
            chkAlertOrderDownloaded.Checked = GlobalSettings.Values.Notify.AlertOnOrderDownloaded
            chkAlertDDTDownloaded.Checked = GlobalSettings.Values.Notify.AlertOnDDTDownloaded
            chkAlertListiniDownloaded.Checked = GlobalSettings.Values.Notify.AlertOnListinoDownloaded
            chkAttivaDownloadDDT.Checked = GlobalSettings.Values.AttivazioneServizi.DownloadDDTService
            chkAttivaDownloadListini.Checked = GlobalSettings.Values.AttivazioneServizi.DownloadListiniService
            chkAttivaDownloadOrdini.Checked = GlobalSettings.Values.AttivazioneServizi.DownloadOrdersService
            chkAttivaInviaCodifica.Checked = GlobalSettings.Values.AttivazioneServizi.SendCodificaService
            chkAttivaInvioOrdini.Checked = GlobalSettings.Values.AttivazioneServizi.SendOrdersService
        Else
            chkProxyFlag.Checked = False
            txtProxyServer.Enabled = False
            txtProxyPort.Enabled = False
            chkUseProxyUser.Checked = False
            txtProxyPass.Enabled = False
            txtProxyUser.Enabled = False
            chkSSLFlag.Checked = False
            chkAutoUpdateSSLFlag.Checked = False
            chkAlertError.Checked = True
            ' The integer 120 is converted implicitly to the text "120".
            txtIntervalloVerifica.Text = 120
            chkCreateFolders.Checked = True
            ' Default web service and auto-update endpoints, with SSL left off by the two lines
            ' above.
            txtURLWebService.Text = "http://server.example/spcwebservice/spc_webservice.asmx"
            txtAutoUpdateURL.Text = "http://server.example/spcautoupdate/"
        End If

        ' Selecting the first node raises AfterSelect, which brings the Generali tab forward
        ' whatever tab the designer left selected.
        trvOptions.SelectedNode = trvOptions.Nodes(0)
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click

        ' The flag is reset first because the validators below can only clear it. A failure from
        ' an earlier click or focus change would otherwise block every later OK.
        Me.m_isPageValid = True

        ' Each validator is called directly, with null arguments, because none of them reads
        ' sender or e. All six run even after one fails, so every faulty field gets its error icon
        ' in a single click.
        txtCodiceAzienda_Validating(Nothing, Nothing)
        txtAuthPassword_Validating(Nothing, Nothing)
        txtPathFolders_Validating(Nothing, Nothing)
        txtIntervalloVerifica_Validating(Nothing, Nothing)
        txtProxyPort_Validating(Nothing, Nothing)
        txtURLWebService_Validating(Nothing, Nothing)

        ' SaveSettings gives 0 on success and -1 on failure. On failure the dialog stays open with
        ' no DialogResult set.
        If Me.m_isPageValid Then
            ' A failed save keeps the dialog open with the values typed.
            If SaveSettings() = 0 Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            MessageBox.Show(My.Resources.Messaggi.msgParametersSettingsError, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Maps the selected node's position among its siblings to a tab: 0 Generali, 1 Connessione, 2
    ''' Email, 3 AttivazioneServizi. Any other index leaves the current tab as it is. Layout is
    ''' suspended so the tab switch redraws once.
    ''' </summary>
    Private Sub trvOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvOptions.AfterSelect
        Me.SuspendLayout()
        If Not trvOptions.SelectedNode Is Nothing Then
            Select Case trvOptions.SelectedNode.Index
                Case 0 'GENERALI
                    Me.tbcImpostazioni.SelectedTab = Me.tbbGenerali

                Case 1 'Connessione Server
                    Me.tbcImpostazioni.SelectedTab = Me.tbbConnessione

                Case 2 'Gestione Email
                    Me.tbcImpostazioni.SelectedTab = Me.tbbEmail

                Case 3 ' Attivazione Servizi
                    Me.tbcImpostazioni.SelectedTab = Me.tbbAttivazioneServizi

            End Select
        End If
        Me.ResumeLayout()
    End Sub

    Private Sub btnPathFolders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPathFolders.Click
        ' The dialog opens at the path already typed. Any result other than Cancel copies the
        ' chosen folder back into the box.
        Me.foldersDialog.SelectedPath = Me.txtPathFolders.Text
        If Me.foldersDialog.ShowDialog <> DialogResult.Cancel Then Me.txtPathFolders.Text = Me.foldersDialog.SelectedPath
    End Sub

    ''' <summary>
    ''' These Validating handlers also run when focus leaves the box. They never set e.Cancel, so
    ''' focus can always move on, and an error only shows as an icon. In every message resource, "|"
    ''' is replaced by CR LF to split the tooltip over several lines.
    ''' </summary>
    Private Sub txtURLWebService_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtURLWebService.Validating
        If txtURLWebService.Text.Trim = "" Then
            errProv1.SetError(txtURLWebService, My.Resources.Messaggi.msgURLWebServiceNonSpecificato.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        Else
            errProv1.SetError(txtURLWebService, "")
        End If
    End Sub

    Private Sub txtCodiceAzienda_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCodiceAzienda.Validating
        If txtCodiceAzienda.Text.Trim = "" Then
            errProv1.SetError(txtCodiceAzienda, My.Resources.Messaggi.msgCodiceAziendaNonSpecificato.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        Else
            errProv1.SetError(txtCodiceAzienda, "")
        End If
    End Sub

    Private Sub txtAuthPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAuthPassword.Validating
        ' At least 5 characters after trimming; for example, "  abcd " trims to 4 and is rejected.
        If txtAuthPassword.Text.Trim.Length < 5 Then
            errProv1.SetError(txtAuthPassword, My.Resources.Messaggi.msgPasswordNotValid.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        Else
            errProv1.SetError(txtAuthPassword, "")
        End If
    End Sub

    Private Sub txtPathFolders_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPathFolders.Validating
        If txtPathFolders.Text.Trim = "" Then
            ' The error icon is attached to the browse button, not to the text box.
            errProv1.SetError(btnPathFolders, My.Resources.Messaggi.msgPathCartelleNonSpecificato.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        Else
            errProv1.SetError(btnPathFolders, "")
        End If
    End Sub

    Private Sub txtIntervalloVerifica_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIntervalloVerifica.Validating
        If txtIntervalloVerifica.Text.Trim = "" Then
            errProv1.SetError(txtIntervalloVerifica, My.Resources.Messaggi.msgIntervalloVerificaNonSpecificato.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(txtIntervalloVerifica.Text, "^\s*\d+\s*$") Then
            errProv1.SetError(txtIntervalloVerifica, My.Resources.Messaggi.msgIntervalloVerificaNonValido.Replace("|", Chr(13) & Chr(10)))
            Me.m_isPageValid = False
        Else
            errProv1.SetError(txtIntervalloVerifica, "")
        End If
    End Sub

    Private Sub txtProxyPort_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProxyPort.Validating
        ' An empty port is accepted, and SaveSettings then stores Nothing for it.
        If txtProxyPort.Text.Trim <> "" Then
            ' Same whole-number test as the interval. It runs only when a port was typed.
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtProxyPort.Text, "^\s*\d+\s*$") Then
                errProv1.SetError(txtProxyPort, My.Resources.Messaggi.msgProxyPortNonValida.Replace("|", Chr(13) & Chr(10)))
                Me.m_isPageValid = False
            Else
                errProv1.SetError(txtProxyPort, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every control into GlobalSettings.Values, then saves the XML file. Gives 0 once
    ''' saved and -1 when the copy or the save failed.
    ''' </summary>
    Private Function SaveSettings() As Integer
        ' Each assignment changes GlobalSettings.Values at once. If a later line throws, the
        ' earlier values stay changed in memory even though the file is not written.
        Try
            GlobalSettings.Values.Generali.CodiceAzienda = txtCodiceAzienda.Text.Trim
            Dim cipher As New Cryptography.Rijndael
            ' The password is trimmed before encryption, so leading and trailing spaces typed by
            ' the user are not kept. Load decrypts it with a new cipher object of the same type.
            GlobalSettings.Values.Generali.Password = cipher.EncryptString(txtAuthPassword.Text.Trim)
            GlobalSettings.Values.Generali.PathFolders = txtPathFolders.Text.Trim
            GlobalSettings.Values.Generali.CreateFolders = chkCreateFolders.Checked
            ' Guarantees a trailing separator; for example, "C:\SPC" is stored as "C:\SPC\".
            If Not GlobalSettings.Values.Generali.PathFolders.EndsWith("\") Then GlobalSettings.Values.Generali.PathFolders += "\"
            If txtIntervalloVerifica.Text.Trim <> "" Then _
             GlobalSettings.Values.Generali.IntervalloVerifica = CInt(txtIntervalloVerifica.Text.Trim)
            GlobalSettings.Values.Generali.CheckDataOnStartup = chkCheckDataOnStartup.Checked
            GlobalSettings.Values.Generali.HideOnTraybar = chkHideOnTraybar.Checked
            GlobalSettings.Values.AutoUpdate.RemotePath = txtAutoUpdateURL.Text
            GlobalSettings.Values.AutoUpdate.UseSSL = chkAutoUpdateSSLFlag.Checked
            GlobalSettings.Values.ServerConnection.URLWebservice = txtURLWebService.Text
            GlobalSettings.Values.ServerConnection.UseSSL = chkSSLFlag.Checked
            GlobalSettings.Values.ServerConnection.UseProxy = chkProxyFlag.Checked
            GlobalSettings.Values.ServerConnection.ProxyServer = txtProxyServer.Text
            ' An empty port becomes Nothing, which Load reads back as "no proxy" when deciding the
            ' proxy checkbox.
            If txtProxyPort.Text <> "" Then _
             GlobalSettings.Values.ServerConnection.ProxyPort = CInt(txtProxyPort.Text) Else GlobalSettings.Values.ServerConnection.ProxyPort = Nothing
            GlobalSettings.Values.ServerConnection.UseProxyUser = chkUseProxyUser.Checked
            GlobalSettings.Values.ServerConnection.ProxyUser = txtProxyUser.Text
            ' The proxy password is tested trimmed but encrypted untrimmed. A blank one is stored
            ' as an empty string, which Load treats as no credentials.
            If txtProxyPass.Text.Trim <> "" Then _
             GlobalSettings.Values.ServerConnection.ProxyPassword = cipher.EncryptString(txtProxyPass.Text) Else GlobalSettings.Values.ServerConnection.ProxyPassword = ""
            GlobalSettings.Values.Notify.AlertOnErrors = chkAlertError.Checked
            GlobalSettings.Values.Notify.AlertOnSendOrders = chkAlertSendOrders.Checked
            GlobalSettings.Values.Notify.AlertOnOrderChangeStatus = chkAlertOrderChangeStatus.Checked
            GlobalSettings.Values.Notify.AlertOnOrderDownloaded = chkAlertOrderDownloaded.Checked
            GlobalSettings.Values.Notify.AlertOnDDTDownloaded = chkAlertDDTDownloaded.Checked
            GlobalSettings.Values.Notify.AlertOnListinoDownloaded = chkAlertListiniDownloaded.Checked

            GlobalSettings.Values.AttivazioneServizi.DownloadDDTService = chkAttivaDownloadDDT.Checked
            GlobalSettings.Values.AttivazioneServizi.DownloadListiniService = chkAttivaDownloadListini.Checked
            GlobalSettings.Values.AttivazioneServizi.DownloadOrdersService = chkAttivaDownloadOrdini.Checked
            GlobalSettings.Values.AttivazioneServizi.SendCodificaService = chkAttivaInviaCodifica.Checked
            GlobalSettings.Values.AttivazioneServizi.SendOrdersService = chkAttivaInvioOrdini.Checked

            ' Written to the same startup-folder path that Load tests for. The restart message
            ' appears only after the write returns without an exception.
            GlobalSettings.SaveXML(Application.StartupPath & "\" & Common.SETTINGS_FILE_NAME)
            MessageBox.Show(My.Resources.Messaggi.msgRestartApplication, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Common.LogsManager.AddMessage(LogMessageType.lmtERROR, Ex.ToString)
            Return -1
        End Try
    End Function

    Private Sub chkProxyFlag_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProxyFlag.CheckedChanged
        ' Unchecking clears server and port and also unchecks chkUseProxyUser. That in turn fires
        ' its own handler, which clears and disables the user and password, so credentials are
        ' never left without a proxy.
        If chkProxyFlag.Checked Then
            txtProxyServer.Enabled = True
            txtProxyPort.Enabled = True
        Else
            txtProxyServer.Enabled = False
            txtProxyPort.Enabled = False
            txtProxyServer.Text = ""
            txtProxyPort.Text = ""
            chkUseProxyUser.Checked = False
        End If
    End Sub

    Private Sub chkUseProxyUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseProxyUser.CheckedChanged
        ' Unchecking wipes both boxes, so they are saved as an empty user and an empty password.
        If chkUseProxyUser.Checked Then
            txtProxyUser.Enabled = True
            txtProxyPass.Enabled = True
        Else
            txtProxyUser.Enabled = False
            txtProxyPass.Enabled = False
            txtProxyUser.Text = ""
            txtProxyPass.Text = ""
        End If
    End Sub


#End Region

End Class
