' Keeps a log of messages in a DataTable and stores it as XML at the path given to the
' constructor. The constructor builds the five-column schema, and Load then adds the rows from the
' file if it exists. AddMessage, Clear and RemoveAt change the rows and set IsModified, which
' Common.SaveAllReports checks before calling Save.
Imports System.IO

Public Class Report

    Private m_Filename As String
    Private m_Table As DataTable
    Private m_IsModified As Boolean
    Private m_ShowSapNumber As Boolean = False
    Private m_FilesFolder As String = ""

    Public Enum TipoReport
        Generale = 0
        OrdiniInviati = 1
        OrdiniScaricati = 2
        DDTScaricati = 3
        ListiniScaricati = 4
        CodificaCliente = 5
        'Questo tipo punta solo alla tipologia corrente di report 
        Corrente = 6
    End Enum

    Public Enum TipoMessaggio
        Informazione = 1
        Warning = 2
        Errore = 3
    End Enum

    Public Property Table() As DataTable
        Get
            Return m_Table
        End Get
        Set(ByVal value As DataTable)
            m_Table = value
        End Set
    End Property

    Public Property IsModified() As Boolean
        Get
            Return m_IsModified
        End Get
        Set(ByVal value As Boolean)
            m_IsModified = value
        End Set
    End Property

    Public Property ShowSapNumber() As Boolean
        Get
            Return m_ShowSapNumber
        End Get
        Set(ByVal value As Boolean)
            m_ShowSapNumber = value
        End Set
    End Property

    Public Property FilesFolder() As String
        Get
            Return m_FilesFolder
        End Get
        Set(ByVal value As String)
            m_FilesFolder = value
        End Set
    End Property

#Region "Costruttore"

    Public Sub New(ByVal fileName As String)
        m_Filename = fileName
        initTable()
    End Sub

#End Region

#Region "Metodi Privati"

    ''' <summary>
    ''' The constructor is the only caller, so the schema is always built before Load. ReadXml needs
    ''' these columns to give the stored values their types.
    ''' </summary>
    Private Sub initTable()
        If Table Is Nothing Then
            Table = New DataTable("Report")
            Table.Columns.Add("Data", GetType(DateTime))
            Table.Columns.Add("Tipo", GetType(TipoMessaggio))
            Table.Columns.Add("Titolo", GetType(String))
            Table.Columns.Add("Descrizione", GetType(String))
            Table.Columns.Add("NumeroSap", GetType(String))
        End If

    End Sub

#End Region

#Region "Metodi Pubblici"

    Public Sub Load()
        If File.Exists(m_Filename) Then
            Table.ReadXml(m_Filename)
        End If
    End Sub

    Public Sub Save()
        ' DataTable.WriteXml with only a file name writes the rows without a schema. Load
        ' therefore depends on initTable having defined matching columns and types.
        Table.WriteXml(m_Filename)
    End Sub

    Public Sub AddMessage(ByVal tipo As TipoMessaggio, ByVal titolo As String, ByVal descrizione As String)
        ' The short overload stores an empty string rather than DBNull in NumeroSap.
        AddMessage(tipo, titolo, descrizione, "")
    End Sub

    Public Sub AddMessage(ByVal tipo As TipoMessaggio, ByVal titolo As String, ByVal descrizione As String, ByVal numeroSap As String)
        Dim row As DataRow = Table.NewRow

        row("Data") = Now
        row("Tipo") = tipo
        row("Titolo") = titolo
        row("Descrizione") = descrizione
        row("NumeroSap") = numeroSap

        Table.Rows.Add(row)

        IsModified = True
    End Sub

    Public Sub Clear()
        If Table IsNot Nothing Then
            Table.Clear()
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' The index is a row position in the current table. A value outside 0 to Rows.Count - 1 makes
    ''' DataRowCollection throw, and IsModified is then left unchanged.
    ''' </summary>
    Public Sub RemoveAt(ByVal index As Integer)
        If Table IsNot Nothing Then
            Table.Rows.RemoveAt(index)
            IsModified = True
        End If
    End Sub

#End Region

End Class
