#Region "LogFolder Exceptions"

''' <summary>Thrown when a log folder cannot be created</summary>
Public Class LogFolderCreationException
    Inherits Exception
End Class

#End Region

#Region "Log Flush Exception"
''' <summary>
''' Thrown when log files cannot be deleted or access to folder is denied.
''' </summary>
Public Class LogFlushException
    Inherits Exception
End Class
#End Region

#Region "InvalidParameters Exceptions"
''' <summary>
''' Thrown by the LogDuration setter for values outside 1 to 3650.
''' </summary>
Public Class InvalidParameterValueException
    Inherits Exception
End Class

''' <summary>
''' Thrown by the LogFileExtension setter on a forbidden character.
''' </summary>
Public Class InvalidFileNameException
    Inherits Exception
End Class
#End Region

#Region "Log Write Entry Exception"
''' <summary>
''' Thrown by WriteMessage on any write failure.
''' </summary>
Public Class LogWriteEntryException
    Inherits Exception
End Class
#End Region
