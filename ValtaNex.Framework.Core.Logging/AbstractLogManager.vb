''' <summary>
''' This class represents properties that a log manager object must have in order to determine
''' the rules under which log entries will be kept.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class AbstractLogManager
    Implements IDisposable

    ''' <summary>
    ''' Gets a trailing separator whenever the assigned value contains one or is a folder name
    ''' without one. File names are appended directly to it.
    ''' </summary>
    Protected logFilesPath As String
    Protected appName As String = "unknown"
    ''' <summary>
    ''' With the default of 1, ClearMessages keeps only today's file.
    ''' </summary>
    Protected logDurationValue As Integer = 1
    Protected format As LogFileFormat = LogFileFormat.lffTEXT
    ''' <summary>
    ''' Stored with its leading dot, which the LogFileExtension setter adds.
    ''' </summary>
    Protected fileExtension As String = ".log"
    ''' <summary>
    ''' Set only by the parameterized TxtLogManager constructor, otherwise Nothing.
    ''' </summary>
    Protected currentUser As String
    Protected currentMachine As String

#Region "VIRTUAL METHODS"

    'Implemented only by the subclasses
    'Protected MustOverride rather than Public MustOverride.
    'Reason: This method is used only internally, external calls go thru AddMessage
    'This sort of clean up the interface.
    Protected MustOverride Sub WriteMessage(ByVal MessageType As String, ByVal MessageText As String)

    'We create a virtual method rather than a MustOverride method
    'as this implementation breaks client code already written
    'and we don't have the 'super' keyword in .Net
    Public Overridable Function ClearMessages() As Integer
        'Do nothing
    End Function

#End Region

#Region "PROPERTIES"
    ''' <summary>
    ''' Represents the full path where log files will be written. If path does not exist, 
    ''' it is created; if creation fails, LogFolderCreationException is thrown.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LogFilePath() As String
        Get
            Return logFilesPath
        End Get
        Set(ByVal value As String)

            'First, we make sure we append the right backslash or foreward slash to the path.
            If value.IndexOf("\") >= 0 And Not value.Trim.EndsWith("\") = True Then
                ' The separator style already in the path is reused, and backslash wins when
                ' both appear. For example, "C:\logs" becomes "C:\logs\".
                logFilesPath = value.Trim & "\"
            ElseIf value.IndexOf("/") >= 0 And Not value.Trim.EndsWith("/") = True Then
                logFilesPath = value.Trim & "/"
            ElseIf value.Trim <> "" And Not value.Trim.EndsWith(":") And value.IndexOf("\") < 0 And value.IndexOf("/") < 0 Then
                ' A folder name with no slashes, e.g. "log", gets the platform's separator, so
                ' the files go inside it.
                logFilesPath = value.Trim & IO.Path.DirectorySeparatorChar
            Else
                'Either the path is empty, is just a drive letter
                '...or already has a trailing slash.
                logFilesPath = value.Trim
            End If

            'Let's make sure the path exists. If it doesn't, we will try to create it
            Try
                ' Runs on every assignment, and CreateDirectory also creates missing parent
                ' folders. Only failures from this block become LogFolderCreationException,
                ' because a Nothing value fails earlier on IndexOf.
                If Not IO.Directory.Exists(logFilesPath) Then
                    IO.Directory.CreateDirectory(logFilesPath)
                End If
            Catch ex As Exception
                Throw New LogFolderCreationException()
            End Try

        End Set
    End Property
    ''' <summary>
    ''' Represents the application name that will be part of the log file name.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ApplicationName() As String
        Get
            Return appName
        End Get
        Set(ByVal value As String)
            ' Not validated. WriteMessage replaces a blank name with "unknown", and
            ' ClearMessages builds its search pattern from the name as stored.
            appName = value
        End Set
    End Property
    ''' <summary>
    ''' Number of days that log files will be kept before being deleted. By default, LogDuration = 1 day.
    ''' </summary>
    ''' <value>A positive integer ranging from 1 to 3650.</value>
    ''' <returns>An integer between 1 and 3650.</returns>
    ''' <remarks>If LogDuration is set to a value lower than 1 or greater than 3650, 
    ''' then throws InvalidParameterValueException</remarks>
    Public Property LogDuration() As Integer
        Get
            Return logDurationValue
        End Get
        Set(ByVal value As Integer)

            'We ensure only values from 1 to 3650 are allowed.
            If value < 1 Or value > 3650 Then Throw New InvalidParameterValueException()

            'We now assign the value to the corresponding variable
            logDurationValue = value
        End Set
    End Property
    ''' <summary>
    ''' Represents the log file format
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LogFormat() As LogFileFormat
        Get
            Return format
        End Get
        Set(ByVal value As LogFileFormat)
            ' Setting the format also overwrites LogFileExtension, so a custom extension must
            ' be assigned after LogFormat. Any value other than lffXML gives "log".
            format = value
            Select Case format
                Case LogFileFormat.lffXML
                    LogFileExtension = "xml"
                Case Else
                    LogFileExtension = "log"
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Represent log file extension. Must not contain any invalid filename characters.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LogFileExtension() As String
        Get
            Return fileExtension
        End Get
        Set(ByVal value As String)

            'Ensure value doesn't contain:
            'Backslash, forward slash, colon, asterisk, question mark, double quotation mark
            'less than, greater than, pipe character
            Dim forbiddenChars() As String = {"\", "/", ":", "*", "?", """", "<", ">", "|"}
            Dim i As Integer
            Dim hasForbiddenChar As Boolean = False

            For i = 0 To forbiddenChars.Length - 1
                If value.LastIndexOf(forbiddenChars(i)) >= 0 Then
                    hasForbiddenChar = True
                    Exit For
                End If
            Next i

            If hasForbiddenChar Then Throw New InvalidFileNameException()

            ' A blank value gives names with no extension. Otherwise the value is trimmed and
            ' given a dot, so "txt" becomes ".txt".
            If value.Trim = "" Then
                fileExtension = ""
            Else
                fileExtension = "." & value.Trim
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Releases internal values ApplicationName, LogDuration, LogFileExtension, LogFilePath and LogFormat.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' No file handle is held between writes, so this only resets fields. A later
        ' AddMessage throws LogWriteEntryException because the name is then Nothing.
        appName = Nothing
        logDurationValue = Nothing
        fileExtension = Nothing
        logFilesPath = Nothing
        format = Nothing
    End Sub

    ''' <summary>
    ''' Writes a log entry on a txt log file. If the log file does not exist, it will be created first.
    ''' </summary>
    ''' <param name="MessageType">A LogMessageType enumeration that represents: error, alert, info or debug.</param>
    ''' <param name="MessageText">A non-empty string that does not exceed 1000 characters long.</param>
    ''' <remarks></remarks>
    Public Sub AddMessage(ByVal MessageType As LogMessageType, ByVal MessageText As String)

        'The client code is trusted to pass a valid value.

        'We will pass the string value of MessageType enum (0-3) to a method that accepts a string value for 'messageType' parameter. 
        'That way, WriteMessage must accept just a string.

        Dim strMessageType As String = ""

        ' A value outside the enumeration matches no case and is written with an empty type
        ' field.
        Select Case MessageType
            Case LogMessageType.lmtALERT
                strMessageType = "alert"
            Case LogMessageType.lmtDEBUG
                strMessageType = "debug"
            Case LogMessageType.lmtERROR
                strMessageType = "error"
            Case LogMessageType.lmtINFO
                strMessageType = "info"
        End Select

        ' Dispatches to the subclass, which alone decides the file format and location.
        WriteMessage(strMessageType, MessageText)
    End Sub

End Class
