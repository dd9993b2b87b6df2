''' <summary>
''' The client's parts that the jobs rest on: reports, zip, downloaded file names and the alert
''' popup.
''' </summary>
Public Class ClientTests

    ''' <summary>
    ''' Round-trips a report through its XML file. Two rows are saved and reloaded in the order they
    ''' were added. Then one row is removed and the emptied table is saved, so a fresh instance
    ''' loading the same file finds zero rows.
    ''' </summary>
    <Fact>
    Public Sub ReportSavesLoadsRemovesARowAndClears()
        Dim file As String = Path.Combine(TestFolders.NewFolder(), "generale.xml")
        Dim saved As New Report(file)
        saved.AddMessage(Report.TipoMessaggio.Errore, "Errore di invio", "dettaglio")
        saved.AddMessage(Report.TipoMessaggio.Informazione, "Ordine caricato", "", "4500001")
        saved.Save()

        ' A second Report on the same path stays empty until Load reads the file, so the counts
        ' below come from disk and not from the saved instance.
        Dim loaded As New Report(file)
        loaded.Load()
        Assert.Equal(2, loaded.Table.Rows.Count)
        Assert.Equal(Report.TipoMessaggio.Errore, CType(loaded.Table.Rows(0)("Tipo"), Report.TipoMessaggio))
        ' Row 1 is the Informazione message, the only one added with a fourth argument, and that
        ' argument comes back in the NumeroSap column.
        Assert.Equal("4500001", loaded.Table.Rows(1)("NumeroSap"))

        ' Removing index 0 drops the Errore row, and the former row 1 becomes the single remaining
        ' row.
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
        ' One hundred lines such as "ORD1;ART;1" joined by LF. Compress also takes a path, but the
        ' round trip is only expected to give back the identical bytes.
        Dim content() As Byte = Text.Encoding.UTF8.GetBytes(String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "ORD" & i & ";ART;1")))
        Assert.Equal(content, ZIPManager.Decompress(ZIPManager.Compress("C:\ordini\ordine.txt", content)))
    End Sub

    <Fact>
    Public Sub DocumentManagerRefusesADownloadedFileNameThatLeavesItsFolder()
        Dim root As String = TestFolders.NewFolder()
        ' Other tests join these folder paths to file names by plain concatenation, so the
        ' separator is appended here.
        Common.CartelleOrdini.Ingresso = Path.Combine(root, "Ingresso") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Common.CartelleOrdini.Ingresso)
        Dim zip() As Byte = ZIPManager.Compress("ordine.txt", Text.Encoding.UTF8.GetBytes("ORD1"))

        ' "..\ordine.txt" would resolve to the root above Ingresso. The call must throw and leave
        ' no file there, while the plain name on the next lines lands inside Ingresso.
        Assert.Throws(Of Exception)(Sub() Call New DocumentManager().Orders_SaveFile(zip, "..\ordine.txt"))
        Assert.False(File.Exists(Path.Combine(root, "ordine.txt")))
        Call New DocumentManager().Orders_SaveFile(zip, "ordine.txt")
        Assert.Equal("ORD1", File.ReadAllText(Path.Combine(root, "Ingresso", "ordine.txt")))
    End Sub

    Private Shared Function PopupOf(ByVal notifier As Notifier) As Form
        ' Reads the private _popup field through reflection so the tests can watch the form that
        ' Notifier shows. If that field is renamed, GetField returns Nothing and the cast fails.
        Return CType(GetType(Notifier).GetField("_popup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(notifier), Form)
    End Function

    <Fact>
    Public Sub ShowNotifierOnThreadShowsThePopupAndReturnsOnceItHasClosed()
        Dim notifier As New Notifier(Common.NotifyPopupType.Errore)
        Dim popup As Form = PopupOf(notifier)
        Dim wasVisible As Boolean
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' Visibility is captured when the form is shown, because by the time Join returns the form
        ' is already disposed.
        AddHandler popup.Shown, Sub() wasVisible = popup.Visible

        ' Runs on its own thread because ShowNotifierOnThread only returns once the popup has
        ' closed. The 20-second Join bound keeps a popup that never closes from hanging the test.
        Dim alert As New Threading.Thread(Sub() notifier.ShowNotifierOnThread("", "Autenticazione fallita"))
        alert.Start()

        Assert.True(alert.Join(20000))
        Assert.True(wasVisible)
        ' The popup must stay up at least 3.9 seconds before closing itself.
        Assert.True(watch.ElapsedMilliseconds >= 3900)
        Assert.True(popup.IsDisposed)
    End Sub

    <Fact>
    Public Sub ShowNotifierShowsThePopupOnTheRunningMessageLoopUntilItClosesByItself()
        Dim notifier As New Notifier(Common.NotifyPopupType.Informazione)
        Dim popup As Form = PopupOf(notifier)
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()

        notifier.ShowNotifier("", "Nuovo DDT scaricato dal server")

        ' ShowNotifier returns while the popup is still showing, with its right edge on the
        ' primary screen's working-area edge.
        Assert.True(popup.Visible)
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, popup.Right)
        ' The test has no Application message loop of its own, so it pumps messages here until the
        ' popup disposes itself or 20 seconds pass.
        Do While Not popup.IsDisposed AndAlso watch.ElapsedMilliseconds < 20000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(popup.IsDisposed)
        Assert.True(watch.ElapsedMilliseconds >= 3900)
    End Sub

End Class
