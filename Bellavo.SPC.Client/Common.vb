' Holds the client's shared state: fixed names, order and popup enums, the folder paths the
' document code reads and writes, and six message reports. Each report property builds its Report
' on first access from an XML file under the startup folder's report subfolder and loads it. The
' report then stays cached in its shared field for the life of the process. SaveAllReports writes
' back only reports that were created and have IsModified set, so reports never touched cost no
' disk access.
Imports ValtaNex.Framework.Core.Logging

#Region "Costanti"
Public Class Common

    Public Const SETTINGS_FILE_NAME As String = "settings.config"
    Public Const APPLICATION_NAME As String = "SPC-Client"
    Public Const UPDATE_PATH As String = "update"
    ''' <summary>
    ''' DocumentManager.IsFolderLocked looks for a file with this exact name in a folder.
    ''' Orders_GetItemsToSend returns Nothing while it exists in the Out folder, so no orders are
    ''' renamed or listed.
    ''' </summary>
    Public Const LOCK_FILE_NAME As String = "flag.txt"
    Public Const DEFAULT_INTERVALLO_VERIFICA As Integer = 30
    Public Const MINIMUM_DOCUMENT_COMPRESSION_LENGTH As Integer = 500

    Public Shared FatalError As Boolean

    Public Shared LogsManager As TxtLogManager

    Public Enum StatusBarType
        Working = 0
        Ready = 1
    End Enum

    ''' <summary>
    ''' Orders_ChangeStatus moves a file to the matching CartelleOrdini folder for Caricato, Errato,
    ''' Inviato, Parziale and Processato. DaInviare has no case there, so passing it leaves the file
    ''' where it is.
    ''' </summary>
    Public Enum StatiOrdine
        DaInviare = 0
        Caricato = 1
        Errato = 2
        Inviato = 3
        Parziale = 4
        Processato = 5
    End Enum

    Public Enum NotifyPopupType
        Errore = 0
        Informazione = 1
    End Enum

#Region "Cartelle Ordini"

    ''' <summary>
    ''' These paths start empty and are assigned elsewhere. DocumentManager joins a file name
    ''' straight onto them, as in CartelleOrdini.Inviati &amp; nomeFile, so each value needs a
    ''' trailing separator. Out is scanned for orders to send, Inviati for orders to process,
    ''' Processati for orders to load, and Ingresso receives downloaded orders.
    ''' </summary>
    Public Class CartelleOrdini
        Public Shared Ingresso As String = ""
        Public Shared Out As String = ""
        Public Shared Caricati As String = ""
        Public Shared Inviati As String = ""
        Public Shared Errati As String = ""
        Public Shared Parziali As String = ""
        Public Shared Processati As String = ""
    End Class

#End Region

#Region "Cartelle DDT"

    Public Class CartelleDDT
        Public Shared Ingresso As String = ""
    End Class

#End Region

#Region "Cartelle Listini"

    Public Class CartelleListini
        Public Shared Ingresso As String = ""
    End Class

#End Region

#Region "Cartelle Trascodifica"

    Public Class CartelleTrascodifica
        Public Shared Ingresso As String = ""
        Public Shared Out As String = ""
    End Class

#End Region

#Region "Report"

    Private Shared m_ReportGenerale As Report
    Private Shared m_ReportOrdiniInviati As Report
    Private Shared m_ReportOrdiniScaricati As Report
    Private Shared m_ReportDDTScaricati As Report
    Private Shared m_ReportListiniScaricati As Report
    Private Shared m_ReportCodificaCliente As Report

    ''' <summary>
    ''' If generale.xml is missing, Load leaves the table empty. The same empty Report is cached and
    ''' later saved to that path.
    ''' </summary>
    Public Shared ReadOnly Property ReportGenerale() As Report
        Get
            If m_ReportGenerale Is Nothing Then
                m_ReportGenerale = New Report(Application.StartupPath & "\report\generale.xml")
                m_ReportGenerale.Load()
            End If
            Return m_ReportGenerale
        End Get
    End Property

    Public Shared ReadOnly Property ReportOrdiniInviati() As Report
        Get
            If m_ReportOrdiniInviati Is Nothing Then
                m_ReportOrdiniInviati = New Report(Application.StartupPath & "\report\ordini_inviati.xml")
                m_ReportOrdiniInviati.Load()
            End If
            Return m_ReportOrdiniInviati
        End Get
    End Property

    Public Shared ReadOnly Property ReportOrdiniScaricati() As Report
        Get
            If m_ReportOrdiniScaricati Is Nothing Then
                m_ReportOrdiniScaricati = New Report(Application.StartupPath & "\report\ordini_scaricati.xml")
                m_ReportOrdiniScaricati.Load()
            End If
            Return m_ReportOrdiniScaricati
        End Get
    End Property

    Public Shared ReadOnly Property ReportDDTScaricati() As Report
        Get
            If m_ReportDDTScaricati Is Nothing Then
                m_ReportDDTScaricati = New Report(Application.StartupPath & "\report\ddt_scaricati.xml")
                m_ReportDDTScaricati.Load()
            End If
            Return m_ReportDDTScaricati
        End Get
    End Property

    Public Shared ReadOnly Property ReportListiniScaricati() As Report
        Get
            If m_ReportListiniScaricati Is Nothing Then
                m_ReportListiniScaricati = New Report(Application.StartupPath & "\report\listini_scaricati.xml")
                m_ReportListiniScaricati.Load()
            End If
            Return m_ReportListiniScaricati
        End Get
    End Property

    Public Shared ReadOnly Property ReportCodificaCliente() As Report
        Get
            If m_ReportCodificaCliente Is Nothing Then
                m_ReportCodificaCliente = New Report(Application.StartupPath & "\report\codifica_cliente.xml")
                m_ReportCodificaCliente.Load()
            End If
            Return m_ReportCodificaCliente
        End Get
    End Property

    ''' <summary>
    ''' A field that is still Nothing means its property was never read, so there is nothing to
    ''' write for it.
    ''' </summary>
    Public Shared Sub SaveAllReports()
        If m_ReportGenerale IsNot Nothing AndAlso m_ReportGenerale.IsModified Then
            m_ReportGenerale.Save()
        End If
        If m_ReportOrdiniInviati IsNot Nothing AndAlso m_ReportOrdiniInviati.IsModified Then
            m_ReportOrdiniInviati.Save()
        End If
        If m_ReportOrdiniScaricati IsNot Nothing AndAlso m_ReportOrdiniScaricati.IsModified Then
            m_ReportOrdiniScaricati.Save()
        End If
        If m_ReportDDTScaricati IsNot Nothing AndAlso m_ReportDDTScaricati.IsModified Then
            m_ReportDDTScaricati.Save()
        End If
        If m_ReportListiniScaricati IsNot Nothing AndAlso m_ReportListiniScaricati.IsModified Then
            m_ReportListiniScaricati.Save()
        End If
        If m_ReportCodificaCliente IsNot Nothing AndAlso m_ReportCodificaCliente.IsModified Then
            m_ReportCodificaCliente.Save()
        End If
    End Sub

#End Region

End Class

#End Region
