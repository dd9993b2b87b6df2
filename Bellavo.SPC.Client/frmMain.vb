' Main window of a client that, on a repeating timer, authenticates against a remote service,
' checks and uploads outgoing order files, downloads incoming orders and DDT files, and records
' every outcome in shared report objects shown in a ListView. Load prepares the controls and may
' call startOperations, which builds a System.Timers.Timer whose Elapsed handler
' CheckDataTimerEvent runs each cycle on a thread-pool thread. A cycle calls authentication first
' and only then the enabled services, in a fixed order. The UI thread and the timer thread share
' m_CheckDataTimer and m_UserStopTimer, and status bar updates and the stop request are marshalled
' back with Invoke. The tree, toolbar and menu choose which report loadReport shows in
' m_CurrReport, and its list items point back to report rows through their Tag.
Imports Bellavo.SPC.Client.Common
Imports ValtaNex.Framework.Core.Logging
Imports Bellavo.SPC.Configurator
Imports ValtaNex.Framework.Security

''' <summary>
''' Both the UI thread and the timer thread use the members of this form, so anything the timer
''' thread touches on screen goes through setStatusBar's Invoke or the StopTimerCallback delegate.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' authentication runs on the timer thread, so it hands stopTimer to Me.Invoke through this
    ''' delegate, which makes the button and menu changes run on the form's thread.
    ''' </summary>
    Public Delegate Sub StopTimerCallback()

    ''' <summary>
    ''' startOperations replaces this timer on every start. stopTimer switches it off on the UI
    ''' thread, while CheckDataTimerEvent switches it off and back on from the pool thread.
    ''' </summary>
    Private m_CheckDataTimer As System.Timers.Timer
    ''' <summary>
    ''' This is the report the ListView was last filled from, and each item's Tag is a row index
    ''' into its Table. It stays Nothing until the first loadReport in Load.
    ''' Report.TipoReport.Corrente reloads it without changing which report it is.
    ''' </summary>
    Private m_CurrReport As Report = Nothing
    ''' <summary>
    ''' Only the last notifier is kept. Each notification creates a new Notifier and overwrites this
    ''' field, so nothing else reads an earlier one.
    ''' </summary>
    Private m_Notifier As Notifier
    ''' <summary>
    ''' True means that checking is stopped, either by the user or because it was never started.
    ''' Only startOperations sets it back to False. The Finally block of CheckDataTimerEvent reads
    ''' it to decide whether to re-enable the timer after a cycle.
    ''' </summary>
    Private m_UserStopTimer As Boolean

    ''' <summary>
    ''' Every report is saved before the form closes, whether the close comes from the menu, the
    ''' tray icon or the window's close box. The wait cursor covers the time the save takes.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        SaveAllReports()
    End Sub

    ''' <summary>
    ''' The order of steps matters. The general report and the Ready status are set before the
    ''' FatalError check, so even a disabled form shows the general report. The automatic start
    ''' comes after that, so its first cycle finds a report already loaded.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Apro il nodo "Report"
        trwFolders.Nodes(0).Expand()

        'disabilito tasto ferma
        tsbStop.Enabled = False
        ' No timer runs yet, so stopping is disabled. startOperations enables both stop controls
        ' and stopTimer disables them again.
        tsmiArresta.Enabled = False

        'Carico report generale
        loadReport(Report.TipoReport.Generale)

        'Status bar
        setStatusBar(StatusBarType.Ready)

        ' When FatalError is set, disableForm locks the controls and the method returns early.
        ' This skips both the automatic start and the company code in the title.
        If FatalError Then
            disableForm()
            Exit Sub
        End If

        'Modalità di avvio
        If GlobalSettings.Values.Generali.CheckDataOnStartup Then
            'Lancio controllo dati automatico
            tsbStart_Click(Nothing, Nothing)
        Else
            'Setto flag di uscita utente per impedire l'avvio automatico
            m_UserStopTimer = True
        End If

        'Visualizzo codice azienda nel titolo della maschera.
        If Not GlobalSettings.Values.Generali.CodiceAzienda = "" Then
            ' The code is appended to the title the form already has. Load runs once per form, so
            ' it is added only once.
            Me.Text &= "   -   " & "Codice Azienda: " & GlobalSettings.Values.Generali.CodiceAzienda
        End If
    End Sub

    ''' <summary>
    ''' This turns off the tree, the report toolbar, start and stop, and the update check. Settings,
    ''' About and Exit are not in this list and stay usable.
    ''' </summary>
    Private Sub disableForm()
        trwFolders.Enabled = False
        tspReport.Enabled = False
        tsbStart.Enabled = False
        tsbStop.Enabled = False
        tsmiAvvia.Enabled = False
        tsmiArresta.Enabled = False
        tsmiCheckNewData.Enabled = False
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Hidden to the tray only when HideOnTraybar is set. tsmiNotifyMostra, or a double click
        ' on the icon, brings the form back and hides the icon again. While the icon is shown the
        ' form is already hidden, and Mono, still minimized, raises Resize as Mostra shows it.
        If Me.WindowState = FormWindowState.Minimized AndAlso GlobalSettings.Values.Generali.HideOnTraybar AndAlso Not nfiMain.Visible Then
            ' The icon is shown before the form is hidden, so the tray icon stays as the way back
            ' to the form.
            nfiMain.Visible = True
            Me.Visible = False
        End If
    End Sub

#Region " Eventi tasti e voci di menù "

    ''' <summary>
    ''' Load and tsmiAvvia also call this handler with Nothing for both arguments, so it must not
    ''' read sender or e.
    ''' </summary>
    Private Sub tsbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStart.Click
        startOperations()
    End Sub

    ''' <summary>
    ''' The toolbar button and tsmiArresta_Click both lead to the same stopTimer.
    ''' </summary>
    Private Sub tsbStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStop.Click
        stopTimer()
    End Sub

    ''' <summary>
    ''' The dialog is modal and is disposed once it closes. The check interval is read only in
    ''' startOperations, so a changed interval applies from the next start.
    ''' </summary>
    Private Sub tsbImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImpostazioni.Click
        Dim frmSetting As New frmSettings
        frmSetting.ShowDialog(Me)
        frmSetting.Dispose()
    End Sub

    ''' <summary>
    ''' A modal dialog, disposed as soon as it closes. tsmiProductInfo also opens it.
    ''' </summary>
    Private Sub tsbAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAbout.Click
        Dim frmAbout As New frmAbout
        frmAbout.ShowDialog(Me)
        frmAbout.Dispose()
    End Sub

    ''' <summary>
    ''' The node text is lowercased and matched to a report type. Any other text, such as the root
    ''' node, matches no case, and the report already shown stays in place.
    ''' </summary>
    Private Sub trwFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trwFolders.AfterSelect
        Select Case trwFolders.SelectedNode.Text.ToLower
            Case "generale"
                loadReport(Report.TipoReport.Generale)
            Case "ordini inviati"
                loadReport(Report.TipoReport.OrdiniInviati)
            Case "ordini scaricati"
                loadReport(Report.TipoReport.OrdiniScaricati)
            Case "ddt scaricati"
                loadReport(Report.TipoReport.DDTScaricati)
            Case "listini scaricati"
                loadReport(Report.TipoReport.ListiniScaricati)
            Case "invio codifica"
                loadReport(Report.TipoReport.CodificaCliente)
        End Select
    End Sub

    ''' <summary>
    ''' m_CurrReport is already set when this runs, because Load assigns it. loadReport shows this
    ''' button only when FilesFolder is not empty, and the same test is repeated here.
    ''' </summary>
    Private Sub tsbOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpenFolder.Click
        If Not m_CurrReport.FilesFolder = "" Then
            ' Mono's shell execute hands no folder to the desktop on Linux, so there the folder goes
            ' to xdg-open itself, with its separators made native.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' The full path is wrapped in quotes so that a folder whose name contains spaces
                ' reaches xdg-open as a single argument.
                System.Diagnostics.Process.Start("xdg-open", """" & IO.Path.GetFullPath(m_CurrReport.FilesFolder) & """")
            Else
                ' On other platforms the folder path goes straight to Process.Start, and the shell
                ' opens it.
                System.Diagnostics.Process.Start(m_CurrReport.FilesFolder)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Delete key takes the same path as the delete button, confirmation included. Other keys
    ''' do nothing here.
    ''' </summary>
    Private Sub lswMessages_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lswMessages.KeyUp
        If e.KeyData = Keys.Delete Then
            tsbEliminaReport_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Menu item that mirrors the About button.
    ''' </summary>
    Private Sub tsmiProductInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiProductInfo.Click
        tsbAbout_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Menu item that mirrors the start button, including the button's enable and disable changes.
    ''' </summary>
    Private Sub tsmiAvvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAvvia.Click
        tsbStart_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Menu item that stops the timer in the same way as tsbStop.
    ''' </summary>
    Private Sub tsmiArresta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiArresta.Click
        stopTimer()
    End Sub

    Private Sub tsmiEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiEsci.Click
        ' Close raises FormClosing, which saves every report. Choosing No leaves the form open and
        ' the timer running.
        If MessageBox.Show(My.Resources.Messaggi.msgExitConfirm, "SPC-Client", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Menu item that opens the same settings dialog as the toolbar.
    ''' </summary>
    Private Sub tsmiImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImpostazioni.Click
        tsbImpostazioni_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs the update check on the UI thread, and the form stays busy until it finishes.
    ''' </summary>
    Private Sub tsmiCheckNewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCheckNewData.Click
        checkUpdates()
    End Sub

    ''' <summary>
    ''' An empty list asks nothing. After confirmation the report is emptied, saved and redrawn
    ''' through tsbRefreshReport_Click, so the list and the lblNumMessaggi count show the change.
    ''' </summary>
    Private Sub tsbResetReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbResetReport.Click
        If lswMessages.Items.Count > 0 AndAlso MessageBox.Show(My.Resources.Messaggi.msgConfirmResetReport, "SPC-Client", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            m_CurrReport.Clear()
            m_CurrReport.Save()
            tsbRefreshReport_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Corrente leaves m_CurrReport as it is, so this only redraws the list and the count from its
    ''' current rows.
    ''' </summary>
    Private Sub tsbRefreshReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefreshReport.Click
        loadReport(Report.TipoReport.Corrente)
    End Sub

    ''' <summary>
    ''' loadReport fills the list from the last row down, and SelectedItems follows list order. The
    ''' Tags therefore come as descending row indices, for example 7, 4, 2, so each RemoveAt gets a
    ''' higher index than the next one.
    ''' </summary>
    Private Sub tsbEliminaReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEliminaReport.Click
        Dim itm As ListViewItem

        If lswMessages.SelectedItems.Count > 0 AndAlso MessageBox.Show(My.Resources.Messaggi.msgConfirmDeleteReportItems, "SPC-Client", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each itm In lswMessages.SelectedItems
                ' The Tag holds the row index as text, and CType turns it back into an Integer for
                ' RemoveAt.
                m_CurrReport.RemoveAt(CType(itm.Tag, Integer))
            Next
            'salvo il report
            m_CurrReport.Save()
            'Ricarico
            tsbRefreshReport_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The detail opens only when exactly one item is selected. With several selected, a warning is
    ''' shown. With none, nothing happens.
    ''' </summary>
    Private Sub lswMessages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lswMessages.DoubleClick
        Dim frmDetail As frmNotificationItem

        If lswMessages.SelectedItems.Count > 0 Then
            If lswMessages.SelectedItems.Count = 1 Then
                'Carico dettaglio messaggio
                frmDetail = New frmNotificationItem
                frmDetail.Owner = Me
                ' This is the row behind the first selected item, and exactly one item is selected
                ' here.
                frmDetail.CurrItem = GetSelectedMessage()
                frmDetail.ShowDialog()
                frmDetail.Dispose()
            Else
                'E' selezionato più di un elemento. Si può visualizzare il dettaglio di una sola volta
                MessageBox.Show(My.Resources.Messaggi.msgShowNotifyWarning, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This needs at least one selected item and needs m_CurrReport to still be the report the list
    ''' was built from. Every edit path calls tsbRefreshReport_Click so that the Tags keep matching
    ''' the rows.
    ''' </summary>
    Public Function GetSelectedMessage() As DataRow
        GetSelectedMessage = m_CurrReport.Table.Rows(CType(lswMessages.SelectedItems(0).Tag, Integer))
    End Function

    ''' <summary>
    ''' Visible is set while the icon is still shown, so a Resize raised by that step finds nfiMain
    ''' visible and does not hide the form again. The icon is hidden only after that.
    ''' </summary>
    Private Sub tsmiNotifyMostra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiNotifyMostra.Click
        Me.Visible = True
        nfiMain.Visible = False
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Unlike tsmiEsci, this exit asks for no confirmation. FormClosing still saves the reports.
    ''' </summary>
    Private Sub tsmiNotifyEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiNotifyEsci.Click
        ' Hidden first: under Mono an icon still shown at exit can hang the finalizer.
        nfiMain.Visible = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' A double click on the tray icon restores the form through the same steps as the Mostra menu
    ''' item.
    ''' </summary>
    Private Sub nfiMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nfiMain.DoubleClick
        tsmiNotifyMostra_Click(Nothing, Nothing)
    End Sub
#End Region

#Region " Avvio/stop timer e controllo nuovi dati "

    ''' <summary>
    ''' This is Public and is called from both the UI thread and the timer thread. Each case clears
    ''' the strip and rebuilds it from empty. Ready adds only the idle icon, and Working adds the
    ''' busy icon and a text item.
    ''' </summary>
    Public Sub setStatusBar(ByVal status As StatusBarType)

        ' The check timer's ticks come on a thread-pool thread: the strip is changed on the form's
        ' thread.
        If Me.InvokeRequired Then
            ' Invoke blocks the timer thread until the form's thread has run this same method
            ' again. On that second call InvokeRequired is False, so the body runs there.
            Me.Invoke(New Action(Of StatusBarType)(AddressOf setStatusBar), status)
            Exit Sub
        End If

        ' While the form is minimized or hidden in the tray, nothing changes here. A cycle that
        ' runs in that time leaves the strip as it was.
        If Not Me.WindowState = FormWindowState.Minimized Then
            Select Case status
                Case StatusBarType.Ready
                    Me.StatusStrip.Items.Clear()
                    ' Bitmap(Type, String) loads the image from the resources embedded in the
                    ' assembly of the form's type, scoped by that type's namespace.
                    Me.StatusStrip.Items.Add(New Bitmap(Me.GetType, "status_icon.gif"))
                    Me.statusText.Text = ""
                Case StatusBarType.Working
                    Me.StatusStrip.Items.Clear()
                    Me.StatusStrip.Items.Add(New Bitmap(Me.GetType, "status_iconBusy.gif"))
                    Me.StatusStrip.Items.Add(" Controllo dati in corso ....")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This runs only on the UI thread: from the button, from the menu, or through Invoke from
    ''' authentication. Turning the timer off stops future ticks. A cycle already running still
    ''' finishes, and its Finally finds m_UserStopTimer True and leaves the timer off.
    ''' </summary>
    Private Sub stopTimer()
        'Ferma il timer
        m_CheckDataTimer.Enabled = False
        'Setta flag arresto utente
        m_UserStopTimer = True
        'Abilita aggiorna
        tsbStart.Enabled = True
        tsmiAvvia.Enabled = True
        'Disabilita arresta
        tsbStop.Enabled = False
        tsmiArresta.Enabled = False
        'Status bar
        setStatusBar(StatusBarType.Ready)
    End Sub

    ''' <summary>
    ''' The start controls are disabled before the timer is built, so a second click cannot start a
    ''' second timer while this one is set up.
    ''' </summary>
    Private Sub startOperations()
        Dim secCheckData As Integer

        'Disabilita aggiorna e abilita arresta
        tsbStart.Enabled = False
        tsmiAvvia.Enabled = False
        tsbStop.Enabled = True
        tsmiArresta.Enabled = True

        'Setto intervallo di verifica
        secCheckData = 0

        If GlobalSettings.Values.Generali.IntervalloVerifica > 0 Then
            secCheckData = GlobalSettings.Values.Generali.IntervalloVerifica
        Else
            secCheckData = DEFAULT_INTERVALLO_VERIFICA
        End If
        ' The interval is in milliseconds. A setting of 0 or less falls back to 30 s = 30000 ms,
        ' and a setting of 120 gives 120000 ms. The first cycle runs only after one full interval,
        ' also when started at load. Settings above 2147483 seconds overflow the Integer product
        ' and throw. The timer of the last start, stopped by now, is released.
        If m_CheckDataTimer IsNot Nothing Then m_CheckDataTimer.Dispose()
        m_CheckDataTimer = New System.Timers.Timer(secCheckData * 1000)
        ' The handler is attached to the new timer only. SynchronizingObject is not set, so
        ' Elapsed is raised on a thread-pool thread, and each cycle's UI access goes through
        ' Invoke.
        AddHandler m_CheckDataTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf CheckDataTimerEvent)
        m_CheckDataTimer.Enabled = True

        'Flag di uscita
        m_UserStopTimer = False

    End Sub

    ''' <summary>
    ''' The timer is switched off first so that the next interval cannot start a second cycle while
    ''' this one runs. The Finally switches it back on, which restarts the count. With a 30 s
    ''' interval and a 10 s cycle, cycles therefore start about 40 s apart.
    ''' </summary>
    Private Sub CheckDataTimerEvent(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim authResult As Integer

        Try
            'Blocca timer
            m_CheckDataTimer.Enabled = False

            'Status bar
            setStatusBar(StatusBarType.Working)

            'Autenticazione
            authResult = authentication()

            ' authentication returns 1, 0 or -1, and the services run only on 1. The loaded check,
            ' the processed check and the upload run together under SendOrdersService. Order and
            ' DDT downloads have their own flags and do not depend on that flag.
            If authResult > 0 Then
                '-----------------------------------
                'OPERAZIONI CLIENTE VERSO BELLAVO SPA
                '-----------------------------------

                If GlobalSettings.Values.AttivazioneServizi.SendOrdersService Then
                    'Verifica stato dei documenti LOADED
                    checkLoadedOrders()
                    'Verifica stato dei documenti PROCESSED
                    checkProcessedOrders()
                    'Invio messaggi in uscita
                    sendOrders()
                End If

                '-----------------------------------
                'OPERAZIONI BELLAVO SPA VERSO CLIENTE
                '-----------------------------------

                'Scaricamento ordini
                If GlobalSettings.Values.AttivazioneServizi.DownloadOrdersService Then
                    ' Incoming orders are fetched in the same cycle, after the outgoing work,
                    ' whenever DownloadOrdersService is on.
                    downloadOrders()
                End If

                'Scaricamento DDT
                If GlobalSettings.Values.AttivazioneServizi.DownloadDDTService Then
                    ' DDT files are downloaded last in the cycle, when DownloadDDTService is on.
                    downloadDDT()
                End If
            End If

        Catch ex As Exception
            'Errore di tipo generico/connessione
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            'Riabilito il timer se l'utente non ha premuto il tasto arresta.
            If Not m_UserStopTimer Then m_CheckDataTimer.Enabled = True
            'Status bar
            setStatusBar(StatusBarType.Ready)
        End Try
    End Sub

#End Region

#Region " Autenticazione "
    ''' <summary>
    ''' The result is 1 when the service result is above 0. It is 0 when the service reports a
    ''' failure: 0 means the credentials were refused and a negative value means a generic error. It
    ''' is -1 when the call throws. Every non-1 outcome adds a report entry. Only the exception also
    ''' stops the timer.
    ''' </summary>
    Private Function authentication() As Integer

        Dim authConnectionRes As Integer
        Dim myWS As ServiceInterface = Nothing
        Dim errDesc As String = ""

        Try

            myWS = New ServiceInterface
            ' The company code and password come from the settings at every cycle. errDesc carries
            ' the service's description into the report detail and the log.
            authConnectionRes = myWS.Athenticate(GlobalSettings.Values.Generali.CodiceAzienda, GlobalSettings.Values.Generali.Password, errDesc)

            If authConnectionRes > 0 Then
                'Esito positivo
                Return 1
            Else
                'Errore nella connessione
                If authConnectionRes = 0 Then
                    'Autenticazione fallita
                    ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, My.Resources.Messaggi.msgAuthenticationFailed, errDesc)
                    ' For a refused login the log gets only the resource message, while the report
                    ' entry also records errDesc as its detail.
                    LogsManager.AddMessage(LogMessageType.lmtERROR, My.Resources.Messaggi.msgAuthenticationFailed)
                    If GlobalSettings.Values.Notify.AlertOnErrors Then
                        m_Notifier = New Notifier(NotifyPopupType.Errore)
                        m_Notifier.ShowNotifierOnThread("", My.Resources.Messaggi.msgAuthenticationFailed)
                    End If
                Else
                    'Errore generico
                    ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, My.Resources.Messaggi.msgAuthenticationGenericError, errDesc)
                    ' For a generic error the log records errDesc itself, and the report uses the
                    ' generic resource title.
                    LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                    If GlobalSettings.Values.Notify.AlertOnErrors Then
                        m_Notifier = New Notifier(NotifyPopupType.Errore)
                        m_Notifier.ShowNotifierOnThread("", My.Resources.Messaggi.msgAuthenticationGenericError)
                    End If
                End If

                'Aggiorno valore di uscita
                Return 0
            End If

        Catch ex As Exception
            ' This runs on the timer thread, so the message box blocks this cycle until the user
            ' closes it, and only then is the timer stopped.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
            ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, My.Resources.Messaggi.msgAuthenticationGenericError, ex.ToString)
            ' stopTimer sets m_UserStopTimer before CheckDataTimerEvent's Finally runs, so the
            ' timer stays off until the user starts it again.
            Me.Invoke(New StopTimerCallback(AddressOf stopTimer))
            MessageBox.Show("L'errore ha provocato l'arresto della procedura di controllo dati", "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            'Errore
            Return -1

        Finally
            ' The service object is created per call and disposed on every path: success, failure
            ' and exception.
            If Not myWS Is Nothing Then myWS.Dispose()
        End Try

    End Function
#End Region

#Region " Invio messaggi "
    ''' <summary>
    ''' Each outgoing order file listed by DocumentManager is uploaded with one shared
    ''' ServiceInterface. Every file has its own Try, so a failure is reported and the loop goes on
    ''' with the next file. The outer Catch covers getting the list and creating the service.
    ''' </summary>
    Private Sub sendOrders()

        Dim da As DocumentManager = Nothing
        Dim errDesc As String
        Dim filesList() As String = Nothing
        Dim ws As ServiceInterface = Nothing
        Dim res As Integer
        Dim tmpTitle As String
        Dim tmpDesc As String
        Dim filePath As String

        errDesc = ""

        Try

            da = New DocumentManager

            'invio soltanto i file effettivamente ordini
            filesList = da.Orders_GetItemsToSend()

            ' A list that is Nothing or empty skips the service entirely. The Finally then has
            ' nothing to dispose.
            If Not filesList Is Nothing AndAlso filesList.Length > 0 Then
                'Invio documenti
                ws = New ServiceInterface()

                For Each filePath In filesList
                    tmpTitle = ""
                    tmpDesc = ""
                    Try

                        ' A result of 0 or below counts as a failed upload, as in the other
                        ' per-item calls.
                        res = ws.Ordine_Upload(filePath, errDesc)

                        If res <= 0 Then
                            'Errore durante l'invio
                            tmpTitle = "Errore nell'invio del file '" & IO.Path.GetFileName(filePath) & "'"
                            tmpDesc = errDesc
                            ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                            If GlobalSettings.Values.Notify.AlertOnErrors Then
                                m_Notifier = New Notifier(NotifyPopupType.Errore)
                                m_Notifier.ShowNotifierOnThread("", tmpTitle)
                            End If
                        Else
                            'Invio avvenuto con successo
                            tmpTitle = "File '" & IO.Path.GetFileName(filePath) & "' inviato correttamente al server"
                            tmpDesc = ""
                            ' The local status changes to Inviato only after a positive upload
                            ' result, and this happens before the report entry and the
                            ' notification.
                            da.Orders_ChangeStatus(StatiOrdine.Inviato, filePath)
                            ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Informazione, tmpTitle, tmpDesc)
                            If GlobalSettings.Values.Notify.AlertOnSendOrders Then
                                m_Notifier = New Notifier(NotifyPopupType.Informazione)
                                m_Notifier.ShowNotifierOnThread("", tmpTitle)
                            End If
                        End If

                    Catch ex As Exception
                        'Errore nell'invio
                        tmpTitle = "Errore nell'invio del file '" & IO.Path.GetFileName(filePath) & "'"
                        ' The report keeps only ex.Message, while the log below gets the full
                        ' ex.ToString with its stack trace.
                        tmpDesc = ex.Message
                        ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                        LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                            m_Notifier.ShowNotifierOnThread("", tmpTitle)
                        End If
                    End Try
                Next

            End If

        Catch ex As Exception
            ' A failure here ends the whole upload pass. The message box runs on the timer thread
            ' and holds the cycle until it is dismissed.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            If Not ws Is Nothing Then ws.Dispose()
        End Try
    End Sub
#End Region

#Region " Verifica stato ordini elaborati "

    ''' <summary>
    ''' Each file DocumentManager lists as waiting for processing is asked about once. A positive
    ''' result with fileStatus 1 moves it to Processato and reports it. Any other fileStatus leaves
    ''' the file unchanged and adds no entry. A result of 0 or below, or an exception, adds an error
    ''' entry.
    ''' </summary>
    Private Sub checkProcessedOrders()

        Dim da As DocumentManager = Nothing
        Dim errDesc As String
        Dim filesList() As String = Nothing
        Dim ws As ServiceInterface = Nothing
        Dim res As Integer

        errDesc = ""

        Try
            Dim filePath As String

            da = New DocumentManager
            filesList = da.Orders_GetItemsToProcess()

            If Not filesList Is Nothing AndAlso filesList.Length > 0 Then
                'Verifico lo stato dei file
                ws = New ServiceInterface()

                For Each filePath In filesList

                    Dim tmpTitle As String = ""
                    Dim tmpMessage As String = ""
                    Dim tmpDesc As String = ""
                    ' These are declared inside the loop with initial values, so every file starts
                    ' with fileStatus 0 and empty texts, and a value left by the previous file
                    ' cannot carry over.
                    Dim fileStatus As Integer = 0

                    Try
                        'Verifico lo stato del file online
                        res = ws.Ordine_CheckProcessed(filePath, fileStatus, errDesc)

                        If res <= 0 Then
                            'Errore durante la verifica stato
                            tmpTitle = "Errore durante la verifica del file '" & IO.Path.GetFileName(filePath) & "'"
                            tmpMessage = My.Resources.Messaggi.msgCheckOrderStatusError
                            tmpDesc = errDesc
                            ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                            ' The log gets errDesc, and the notification shows the generic
                            ' resource message, not the file title.
                            LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                            If GlobalSettings.Values.Notify.AlertOnErrors Then
                                m_Notifier = New Notifier(NotifyPopupType.Errore)
                                m_Notifier.ShowNotifierOnThread("", tmpMessage)
                            End If
                        Else
                            ' Only fileStatus 1 changes anything. A file with any other status is
                            ' skipped quietly, with its status left unchanged.
                            If fileStatus = 1 Then
                                'Cambio lo stato del file
                                da.Orders_ChangeStatus(StatiOrdine.Processato, filePath)
                                tmpTitle = "File '" & IO.Path.GetFileName(filePath) & "' processato correttamente dal server"
                                tmpMessage = My.Resources.Messaggi.msgOrderProcessConfirm
                                tmpDesc = ""
                                ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Informazione, tmpTitle, tmpDesc)
                                If GlobalSettings.Values.Notify.AlertOnOrderChangeStatus Then
                                    m_Notifier = New Notifier(NotifyPopupType.Informazione)
                                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        'Errore
                        tmpTitle = "Errore durante la verifica del file '" & IO.Path.GetFileName(filePath) & "'"
                        tmpMessage = My.Resources.Messaggi.msgCheckOrderStatusError
                        tmpDesc = ex.Message
                        ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                        LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                        End If
                    End Try
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            If Not ws Is Nothing Then ws.Dispose()
        End Try
    End Sub
#End Region

#Region " Verifica stato ordini caricati "

    ''' <summary>
    ''' Ordine_CheckLoaded fills fileStatus, orderNoArr and errDescArr for each file. Status -1
    ''' marks the file Errato. Status 1 marks it Parziale with an error entry. A status above 1
    ''' marks it Caricato. Status 0 changes nothing. For any positive status, each order number then
    ''' gets its own entry, read at the same index of errDescArr.
    ''' </summary>
    Private Sub checkLoadedOrders()

        Dim da As DocumentManager = Nothing
        Dim filesList() As String = Nothing
        Dim ws As ServiceInterface = Nothing
        Dim res As Integer

        Try
            Dim filePath, tmpTitle, tmpMessage, tmpDesc As String
            Dim fileStatus As Integer
            Dim errDescArr() As String = {}
            Dim orderNoArr() As String = {}
            Dim k As Integer

            da = New DocumentManager
            filesList = da.Orders_GetItemsToLoad()

            If Not filesList Is Nothing AndAlso filesList.Length > 0 Then
                'Verifico lo stato dei file
                ws = New ServiceInterface()

                For Each filePath In filesList

                    tmpTitle = ""
                    tmpMessage = ""
                    tmpDesc = ""
                    ' fileStatus is reset to 0 for each file, so a call that leaves it unset takes
                    ' the do-nothing branch and not the previous file's status.
                    fileStatus = 0

                    Try
                        'Verifico lo stato del file online
                        res = ws.Ordine_CheckLoaded(filePath, fileStatus, orderNoArr, errDescArr)

                        ' On a failed call the detail and the log use the first element of
                        ' errDescArr.
                        If res <= 0 Then
                            'Errore durante la verifica stato
                            tmpTitle = "Errore durante la verifica del file '" & IO.Path.GetFileName(filePath) & "'"
                            tmpMessage = My.Resources.Messaggi.msgCheckOrderLoadError
                            tmpDesc = errDescArr(0)
                            LogsManager.AddMessage(LogMessageType.lmtERROR, errDescArr(0))
                            ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                            If GlobalSettings.Values.Notify.AlertOnErrors Then
                                m_Notifier = New Notifier(NotifyPopupType.Errore)
                                m_Notifier.ShowNotifierOnThread("", tmpMessage)
                            End If

                        Else
                            ' The load failed: the file is marked Errato and its detail comes from
                            ' errDescArr(0). No per-order entries follow.
                            If fileStatus = -1 Then
                                'c'e' stato un errore nel caricamento.
                                da.Orders_ChangeStatus(StatiOrdine.Errato, filePath)
                                tmpTitle = "Errore durante il caricamento del file '" & IO.Path.GetFileName(filePath) & "'"
                                tmpMessage = My.Resources.Messaggi.msgCheckOrderLoadError
                                tmpDesc = errDescArr(0)
                                ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                                If GlobalSettings.Values.Notify.AlertOnErrors Then
                                    m_Notifier = New Notifier(NotifyPopupType.Errore)
                                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                End If

                            ElseIf fileStatus > 0 Then
                                'Il caricamento è andato a buon fine
                                If fileStatus = 1 Then
                                    'Caricamento parziale del file
                                    da.Orders_ChangeStatus(StatiOrdine.Parziale, filePath)
                                    tmpTitle = "File '" & IO.Path.GetFileName(filePath) & "' caricato parzialmente. Verificare gli ordini errati"
                                    tmpMessage = My.Resources.Messaggi.msgCheckOrderLoadError
                                    tmpDesc = ""
                                    ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                                Else
                                    ' A status above 1 means a full load. The per-order loop below
                                    ' still runs and reports each order.
                                    da.Orders_ChangeStatus(StatiOrdine.Caricato, filePath)
                                End If

                                'Aggiorno report
                                For k = 0 To orderNoArr.Length - 1
                                    ' A description that is blank after Trim means that order
                                    ' loaded. Anything else becomes that order's error detail.
                                    If errDescArr(k).Trim = "" Then
                                        tmpTitle = "L'ordine con n° Bellavo '" & orderNoArr(k) & "' presente nel file '" & IO.Path.GetFileName(filePath) & "' è stato caricato correttamente "
                                        tmpMessage = My.Resources.Messaggi.msgOrderLoadConfirm
                                        tmpDesc = ""
                                        ' Only successful orders pass the order number as the
                                        ' extra AddMessage argument. The error entries leave it
                                        ' out.
                                        ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Informazione, tmpTitle, tmpDesc, orderNoArr(k))
                                        If GlobalSettings.Values.Notify.AlertOnOrderChangeStatus Then
                                            m_Notifier = New Notifier(NotifyPopupType.Informazione)
                                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                        End If
                                    Else
                                        tmpTitle = "Errore nel caricamento di un ordine presente nel file '" & IO.Path.GetFileName(filePath) & "'"
                                        tmpMessage = My.Resources.Messaggi.msgCheckOrderLoadError
                                        tmpDesc = errDescArr(k)
                                        ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                        End If
                                    End If
                                Next
                            End If
                        End If

                    Catch ex As Exception
                        'Errore
                        tmpTitle = "Errore durante la verifica del file '" & IO.Path.GetFileName(filePath) & "'"
                        ' Any exception in a file's check, including one inside the per-order
                        ' loop, is reported once for the whole file, and the loop moves on to the
                        ' next file.
                        tmpMessage = My.Resources.Messaggi.msgCheckOrderLoadError
                        tmpDesc = ex.Message
                        ReportOrdiniInviati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                        LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                        End If
                    End Try
                Next

            End If

        Catch ex As Exception
            ' This covers getting the list and creating the service. The rest of the files are not
            ' checked in this cycle.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            If Not ws Is Nothing Then ws.Dispose()
        End Try
    End Sub
#End Region

#Region " Scaricamento ordini "

    ''' <summary>
    ''' Ordini_DownloadList fills three parallel arrays read at the same index. listCustomerNo holds
    ''' the customer number text used in the messages, listOrderNo is used to download and listIDs
    ''' is used to mark the order as downloaded. The length of listCustomerNo drives the loop, so
    ''' the other two must be at least as long.
    ''' </summary>
    Private Sub downloadOrders()

        Dim da As DocumentManager = Nothing
        Dim ws As ServiceInterface = Nothing
        Dim res As Integer
        Dim listCustomerNo() As String = Nothing
        Dim listIDs() As String = Nothing
        Dim listOrderNo() As String = Nothing
        Dim errDesc As String = ""
        Dim tmpDesc As String = ""
        Dim tmpTitle As String = ""
        Dim tmpMessage As String = ""

        Try

            da = New DocumentManager
            ws = New ServiceInterface

            ' The three arrays are filled by the service. errDesc is read only when the result is
            ' negative.
            res = ws.Ordini_DownloadList(listCustomerNo, listIDs, listOrderNo, errDesc)

            ' Only a negative result counts as an error here, while the per-item calls also treat
            ' 0 as one. Processing goes on with whatever listCustomerNo holds.
            If res < 0 Then
                tmpTitle = My.Resources.Messaggi.msgCheckFilesToDownloadError
                tmpMessage = My.Resources.Messaggi.msgCheckFilesToDownloadError
                tmpDesc = errDesc
                LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                ReportOrdiniScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                If GlobalSettings.Values.Notify.AlertOnErrors Then
                    m_Notifier = New Notifier(NotifyPopupType.Errore)
                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                End If
            End If

            ' Exit Sub inside the Try still runs the Finally, so the service is disposed on this
            ' path too.
            If listCustomerNo Is Nothing OrElse listCustomerNo.Length = 0 Then Exit Sub

            Dim i As Integer
            Dim buffer() As Byte
            Dim fileName As String

            ' Example: with three customer numbers, i runs from 0 to 2 and reads listOrderNo(i)
            ' and listIDs(i) at the same index.
            For i = 0 To listCustomerNo.Length - 1

                ' The buffer and file name are reset for each item, so a failed or empty download
                ' cannot save the previous order's bytes.
                buffer = Nothing
                fileName = ""

                Try
                    ' The order number selects the document. buffer and fileName come back from
                    ' the service and are used only on a positive result.
                    res = ws.Ordine_Download(listOrderNo(i), buffer, fileName, errDesc)

                    If res <= 0 Then
                        tmpTitle = "Errore del server durante il download dell'ordine n° Bellavo '" & listOrderNo(i) & "' e numero cliente " & listCustomerNo(i)
                        tmpMessage = My.Resources.Messaggi.msgOrderDownloadError
                        tmpDesc = errDesc
                        LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                        ReportOrdiniScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc, listOrderNo(i))
                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                        End If
                    Else
                        ' A positive result with no buffer saves nothing, adds no report entry and
                        ' does not mark the order as downloaded.
                        If Not buffer Is Nothing Then
                            'salvo il file
                            da.Orders_SaveFile(buffer, fileName)

                            ' The success entry is written after the file is saved. If
                            ' Orders_SaveFile throws, control goes to the Catch and the order is
                            ' never marked as downloaded.
                            tmpTitle = "Ordine con n° Bellavo '" & listOrderNo(i) & "' e numero cliente " & listCustomerNo(i) & " scaricato correttamente dal server"
                            tmpMessage = My.Resources.Messaggi.msgOrderDownloadConfirm
                            tmpDesc = ""
                            ReportOrdiniScaricati.AddMessage(Report.TipoMessaggio.Informazione, tmpTitle, tmpDesc, listOrderNo(i))
                            If GlobalSettings.Values.Notify.AlertOnOrderDownloaded Then
                                m_Notifier = New Notifier(NotifyPopupType.Informazione)
                                m_Notifier.ShowNotifierOnThread("", tmpMessage)
                            End If

                            'Lo marco come scaricato
                            res = ws.Ordine_SetDownloaded(listIDs(i), errDesc)

                            ' Marking uses the matching id from listIDs. If marking fails, the
                            ' file is already saved and reported, and only this error is added.
                            If res <= 0 Then
                                tmpTitle = "Errore durante la modifica dello stato dell'ordine n° " & listCustomerNo(i)
                                tmpMessage = My.Resources.Messaggi.msgEditOrderStatusError
                                tmpDesc = errDesc
                                LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                                ReportOrdiniScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc, listOrderNo(i))
                                If GlobalSettings.Values.Notify.AlertOnErrors Then
                                    m_Notifier = New Notifier(NotifyPopupType.Errore)
                                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' This title uses the customer number, and unlike the entries above it passes
                    ' no order number to AddMessage.
                    tmpTitle = "Errore durante il download dell'ordine n° " & listCustomerNo(i)
                    tmpMessage = My.Resources.Messaggi.msgOrderDownloadError
                    tmpDesc = ex.Message
                    ReportOrdiniScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                    LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                    If GlobalSettings.Values.Notify.AlertOnErrors Then
                        m_Notifier = New Notifier(NotifyPopupType.Errore)
                        m_Notifier.ShowNotifierOnThread("", tmpMessage)
                    End If
                End Try
            Next

        Catch ex As Exception
            ' Exceptions from the list call or from creating the service land here. The items
            ' after a failing one are not affected, because each has its own Try.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            If Not ws Is Nothing Then ws.Dispose()
        End Try

    End Sub
#End Region

#Region " Scaricamento DDT "

    ''' <summary>
    ''' DDT_DownloadList returns the ids in listDDT. Each id is used to download, is passed to
    ''' DDT_SaveFile and is used to mark the DDT as downloaded.
    ''' </summary>
    Private Sub downloadDDT()

        ' The same flow as downloadOrders, with one array: the id is used to download, to save and
        ' to mark the DDT.
        Dim da As DocumentManager = Nothing
        Dim ws As ServiceInterface = Nothing
        Dim res As Integer
        Dim listDDT() As String = Nothing
        Dim errDesc As String = ""
        Dim tmpDesc As String = ""
        Dim tmpTitle As String = ""
        Dim tmpMessage As String = ""

        Try

            da = New DocumentManager
            ws = New ServiceInterface

            ' Only a negative list result is reported. The loop then runs on whatever listDDT
            ' holds.
            res = ws.DDT_DownloadList(listDDT, errDesc)

            If res < 0 Then
                tmpTitle = My.Resources.Messaggi.msgCheckFilesToDownloadError
                tmpMessage = My.Resources.Messaggi.msgCheckFilesToDownloadError
                tmpDesc = errDesc
                LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                If GlobalSettings.Values.Notify.AlertOnErrors Then
                    m_Notifier = New Notifier(NotifyPopupType.Errore)
                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                End If
            End If

            If listDDT Is Nothing OrElse listDDT.Length = 0 Then Exit Sub

            Dim ddtId As String

            For Each ddtId In listDDT
                ' Declared inside the loop with Nothing, so each id starts with no buffer.
                Dim buffer() As Byte = Nothing
                Try
                    res = ws.DDT_Download(ddtId, buffer, errDesc)

                    If res <= 0 Then
                        ' The number shown is the second underscore-separated part of the id's
                        ' name without its extension. Example: "AB_123_X.pdf" gives "123".
                        tmpTitle = "Errore del server durante il download del DDT con n° " & System.IO.Path.GetFileNameWithoutExtension(ddtId).Split("_")(1)
                        tmpMessage = My.Resources.Messaggi.msgDDTDownloadError
                        tmpDesc = errDesc
                        LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                        ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                        If GlobalSettings.Values.Notify.AlertOnErrors Then
                            m_Notifier = New Notifier(NotifyPopupType.Errore)
                            m_Notifier.ShowNotifierOnThread("", tmpMessage)
                        End If
                    Else
                        If Not buffer Is Nothing Then
                            'salvo il file
                            da.DDT_SaveFile(buffer, ddtId)

                            ' Here the title shows the whole id, not the extracted number.
                            tmpTitle = "File DDT '" & ddtId & "' scaricato correttamente dal server"
                            tmpMessage = My.Resources.Messaggi.msgDDTDownloadConfirm
                            tmpDesc = ""
                            ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Informazione, tmpTitle, tmpDesc)

                            ' Notification on success depends on AlertOnDDTDownloaded, which is
                            ' separate from the order download flag.
                            If GlobalSettings.Values.Notify.AlertOnDDTDownloaded Then
                                m_Notifier = New Notifier(NotifyPopupType.Informazione)
                                m_Notifier.ShowNotifierOnThread("", tmpMessage)
                            End If

                            'Lo marco come scaricato
                            res = ws.DDT_SetDownloaded(ddtId, errDesc)

                            ' The mark happens only after the save and the success entry, so an id
                            ' whose save throws stays unmarked.
                            If res <= 0 Then
                                tmpTitle = "Errore durante la modifica dello stato del DDT n° " & System.IO.Path.GetFileNameWithoutExtension(ddtId).Split("_")(1)
                                tmpMessage = My.Resources.Messaggi.msgEditDDTStatusError
                                tmpDesc = errDesc
                                LogsManager.AddMessage(LogMessageType.lmtERROR, errDesc)
                                ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                                If GlobalSettings.Values.Notify.AlertOnErrors Then
                                    m_Notifier = New Notifier(NotifyPopupType.Errore)
                                    m_Notifier.ShowNotifierOnThread("", tmpMessage)
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' The catch title builds the number in the same way as the server-error title.
                    tmpTitle = "Errore durante il download del DDT n° " & System.IO.Path.GetFileNameWithoutExtension(ddtId).Split("_")(1)
                    tmpMessage = My.Resources.Messaggi.msgDDTDownloadError
                    tmpDesc = ex.Message
                    ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Errore, tmpTitle, tmpDesc)
                    LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                    If GlobalSettings.Values.Notify.AlertOnErrors Then
                        m_Notifier = New Notifier(NotifyPopupType.Errore)
                        m_Notifier.ShowNotifierOnThread("", tmpMessage)
                    End If
                End Try
            Next

        Catch ex As Exception
            ' This shows a message box on the timer thread, as the other passes do, and logs the
            ' full exception.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            If Not ws Is Nothing Then ws.Dispose()
        End Try

    End Sub

#End Region

#Region " Caricamento dei report "
    'Carica un report in memoria e ne mostra il contenuto nella ListView
    Private Sub loadReport(ByVal tipoReport As Report.TipoReport)

        ' Each report type switches m_CurrReport to one of the shared report objects in Common and
        ' sets the label and the files folder. The list is then rebuilt from that report's Table,
        ' newest row first.
        Dim rowRep As DataRow
        Dim rowIndex As Integer
        Dim itemLst As ListViewItem
        Dim actionTitle As String = ""

        'Cursore attesa
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim imageIndex As Integer

            'Carico il report corretto
            Select Case tipoReport
                ' The general report sets no folder here, so the folder button depends on whatever
                ' FilesFolder that object already holds.
                Case Report.TipoReport.Generale
                    'Carico report
                    m_CurrReport = Common.ReportGenerale
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: Generale"

                ' The two order reports turn on ShowSapNumber. The other reports keep their own
                ' setting, which decides below whether the order number column is shown.
                Case Report.TipoReport.OrdiniInviati
                    'Carico report
                    m_CurrReport = Common.ReportOrdiniInviati
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: Ordini inviati"
                    'Imposto visibilità numero sap
                    m_CurrReport.ShowSapNumber = True
                    m_CurrReport.FilesFolder = CartelleOrdini.Out

                Case Report.TipoReport.OrdiniScaricati
                    'Carico report
                    m_CurrReport = Common.ReportOrdiniScaricati
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: Ordini scaricati"
                    'Imposto visibilità numero sap
                    m_CurrReport.ShowSapNumber = True
                    m_CurrReport.FilesFolder = CartelleOrdini.Ingresso

                Case Report.TipoReport.DDTScaricati
                    'Carico report
                    m_CurrReport = Common.ReportDDTScaricati
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: DDT scaricati"
                    m_CurrReport.FilesFolder = CartelleDDT.Ingresso

                Case Report.TipoReport.ListiniScaricati
                    'Carico report
                    m_CurrReport = Common.ReportListiniScaricati
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: Listini scaricati"
                    m_CurrReport.FilesFolder = CartelleListini.Ingresso

                    'TRASCODIFICA CLIENTE
                Case Report.TipoReport.CodificaCliente
                    'Carico report
                    m_CurrReport = Common.ReportCodificaCliente
                    'Imposto il titolo della colonna di reportistica
                    lblTitle.Text = "Report: Codifica cliente"
                    m_CurrReport.FilesFolder = CartelleTrascodifica.Out

                ' Corrente keeps the report, the title and the folder, and only the list is
                ' rebuilt.
                Case Report.TipoReport.Corrente
                    'Ricarico quello attuale
            End Select

            'Abilito apri cartella
            If Not m_CurrReport.FilesFolder = "" Then
                tsbOpenFolder.Visible = True
            Else
                tsbOpenFolder.Visible = False
            End If

            'Svuoto la listView
            lswMessages.Items.Clear()
            ' BeginUpdate stops redrawing while rows are added. The Finally always calls
            ' EndUpdate, even after an exception, so the list does not stay frozen.
            lswMessages.BeginUpdate()

            If Not m_CurrReport Is Nothing AndAlso Not m_CurrReport.Table Is Nothing Then
                'Elimino la colonna "Sap Number"
                If Not m_CurrReport.ShowSapNumber Then
                    ' When the report hides order numbers, ColumnHeader5 is taken out so the
                    ' columns match the sub-items added below.
                    lswMessages.Columns.Remove(Me.ColumnHeader5)
                Else
                    If Not lswMessages.Columns.Contains(ColumnHeader5) Then
                        Me.ColumnHeader5.Width = 110
                        ' It is inserted before the last column, which is the title. For example,
                        ' with four columns it goes in at position 3, matching the sub-item order:
                        ' date, time, number, title.
                        Me.lswMessages.Columns.Insert(Me.lswMessages.Columns.Count - 1, Me.ColumnHeader5)
                    End If
                End If

                'Inserisco ogni messaggio nella listView
                For rowIndex = m_CurrReport.Table.Rows.Count - 1 To 0 Step -1
                    ' The index runs from the last row down to 0, so the newest entries appear at
                    ' the top while the Tag keeps each row's real index.
                    rowRep = m_CurrReport.Table.Rows(rowIndex)
                    'Inserisco i dati.
                    'Identifico l'icona e il tipo di errore da visualizzare
                    Select Case rowRep("Tipo").ToString
                        ' The image indexes 2, 3 and 4 pick the error, information and warning
                        ' icons of the list's image list. -1 shows no icon.
                        Case Report.TipoMessaggio.Errore
                            imageIndex = 2
                            actionTitle = "Errore"
                        Case Report.TipoMessaggio.Informazione
                            imageIndex = 3
                            actionTitle = "Informazione"
                        Case Report.TipoMessaggio.Warning
                            imageIndex = 4
                            actionTitle = "Warning"
                        Case Else
                            'Tipo non riconosciuto
                            imageIndex = -1
                    End Select

                    itemLst = Me.lswMessages.Items.Add(actionTitle, imageIndex)

                    ' The Data column must convert to Date. If it does not, CType throws and the
                    ' Catch ends the load for every row after it.
                    Dim actDate As Date = CType(rowRep("Data"), Date)

                    ' Date and time go into separate columns, with the day first and a 24-hour
                    ' clock, and the formats do not depend on the system culture.
                    itemLst.SubItems.Add(actDate.ToString("dd/MM/yyyy"))
                    itemLst.SubItems.Add(actDate.ToString("HH:mm"))

                    'Visualizzo numero ordine
                    If m_CurrReport.ShowSapNumber Then
                        ' A DBNull number becomes an empty cell, so the title stays in the last
                        ' column.
                        If Not rowRep("NumeroSap") Is DBNull.Value Then
                            itemLst.SubItems.Add(rowRep("NumeroSap"))
                        Else
                            itemLst.SubItems.Add("")
                        End If
                    End If

                    itemLst.SubItems.Add(rowRep("Titolo"))
                    ' The index is stored as text. GetSelectedMessage and tsbEliminaReport_Click
                    ' convert it back with CType.
                    itemLst.Tag = rowIndex.ToString
                Next

                'Aggiorno numero di messaggi.
                Me.lblNumMessaggi.Text = m_CurrReport.Table.Rows.Count.ToString
            End If

        Catch ex As Exception
            ' A load error is shown and logged. The Finally still restores the list and the
            ' cursor.
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)

        Finally
            'Rilascio lista e cursore
            lswMessages.EndUpdate()
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region " Verifica nuovi aggiornamenti "

    ''' <summary>
    ''' This runs only when a remote path is set, and it uses update.txt when no file name is
    ''' configured. A failed download is logged and the method goes on, checking whatever contents
    ''' the updater holds. The confirmation appears only when UpdateFiles(False) returns True.
    ''' </summary>
    Private Sub checkUpdates()
        Dim upd As Bellavo.SPC.AutoUpdate.Updater = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor

            If Not GlobalSettings.Values.AutoUpdate.RemotePath = "" Then
                'Inizializzo l'updater
                upd = New Bellavo.SPC.AutoUpdate.Updater
                'Imposto il percorso remoto
                upd.RemotePath = GlobalSettings.Values.AutoUpdate.RemotePath
                'Imposto il file di update
                If Not GlobalSettings.Values.AutoUpdate.UpdateFileName = "" Then
                    upd.UpdateFileName = GlobalSettings.Values.AutoUpdate.UpdateFileName
                Else
                    upd.UpdateFileName = "update.txt"
                End If

                'Verifico i file remoti e scarico aggiornamento
                Try
                    ' This call has its own Try, so a network failure here does not skip the
                    ' contents check below.
                    upd.DownloadUpdateFile()
                Catch ex As Exception
                    'fallisce, provo lo stesso ad aggiornare
                    LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
                End Try

                ' Empty contents mean there is nothing to apply, and the method ends silently.
                If Not upd.UpdateFileContents = "" Then
                    'Ho un aggiornamento
                    If upd.UpdateFiles(False) Then
                        'Aggiornamento avvenuto correttamente
                        MessageBox.Show(My.Resources.Messaggi.msgUpdateConfirm.Replace("|", vbCrLf), "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            ' LogsManager is checked for Nothing here before logging, which the other handlers do
            ' not do.
            If Not LogsManager Is Nothing Then
                LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
            End If
            MessageBox.Show(ex.ToString, "SPC-Client", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The updater is disposed and the cursor restored on every path, including after an
            ' error.
            If Not upd Is Nothing Then upd.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
