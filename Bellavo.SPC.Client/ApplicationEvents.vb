Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Startup is raised before the startup form is created, so the folder paths and
        ''' Common.FatalError are already set when the main form loads.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            InitializeClient()
        End Sub

        ''' <summary>
        ''' Opens the log, loads the settings from the program's folder and sets the document
        ''' folders under PathFolders. A settings file that is missing or can't be read, or a folder
        ''' that can't be created, sets Common.FatalError with the reason in the Generale report, so
        ''' frmMain opens disabled.
        ''' </summary>
        Friend Shared Sub InitializeClient()
            Dim startupPath As String = System.Windows.Forms.Application.StartupPath

            ' The log manager is created before anything that can fail, because SetFatalError
            ' writes to it.
            Common.LogsManager = New TxtLogManager(startupPath & "\log", Common.APPLICATION_NAME, 30)
            Common.LogsManager.ClearMessages()
            ' The report folder is created whatever happens to the settings below; CreateDirectory
            ' does nothing when it already exists.
            IO.Directory.CreateDirectory(startupPath & "\report")

            Try
                GlobalSettings.LoadFromXML(startupPath & "\" & Common.SETTINGS_FILE_NAME)
            Catch ex As Exception
                SetFatalError("Impostazioni mancanti o non leggibili: aprire Impostazioni e salvarle", ex)
                ' Returning here leaves every document folder path as it was, since all of them
                ' come from the settings that failed to load.
                Return
            End Try

            ' root is joined with no separator, so PathFolders must end in a backslash: "D:\SPC\"
            ' gives "D:\SPC\Ordini\Ingresso\", while "D:\SPC" gives "D:\SPCOrdini\Ingresso\".
            Dim root As String = GlobalSettings.Values.Generali.PathFolders
            Common.CartelleOrdini.Ingresso = root & "Ordini\Ingresso\"
            Common.CartelleOrdini.Out = root & "Ordini\Out\"
            Common.CartelleOrdini.Caricati = root & "Ordini\Caricati\"
            Common.CartelleOrdini.Inviati = root & "Ordini\Inviati\"
            Common.CartelleOrdini.Errati = root & "Ordini\Errati\"
            Common.CartelleOrdini.Parziali = root & "Ordini\Parziali\"
            Common.CartelleOrdini.Processati = root & "Ordini\Processati\"
            Common.CartelleDDT.Ingresso = root & "DDT\Ingresso\"
            Common.CartelleListini.Ingresso = root & "Listini\Ingresso\"
            Common.CartelleTrascodifica.Ingresso = root & "Trascodifica\Ingresso\"
            Common.CartelleTrascodifica.Out = root & "Trascodifica\Out\"

            If GlobalSettings.Values.Generali.CreateFolders Then
                Try
                    ' This list must name the same eleven paths assigned above; a path left out
                    ' here is never created.
                    For Each folder As String In New String() {Common.CartelleOrdini.Ingresso, Common.CartelleOrdini.Out, _
                        Common.CartelleOrdini.Caricati, Common.CartelleOrdini.Inviati, Common.CartelleOrdini.Errati, _
                        Common.CartelleOrdini.Parziali, Common.CartelleOrdini.Processati, Common.CartelleDDT.Ingresso, _
                        Common.CartelleListini.Ingresso, Common.CartelleTrascodifica.Ingresso, Common.CartelleTrascodifica.Out}
                        IO.Directory.CreateDirectory(folder)
                    Next
                Catch ex As Exception
                    ' The first folder that fails ends the loop, so the folders after it in the
                    ' list are not attempted.
                    SetFatalError("Impossibile creare le cartelle dei documenti", ex)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The report gets the short title with ex.Message, while the log keeps ex.ToString with
        ''' the stack trace.
        ''' </summary>
        Private Shared Sub SetFatalError(ByVal title As String, ByVal ex As Exception)
            Common.FatalError = True
            Common.ReportGenerale.AddMessage(Report.TipoMessaggio.Errore, title, ex.Message)
            Common.LogsManager.AddMessage(LogMessageType.lmtERROR, ex.ToString)
        End Sub

    End Class

End Namespace
