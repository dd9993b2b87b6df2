Imports System.IO
Imports Bellavo.SPC.Configurator
Imports Bellavo.SPC.Client.Common

Public Class DocumentManager

    ''' <summary>
    ''' Any file matching LOCK_FILE_NAME in the folder counts as a lock, whatever its content.
    ''' </summary>
    Public Function IsFolderLocked(ByVal folder As String) As Boolean
        If Directory.GetFiles(folder, LOCK_FILE_NAME).Length > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Moves the file into the folder for the new status and replaces any file of the same name
    ''' there. The source must still exist or File.Move throws.
    ''' </summary>
    Public Sub Orders_ChangeStatus(ByVal nuovoStato As StatiOrdine, ByVal filePath As String)
        Dim nomeFile As String = System.IO.Path.GetFileName(filePath)

        Select Case nuovoStato
            Case StatiOrdine.Inviato
                ' File.Move throws if the target exists, so an older copy is deleted first.
                If File.Exists(CartelleOrdini.Inviati & nomeFile) Then
                    File.Delete(CartelleOrdini.Inviati & nomeFile)
                End If
                File.Move(filePath, CartelleOrdini.Inviati & nomeFile)
            Case StatiOrdine.Processato
                If File.Exists(CartelleOrdini.Processati & nomeFile) Then
                    File.Delete(CartelleOrdini.Processati & nomeFile)
                End If
                File.Move(filePath, CartelleOrdini.Processati & nomeFile)
            Case StatiOrdine.Errato
                If File.Exists(CartelleOrdini.Errati & nomeFile) Then
                    File.Delete(CartelleOrdini.Errati & nomeFile)
                End If
                File.Move(filePath, CartelleOrdini.Errati & nomeFile)
            Case StatiOrdine.Parziale
                If File.Exists(CartelleOrdini.Parziali & nomeFile) Then
                    File.Delete(CartelleOrdini.Parziali & nomeFile)
                End If
                File.Move(filePath, CartelleOrdini.Parziali & nomeFile)
            Case StatiOrdine.Caricato
                If File.Exists(CartelleOrdini.Caricati & nomeFile) Then
                    File.Delete(CartelleOrdini.Caricati & nomeFile)
                End If
                File.Move(filePath, CartelleOrdini.Caricati & nomeFile)
        End Select

    End Sub

    ''' <summary>
    ''' Restituisce la lista dei file da inviare
    ''' </summary>
    Public Function Orders_GetItemsToSend() As String()
        ' Returns Nothing, not an empty array, when the folder is locked, so callers must
        ' check for Nothing. Files are renamed in place before the list is returned.
        Dim result As String() = Nothing

        'Se la cartella non esiste viene lanciata un'eccezione
        If Not Directory.Exists(CartelleOrdini.Out) Then Throw New Exception("Directory " & CartelleOrdini.Out & " not found")

        'Se la cartella è bloccata non vengono restituiti file da inviare
        If IsFolderLocked(CartelleOrdini.Out) Then Return Nothing

        result = Directory.GetFiles(CartelleOrdini.Out)

        'Aggiunge il prefisso di codice azienda ai nomi di quei file non preceduti
        Dim fileName As String
        For Each filePath As String In result
            fileName = System.IO.Path.GetFileName(filePath)
            ' With company code ABC, "ord1.csv" becomes "ABC_ord1.csv". If that name is
            ' already taken, File.Move throws and the remaining files are not renamed.
            If Not fileName.StartsWith(GlobalSettings.Values.Generali.CodiceAzienda & "_") Then
                File.Move(filePath, System.IO.Path.GetDirectoryName(filePath) & "\" & GlobalSettings.Values.Generali.CodiceAzienda & "_" & fileName)
            End If
        Next

        'Rinomina il file aggiungendo il timestamp del momento della generazione
        'Verifica anche che il nome di un file ordine non contenga già un timestamp
        result = Directory.GetFiles(CartelleOrdini.Out)
        Dim fileNameTs As String
        ' The folder is read again because the prefix step changed the names.
        For Each itemPath As String In result
            fileName = System.IO.Path.GetFileName(itemPath)
            ' A name that already holds "_ts_" keeps its stamp, so files left from an earlier
            ' call are not stamped twice.
            If fileName.IndexOf("_ts_") <= 0 Then
                ' "HH" is the 24-hour clock and there are no seconds, so at 14:05
                ' "ABC_ord1.csv" becomes "ABC_ord1_ts_<yyyyMMdd>_14_05.csv".
                fileNameTs = System.IO.Path.GetFileNameWithoutExtension(fileName) & "_ts_" & Now.ToString("yyyyMMdd_HH_mm") & System.IO.Path.GetExtension(fileName)
                File.Move(itemPath, System.IO.Path.GetDirectoryName(itemPath) & "\" & fileNameTs)
            End If
        Next

        ' The list is read after renaming, so callers get the final names.
        result = Directory.GetFiles(CartelleOrdini.Out)

        Return result
    End Function

    ''' <summary>
    ''' Restituisce la lista dei file da processare
    ''' </summary>
    Public Function Orders_GetItemsToProcess() As String()
        Dim result As String() = Nothing

        'Se la cartella non esiste viene lanciata un'eccezione
        If Not Directory.Exists(CartelleOrdini.Inviati) Then Throw New Exception("Directory " & CartelleOrdini.Inviati & " not found")

        result = Directory.GetFiles(CartelleOrdini.Inviati)

        Return result
    End Function

    ''' <summary>
    ''' Restituisce la lista dei file da caricare
    ''' </summary>
    Public Function Orders_GetItemsToLoad() As String()
        Dim result As String() = Nothing

        'Se la cartella non esiste viene lanciata un'eccezione
        If Not Directory.Exists(CartelleOrdini.Processati) Then Throw New Exception("Directory " & CartelleOrdini.Processati & " not found")

        result = Directory.GetFiles(CartelleOrdini.Processati)

        Return result
    End Function

    ''' <summary>
    ''' Decompresses the content and writes it into the incoming orders folder, replacing any
    ''' file of that name.
    ''' </summary>
    Public Sub Orders_SaveFile(ByVal zipContent As Byte(), ByVal fileName As String)
        'Verifica che la cartella degli ordini scaricati esista
        If Not (Directory.Exists(CartelleOrdini.Ingresso)) Then
            Throw New Exception("Directory " & CartelleOrdini.Ingresso & " not found")
        End If

        'Percorsi dei file da creare
        Dim ordiniFileName As String = GetPathInFolder(CartelleOrdini.Ingresso, fileName)

        'Scarica i file dai relativi webservices e salvali (dopo averli estratti) sulla cartella dell'utente
        My.Computer.FileSystem.WriteAllBytes(ordiniFileName, ZIPManager.Decompress(zipContent), False)
    End Sub

    Public Sub DDT_SaveFile(ByVal zipContent As Byte(), ByVal fileName As String)
        'Verifica che la cartella dei ddt esista
        If Not (Directory.Exists(CartelleDDT.Ingresso)) Then
            Throw New Exception("Directory " & CartelleDDT.Ingresso & " not found")
        End If
        'Percorsi dei file da creare
        Dim ordiniFileName As String = GetPathInFolder(CartelleDDT.Ingresso, fileName)
        'Scarica i file dai relativi webservices e salvali (dopo averli estratti) sulla cartella dell'utente
        My.Computer.FileSystem.WriteAllBytes(ordiniFileName, ZIPManager.Decompress(zipContent), False)
    End Sub

    ''' <summary>
    ''' Throws if fileName would resolve outside the folder or to the folder itself. With folder
    ''' "C:\in\", the name "..\a.txt" resolves to "C:\a.txt" and is rejected. If the folder has
    ''' no trailing separator, "C:\in" &amp; "a.txt" gives "C:\ina.txt", which is rejected too.
    ''' </summary>
    Private Function GetPathInFolder(ByVal folder As String, ByVal fileName As String) As String
        Dim result As String = folder & fileName
        Dim basePath As String = System.IO.Path.GetFullPath(folder)
        ' The trailing separator keeps a sibling such as "C:\inbox\" from passing the prefix
        ' test for "C:\in".
        If Not basePath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
            basePath &= System.IO.Path.DirectorySeparatorChar
        End If
        Dim targetPath As String = System.IO.Path.GetFullPath(result)
        If Not targetPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) OrElse targetPath.Length = basePath.Length Then
            Throw New Exception("Invalid file name " & fileName)
        End If
        Return result
    End Function

End Class
