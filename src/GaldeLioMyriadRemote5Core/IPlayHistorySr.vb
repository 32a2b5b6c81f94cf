Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadMediaEngineCore5.PlayHistory

Public Interface IPlayHistorySr

#Region "Reading play log items"

    ''' <summary>
    ''' Takes the same parameter type as ReadCopyrightReport, so one query can fill both the display
    ''' list and a report.
    ''' </summary>
    Function ReadPlayLogDisplayItems(params As IPlayLog.ReadDisplayItemsParams) As Task(Of ObjectResult(Of List(Of PlayLogItemViewModel)))

#End Region

#Region "Copyright report"

    Function ReadAvailableCopyrightReportFormats() As Task(Of ObjectResult(Of List(Of MyriadCore5.PlayHistory.CopyrightReportFormat)))

    ''' <summary>
    ''' reportFormat is one of the formats returned by ReadAvailableCopyrightReportFormats.
    ''' </summary>
    Function ReadCopyrightReport(params As IPlayLog.ReadDisplayItemsParams, reportFormat As MyriadCore5.PlayHistory.CopyrightReportFormat) _
                                As Task(Of ObjectResult(Of List(Of MyriadDatabaseCore5.PlayHistory.CopyrightReportResultItem)))

#End Region

End Interface
