Imports System.IO
Imports System.Environment
Imports System.Globalization

''' <summary>
''' This class is in charge of logging entries on TXT log files.
''' Client code must instance this class in order to add entries on a text log file.
''' </summary>
''' <remarks></remarks>
Public Class TxtLogManager
    Inherits AbstractLogManager

#Region "CONSTRUCTORS"
    ''' <summary>
    ''' Default constructor. Exposed for backwards compatibility
    ''' </summary>
    Public Sub New()
        ' Fields keep the base defaults: name "unknown", duration 1 day, extension ".log". The
        ' path, user and machine stay unset until they are assigned.
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Values go through the properties, so the folder is created and the duration is
    ''' range-checked here. The path comes first, so a folder failure throws before the duration
    ''' is checked.
    ''' </summary>
    Public Sub New(ByVal LogFilePath As String, ByVal ApplicationName As String, ByVal LogDuration As Integer)

        'We assign the passed parameters to their respective properties
        'This way the values will be validated before the object properties are assigned.
        Me.LogFilePath = LogFilePath
        Me.ApplicationName = ApplicationName
        ' Throws InvalidParameterValueException outside 1 to 3650.
        Me.LogDuration = LogDuration
        'ensure current format
        Me.LogFormat = ValtaNex.Framework.Core.Logging.LogFileFormat.lffTEXT

        'Next two values are determined on assignment time.
        currentUser = Environment.UserName
        ' Captured once, so every entry this instance writes carries the user and machine from
        ' construction time.
        currentMachine = Environment.MachineName

    End Sub
#End Region

    ''' <summary>
    ''' Writes a log entry on a txt log file. If the log file does not exist, it will be created first.
    ''' </summary>
    ''' <param name="MessageType">A message string that represents any of the values on LogMessageType enumeration: error, alert, info or debug.</param>
    ''' <param name="MessageText">A non-empty string that does not exceed 1000 characters long.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub WriteMessage(ByVal MessageType As String, ByVal MessageText As String)

        'The following variables will be used to form the date and time for the filename and the log entry.
        Dim day As String
        Dim month As String
        Dim year As String
        Dim hour As String
        Dim minutes As String
        Dim seconds As String

        'We get the current date and store date values in the appropriate variables as strings.
        'We are using system values for culture in order to avoid confusion with filename formatting.
        Dim calendar As New Globalization.GregorianCalendar()

        ' Any failure here becomes LogWriteEntryException without the original exception
        ' attached. That includes a Nothing ApplicationName failing on Trim, and a folder or
        ' IO error.
        Try

            'We first get the real year
            year = CType(calendar.GetYear(Date.Today), String)

            'We get the 1-based month number.
            month = CType(calendar.GetMonth(Date.Today), String)
            ' Two-digit padding keeps names fixed width, which the "????-??-??" pattern and
            ' the Substring offsets in ClearMessages rely on. For example, month 3 gives "03".
            If month.Length = 1 Then month = "0" & month

            'We get the 1-based day of month.
            day = CType(calendar.GetDayOfMonth(Date.Today), String)
            If day.Length = 1 Then day = "0" & day

            'We get hour, minutes and seconds, all from one reading of the clock
            Dim tnow As Date = Date.Now
            ' Hour is 0 to 23, padded the same way, so nine past five seconds after nine reads
            ' "09:09:05".
            hour = tnow.Hour.ToString
            If hour.Length = 1 Then hour = "0" & hour

            minutes = tnow.Minute.ToString
            If minutes.Length = 1 Then minutes = "0" & minutes

            seconds = tnow.Second.ToString
            If seconds.Length = 1 Then seconds = "0" & seconds

            'We will save the log file in the specified location with a filename of the form
            'ApplicationName_yyyy-MM-dd, followed by the specified extension.
            If ApplicationName.Trim = "" Then ApplicationName = "unknown"
            Dim strFileName As String = ApplicationName & "_" & year & "-" & month & "-" & day & LogFileExtension

            'The log entry timestamp will be of format yyyy-MM-ddThh:mm:ss
            Dim strLogEntry As String = year & "-" & month & "-" & day & "T" & hour & ":" & minutes & ":" & seconds

            'We append to logEntry the details as expected
            strLogEntry = """" & strLogEntry & """,""" & currentMachine & "\" & currentUser & """,""" & MessageType & """,""" & MessageText & """"

            'Using WriteAllText method to avoid file blocking conflict
            My.Computer.FileSystem.WriteAllText(logFilesPath & strFileName, strLogEntry & vbCrLf, True)


        Catch ex As Exception
            'We raise an exception ourselves.
            Throw New LogWriteEntryException()

        End Try

    End Sub
    ''' <summary>
    ''' Deletes previously created log files that are outside the LogDuration specified.
    ''' </summary>
    ''' <returns>A negative integer for error, a positive integer for the number of files affected,
    ''' zero for success but no files were affected.</returns>
    ''' <remarks>This code will err if there are any *.?log files on the log folder that may not be
    ''' log files from this components, e.g.: "test.log", "my_error.log"</remarks>
    Public Overrides Function ClearMessages() As Integer

        Dim fileDate As Date

        Dim dirInfo As DirectoryInfo
        Dim files() As FileInfo
        Dim count As Integer

        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String


        ' Any failure throws LogFlushException, including a matching name whose date part does
        ' not parse. Files deleted before the failure stay deleted. On success the result is
        ' always 0, never a count.
        Try

            'Let's create a directory object
            dirInfo = New DirectoryInfo(logFilesPath)

            'Let's create an array of FileInfo objects of type *.log, *.xlog
            'We use the current log file format
            files = dirInfo.GetFiles(applicationName & "_" & "????-??-??" & LogFileExtension)

            'Let's make sure there are files to count
            If files.Length > 0 Then

                'We now go through the files array and make sure each file is not older than logDuration
                For count = 0 To files.Length - 1
                    ' Offsets assume the name is the application name, then "_", then
                    ' yyyy-MM-dd. With "App" (length 3), the year starts at 4, the month at 9
                    ' and the day at 12.
                    strYear = files(count).Name.Substring(applicationName.Length + 1, 4)
                    strMonth = files(count).Name.Substring(applicationName.Length + 6, 2)
                    strDay = files(count).Name.Substring(applicationName.Length + 9, 2)

                    ' "?" in the search pattern matches any character, so a non-numeric date
                    ' part makes ParseExact throw. A file is deleted once its age in days
                    ' reaches LogDuration: with 1 only today's file is kept, and with 7 files
                    ' aged 0 to 6 days are kept. The names hold Gregorian dates (WriteMessage), so
                    ' they are read with the invariant culture, whatever the user's calendar.
                    fileDate = Date.ParseExact(strYear & "-" & strMonth & "-" & strDay, "yyyy-MM-dd", CultureInfo.InvariantCulture)

                    'We delete only those lower than logDuration for today's date
                    If (Date.Today.Subtract(fileDate).Days > logDurationValue - 1) Then files(count).Delete()

                Next count
                'Release array of files.
                files = Nothing
                'Release DirectoryInfo object
                dirInfo = Nothing

            End If

            'If we get this far, we return a success return code.
            ClearMessages = 0

        Catch ex As Exception
            files = Nothing
            dirInfo = Nothing
            Throw New LogFlushException()

        End Try

    End Function

End Class
