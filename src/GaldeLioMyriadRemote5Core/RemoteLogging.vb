''' <summary>
''' Holds the two logging levels, Basic and Full, as integers 0 and 1.
''' </summary>
Public Class RemoteLogging

    Public Enum LoggingLevelEnum As Integer
        Basic = 0
        Full = 1
    End Enum

End Class
