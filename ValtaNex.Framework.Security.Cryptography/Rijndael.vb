Imports Microsoft.VisualBasic

Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class Rijndael

    Public Sub New()
    End Sub
    '/// <summary>
    '/// Sets the initialization vector (IV) for this algorithm
    '/// </summary>
    Private _initVector As Byte() = {&H42, &H19, &H76, &HC9, &H24, &H4B, &H63, &H78, &H39, &H9, &HE5, &HBA, &H25, &H4A, &H45, &H98}
    Private _symmetricKey As String = "PLACEHOLDER-KEY!"
    Public Property InitVector() As Byte()
        Get
            Return _initVector
        End Get
        Set(ByVal value As Byte())
            _initVector = value
        End Set
    End Property

    '/// <summary>
    '/// Sets the symmetric key that is used for encryption and decryption
    '/// </summary>
    Public Property Key() As String
        Get
            Return _symmetricKey
        End Get
        Set(ByVal value As String)
            _symmetricKey = value
        End Set
    End Property


    Public Sub EncryptFile(ByVal sourcePath As String, ByVal destPath As String, ByVal deleteSource As Boolean)
        Dim sourceKey() As Byte = Encoding.ASCII.GetBytes(Key.ToCharArray)
        Dim buffer(5128) As Byte
        Dim rijndael As RijndaelManaged
        Dim bytesRead As Integer
        Dim bytesEncrypted As Long = 0
        Dim fileToEncrypt As FileStream = Nothing
        Dim encryptedFile As FileStream = Nothing
        Dim fileToEncryptLength As Long
        Dim tempEncryptTransform As ICryptoTransform = Nothing
        Dim encryptStream As CryptoStream = Nothing

        rijndael = Nothing

        Try
            If File.Exists(sourcePath) = False Then
                Throw New FileNotFoundException
            End If

            '/// Read in the file to encrypt
            fileToEncrypt = New FileStream(sourcePath, FileMode.Open, FileAccess.Read)

            '/// Create a file to save the contents on once it has been encrypted
            encryptedFile = New FileStream(destPath, FileMode.OpenOrCreate, FileAccess.Write)
            encryptedFile.SetLength(0)

            fileToEncryptLength = fileToEncrypt.Length

            '/// Set up the encryption variables
            rijndael = New RijndaelManaged
            tempEncryptTransform = rijndael.CreateEncryptor(sourceKey, Me.InitVector)
            encryptStream = New CryptoStream(encryptedFile, tempEncryptTransform, CryptoStreamMode.Write)

            While (bytesEncrypted < fileToEncryptLength)
                '/// Read in the file a block at a time
                '/// until the original file has been totally encrypted
                bytesRead = fileToEncrypt.Read(buffer, 0, 5128)
                encryptStream.Write(buffer, 0, bytesRead)
                bytesEncrypted = bytesEncrypted + (bytesRead / rijndael.BlockSize) * rijndael.BlockSize
            End While

            '/// Close all the file handles
            encryptStream.Close()
            fileToEncrypt.Close()
            encryptedFile.Close()

            '/// Delete the source file if required
            If (deleteSource = True) Then
                File.Delete(sourcePath)
            End If
        Finally
            '/// The crypto stream goes first: it still writes to its target and uses its transform
            If encryptStream IsNot Nothing Then encryptStream.Dispose()
            If fileToEncrypt IsNot Nothing Then fileToEncrypt.Dispose()
            If encryptedFile IsNot Nothing Then encryptedFile.Dispose()
            If tempEncryptTransform IsNot Nothing Then tempEncryptTransform.Dispose()
            rijndael = Nothing
        End Try


    End Sub

    Public Sub DecryptFile(ByVal sourcePath As String, ByVal destPath As String, ByVal deleteSource As Boolean)
        Dim sourceKey() As Byte = Encoding.ASCII.GetBytes(Key.ToCharArray)
        Dim buffer(5128) As Byte
        Dim rijndael As RijndaelManaged
        Dim bytesRead As Integer
        Dim bytesDecrypted As Long = 0
        Dim fileToDecrypt As FileStream = Nothing
        Dim decryptedFile As FileStream = Nothing
        Dim fileToDecryptLength As Long
        Dim decryptTransform As ICryptoTransform = Nothing
        Dim decryptStream As CryptoStream = Nothing

        rijndael = Nothing

        Try
            If File.Exists(sourcePath) = False Then
                Throw New FileNotFoundException
            End If

            '/// Read in the file to decrypt
            fileToDecrypt = New FileStream(sourcePath, FileMode.Open, FileAccess.Read)

            '/// Create a file to save the contents on once it has been decrypted
            decryptedFile = New FileStream(destPath, FileMode.OpenOrCreate, FileAccess.Write)
            decryptedFile.SetLength(0)

            fileToDecryptLength = fileToDecrypt.Length

            '/// Set up the decryption variables
            rijndael = New RijndaelManaged
            decryptTransform = rijndael.CreateDecryptor(sourceKey, Me.InitVector)
            decryptStream = New CryptoStream(decryptedFile, decryptTransform, CryptoStreamMode.Write)

            While (bytesDecrypted < fileToDecryptLength)
                '/// Read in the file a block at a time
                '/// until the original file has been totally decrypted
                bytesRead = fileToDecrypt.Read(buffer, 0, 5128)
                decryptStream.Write(buffer, 0, bytesRead)
                bytesDecrypted = bytesDecrypted + (bytesRead / rijndael.BlockSize) * rijndael.BlockSize
            End While

            '/// Close all the file handles
            decryptStream.Close()
            fileToDecrypt.Close()
            decryptedFile.Close()

            '/// Delete the source file if required
            If (deleteSource = True) Then
                File.Delete(sourcePath)
            End If
        Finally
            '/// The crypto stream goes first: it still writes to its target and uses its transform
            If decryptStream IsNot Nothing Then decryptStream.Dispose()
            If fileToDecrypt IsNot Nothing Then fileToDecrypt.Dispose()
            If decryptedFile IsNot Nothing Then decryptedFile.Dispose()
            If decryptTransform IsNot Nothing Then decryptTransform.Dispose()
            rijndael = Nothing
        End Try

    End Sub
    '/// <summary>
    '/// Encrypts a string passed into the method using the properties of the class
    '/// as set by the calling code
    '/// </summary>
    '/// <param name="source"></param>
    '/// <returns></returns>
    Public Function EncryptString(ByVal source As String) As String
        Dim sourceKey() As Byte = Encoding.ASCII.GetBytes(Key.ToCharArray)
        Dim data() As Byte = Encoding.UTF8.GetBytes(source.ToCharArray)
        Dim encryptTransform As ICryptoTransform
        Dim encryptStream As CryptoStream = Nothing
        Dim MemoryStreamObj As MemoryStream = Nothing
        Dim encrypted() As Byte
        Dim rijndael As RijndaelManaged = Nothing
        Dim rv As String
        Try


            '/// Throw if nothing has been specified to encrypt
            If (source = String.Empty) Then
                Throw New SourceStringEmptyException()
            End If

            MemoryStreamObj = New MemoryStream()

            rijndael = New RijndaelManaged()

            encryptTransform = rijndael.CreateEncryptor(sourceKey, Me.InitVector)

            encryptStream = New CryptoStream(MemoryStreamObj, encryptTransform, CryptoStreamMode.Write)

            encryptStream.Write(data, 0, data.Length)
            encryptStream.FlushFinalBlock()
            encrypted = MemoryStreamObj.ToArray()

            '/// Release the handles
            MemoryStreamObj.Close()
            encryptStream.Close()

            '/// Convert the encrypted stream to a printable string
            '/// Base64 encoding is better than UTF8 for international strings
            rv = Convert.ToBase64String(encrypted)
        Finally
            If MemoryStreamObj IsNot Nothing Then MemoryStreamObj.Dispose()
            If encryptStream IsNot Nothing Then encryptStream.Dispose()
            rijndael = Nothing
        End Try

        Return rv

    End Function
    '/// <summary>
    '/// Decrypts a string based on the current state of the object
    '/// </summary>
    '/// <param name="source"></param>
    '/// <returns></returns>
    Public Function DecryptString(ByVal source As String) As String
        Dim rv As String
        Dim decryptStream As CryptoStream = Nothing
        Dim MemoryStreamObj As MemoryStream = Nothing
        Dim intCount As Integer

        Dim sourceKey() As Byte = Encoding.ASCII.GetBytes(Key.ToCharArray)
        Dim data() As Byte = Convert.FromBase64String(source)
        Dim results() As Byte = New Byte(data.Length - 1) {}
        Dim rijndael As RijndaelManaged = Nothing

        Try

            '/// Throw if nothing has been specified to decrypt
            If (source = String.Empty) Then
                Throw New SourceStringEmptyException()
            End If

            rijndael = New RijndaelManaged()

            MemoryStreamObj = New MemoryStream(data)

            decryptStream = New CryptoStream(MemoryStreamObj, _
                rijndael.CreateDecryptor(sourceKey, Me.InitVector), CryptoStreamMode.Read)


            intCount = decryptStream.Read(results, 0, results.Length)

            '/// Release the handles
            MemoryStreamObj.Close()
            decryptStream.Close()

            '/// Convert the decrypted bytes to a printable string, UTF-8 as EncryptString wrote them
            rv = Encoding.UTF8.GetString(results, 0, intCount)
        Finally
            If MemoryStreamObj IsNot Nothing Then MemoryStreamObj.Dispose()
            If decryptStream IsNot Nothing Then decryptStream.Dispose()
            rijndael = Nothing
        End Try

        Return rv

    End Function

End Class

Public Class SourceStringEmptyException
    Inherits Exception
End Class
