''' <summary>
''' Represents a file format for the log file: text (lffTEXT) or xml (lffXML)
''' </summary>
Public Enum LogFileFormat
    ''' <summary>
    ''' The log file will be of the form logfile.xml
    ''' </summary>
    lffXML
    ''' <summary>
    ''' The log file will be of the form logfile.log
    ''' </summary>
    lffTEXT
End Enum
