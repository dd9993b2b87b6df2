' Zips and unzips byte arrays entirely in memory with SharpZipLib, using one entry per archive.
' Compress wraps the input as a single entry named after the given file. Decompress returns the
' contents of only the first entry, so the two methods pair up for single-file payloads such as
' order uploads.
Imports System.IO
Imports ICSharpCode.SharpZipLib

' SharpZipLib: http://sourceforge.net/projects/sharpziplib/

Public Class ZIPManager

#Region "Methods"
    ' Dezip
    Public Shared Function Decompress(ByVal input() As Byte) As Byte()
        Dim ms As MemoryStream = Nothing
        Dim m As MemoryStream = Nothing
        Dim s As Zip.ZipInputStream = Nothing
        Dim mArray() As Byte = Nothing
        Try
            ms = New MemoryStream(input)
            m = New MemoryStream()
            s = New Zip.ZipInputStream(ms)
            Dim theEntry As Zip.ZipEntry = s.GetNextEntry()
            ' The entry is copied in BufferSize chunks until Read returns 0, which marks the end
            ' of the current entry, not of the whole archive.
            Dim data(BufferSize - 1) As Byte
            Dim size As Integer = BufferSize
            Do While True
                size = s.Read(data, 0, data.Length)
                If (size > 0) Then
                    m.Write(data, 0, size)
                Else
                    Exit Do
                End If
            Loop
            s.Close()
            ' ToArray is taken before closing; the Finally block then disposes all three streams
            ' whether or not an exception occurred.
            mArray = m.ToArray()
            m.Close()
            Return mArray
        Finally
            If Not s Is Nothing Then
                s.Dispose()
            End If
            If Not m Is Nothing Then
                m.Dispose()
            End If
            If Not ms Is Nothing Then
                ms.Dispose()
            End If
        End Try
    End Function
    ' Zip
    Public Shared Function Compress(ByVal inputFileName As String, ByVal input() As Byte) As Byte()
        Dim s As Zip.ZipOutputStream = Nothing
        Dim m As MemoryStream = New MemoryStream()
        Dim mArray() As Byte = Nothing
        Try
            s = New Zip.ZipOutputStream(m)
            Dim entry As Zip.ZipEntry = New Zip.ZipEntry(Path.GetFileName(inputFileName))
            ' Setting Size before PutNextEntry records the uncompressed length in the entry
            ' header.
            entry.Size = input.Length
            s.PutNextEntry(entry)
            s.Write(input, 0, input.Length)
            ' Finish writes the central directory, so it must come before ToArray or the returned
            ' bytes would not form a complete archive.
            s.Finish()
            mArray = m.ToArray()
            s.Close()
            Return mArray
        Finally
            If Not m Is Nothing Then
                m.Dispose()
            End If
            If Not s Is Nothing Then
                s.Dispose()
            End If
        End Try
    End Function
    Private Const BufferSize As Integer = 4096
#End Region

End Class
