''' <summary>
''' The client's parts that the jobs rest on: the start, reports, zip, downloaded file names, the
''' alert popup and the updater.
''' </summary>
Public Class ClientTests

    <Fact>
    Public Sub StartupSetsTheFoldersUnderPathFoldersAndCreatesThem()
        Dim root As String = TestFolders.NewFolder() & Path.DirectorySeparatorChar
        Common.FatalError = False

        TestFolders.StartClient(root, "segreta", "http://127.0.0.1:1/spcwebservice/spc_webservice.asmx")

        Assert.False(Common.FatalError)
        Assert.Equal(root & "Ordini\Out\", Common.CartelleOrdini.Out)
        Assert.Equal(root & "DDT\Ingresso\", Common.CartelleDDT.Ingresso)
        For Each folder As String In New String() {"Ingresso", "Out", "Caricati", "Inviati", "Errati", "Parziali", "Processati"}
            Assert.True(Directory.Exists(Path.Combine(root, "Ordini", folder)), folder)
        Next
        Assert.True(Directory.Exists(Path.Combine(root, "Trascodifica", "Out")))
        Assert.True(Directory.Exists(Path.Combine(Windows.Forms.Application.StartupPath, "report")))
    End Sub

    <Fact>
    Public Sub StartupWithoutSettingsSetsFatalErrorWithTheReasonInTheGeneraleReport()
        File.Delete(Path.Combine(Windows.Forms.Application.StartupPath, Common.SETTINGS_FILE_NAME))
        Common.ReportGenerale.Clear()
        Common.FatalError = False

        Bellavo.SPC.Client.My.MyApplication.InitializeClient()

        Assert.True(Common.FatalError)
        Dim row As DataRow = Assert.Single(Common.ReportGenerale.Table.Rows.Cast(Of DataRow)())
        Assert.Equal(Report.TipoMessaggio.Errore, CType(row("Tipo"), Report.TipoMessaggio))
        Assert.Contains(Common.SETTINGS_FILE_NAME, CStr(row("Descrizione")))
        Common.FatalError = False
    End Sub

    <Fact>
    Public Sub ReportSavesLoadsRemovesARowAndClears()
        Dim file As String = Path.Combine(TestFolders.NewFolder(), "generale.xml")
        Dim saved As New Report(file)
        saved.AddMessage(Report.TipoMessaggio.Errore, "Errore di invio", "dettaglio")
        saved.AddMessage(Report.TipoMessaggio.Informazione, "Ordine caricato", "", "4500001")
        saved.Save()

        Dim loaded As New Report(file)
        loaded.Load()
        Assert.Equal(2, loaded.Table.Rows.Count)
        Assert.Equal(Report.TipoMessaggio.Errore, CType(loaded.Table.Rows(0)("Tipo"), Report.TipoMessaggio))
        Assert.Equal("4500001", loaded.Table.Rows(1)("NumeroSap"))

        loaded.RemoveAt(0)
        Assert.Equal("Ordine caricato", Assert.Single(loaded.Table.Rows.Cast(Of DataRow)())("Titolo"))
        loaded.Clear()
        loaded.Save()
        Dim cleared As New Report(file)
        cleared.Load()
        Assert.Equal(0, cleared.Table.Rows.Count)
    End Sub

    <Fact>
    Public Sub ZipManagerDecompressGivesBackWhatCompressTook()
        Dim content() As Byte = Text.Encoding.UTF8.GetBytes(String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "ORD" & i & ";ART;1")))
        Assert.Equal(content, ZIPManager.Decompress(ZIPManager.Compress("C:\ordini\ordine.txt", content)))
    End Sub

    <Fact>
    Public Sub DocumentManagerRefusesADownloadedFileNameThatLeavesItsFolder()
        Dim root As String = TestFolders.NewFolder()
        Common.CartelleOrdini.Ingresso = Path.Combine(root, "Ingresso") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Common.CartelleOrdini.Ingresso)
        Dim zip() As Byte = ZIPManager.Compress("ordine.txt", Text.Encoding.UTF8.GetBytes("ORD1"))

        Assert.Throws(Of Exception)(Sub() Call New DocumentManager().Orders_SaveFile(zip, "..\ordine.txt"))
        Assert.False(File.Exists(Path.Combine(root, "ordine.txt")))
        Call New DocumentManager().Orders_SaveFile(zip, "ordine.txt")
        Assert.Equal("ORD1", File.ReadAllText(Path.Combine(root, "Ingresso", "ordine.txt")))
    End Sub

    <Fact>
    Public Sub ShowNotifierOnThreadShowsThePopupAndReturnsOnceItHasClosed()
        Dim notifier As New Notifier(Common.NotifyPopupType.Errore)
        Dim popup As Windows.Forms.Form = CType(GetType(Notifier).GetField("_popup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(notifier), Windows.Forms.Form)
        Dim wasVisible As Boolean
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        AddHandler popup.Shown, Sub() wasVisible = popup.Visible

        Dim alert As New Threading.Thread(Sub() notifier.ShowNotifierOnThread("", "Autenticazione fallita"))
        alert.Start()

        Assert.True(alert.Join(20000))
        Assert.True(wasVisible)
        Assert.True(watch.ElapsedMilliseconds >= 3900)
        Assert.True(popup.IsDisposed)
    End Sub

    ''' <summary>
    ''' The update file lists one file: it is written beside the program only when the update's
    ''' version is newer than the program's.
    ''' </summary>
    <Theory>
    <InlineData("999.0", True)>
    <InlineData("0.1", False)>
    Public Sub UpdaterWritesTheListedFilesOnlyForANewerVersion(ByVal version As String, ByVal updated As Boolean)
        Dim data As String = TestFolders.NewFolder()
        Directory.CreateDirectory(Path.Combine(data, "spcautoupdate"))
        File.WriteAllText(Path.Combine(data, "spcautoupdate", "update.txt"), version & vbLf & "spc-update-probe.txt" & vbLf)
        File.WriteAllText(Path.Combine(data, "spcautoupdate", "spc-update-probe.txt"), "nuova versione")
        Dim target As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spc-update-probe.txt")
        File.Delete(target)
        Dim port As Integer = TestFolders.FreePort()
        Dim server As New PortalServer(port, data)
        Dim serving As New Threading.Thread(AddressOf server.Serve)
        serving.IsBackground = True
        serving.Start()

        Try
            Using upd As New Updater
                upd.RemotePath = "http://127.0.0.1:" & port & "/spcautoupdate/"
                upd.UpdateFileName = "update.txt"
                upd.DownloadUpdateFile()

                Assert.Equal(updated, upd.UpdateFiles(False))
                Assert.Equal(updated, File.Exists(target))
            End Using
        Finally
            server.Stop()
            File.Delete(target)
        End Try
    End Sub

End Class
