' The client's state is shared (GlobalSettings, Common), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestFolders

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "spc-tests", Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Starts the portal stand-in on a free loopback port; url is its address.
    ''' </summary>
    Public Function StartPortal(ByVal dataFolder As String, ByRef url As String) As PortalServer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As New PortalServer(port, dataFolder)
        Dim serving As New Threading.Thread(AddressOf server.Serve)
        serving.IsBackground = True
        serving.Start()
        url = "http://127.0.0.1:" & port & "/"
        Return server
    End Function

    ''' <summary>
    ''' Runs a private member of frmMain that a test can't reach by itself here: an event handler
    ''' (sender and e Nothing), or a method without arguments.
    ''' </summary>
    Public Sub CallPrivate(ByVal main As frmMain, ByVal method As String)
        Dim member As Reflection.MethodInfo = GetType(frmMain).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        member.Invoke(main, If(member.GetParameters().Length = 0, Nothing, New Object() {Nothing, Nothing}))
    End Sub

    ''' <summary>
    ''' frmMain's check-data timer, Nothing until the check first starts.
    ''' </summary>
    Public Function CheckTimer(ByVal main As frmMain) As Timers.Timer
        Return CType(GetType(frmMain).GetField("m_CheckDataTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), Timers.Timer)
    End Function

    ''' <summary>
    ''' Writes settings.config beside the program as frmSettings saves it, for a customer C001
    ''' whose documents live under pathFolders, and runs the program's start on it.
    ''' </summary>
    Public Sub StartClient(ByVal pathFolders As String, ByVal password As String, ByVal serviceUrl As String)
        Dim settingsFile As String = Path.Combine(Application.StartupPath, Common.SETTINGS_FILE_NAME)
        With GlobalSettings.Values
            .Generali.CodiceAzienda = "C001"
            .Generali.Password = New Rijndael().EncryptString(password)
            .Generali.PathFolders = pathFolders
            .Generali.CreateFolders = True
            .Generali.IntervalloVerifica = 3600
            .Generali.CheckDataOnStartup = False
            .Generali.HideOnTraybar = False
            .ServerConnection.URLWebservice = serviceUrl
            .Notify = New GlobalSettings.NotifyStruct
        End With
        GlobalSettings.SaveXML(settingsFile)
        Try
            Bellavo.SPC.Client.My.MyApplication.InitializeClient()
        Finally
            File.Delete(settingsFile)
        End Try
    End Sub

End Module

''' <summary>
''' frmMain's data-check cycle against the portal stand-in on a loopback port. The stand-in's data
''' folder knows customer C001 with password "segreta".
''' </summary>
Public Class CycleHarness
    Implements IDisposable

    Public ReadOnly DocsFolder As String = TestFolders.NewFolder() & Path.DirectorySeparatorChar
    Public ReadOnly DataFolder As String = TestFolders.NewFolder()
    Private ReadOnly m_Server As PortalServer
    Private ReadOnly m_Form As frmMain

    Public Sub New(Optional ByVal password As String = "segreta")
        File.WriteAllText(Path.Combine(DataFolder, "clienti.txt"), "C001;segreta" & vbLf)
        Dim url As String = Nothing
        m_Server = TestFolders.StartPortal(DataFolder, url)

        TestFolders.StartClient(DocsFolder, password, url & "spcwebservice/spc_webservice.asmx")
        Common.ReportGenerale.Clear()
        Common.ReportOrdiniInviati.Clear()
        Common.ReportOrdiniScaricati.Clear()
        Common.ReportDDTScaricati.Clear()
        m_Form = New frmMain
        TestFolders.CallPrivate(m_Form, "startOperations")
    End Sub

    ''' <summary>
    ''' Turns the services of the cycle on or off, as the settings' AttivazioneServizi does.
    ''' </summary>
    Public Sub SetServices(ByVal sendOrders As Boolean, ByVal downloadOrders As Boolean, ByVal downloadDDT As Boolean)
        GlobalSettings.Values.AttivazioneServizi.SendOrdersService = sendOrders
        GlobalSettings.Values.AttivazioneServizi.DownloadOrdersService = downloadOrders
        GlobalSettings.Values.AttivazioneServizi.DownloadDDTService = downloadDDT
    End Sub

    ''' <summary>
    ''' One tick of the check-data timer.
    ''' </summary>
    Public Sub RunCycle()
        TestFolders.CallPrivate(m_Form, "CheckDataTimerEvent")
    End Sub

    Public Function ServerFile(ByVal ParamArray parts() As String) As String
        Return Path.Combine(DataFolder, Path.Combine(parts))
    End Function

    ''' <summary>
    ''' Writes a file into the stand-in's data folder.
    ''' </summary>
    Public Sub PutServerFile(ByVal content As String, ByVal ParamArray parts() As String)
        Directory.CreateDirectory(Path.GetDirectoryName(ServerFile(parts)))
        File.WriteAllText(ServerFile(parts), content)
    End Sub

    Public Shared Function Titles(ByVal report As Report) As String()
        Return report.Table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Titolo"))).ToArray
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        TestFolders.CheckTimer(m_Form).Dispose()
        m_Form.Dispose()
        m_Server.Stop()
    End Sub

End Class

''' <summary>
''' Answers the dialogs (message boxes, modal forms) that the code shows on this thread, as a user
''' would, and keeps them in Shown.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Shown As New List(Of Form)
    Private ReadOnly m_Answer As DialogResult
    Private ReadOnly m_Use As Action(Of Form)
    Private WithEvents m_Timer As New Windows.Forms.Timer

    ''' <summary>
    ''' use, when given, works each dialog before it is answered.
    ''' </summary>
    Public Sub New(ByVal answer As DialogResult, Optional ByVal use As Action(Of Form) = Nothing)
        m_Answer = answer
        m_Use = use
        m_Timer.Interval = 100
        m_Timer.Start()
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray
            If dialog.Modal AndAlso Not Shown.Contains(dialog) Then
                Shown.Add(dialog)
                If m_Use IsNot Nothing Then m_Use(dialog)
                dialog.DialogResult = m_Answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
