''' <summary>
''' frmMain's data-check cycle, through ServiceInterface, the SOAP client and DocumentManager,
''' against the portal stand-in.
''' </summary>
Public Class CycleTests

    <Fact>
    Public Sub RefusedAuthenticationIsReportedAndStopsTheCycle()
        ' The harness is built with a credential the server refuses.
        Using cycle As New CycleHarness("sbagliata")
            ' Throughout these tests the three flags pair with sending orders, downloading orders
            ' and downloading DDT, in that order.
            cycle.SetServices(False, False, True)
            cycle.PutServerFile("DDT", "C001", "ddt", "DDT_4711.txt")

            cycle.RunCycle()

            ' The general report holds only the authentication-failed title. The DDT file is
            ' neither downloaded nor moved on the server, so the cycle stops after the failed
            ' login.
            Assert.Equal(New String() {Bellavo.SPC.Client.My.Resources.Messaggi.msgAuthenticationFailed}, CycleHarness.Titles(Common.ReportGenerale))
            Assert.Empty(Directory.GetFiles(Common.CartelleDDT.Ingresso))
            Assert.True(File.Exists(cycle.ServerFile("C001", "ddt", "DDT_4711.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub SendsOrderFilesWithPrefixAndTimestampZippedFrom500Bytes()
        Using cycle As New CycleHarness()
            cycle.SetServices(True, False, False)
            ' Lines ORD1 to ORD9 are 15 characters each and ORD10 to ORD40 are 16, so 135 + 496 +
            ' 39 LFs make 670 characters. That is above the 500 the assertion checks.
            Dim content As String = String.Join(vbLf, Enumerable.Range(1, 40).Select(Function(i) "ORD" & i & ";ART-001;10"))
            Assert.True(content.Length >= 500)
            File.WriteAllText(Common.CartelleOrdini.Out & "ordine.txt", content)

            ' The hour is taken before and after the run because it can roll over while the cycle
            ' runs. Either value must match the stamp.
            Dim before As String = Now.ToString("yyyyMMdd_HH")
            cycle.RunCycle()
            Dim after As String = Now.ToString("yyyyMMdd_HH")

            Assert.Empty(Directory.GetFiles(Common.CartelleOrdini.Out))
            Dim sent As String = Path.GetFileName(Assert.Single(Directory.GetFiles(Common.CartelleOrdini.Inviati)))
            Assert.Matches("^C001_ordine_ts_\d{8}_\d{2}_\d{2}\.txt$", sent)
            ' Characters 15 to 25 are the "yyyyMMdd_HH" part that follows the 15-character
            ' "C001_ordine_ts_" prefix.
            Assert.Contains(sent.Substring(15, 11), New String() {before, after})
            ' The server copy matches the original text, so whatever compression was applied in
            ' transit is undone.
            Assert.Equal(content, File.ReadAllText(cycle.ServerFile("C001", "ricevuti", sent)))
            Assert.Equal("File '" & sent & "' inviato correttamente al server", Assert.Single(CycleHarness.Titles(Common.ReportOrdiniInviati)))
        End Using
    End Sub

    <Fact>
    Public Sub FlagFileInTheOutFolderHoldsSending()
        Using cycle As New CycleHarness()
            cycle.SetServices(True, False, False)
            ' With the lock file present in Out, the cycle sends nothing. The order stays put and
            ' the server's ricevuti folder is never created.
            File.WriteAllText(Common.CartelleOrdini.Out & Common.LOCK_FILE_NAME, "")
            File.WriteAllText(Common.CartelleOrdini.Out & "ordine.txt", "ORD1;ART-001;10")

            cycle.RunCycle()

            Assert.True(File.Exists(Common.CartelleOrdini.Out & "ordine.txt"))
            Assert.Empty(Directory.GetFiles(Common.CartelleOrdini.Inviati))
            Assert.False(Directory.Exists(cycle.ServerFile("C001", "ricevuti")))
        End Using
    End Sub

    <Fact>
    Public Sub SentOrdersThatTheServerReceivedMoveToProcessati()
        Using cycle As New CycleHarness()
            cycle.SetServices(True, False, False)
            ' Only the file that also exists in the server's ricevuti folder moves to Processati.
            ' The other stays in Inviati and adds an error title, which gives the two titles
            ' checked below.
            cycle.PutServerFile("ORD1;ART-001;10", "C001", "ricevuti", "C001_ordine_ts_20261215_10_00.txt")
            File.WriteAllText(Common.CartelleOrdini.Inviati & "C001_ordine_ts_20261215_10_00.txt", "ORD1;ART-001;10")
            File.WriteAllText(Common.CartelleOrdini.Inviati & "C001_altro_ts_20261215_10_00.txt", "ORD2;ART-001;10")

            cycle.RunCycle()

            Assert.True(File.Exists(Common.CartelleOrdini.Processati & "C001_ordine_ts_20261215_10_00.txt"))
            Assert.True(File.Exists(Common.CartelleOrdini.Inviati & "C001_altro_ts_20261215_10_00.txt"))
            Dim titles() As String = CycleHarness.Titles(Common.ReportOrdiniInviati)
            Assert.Equal(2, titles.Length)
            Assert.Contains("File 'C001_ordine_ts_20261215_10_00.txt' processato correttamente dal server", titles)
            Assert.Contains("Errore durante la verifica del file 'C001_altro_ts_20261215_10_00.txt'", titles)
        End Using
    End Sub

    ''' <summary>
    ''' All orders loaded go to Caricati, some to Parziali, none to Errati; every loaded order gets
    ''' a report line with its SAP number and every refused one an error line.
    ''' </summary>
    <Theory>
    <InlineData("ORD1;ART-001;10|ORD2;ART-002;5", "Caricati", 2, 0)>
    <InlineData("ORD1;ART-001;10|;ART-002;5", "Parziali", 1, 1)>
    <InlineData(";ART-001;10", "Errati", 0, 1)>
    Public Sub ProcessedOrdersMoveAsTheirOrdersLoaded(ByVal lines As String, ByVal folder As String, ByVal loaded As Integer, ByVal refused As Integer)
        Using cycle As New CycleHarness()
            cycle.SetServices(True, False, False)
            Const NAME As String = "C001_ordine_ts_20261215_10_00.txt"
            ' "|" separates lines in the data. The server copy turns it into LF, while the local
            ' Processati copy keeps the raw text.
            cycle.PutServerFile(lines.Replace("|", vbLf), "C001", "ricevuti", NAME)
            File.WriteAllText(Common.CartelleOrdini.Processati & NAME, lines)

            cycle.RunCycle()

            ' The whole file goes to DocsFolder\Ordini\<folder>. Caricati means every order
            ' loaded, Parziali means some loaded and Errati means none loaded, as the three data
            ' rows show.
            Assert.True(File.Exists(Path.Combine(cycle.DocsFolder, "Ordini", folder, NAME)))
            Dim rows() As DataRow = Common.ReportOrdiniInviati.Table.Rows.Cast(Of DataRow).ToArray
            ' The loaded title ends with a trailing space, and it is matched literally.
            Dim loadedRows() As DataRow = rows.Where(Function(r) CStr(r("Titolo")).EndsWith("è stato caricato correttamente ")).ToArray
            Assert.Equal(loaded, loadedRows.Length)
            Assert.All(loadedRows, Sub(r) Assert.Matches("^\d+$", CStr(r("NumeroSap"))))
            ' Each line with an empty order-number field is refused and counted here by its
            ' description prefix.
            Assert.Equal(refused, rows.Where(Function(r) CStr(r("Descrizione")).StartsWith("numero ordine mancante alla riga")).Count)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadsOrdersIntoOrdiniIngressoAndMarksThemDownloaded()
        Using cycle As New CycleHarness()
            cycle.SetServices(False, True, False)
            cycle.PutServerFile("ORD100;ART-001;10", "C001", "ordini", "ORD100_4500101.txt")

            cycle.RunCycle()

            ' The file arrives in Ordini Ingresso unchanged, and the server copy moves into a
            ' scaricati subfolder.
            Assert.Equal("ORD100;ART-001;10", File.ReadAllText(Common.CartelleOrdini.Ingresso & "ORD100_4500101.txt"))
            Assert.True(File.Exists(cycle.ServerFile("C001", "ordini", "scaricati", "ORD100_4500101.txt")))
            ' The report's SAP number equals the part of the file name after the underscore.
            Assert.Equal("4500101", Assert.Single(Common.ReportOrdiniScaricati.Table.Rows.Cast(Of DataRow)())("NumeroSap"))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadsDDTIntoDDTIngressoAndMarksThemDownloaded()
        Using cycle As New CycleHarness()
            cycle.SetServices(False, False, True)
            cycle.PutServerFile("DDT 4711", "C001", "ddt", "DDT_4711.txt")

            cycle.RunCycle()

            ' DDT follow the same path as orders: they go into DDT Ingresso, and the server copy
            ' moves to ddt\scaricati with one report title.
            Assert.Equal("DDT 4711", File.ReadAllText(Common.CartelleDDT.Ingresso & "DDT_4711.txt"))
            Assert.True(File.Exists(cycle.ServerFile("C001", "ddt", "scaricati", "DDT_4711.txt")))
            Assert.Equal("File DDT 'DDT_4711.txt' scaricato correttamente dal server", Assert.Single(CycleHarness.Titles(Common.ReportDDTScaricati)))
        End Using
    End Sub

End Class
