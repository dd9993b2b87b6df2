''' <summary>
''' Updates the program from RemotePath: the update file there holds a version on its first line
''' and, on each further non-blank line, the name of a file under RemotePath.
''' </summary>
Public Class Updater
    Implements IDisposable

    ''' <summary>
    ''' Folder beside the program that keeps the last update file downloaded (Common.UPDATE_PATH
    ''' in the client).
    ''' </summary>
    Private Const UPDATE_PATH As String = "update"

    Private m_Client As New Net.WebClient
    Private m_RemotePath As String = ""
    Private m_UpdateFileName As String = ""

    ''' <summary>
    ''' Base URL of the update files, ending in "/".
    ''' </summary>
    Public Property RemotePath() As String
        Get
            Return m_RemotePath
        End Get
        Set(ByVal value As String)
            m_RemotePath = value
        End Set
    End Property

    Public Property UpdateFileName() As String
        Get
            Return m_UpdateFileName
        End Get
        Set(ByVal value As String)
            m_UpdateFileName = value
        End Set
    End Property

    Private ReadOnly Property ProgramFolder() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Private ReadOnly Property LocalUpdateFile() As String
        Get
            Return Path.Combine(Path.Combine(ProgramFolder, UPDATE_PATH), UpdateFileName)
        End Get
    End Property

    ''' <summary>
    ''' Fetches the update file into the local copy. The whole file is read before the copy is
    ''' replaced, so a failed download throws and leaves the last copy as it was.
    ''' </summary>
    Public Sub DownloadUpdateFile()
        Dim content() As Byte = m_Client.DownloadData(RemotePath & UpdateFileName)
        Directory.CreateDirectory(Path.GetDirectoryName(LocalUpdateFile))
        File.WriteAllBytes(LocalUpdateFile, content)
    End Sub

    ''' <summary>
    ''' The text of the local copy of the update file, "" when there is none.
    ''' </summary>
    Public ReadOnly Property UpdateFileContents() As String
        Get
            If Not File.Exists(LocalUpdateFile) Then Return ""
            Return File.ReadAllText(LocalUpdateFile)
        End Get
    End Property

    ''' <summary>
    ''' Unless force is set, nothing changes and False comes back when the update file's version
    ''' is not newer than the running program's. Otherwise each listed file is downloaded into
    ''' the program's folder, replacing the old one, and True comes back.
    ''' </summary>
    Public Function UpdateFiles(ByVal force As Boolean) As Boolean
        Dim lines() As String = UpdateFileContents.Replace(vbCr, "").Split(CChar(vbLf))

        If Not force AndAlso New Version(lines(0).Trim) <= My.Application.Info.Version Then Return False

        For Each fileName As String In lines.Skip(1)
            If fileName.Trim <> "" Then
                File.WriteAllBytes(Path.Combine(ProgramFolder, Path.GetFileName(fileName.Trim)), m_Client.DownloadData(RemotePath & fileName.Trim))
            End If
        Next
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Client.Dispose()
    End Sub

End Class
