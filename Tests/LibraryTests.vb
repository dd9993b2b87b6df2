''' <summary>
''' The libraries' public calls: the text log, Rijndael encryption and the settings XML.
''' </summary>
Public Class LibraryTests

    <Fact>
    Public Sub TxtLogManagerWritesTheDayFileAndClearsFilesOlderThanLogDuration()
        Dim folder As String = TestFolders.NewFolder()
        ' TxtLogManager is built from a folder, a name prefix and a duration of 7; the day file it
        ' must write is the prefix, an underscore, today as yyyy-MM-dd and .log.
        Dim log As New TxtLogManager(folder, "App", 7)
        Dim dayFile As String = Path.Combine(folder, "App_" & Date.Today.ToString("yyyy-MM-dd") & ".log")
        ' These two files sit on each side of the cutoff: with a duration of 7, a file dated today
        ' minus 7 must go and one dated today minus 6 must stay.
        Dim oldFile As String = Path.Combine(folder, "App_" & Date.Today.AddDays(-7).ToString("yyyy-MM-dd") & ".log")
        Dim keptFile As String = Path.Combine(folder, "App_" & Date.Today.AddDays(-6).ToString("yyyy-MM-dd") & ".log")

        log.AddMessage(LogMessageType.lmtERROR, "connessione fallita")
        ' The dated files are written only after AddMessage, so their removal can come only from
        ' ClearMessages.
        File.WriteAllText(oldFile, "")
        File.WriteAllText(keptFile, "")
        ' The names hold Gregorian dates, whatever the calendar of the user's culture.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' th-TH formats dates with the Thai Buddhist calendar by default, so a name built under it
        ' would carry another year; the Finally puts the culture back so it does not reach later
        ' tests on this thread.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            log.ClearMessages()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        ' Each entry is stored as quoted, comma-separated fields, and lmtERROR is written as
        ' error.
        Assert.Contains("""error"",""connessione fallita""", File.ReadAllText(dayFile))
        Assert.False(File.Exists(oldFile))
        Assert.True(File.Exists(keptFile))
    End Sub

    <Fact>
    Public Sub TxtLogManagerRejectsBadValues()
        Dim log As New TxtLogManager()
        ' The duration is checked when it is set, so 0 and 3651 each throw at once, before any
        ' file is touched.
        Assert.Throws(Of InvalidParameterValueException)(Sub() log.LogDuration = 0)
        Assert.Throws(Of InvalidParameterValueException)(Sub() log.LogDuration = 3651)
        Assert.Throws(Of InvalidFileNameException)(Sub() log.LogFileExtension = "lo:g")
        Dim aFile As String = Path.GetTempFileName()
        ' GetTempFileName creates a real file, so no folder can be made below it, and setting the
        ' path fails while creating the folder.
        Assert.Throws(Of LogFolderCreationException)(Sub() log.LogFilePath = aFile & "/log")
    End Sub

    <Fact>
    Public Sub RijndaelRoundTripsStringsAndFilesAndRefusesAnEmptyString()
        Dim cipher As New Rijndael
        Dim encrypted As String = cipher.EncryptString("segreta")
        Assert.NotEqual("segreta", encrypted)
        ' DecryptString must turn EncryptString's output back into the input.
        Assert.Equal("segreta", cipher.DecryptString(encrypted))
        ' As a settings.config saved before strings went UTF-8 holds it.
        Assert.Equal("segreta", cipher.DecryptString("iL8hXarQ5wdZAqoyUtoorQ=="))
        ' Non-ASCII letters and the euro sign must survive the round trip unchanged.
        Assert.Equal("pässwörd-€", cipher.DecryptString(cipher.EncryptString("pässwörd-€")))

        Dim folder As String = TestFolders.NewFolder()
        File.WriteAllText(Path.Combine(folder, "ordine.txt"), "ORD1;ART-001;10" & vbCrLf & "ORD2;ART-002;5")
        ' The last argument differs: the encrypted file is made with the source kept, and
        ' decryption is asked to delete its source, as the check on ordine.enc shows.
        cipher.EncryptFile(Path.Combine(folder, "ordine.txt"), Path.Combine(folder, "ordine.enc"), False)
        cipher.DecryptFile(Path.Combine(folder, "ordine.enc"), Path.Combine(folder, "ordine.dec"), True)
        ' A non-empty source keeps the byte comparison below from passing on two empty files.
        Assert.NotEqual(File.ReadAllBytes(Path.Combine(folder, "ordine.txt")).Length, 0)
        Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "ordine.txt")), File.ReadAllBytes(Path.Combine(folder, "ordine.dec")))
        Assert.False(File.Exists(Path.Combine(folder, "ordine.enc")))

        ' An empty string is refused with its own exception rather than encrypted.
        Assert.Throws(Of SourceStringEmptyException)(Function() cipher.EncryptString(""))
    End Sub

    <Fact>
    Public Sub GlobalSettingsSavesAndLoadsItsXml()
        Dim file As String = Path.Combine(TestFolders.NewFolder(), "settings.config")
        GlobalSettings.Values.Generali.CodiceAzienda = "C001"
        GlobalSettings.Values.ServerConnection.ProxyPort = 8080
        GlobalSettings.Values.AttivazioneServizi.SendOrdersService = True
        GlobalSettings.SaveXML(file)
        ' Two values are changed after the save, so LoadFromXML must overwrite them; ProxyPort
        ' stays as saved and only checks that it survives the file.
        GlobalSettings.Values.Generali.CodiceAzienda = "C002"
        GlobalSettings.Values.AttivazioneServizi.SendOrdersService = False

        GlobalSettings.LoadFromXML(file)

        Assert.Equal("C001", GlobalSettings.Values.Generali.CodiceAzienda)
        Assert.Equal(8080, GlobalSettings.Values.ServerConnection.ProxyPort)
        Assert.True(GlobalSettings.Values.AttivazioneServizi.SendOrdersService)
    End Sub

End Class
