''' <summary>
''' Represents a log message type: error, alert, info or debug
''' </summary>
Public Enum LogMessageType
    ''' <summary>
    ''' AddMessage maps each member by name to lowercase text.
    ''' </summary>
    lmtERROR
    lmtALERT
    lmtINFO
    lmtDEBUG
End Enum
