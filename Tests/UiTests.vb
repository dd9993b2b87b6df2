''' <summary>
''' The windows as a user works them, after the program's start: main window, settings, start and
''' stop, reports, message detail, updates, about, tray and exit. DialogAnswerer answers the
''' dialogs they show.
''' </summary>
Public Class UiTests

    ''' <summary>
    ''' The settings file that the program's start reads; tests that write it delete it afterwards,
    ''' so the next start finds none unless it writes its own.
    ''' </summary>
    Private Shared ReadOnly SettingsFile As String = Path.Combine(Application.StartupPath, Common.SETTINGS_FILE_NAME)
    ''' <summary>
    ''' No PortalServer is started at this address; the one test that runs a cycle against it
    ''' expects the authentication to fail.
    ''' </summary>
    Private Const NO_SERVICE As String = "http://127.0.0.1:1/spcwebservice/spc_webservice.asmx"

    Private Shared Function OpenMain() As frmMain
        Dim main As New frmMain
        main.Show()
        ' DoEvents handles the messages queued by Show, so the window is in its displayed state
        ' before a test reads it.
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' The text under the given column, or Nothing when the list does not show it.
    ''' </summary>
    Private Shared Function ColumnTexts(ByVal main As frmMain, ByVal header As ColumnHeader) As String()
        ' A column taken out of the list is no longer in Columns, so a hidden column gives
        ' Nothing, which tests tell apart from an empty array.
        If Not main.lswMessages.Columns.Contains(header) Then Return Nothing
        ' The index is looked up each call because it moves when columns are added or removed;
        ' each item's subitem at that index is read in display order.
        Dim column As Integer = main.lswMessages.Columns.IndexOf(header)
        Return main.lswMessages.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray
    End Function

    ''' <summary>
    ''' The text under the Messaggio column.
    ''' </summary>
    Private Shared Function Messages(ByVal main As frmMain) As String()
        Return ColumnTexts(main, main.ColumnHeader4)
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowWithTheCompanyCodeAndTheFoldersUnderPathFolders()
        ' The trailing separator matters, because the expected paths below are built by plain
        ' concatenation onto root.
        Dim root As String = TestFolders.NewFolder() & Path.DirectorySeparatorChar
        ' FatalError is shared and another test leaves it set, so it is cleared before this start.
        Common.FatalError = False

        ' StartClient sets CreateFolders, so the start builds the folder tree checked below.
        TestFolders.StartClient(root, "segreta", NO_SERVICE)

        Using main As frmMain = OpenMain()
            Assert.EndsWith("Codice Azienda: C001", main.Text)
            Assert.True(main.tsbStart.Enabled)
        End Using
        Assert.False(Common.FatalError)
        ' The expected value is root followed by Ordini\Out\ with backslashes, so the program
        ' stores the folder in that form.
        Assert.Equal(root & "Ordini\Out\", Common.CartelleOrdini.Out)
        ' All eleven folders must exist after the start; the assertion message names the one that
        ' is missing.
        For Each folder As String In New String() {"Ordini\Ingresso", "Ordini\Out", "Ordini\Caricati", "Ordini\Inviati", "Ordini\Errati", _
            "Ordini\Parziali", "Ordini\Processati", "DDT\Ingresso", "Listini\Ingresso", "Trascodifica\Ingresso", "Trascodifica\Out"}
            Assert.True(Directory.Exists(root & folder), folder)
        Next
    End Sub

    <Fact>
    Public Sub StartWithoutSettingsOpensTheMainWindowDisabledWithTheReason()
        ' With no settings file, the start takes its missing-settings path; ReportGenerale is
        ' cleared so the single row checked below comes from this start.
        File.Delete(SettingsFile)
        Common.ReportGenerale.Clear()
        Common.FatalError = False

        ' InitializeClient is called by itself because StartClient would write the settings file
        ' first.
        Bellavo.SPC.Client.My.MyApplication.InitializeClient()

        Using main As frmMain = OpenMain()
            Assert.True(Common.FatalError)
            ' The fatal state disables start and the folder tree but leaves settings and about
            ' enabled, so a user can still supply the settings.
            Assert.False(main.tsbStart.Enabled)
            Assert.False(main.trwFolders.Enabled)
            Assert.True(main.tsbImpostazioni.Enabled)
            Assert.True(main.tsbAbout.Enabled)
            ' Exactly one message is listed and it begins with the reason; the report row's
            ' description names the settings file.
            Assert.StartsWith("Impostazioni mancanti", Assert.Single(Messages(main)))
            Assert.Contains(Common.SETTINGS_FILE_NAME, CStr(Common.ReportGenerale.Table.Rows(0)("Descrizione")))
        End Using
        ' The shared flag is cleared again so later tests start clean.
        Common.FatalError = False
    End Sub

    <Fact>
    Public Sub SettingsDialogShowsTheSavedValuesAndSavesThemWithThePasswordEncrypted()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        ' StartClient deletes the file once the start is done, so it is written again here; the
        ' dialog's OK saves into it and LoadFromXML reads it back below.
        GlobalSettings.SaveXML(SettingsFile)
        Try
            ' The answerer is created before OK is clicked because its timer must run inside the
            ' modal loop of the message box that OK shows.
            Using dialog As New frmSettings, answers As New DialogAnswerer(DialogResult.OK)
                dialog.Show()
                Assert.Equal("C001", dialog.txtCodiceAzienda.Text)
                ' The field shows the decrypted text of the encrypted stored password.
                Assert.Equal("segreta", dialog.txtAuthPassword.Text)
                dialog.txtAuthPassword.Text = "nuova-password"
                ' A forward-slash path comes back with a backslash appended: /tmp/spc is saved as
                ' /tmp/spc\.
                dialog.txtPathFolders.Text = "/tmp/spc"

                dialog.btOK.PerformClick()

                Assert.Single(answers.Shown)
            End Using
            GlobalSettings.LoadFromXML(SettingsFile)
            Assert.Equal("/tmp/spc\", GlobalSettings.Values.Generali.PathFolders)
            Assert.NotEqual("nuova-password", GlobalSettings.Values.Generali.Password)
            ' A new Rijndael instance decrypts the stored value, so reading it back needs no state
            ' from the instance that encrypted it.
            Assert.Equal("nuova-password", New Rijndael().DecryptString(GlobalSettings.Values.Generali.Password))
        Finally
            File.Delete(SettingsFile)
        End Try
    End Sub

    ''' <summary>
    ''' A refused field shows its error; a number too large to store passes the checks and fails
    ''' the save. Either way one message box is shown and the dialog stays open.
    ''' </summary>
    <Theory>
    <InlineData(" 1234 ", "120", "", "txtAuthPassword")>
    <InlineData("segreta", "3a", "", "txtIntervalloVerifica")>
    <InlineData("segreta", "120", "80a", "txtProxyPort")>
    <InlineData("segreta", "99999999999", "", "")>
    Public Sub SettingsDialogRefusesBadValuesStaysOpenAndSavesNothing(ByVal password As String, ByVal interval As String, ByVal port As String, ByVal refused As String)
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        Using dialog As New frmSettings, answers As New DialogAnswerer(DialogResult.OK)
            dialog.Show()
            dialog.txtCodiceAzienda.Text = "C001"
            dialog.txtAuthPassword.Text = password
            dialog.txtPathFolders.Text = "/tmp/spc"
            dialog.txtIntervalloVerifica.Text = interval
            ' Only the row that gives a port turns the proxy on; the other rows leave it off.
            dialog.chkProxyFlag.Checked = port <> ""
            dialog.txtProxyPort.Text = port

            dialog.btOK.PerformClick()

            Assert.Single(answers.Shown)
            ' One message box in each row, and the dialog stays visible, so OK did not close it.
            Assert.True(dialog.Visible)
            For Each field As Control In New Control() {dialog.txtCodiceAzienda, dialog.txtAuthPassword, dialog.txtIntervalloVerifica, dialog.txtProxyPort}
                ' Only the refused field carries an error-provider text; in the too-large-interval
                ' row refused is empty, so no field carries one and the failure comes from the
                ' save, not the checks.
                Assert.True((field.Name = refused) = (dialog.errProv1.GetError(field) <> ""), field.Name)
            Next
        End Using
        ' StartClient removed the file, so its absence shows that nothing was saved.
        Assert.False(File.Exists(SettingsFile))
    End Sub

    <Fact>
    Public Sub CheckStartsWithTheProgramWhenSetAndStopsAndStartsAgainFromToolbarAndMenu()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        ' With CheckDataOnStartup the window starts the timer when it opens; the timer is read
        ' through reflection.
        GlobalSettings.Values.Generali.CheckDataOnStartup = True
        Using main As frmMain = OpenMain()
            Assert.True(TestFolders.CheckTimer(main).Enabled)
            Assert.False(main.tsbStart.Enabled)

            ' Stopping from the toolbar also disables Arresta in the menu, so toolbar and menu
            ' stay in step.
            main.tsbStop.PerformClick()
            Assert.False(TestFolders.CheckTimer(main).Enabled)
            Assert.True(main.tsbStart.Enabled)
            Assert.False(main.tsmiArresta.Enabled)

            main.tsmiAvvia.PerformClick()
            Assert.True(TestFolders.CheckTimer(main).Enabled)
            Assert.True(main.tsbStop.Enabled)
            ' The check is stopped before the window is disposed.
            main.tsbStop.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' The timer ticks on a thread-pool thread, as in the program; the status strip still changes
    ''' on the window's thread only.
    ''' </summary>
    <Fact>
    Public Sub TheCheckTimerShowsTheCycleInTheStatusBarFromTheWindowsThread()
        Dim data As String = TestFolders.NewFolder()
        ' Customer C001 with this password lets the cycle's authentication succeed.
        File.WriteAllText(Path.Combine(data, "clienti.txt"), "C001;segreta" & vbLf)
        Dim url As String = Nothing
        Dim server As PortalServer = TestFolders.StartPortal(data, url)
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", url & "spcwebservice/spc_webservice.asmx")
        ' The shortest interval lets several ticks come inside the wait below.
        GlobalSettings.Values.Generali.IntervalloVerifica = 1
        GlobalSettings.Values.Generali.CheckDataOnStartup = True
        Dim windowThread As Integer = Threading.Thread.CurrentThread.ManagedThreadId
        Dim changedOn As New List(Of Integer)
        Try
            Using main As frmMain = OpenMain()
                ' Each status-strip change records the id of the thread it ran on; a change made
                ' straight from the timer's thread would record a different id.
                AddHandler main.StatusStrip.ItemAdded, Sub() changedOn.Add(Threading.Thread.CurrentThread.ManagedThreadId)
                Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                ' AndAlso binds before OrElse: the wait ends once at least three changes are seen
                ' and the strip is back to one item, or after 15 seconds; DoEvents lets the
                ' window's thread run the updates sent to it.
                Do Until main.StatusStrip.Items.Count = 1 AndAlso changedOn.Count >= 3 OrElse watch.ElapsedMilliseconds > 15000
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
                main.tsbStop.PerformClick()
            End Using
        Finally
            server.Stop()
        End Try
        Assert.True(changedOn.Count >= 3, "status changes: " & changedOn.Count)
        ' Every recorded change must have run on the thread that created the window.
        Assert.All(changedOn, Sub(thread) Assert.Equal(windowThread, thread))
    End Sub

    <Fact>
    Public Sub AnUnreachablePortalStopsTheCheckWithTheErrorShownAndReported()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        GlobalSettings.Values.Generali.CheckDataOnStartup = True
        Common.ReportGenerale.Clear()
        Using main As frmMain = OpenMain(), answers As New DialogAnswerer(DialogResult.OK)
            ' The tick is run at once instead of waiting for the timer, and against NO_SERVICE its
            ' authentication fails.
            TestFolders.CallPrivate(main, "CheckDataTimerEvent")

            ' The failed cycle shows two modal dialogs, stops the timer and enables Start again.
            Assert.Equal(2, answers.Shown.Count)
            Assert.False(TestFolders.CheckTimer(main).Enabled)
            Assert.True(main.tsbStart.Enabled)
            ' ReportGenerale gets exactly one row, titled with the generic authentication error
            ' from the resources.
            Assert.Equal(Bellavo.SPC.Client.My.Resources.Messaggi.msgAuthenticationGenericError, Assert.Single(CycleHarness.Titles(Common.ReportGenerale)))
        End Using
    End Sub

    ''' <summary>
    ''' The order reports hold more rows than Mono's list first makes room for (16), as after real
    ''' cycles, and the SAP column comes and goes as the reports are switched.
    ''' </summary>
    <Fact>
    Public Sub ReportsViewListsTheMessagesAndDeletesAndResetsThem()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        Common.ReportGenerale.Clear()
        Common.ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, "primo", "")
        Common.ReportGenerale.AddMessage(Report.TipoMessaggio.Informazione, "secondo", "")
        Dim orders As Integer() = Enumerable.Range(1, 20).ToArray
        For Each order As Report In New Report() {Common.ReportOrdiniInviati, Common.ReportOrdiniScaricati}
            order.Clear()
            For Each n As Integer In orders
                ' Each order row carries a SAP number of 45000 followed by n, such as 450001 for n
                ' = 1 and 4500020 for n = 20.
                order.AddMessage(Report.TipoMessaggio.Informazione, "ordine " & n, "", "45000" & n)
            Next
        Next
        ' The list shows the newest message first, so the expected titles and numbers run
        ' backwards, from ordine 20 down to ordine 1.
        Dim orderTitles As String() = orders.Reverse.Select(Function(n) "ordine " & n).ToArray
        Dim sapNumbersShown As String() = orders.Reverse.Select(Function(n) "45000" & n).ToArray
        Using main As frmMain = OpenMain(), answers As New DialogAnswerer(DialogResult.Yes)
            Assert.Equal(New String() {"secondo", "primo"}, Messages(main))
            Assert.Equal("2", main.lblNumMessaggi.Text)

            main.lswMessages.Items(0).Selected = True
            ' Row 0 is secondo, the newest, so deleting it leaves primo; the report saved to
            ' report/generale.xml is loaded back to check that the deletion reached the file.
            main.tsbEliminaReport.PerformClick()
            Assert.Equal(New String() {"primo"}, Messages(main))
            Dim saved As New Report(Path.Combine(Application.StartupPath, "report", "generale.xml"))
            saved.Load()
            Assert.Equal("primo", Assert.Single(saved.Table.Rows.Cast(Of DataRow)())("Titolo"))

            ' Under the first root node, child 0 shows the general report, child 1 the sent orders
            ' and child 2 the downloaded orders, as the titles and rows show.
            main.trwFolders.SelectedNode = main.trwFolders.Nodes(0).Nodes(1)
            Assert.Equal("Report: Ordini inviati", main.lblTitle.Text)
            Assert.Equal(orderTitles, Messages(main))
            Assert.Equal(sapNumbersShown, ColumnTexts(main, main.ColumnHeader5))

            main.trwFolders.SelectedNode = main.trwFolders.Nodes(0).Nodes(0)
            Assert.Equal(New String() {"primo"}, Messages(main))
            ' The SAP column is taken out of the list for the general report and comes back for
            ' the order reports.
            Assert.Null(ColumnTexts(main, main.ColumnHeader5))

            main.trwFolders.SelectedNode = main.trwFolders.Nodes(0).Nodes(2)
            Assert.Equal("Report: Ordini scaricati", main.lblTitle.Text)
            Assert.Equal(orderTitles, Messages(main))
            Assert.Equal(sapNumbersShown, ColumnTexts(main, main.ColumnHeader5))
            ' The messages left by the column changes are processed, and the window must still be
            ' shown after them.
            Application.DoEvents()
            Assert.True(main.Visible)

            main.tsbResetReport.PerformClick()
            Assert.Empty(Messages(main))
            Assert.Empty(Common.ReportOrdiniScaricati.Table.Rows)
            ' Two dialogs were answered Yes over the delete and the reset.
            Assert.Equal(2, answers.Shown.Count)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFolderHandsTheReportsFolderToTheDesktop()
        Dim root As String = TestFolders.NewFolder()
        TestFolders.StartClient(root & "/", "segreta", NO_SERVICE)
        ' A desktop's xdg-open that writes down the folder it was given.
        Dim desktop As String = TestFolders.NewFolder()
        ' A script named xdg-open is put first on PATH, so the folder the program opens is written
        ' into the file named opened.
        File.WriteAllText(Path.Combine(desktop, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & desktop & "/opened""" & vbLf)
        ' chmod makes the script executable, so this test needs a Unix system.
        Diagnostics.Process.Start("chmod", "+x " & Path.Combine(desktop, "xdg-open")).WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", desktop & ":" & searchPath)
        Try
            Using main As frmMain = OpenMain()
                Assert.False(main.tsbOpenFolder.Visible)
                main.trwFolders.SelectedNode = main.trwFolders.Nodes(0).Nodes(3)
                ' Open folder stays hidden for the report nodes and appears for child 3.
                Assert.True(main.tsbOpenFolder.Visible)

                main.tsbOpenFolder.PerformClick()

                Dim opened As String = Path.Combine(desktop, "opened")
                Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                ' The script runs in another process, so its output is polled for up to 10
                ' seconds.
                Do Until File.Exists(opened) OrElse watch.ElapsedMilliseconds > 10000
                    Threading.Thread.Sleep(50)
                Loop
                ' Child 3 stands for DDT/Ingresso under root, passed with a trailing slash; Trim
                ' removes the newline that echo adds.
                Assert.Equal(Path.Combine(root, "DDT", "Ingresso") & "/", File.ReadAllText(opened).Trim)
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Fact>
    Public Sub MessageDetailShowsTheDoubleClickedMessageAndStepsToTheNextAndPrevious()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        Common.ReportGenerale.Clear()
        ' A | in the details splits lines: the detail box shows riga 1 and riga 2 joined by
        ' Environment.NewLine.
        Common.ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, "primo", "riga 1|riga 2")
        Common.ReportGenerale.AddMessage(Report.TipoMessaggio.Informazione, "secondo", "")
        Dim seen As New List(Of String)
        ' The detail form is modal, so the answerer hands it to this action, which records the
        ' first view, steps next and then back, and records each view.
        Dim use As Action(Of Form) = Sub(f)
                                         Dim detail As frmNotificationItem = CType(f, frmNotificationItem)
                                         seen.Add(detail.lblTipo.Text & ": " & detail.txtDescrizione.Text)
                                         detail.btnNext.PerformClick()
                                         seen.Add(detail.lblTipo.Text & ": " & detail.txtDescrizione.Text & " / " & detail.txtDettagli.Text)
                                         detail.btnPrevious.PerformClick()
                                         seen.Add(detail.lblTipo.Text & ": " & detail.txtDescrizione.Text & " / " & detail.txtDettagli.Text)
                                     End Sub
        Using main As frmMain = OpenMain(), answers As New DialogAnswerer(DialogResult.OK, use)
            main.lswMessages.Items(0).Selected = True
            ' The double-click opens on the selected secondo; Next moves to the older primo and
            ' Previous returns to secondo, whose details are empty.
            TestFolders.CallPrivate(main, "lswMessages_DoubleClick")
        End Using
        Assert.Equal(New String() {"Informazione: secondo", "Errore: primo / riga 1" & Environment.NewLine & "riga 2", "Informazione: secondo / "}, seen)
    End Sub

    ''' <summary>
    ''' The update file lists one file: it is written beside the program, and the confirmation
    ''' shown, only when the update's version is newer than the program's.
    ''' </summary>
    <Theory>
    <InlineData("999.0", True)>
    <InlineData("0.1", False)>
    Public Sub CheckForUpdatesWritesTheListedFileOnlyForANewerVersion(ByVal version As String, ByVal updated As Boolean)
        Dim data As String = TestFolders.NewFolder()
        Directory.CreateDirectory(Path.Combine(data, "spcautoupdate"))
        ' update.txt gives the version on its first line and the file to fetch on the next; that
        ' file is served from the same folder.
        File.WriteAllText(Path.Combine(data, "spcautoupdate", "update.txt"), version & vbLf & "spc-update-probe.txt" & vbLf)
        File.WriteAllText(Path.Combine(data, "spcautoupdate", "spc-update-probe.txt"), "nuova versione")
        ' The fetched file is expected beside the running assembly; deleting it first means only
        ' this run can make it exist.
        Dim target As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spc-update-probe.txt")
        File.Delete(target)
        Dim url As String = Nothing
        Dim server As PortalServer = TestFolders.StartPortal(data, url)
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        GlobalSettings.Values.AutoUpdate.RemotePath = url & "spcautoupdate/"
        GlobalSettings.Values.AutoUpdate.UpdateFileName = ""
        Try
            Using main As frmMain = OpenMain(), answers As New DialogAnswerer(DialogResult.OK)
                main.tsmiCheckNewData.PerformClick()

                Assert.Equal(updated, File.Exists(target))
                ' For 999.0 the file is written and one confirmation answered; for 0.1 nothing is
                ' written and no dialog is shown.
                Assert.Equal(If(updated, 1, 0), answers.Shown.Count)
            End Using
        Finally
            server.Stop()
            File.Delete(target)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramVersion()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        Using main As frmMain = OpenMain(), answers As New DialogAnswerer(DialogResult.OK)
            main.tsmiProductInfo.PerformClick()

            Dim about As frmAbout = CType(Assert.Single(answers.Shown), frmAbout)
            ' The about box is the single modal dialog answered, and its label holds the full
            ' Version.ToString text of the program's assembly.
            Assert.Equal(GetType(frmMain).Assembly.GetName().Version.ToString, about.lblVersion.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Minimizes the shown window through the window manager that .ci/run starts on the display,
    ''' as a user does.
    ''' </summary>
    <Fact>
    Public Sub MinimizedWindowHidesInTheTrayMostraBringsItBackAndEsciEnds()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        ' With HideOnTraybar, minimizing hides the window and shows the tray icon.
        GlobalSettings.Values.Generali.HideOnTraybar = True
        Dim main As frmMain = OpenMain()
        ' The window manager's changes arrive later, so settle pumps messages about twenty times
        ' with 50 ms pauses, roughly one second.
        Dim settle As Action = Sub()
                                   For i As Integer = 1 To 20
                                       Application.DoEvents()
                                       Threading.Thread.Sleep(50)
                                   Next
                               End Sub

        main.WindowState = FormWindowState.Minimized
        settle()
        Assert.True(main.nfiMain.Visible)
        Assert.False(main.Visible)

        ' Mostra shows the window again in the Normal state and hides the icon.
        main.tsmiNotifyMostra.PerformClick()
        settle()
        Assert.True(main.Visible)
        Assert.Equal(FormWindowState.Normal, main.WindowState)
        Assert.False(main.nfiMain.Visible)

        main.WindowState = FormWindowState.Minimized
        settle()
        ' No answerer runs here, so Esci from the tray must close the window without a modal
        ' question; the icon is hidden as it ends.
        main.tsmiNotifyEsci.PerformClick()
        Assert.True(main.IsDisposed)
        Assert.False(main.nfiMain.Visible)
    End Sub

    <Fact>
    Public Sub ExitAsksForConfirmationAndSavesTheReports()
        TestFolders.StartClient(TestFolders.NewFolder() & "/", "segreta", NO_SERVICE)
        Dim reportFile As String = Path.Combine(Application.StartupPath, "report", "ddt_scaricati.xml")
        ' The DDT report file is deleted and one message is added, so its existence afterwards
        ' shows that the exit saved the reports.
        File.Delete(reportFile)
        Common.ReportDDTScaricati.Clear()
        Common.ReportDDTScaricati.AddMessage(Report.TipoMessaggio.Informazione, "File DDT scaricato", "")
        Dim main As frmMain = OpenMain()

        Using answers As New DialogAnswerer(DialogResult.No)
            main.tsmiEsci.PerformClick()
            ' Answering No to the single confirmation keeps the window open and writes no report.
            Assert.Single(answers.Shown)
        End Using
        Assert.False(main.IsDisposed)
        Assert.False(File.Exists(reportFile))

        Using answers As New DialogAnswerer(DialogResult.Yes)
            ' Answering Yes disposes the window, and the reports are saved as it closes.
            main.tsmiEsci.PerformClick()
        End Using
        Assert.True(main.IsDisposed)
        Assert.True(File.Exists(reportFile))
    End Sub

End Class
